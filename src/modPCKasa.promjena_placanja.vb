' Re-issues an already stored receipt under a new number with a different payment type, then
' prints the new receipt. The operator picks the new payment type and, for customer payments, a
' customer; both prompts run before any transaction is opened. Inside one transaction it takes the
' next receipt number, then copies the header, items, taxes and RacuniN rows of the receipt
' selected in frmMojiRacuni_1024.dgvGlave, and writes a single payment row. It commits, optionally
' cancels the old receipt through Storno, and prints on a fiscal device or through
' modPOSIspisi.IspisRačuna. mTransaction is shared module state and is reset to Nothing after
' every commit or rollback.
Partial Module modPCKasa


    ''' <summary>
    ''' Replaces the payment of an issued receipt by copying it under a new receipt number with the
    ''' chosen payment type. The original is cancelled, once the copy is stored, only when
    ''' storniraj_originalni is True.
    ''' _iznos is passed only to Storno.
    ''' </summary>
    Public Sub promjena_placanja(ByVal _stari_id_racuna As Long, ByVal storniraj_originalni As Boolean, ByVal _iznos As Decimal)

        ' One table variable is reused for every lookup below, so each SelectResult replaces the
        ' previous result.
        Dim vTable As DataTable
        Dim idKupac As Long
        Dim placanje_kupciUpitati As Boolean = False
        Dim idPlacanja As Integer
        'fiskalka
        Dim idPlacanja_stara As Long
        Dim vrsta_idPlacanja As Integer

        idKupac = 0
        ' A return of 999999 from the finder ends the change before anything is read or written.
        idPlacanja = frmFindPlacanje.FindPlacanje

        If idPlacanja = 999999 Then
            Exit Sub
        End If

        'Provjera Nacin placanja- promjena samo ako je  isti
        vTable = SelectResult("select IDPlacanja from RacuniP where id=" & _stari_id_racuna, False, Nothing)


        ' The routine goes no further when the chosen payment type equals the receipt's current
        ' one, so the copy always has a different payment type.
        If vTable.Rows(0)("IDPlacanja") = idPlacanja Then Exit Sub

        'Provjera:ako je placanje Kupci.. traziti ID Kupca
        vTable = SelectResult("select Vrsta from VrstePlacanja where ID=" & idPlacanja, False, Nothing)
        vrsta_idPlacanja = vTable.Rows(0)("vrsta")


        ' A customer-type payment needs a customer; if the finder returns 0, nothing is written.
        ' For every other type, idKupac stays 0 and is stored as the header's Kupac.
        If vrsta_idPlacanja = modPOSIspisi.enumVrstaPlacanja.Kupci Then
            placanje_kupciUpitati = True
            idKupac = frmFindKupac.FindKupac(True, False)
            If idKupac = 0 Then Exit Sub
        End If

        ' Omogucava upis u bazu. Ukoliko prekine operator greskom ne mora da vadi ponovo Z-izvjestaj 
        Dim mySelectCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)

        Dim SelectString As String = ""
        Dim setZeroCounter As Boolean = GetSetting(myEXEname, "Param", "ResetBrojaRacuna", "0")

        'Max broj racuna
        Dim ZBOdana As Date
        ZBOdana = modPCKasa.DatumZBO()
        Dim NoviID As Long
        Dim IDZbO As Long
        Dim IDNaplatnog As Long
        Dim IDStornirajuceG As Long

        ' The ZBO identifier is resolved before the transaction starts. It is written into the new
        ' header's ZBO column.
        IDZbO = modPCKasa.ZBO(Year(modPCKasa.DatumZBO()), GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"))
        IDStornirajuceG = 0
        setZeroCounter = False


        ' The transaction opens only after the dialogs, so no transaction is held while the
        ' operator is choosing. The command was built with whatever mTransaction held earlier, so
        ' it is rebound on the next line.
        mTransaction = myConnection.BeginTransaction
        mySelectCommand.Transaction = mTransaction


        Try
            'Broj racuna
            SelectString = "SELECT MAX(BrRacuna) AS Broj FROM RacuniG WHERE (MT = " & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " _
             & GetSetting(myEXEname, "Param", "BrKase", "0") & ") and (Godina=" & Year(ZBOdana) & ")"
            vTable = SelectResult(SelectString, False, Nothing)

            ' Numbering restarts at 1 when this location and till have no receipts for the ZBO
            ' year; MAX returns DBNull in that case.
            If IsDBNull(vTable.Rows(0).Item("Broj")) Then
                NoviID = 1
            Else
                NoviID = vTable.Rows(0).Item("Broj") + 1
            End If

            ' setZeroCounter is False by now, so whenever RacuniG yields 1, numbering continues
            ' from the highest MprGlava number for the same location, till and year.
            If NoviID = 1 And setZeroCounter = False Then
                SelectString = "SELECT MAX(BrRacuna) AS Broj FROM MprGlava WHERE (MT = " _
                 & GetSetting(myEXEname, "Param", "MT", "0") & ") AND (Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") _
                 & ") and (Godina=" & Year(ZBOdana) & ")"
                vTable = SelectResult(SelectString, False, Nothing)
                vTable = SelectResult(SelectString, False, Nothing)
                If IsDBNull(vTable.Rows(0).Item("Broj")) Then
                    NoviID = 1
                Else
                    NoviID = vTable.Rows(0).Item("Broj") + 1
                End If
            End If

            'Novo Placanje
            SelectString = "Select IDPlacanja from Racunip where ID=" & _stari_id_racuna
            vTable = SelectResult(SelectString, False, Nothing)

            ' A missing payment row rolls back the still-empty transaction and clears mTransaction
            ' before leaving.
            If vTable.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Resources.Nepostojeće_plaćanje, My.Resources.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                mTransaction.Rollback()
                mTransaction = Nothing
                Exit Sub
            End If

            ' The old payment type is read only to confirm it exists in VrstePlacanja; its value
            ' is not used further.
            idPlacanja_stara = vTable.Rows(0)("IDPlacanja")
            SelectString = "Select Vrsta from VrstePlacanja where ID=" & idPlacanja_stara
            vTable = SelectResult(SelectString, False, Nothing)

            If vTable.Rows.Count = 0 Then
                moj_msgbox(My.Resources.Resources.Nepostojeće_plaćanje, My.Resources.Resources.Greška_plaćanja0, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                mTransaction.Rollback()
                mTransaction = Nothing
                Exit Sub
            End If

            Dim brojRacuna As Long
            ' Builds an 18-digit number from fixed-width parts: the last 3 chars of MT, the last 2
            ' digits of the year, the last 3 chars of the till, Zadnji_Z+1 in 3 digits, and NoviID
            ' in 7 digits. For example, MT "5", till "2", Zadnji_Z 14 and NoviID 37 give 005, YY,
            ' 002, 015 and 0000037. Eighteen digits still fit in a Long.
            brojRacuna = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & Mid(Year(ZBOdana), 3, 2).ToString.PadLeft(2, "0") & Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & (Zadnji_Z(Year(ZBOdana)) + 1).ToString.PadLeft(3, "0") & Right(NoviID, 7).ToString.PadLeft(7, "0")

            'INSERT RacunG query
            SelectString = "Select * from RacuniG where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            vTable = SelectResult(SelectString, False, Nothing)

            ' The new header copies Stol, Popust, Loyalty, Tekst and BezPoreza from the source. Z,
            ' BrojR1 and StornoVezaID are 0, IDOrg gets brojRacuna, Datum is the ZBO date with the
            ' current time, and the current user is both Operater and Konobar. Commas in decimals
            ' become dots so the SQL literal does not depend on culture.
            SelectString = ("INSERT INTO RacuniG (Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,Stol,DatumRacuna,Operater,Kupac,BrojR1,Popust,ZBO, Konobar,Loyalty,Tekst,IDOrg,BezPoreza,Sank,StornoVezaID) VALUES (" _
            & Year(ZBOdana) & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & ",0," & NoviID & ",'" & Format(ZBOdana, "yyyy-MM-dd ") _
            & Format(Date.Now, "HH:mm:ss") & "','" & Format(Date.Now, "HH:mm:ss") & "'," & vTable.Rows(0).Item("Stol") & ",'" & Format(Date.Now.Date, "yyyy-MM-dd") & "'," & myID & "," & idKupac & "," & IDStornirajuceG _
            & "," & Replace(0 + vTable.Rows(0).Item("Popust"), ",", ".") & "," & IDZbO & "," & myID & ",'" & Replace(vTable.Rows(0).Item("Loyalty").ToString, "'", "''") & "','" & Replace(vTable.Rows(0).Item("Tekst").ToString, "'", "''") & "'," & brojRacuna & "," _
            & IIf(vTable.Rows(0)("BezPoreza"), 1, 0) & "," & GetSetting(myEXEname, "Param", "SankSkladiste", 0) & ",0); " & "SELECT ID FROM RacuniG WHERE (ID = SCOPE_IDENTITY())")
            mySelectCommand.CommandText = SelectString
            ' The trailing SELECT on SCOPE_IDENTITY returns the new header ID. That ID is the
            ' foreign key for every child insert below.
            IDNaplatnog = mySelectCommand.ExecuteScalar


            'INSRET RacunS  query
            SelectString = "Select * from RacuniS where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            vTable = SelectResult(SelectString, False, Nothing)
            ' Items are renumbered 1..n in the order SelectResult returns them. In the name field,
            ' single quotes become spaces, while other text fields double them.
            For i = 0 To vTable.Rows.Count - 1
                SelectString = ("INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,IDArtikla22,Kolicina22,Naziv22,MPC22) VALUES (" _
                & IDNaplatnog & "," & i + 1 & "," & vTable.Rows(i).Item("IDArtikla") & "," & vTable.Rows(i).Item("Vrsta") _
                & "," & Replace(0 + vTable.Rows(i).Item("Kolicina"), ",", ".") & "," & Replace(vTable.Rows(i).Item("NC"), ",", ".") _
                & "," & Replace(0 + vTable.Rows(i).Item("MPC"), ",", ".") & "," & Replace(0 + vTable.Rows(i).Item("Popust"), ",", ".") _
                & "," & Replace(0 + vTable.Rows(i).Item("Ambalaza"), ",", ".") _
                & ",'" & Replace(vTable.Rows(i).Item("NazivArtikla"), "'", " ") & "'," _
                & Replace(0 + vTable.Rows(i).Item("Iznos"), ",", ".") & "," & vTable.Rows(i).Item("VrstaCijene") _
                & ",'" & Replace(vTable.Rows(i).Item("NazivAkcije").ToString, "'", "''") & "'," _
                & vTable.Rows(i).Item("IDArtikla22") & "," _
                & Replace(vTable.Rows(i).Item("Kolicina22"), ",", ".") _
                & ",'" & Replace(vTable.Rows(i).Item("Naziv22").ToString, "'", "''") & "'," _
                & Replace(vTable.Rows(i).Item("MPC22"), ",", ".") & ")")
                mySelectCommand.CommandText = SelectString
                mySelectCommand.ExecuteNonQuery()
            Next

            'insert racunP
            Dim iznosGlava As Decimal = 0
            SelectString = "Select * from RacuniP where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            vTable = SelectResult(SelectString, False, Nothing)
            'iznos forisati
            For i = 0 To vTable.Rows.Count - 1
                iznosGlava = iznosGlava + vTable.Rows(i).Item("Iznos")
            Next

            SelectString = "INSERT INTO RacuniP (ID,IDPlacanja,Iznos,Datum) VALUES (" & IDNaplatnog & "," & idPlacanja & "," & Replace((0 + iznosGlava), ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
            mySelectCommand.CommandText = SelectString
            mySelectCommand.ExecuteNonQuery()

            'INSERT  Poreza

            SelectString = "Select * from RacuniPorezi where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            vTable = SelectResult(SelectString, False, Nothing)
            ' Tax rows keep their original BrStavke values, unlike items, which were renumbered.
            For i = 0 To vTable.Rows.Count - 1
                SelectString = ("INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & IDNaplatnog _
                & "," & vTable.Rows(i).Item("BrStavke") & "," & vTable.Rows(i).Item("VrstaPoreza") & "," _
                & vTable.Rows(i).Item("PorezID") & "," & Replace(vTable.Rows(i).Item("Osnovica"), ",", ".") _
                & "," & Replace(vTable.Rows(i).Item("Stopa"), ",", ".") & "," & Replace(0 + vTable.Rows(i).Item("IznosPoreza"), ",", ".") & ")")
                mySelectCommand.CommandText = SelectString
                mySelectCommand.ExecuteNonQuery()
            Next

            'insert RacunN
            SelectString = "Select * from RacuniN where ID=" & frmMojiRacuni_1024.dgvGlave.SelectedRows(0).Cells("ID").Value
            vTable = SelectResult(SelectString, False, Nothing)
            ' RacuniN rows are copied with their original BrStavke values, the same as the tax
            ' rows.
            For i = 0 To vTable.Rows.Count - 1
                SelectString = "INSERT Into RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) VALUES (" _
                & IDNaplatnog & "," _
                & vTable.Rows(i).Item("BrStavke") _
                & "," & Replace(0 + vTable.Rows(i).Item("Kolicina"), ",", ".") _
                & "," & vTable.Rows(i).Item("IDArtikla") _
                & "," & vTable.Rows(i).Item("IDSastojka") _
                & "," & Replace(0 + vTable.Rows(i).Item("Normativ"), ",", ".") _
                & "," & Replace(vTable.Rows(i).Item("NC"), ",", ".") & ")"
                mySelectCommand.CommandText = SelectString
                mySelectCommand.ExecuteNonQuery()
            Next

            ' After the commit, mTransaction is Nothing. If Storno or printing then throws, the
            ' Rollback in the Catch fails and that failure is swallowed, so the new receipt stays
            ' stored.
            mTransaction.Commit()
            mTransaction = Nothing
            ' The original is cancelled only once its replacement is stored, so a failed insert or
            ' an early exit above leaves it standing.
            If storniraj_originalni = True Then Storno(_stari_id_racuna, _iznos, False, "", Nothing, False)

            ' Fiscal printing runs only when FiskalnaBlagajna is "1" and KasaPrebacena is False.
            ' The FiskalniPrinter value picks one of eight drivers, 0 through 7, and any other
            ' value prints nothing.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    FiskalniIspisFiskalniRacun_0(IDNaplatnog, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then ' Print Echo
                    FiskalniIspisFiskalniRacun_1(IDNaplatnog, False)
                    ' After driver 1, the routine pauses for 5000 ms before returning.
                    Threading.Thread.Sleep(5000)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then 'Tring Fiskal driver
                    FiskalniIspisFiskalniRacun_2(IDNaplatnog, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then 'Tring ZFP 1.0 Cyvinia  konektor
                    FiskalniIspisFiskalniRacun_3(IDNaplatnog, False, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                    FiskalniIspisFiskalniRacun_4(IDNaplatnog, False, False, "")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then 'Tring XML protokol
                    FiskalniIspisFiskalniRacun_5(IDNaplatnog, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then 'Wws - Fiskalni web servis
                    FiskalniIspisFiskalniRacun_6(IDNaplatnog, False)
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then 'Asseco fiskalni web servis
                    FiskalniIspisFiskalniRacun_7(IDNaplatnog, False)
                End If
            Else
                ' A non-fiscal printout reads Dostava and BezPoreza from the newly written header,
                ' not from the source receipt.
                vTable = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & IDNaplatnog, False, Nothing)
                modPOSIspisi.IspisRačuna(IDNaplatnog, GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", False, False, False, False, True, False, "", vTable.Rows(0).Item("Dostava"), vTable.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
            End If

        Catch ex As Exception
            ' Rollback is wrapped in its own Try because the transaction may already be committed
            ' and cleared.
            Try
                mTransaction.Rollback()
                mTransaction = Nothing
            Catch ex2 As Exception
                'Greska iako nema transakcija
            End Try
            ' The error is only shown to the operator; the caller gets no signal that the change
            ' failed.
            moj_msgbox(ex.Message, My.Resources.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

    End Sub


End Module
