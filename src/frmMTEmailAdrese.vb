' Manages the e-mail addresses stored in MT_Email for the MT value read from the Param settings.
' Loading fills the grid and resets odabrano. Clicking a row copies its address into the text box,
' sets odabrano and shows the test button. Save either replaces the picked row's address inside a
' transaction or inserts a new row. Delete removes the selected row, and both Save and Delete
' reload the grid afterwards. Every text change is validated through ErrorProvider1, whose error
' text Save reads, and Test sends a message over SMTP to the typed address.
Imports System.Text.RegularExpressions
Imports System.Net.Mail

Public Class frmMTEmailAdrese

    ' A row the user picked (dgv_CellClick) since the last load: Mono's grid keeps a row selected after a load.
    Private odabrano As Boolean

    Private Sub btnSpremi_Click(sender As Object, e As EventArgs) Handles btnSpremi.Click
        ' Empty text passes ValidateEMail without an error, so emptiness is checked here before
        ' the ErrorProvider check.
        If Len(txtEmailAdresa.Text) = 0 Then
            Call Poruka(My.Resources.UPIŠITE_E_MAIL_ADRESU)
            My.Application.DoEvents()

            txtEmailAdresa.Focus()
            Exit Sub
        End If
        ' Reads the error text that txtEmailAdresa_TextChanged set; any non-empty error blocks the
        ' save.
        If ErrorProvider1.GetError(txtEmailAdresa) <> "" Then
            Call Poruka(My.Resources.UNESITE_ISPRAVNU_E_MAIL_ADRESU)
            My.Application.DoEvents()
            txtEmailAdresa.Focus()
            Exit Sub
        End If
        Dim sSQL As String = ""
        ' One command serves every statement in whichever branch runs, so its parameters
        ' accumulate and each name is added only once per click.
        Dim command As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Try

            Dim _ds As DataTable
            Dim sId As String = ""
            Dim sEmailAdresa As String = ""

            Dim bSelected As Boolean = False
            ' A row counts only if it is selected and odabrano is set, so a row the grid selected
            ' by itself after a load leads to a plain insert.
            For i As Integer = 0 To dgv.RowCount - 1
                If dgv.Rows(i).Selected = True AndAlso odabrano Then
                    bSelected = True

                    Exit For
                End If
            Next
            ' @MT and @EmailAdresa are shared by every INSERT below, and @EmailAdresa holds the
            ' new text from the box.
            command.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            command.Parameters.AddWithValue("@EmailAdresa", txtEmailAdresa.Text)
            If bSelected = True Then
                sEmailAdresa = dgv.SelectedRows(0).Cells("EmailAdresa").Value
                ' Confirms the picked address still exists for this MT and fetches its audit
                ' columns; quotes are doubled because the value is concatenated into the SQL text.
                _ds = SelectResult("Select * from MT_Email where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and EmailAdresa='" & Replace(sEmailAdresa, "'", "''") & "'", False, Nothing)

                If _ds.Rows.Count > 0 Then
                    ' The delete and insert share one transaction, so an insert refused on the key
                    ' rolls the delete back and the old address stays.
                    mTransaction = myConnection.BeginTransaction()
                    command.Transaction = mTransaction
                    sSQL = " DELETE FROM MT_Email where MT=@MT and EmailAdresa=@StaraEmailAdresa"
                    command.Parameters.AddWithValue("@StaraEmailAdresa", If(sEmailAdresa, ""))
                    command.CommandText = sSQL
                    command.ExecuteNonQuery()

                    sSQL = " INSERT INTO MT_Email (MT,EmailAdresa,VrstaDokumenta,UserOrg,DatumOrg,UserLast,DatumLast) " _
                        & "Values (@MT,@EmailAdresa,1,@UserOrg,@DatumOrg,@UserLast,@DatumLast)"
                    ' The replacement row keeps the old row's creator and creation time and
                    ' records the current user and time in the Last columns.
                    command.Parameters.AddWithValue("@UserOrg", _ds.Rows(0).Item("UserOrg").ToString())
                    command.Parameters.AddWithValue("@DatumOrg", Format(_ds.Rows(0).Item("DatumOrg"), "yyyy-MM-dd HH:mm:ss"))
                    command.Parameters.AddWithValue("@UserLast", If(myUserName, ""))
                    command.Parameters.AddWithValue("@DatumLast", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                    command.CommandText = sSQL
                    command.ExecuteNonQuery()
                    mTransaction.Commit()
                    mTransaction = Nothing
                Else
                    sSQL = " INSERT INTO MT_Email (MT,EmailAdresa,VrstaDokumenta,UserOrg,DatumOrg) " _
                        & "Values (@MT,@EmailAdresa,1,@UserOrg,@DatumOrg)"
                    command.Parameters.AddWithValue("@UserOrg", If(myUserName, ""))
                    command.Parameters.AddWithValue("@DatumOrg", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                    command.CommandText = sSQL
                    command.ExecuteNonQuery()
                End If
            Else
                sSQL = " INSERT INTO MT_Email (MT,EmailAdresa,VrstaDokumenta,UserOrg,DatumOrg) " _
                       & "Values (@MT,@EmailAdresa,1,@UserOrg,@DatumOrg)"
                command.Parameters.AddWithValue("@UserOrg", If(myUserName, ""))
                command.Parameters.AddWithValue("@DatumOrg", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                command.CommandText = sSQL
                command.ExecuteNonQuery()
            End If
            Call Poruka(My.Resources.PODACI_USPJEŠNO_SPREMLJENI0)
            My.Application.DoEvents()
            txtEmailAdresa.Clear()
            ' Reloading forgets the picked row, so the next save inserts a new row.
            UcitajEmailAdrese()
            ' Stays hidden until another row is clicked, since the box has been cleared.
            btnTest.Visible = False

        Catch ex As Exception
            ' Only the replace path sets mTransaction in this method; clearing it here keeps a
            ' later command from being built with it.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            Call moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_E_MAIL_AD & vbNewLine & vbNewLine & ex.Message, My.Resources.POSTAVKE_E_MAIL_ADRESA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub UcitajEmailAdrese()
        Dim _ds As DataTable
        Try
            ' The grid gets only the EmailAdresa column, filtered by the same MT setting that Save
            ' and Delete use.
            _ds = SelectResult("Select EmailAdresa from MT_Email where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)

            dgv.DataSource = _ds
            ' Set after the DataSource assignment, whose binding may select a row, so Save treats
            ' any selection as unpicked until the next cell click.
            odabrano = False
        Catch ex As Exception
            Call moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_EMAIL_AD & vbNewLine & vbNewLine & ex.Message, My.Resources.POSTAVKE_E_MAIL_ADRESA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub btnIzlaz_Click(sender As Object, e As EventArgs) Handles btnIzlaz.Click
        ' Shows frmOstaleFunkcije before this form closes.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Replaces the box text with what frmTipkovnica.ABC returns for the current text, which
        ' fires the TextChanged validation.
        txtEmailAdresa.Text = frmTipkovnica.ABC(False, False, False, False, False, txtEmailAdresa.Text)
    End Sub

    Private Sub dgv_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellClick
        ' Guards against clicks on an empty grid or with no selected row, where SelectedRows(0)
        ' would fail.
        If dgv.RowCount = 0 OrElse dgv.SelectedRows.Count = 0 Then Exit Sub
        txtEmailAdresa.Text = dgv.SelectedRows(0).Cells("EmailAdresa").Value
        odabrano = True
        btnTest.Visible = True
    End Sub

    Private Sub dgv_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    Private Sub frmMTEmailAdrese_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UcitajEmailAdrese()
    End Sub

    Private Sub btnBrisi_Click(sender As Object, e As EventArgs) Handles btnBrisi.Click

        If dgv.RowCount = 0 Then
            Exit Sub
        End If

        Dim bSelected As Boolean = False
        For i As Integer = 0 To dgv.RowCount - 1
            ' Unlike Save, this test does not consult odabrano, so any selected row is taken as
            ' the one to delete.
            If dgv.Rows(i).Selected = True Then
                bSelected = True

                Exit For
            End If
        Next
        If bSelected = False Then
            Call Poruka(My.Resources.ODABERITE_EMAIL_ADRESU)
            My.Application.DoEvents()

            Exit Sub
        End If

        ' Any answer other than No goes ahead with the delete.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.BRISANJE_E_MAIL_ADRESE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim sSQL As String = ""
        Dim command As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Try

            Dim _ds As DataTable


            ' The existence check concatenates the address into the SQL with quotes doubled, while
            ' the DELETE itself uses parameters.
            _ds = SelectResult("Select * from MT_Email where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and EmailAdresa='" & Replace(dgv.SelectedRows(0).Cells("EmailAdresa").Value, "'", "''") & "'", False, Nothing)

            If _ds.Rows.Count > 0 Then
                sSQL = " DELETE FROM MT_Email where MT=@MT and EmailAdresa=@EmailAdresa"
                command.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                command.Parameters.AddWithValue("@EmailAdresa", CStr(dgv.SelectedRows(0).Cells("EmailAdresa").Value & ""))
                command.CommandText = sSQL
                command.ExecuteNonQuery()

            End If
            ' The success message appears even when the check found no row and nothing was
            ' deleted.
            Call Poruka(My.Resources.PODACI_USPJEŠNO_OBRISANI0)
            My.Application.DoEvents()
            txtEmailAdresa.Clear()
            UcitajEmailAdrese()

        Catch ex As Exception
            Call moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_E_MAIL_ADR & vbNewLine & vbNewLine & ex.Message, My.Resources.POSTAVKE_E_MAIL_ADRESA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        ' Clears the selection after a load; Mono's grid selects a row again, so Save goes by odabrano.
        dgv.ClearSelection()
    End Sub

    Private Sub txtEmailAdresa_TextChanged(sender As Object, e As EventArgs) Handles txtEmailAdresa.TextChanged
        ' Runs on every keystroke, so the error icon tracks the text as it is typed.
        If ValidateEMail(txtEmailAdresa.Text) = False Then
            ErrorProvider1.SetError(txtEmailAdresa, My.Resources.Unesite_ispravnu_e_mail_adresu0)
        Else
            ErrorProvider1.SetError(txtEmailAdresa, "")
        End If
    End Sub

    Private Function ValidateEMail(ByVal pstrEMail As String) As Boolean
        ' Empty input counts as valid, so the error icon disappears when the box is cleared.
        If Len(pstrEMail) = 0 Then
            ValidateEMail = True
        Else

            Dim oRegEx As New Regex("[\w-]+@([\w-]+\.)+[\w-]+")
            ValidateEMail = oRegEx.Match(pstrEMail).Success
        End If
    End Function


    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        Dim sTo As String = ""
        Try


            sTo = txtEmailAdresa.Text
            ' Only the typed text is used, and the test does not require the address to be saved
            ' or to pass validation.
            If sTo = "" Then Exit Sub

            Call poruka_radim(False, "", "")

            My.Application.DoEvents()

            Dim mail As New MailMessage
            ' Server and port come from the Param settings with built-in defaults; a non-numeric
            ' port makes Convert.ToInt32 throw into the Catch.
            Dim smtp As New SmtpClient(GetSetting(myEXEname, "Param", "SmtpServer", "mail.posmail.example"))
            mail.From = New MailAddress("slanje_prometa@posmail.example", "Demo grupa EMAIL PROVIDER", System.Text.Encoding.UTF8)
            mail.To.Add(sTo)
            ' The subject carries the user name and the MT and BrKase settings, so the recipient
            ' can tell which installation sent it.
            mail.Subject = mNazivKorisnika & ", TESTIRANJE, MT: " & GetSetting(myEXEname, "Param", "MT", "0") & ", Blagajna: " & GetSetting(myEXEname, "Param", "BrKase", "0")
            mail.Body = mNazivKorisnika & vbNewLine &
                            My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0") & vbNewLine &
                            My.Resources.Blagajna & GetSetting(myEXEname, "Param", "BrKase", "0") & vbNewLine &
                            My.Resources.Datum & Format(Now, "dd.MM.yyyy HH:mm:ss") & vbNewLine &
                            My.Resources.TESTIRANJE


            smtp.Port = Convert.ToInt32(GetSetting(myEXEname, "Param", "SmtpServerPort", "587"))
            smtp.Credentials = New System.Net.NetworkCredential("slanje_prometa@posmail.example", "<SMTP_PASSWORD>")
            smtp.EnableSsl = True

            smtp.Send(mail)

            ' poruka_radim is called with False before sending and with True on both the success
            ' path and the failure path.
            Call poruka_radim(True, "", "")

            Call Poruka(My.Resources.TEST_EMAIL_USPJEŠNO_POSLAN)
            My.Application.DoEvents()


        Catch ex As Exception
            Call poruka_radim(True, "", "")

            Call moj_msgbox(My.Resources.GREŠKA_PRI_SLANJU_OBAVIJESTI_E & vbNewLine & vbNewLine & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Class
