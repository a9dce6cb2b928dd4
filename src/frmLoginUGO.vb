' Login screen of the point-of-sale client, and the place where the shared session is set up on
' first start. When the database connection is still closed, Load decrypts the connection
' settings, connects, loads the Config row into shared globals and optionally opens a card reader
' on a serial port. A code reaches txtLogin by the on-screen digits, the ABC keyboard, a
' magnetic-stripe event or the serial reader. Potvrda then checks the user, makes sure a fiscal
' day is open and closes this form after opening the sales form the settings choose. Serial data
' arrives on a background thread and is passed through BeginInvoke to ProcessSerialData, which
' pulls the code out and calls Potvrda. Timer1 keeps the clock, the internet label and the
' blinking warnings current until the form closes or Kraj ends the application.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports OposMSR_1_7_Lib
Imports System.Threading
Imports CButtonLib

Partial Public Class frmLoginUGO
    Private WithEvents COMPort As New SerialPort  'COM port on communication

    ''' <summary>
    ''' Signature used with BeginInvoke so SerialInput, which runs on the serial port's worker
    ''' thread, can hand the received text to ProcessSerialData on the UI thread.
    ''' </summary>
    Delegate Sub StringSubPointer(ByVal Buffer As String)
    ''' <summary>
    ''' Stripe-reader object; it is closed in FormClosed only when the OrdermanColumbusOposMSR
    ''' setting is "1", the same condition under which Load calls MSR_init.
    ''' </summary>
    Private WithEvents mMSR As New OposMSR_1_7_Lib.OPOSMSRClass
    ''' <summary>
    ''' Set to True in Load when the database connection had to be opened here, and to False when
    ''' the form is reopened with the connection already open.
    ''' </summary>
    Private _app_start As Boolean = True

    ''' <summary>
    ''' Stores the file big_screen_logo.jpg in the images table as the row with mjesto_primjene 0
    ''' and id_primjene 1, replacing any earlier row for that slot.
    ''' </summary>
    Public Sub Postavi_big_screen_logo()
        ' Option 202 set to "0" or missing skips the upload.
        If read_opt(1, 202, False) = "0" Then
            Exit Sub
        ElseIf read_opt(1, 202, False) = Nothing Then
            Exit Sub
        ElseIf Dir("c:\Smart\img\big_screen_logo.jpg") = "" Then
            Exit Sub
        End If

        Dim sql As String = ""
        Dim imageData() As Byte = Nothing
        Dim param As New SqlParameter("@ImageData", SqlDbType.Image)
        Dim com As SqlCommand

        Dim myslika_id As Integer

        ' The old row is deleted first so that the slot never holds two rows; this delete and the
        ' insert below run outside the Try, so their errors reach the caller.
        com = New SqlCommand("delete from images where mjesto_primjene=0 and id_primjene=1", myConnection, mTransaction)
        com.ExecuteNonQuery()

        ' scope_identity() returns the identity created by this insert in the same scope, so
        ' ExecuteScalar yields the new row's id_slike even when other clients insert at the same
        ' time.
        com.CommandText = "insert into images(mjesto_primjene,id_primjene) values (0,1); select id_slike from images where id_slike=(scope_identity())"
        myslika_id = com.ExecuteScalar()

        ' The image is written in a second statement with a typed Image parameter, so the raw
        ' bytes go through the parameter and never into the SQL text.
        sql = "update images set image = @ImageData where id_slike=" & myslika_id   'uploading big logo image to DB from folder
        imageData = File.ReadAllBytes("c:\Smart\img\big_screen_logo.jpg")

        com = New SqlCommand(sql, myConnection, mTransaction)
        param.Value = imageData
        com.Parameters.Add(param)

        ' Only a failure of the image update is caught; it is shown to the user and the empty row
        ' from the insert stays in place.
        Try
            com.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' F1 / Ostalo path: logs a user in and opens frmOstaleFunkcije instead of the sales forms,
    ''' skipping the fiscal-day checks that Potvrda runs.
    ''' </summary>
    Public Sub Ostalo()
        ' Pending TmpMT/TmpBrKase values are made current: they are copied to MT/BrKase, the
        ' temporary keys are deleted, and the message, tax, till and option caches are reloaded so
        ' later steps see the new values.
        If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
            SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
            SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
            DeleteSetting(myEXEname, "Param", "TmpMT")
            DeleteSetting(myEXEname, "Param", "TmpBrKase")
            InitPoruka()
            InitPoreza()
            InitKase(1)
            InitOpcija()
        End If

        ' With nothing typed, the name is asked for through the on-screen keyboard; the reader
        ' port is closed while that dialog is open.
        If txtLogin.Text = "" Then
            CloseMySerialPort()
            If LoginOK(True, frmTipkovnica.ABC(True, False, False, False, False, ""), "Username") = 0 Then
                ' A failed login opens the reader again so badge reads work once more on this
                ' screen.
                PonovoOtvoriCitac()
                Exit Sub
            End If
        Else
            If LoginOK(True, txtLogin.Text, "Username") = 0 Then Exit Sub
        End If

        ProvjeriVerziju(False, False, False)
        ' Val turns a missing or non-numeric Drzava into 0; with no matching Drzave row the
        ' currency falls back to "kn".
        Dim tbl As DataTable = SelectResult("Select Moneta from Drzave where id=" & CLng(Val(GetSetting(myEXEname, "Param", "Drzava", "0"))), False, Nothing)
        If tbl.Rows.Count > 0 Then
            Moneta = tbl.Rows(0).Item("Moneta")
        Else
            Moneta = "kn"
        End If
        PrebacajKase()
        ProvjeriSveZaFiskalizaciju()
        Dim frm As New frmOstaleFunkcije
        frm.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: F1 leads to Ostalo, F5 to Kraj, and F2 or Enter to Potvrda. Unlike the
    ''' buttons, these paths do not run the PostojiNovaVerzija check.
    ''' </summary>
    Private Sub frmLoginUGO_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Ostalo()
        ElseIf e.KeyCode = Keys.F5 Then
            Kraj()
        ElseIf e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Enter Then
            Potvrda()
        End If
    End Sub

    ''' <summary>
    ''' Returns the file time of the assembly's file, or DateTime.MaxValue when the location cannot
    ''' be read, so a caller can tell failure from a real time.
    ''' </summary>
    Public Function AssemblyLastWriteTime(ByVal a As System.Reflection.Assembly) As DateTime
        Try
            Return System.IO.File.GetLastWriteTime(a.Location)
        Catch ex As Exception
            Return DateTime.MaxValue
        End Try
    End Function

    ''' <summary>
    ''' Runs each time the login form is created: on first start it builds the session, and on a
    ''' return from other forms it only rechecks the licence before setting up the reader, labels
    ''' and second screen.
    ''' </summary>
    Private Sub frmLoginUGO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The telephone-exchange timer is stopped while no one is logged in; Potvrda starts it
        ' again through PokreniTimerTelCentrala after a successful login.
        TimerTelCentrala.Stop()

        If Application.OpenForms().OfType(Of frmSplashScreen).Any Then   'check if form is open
            frmSplashScreen.Close()   'close splash screen
        End If

        lblPostojiNovijaVerzija.Text = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPVer", "")
        lblVerzija.Text = My.Resources.Resources.Verzija & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision

        Try
            ' Shows the creation time of the executable file as the version date; if the file
            ' cannot be read, the label keeps its designer text.
            Dim miForBuildDateTime As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            miForBuildDateTime.Refresh()
            lbl_datum_verzije.Text = "(" & Format(miForBuildDateTime.CreationTime, "dd.MM.yyyy.") & ")"
        Catch ex As Exception

        End Try

        ' The border is removed first so the region below is applied to the whole window area.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Builds a rounded rectangle from four quarter arcs in 120-pixel squares (radius 60)
        ' joined by straight edges; for a 1024×768 form the top edge runs from x=120 to x=904.
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        path.StartFigure()
        path.AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
        path.AddLine(120, 0, Me.Width - 120, 0)
        path.AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
        path.AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
        path.AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
        path.AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
        path.AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)
        path.CloseFigure()
        Me.Region = New Region(path)
        path.Dispose()

        ' Clears the identity of the previous user so that nothing carries over from the last
        ' session.
        myID = 0
        myName = Nothing

        lblTime.Text = Now()

        ' Called with False here and with True further down; the busy message is turned off again
        ' once setup is done.
        poruka_radim(False, "", "")
        ' The pending till switch is applied at load only when Drzava is "1"; for other countries
        ' it waits until Potvrda, Ostalo or Kraj.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
            If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
                SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
                SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
                DeleteSetting(myEXEname, "Param", "TmpMT")
                DeleteSetting(myEXEname, "Param", "TmpBrKase")
                InitPoruka()
                InitPoreza()
                InitKase(1)
                InitOpcija()
                KasaPrebacena = False
            End If
        End If

        ' A closed connection means this is the first start of the application, so the full
        ' connect and initialise sequence runs only once per process.
        If myConnection.State = ConnectionState.Closed Then
            _app_start = True

            Dim RenveRiaConnectionString As String = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";" &
                                                  "Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";" &
                                                  "Persist Security Info=True;" &
                                                  "User ID=" & Decrypt(My.Settings.sql_usr) & ";" &
                                                  "Password=" & Decrypt(My.Settings.sql_pwd) & ";" &
                                                  "Connect Timeout=10"

            ' The string is stored as a user override of the settings entry with the same name, so
            ' any code reading it from My.Settings gets these decrypted values.
            My.Settings.SetUserOverride("RenveRiaConnectionString", RenveRiaConnectionString)
            ConnectDB(RenveRiaConnectionString)
            ProvjeriVerziju(False, True, False)

            InitPoruka()
            InitPoreza()
            InitKase(1)
            InitOpcija()

            Try
                Dim tbl As DataTable = Config()
                ' Copies the first Config row into shared globals. When the table is empty, fixed
                ' defaults are used, and only that branch clears mOIBKorisnika.
                If tbl.Rows.Count > 0 Then
                    mNazivKorisnika = "" & tbl.Rows(0).Item("NazivKorisnika")
                    mAdresaKorisnika = "" & tbl.Rows(0).Item("Adresa")
                    mTelefon = "" & tbl.Rows(0).Item("Tel1") & "   " & "" & tbl.Rows(0).Item("Tel2")
                    mFax = "" & tbl.Rows(0).Item("Fax")
                    mZiro = "" & tbl.Rows(0).Item("Ziro")
                    mMB = "" & tbl.Rows(0).Item("MB")
                    ' These columns are read without the "" & prefix, so a DBNull in any of them
                    ' throws, and the Catch below silently skips the rest of this block.
                    mSUSPDV = tbl.Rows(0).Item("SusPDV")
                    mR12 = tbl.Rows(0).Item("R12")
                    mIban = tbl.Rows(0).Item("Iban")
                    mSwift = tbl.Rows(0).Item("Swift")
                    mIban2 = tbl.Rows(0).Item("Iban2")
                    mSwift2 = tbl.Rows(0).Item("Swift2")
                    mIban3 = tbl.Rows(0).Item("Iban3")
                    mSwift3 = tbl.Rows(0).Item("Swift3")
                    mVrstaNC = tbl.Rows(0).Item("VrstaNC")
                    mStanjeArtikala = tbl.Rows(0).Item("StanjeArtikala")
                    mHHJaciOdAkcije = tbl.Rows(0).Item("HHJaciOdAkcije")
                    mUplateIsplate = tbl.Rows(0).Item("UplateIsplate")
                    mFiskUplate = tbl.Rows(0).Item("FiskUplate")
                    mFiskIsplate = tbl.Rows(0).Item("FiskIsplate")
                    mNovaUplataIsplata = tbl.Rows(0).Item("NovaUplataIsplata")
                    SmartLoyService = tbl.Rows(0).Item("SmartLoySRV")
                    SmartCommService = tbl.Rows(0).Item("SmartCommSRV")
                Else
                    mNazivKorisnika = ""
                    mAdresaKorisnika = ""
                    mTelefon = ""
                    mFax = ""
                    mZiro = ""
                    mMB = ""
                    mOIBKorisnika = ""
                    mSUSPDV = 1
                    mR12 = 1
                    mIban = ""
                    mSwift = ""
                    mIban2 = ""
                    mSwift2 = ""
                    mIban3 = ""
                    mSwift3 = ""
                    mVrstaNC = 1
                    mStanjeArtikala = 1
                    mHHJaciOdAkcije = True
                    mUplateIsplate = False
                    mFiskUplate = False
                    mFiskIsplate = False
                    mNovaUplataIsplata = False
                    SmartLoyService = False
                    SmartCommService = False
                End If

                ' Called with a fixed negative table id; any exception in the Config block,
                ' including this call, is swallowed.
                OdlokajStol(-147896)
            Catch ex As Exception
            End Try

            procitaj_lic()
            check_lic(True)

            ProvjeriSveZaFiskalizaciju()
            ' Started only on the first load so its work is set up once per process.
            cls_timer.Main()

        Else
            _app_start = False
            check_lic(False)
        End If


        'AKO IMA PUTANJU ZA SMART ORDER ONDA PROVJERAVAM I POKREĆEM APLIKACIJU
        If GetSetting(myEXEname, "Param", "PutanjaSmartOrder", "") <> "" Then
            ' Launches the configured program minimised and without focus, and only if no process
            ' with that name is running and the configured path exists.
            If Process.GetProcessesByName("SmartOrder").Length = 0 And _
                Dir(GetSetting(myEXEname, "Param", "PutanjaSmartOrder", "SmartOrder.exe")) <> "" Then
                Try
                    Shell(GetSetting(myEXEname, "Param", "PutanjaSmartOrder", ""), AppWinStyle.MinimizedNoFocus)
                Catch ex As Exception
                    moj_msgbox("Greška pri pokretanju SmartOrder aplikacije " & ex.Message, "Prijava", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If

        ' Port speed by reader type: the RFIDColumbus setting uses 115200; otherwise
        ' RFIDMifareTunity "1" uses 115200 and the default is 9600. PonovoOtvoriCitac repeats the
        ' same choice.
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then   'sto ce reci da nije Columbus
                If GetSetting(myEXEname, "Param", "RFIDMifareTunity", "0") = "1" Then  'MIFARE 13.56Mhz Mobile+ 5110 (Tunity)
                    Try
                        OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 115200)
                    Catch ex As Exception
                        moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try
                Else

                    Try

                        OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 9600)
                    Catch ex As Exception
                        moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try

                End If
            Else 'Columbus

                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 115200)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If


        ' NacinRada "2" is keyboard mode, so the buttons show their shortcut keys. The default
        ' read here is "0", while Potvrda uses "1" for the same setting.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            btnKraj.Text = "F5"
            btnDalje.Text = "F2"
            btnOstalo.Text = "F1"
        Else ' 1 na touch screen
            btnKraj.Text = ""
            btnDalje.Text = ""
            btnOstalo.Text = ""
        End If

        'ako me je netko izbacio i tog trenutka je zalokani stol ne smijem nikomu prikazati taj trenutni zalokani - može samo onaj koji ga je zalokao
        If myZalokaniStol <> -1 Then
            OdlokajStol(myZalokaniStol)
        End If

        poruka_radim(True, "", "")

        ' The card timer runs only when mOIBKorisnika matches this hard-coded value; each tick
        ' calls Posalji_Sve_Neposlane_MOL_Br_RN.
        If mOIBKorisnika = "77607495225" Then
            timer_MOLcard.Enabled = True
        Else
            timer_MOLcard.Enabled = False
        End If

        ProvjeriVerziju(False, False, False)

        If GetSetting(myEXEname, "Param", "OrdermanColumbusOposMSR", "0") = "1" Then MSR_init()

        lblIDLicence.Text = My.Resources.Licenca & IDlicence

        ' This check only warns at load; Potvrda repeats it and refuses the login.
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox(My.Resources.OPREZ + vbCrLf + vbCrLf + My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If

        ' The logo is written before the big-screen form is chosen and the second screen is
        ' started.
        Postavi_big_screen_logo()

        big_screen_prikaz("frm_big_screen_main")
        Start2ndScreen("2")
        second_screen_refresh(-1, -1, -1, 0, True)
    End Sub

    ''' <summary>
    ''' Stops the timers and releases the reader hardware so the next form can open the same port or
    ''' device.
    ''' </summary>
    Private Sub frmLoginUGO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Timer1.Enabled = False
        Timer4.Enabled = False
        CloseMySerialPort()
        If GetSetting(myEXEname, "Param", "OrdermanColumbusOposMSR", "0") = "1" Then mMSR.Close()
    End Sub

    ''' <summary>
    ''' Joins all three stripe tracks into txtLogin and submits at once, with an optional beep whose
    ''' frequency and length come from the settings.
    ''' </summary>
    Public Sub mMSR_LoginUGO_DataEvent()
        If GetSetting(myEXEname, "Param", "OrdermanColumbusOposMSRZvuk", "0") = "1" Then
            ' With Option Strict Off, the string settings are converted to Integer for
            ' Console.Beep, so a non-numeric value throws here.
            Console.Beep(GetSetting(myEXEname, "Param", "FrekvancijaZvukaRFID", "1000"), GetSetting(myEXEname, "Param", "DuzinaZvukaRFID", "200"))
        End If

        txtLogin.Text = mMSR.Track1Data & mMSR.Track2Data & mMSR.Track3Data
        Potvrda()
    End Sub

    ''' <summary>
    ''' Called on each Timer1 tick: updates the clock, shows the internet state when checking is on,
    ''' and makes the incoming-data and unsent-receipt buttons blink.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblTime.Text = Now()

        ' The manual no-network flag set by double-clicking the label overrides the text before
        ' the optional internet check runs.
        If temp_no_network Then
            lblInternetStatus.Text = "NO NETWORK"
            lblInternetStatus.ForeColor = Color.Red
        End If

        If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
            lblInternetStatus.Visible = True

            If HaveInternetConnection() Then
                ' Tag "1" or "0" records the last result, and btnNeposlaniRacuni reads it before
                ' opening the unsent-receipts dialog.
                lblInternetStatus.Tag = "1"
                lblInternetStatus.Text = My.Resources.Internet_ON_LINE
                lblInternetStatus.ForeColor = Color.GreenYellow
            Else
                lblInternetStatus.Tag = "0"
                lblInternetStatus.Text = My.Resources.Internet_OFF_LINE
                lblInternetStatus.ForeColor = Color.RosyBrown
            End If

        Else
            lblInternetStatus.Visible = False
        End If

        If _ima_pristiglih_podataka Then
            btnPodaci1.Visible = True

            Dim cBI0 As New cBlendItems

            ' Tag flips between "0" and "1" on each tick, switching the middle blend colour
            ' between dark red (128,0,0) and green (0,128,0) while the edges stay (64,0,0), so the
            ' button blinks.
            If btnPodaci1.Tag = "0" Then
                btnPodaci1.Tag = "1"
                With cBI0
                    .iColor = New Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                    .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                End With
                btnPodaci1.ColorFillBlend = cBI0
            Else
                btnPodaci1.Tag = "0"
                With cBI0
                    .iColor = New Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                    .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                End With
                btnPodaci1.ColorFillBlend = cBI0
            End If

        Else
            btnPodaci1.Visible = False
        End If

        'ako je vrijeme proslo znaci da  ima nefiskalnih racuna....
        If _prvi_nefiskalizirani_racun <> DateSerial(2000, 1, 1) Then
            btnNeposlaniRacuni.Visible = True

            ' The warning label appears only once the oldest receipt is more than 24 hours old,
            ' for example a receipt 25 hours old. It then alternates yellow and red in step with
            ' the button's blink.
            If DateDiff(DateInterval.Hour, _prvi_nefiskalizirani_racun, Now) > 24 Then
                lbl_nefiskalizirani_napomena.Visible = True


                Dim cBI0 As New cBlendItems
                If btnNeposlaniRacuni.Tag = "0" Then
                    lbl_nefiskalizirani_napomena.ForeColor = Color.Yellow
                    btnNeposlaniRacuni.Tag = "1"
                    With cBI0
                        .iColor = New Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                        .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                    End With
                    btnNeposlaniRacuni.ColorFillBlend = cBI0
                Else
                    lbl_nefiskalizirani_napomena.ForeColor = Color.Red
                    btnNeposlaniRacuni.Tag = "0"
                    With cBI0
                        .iColor = New Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                        .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                    End With
                    btnNeposlaniRacuni.ColorFillBlend = cBI0
                End If
            Else
                lbl_nefiskalizirani_napomena.Visible = False
            End If
        Else
            btnNeposlaniRacuni.Visible = False
            lbl_nefiskalizirani_napomena.Visible = False
        End If
    End Sub

    Private Sub txtLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLogin.KeyDown
    End Sub

    ''' <summary>
    ''' Submits on its own when the text has the shape of a reader code. Example: 11 characters
    ''' ending in "&amp;", or 16 characters with "0000" at positions 3–6 and "01" at positions
    ''' 15–16, as in "AB0000xxxxxxxx01".
    ''' </summary>
    Private Sub txtLogin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLogin.TextChanged
        If Len(txtLogin.Text) = 11 Then
            If Mid(txtLogin.Text, 11, 1) = "&" Then
                Potvrda()
            End If

        ElseIf Len(txtLogin.Text) = 16 Then
            If Mid(txtLogin.Text, 3, 4) = "0000" And Mid(txtLogin.Text, 15, 2) = "01" Then
                Potvrda()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Central login step used by the buttons, the keys, TextChanged and the reader paths. It exits
    ''' early at any failed check and otherwise ends by opening the sales form and closing this one.
    ''' </summary>
    Public Sub Potvrda()
        ' A closed outlet blocks every login.
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox(My.Resources.OPREZ + vbCrLf + vbCrLf + My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
            SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
            SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
            DeleteSetting(myEXEname, "Param", "TmpMT")
            DeleteSetting(myEXEname, "Param", "TmpBrKase")
            InitPoruka()
            InitPoreza()
            InitKase(1)
            InitOpcija()
        End If

        ' A lone "0" is ignored without calling LoginOK.
        If txtLogin.Text = "0" Then Exit Sub

        ' On a failed login the field is cleared so the next code or badge starts from empty.
        If LoginOK(True, txtLogin.Text, "Username") = 0 Then
            txtLogin.Text = ""
            Exit Sub
        End If

        ' LoginOK returning non-zero is not enough: myID must also be set, and the special id
        ' 99999999 is refused while fiscalisation is on. Permission 219 is required as well.
        If myID = 0 Then
            Exit Sub
        ElseIf myID = 99999999 And myFiskalizirano Then
            Exit Sub
        ElseIf Not DozvolaOK(219, myID, True) Then
            Exit Sub
        End If

        PokreniTimerTelCentrala()

        Dim tbl As DataTable = SelectResult("Select Moneta from Drzave where id=" & CLng(Val(GetSetting(myEXEname, "Param", "Drzava", "0"))), False, Nothing)
        If tbl.Rows.Count > 0 Then
            Moneta = tbl.Rows(0).Item("Moneta")
        Else
            Moneta = "kn"
        End If

        ' Till transfer at login happens only for Drzava "0".
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then PrebacajKase()

        Dim DanZBO As Date = DateSerial(2000, 1, 1)
        ' DatumZBO returns the open fiscal day, or DateSerial(2000,1,1) when none is open.
        DanZBO = DatumZBO()

        '1. provjera dali je datum zbo odraden ovaj dana
        If DanZBO <> DateSerial(2000, 1, 1) Then
            Try
                '2.a provjera da li je vrijeme zadnje provjere zatvaranja danasnjeg dana i vrijeme kada se stavlja pitanje  daje li se zeli zatvoriti dan .... 
                'ako nije zatvoren sa unosom u vrijem kontrole vrijeme manje pita zeli li zatvoriti dan ???>
                If GetSetting(myEXEname, "Param", "VrijemeKontroleFiskDana", CStr(DateSerial(1900, 1, 1))) <> DateSerial(1900, 1, 1) Then
                    Dim vrijeme_kontrole_dana As Date = GetSetting(myEXEname, "Param", "VrijemeKontroleFiskDana", CStr(DateSerial(1900, 1, 1)))
                    ' Builds the current time of day on the same 1900 date. Example: control 06:00
                    ' and now 07:15 give 07:15 >= 06:00; if the open day is also not today, the
                    ' previous day must be dealt with.
                    Dim trenutno_vrijeme As New Date(1900, 1, 1, Date.Now.Hour, Date.Now.Minute, 0)
                    If DanZBO <> Date.Now.Date And (trenutno_vrijeme >= vrijeme_kontrole_dana) Then
                        '2.a1 ako je u postavkama odabran auto zavrsetak dana, onda ide zavrsi dan bez pitanja
                        If read_opt(1, 244, False) = "1" Then
                            If DanZBO <> DateSerial(2000, 1, 1) Then
                                poruka_radim(False, "ZATVARAM FISKALNI DAN", "Zatvaranje otvorenog fiskalnog dana")
                                If Not zatvaranje_fiskalnog_dana(DanZBO, True) Then
                                    moj_msgbox(My.Resources.NISTE_ZATVORILI_PRETHODNI_FISK + vbLf & "Nastavak bez zatvaranja dana nije moguć !", My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    Exit Sub
                                Else
                                    poruka_radim(True, "", "")
                                End If
                            End If

                            poruka_radim(False, "OTVARAM FISKALNI DAN ", "Otvaranje fiskalnog dana" & Format(Date.Now, "dd.MM.yyyy"))
                            ' After a successful automatic close, a new fiscal day is opened for
                            ' today, and a failure here stops the login.
                            If Not otvaranje_fiskalnog_dana(Date.Now, True) Then
                                moj_msgbox(My.Resources.GREŠKA_PRI_OTVARANJU_DANA, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            Else
                                DanZBO = Date.Now.Date
                                poruka_radim(True, "", "")
                            End If
                        Else
                            ' Option 224 "1" makes closing compulsory, so the login is refused.
                            ' Otherwise the user may close the day through frmZatvaranjeDana with
                            ' permission 255, or choose to carry on anyway.
                            If read_opt(1, 224, False) = "1" Then
                                moj_msgbox(My.Resources.NISTE_ZATVORILI_PRETHODNI_FISK + vbLf & "Nastavak bez zatvaranja dana nije moguć !", My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            Else
                                moj_msgbox(My.Resources.NISTE_ZATVORILI_PRETHODNI_FISK, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                If moj_msgbox(My.Resources.ŽELITE_LI_ZATVORITI_FISKALNI_D, "???", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then
                                    If moj_msgbox(My.Resources.ŽELITE_LI_NASTAVITI_S_RADOM, My.Resources.PAŽNJA2, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub
                                Else
                                    If Not DozvolaOK(255, myID, True) Then Exit Sub
                                    frmZatvaranjeDana.nudForma.Value = 0
                                    frmZatvaranjeDana.ShowDialog()
                                    If DanZBO <> Date.Now.Date And (trenutno_vrijeme >= vrijeme_kontrole_dana) Then Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_ZATVARANJA & vbCrLf & vbCrLf & ex.Message, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        Else 'ako je prazan dan zbo onda treba to popuniti dakle ovo ispod
            ' With no open day the user must open one (permission 254); the date is read again
            ' afterwards, and if it is still the marker the login stops.
            If moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_OTVORITI_FISKALNI_DA, My.Resources.OTVARANJE_DANA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub
            If Not DozvolaOK(254, myID, True) Then Exit Sub
            frmOtvaranjeDana.nudForma.Value = 0
            frmOtvaranjeDana.ShowDialog()

            DanZBO = DatumZBO()
            If DanZBO = DateSerial(2000, 1, 1) Then Exit Sub
        End If

        ' Chooses the next form: NacinRada "2" or a no-tables, no-delivery setup goes straight to
        ' the till. Otherwise it goes to the graphic table plan or frmStol, after an entry is
        ' logged as TRG (NacinRada "0") or UGO.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "2" Then
            frmKasaUgo_1024.Show()
            Me.Close()
        Else
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.ULAZ_U_SmartPOS_TRG)

            Else
                LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.ULAZ_U_SmartPOS_UGO)
            End If

            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" And GetSetting(myEXEname, "Param", "Dostava", "0") = "0" Then
                frmKasaUgo_1024.Show()
                Me.Close()
            Else
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    If GetSetting(myEXEname, "Param", "PrijavaDjelatnikaNakonOdabiraGrafickogStola", "0") = "0" Then
                        frmPlanStolova.Show()
                        Me.Close()
                    Else
                        ' When staff log in after picking a table, lblStol holds the chosen table.
                        ' "-1" means none was picked, so the plan is shown. Otherwise the table is
                        ' submitted, and this form closes only if frmStol accepts it.
                        If lblStol.Text = "-1" Then
                            frmPlanStolova.Show()
                            Me.Close()
                        Else
                            frmStol.txtStol.Text = lblStol.Text
                            If frmStol.Potvrda() Then Me.Close()

                        End If
                    End If
                Else
                    frmStol.lblDjelatnik.Text = myName
                    frmStol.Show()
                    Me.Close()
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the reader port at the given speed. If the port is already open, it is first closed
    ''' with RTS/DTR dropped and a 200 ms pause, so the same port can be reopened with new settings.
    ''' </summary>
    Public Sub OpenMySerialPort(portname As String, portspeed As Integer)
        If COMPort.IsOpen Then
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            COMPort.Close()
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(200)
        End If

        COMPort.PortName = portname
        COMPort.BaudRate = portspeed

        ' A read that waits longer than 2 seconds throws TimeoutException, and SerialInput
        ' swallows it.
        COMPort.WriteTimeout = 2000
        COMPort.ReadTimeout = 2000

        'ORDERMAN COLUMBUS PODESAVANJE COM PORTA
        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then 'sto ce reci da nije Columbus
            If GetSetting(myEXEname, "Param", "RFIDMifareTunity", "0") = "0" Then  'MIFARE 13.56Mhz Mobile+ 5110 (Tunity)
                ' CR as the line end lets SerialInput's ReadLine return each reader message. The
                ' RFIDColumbus setting keeps the default line end, and RFIDMifareTunity switches
                ' to UTF-16 big-endian for its binary frames.
                COMPort.NewLine = Chr(13)
            Else
                COMPort.Encoding = System.Text.Encoding.BigEndianUnicode
            End If
        End If

        Try
            ' An open failure is only shown in a box; execution continues with the port closed.
            COMPort.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If COMPort.IsOpen Then
            COMPort.RtsEnable = True
            COMPort.DtrEnable = True

            ' Sends a break pulse of about one 11-bit character time plus 2 ms: at 9600 baud
            ' 11000/9600+2≈3.15 gives 3 ms, and at 115200 baud it gives 2 ms.
            COMPort.BreakState = True

            System.Threading.Thread.Sleep(CInt(11000 / COMPort.BaudRate + 2))

            COMPort.BreakState = False
        End If

        ' The RFIDColumbus reader is sent CMD_OC_ON. If the port failed to open, WriteLine throws,
        ' and the callers' Try blocks show that message.
        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "1" Then   'sto ce reci da je Columbus
            COMPort.WriteLine("CMD_OC_ON")
        End If
    End Sub

    ''' <summary>
    ''' Closes the reader only when the RFIDcitac setting is on, discarding unread input so stale
    ''' bytes are not delivered after a reopen.
    ''' </summary>
    Public Sub CloseMySerialPort()
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            If COMPort.IsOpen Then
                COMPort.DiscardInBuffer()
                COMPort.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reopens the reader with the same speed rule Load uses; it does nothing when no reader is
    ''' configured.
    ''' </summary>
    Private Sub PonovoOtvoriCitac()
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") <> "1" Then Exit Sub
        Dim brzina As Integer = 9600
        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") <> "0" Or GetSetting(myEXEname, "Param", "RFIDMifareTunity", "0") = "1" Then brzina = 115200
        Try
            OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), brzina)
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Raised on the serial port's worker thread, so every result is passed to the UI thread with
    ''' BeginInvoke instead of touching controls here; any exception is swallowed.
    ''' </summary>
    Public Sub SerialInput(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Try
            If GetSetting(myEXEname, "Param", "RFIDMifareTunity", "0") = "0" Then
                ' Line mode: ReadLine blocks until the configured line end or the 2-second
                ' timeout, and one line is forwarded per event.
                Me.BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), COMPort.ReadLine())
            Else
                ' Binary mode waits one second so the whole frame can arrive, then reads whatever
                ' bytes are buffered.
                System.Threading.Thread.Sleep(1000)

                Dim readData As New List(Of Byte)()
                Dim readLock As New Object()
                Dim evt As New Threading.AutoResetEvent(False)
                Dim serialReading As String = ""

                Dim count As Integer = COMPort.BytesToRead

                If count > 0 Then
                    Dim readBuffer As Byte() = New Byte(count - 1) {}

                    Try
                        count = COMPort.Read(readBuffer, 0, readBuffer.Length)

                        ' Read may return fewer bytes than BytesToRead reported, so the buffer is
                        ' trimmed to the actual count.
                        If count < readBuffer.Length Then Array.Resize(readBuffer, count)
                        Monitor.Enter(readLock)
                        readData.AddRange(readBuffer)
                        Monitor.Exit(readLock)
                        evt.Set()

                        ' UTF-16 big-endian turns each pair of bytes into one character.
                        serialReading = System.Text.Encoding.BigEndianUnicode.GetChars(readData.ToArray(), 0, readBuffer.Length)

                        ' Frames shorter than 11 bytes are dropped as incomplete.
                        If readBuffer.Length >= 11 Then
                            Me.BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), serialReading)
                        End If
                    Catch ex As Exception
                        serialReading = ""
                    End Try
                End If
            End If 'MIFARE
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns a reader message into a login code in txtLogin and submits it.
    ''' </summary>
    Public Sub ProcessSerialData(Buffer As String)
        If GetSetting(myEXEname, "Param", "RFIDMifareTunity", "0") = "0" Then 'Orderman-Columbus...
            ' Looks for "EVT_OC_READ_" right after the first STX (Chr 2). InStr returns 0 when
            ' there is no STX, so the check starts at position 1. The 10 characters after the
            ' prefix are the badge; with STX at position 1 they are positions 14–23.
            If Mid(Buffer, InStr(Buffer, Chr(2)) + 1, 12) = "EVT_OC_READ_" Then
                Console.Beep(GetSetting(myEXEname, "Param", "FrekvancijaZvukaRFID", "1000"), GetSetting(myEXEname, "Param", "DuzinaZvukaRFID", "200"))
                txtLogin.Text = Mid(Buffer, InStr(Buffer, Chr(2)) + 13, 10)
                Potvrda()
            ElseIf Buffer = "ACK_CMD_OC_ON" Then
            Else
                ' Any other message: everything up to and including the first STX is removed, and
                ' the rest is used as the code.
                For i As Integer = 1 To Len(Buffer)
                    If Asc(Mid(Buffer, i, 1)) = 2 Then
                        Buffer = Mid(Buffer, i + 1, Len(Buffer) - i)
                        Exit For
                    End If
                Next
                txtLogin.Text = Buffer
                Potvrda()
            End If

        Else
            ' In binary mode the characters are turned into a hex string, and the 8 characters
            ' starting at position 11 are used as the badge.
            Dim tunity As String = ConvertStringToHex(Buffer, System.Text.Encoding.BigEndianUnicode)
            Dim sBadge As String = Mid(tunity, 11, 8)
            txtLogin.Text = sBadge
            Potvrda()
        End If
    End Sub

    Private Sub btnKraj_clickbuttonarea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.ClickButtonArea
        Kraj()
    End Sub

    ''' <summary>
    ''' Confirms exit (No is the default), applies any pending till switch without reloading caches,
    ''' logs the exit, closes the database and clears both customer displays before ending the
    ''' application.
    ''' </summary>
    Sub Kraj()
        If moj_msgbox(My.Resources.ŽELITE_LI_ZAVRŠITI_S_RADOM, My.Resources.KRAJ_RADA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = vbNo Then
            Exit Sub
        End If

        If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
            SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
            SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
            DeleteSetting(myEXEname, "Param", "TmpMT")
            DeleteSetting(myEXEname, "Param", "TmpBrKase")
        End If
        LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.IZLAZ_IZ_SmartPOS_UGO)

        myConnection.Close()
        InitPOSDisplay(True)
        Start2ndScreen("")
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Clears the whole field rather than one character, then puts the focus back in it.
    ''' </summary>
    Private Sub btnBackspace_clickbuttonarea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.ClickButtonArea
        txtLogin.Clear()
        txtLogin.Focus()
    End Sub

    ''' <summary>
    ''' Shared handler for all ten digit buttons: each appends its own caption to the code.
    ''' </summary>
    Private Sub btn1_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn1.ClickButtonArea, btn0.ClickButtonArea, btn9.ClickButtonArea, btn8.ClickButtonArea, btn7.ClickButtonArea, btn6.ClickButtonArea, btn5.ClickButtonArea, btn4.ClickButtonArea, btn3.ClickButtonArea, btn2.ClickButtonArea
        txtLogin.Text = txtLogin.Text & CType(sender, Control).Text
    End Sub

    Private Sub btnDalje_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDalje.ClickButtonArea
        ' If PostojiNovaVerzija reports a different version, the application ends instead of
        ' logging in, and the user is told to restart.
        If PostojiNovaVerzija() Then
            moj_msgbox("POSTOJI RAZLIČITA VERZIJA KASE!" & vbCrLf & vbCrLf & _
                         "APLIKACIJA ĆE SE UGASITI!" & vbCrLf & vbCrLf & _
                         "MOLIM VAS POKRENITE KASU PONOVNO.", _
                         "PAŽNJA!", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.Exit()
        Else
            Potvrda()
        End If
    End Sub

    Private Sub btnOstalo_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOstalo.ClickButtonArea
        If PostojiNovaVerzija() Then
            moj_msgbox("POSTOJI RAZLIČITA VERZIJA KASE!" & vbCrLf & vbCrLf & _
                         "APLIKACIJA ĆE SE UGASITI!" & vbCrLf & vbCrLf & _
                         "MOLIM VAS POKRENITE KASU PONOVNO.", _
                         "PAŽNJA!", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.Exit()
        Else
            ' A lone "0" does nothing here, matching Potvrda.
            If txtLogin.Text = "0" Then Exit Sub
            Ostalo()
        End If
    End Sub

    ''' <summary>
    ''' Incoming data can be opened only while a fiscal day is open.
    ''' </summary>
    Private Sub btnPodaci1_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPodaci1.ClickButtonArea
        Dim DanZBO As Date = DateSerial(2000, 1, 1)
        DanZBO = DatumZBO()

        If DanZBO = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, _
            My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        frmPristigliPodaci.ShowDialog()
    End Sub

    Private Sub cbtnInfo_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnInfo.ClickButtonArea
        frmAbout.Show()
    End Sub

    Private Sub cbtnABC_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnABC.ClickButtonArea
        txtLogin.Text = frmTipkovnica.ABC(True, False, False, False, False, "")
    End Sub

    ''' <summary>
    ''' When internet checking is on, the unsent receipts open only if the last Timer1 check found a
    ''' connection (Tag "1"); with checking off they always open.
    ''' </summary>
    Private Sub btnNeposlaniRacuni_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNeposlaniRacuni.ClickButtonArea

        If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
            If lblInternetStatus.Tag = "1" Then
                frmNeposlaniFiskalniRacuni.ShowDialog()
            Else
                moj_msgbox(My.Resources.KONEKCIJA_NA_INTERNET_NIJE_MOG, _
                My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            frmNeposlaniFiskalniRacuni.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Staff check-in and check-out require an open fiscal day.
    ''' </summary>
    Private Sub btnPrijavaOdjava_clickbuttonarea(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrijavaOdjava.ClickButtonArea
        Dim DanZBO As Date = DateSerial(2000, 1, 1)
        DanZBO = DatumZBO()

        If DanZBO = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, _
            My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        frmPrijavaOdjavaDjelatnika.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs once the form is visible: ends the application if the database is unreachable or the
    ''' fiscal date failed to load, then finishes setup and starts Timer1.
    ''' </summary>
    Private Sub frmLoginUGO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Try
            If myConnection.State <> ConnectionState.Open Then
                poruka_radim(False, "KONEKCIJA NA BAZU PODATAKA NIJE MOGUĆA!" & vbCrLf & vbCrLf & "GASIM APLIKACIJU...", "")
                My.Application.DoEvents()
                Thread.Sleep(3000)
                Application.Exit()
            End If
        Catch ex As Exception
        End Try

        If mGreskaDatumZBO Then Application.Exit()

        ' The rounded region is recomputed from the size the form has at this point.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        path.StartFigure()
        path.AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
        path.AddLine(120, 0, Me.Width - 120, 0)
        path.AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
        path.AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
        path.AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
        path.AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
        path.AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)
        path.CloseFigure()
        Me.Region = New Region(path)
        path.Dispose()

        InitPOSDisplay(False)

        ' Only with fiscalisation on: for Drzava "0" missing codes are created afterwards, and the
        ' unsent-receipt button shows whenever the marker date has been replaced.
        If myFiskalizirano Then
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then NaknadnoKreirajZKI()
            btnNeposlaniRacuni.Visible = IIf(_prvi_nefiskalizirani_racun = DateSerial(2000, 1, 1), False, True)
        End If

        If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
            lblInternetStatus.Visible = True
        Else
            lblInternetStatus.Visible = False
        End If


        Dim DanZBO As Date = DateSerial(2000, 1, 1)
        DanZBO = DatumZBO()

        ' The marker date means no fiscal day is open.
        If DanZBO = DateSerial(2000, 1, 1) Then
            lblFiskalniDan.Text = My.Resources.FISKALNI_DATUM_NIJE_OTVOREN
        Else
            lblFiskalniDan.Text = My.Resources.FISKALNI_DATUM & Format(DanZBO, "dd.MM.yyyy")
        End If

        fnParking = False
        Timer1.Enabled = True

        check_smartservis()

        ' Set last, so the form becomes fully opaque only after the setup above has finished.
        Opacity = 1
    End Sub

    ''' <summary>
    ''' Toggles a manual no-network mode. Turning it on stops Timer1, which also freezes the clock
    ''' and the blinking until a second double-click restarts it.
    ''' </summary>
    Private Sub lblInternetStatus_DoubleClick(sender As Object, e As EventArgs) Handles lblInternetStatus.DoubleClick

        If temp_no_network Then
            temp_no_network = False
            Timer1.Enabled = True
        Else
            temp_no_network = True
            Timer1.Enabled = False
            lblInternetStatus.Text = "NO NETWORK"
            lblInternetStatus.ForeColor = Color.Red
        End If

    End Sub

    Private Sub lblGat_Click(sender As Object, e As EventArgs) Handles lblGat.Click

    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub

    ''' <summary>
    ''' Each tick tries to send all outstanding receipt numbers through
    ''' Posalji_Sve_Neposlane_MOL_Br_RN; Load enables the timer only for one value of mOIBKorisnika.
    ''' </summary>
    Private Sub timer_MOLcard_Tick(sender As Object, e As EventArgs) Handles timer_MOLcard.Tick

        Posalji_Sve_Neposlane_MOL_Br_RN()

    End Sub

    '######REALTIME LISTAM TEST####
    Delegate Sub updateStatusDelegate(ByVal newStatus As String)

    ''' <summary>
    ''' Safe to call from any thread: off the UI thread it calls itself again through Invoke, and on
    ''' the UI thread it writes the text to the console.
    ''' </summary>
    Sub updateStatus(ByVal newStatus As String)
        If InvokeRequired Then
            Dim d As New updateStatusDelegate(AddressOf updateStatus)
            Invoke(d, New String() {newStatus})
        Else
            Console.WriteLine(newStatus)
        End If
    End Sub

    Private abortThread As Boolean
    Private SerialPort1 As New SerialPort
    Private readThread As New Thread(AddressOf ReadFromCom)

    ''' <summary>
    ''' Reads ETX-terminated (Chr 3) messages from SerialPort1 until abortThread is set. A timeout
    ''' is reported through updateStatus and the loop continues, while any other exception ends the
    ''' thread.
    ''' </summary>
    Sub ReadFromCom()
        While Not abortThread
            Try
                updateStatus("Received: " & SerialPort1.ReadTo(Chr(3)))
            Catch ex As TimeoutException
                ' We'll get a timeout every time we hit end of the data 
                ' stream, so we just need to catch the exception and 
                ' continue reading.
                updateStatus(ex.ToString())
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Prints a receipt through mod_POSprinting.myPrn using fixed arguments.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim myPrn As New mod_POSprinting.myPrn
        myPrn.ispis_racuna_POS(88, True, False, False, False, False, False, True, False)
    End Sub
End Class
