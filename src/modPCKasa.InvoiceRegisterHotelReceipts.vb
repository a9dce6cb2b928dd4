' Moves finished sales into the accounting tables. NapuniRacuneUIRE walks invoiced, non-cancelled
' receipts in MprGlava and adds one outgoing-invoice row to UreIre for each receipt not already
' there, with its line total and tax total. PrebaciHotelskeRacune runs in one transaction. It
' copies this register's untransferred hotel receipts from the H_ tables into the MPR tables under
' shifted IDs and a new Z number, marks them transferred, and writes a cash-book entry. After
' committing it runs ObracunKase for that Z. Both methods share myConnection and the module-level
' mTransaction. NapuniRacuneUIRE binds to whatever mTransaction holds at call time, while
' PrebaciHotelskeRacune opens it, commits or rolls it back, and then clears it.
Imports SmartPOS.clsMsgLng
Imports DevExpress.XtraPrinting
Imports Ionic.Zip
Imports LoyCardConnector.Connector
Imports LoyCardConnector.Models
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports SmartPOS.ModSmartCasa
Imports SmartSRVConector.SmartCOM
Imports LoyCardConnector.POS

Partial Module modPCKasa

    'Setprice
    Public Sub NapuniRacuneUIRE()
        Try
            Dim PDV As Decimal = 0
            Dim cmd As SqlClient.SqlCommand
            Dim DT2 As DataTable
            Dim DTPDV As DataTable
            Dim rsSQL As String = ""

            ' The command is bound to the current mTransaction, so when a transaction is open the
            ' inserts below join it.
            cmd = New SqlClient.SqlCommand(rsSQL, myConnection, mTransaction)

            ' Returns one row per receipt header with a nonzero invoice number and Storno = 0; Izn
            ' is the sum of that receipt's line amounts.
            DT2 = SelectResult(" Select MPRGlava.ID,Godina,MT,DatumFakture,BrojFakture as Broj,Kupac,sum(Iznos) as Izn, " & _
                " MPRGlava.Napomena, MPRGlava.BrRacuna, MPRGlava.Storno" & _
                " from MprGlava  inner join MprStavke on MprGlava.ID=MprStavke.ID  " & _
                " where BrojFakture <> 0 and MPRGlava.Storno = 0 Group by MPRGlava.ID,Godina,MT,BrojFakture,DatumFakture,Kupac,MPRGlava.Napomena,MPRGlava.BrRacuna,MPRGlava.Storno ", False, Nothing)

            For i = 0 To DT2.Rows.Count - 1
                ' A receipt with no tax rows gives a NULL sum, which the next line turns into 0.
                DTPDV = SelectResult(" Select Sum(IznosPoreza) as PDV from MPRPorezi where ID=" & DT2.Rows(i).Item("ID"), False, Nothing)
                If IsDBNull(DTPDV.Rows(0).Item("PDV")) Then PDV = 0 Else PDV = DTPDV.Rows(0).Item("PDV")

                Dim DT As DataTable
                ' Looks for an existing outgoing entry (Ura = 0) with the same MT, year and
                ' number, so running this again skips receipts already posted.
                DT = SelectResult("Select * from UreIre where Ura=0 and mt=" & DT2.Rows(i).Item("MT") & " and godina=" & _
                                  DT2.Rows(i).Item("Godina") & " and Broj = " & DT2.Rows(i).Item("Broj"), False, Nothing)
                If DT.Rows.Count = 0 Then
                    cmd.Parameters.Clear()
                    ' Only the note goes in as a parameter; every other value is written into the
                    ' SQL text.
                    cmd.Parameters.AddWithValue("@Opis", DT2.Rows(i).Item("Napomena").ToString())
                    cmd.CommandText = "INSERT INTO UreIre (MT,Ura,Godina,Broj,Partner,Datum,Dospijece,Opis,PDV,Iznos,Placeno,PNB1,BrRacuna,VrstaDokumenta) VALUES "
                    ' Datum and Dospijece both get the invoice date. Commas in the amounts become
                    ' dots so that a comma-decimal culture still yields a valid SQL number, e.g.
                    ' 12,50 becomes 12.50.
                    cmd.CommandText = cmd.CommandText & "(" & DT2.Rows(i).Item("MT") & ",0," & DT2.Rows(i).Item("Godina") & "," & DT2.Rows(i).Item("Broj") & "," & _
                        DT2.Rows(i).Item("Kupac") & ",'" & Format(DT2.Rows(i).Item("DatumFakture"), "yyyy-MM-dd") & "','" & Format(DT2.Rows(i).Item("DatumFakture"), "yyyy-MM-dd") & "',@Opis," & _
                        Replace(PDV, ",", ".") & "," & Replace(DT2.Rows(i).Item("Izn"), ",", ".") & ",0,'',"

                    cmd.CommandText = cmd.CommandText & DT2.Rows(i).Item("BrRacuna") & "," & IIf(DT2.Rows(i).Item("Storno") = 0, 4, 14) & ")"
                    cmd.ExecuteNonQuery()
                End If
            Next


        Catch EX As Exception
            ' On the first failure the loop stops and the busy panel is closed before the error is
            ' shown; rows inserted earlier stay unless an enclosing transaction is rolled back.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Greška_pri_spremanju_računa_u_, My.Resources.ZAKLJUČAK_DANA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Public Sub PrebaciHotelskeRacune()
        ' Does nothing unless the Hotel setting is something other than "0".
        If GetSetting(myEXEname, "Param", "Hotel", "0") = "0" Then Exit Sub

        Dim DT As DataTable = Nothing

        Dim rsSQL As String = ""
        Dim cmd As SqlClient.SqlCommand
        Dim DatZBO As Date
        cmd = New SqlClient.SqlCommand(rsSQL, myConnection, mTransaction)

        Dim Min As Long = 0
        Dim Max As Long = 0
        Dim MaxZ As Integer = 0
        Dim mPovecanje As Long = 0
        Dim MaxRBStavkeKnjigePopisaMT As Long = 0
        Dim RB As Integer
        Dim Uk As Decimal
        Dim UkGot As Decimal
        Dim Saldo As Decimal


        DatZBO = DatumZBO()
        Try
            Dim Brkase As Integer = 0
            Brkase = GetSetting(myEXEname, "Param", "BrKase", "0")
            ' Min is the lowest pending hotel receipt ID for this MT and register; 0 means nothing
            ' is pending, which is checked once the transaction is open.
            DT = SelectResult("SELECT MIN(ID) AS Min FROM H_Glava " & _
                              " WHERE (MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ")" & _
                              " AND (Kasa = " & BrKase & ")" & _
                              " and Prebaceno=0 and BrRacunaRecepcije <> 0 ", False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Min")) Then Min = 0 Else Min = DT.Rows(0).Item("Min")

            ' The maximum is taken over every MprGlava row, not just this register's, so the
            ' shifted IDs clear every existing header.
            DT = SelectResult("SELECT MAX(ID) AS Max FROM MprGlava ", False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Max")) Then Max = 0 Else Max = DT.Rows(0).Item("Max")

            ' All copied receipts get Z = MaxZ + 1, a new closing number for this MT and register.
            DT = SelectResult("SELECT MAX(Z) AS Max FROM MprGlava " & _
                              " WHERE (MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ")" & _
                              " AND (Kasa = " & BrKase & ")", False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Max")) Then MaxZ = 0 Else MaxZ = DT.Rows(0).Item("Max")

            DT = SelectResult("SELECT Max(RB) as Max from Knjigapopisa where godina=" & Year(DatumZBO) & " and MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Max")) Then MaxRBStavkeKnjigePopisaMT = 0 Else MaxRBStavkeKnjigePopisaMT = DT.Rows(0).Item("Max")

            ' Uk totals every pending hotel line and only decides whether a cash-book entry is
            ' written. UkGot totals only lines of Vrsta 9 and is the amount actually booked.
            DT = SelectResult("Select sum(Iznos) as Uk from H_Stavke where id in " & _
                              "(SELECT ID from H_Glava" & _
                              " where (MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ")" & _
                              " AND (Kasa = " & BrKase & ")" & _
                              " and Prebaceno=0 and BrRacunaRecepcije <> 0 )", False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Uk")) Then Uk = 0 Else Uk = DT.Rows(0).Item("Uk")


            DT = SelectResult("Select sum(Iznos) as Uk from H_Stavke where Vrsta=9 and id in " & _
                              "(SELECT ID from H_Glava" & _
                              " where (MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ")" & _
                              " AND (Kasa = " & BrKase & ")" & _
                              " and Prebaceno=0 and BrRacunaRecepcije <> 0 )", False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Uk")) Then UkGot = 0 Else UkGot = DT.Rows(0).Item("Uk")

            ' The newest cash-book row of the year supplies the running Saldo and RB; an empty
            ' year starts both at 0.
            DT = SelectResult("Select RB,Saldo from KnjigaPopisa where (godina=" & Year(DatumZBO) & ") AND (MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & ") ORDER BY RB DESC", False, Nothing)
            If DT.Rows.Count > 0 Then Saldo = DT.Rows(0).Item("Saldo") : RB = DT.Rows(0).Item("RB") Else Saldo = 0 : RB = 0

            ' The transaction starts only after all reads, and every write below runs inside it.
            mTransaction = myConnection.BeginTransaction
            cmd.Transaction = mTransaction

            If Min = 0 Then mTransaction.Dispose() : Exit Sub

            ' Example: Max = 500 and Min = 120 give an offset of 381, so hotel ID 120 becomes 501.
            ' Every higher pending ID lands above it too, keeping order and gaps.
            mPovecanje = Max - Min + 1


            ' IDENTITY_INSERT lets the shifted IDs go into the identity column and is switched off
            ' in the same batch. The payment date becomes the MPR Datum.
            rsSQL = "SET IDENTITY_INSERT MprGlava ON; " & _
                    "INSERT INTO MPRGLAVA (ID,Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,DatumRacuna,Operater,Kupac,BrojR1,Popust,Stol,Vrstareprez,VrstaCijene,ZBO,Sank) " & _
                    "SELECT ID+" & mPovecanje & ",Godina,MT,Kasa," & MaxZ + 1 & ",BrRacuna,DatumPlacanja,Sat,DatumRacuna,Operater,Kupac,BrojR1,Popust,Stol,Vrstareprez,VrstaCijene,ZBO,Sank FROM H_Glava" & _
                    " where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & BrKase & " and Prebaceno=0 and BrRacunaRecepcije <> 0 ; SET IDENTITY_INSERT MprGlava OFF"


            cmd.CommandText = rsSQL
            cmd.ExecuteNonQuery()

            ' Taxes, payments, norms and lines use the same offset and the same filter as the
            ' headers, so each child row lands on its copied header.
            rsSQL = "INSERT INTO MPRPOREZI (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) " & _
                    "SELECT id+" & mPovecanje & ",Brstavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza " & _
                     "from H_Porezi where id in (select ID from H_Glava" & _
                     " where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & BrKase & " and Prebaceno=0 and BrRacunaRecepcije <> 0 )"

            cmd.CommandText = rsSQL
            cmd.ExecuteNonQuery()

            rsSQL = "INSERT INTO MPRPlacanja (ID,IDPlacanja,Iznos,Datum,Sifra) " & _
        "SELECT id+" & mPovecanje & ",IDPlacanja,Iznos,Datum,Sifra " & _
         "from H_Placanja where id in (select ID from H_Glava" & _
         " where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & BrKase & " and Prebaceno=0 and BrRacunaRecepcije <> 0 )"

            cmd.CommandText = rsSQL
            cmd.ExecuteNonQuery()

            rsSQL = "INSERT INTO MprNorm (ID,BrStavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                    "SELECT id+" & mPovecanje & ",BrStavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC " & _
                    "from H_Norm where id in (select ID from H_Glava" & _
                    " where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & BrKase & " and Prebaceno=0 and BrRacunaRecepcije <> 0 )"

            cmd.CommandText = rsSQL
            cmd.ExecuteNonQuery()


            rsSQL = "INSERT INTO MPRStavke (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos) " & _
             "SELECT id+" & mPovecanje & ",BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos " & _
             "from H_Stavke where id in (select ID from H_Glava" & _
             " where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & BrKase & " and Prebaceno=0 and BrRacunaRecepcije <> 0 )"

            cmd.CommandText = rsSQL
            cmd.ExecuteNonQuery()

            ' The flag must be set after all copies, because each insert selects on Prebaceno = 0.
            ' IDMPRGlave stores the new MPR ID, and the flag keeps later runs from copying these
            ' receipts again.
            rsSQL = " UPDATE H_Glava SET Prebaceno=1, IDMPRGlave=  ID+" & mPovecanje & _
                    " where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & BrKase & " and Prebaceno=0 and BrRacunaRecepcije <> 0 "

            cmd.CommandText = rsSQL
            cmd.ExecuteNonQuery()


            ' The entry gets the next RB, UkGot as Razduzenje and the old Saldo minus UkGot, e.g.
            ' 1000 − 250 = 750. IDDok is (MaxZ + 1) × 1000000 + register number, e.g. Z 42 on
            ' register 3 gives 42000003.
            If GetSetting(myEXEname, "Param", "NeStavljajUKnjiguPopisa", "0") = "0" Then
                If Not Uk = 0 Then
                    rsSQL = "INSERT into KnjigaPopisa (MT,Godina,RB,Datum,NazivDokumenta,BrojDokumenta,Zaduzenje,Razduzenje,Saldo,VrstaDok,IDDok) " & _
                            "VALUES (" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & "," & Year(DatZBO) & "," & RB + 1 & ",'" & Format(DatZBO, "yyyy-MM-dd") & "'," & _
                            "'PROMET BLAGAJNE: " & GetSetting(myEXEname, "Param", "BrKase", "0") & " Z: " & MaxZ + 1 & "'," & _
                            Convert.ToInt64(GetSetting(myEXEname, "Param", "BrKase", "0")) & ",0," & Replace(UkGot, ",", ".") & "," & Replace(Saldo - UkGot, ",", ".") & "," & 7 & "," & ((MaxZ + 1) * 1000000 + Convert.ToInt64(GetSetting(myEXEname, "Param", "BrKase", "0"))) & ")"
                    cmd.CommandText = rsSQL
                    cmd.ExecuteNonQuery()
                End If
            End If


            ' Clearing mTransaction after commit means later commands run outside it; ObracunKase
            ' then closes the new Z using the committed data.
            mTransaction.Commit()
            mTransaction = Nothing

            ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), BrKase, MaxZ + 1, "01011000", "01011000", False, 0, False, False, "", False, False)

            moj_msgbox(My.Resources.OBRAČUN_HOTELSKE_KONZUMACIJE_U, My.Resources.OBRAČUN_BLAGAJNE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ' The rollback sits in its own Try and ignores its errors, so the message below is
            ' still shown.
            Try
                mTransaction.Rollback()
                mTransaction = Nothing
            Catch exRollback As Exception

            End Try
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            ' The user sees the exception text along with the note that the register cannot be
            ' closed.
            moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_HOTELSK & vbNewLine & My.Resources.BLAGAJNU_NIJE_MOGUĆE_ZAKLJUČIT & vbNewLine & ex.Message, My.Resources.Greška_zaključenja, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub


End Module
