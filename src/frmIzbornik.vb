''' <summary>
''' Runs the main menu of the point-of-sale application. Each button or function key first checks
''' the fiscal-day date, the shop and the user's permission, then either opens a dialog over the
''' menu with ShowDialog or shows the next screen and closes the menu. Load reads whether the
''' configured shop has an open day in table Z and stores the answer in btnOtvaranjeDana.Tag;
''' Otvaranje_ZatvaranjeDana later reads that Tag to choose between opening and closing the day.
''' Activated stops the application when the shared connection is not open, shows the fiscal date
''' and starts Timer1, which refreshes the clock and writes the internet status into
''' lblInternetStatus.Tag for the unsent-receipt actions. Timer2 shows btnPodaci1 while incoming
''' data exists, Timer3 makes it blink, and Button4 writes an article file for a scale.
''' </summary>
Public Class frmIzbornik
    Private Sub btnPodaci1_Click(sender As Object, e As EventArgs) Handles btnPodaci1.Click
        ' This is the guard repeated across many menu actions: when myID is 99999999 while
        ' myFiskalizirano is set, the action does nothing.
        If (myID = 99999999 And myFiskalizirano) Then Exit Sub
        frmPristigliPodaci.ShowDialog()
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If btnPodaci1.Visible Then
            ' Each tick swaps the two colours, so the button blinks at Timer3's interval; a hidden
            ' button is left unchanged.
            If btnPodaci1.BackColor = Color.MidnightBlue Then
                btnPodaci1.BackColor = Color.Gold
                btnPodaci1.ForeColor = Color.MidnightBlue
            Else
                btnPodaci1.BackColor = Color.MidnightBlue
                btnPodaci1.ForeColor = Color.Gold
            End If
        End If
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Hiding the button also stops Timer3, so the blinking runs only while incoming data is
        ' reported.
        If imaPristiglihPodataka(False) Then
            btnPodaci1.Visible = True
            Timer3.Enabled = True
        Else
            btnPodaci1.Visible = False
            Timer3.Enabled = False
        End If
    End Sub

    Private Sub btnProdaja_Click(sender As Object, e As EventArgs) Handles btnProdaja.Click
        ' The version check comes before the guard and the permission check, so a differing
        ' version closes the application for any user. Exit Sub is needed because Application.Exit
        ' does not end this handler by itself.
        If PostojiNovaVerzija() Then
            moj_msgbox("POSTOJI RAZLIČITA VERZIJA KASE!" & vbCrLf & vbCrLf & "APLIKACIJA ĆE SE UGASITI!" & vbCrLf & vbCrLf & "MOLIM VAS POKRENITE KASU PONOVNO.", "PAŽNJA!", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.Exit()
            Exit Sub
        End If
        If myID = 99999999 And myFiskalizirano Then Exit Sub
        If Not DozvolaOK(200, myID, True) Then Exit Sub

        check_lic(False)

        ' The shop number is read from the MT setting, with "1" as the default value here.
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox("OPREZ !" & vbCrLf & vbCrLf & "POSLOVNICA JE ZATVORENA !", "PROVJERA POSLOVNICE", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The checks run in this order: licence, closed shop, fiscalisation prerequisites. Prodaja
        ' then adds its own checks for the fiscal date and for an unfinished receipt before it
        ' leaves the menu.
        ProvjeriSveZaFiskalizaciju()


        Prodaja()


    End Sub

    Private Sub btnKraj_Click(sender As Object, e As EventArgs) Handles btnKraj.Click
        Kraj()
    End Sub

    Private Sub frmIzbornik_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Activated fires each time the menu regains focus, including after each ShowDialog
        ' returns. The display reset, connection check and fiscal-date label therefore run again
        ' each time.
        PosDisp("", "", "", "", "", False)
        Try
            If myConnection.State <> ConnectionState.Open Then '11.04.2019
                poruka_radim(False, "KONEKCIJA NA BAZU PODATAKA NIJE MOGUĆA!" & vbCrLf & vbCrLf & "GASIM APLIKACIJU...", "")
                ' DoEvents lets the message paint before the three-second pause and the exit. Any
                ' exception raised while reading the state is swallowed, and the handler carries
                ' on.
                My.Application.DoEvents()
                Threading.Thread.Sleep(3000)
                Application.Exit()
            End If
        Catch ex As Exception

        End Try


        ' Only the label's visibility is set here; its text and Tag come from Timer1_Tick.
        If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
            lblInternetStatus.Visible = True
        Else
            lblInternetStatus.Visible = False
        End If
        If myFiskalizirano Then
            ' When fiscalised with Drzava "0", NaknadnoKreirajZKI is called on every activation,
            ' not only once per session.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                NaknadnoKreirajZKI()
            End If
        End If
        Dim d As Date = DateSerial(2000, 1, 1)

        ' DatumZBO gives the open fiscal day. The code treats 1 January 2000 as "no day open", so
        ' d is compared with that value rather than checked for emptiness.
        d = DatumZBO()


        If d = DateSerial(2000, 1, 1) Then
            lblFiskalniDan.Text = My.Resources.FISKALNI_DATUM_NIJE_OTVOREN
        Else
            lblFiskalniDan.Text = My.Resources.FISKALNI_DATUM & Format(d, "dd.MM.yyyy")
        End If

        ' Timer1 is started only after the connection check, so the clock and the internet label
        ' begin updating from this point.
        Timer1.Enabled = True

    End Sub

    Private Sub frmIzbornik_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Most keys call their button's click handler directly, so they keep that button's guards.
        ' The branches written inline repeat the checks of the matching button.
        If e.KeyCode = Keys.F1 Then
            btnOtvaranje_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            btnProdaja_Click(sender, e)
        ElseIf e.KeyCode = Keys.F3 Then
            btnZatvaranje_Click(sender, e)
        ElseIf e.KeyCode = Keys.F4 Then
            Promjena()

        ElseIf e.KeyCode = Keys.F7 Then

            If myID = 99999999 And myFiskalizirano Then Exit Sub

            ' F7 opens the same receipt review as Button1, but it also requires permission 213,
            ' which Button1 does not check.
            If DozvolaOK(213, myID, True) = False Then Exit Sub
            frmPregledRacunaOdabir.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F8 Then
            btnOtvaranjeDana_Click(sender, e)
        ElseIf e.KeyCode = Keys.F9 Then
            btnInventura_Click(sender, e)
        ElseIf e.KeyCode = Keys.F5 Then
            Kraj()
        ElseIf e.KeyCode = Keys.F6 Then
            Button2_Click(sender, e) 'povrat poreza
        ElseIf e.KeyCode = Keys.F11 Then
            btnMaticniPodaci_Click(sender, e)
        ElseIf e.KeyCode = Keys.F12 Then
            btnPodaci1_Click(sender, e)
        ElseIf e.KeyCode = Keys.F10 Then
            btnProdaniArtikli_Click(sender, e)
        ElseIf e.KeyCode = Keys.B AndAlso e.Modifiers = Keys.Control Then
            If DozvolaOK(Dozvole.Backup_DB, myID, True) = False Then Exit Sub
            frmBackupBaze.ShowDialog()
        ElseIf e.KeyCode = Keys.R AndAlso e.Modifiers = Keys.Control Then
            If DozvolaOK(329, myID, True) = False Then Exit Sub
            frmRobno.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control Then '2209
            btnPrijavaOdjava_Click(sender, e)
        ElseIf e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control Then
            btnAsortimanArtikala_Click(sender, e)
        ElseIf e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then
            ' Ctrl+M calls the update directly, without the permission test that Load uses to show
            ' btnAzurirajMaticnePodatke.
            AzurirajMaticnePodatke() '12.01.2021


        ElseIf e.KeyCode = Keys.D AndAlso e.Modifiers = Keys.Control Then '2209
            If DozvolaOK(370, myID, True) = False Then Exit Sub
            frmExportSLO_PU.ShowDialog()


        ElseIf e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then

            ' As on its button, the internet status counts only while it is checked (Timer1_Tick).
            If lblInternetStatus.Tag = "1" Or GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") <> "1" Then
                frmNeposlaniFiskalniRacuni.ShowDialog()
            Else
                moj_msgbox("KONEKCIJA NA INTERNET NIJE MOGUĆA !", "PAŽNJA!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

    Private Sub frmIzbornik_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' When NacinRada is "1", the menu gets the red background, and Prodaja opens
        ' frmPlanStolova or frmStol instead of frmKasa.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "1" Then
            Me.BackgroundImage = My.Resources.Podloga_crvena

        End If

        ' Val followed by CLng turns the MT setting into a whole number, so a non-numeric setting
        ' becomes 0. Any row with Otvoreno=1 for that shop marks the day as open.
        Dim dt As DataTable = SelectResult("Select * from Z WHERE MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and Otvoreno=1", False, Nothing)

        If dt.Rows.Count <> 0 Then
            btnOtvaranjeDana.Text = "F8 - ZATVARANJE DANA"
            ' Otvaranje_ZatvaranjeDana reads the Tag, not the button text. The Tag is set only
            ' here, when the form loads.
            btnOtvaranjeDana.Tag = "1"
        Else
            btnOtvaranjeDana.Text = "F8 - OTVARANJE DANA"
            btnOtvaranjeDana.Tag = "0"
        End If
        dt = Nothing
        If GetSetting(myEXEname, "Param", "UnosMaticnihPodataka", "0") = "1" Then
            btnMaticniPodaci.Visible = True
        Else
            btnMaticniPodaci.Visible = False

        End If
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
            btnSloPoreznaUprava.Visible = True
        Else
            btnSloPoreznaUprava.Visible = False

        End If

        ' The third argument is False here, while the click paths pass True; the result only
        ' decides the button's visibility.
        If DozvolaOK(Dozvole.Azuriraj_maticne_podatke, myID, False) Then btnAzurirajMaticnePodatke.Visible = True Else btnAzurirajMaticnePodatke.Visible = False


        lblIDLicence.Text = "IDlicence: " & IDlicence

        PosDisp("", "", "", "", "", False)
    End Sub

    Private Sub btnOtvaranje_Click(sender As Object, e As EventArgs) Handles btnOtvaranje.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub

        If DozvolaOK(199, myID, True) = False Then Exit Sub
        Polog()
    End Sub

    Private Sub Prodaja()

        Dim d As Date = DateSerial(2000, 1, 1)
        ' The same DatumZBO sentinel test is also used by Activated, btnInventura, Button2 and
        ' btnPrijavaOdjava.
        d = DatumZBO()
        If d = DateSerial(2000, 1, 1) Then
            moj_msgbox("Fiskalni datum nije otvoren !", "Otvaranje dana", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        ' ProvjeriPlacanja reports on the last receipt. A positive value is the ID of a receipt
        ' left unfinished, -1 means the read failed, and any other value lets the sale start
        ' normally.
        Dim racun As Int64 = ProvjeriPlacanja()
        If racun > 0 Then
            moj_msgbox("Zadnji račun nije ispravno zaključen." & vbCrLf & "Nastavite račun ili ga zaključite.", "Greška kod zaključivanja zadnjeg računa", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' The unfinished receipt ID is handed to frmKasa, and the method carries on rather
            ' than exiting. When FiskalnaBlagajna is "0", the company header, the receipt data and
            ' its items are first printed on the POS printer in that order.
            frmKasa.nudIDRacuna.Value = racun

            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0" Then
                POSIspis(ZaglavljeFirme(-1, False, False, False, False), False, "")
                POSIspis(PodaciRačuna(racun, False, False, False, False, False, False, True), False, "")
                POSIspis(IspisStavkeRačuna(racun, 99999, False, False, "", False, False), False, "")
            End If


        ElseIf racun = -1 Then
            moj_msgbox("Greška kod čitanja iz tablica RacuniS i RacuniP", "Greška kod zaključivanja zadnjeg računa", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' For Drzava "0" or "2", the prompt appears only when the register is not fiscalised and
        ' NijePotrebnoFiskalizirati returns False. No is the default answer, and choosing it
        ' cancels the sale.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Or GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
            If Not myFiskalizirano Then
                If Not NijePotrebnoFiskalizirati() Then
                    If moj_msgbox("BLAGAJNA NIJE FISKALIZIRANA !!!" & vbCrLf & vbCrLf & "ŽELITE LI NASTAVITI", "VAŽNO !", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
                End If
            End If
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "0" Then
            ' Adding 0 to the string settings forces a numeric conversion, so MT "3" becomes 3.
            ' ZBO receives the year of the open fiscal day, the shop number and the register
            ' number.
            frmKasa.nudZBO.Value = ZBO(Year(d), 0 + GetSetting(myEXEname, "Param", "MT", "0"), 0 + GetSetting(myEXEname, "Param", "BrKase", "0"))
            frmKasa.Show()
            Me.Close()
        Else
            ' In the NacinRada "1" mode, GrafickiPrikazStolova picks the graphical table plan over
            ' frmStol.
            If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                frmPlanStolova.Show()
                Me.Close()
            Else
                frmStol.Show()
                Me.Close()
            End If

        End If


    End Sub

    Private Sub Polog()
        ' Screen switches show the target form modelessly and then close the menu, unlike the
        ' dialogs, which keep the menu open underneath.
        frmPolog.Show()
        Me.Close()
    End Sub

    Private Sub Zatvaranje()
        frmObracun.Show()
        Me.Close()
    End Sub

    Private Sub Promjena()
        ' The shared connection is closed before the login form is shown, so the login screen
        ' starts with it closed.
        myConnection.Close()
        frmLogin.Show()
        Me.Close()
    End Sub

    Private Sub btnPromjena_Click(sender As Object, e As EventArgs) Handles btnPromjena.Click
        Promjena()
    End Sub

    Private Sub btnZatvaranje_Click(sender As Object, e As EventArgs) Handles btnZatvaranje.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub

        If DozvolaOK(210, myID, True) = False Then Exit Sub

        Zatvaranje()
    End Sub

    Private Sub btnInventura_Click(sender As Object, e As EventArgs) Handles btnInventura.Click
        Dim d As Date = DateSerial(2000, 1, 1)
        d = DatumZBO()
        If d = DateSerial(2000, 1, 1) Then
            moj_msgbox("Fiskalni datum nije otvoren !", "Otvaranje dana", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If myID = 99999999 And myFiskalizirano Then Exit Sub

        If DozvolaOK(217, myID, True) = False Then Exit Sub

        Inventura()
    End Sub

    Public Sub Inventura()
        frmInventura.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' KRAJ RADA SA Aplikacijom
    ''' </summary>
    Public Sub Kraj()

        ' Button2 is the default, so pressing Enter answers No and keeps the application running.
        If moj_msgbox("JESTE LI SIGURNI DA ŽELITE ZAVRŠITI RAD ?", "KRAJ RADA", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        Try
            myConnection.Close()
            Application.Exit()
        Catch ex As Exception

        End Try

        ' Application.Exit is repeated outside the Try, so the application still exits when
        ' closing the connection throws.
        Application.Exit()


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub

        frmPregledRacunaOdabir.Show()
        Me.Close()
    End Sub

    Private Sub btnOtvaranjeDana_Click(sender As Object, e As EventArgs) Handles btnOtvaranjeDana.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub

        Otvaranje_ZatvaranjeDana()
    End Sub

    Sub Otvaranje_ZatvaranjeDana()

        check_lic(False)

        ' Tag "0" (no open day found at load) leads to opening the day under permission 284; any
        ' other Tag leads to closing it under permission 285.
        If btnOtvaranjeDana.Tag = "0" Then
            'Otvaranje dana
            If DozvolaOK(284, myID, True) = False Then Exit Sub
            frmOtvaranjeDana.Show()
            Me.Close()

        Else
            'Zatvaranje dana
            If DozvolaOK(285, myID, True) = False Then Exit Sub
            frmZatvaranjeDana.Show()
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub


        Dim d As Date = DateSerial(2000, 1, 1)
        ' A refund requires an open fiscal day and an open shop, checked in that order, but no
        ' permission test before frmPovratPoreza opens.
        d = DatumZBO()
        If d = DateSerial(2000, 1, 1) Then
            moj_msgbox("Fiskalni datum nije otvoren !", "Otvaranje dana", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox("OPREZ !" & vbCrLf & vbCrLf & "POSLOVNICA JE ZATVORENA !", "PROVJERA POSLOVNICE", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        PovratPoreza()


    End Sub

    Sub PovratPoreza()
        frmPovratPoreza.Show()
        Me.Close()
    End Sub

    Private Sub btnProdaniArtikli_Click(sender As Object, e As EventArgs) Handles btnProdaniArtikli.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub

        ProdaniArtikli()
    End Sub

    Private Sub ProdaniArtikli()
        If DozvolaOK(325, myID, True) = False Then Exit Sub
        ' The storno filter is cleared before the view is shown, so it always opens with storno
        ' unchecked.
        frmPregledProdanihArtikala.chkStorno.Checked = False
        frmPregledProdanihArtikala.Show()
        Me.Close()
    End Sub

    Private Sub btnMaticniPodaci_Click(sender As Object, e As EventArgs) Handles btnMaticniPodaci.Click
        If myID = 99999999 And myFiskalizirano Then Exit Sub

        frmMaticniPodaciTRG.ShowDialog()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' This is the same backup path as Ctrl+B: a permission check, then a modal dialog.
        If DozvolaOK(Dozvole.Backup_DB, myID, True) = False Then Exit Sub

        frmBackupBaze.ShowDialog()


    End Sub

    Private Sub btnRobno_Click(sender As Object, e As EventArgs) Handles btnRobno.Click
        If DozvolaOK(329, myID, True) = False Then Exit Sub
        frmRobno.Show()
        Me.Close()
    End Sub

    Private Sub btnPrijavaOdjava_Click(sender As Object, e As EventArgs) Handles btnPrijavaOdjava.Click
        ' Registering a login or logout requires an open fiscal day but no permission check.
        Dim d As Date = DateSerial(2000, 1, 1)
        d = DatumZBO()
        If d = DateSerial(2000, 1, 1) Then
            moj_msgbox("Fiskalni datum nije otvoren !", "Otvaranje dana", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        frmPrijavaOdjavaDjelatnika.ShowDialog()
    End Sub

    Private Sub btnAsortimanArtikala_Click(sender As Object, e As EventArgs) Handles btnAsortimanArtikala.Click

        frmCjenik.Show()
        Me.Close()
    End Sub

    Private Sub btnSloPoreznaUprava_Click(sender As Object, e As EventArgs) Handles btnSloPoreznaUprava.Click
        If DozvolaOK(370, myID, True) = False Then Exit Sub
        frmExportSLO_PU.ShowDialog()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick shows the current time and, when checking is enabled, stores "1" or "0" in the
        ' label's Tag. While checking is disabled the Tag keeps its last value, which is why its
        ' readers also test the setting.
        lblTime.Text = DateTime.Now

        If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
            lblInternetStatus.Visible = True
            If HaveInternetConnection() Then
                lblInternetStatus.Tag = "1"
                lblInternetStatus.Text = "Internet ON LINE"
                lblInternetStatus.ForeColor = Color.Green
            Else
                lblInternetStatus.Tag = "0"
                lblInternetStatus.Text = "Internet OFF LINE"
                lblInternetStatus.ForeColor = Color.Red
            End If
        Else
            lblInternetStatus.Visible = False
        End If

    End Sub

    Private Sub btnNeposlaniRacuni_Click(sender As Object, e As EventArgs) Handles btnNeposlaniRacuni.Click
        ' When the setting is off, the internet status is ignored and the list opens directly;
        ' when it is on, the last status Timer1 stored decides.
        If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then


            If lblInternetStatus.Tag = "1" Then
                frmNeposlaniFiskalniRacuni.ShowDialog()
            Else
                moj_msgbox(My.Resources.KONEKCIJA_NA_INTERNET_NIJE_MOG, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Else
            frmNeposlaniFiskalniRacuni.ShowDialog()
        End If
    End Sub

    Private Sub btnAzurirajMaticnePodatke_Click(sender As Object, e As EventArgs) Handles btnAzurirajMaticnePodatke.Click
        AzurirajMaticnePodatke()
    End Sub

    Private Sub AzurirajMaticnePodatke()

        ' The update needs exactly one connection marked Centrala=1; none gives a warning, and
        ' more than one gives an error.
        Dim dtCentrala As DataTable = SelectResult("Select * from UdaljeneKonekcije where Centrala=1", False, Nothing)

        If dtCentrala.Rows.Count = 0 Then
            moj_msgbox("NE POSTOJI DEFINIRANA KONEKCIJA PREMA CENTRALNOJ BAZI PODATAKA!", "NAPOMENA", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

        ElseIf dtCentrala.Rows.Count > 1 Then
            moj_msgbox(My.Resources.U_TABLICI_UdaljeneKonekcije_PO & vbCrLf & vbCrLf & My.Resources.ZOVITE_SERVIS0 & vbCrLf & vbCrLf & My.Resources.NE_MOGU_AŽURIRATI_KALKULACIJU_, My.Resources.AŽURIRANJE_KALKULACIJE_U_CENTR, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            ' Yes is the default here, unlike the exit and fiscalisation prompts, so Enter starts
            ' the update.
            If moj_msgbox("AŽURIRANJE MATIČNIH PODATAKA !" & vbCrLf & vbCrLf & "Vrijeme za ažuriranje matičnih podataka s centralnom bazom podataka ovisi o količini podataka te brzini i dostupnosti interneta." & vbCrLf & vbCrLf & "ŽELITE LI AŽURIRATI MATIČNE PODATKE ?", "AŽURIRANJE MATIČNIH PODATAKA", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

            frmAzurirajMaticnePodatke.ShowDialog()

        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Yes is the default, so Enter proceeds with the export.
        If (moj_msgbox("Jeste li sigurni ?", "Slanje u vagu", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No) Then Exit Sub


        Dim dt As DataTable = Nothing
        ' The query selects articles flagged idenavagu=1 whose EAN is shorter than five
        ' characters. An article with several such EANs yields one row for each EAN.
        dt = SelectResult("select ID, naziv,ean from Artikli inner join EAN on artikli.id=ean.idartikla where len(ean)<5 and id in (select Idartikla from Artikli_dodatno where idenavagu=1)", False, Nothing)
        If dt.Rows.Count = 0 Then
            moj_msgbox("Nema artikala za prijenos u vagu !", "Prijenos u vagu", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try

            ' Append is False, so each run overwrites mpvaga.dat in the current directory.
            Using file As System.IO.StreamWriter = New System.IO.StreamWriter("mpvaga.dat", False)


                For i = 0 To dt.Rows.Count - 1


                    Dim sqlParam(2) As SqlClient.SqlParameter
                    Dim sqlc As New SqlClient.SqlCommand

                    sqlParam(0) = New SqlClient.SqlParameter("@MT", SqlDbType.Int)
                    sqlParam(0).Value = GetSetting(myEXEname, "Param", "MT", "0")
                    sqlParam(1) = New SqlClient.SqlParameter("@dateEnd", SqlDbType.DateTime)
                    sqlParam(1).Value = Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss")
                    sqlParam(2) = New SqlClient.SqlParameter("@IDArtikla", SqlDbType.BigInt)
                    sqlParam(2).Value = dt.Rows(i)("ID")
                    ' The stored procedure runs once per row with the shop, the current time and
                    ' the article ID. Articles for which it returns no row are left out of the
                    ' file, and only the first row's mpc is used.
                    Dim dtDataMpc As DataTable = SelectFromSP("ZadnjeKalkulacijeTRGJedanArtiklNew", sqlParam, Nothing, False)
                    If dtDataMpc.Rows.Count > 0 Then
                        ' Each record is built from fixed-width fields. The EAN is zero-padded on
                        ' the left to 8 and again to 13 characters, the name is space-padded on
                        ' the right to 100, and the price, with commas removed, is zero-padded to
                        ' 8. For EAN "123" and a price shown as "12,50", the fields are
                        ' "00000123", "0000000000123" and "00001250".
                        file.Write("00020700000001" + dt.Rows(i)("ean").ToString().Trim().PadLeft(8, "0") + dt.Rows(i)("ean").ToString().Trim().PadLeft(13, "0") + dt.Rows(i)("Naziv").ToString().Trim().PadRight(100, " ") + Replace(dtDataMpc.Rows(0)("mpc"), ",", "").ToString().PadLeft(8, "0") + "0000000011000000000000000000000000000000000000000000000004000000000000000" + vbCrLf)

                    End If
                Next
            End Using
            ' The scale's transfer tool sends the whole file, once it is written and closed.
            Process.Start(My.Computer.FileSystem.CurrentDirectory & "\2.bat")
        Catch ex As Exception
            ' Errors from the per-article procedure calls, from writing the file or from starting
            ' the batch file end up here as a message; the initial article query runs outside the
            ' Try.
            moj_msgbox("Greška !" & vbCrLf & ex.Message, "Greška - vaga", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Class
