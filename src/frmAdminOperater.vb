' Edits one record in the Operateri table and links it in MTOper to the MT value from the
' registry, before either login form is opened. On load the form reads the first row with AD = 1
' into its text boxes and the nudID control. It then shows either the short-code field or the user
' name and password fields, depending on the NacinRada registry setting. OK checks the visible
' fields, inserts a row when nudID is 0 or updates the row with that ID, rewrites the MTOper link,
' clears the form and opens a login form. Skip only opens the login form, and Cancel deletes a
' registry value and ends the program.
Imports System.Data.SqlClient
Public Class frmAdminOperater

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKratkaSifra.Click
        ' The value returned by frmKolicina.Num is converted with CStr before it reaches the text
        ' box, so the field always holds its string form.
        txtKratkaSifra.Text = CStr(frmKolicina.Num(False, My.Resources.LOZINKA_ZA_KASU, True, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The same frmTipkovnica.ABC call, with all flags False and an empty last argument, also
        ' fills txtUserName, txtImeOper and txtPrezimeOper.
        txtIme.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        txtOibOper.Text = CStr(frmKolicina.Num(False, My.Resources.OIB_OPERATERA, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' The key path is where GetSetting and SaveSetting keep values for application "SmartPOS",
        ' section "Param", so this removes the AdminPwd setting that GetSetting would read.
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim subKey As String
        subKey = "Software\VB and VBA Program Settings\SmartPOS\" & "Param"
        regKey = My.Computer.Registry.CurrentUser.OpenSubKey(subKey, True)
        ' If the key is missing, nothing is deleted and the form stays open. Otherwise End stops
        ' the whole process at once, so no login form is shown.
        If regKey IsNot Nothing Then
            regKey.DeleteValue("AdminPwd")
            End
        End If

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        ' Any NacinRada value other than "0" selects short-code mode. Those checks must match the
        ' fields that frmAdminOperater_Load made visible for the same setting.
        If GetSetting("SmartPOS", "Param", "NacinRada", "0") <> "0" Then
            If Len(txtKratkaSifra.Text) > 0 AndAlso Not IsNumeric(txtKratkaSifra.Text) Then
                Poruka(My.Resources.KRATKA_ŠIFRA_JE_ISKLJUČIVO_BRO)
                ' DoEvents lets pending painting run before the one-second Sleep blocks the UI
                ' thread. Each validation failure then moves focus back to the field at fault and
                ' returns without touching the database.
                My.Application.DoEvents()
                Threading.Thread.Sleep(1000)
                txtKratkaSifra.Clear()
                txtKratkaSifra.Focus()
                Exit Sub
            ElseIf Len(txtKratkaSifra.Text) = 0 Then
                Poruka(My.Resources.UPIŠITE_KRATKU_ŠIFRU)
                My.Application.DoEvents()
                Threading.Thread.Sleep(1000)
                txtKratkaSifra.Focus()
                Exit Sub
            End If
        Else
            If Len(txtUserName.Text) = 0 Then
                Poruka(My.Resources.UPIŠITE_KORISNIČKO_IME)
                My.Application.DoEvents()
                Threading.Thread.Sleep(1000)
                txtUserName.Clear()
                txtUserName.Focus()
                Exit Sub
            ElseIf Len(txtZaporka.Text) = 0 Then
                Poruka(My.Resources.UPIŠITE_KORISNIČKO_IME)
                My.Application.DoEvents()
                Threading.Thread.Sleep(1000)
                txtZaporka.Clear()
                txtZaporka.Focus()
                Exit Sub
            End If
        End If

        ' The fields are checked in a fixed order and only the first failure is reported. For
        ' example, "12345" fails the 11-character test before the numeric test runs, so the text
        ' box is cleared.
        If Len(txtOibOper.Text) = 0 Then
            Poruka(My.Resources.UPIŠITE_OIB_DJELATNIKA)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtOibOper.Clear()
            txtOibOper.Focus()
            Exit Sub
        ElseIf Len(txtOibOper.Text) <> 11 Then
            Poruka(My.Resources.OIB_DJELATNIKA_MORA_SADRŽAVATI)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtOibOper.Clear()
            txtOibOper.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtOibOper.Text) Then
            Poruka(My.Resources.OIB_JE_ISKLJUČIVO_BROJ)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtOibOper.Clear()
            txtOibOper.Focus()
            Exit Sub
        ElseIf Len(txtIme.Text) = 0 Then
            Poruka(My.Resources.UPIŠITE_IME_DJELATNIKA)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtIme.Clear()
            txtIme.Focus()
            Exit Sub
        ElseIf Len(txtImeOper.Text) = 0 Then
            Poruka(My.Resources.UPIŠITE_IME_DJELATNIKA)
            My.Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtImeOper.Clear()
            txtImeOper.Focus()
            Exit Sub
        End If
        ' Answering No leaves every field as typed, so the user can correct it and press OK again.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Djelatnici, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                   MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim sCon As String = ""
        Dim sCmd As String = ""
        ' The connection is created with an empty string. The real string is assigned at the next
        ' steps, before Open, so the order of these lines matters.
        Dim sqlCon As SqlClient.SqlConnection = New SqlClient.SqlConnection(sCon)
        Dim sqlcmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("", sqlCon)
        ' Server, database, user and password are each decrypted from My.Settings on every save,
        ' and the same string is built again in frmAdminOperater_Load.
        sCon = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"
        sqlCon.ConnectionString = sCon
        If sqlCon.State = ConnectionState.Closed Then
            sqlCon.Open()
        End If
        ' This empty command text is only a placeholder. Each branch below sets its own SQL before
        ' executing.
        sCmd = ""
        sqlcmd.CommandText = sCmd
        sqlcmd.CommandTimeout = 30
        ' A zero in nudID means frmAdminOperater_Load found no row with AD = 1 (or a previous save
        ' reset it), so a new row is inserted. Any other value is treated as the ID of the row to
        ' update.
        If nudID.Value = 0 Then

            Try
                ' The batch has two statements: the INSERT returns no result set, so the following
                ' SELECT is the first one. ExecuteScalar takes its first column, ID, from the row
                ' created by SCOPE_IDENTITY in this scope.
                sCmd = " INSERT INTO Operateri (Sifra,ImeOperatera,UserOrg,DatumOrg,KratkaSifra,Aktivno,OIB,AD,UserName,Pwd,ImeOper,PrezimeOper) " & _
                 " VALUES ( '',@ImeOperatera,@User,@Datum,@KratkaSifra,1,@OIB,1,@UserName,@Pwd,@ImeOper,@PrezimeOper); SELECT ID,Sifra,ImeOperatera,UserOrg,DatumOrg,KratkaSifra,Aktivno,OIB,AD,UserName,Pwd,ImeOper,PrezimeOper FROM Operateri WHERE (ID = SCOPE_IDENTITY())"

                sqlcmd.CommandText = sCmd
                sqlcmd.Parameters.Clear()
                sqlcmd.Parameters.AddWithValue("@ImeOperatera", txtIme.Text)
                sqlcmd.Parameters.AddWithValue("@User", My.User.Name)
                ' The timestamp is sent as text in "yyyy-MM-dd HH:mm:ss" form (for example 2-digit
                ' month and 24-hour time), not as a DateTime parameter.
                sqlcmd.Parameters.AddWithValue("@Datum", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                sqlcmd.Parameters.AddWithValue("@KratkaSifra", txtKratkaSifra.Text)
                sqlcmd.Parameters.AddWithValue("@OIB", txtOibOper.Text)
                sqlcmd.Parameters.AddWithValue("@UserName", txtUserName.Text)
                sqlcmd.Parameters.AddWithValue("@Pwd", txtZaporka.Text)
                sqlcmd.Parameters.AddWithValue("@ImeOper", txtImeOper.Text)
                sqlcmd.Parameters.AddWithValue("@PrezimeOper", txtPrezimeOper.Text)
                ' Writing the new ID into nudID is what lets the MTOper steps below link to the
                ' row just inserted.
                nudID.Value = sqlcmd.ExecuteScalar

                Try
                    '#####################################################################################
                    'Promjena šifre operatera po SPT 4
                    sCmd = "DELETE from MTOper where MT=@MT and IDOper=@IDOper"
                    sqlcmd.CommandText = sCmd
                    sqlcmd.Parameters.Clear()
                    sqlcmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                    sqlcmd.Parameters.AddWithValue("@IDOper", nudID.Value)
                    sqlcmd.ExecuteNonQuery()
                    ' Parameters are not cleared here, so @MT and @IDOper from the DELETE are
                    ' reused by this INSERT.
                    sCmd = "INSERT INTO MTOper (MT, IDOper, Promjena) Values (@MT,@IDOper,1)"
                    sqlcmd.CommandText = sCmd
                    sqlcmd.ExecuteNonQuery()
                    '#####################################################################################
                Catch ex As Exception
                    moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_DJELATNIKA, My.Resources.DJELATNICI0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    sqlCon.Close()
                    Exit Sub
                End Try

            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_OPERATORA, My.Resources.Operatori, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                sqlCon.Close()
                Exit Sub
            End Try
        Else
            Try
                ' The update always resets Sifra to an empty string and sets AD and Aktivno back
                ' to 1. It stamps UserLast and DatumLast instead of UserOrg and DatumOrg, which
                ' only the INSERT sets.
                sCmd = " UPDATE Operateri  SET Sifra = '" & _
                "', ImeOperatera = @ImeOperatera" & _
                ", AD = 1, UserLast = @User, DatumLast = @Datum, KratkaSifra = @KratkaSifra, UserName = @UserName, Pwd = @Pwd, ImeOper = @ImeOper, PrezimeOper = @PrezimeOper, Aktivno = 1, OIB=@OIB where ID = @ID"
                sqlcmd.CommandText = sCmd
                sqlcmd.Parameters.Clear()
                sqlcmd.Parameters.AddWithValue("@ImeOperatera", txtIme.Text)
                sqlcmd.Parameters.AddWithValue("@User", My.User.Name)
                sqlcmd.Parameters.AddWithValue("@Datum", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                sqlcmd.Parameters.AddWithValue("@KratkaSifra", txtKratkaSifra.Text)
                sqlcmd.Parameters.AddWithValue("@UserName", txtUserName.Text)
                sqlcmd.Parameters.AddWithValue("@Pwd", txtZaporka.Text)
                sqlcmd.Parameters.AddWithValue("@ImeOper", txtImeOper.Text)
                sqlcmd.Parameters.AddWithValue("@PrezimeOper", txtPrezimeOper.Text)
                sqlcmd.Parameters.AddWithValue("@OIB", txtOibOper.Text)
                ' nudID.Value is a Decimal, so the ID travels as a decimal parameter and is
                ' matched against the ID column on the server.
                sqlcmd.Parameters.AddWithValue("@ID", nudID.Value)
                sqlcmd.ExecuteNonQuery()

                ' The same delete-then-insert pair as in the insert branch, keyed by the existing
                ' ID in nudID.
                Try
                    '#####################################################################################
                    'Promjena šifre operatera po SPT 4
                    sCmd = "DELETE from MTOper where MT=@MT and IDOper=@IDOper"
                    sqlcmd.CommandText = sCmd
                    sqlcmd.Parameters.Clear()
                    sqlcmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                    sqlcmd.Parameters.AddWithValue("@IDOper", nudID.Value)
                    sqlcmd.ExecuteNonQuery()
                    sCmd = "INSERT INTO MTOper (MT, IDOper, Promjena) Values (@MT,@IDOper,1)"
                    sqlcmd.CommandText = sCmd
                    sqlcmd.ExecuteNonQuery()
                    '#####################################################################################
                Catch ex As Exception
                    moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_DJELATNIKA, My.Resources.DJELATNICI0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    sqlCon.Close()
                    Exit Sub
                End Try

            Catch ex As Exception
                ' Unlike the insert branch, this handler checks the state first, because the
                ' failure may have come before or after the connection was usable.
                If sqlCon.State = ConnectionState.Open Then
                    sqlCon.Close()
                End If

                moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_PROMJENE_D, My.Resources.DJELATNICI0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        End If
        If sqlCon.State = ConnectionState.Open Then
            sqlCon.Close()
        End If
        ' Resetting nudID to 0 and clearing every field means that if this form is shown again
        ' without reloading, the next OK inserts a new row.
        nudID.Value = 0
        txtKratkaSifra.Clear()
        txtIme.Clear()
        txtOibOper.Clear()
        txtUserName.Clear()
        txtZaporka.Clear()
        txtImeOper.Clear()
        txtPrezimeOper.Clear()
        Poruka(My.Resources.OSNOVNE_POSTAVKE_USPJEŠNO_SPRE)
        My.Application.DoEvents()
        ' The two-second pause keeps the success message visible before the form closes.
        Threading.Thread.Sleep(2000)
        Me.Close()
        ' The login form is chosen from NacinRada read under myEXEname, while the validation above
        ' read it under "SmartPOS".
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "0" Then
            frmLogin.Show()
        Else
            frmLoginUGO.Show()
        End If

    End Sub
    Private Sub frmAdminOperater_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sCon As String = ""
        Dim sCmd As String = ""

        ' As in OK_Click, the connection is created empty and receives its string before Open.
        Dim sqlCon As SqlClient.SqlConnection = New SqlClient.SqlConnection(sCon)
        Dim sqlcmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("", sqlCon)
        Dim sqldr As SqlClient.SqlDataReader
        Dim sqlData As DataTable

        Try
            sCon = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"
            sqlCon.ConnectionString = sCon
            If sqlCon.State = ConnectionState.Closed Then
                sqlCon.Open()
            End If
            sqlData = New DataTable
            sCmd = ""
            ' Every row with AD = 1 is loaded, but only the first one is shown. If there are
            ' several, the row chosen depends on the order the server returns.
            sCmd = "Select * from Operateri where AD = 1"
            sqlcmd.CommandText = sCmd
            sqlcmd.CommandTimeout = 30
            sqldr = sqlcmd.ExecuteReader
            sqlData.Load(sqldr)
            sqldr.Close()
            sqldr = Nothing
            If sqlData.Rows.Count > 0 Then

                ' Each column is assigned directly. A NULL in any of them cannot be converted to a
                ' String or Decimal, so an exception is raised and handled by the catch below,
                ' leaving the remaining fields unset.
                nudID.Value = sqlData.Rows.Item(0).Item("ID")
                txtKratkaSifra.Text = sqlData.Rows.Item(0).Item("KratkaSifra")
                txtIme.Text = sqlData.Rows.Item(0).Item("ImeOperatera")
                txtOibOper.Text = sqlData.Rows.Item(0).Item("OIB")
                txtUserName.Text = sqlData.Rows.Item(0).Item("UserName")
                txtZaporka.Text = sqlData.Rows.Item(0).Item("Pwd")
                txtImeOper.Text = sqlData.Rows.Item(0).Item("ImeOper")
                txtPrezimeOper.Text = sqlData.Rows.Item(0).Item("PrezimeOper")
            Else
                ' With no matching row, the form starts empty with nudID 0, so OK takes the insert
                ' path.
                nudID.Value = 0
                txtKratkaSifra.Clear()
                txtIme.Clear()
                txtOibOper.Clear()
                txtUserName.Clear()
                txtZaporka.Clear()
                txtImeOper.Clear()
                txtPrezimeOper.Clear()

            End If
            If sqlCon.State = ConnectionState.Open Then
                sqlCon.Close()
            End If
            ' This runs after the data load, so in mode "0" any stored KratkaSifra is replaced by
            ' "999999". That value is then saved by OK, which does not validate the short code in
            ' this mode.
            If GetSetting("SmartPOS", "Param", "NacinRada", "0") = "0" Then
                lblKratkaSifra.Visible = False
                txtKratkaSifra.Visible = False
                btnKratkaSifra.Visible = False
                txtKratkaSifra.Text = "999999"
                lblUserName.Visible = True
                txtUserName.Visible = True
                btnUserName.Visible = True
                lblPwd.Visible = True
                txtZaporka.Visible = True
                btnPwd.Visible = True
            Else
                lblKratkaSifra.Visible = True
                txtKratkaSifra.Visible = True
                btnKratkaSifra.Visible = True
                lblUserName.Visible = False
                txtUserName.Visible = False
                btnUserName.Visible = False
                lblPwd.Visible = False
                txtZaporka.Visible = False
                btnPwd.Visible = False
            End If
        Catch ex As Exception
            ' An error here skips the mode switch above, so every field keeps its designer
            ' visibility. The message includes ex.Message for the cause.
            If sqlCon.State = ConnectionState.Open Then
                sqlCon.Close()
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_DJELATNI & vbNewLine & vbNewLine & ex.Message, My.Resources.POSTAVKE_VODITELJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserName.Click
        txtUserName.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPwd.Click
        ' This is the only keyboard call on this form that passes True as the first argument.
        txtZaporka.Text = frmTipkovnica.ABC(True, False, False, False, False, "")
    End Sub

    Private Sub txtIme_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIme.KeyDown
        ' Enter sends a Tab keystroke, which moves focus to the next control in tab order. The
        ' other KeyDown handlers below do the same for their fields.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtIme_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIme.TextChanged
    End Sub

    Private Sub txtKratkaSifra_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKratkaSifra.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtKratkaSifra_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKratkaSifra.TextChanged
    End Sub

    Private Sub nudID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudID.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudID_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudID.ValueChanged
    End Sub

    Private Sub txtImeOper_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImeOper.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtImeOper_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImeOper.TextChanged
    End Sub

    Private Sub txtPrezimeOper_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrezimeOper.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtPrezimeOper_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrezimeOper.TextChanged
    End Sub

    Private Sub txtOibOper_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOibOper.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtOibOper_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOibOper.TextChanged
    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
    End Sub

    Private Sub txtZaporka_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZaporka.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtZaporka_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZaporka.TextChanged
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtImeOper.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        txtPrezimeOper.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    ''' <summary>
    ''' Skip shows the same success message and opens the same login form as a successful save, but
    ''' it writes nothing to Operateri or MTOper and leaves the fields as they are.
    ''' </summary>
    Private Sub btnPreskoci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreskoci.Click
        Poruka(My.Resources.OSNOVNE_POSTAVKE_USPJEŠNO_SPRE)
        My.Application.DoEvents()
        Threading.Thread.Sleep(2000)
        Me.Close()
        ' The choice between frmLogin and frmLoginUGO uses the same NacinRada rule as the end of
        ' OK_Click.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "0" Then
            frmLogin.Show()
        Else
            frmLoginUGO.Show()
        End If

    End Sub
End Class
