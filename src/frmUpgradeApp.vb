''' <summary>
''' Lets the user run the external updater wyUpdate.exe from a dialog, optionally under domain
''' credentials, or go back to a login form. UpgradeAplikacije closes the busy panel if it is open,
''' shows the licence ID and opens this form modally. The upgrade button records the check time,
''' clears the SPVer registry value and calls PokreniWyUpdate with the path and credentials held in
''' the form's labels. If the updater starts, the application exits. If starting it throws, SPVer is
''' written again, an error is shown and the login form chosen by the NacinRada setting is reopened.
''' </summary>
Public Class frmUpgradeApp
    Private Sub btnNadogradnja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNadogradnja.Click
        ' CStr formats the timestamp with the current culture, so the stored text depends on
        ' regional settings.
        SaveSetting(myEXEname, "Param", "ZadnjaUpgradeProvjera", CStr(Date.Now))

        ' SPVer is emptied before the launch attempt; the catch block in PokreniWyUpdate writes a
        ' message back into it if the updater cannot be started.
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPVer", String.Empty)

        Me.PokreniWyUpdate(lblUpdatePath.Text, lblAdminUser.Text, lblAdminPwd.Text, lblDomenaNaziv.Text, chkDomena.Checked)

    End Sub

    Public Sub PokreniWyUpdate(ByVal LokacijaUpdate As String, ByVal mUser As String, ByVal mPwd As String, ByVal mDomain As String, ByVal Domena As Boolean)
        'using for build SecureString object with character
        ' ProcessStartInfo.Password takes a SecureString, so the password is copied into one
        ' character by character. An empty password gives an empty SecureString.
        Dim ssPwd As New Security.SecureString()
        For Each c As Char In mPwd
            ssPwd.AppendChar(c)
        Next
        Dim pInfo As New System.Diagnostics.ProcessStartInfo

        Call Poruka(My.Resources.POKREĆEM_NADOGRADNJU_PRIČEKAJT)
        ' DoEvents lets the message paint before the two-second Sleep blocks the UI thread.
        Application.DoEvents() 'da se forma pokaže prije nego snime postavke..... 
        System.Threading.Thread.Sleep(2000) ' 2000 ms = 2 seconds 	

        Try
            ' Both branches set the same file, arguments and redirection; only this branch adds
            ' Domain, UserName and Password, which need UseShellExecute set to False.
            If Domena = True Then
                pInfo.Domain = mDomain
                pInfo.UserName = mUser
                pInfo.Password = ssPwd
                pInfo.FileName = "wyUpdate.exe"
                pInfo.Arguments = "/skipinfo -updatepath=""" & LokacijaUpdate & If(LokacijaUpdate.EndsWith("\"), "\", "") & """"
                pInfo.UseShellExecute = False
                pInfo.RedirectStandardOutput = True
                pInfo.RedirectStandardInput = True
                pInfo.RedirectStandardError = True
                pInfo.WorkingDirectory = System.IO.Directory.GetCurrentDirectory()
                System.Diagnostics.Process.Start(pInfo)
                ' Exit runs only after Process.Start returns; if the start throws, control goes to
                ' the catch block and the application keeps running.
                System.Windows.Forms.Application.Exit()
            Else
                pInfo.FileName = "wyUpdate.exe"
                pInfo.Arguments = "/skipinfo -updatepath=""" & LokacijaUpdate & If(LokacijaUpdate.EndsWith("\"), "\", "") & """"
                pInfo.UseShellExecute = False
                pInfo.RedirectStandardOutput = True
                pInfo.RedirectStandardInput = True
                pInfo.RedirectStandardError = True
                pInfo.WorkingDirectory = System.IO.Directory.GetCurrentDirectory()
                System.Diagnostics.Process.Start(pInfo)
                System.Windows.Forms.Application.Exit()
            End If

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")

            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPVer", My.Resources.POSTOJI_NOVIJA_VERZIJA_APLIKAC0)

            Call moj_msgbox(My.Resources.GREŠKA_PRI_POKRETANJU_NADOGRAD + vbNewLine + vbNewLine + ex.Message, My.Resources.NADOGRADNJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' NacinRada defaults to "1" when it is missing, so frmLoginUGO opens unless the
            ' setting is exactly "0".
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                frmLogin.Show()
                Me.Close()
            Else
                frmLoginUGO.Show()
                Me.Close()
            End If

        End Try

    End Sub
    Private Sub btnKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKraj.Click
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmLogin.Show()
            Me.Close()
        Else
            frmLoginUGO.Show()
            Me.Close()
        End If
    End Sub
    Private Sub frmUpgradeApp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so the other main forms stay hidden while this one is in
        ' front.
        frmLoginUGO.Hide()
        frmLogin.Hide()
        frmKasa.Hide()
        frmKasaUgo_1024.Hide()
        frmRacunSplit_1024.Hide()
        frmStol.Hide()
        frmIzbornik.Hide()
    End Sub
    Private Sub frmUpgradeApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Sub UpgradeAplikacije()

        If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")

        lblIDLicence.Text = My.Resources.Licenca & IDlicence

        ' ShowDialog blocks the caller until this form is closed.
        Me.ShowDialog()
    End Sub

End Class
