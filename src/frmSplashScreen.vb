' Runs the application's startup sequence from a splash form. On load it may hand off to
' SmartUpdate.exe and exit, clears a second display, fades the form in and makes sure the C:\Smart
' folders exist. A timer tick then enforces a single running instance, applies the saved language,
' checks for the licence file and loads or asks for SQL connection settings. Finally it opens one
' of two login forms and closes itself.
Imports System.Windows.Forms
Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32
Public NotInheritable Class frmSplashScreen

    Private Sub frmSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SystemPrinter.Install() ' the printers of System.Drawing.Printing: a stand-in writing to the spool folder
        Try
            'provjeriti da li postoji related exe file i ako postoji, ako se verzije razlikuju odmah učitati u temp folder i pokrenuti download i kopiranje nove verzije.
            If Command() = "" Then
                If Dir("SmartUpdate.exe") <> "" Then
                    ' The argument is the exe name, a comma and the major.minor.build version, for
                    ' example "name,2.1.7". End then stops the process at once, so the rest of
                    ' this handler never runs.
                    Shell("""" & System.AppDomain.CurrentDomain.BaseDirectory & "SmartUpdate.exe"" " & myEXEname & "," & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Build.ToString, AppWinStyle.NormalFocus)
                    End ' ova naredba ubija program BEZ ikakvog zatvaranja baze (eventualnih unlocka) tako da ovo treba koristiti u situaciji kada je sve čisto.
                End If
            End If
        Catch ex As Exception
        End Try

        ' flush customer display at start
        If UBound(Screen.AllScreens) > 0 Then
            modPOSDisplay.second_screen_refresh(0, 0, 0, 0, True)
            Application.DoEvents()
        End If
        ' Pixels painted Navy on this form are shown as see-through.
        Me.TransparencyKey = Color.Navy
        fade_in()
        Try
            ' And evaluates both checks. The copy happens only when the old folder exists and
            ' C:\Smart does not, and it overwrites existing files.
            If System.IO.Directory.Exists("C:\Bratenex") And System.IO.Directory.Exists("C:\Smart") = False Then

                My.Computer.FileSystem.CopyDirectory("C:\Bratenex", "C:\Smart", True)
            End If
            'kreirati Smart direktorij
            'ako ne postoji certifikate folder kreati ga
            If Not System.IO.Directory.Exists("C:\Smart\Cert") Then
                System.IO.Directory.CreateDirectory("C:\Smart\Cert")
            End If
        Catch ex As Exception
            ' Any failure while copying or creating the folders shows a message and ends the
            ' program.
            moj_msgbox("Ne mogu kreirati C:\Smart !!!", "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End
        End Try
        InitPrintera()

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first, so the rest of this handler runs only once.
        Timer1.Enabled = False
        Dim allProcs() As Process = Process.GetProcessesByName(myEXEname)
        ' The list includes this process, so more than one match means another copy is already
        ' running.
        If allProcs.Length > 1 Then
            End
        End If


        _privremeno_iskljucena_fiskalizacija = DateSerial(1900, 1, 1)


        ' If the key is missing, GetValue returns Nothing, which also compares equal to "" here.
        ' The GUID is written only the first time.
        If (Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPGD", "") = "") Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPGD", System.Guid.NewGuid())
        End If

        ' "-1" means no language has been saved yet. In that case the picker dialog opens and no
        ' culture is set here. Code 2 gives sl-SI, 4 gives en-US, 5 gives ro-RO, and any other
        ' value gives hr-HR.
        If GetSetting(myEXEname, "Param", "Jezik", "-1") = "-1" Then
            frmOdabirJezika.ShowDialog()
        Else
            If GetSetting(myEXEname, "Param", "Jezik", "-1") = "2" Then
                Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("sl-SI")
                Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("sl-SI")
            ElseIf GetSetting(myEXEname, "Param", "Jezik", "-1") = "4" Then
                Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
            ElseIf GetSetting(myEXEname, "Param", "Jezik", "-1") = "5" Then
                Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("ro-RO")
                Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("ro-RO")
            Else
                Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("hr-HR")
                Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("hr-HR")
            End If
        End If


        'PROVJERA LIC datoteke
        If Not My.Computer.FileSystem.FileExists(modPCKasa.myEXEname & ".lic") Then
            moj_msgbox(My.Resources.NEDOSTAJE_LICENČNA_DATOTEKA, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            End
        End If



        ' Without a .tom file, the saved settings are used. Upgrade copies values from an earlier
        ' settings version. If the server is still empty, the connection dialog opens and the
        ' splash closes.
        If Not File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & modPCKasa.myEXEname & ".tom") Then
            If My.Settings.sql_srv = "" Then
                My.Settings.Upgrade()
                If My.Settings.sql_srv = "" Then
                    frmKonekcija.ShowDialog()
                    Me.Close()
                    Exit Sub
                End If
            End If
        Else
            Dim tom_flds(4) As String
            Dim objReader As New StreamReader(System.AppDomain.CurrentDomain.BaseDirectory & modPCKasa.myEXEname & ".tom")
            ' Split replaces the declared array. The line needs at least four "@"-separated
            ' fields, for example "srv@db@usr@pwd". With fewer fields, the index reads below throw
            ' an exception that nothing catches.
            tom_flds = Split(objReader.ReadLine, "@")
            ' these strings are encrypted and stored in local user settings
            My.Settings.sql_srv = modRegistracija.Encrypt(tom_flds(0))
            My.Settings.sql_db = modRegistracija.Encrypt(tom_flds(1))
            My.Settings.sql_usr = modRegistracija.Encrypt(tom_flds(2))
            My.Settings.sql_pwd = modRegistracija.Encrypt(tom_flds(3))
            My.Settings.Save()

            objReader.Close()
            Try
            Catch ex As Exception
            End Try
        End If

        modNarudzbe.myMT = GetSetting(myEXEname, "Param", "MT", "0")
        modNarudzbe.myKasa = GetSetting(myEXEname, "Param", "BrKase", "1")
        modNarudzbe.myPodBrKase = GetSetting(myEXEname, "Param", "PodBrKase", "1")

        Dim myForm As System.Windows.Forms.Form
        ' A NacinRada of "0" opens frmLogin. Any other value, including the default "1", opens
        ' frmLoginUGO.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            myForm = New frmLogin()
        Else
            myForm = New frmLoginUGO()
        End If
        myForm.Show()

        Me.Close()
    End Sub
    ''' <summary>
    ''' Blocks the UI thread, raising Opacity by 0.05 every 100 ms until it passes 1.1. That takes
    ''' about 22 steps, roughly 2.2 seconds, and Opacity values above 1 are treated as fully opaque.
    ''' </summary>
    Public Sub fade_in()
        Dim i As Double = 0.0
        Do
            Me.Opacity = i
            Me.Refresh()
            System.Threading.Thread.Sleep(100)
            i += 0.05
        Loop Until i > 1.1
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

End Class
