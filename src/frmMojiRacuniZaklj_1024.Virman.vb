' Turns a selected receipt with a positive total (an MPRGlava row) into an invoice for a customer
' the user picks. A receipt already paid with Vrsta 3 only gets its customer changed. Any other
' receipt is copied into the Racuni tables under new numbering. For the copy, the method works out
' the next invoice number, the next BrojR1 number and a composite IDOrg number, and optionally
' gets a ZKI code. It then inserts the head, items, one payment row, taxes, norms, menus and
' idents inside one transaction on the shared myConnection and mTransaction. After the commit it
' reverses the source receipt through Storno, sends the invoice to fiscalisation when that is on,
' prints it and calls Prikaz, with the Param settings read through GetSetting choosing register,
' country and branches.
Imports System.Data.SqlClient
Partial Public Class frmMojiRacuniZaklj_1024
    Inherits Form

    Private Sub Virman()
        ' Zero and negative totals are refused before anything is read or asked, so a receipt with
        ' a total of -50.00 stops here with only a message.
        If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
            Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
            Exit Sub
        End If
        ' Both commands are bound to whatever mTransaction holds at this point. mySQLCmd keeps
        ' that binding for the customer update, while mySQLCmdIns is given the new transaction
        ' once it is opened further down.
        Dim mySQLCmdIns As New SqlCommand("", myConnection, mTransaction)
        Dim mySQLCmd As New SqlCommand("", myConnection, mTransaction)
        Dim mySQLUpd As String = ""
        ' The stored setting text is converted to Boolean, so "0" gives False and "1" gives True;
        ' it takes part in the invoice-number fallback below.
        Dim resetBrojaRačuna As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        Dim DatumZa As DateTime = DatumZBO()
        ' ZBO is worked out once from the year of DatumZBO and the MT and BrKase settings, and is
        ' written unchanged into the new RacuniG head.
        Dim ZBO As Long = modPCKasa.ZBO(Year(DatumZBO), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        Dim Kupac As Long = 0
        Dim Dobavljac As Long = 0
        Dim IDDok As Long
        Dim ZKI As String = ""
        Dim mDatum As DateTime = Date.Now
        Dim IDGlave As Long = dgvGlave.SelectedRows(0).Cells("ID").Value
        Dim Iznos As Decimal = dgvGlave.SelectedRows(0).Cells("Iznos").Value
        Dim Operater As Integer
        ' The user picks the customer here; a result of 0 means nothing was chosen, and the method
        ' leaves without touching the database.
        Kupac = frmFindKupac.FindKupac(True, False)
        If Kupac = 0 Then Exit Sub
        ' Operater of the source receipt is copied into both Operater and Konobar of the new head;
        ' it stays 0 if the head row is not found.
        Dim dohvati As DataTable = SelectResult("Select Operater from MPRGlava where ID=" & IDGlave, False, Nothing)
        If dohvati.Rows.Count > 0 Then Operater = dohvati.Rows(0).Item("Operater")
        ' MPRPlacanja rows share the receipt's ID, and only the first row's IDPlacanja is used to
        ' decide the payment type.
        dohvati = SelectResult("Select IDPlacanja from MPRPlacanja where ID=" & IDGlave, False, Nothing)
        If dohvati.Rows.Count = 0 Then
            moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            Dim IDPlac As Long = dohvati.Rows(0).Item("IDPlacanja")
            ' At least one payment type of Vrsta 3 must exist, because the single RacuniP row
            ' inserted later is given the ID of the first such type.
            dohvati = SelectResult("Select ID, Vrsta from VrstePlacanja where Vrsta=3", False, Nothing)
            If dohvati.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Dim IDVplac As Long = dohvati.Rows(0).Item("ID")
            ' vrPlacanja keeps the Vrsta of the source payment type; after the commit it decides
            ' whether the source receipt is reversed.
            dohvati = SelectResult("Select Vrsta from VrstePlacanja where ID=" & IDPlac, False, Nothing)
            Dim vrPlacanja As Integer = dohvati.Rows(0).Item("Vrsta")

            Try
                ' Next invoice number is the highest BrRacuna already in RacuniG for this MT,
                ' register and year, plus one, or 1 when that year has none yet.
                mySQLUpd = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(DatumZa) & ")"
                dohvati = SelectResult(mySQLUpd, False, Nothing)

                If IsDBNull(dohvati.Rows(0).Item("Broj")) Then
                    IDDok = 1
                Else
                    IDDok = dohvati.Rows(0).Item("Broj") + 1
                End If

                ' When RacuniG yields 1, numbering continues from the receipts if reset of
                ' numbering is off, fiscalisation is on, or Drzava is "2". For example, an empty
                ' RacuniG year with MprGlava at 57 gives IDDok 58. With reset on and neither of
                ' the other two conditions true, the invoice starts at 1.
                If (IDDok = 1 And resetBrojaRačuna = False) Or (IDDok = 1 And myFiskalizirano = True) Or (IDDok = 1 And GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
                    mySQLUpd = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(DatumZa) & ")"
                    dohvati = SelectResult(mySQLUpd, False, Nothing)
                    dohvati = SelectResult(mySQLUpd, False, Nothing)

                    If IsDBNull(dohvati.Rows(0).Item("Broj")) Then
                        IDDok = 1
                    Else
                        IDDok = dohvati.Rows(0).Item("Broj") + 1
                    End If
                End If

                ' The payment type is read again inside the Try. vrstaplacanja from this read
                ' picks the customer-only branch below, while vrPlacanja from the earlier read
                ' decides on the reversal after the commit.
                dohvati = SelectResult("Select IDPlacanja from MPRPlacanja where ID=" & IDGlave, False, Nothing)
                If dohvati.Rows.Count = 0 Then
                    moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                IDPlac = dohvati.Rows(0).Item("IDPlacanja")

                dohvati = SelectResult("Select Vrsta from VrstePlacanja where ID=" & IDPlac, False, Nothing)
                If dohvati.Rows.Count = 0 Then
                    moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                Dim vrstaplacanja As Integer = dohvati.Rows(0).Item("Vrsta")

                ' Dobavljac holds the next BrojR1 number and is inserted as BrojR1. RacuniG is
                ' checked first for the year of ZBO_Datum and this MT, with registers not
                ' filtered. If its maximum is NULL or 0, MprGlava's maximum plus one is used, or 1
                ' when that is NULL too; RacuniG at 0 and MprGlava at 12 gives 13.
                If dohvati.Rows(0).Item("Vrsta") = 3 Then
                    dohvati = SelectResult("Select Max(BrojR1) as R1 from RacuniG where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If IsDBNull(dohvati.Rows(0).Item("R1")) Then
                        dohvati = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                        If IsDBNull(dohvati.Rows(0).Item("R1")) Then
                            Dobavljac = 1
                        Else
                            Dobavljac = dohvati.Rows(0).Item("R1") + 1
                        End If
                    Else
                        If dohvati.Rows(0).Item("R1") = 0 Then
                            dohvati = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                            If IsDBNull(dohvati.Rows(0).Item("R1")) Then
                                Dobavljac = 1
                            Else
                                Dobavljac = dohvati.Rows(0).Item("R1") + 1
                            End If
                        Else
                            Dobavljac = dohvati.Rows(0).Item("R1") + 1
                        End If
                    End If
                ElseIf dohvati.Rows(0).Item("Vrsta") = 0 Or dohvati.Rows(0).Item("Vrsta") = 1 Then
                    ' Vrsta 0 and 1 get their BrojR1 number exactly as Vrsta 3 does.
                    dohvati = SelectResult("Select Max(BrojR1) as R1 from RacuniG where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If IsDBNull(dohvati.Rows(0).Item("R1")) Then
                        dohvati = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                        If IsDBNull(dohvati.Rows(0).Item("R1")) Then
                            Dobavljac = 1
                        Else
                            Dobavljac = dohvati.Rows(0).Item("R1") + 1
                        End If
                    Else
                        If dohvati.Rows(0).Item("R1") = 0 Then
                            dohvati = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                            If IsDBNull(dohvati.Rows(0).Item("R1")) Then
                                Dobavljac = 1
                            Else
                                Dobavljac = dohvati.Rows(0).Item("R1") + 1
                            End If
                        Else
                            Dobavljac = dohvati.Rows(0).Item("R1") + 1
                        End If
                    End If
                ElseIf dohvati.Rows(0).Item("Vrsta") = 2 Or dohvati.Rows(0).Item("Vrsta") = 4 Or dohvati.Rows(0).Item("Vrsta") = 5 Then
                    ' Vrsta 2, 4 and 5 are refused with a message naming them. Any Vrsta not
                    ' listed in these branches carries on with Dobavljac left at 0.
                    moj_msgbox(My.Resources.ZA_VRSTE_PLAĆANJA & vbNewLine & vbNewLine & My.Resources.REPREZENTACIJA & vbNewLine & My.Resources.HOTEL & vbNewLine & My.Resources.PANSIONSKA_PREHRANA & vbNewLine & vbNewLine & My.Resources.NE_MOŽETE_ISPISATI_VIRMANSKI_R, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' A receipt already paid with Vrsta 3 is not copied. Its customer is set centrally
                ' and locally, it is printed again and the method ends, with no new invoice, no
                ' number used and no reversal.
                If vrstaplacanja = 3 Then
                    ' The local MPRGlava update runs only when AzurirajRacunUCentrali returns
                    ' True; on False the method leaves without any message from here.
                    Dim AžurirajUGIpris = AzurirajRacunUCentrali(IDGlave, Kupac, False, 0, 0)
                    If AžurirajUGIpris = True Then
                        mySQLUpd = "UPDATE MPRGlava SET Kupac=" & Kupac & " where ID=" & IDGlave
                        mySQLCmd.CommandText = mySQLUpd
                        mySQLCmd.ExecuteNonQuery()
                        dohvati = SelectResult("Select Dostava, BezPoreza from MPRGlava where ID=" & IDGlave, False, Nothing)
                        ' Dostava and BezPoreza are read after the customer update and passed to
                        ' the reprint.
                        IspisRačuna(IDGlave, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, True, True, False, "", dohvati.Rows(0).Item("Dostava"), dohvati.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                        Prikaz()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                Else
                    ' The transaction opens only here. The Vrsta 3 customer update above runs
                    ' outside it, so a rollback does not undo it.
                    mTransaction = myConnection.BeginTransaction
                    mySQLCmdIns.Transaction = mTransaction
                End If
                ' IDOrg is built as text and converted to Long from these parts, each left-padded
                ' with zeros: the last 3 characters of MT, two digits of the year, the last 3 of
                ' BrKase, the next Z, and the last 7 of IDDok. With MT 12, a year ending in 24,
                ' register 1, Zadnji_Z 4 and IDDok 58 the text is 012240010050000058, and the
                ' leading zero is lost as a Long.
                Dim MojBroj As Long = Strings.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & Mid(Year(DatumZa), 3, 2).ToString.PadLeft(2, "0") & Strings.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & (Zadnji_Z(Year(DatumZa)) + 1).ToString.PadLeft(3, "0") & Strings.Right(IDDok, 7).ToString.PadLeft(7, "0")


                If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                    If myFiskalizirano = True And VrstaPlacanjaSeFiskalizira(IDPlac) = True Then
                        ' ZKI is requested only when Drzava is "0", fiscalisation is on and the
                        ' source payment type is fiscalised. It is built from the current time,
                        ' IDDok, the MT mark, the register number and the amount formatted with
                        ' two decimals.
                        ZKI = modFiskal.ZKI(mDatum, IDDok, FiskMTOznaka(Convert.ToInt32(GetSetting(myEXEname, "Param", "MT", "0"))), Convert.ToInt32(GetSetting(myEXEname, "Param", "BrKase", "0")), Format(Convert.ToDecimal(Iznos), "#,##0.00"))
                        ' An empty ZKI ends the method before any insert, so the rollback only
                        ' closes the transaction just opened, and nothing is written or reversed.
                        If ZKI = "" Then
                            mTransaction.Rollback()
                            mTransaction = Nothing
                            moj_msgbox(My.Resources.ZKI_NIJE_GENERIRAN + vbNewLine + vbNewLine + My.Resources.NIJE_MOGUĆE_ISPISATI_RAČUN, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                End If

                ' The other head fields of the new invoice are copied from the source MPRGlava row
                ' read here.
                dohvati = SelectResult("Select * from MPRGlava where ID=" & IDGlave, False, Nothing)
                ' Text fields go in as parameters, while numbers are concatenated with commas
                ' swapped for dots, so values written with a comma decimal separator still form
                ' valid SQL literals. Z is the next Z, Datum joins DatumZa's date with the current
                ' time, and StornoVezaID points back to the source receipt. The trailing SELECT
                ' returns the new identity.
                mySQLUpd = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, " +
                    "Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,StornoVezaID,ZKI,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,LoyalityRucnoID,PDVOslID,Orderman) VALUES " +
                    "(" & Year(DatumZa) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & (Zadnji_Z(Year(DatumZa)) + 1) & "," & IDDok & ",'" & Format(DatumZa, "yyyy-MM-dd ") & Format(mDatum, "HH:mm:ss") & "','" & Format(mDatum, "HH:mm:ss") & "'," & dohvati.Rows(0).Item("Stol") & ",'" & Format(mDatum, "yyyy-MM-dd") & "'," & Operater & "," & Kupac & "," & Dobavljac & "," & Replace(dohvati.Rows(0).Item("Popust"), ",", ".") & "," & ZBO & "," & Operater & ",@Loyalty,@Tekst," & MojBroj & "," & IIf(dohvati.Rows(0).Item("BezPoreza"), 1, 0) & "," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & "," & IDGlave & ",@ZKI,@ParagonBrRacun,@NazivStola," & IIf(dohvati.Rows(0).Item("USusPDV"), 1, 0) & ",@IDPoziva," & dohvati.Rows(0).Item("LoyalityRucnoID") & "," & dohvati.Rows(0).Item("PDVOslID") & "," & IIf(dohvati.Rows(0).Item("Orderman"), 1, 0) & "); " +
                        "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"
                mySQLCmdIns.CommandText = mySQLUpd
                mySQLCmdIns.Parameters.Clear()
                mySQLCmdIns.Parameters.AddWithValue("@Loyalty", dohvati.Rows(0).Item("Loyalty").ToString)
                mySQLCmdIns.Parameters.AddWithValue("@Tekst", dohvati.Rows(0).Item("Tekst").ToString)
                mySQLCmdIns.Parameters.AddWithValue("@ZKI", ZKI)
                mySQLCmdIns.Parameters.AddWithValue("@ParagonBrRacun", dohvati.Rows(0).Item("ParagonBrRacun").ToString)
                mySQLCmdIns.Parameters.AddWithValue("@NazivStola", dohvati.Rows(0).Item("NazivStola").ToString)
                mySQLCmdIns.Parameters.AddWithValue("@IDPoziva", dohvati.Rows(0).Item("IDPoziva").ToString)
                ' MySQLID, the identity of the new head, is the ID that every child row below is
                ' stored under.
                Dim MySQLID As Long = mySQLCmdIns.ExecuteScalar()

                dohvati = SelectResult("Select * from MPRStavke where ID=" & IDGlave, False, Nothing)
                ' Items keep the source BrStavke, as the taxes, norms, menus and idents below do.
                For nRed As Integer = 0 To dohvati.Rows.Count - 1
                    ' Adding 0 makes the value numeric before the comma-to-dot swap. Apostrophes
                    ' in NazivArtikla are turned into spaces so the quoted literal stays closed.
                    mySQLUpd = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,UkIznos) VALUES " +
                    "(" & MySQLID & "," & dohvati.Rows(nRed).Item("BrStavke") & "," & dohvati.Rows(nRed).Item("IDArtikla") & "," & dohvati.Rows(nRed).Item("Vrsta") & "," & Replace(0 + dohvati.Rows(nRed).Item("Kolicina"), ",", ".") & "," & Replace(dohvati.Rows(nRed).Item("NC"), ",", ".") & "," & Replace(0 + dohvati.Rows(nRed).Item("MPC"), ",", ".") & "," & Replace(dohvati.Rows(nRed).Item("Popust"), ",", ".") & "," & Replace(0 + dohvati.Rows(nRed).Item("Ambalaza"), ",", ".") & ",'" & Replace(dohvati.Rows(nRed).Item("NazivArtikla"), "'", " ") & "'," & Replace(0 + dohvati.Rows(nRed).Item("Iznos"), ",", ".") & "," & dohvati.Rows(nRed).Item("VrstaCijene") & ",@NazivAkcije," & Replace(dohvati.Rows(nRed).Item("UkIznos"), ",", ".") & ")"
                    mySQLCmdIns.CommandText = mySQLUpd
                    mySQLCmdIns.Parameters.Clear()
                    mySQLCmdIns.Parameters.AddWithValue("@NazivAkcije", dohvati.Rows(nRed).Item("NazivAkcije").ToString)
                    mySQLCmdIns.ExecuteNonQuery()
                Next
                mySQLCmdIns.Parameters.Clear()
                ' All payment rows of the receipt are summed into one amount, so a split payment
                ' becomes one row. For example, 30.00 and 20.00 give a single RacuniP row of 50.00
                ' under the first Vrsta 3 payment type.
                Dim suma As Decimal = 0
                Dim dohvati1 As DataTable = SelectResult("Select ID from VrstePlacanja where Vrsta = 3", False, Nothing)
                dohvati = SelectResult("Select * from MPRPlacanja where ID=" & IDGlave, False, Nothing)
                For nRed As Integer = 0 To dohvati.Rows.Count - 1
                    suma += dohvati.Rows(nRed).Item("Iznos")
                Next

                ' The payment row is dated with the current date and time rather than DatumZa.
                mySQLUpd = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES " +
                "(" & MySQLID & "," & dohvati1.Rows(0).Item("ID") & "," & Replace(0 + suma, ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & ")"
                mySQLCmdIns.CommandText = mySQLUpd
                mySQLCmdIns.ExecuteNonQuery()

                ' Taxes, norms, menus and idents are copied row by row with only the ID replaced.
                ' All of them go through mySQLCmdIns, so they share the open transaction.
                dohvati = SelectResult("Select * from MPRPorezi where ID=" & IDGlave, False, Nothing)
                For nRed As Integer = 0 To dohvati.Rows.Count - 1
                    mySQLUpd = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) VALUES " +
                    "(" & MySQLID & "," & dohvati.Rows(nRed).Item("BrStavke") & "," & dohvati.Rows(nRed).Item("VrstaPoreza") & "," & dohvati.Rows(nRed).Item("PorezID") & "," & Replace(dohvati.Rows(nRed).Item("Osnovica"), ",", ".") & "," & Replace(dohvati.Rows(nRed).Item("Stopa"), ",", ".") & "," & Replace(0 + dohvati.Rows(nRed).Item("IznosPoreza"), ",", ".") & "," & IIf(dohvati.Rows(nRed).Item("Neoporezivo"), 1, 0) & ",@NeoporNapomena)"
                    mySQLCmdIns.CommandText = mySQLUpd
                    mySQLCmdIns.Parameters.Clear()
                    mySQLCmdIns.Parameters.AddWithValue("@NeoporNapomena", dohvati.Rows(nRed).Item("NeoporNapomena").ToString)
                    mySQLCmdIns.ExecuteNonQuery()
                Next
                mySQLCmdIns.Parameters.Clear()

                dohvati = SelectResult("Select * from MPRNorm where ID=" & IDGlave, False, Nothing)
                For nRed As Integer = 0 To dohvati.Rows.Count - 1
                    mySQLUpd = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES " +
                    "(" & MySQLID & "," & dohvati.Rows(nRed).Item("BrStavke") & "," & Replace(0 + dohvati.Rows(nRed).Item("Kolicina"), ",", ".") & "," & dohvati.Rows(nRed).Item("IDArtikla") & "," & dohvati.Rows(nRed).Item("IDSastojka") & "," & Replace(0 + dohvati.Rows(nRed).Item("Normativ"), ",", ".") & "," & Replace(dohvati.Rows(nRed).Item("NC"), ",", ".") & ")"
                    mySQLCmdIns.CommandText = mySQLUpd
                    mySQLCmdIns.ExecuteNonQuery()
                Next

                dohvati = SelectResult("Select * from MPRMenu where ID=" & IDGlave, False, Nothing)
                For nRed As Integer = 0 To dohvati.Rows.Count - 1
                    mySQLUpd = "INSERT INTO RacuniMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) values" +
                    "(" & MySQLID & "," & dohvati.Rows(nRed).Item("BrStavke") & "," & dohvati.Rows(nRed).Item("RBMenu") & "," & dohvati.Rows(nRed).Item("MenuGrupa") & "," & dohvati.Rows(nRed).Item("IDMenu") & "," & dohvati.Rows(nRed).Item("IDArtikla") & "," & Replace(dohvati.Rows(nRed).Item("Kolicina"), ",", ".") & "," & dohvati.Rows(nRed).Item("PDVID") & "," & dohvati.Rows(nRed).Item("PPID") & ")"
                    mySQLCmdIns.CommandText = mySQLUpd
                    mySQLCmdIns.ExecuteNonQuery()
                Next

                dohvati = SelectResult("Select * from MPRIdent where ID=" & IDGlave, False, Nothing)
                For nRed As Integer = 0 To dohvati.Rows.Count - 1
                    ' Here apostrophes are doubled rather than replaced, so group and ident names
                    ' keep them inside the quoted literal.
                    mySQLUpd = "INSERT INTO RacuniIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) VALUES (" & MySQLID & "," & dohvati.Rows(nRed).Item("BrStavke") & "," & dohvati.Rows(nRed).Item("IDArtikla") & "," & dohvati.Rows(nRed).Item("IDGrupe") & ",'" & Replace(dohvati.Rows(nRed).Item("NazivGrupe"), "'", "''") & "'," & dohvati.Rows(nRed).Item("IdentID") & ",'" & Replace(dohvati.Rows(nRed).Item("NazivIdent"), "'", "''") & "')"
                    mySQLCmdIns.CommandText = mySQLUpd
                    mySQLCmdIns.ExecuteNonQuery()
                Next

                ' After the commit mTransaction is cleared. A failure in the reversal,
                ' fiscalisation or printing below is then caught without a rollback, and the
                ' invoice stays stored.
                mTransaction.Commit()
                mTransaction = Nothing
                ' The receipt is reversed only once its invoice is stored, so a refusal or a failed
                ' insert above leaves it standing. A Vrsta 3 receipt was only reassigned above.
                If Not vrPlacanja = 3 Then
                    Call Storno(IDGlave, Iznos, False, "", Nothing, True)
                End If

                ' The fiscal check uses IDPlac, the source receipt's payment type, not the Vrsta 3
                ' type stored on the invoice. The paragon flags are cleared first; Drzava "0"
                ' passes the ZKI and the IDOrg number, while Drzava "2" passes only the invoice
                ' ID.
                If myFiskalizirano = True And VrstaPlacanjaSeFiskalizira(IDPlac) = True Then
                    myParagonBlok = False
                    myParagonBlokRacun = ""
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        FiscalRacun(MySQLID, ZKI, False, False, MojBroj.ToString)
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        FiscalRacunSLO(MySQLID, False)
                    End If
                End If
                ' With the prompt setting at "1", printing waits for a Yes; otherwise it runs
                ' without asking, and both paths choose the print routine the same way.
                If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                    If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS, My.Resources.Ispis_Virman, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                        ' The payment type is read back through the stored RacuniP row. With A4
                        ' printing enabled, a Vrsta 3 type still prints through IspisRačuna and
                        ' any other type through IspisRacunaA4.
                        dohvati = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & MySQLID, False, Nothing)
                        If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                            If dohvati.Rows(0).Item("Vrsta") = 3 Then
                                IspisRačuna(MySQLID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dohvati.Rows(0).Item("Dostava"), dohvati.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                            Else
                                IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), MySQLID, GetSetting(myEXEname, "Param", "BrKase", "0"), False, False)
                            End If
                        Else
                            IspisRačuna(MySQLID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dohvati.Rows(0).Item("Dostava"), dohvati.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                        End If
                    End If
                Else
                    dohvati = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & MySQLID, False, Nothing)
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        If dohvati.Rows(0).Item("Vrsta") = 3 Then
                            IspisRačuna(MySQLID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dohvati.Rows(0).Item("Dostava"), dohvati.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                        Else
                            IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), MySQLID, GetSetting(myEXEname, "Param", "BrKase", "0"), False, False)
                        End If
                    Else
                        IspisRačuna(MySQLID, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dohvati.Rows(0).Item("Dostava"), dohvati.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
                    End If
                End If

                ' Prikaz is reached only when every step above finishes without an exception; the
                ' catch below does not call it.
                Prikaz()
            Catch ex As Exception
                ' Before the commit, the rollback undoes every insert made through mySQLCmdIns. In
                ' every case the exception text is shown to the user.
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

End Class
