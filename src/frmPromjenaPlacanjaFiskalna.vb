' Re-issues the bill selected in frmMojiRacuni_1024.dgvGlave as a new bill with a different
' payment type: btnVirman uses a payment type with Vrsta 3 and btnKartica one with Vrsta 1. Both
' handlers open a transaction on the shared myConnection and keep it in the shared mTransaction.
' Under it they number the new bill, copy its header, line, tax and ingredient rows, and write one
' summed payment row. After the commit they print the new bill, call StornirajRacun and refresh
' the list. btnVirman also asks for a buyer and assigns the next BrojR1, while btnKartica leaves
' both at 0. Printing starts only after the commit, so a failure from then on leaves the new bill
' saved.
Imports System.Data.SqlClient
Public Class frmPromjenaPlacanjaFiskalna

    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        Close()
    End Sub

    ''' <summary>
    ''' Builds the bill for the Vrsta 3 payment type. The original bill's payment type must have
    ''' Vrsta 0, 1 or 3 so that a buyer can be picked. Vrsta 2, 4 and 5 are refused. Any other Vrsta
    ''' skips both branches and goes on with buyer 0 and BrojR1 0.
    ''' </summary>
    Private Sub btnVirman_Click(sender As Object, e As EventArgs) Handles btnVirman.Click
        ' The check runs before any selection test or database work, so a refusal leaves nothing
        ' to undo.
        If modPCKasa.DozvolaOK(236, myID, True) = False Then Exit Sub
        If frmMojiRacuni_1024.dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If
        ' A selected bill whose Iznos cell is 0 is refused with a message, and no copy is made.
        If frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Then
            Poruka(My.Resources.ODABRANI_RAČUN_VEĆ_IMA_IZNOS_N)
            Exit Sub
        End If
        ' The command takes whatever mTransaction holds at this point, which can be Nothing. It is
        ' given the real transaction right after BeginTransaction.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        Dim sQuery As String = ""

        ' The registry string becomes a Boolean through VB conversion: "0" gives False, and "1"
        ' (or "True") gives True.
        Dim bResetBroj As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        Dim dtOpen As Date = DatumZBO()
        Dim lZBO As Long = ZBO(Year(DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        Dim lBrRacuna As Long
        Dim dt2 As DataTable
        Dim dt As DataTable
        Dim lIDRacuna As Long
        Dim lIDPlacanja As Long
        Dim lBrojStavke As Long
        Dim t As DateTime
        Dim lKupacID As Long = 0
        Dim lBrojR1 As Long = 0
        Dim iznosD As Decimal
        Dim o As Integer
        Dim p As Integer

        ' From here every Exit Sub inside the Try still runs Finally, so the open transaction is
        ' rolled back when a check fails or the buyer search is cancelled.
        mTransaction = myConnection.BeginTransaction()
        cmd.Transaction = mTransaction
        Try

            ' The next bill number counts per MT, register and year of the ZBO date. It is the
            ' highest BrRacuna in RacuniG plus one, or 1 when the table has no rows for that key.
            sQuery = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(dtOpen) & ")"
            dt = SelectResult(sQuery, False, Nothing)
            If IsDBNull(dt.Rows(0)("Broj")) Then lBrRacuna = 1 Else lBrRacuna = dt.Rows(0)("Broj") + 1
            ' If RacuniG gives no number and ResetBrojaRacuna is off, numbering continues from
            ' MprGlava. For example, RacuniG is empty for the year and MprGlava's maximum is 57,
            ' so the new bill gets 58.
            If lBrRacuna = 1 And bResetBroj = False Then
                sQuery = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(dtOpen) & ")"
                dt = SelectResult(sQuery, False, Nothing)
                dt = SelectResult(sQuery, False, Nothing)
                If IsDBNull(dt.Rows(0)("Broj")) Then lBrRacuna = 1 Else lBrRacuna = dt.Rows(0)("Broj") + 1
            End If
            sQuery = "SELECT MAX(BrStavke) AS BrojStavke FROM RacuniS WHERE ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            dt = SelectResult(sQuery, False, Nothing)
            If IsDBNull(dt.Rows(0)("BrojStavke")) Then lBrojStavke = 0 Else lBrojStavke = dt.Rows(0)("BrojStavke")
            ' The payment type is read from the first RacuniP row of the original bill. A bill
            ' without payment rows stops with a message.
            dt = SelectResult("Select IDPlacanja from Racunip where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            If dt.Rows.Count = 0 Then
                moj_msgbox("Nepostojeće plaćanje !", "Greška plaćanja", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            lIDPlacanja = dt.Rows(0)("IDPlacanja")
            ' An IDPlacanja that has no row in VrstePlacanja also stops here.
            dt = SelectResult("Select Vrsta from VrstePlacanja where ID=" & lIDPlacanja, False, Nothing)
            If dt.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' The type's Vrsta chooses the branch. BrojR1 counts per MT and year only, not per
            ' register.
            If dt.Rows(0)("Vrsta") = 3 Then
                ' The year comes from ZBO_Datum for the MT, not from dtOpen, so the two counters
                ' can fall in different years around a year change.
                dt = SelectResult("Select Max(BrojR1) as R1 from RacuniG where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If IsDBNull(dt.Rows(0)("R1")) Then
                    dt = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If IsDBNull(dt.Rows(0)("R1")) Then lBrojR1 = 1 Else lBrojR1 = dt.Rows(0)("R1") + 1
                Else
                    ' A stored maximum of 0 is treated like no value, and the count goes on from
                    ' MprGlava. For example, RacuniG max 0 and MprGlava max 9 give BrojR1 10,
                    ' while RacuniG max 14 gives 15 and MprGlava is not read.
                    If dt.Rows(0)("R1") = 0 Then
                        dt = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                        If IsDBNull(dt.Rows(0)("R1")) Then lBrojR1 = 1 Else lBrojR1 = dt.Rows(0)("R1") + 1
                    Else
                        lBrojR1 = dt.Rows(0)("R1") + 1
                    End If
                End If

                ' A result of 0 from the buyer search ends the handler, and Finally rolls the
                ' transaction back.
                lKupacID = frmFindKupac.FindKupac(True, False)
                If lKupacID = 0 Then Exit Sub
            ElseIf dt.Rows(0)("Vrsta") = 0 Or dt.Rows(0)("Vrsta") = 1 Then
                dt = SelectResult("Select Max(BrojR1) as R1 from RacuniG where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If IsDBNull(dt.Rows(0)("R1")) Then
                    dt = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If IsDBNull(dt.Rows(0)("R1")) Then lBrojR1 = 1 Else lBrojR1 = dt.Rows(0)("R1") + 1
                Else
                    If dt.Rows(0)("R1") = 0 Then
                        dt = SelectResult("Select Max(BrojR1) as R1 from MprGlava  where Godina=" & Year(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0"))) & " and  MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                        If IsDBNull(dt.Rows(0)("R1")) Then lBrojR1 = 1 Else lBrojR1 = dt.Rows(0)("R1") + 1
                    Else
                        lBrojR1 = dt.Rows(0)("R1") + 1
                    End If
                End If

                lKupacID = frmFindKupac.FindKupac(True, False)
                If lKupacID = 0 Then Exit Sub
            ElseIf dt.Rows(0)("Vrsta") = 2 Or dt.Rows(0)("Vrsta") = 4 Or dt.Rows(0)("Vrsta") = 5 Then
                moj_msgbox(My.Resources.ZA_VRSTE_PLAĆANJA & vbCrLf & vbCrLf & My.Resources.REPREZENTACIJA & vbCrLf & My.Resources.HOTEL & vbCrLf & My.Resources.PANSIONSKA_PREHRANA & vbCrLf & vbCrLf & My.Resources.NE_MOŽETE_ISPISATI_VIRMANSKI_R, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The string pieces are joined and then converted to Long: MT as 3 digits, the last
            ' two year digits, register as 3 digits, the last Z plus one as 3 digits, and the bill
            ' number as 7 digits. For example, MT "12", a year ending in 24, register "1",
            ' Zadnji_Z 5 and bill 42 give "012240010060000042", which is stored as
            ' 12240010060000042.
            Dim lBroj As Long = Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0") _
             & Microsoft.VisualBasic.Mid(Year(dtOpen), 3, 2).PadLeft(2, "0") _
             & Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).PadLeft(3, "0") _
             & (Zadnji_Z(Year(dtOpen)) + 1).ToString.PadLeft(3, "0") _
             & Microsoft.VisualBasic.Right(lBrRacuna, 7).PadLeft(7, "0")
            ' The original header row supplies Stol, Popust, Loyalty, Tekst and BezPoreza for the
            ' copy.
            dt = SelectResult("Select * from RacuniG where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

            ' Z is written as 0. Datum joins the ZBO open date with the current clock time, so it
            ' can differ from DatumRacuna, which is today's date.
            sQuery = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,StornoVezaID" &
             ") VALUES (" & Year(dtOpen) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & ",0," & lBrRacuna & ",'" & Format(dtOpen, "yyyy-MM-dd ") & Format(Date.Now, "HH:mm:ss") & "','" & Format(Date.Now, "HH:mm:ss") & "'," & dt.Rows(0)("Stol") & ",'"
            t = Date.Now
            ' Operater and Konobar both get myID. StornoVezaID holds the original bill's ID. The
            ' trailing SELECT returns the identity created by this INSERT in the same scope.
            sQuery = sQuery & Format(t.Date, "yyyy-MM-dd") & "'," & myID & "," & lKupacID & "," & lBrojR1 & "," & Replace(0 + dt.Rows(0)("Popust"), ",", ".") & "," & lZBO & "," & myID & ",@Loyalty,@Tekst," & lBroj & "," & IIf(dt.Rows(0)("BezPoreza"), 1, 0) & "," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & "," & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value & "); SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

            cmd.CommandText = sQuery
            ' The "" & concatenation turns a DBNull into an empty string, so the parameter always
            ' gets a string value.
            cmd.Parameters.AddWithValue("@Loyalty", "" & dt.Rows(0)("Loyalty"))
            cmd.Parameters.AddWithValue("@Tekst", "" & dt.Rows(0)("Tekst"))
            ' ExecuteScalar returns the first column of the trailing SELECT, which is the new
            ' RacuniG ID that all child rows below use.
            lIDRacuna = cmd.ExecuteScalar
            ' The parameters are cleared after each statement, because adding the same names again
            ' to one command would declare them twice.
            cmd.Parameters.Clear()

            dt = SelectResult("Select * from RacuniS where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            For i As Integer = 0 To dt.Rows.Count - 1

                ' Lines keep the original BrStavke, so the copied tax and ingredient rows still
                ' point at the same lines.
                sQuery = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,IDArtikla22,Kolicina22,Naziv22,MPC22) VALUES (" & lIDRacuna & "," & dt.Rows(i)("BrStavke") & "," & dt.Rows(i)("IDArtikla") & "," & dt.Rows(i)("Vrsta") & "," & Replace(0 + dt.Rows(i)("Kolicina"), ",", ".") & "," & Replace(dt.Rows(i)("NC"), ",", ".") & "," & Replace(0 + dt.Rows(i)("MPC"), ",", ".") & "," & Replace(0 + dt.Rows(i)("Popust"), ",", ".") & "," & Replace(0 + dt.Rows(i)("Ambalaza"), ",", ".") & ",@NazivArtikla," & Replace(0 + dt.Rows(i)("Iznos"), ",", ".") & "," & dt.Rows(i)("VrstaCijene") & ",@NazivAkcije," & dt.Rows(i)("IDArtikla22") & "," & Replace(dt.Rows(i)("Kolicina22"), ",", ".") & ",@Naziv22," & Replace(dt.Rows(i)("MPC22"), ",", ".") & ")"
                cmd.CommandText = sQuery
                cmd.Parameters.AddWithValue("@NazivArtikla", "" & dt.Rows(i)("NazivArtikla"))
                cmd.Parameters.AddWithValue("@NazivAkcije", "" & dt.Rows(i)("NazivAkcije"))
                cmd.Parameters.AddWithValue("@Naziv22", "" & dt.Rows(i)("Naziv22"))
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

            Next
            iznosD = 0

            ' The new payment type is the first VrstePlacanja row with Vrsta 3. It throws, and the
            ' transaction is rolled back, if no such row exists.
            dt2 = SelectResult("Select ID from VrstePlacanja where Vrsta = 3", False, Nothing)
            ' All payment rows of the original bill are added into one amount. For example, two
            ' payments of 30 and 20,50 become one row of 50.50 under the new type.
            dt = SelectResult("Select * from RacuniP where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            For i As Integer = 0 To dt.Rows.Count - 1
                iznosD += dt.Rows(i)("Iznos")
            Next

            sQuery = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (" & lIDRacuna & "," & dt2.Rows(0)("ID") & "," & Replace(0 + iznosD, ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
            cmd.CommandText = sQuery
            cmd.ExecuteNonQuery()

            ' Tax rows are copied with their BrStavke unchanged, so they stay matched to the
            ' copied lines.
            dt = SelectResult("Select * from RacuniPorezi where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

            For o = 0 To dt.Rows.Count - 1
                sQuery = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & lIDRacuna & "," & dt.Rows(o)("BrStavke") & "," & dt.Rows(o)("VrstaPoreza") & "," & dt.Rows(o)("PorezID") & "," & Replace(dt.Rows(o)("Osnovica"), ",", ".") & "," & Replace(dt.Rows(o)("Stopa"), ",", ".") & "," & Replace(0 + dt.Rows(o)("IznosPoreza"), ",", ".") & ")"
                cmd.CommandText = sQuery
                cmd.ExecuteNonQuery()
            Next

            ' Ingredient rows are copied the same way, keyed to the new bill ID.
            dt = SelectResult("Select * from RacuniN where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            For p = 0 To dt.Rows.Count - 1
                sQuery = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC" &
                    ") VALUES (" & lIDRacuna & "," & dt.Rows(p)("BrStavke") & "," & Replace(0 + dt.Rows(p)("Kolicina"), ",", ".") & "," & dt.Rows(p)("IDArtikla") & "," & dt.Rows(p)("IDSastojka") & "," & Replace(0 + dt.Rows(p)("Normativ"), ",", ".") & "," & Replace(dt.Rows(p)("NC"), ",", ".") & ")"
                cmd.CommandText = sQuery
                cmd.ExecuteNonQuery()

            Next
            ' mTransaction is set to Nothing after the commit, so a later exception in printing is
            ' only reported and neither Catch nor Finally rolls the commit back.
            mTransaction.Commit()
            mTransaction = Nothing


            ' Fiscal printing runs only when FiskalnaBlagajna is "1" and KasaPrebacena is False.
            ' Otherwise IspisRačuna prints the bill using the new row's Dostava and BezPoreza.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then


                ' FiskalniPrinter chooses the print routine. A value outside "0" to "7" prints
                ' nothing on this path.
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    FiskalniIspisFiskalniRacun_0(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                    FiskalniIspisFiskalniRacun_1(lIDRacuna, False)
                    ' After printer type 1 the UI thread is blocked for five seconds before going
                    ' on.
                    Threading.Thread.Sleep(5000)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                    FiskalniIspisFiskalniRacun_2(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    FiskalniIspisFiskalniRacun_3(lIDRacuna, False, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                    FiskalniIspisFiskalniRacun_4(lIDRacuna, False, False, "")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                    FiskalniIspisFiskalniRacun_5(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                    FiskalniIspisFiskalniRacun_6(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                    FiskalniIspisFiskalniRacun_7(lIDRacuna, False)
                End If
            Else
                dt = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & lIDRacuna, False, Nothing)

                IspisRačuna(lIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)
            End If

            ' The new bill's ID, not the original one, is passed to StornirajRacun on the list
            ' form.
            frmMojiRacuni_1024.StornirajRacun(lIDRacuna)

            ' The list is reloaded so the new bill shows before this form closes.
            frmMojiRacuni_1024.Prikaz()
            Me.Close()

        Catch ex As Exception

            ' A failure before the commit undoes every insert of this run. The message shows the
            ' exception text.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing

            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' This branch runs only when the handler left early through Exit Sub while the
            ' transaction was still open.
            If mTransaction IsNot Nothing Then
                mTransaction.Rollback()
                mTransaction = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as btnVirman_Click, but the summed payment goes to a payment type with Vrsta 1.
    ''' The original payment's Vrsta is only checked for existence, and no buyer is asked for.
    ''' </summary>
    Private Sub btnKartica_Click(sender As Object, e As EventArgs) Handles btnKartica.Click
        If modPCKasa.DozvolaOK(236, myID, True) = False Then Exit Sub
        If frmMojiRacuni_1024.dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If
        If frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Then
            Poruka(My.Resources.ODABRANI_RAČUN_VEĆ_IMA_IZNOS_N)
            Exit Sub
        End If
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        Dim sQuery As String = ""

        Dim bResetBroj As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")
        Dim dtOpen As Date = DatumZBO()
        Dim lZBO As Long = ZBO(Year(DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        Dim lBrRacuna As Long
        Dim dt2 As DataTable
        Dim dt As DataTable
        Dim lIDRacuna As Long
        Dim lIDPlacanja As Long
        Dim lBrojStavke As Long
        Dim t As DateTime
        Dim lKupacID As Long = 0
        Dim lBrojR1 As Long = 0
        Dim iznosD As Decimal
        Dim o As Integer
        Dim p As Integer

        mTransaction = myConnection.BeginTransaction()
        cmd.Transaction = mTransaction
        Try

            sQuery = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(dtOpen) & ")"
            dt = SelectResult(sQuery, False, Nothing)
            If IsDBNull(dt.Rows(0)("Broj")) Then lBrRacuna = 1 Else lBrRacuna = dt.Rows(0)("Broj") + 1
            If lBrRacuna = 1 And bResetBroj = False Then
                sQuery = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(dtOpen) & ")"
                dt = SelectResult(sQuery, False, Nothing)
                dt = SelectResult(sQuery, False, Nothing)
                If IsDBNull(dt.Rows(0)("Broj")) Then lBrRacuna = 1 Else lBrRacuna = dt.Rows(0)("Broj") + 1
            End If
            sQuery = "SELECT MAX(BrStavke) AS BrojStavke FROM RacuniS WHERE ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            dt = SelectResult(sQuery, False, Nothing)
            If IsDBNull(dt.Rows(0)("BrojStavke")) Then lBrojStavke = 0 Else lBrojStavke = dt.Rows(0)("BrojStavke")
            dt = SelectResult("Select IDPlacanja from Racunip where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            If dt.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            lIDPlacanja = dt.Rows(0)("IDPlacanja")
            ' The Vrsta read here does not choose any branch. Any existing payment type is
            ' accepted.
            dt = SelectResult("Select Vrsta from VrstePlacanja where ID=" & lIDPlacanja, False, Nothing)
            If dt.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Nepostojeće_plaćanje, My.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The combined number is built exactly as in btnVirman_Click, so both buttons number
            ' bills from the same counters.
            Dim lBroj As Long = Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).PadLeft(3, "0") _
             & Microsoft.VisualBasic.Mid(Year(dtOpen), 3, 2).PadLeft(2, "0") _
             & Microsoft.VisualBasic.Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).PadLeft(3, "0") _
             & (Zadnji_Z(Year(dtOpen)) + 1).ToString.PadLeft(3, "0") _
             & Microsoft.VisualBasic.Right(lBrRacuna, 7).PadLeft(7, "0")
            dt = SelectResult("Select * from RacuniG where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

            sQuery = "INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,StornoVezaID" &
             ") VALUES (" & Year(dtOpen) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & ",0," & lBrRacuna & ",'" & Format(dtOpen, "yyyy-MM-dd ") & Format(Date.Now, "HH:mm:ss") & "','" & Format(Date.Now, "HH:mm:ss") & "'," & dt.Rows(0)("Stol") & ",'"
            t = Date.Now
            ' lKupacID and lBrojR1 keep their initial value 0 here, so the copy has no buyer and
            ' no BrojR1.
            sQuery = sQuery & Format(t.Date, "yyyy-MM-dd") & "'," & myID & "," & lKupacID & "," & lBrojR1 & "," & Replace(0 + dt.Rows(0)("Popust"), ",", ".") & "," & lZBO & "," & myID & ",@Loyalty,@Tekst," & lBroj & "," & IIf(dt.Rows(0)("BezPoreza"), 1, 0) & "," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & "," & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value & "); SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())"

            cmd.CommandText = sQuery
            cmd.Parameters.AddWithValue("@Loyalty", "" & dt.Rows(0)("Loyalty"))
            cmd.Parameters.AddWithValue("@Tekst", "" & dt.Rows(0)("Tekst"))
            lIDRacuna = cmd.ExecuteScalar
            cmd.Parameters.Clear()

            dt = SelectResult("Select * from RacuniS where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            For i As Integer = 0 To dt.Rows.Count - 1

                ' Each line keeps its BrStavke, and decimal commas are switched to dots the same
                ' way as in the other inserts.
                sQuery = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,IDArtikla22,Kolicina22,Naziv22,MPC22) VALUES (" & lIDRacuna & "," & dt.Rows(i)("BrStavke") & "," & dt.Rows(i)("IDArtikla") & "," & dt.Rows(i)("Vrsta") & "," & Replace(0 + dt.Rows(i)("Kolicina"), ",", ".") & "," & Replace(dt.Rows(i)("NC"), ",", ".") & "," & Replace(0 + dt.Rows(i)("MPC"), ",", ".") & "," & Replace(0 + dt.Rows(i)("Popust"), ",", ".") & "," & Replace(0 + dt.Rows(i)("Ambalaza"), ",", ".") & ",@NazivArtikla," & Replace(0 + dt.Rows(i)("Iznos"), ",", ".") & "," & dt.Rows(i)("VrstaCijene") & ",@NazivAkcije," & dt.Rows(i)("IDArtikla22") & "," & Replace(dt.Rows(i)("Kolicina22"), ",", ".") & ",@Naziv22," & Replace(dt.Rows(i)("MPC22"), ",", ".") & ")"
                cmd.CommandText = sQuery
                cmd.Parameters.AddWithValue("@NazivArtikla", "" & dt.Rows(i)("NazivArtikla"))
                cmd.Parameters.AddWithValue("@NazivAkcije", "" & dt.Rows(i)("NazivAkcije"))
                cmd.Parameters.AddWithValue("@Naziv22", "" & dt.Rows(i)("Naziv22"))
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

            Next
            iznosD = 0

            ' The first VrstePlacanja row with Vrsta 1 receives the whole summed amount of the
            ' original payments.
            dt2 = SelectResult("Select ID from VrstePlacanja where Vrsta = 1", False, Nothing)
            dt = SelectResult("Select * from RacuniP where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            For i As Integer = 0 To dt.Rows.Count - 1
                iznosD += dt.Rows(i)("Iznos")
            Next

            sQuery = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (" & lIDRacuna & "," & dt2.Rows(0)("ID") & "," & Replace(0 + iznosD, ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
            cmd.CommandText = sQuery
            cmd.ExecuteNonQuery()

            dt = SelectResult("Select * from RacuniPorezi where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

            For o = 0 To dt.Rows.Count - 1
                sQuery = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & lIDRacuna & "," & dt.Rows(o)("BrStavke") & "," & dt.Rows(o)("VrstaPoreza") & "," & dt.Rows(o)("PorezID") & "," & Replace(dt.Rows(o)("Osnovica"), ",", ".") & "," & Replace(dt.Rows(o)("Stopa"), ",", ".") & "," & Replace(0 + dt.Rows(o)("IznosPoreza"), ",", ".") & ")"
                cmd.CommandText = sQuery
                cmd.ExecuteNonQuery()
            Next

            dt = SelectResult("Select * from RacuniN where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            For p = 0 To dt.Rows.Count - 1
                sQuery = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC" &
                    ") VALUES (" & lIDRacuna & "," & dt.Rows(p)("BrStavke") & "," & Replace(0 + dt.Rows(p)("Kolicina"), ",", ".") & "," & dt.Rows(p)("IDArtikla") & "," & dt.Rows(p)("IDSastojka") & "," & Replace(0 + dt.Rows(p)("Normativ"), ",", ".") & "," & Replace(dt.Rows(p)("NC"), ",", ".") & ")"
                cmd.CommandText = sQuery
                cmd.ExecuteNonQuery()

            Next


            ' After this point an exception only shows a message, and the new bill stays saved.
            mTransaction.Commit()
            mTransaction = Nothing


            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then


                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    FiskalniIspisFiskalniRacun_0(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                    FiskalniIspisFiskalniRacun_1(lIDRacuna, False)
                    Threading.Thread.Sleep(5000)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                    FiskalniIspisFiskalniRacun_2(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    FiskalniIspisFiskalniRacun_3(lIDRacuna, False, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                    FiskalniIspisFiskalniRacun_4(lIDRacuna, False, False, "")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                    FiskalniIspisFiskalniRacun_5(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                    FiskalniIspisFiskalniRacun_6(lIDRacuna, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                    FiskalniIspisFiskalniRacun_7(lIDRacuna, False)
                End If
            Else
                dt = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & lIDRacuna, False, Nothing)

                IspisRačuna(lIDRacuna, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"), False, False, False, False, Nothing, False, False)
            End If

            ' As in btnVirman_Click, the ID passed is the newly created bill's ID.
            frmMojiRacuni_1024.StornirajRacun(lIDRacuna)

            frmMojiRacuni_1024.Prikaz()
            Me.Close()

        Catch ex As Exception

            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing

            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' This rolls back when the handler left through an Exit Sub before the commit.
            If mTransaction IsNot Nothing Then
                mTransaction.Rollback()
                mTransaction = Nothing
            End If
        End Try
    End Sub

End Class
