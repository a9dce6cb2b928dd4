' Backs up or restores the database of the shared connection myConnection to or from a .bak file
' the user picks. Both buttons call BackupIliRestore, which checks the server and database names
' shown at load, shows a file dialog and builds a BACKUP or RESTORE statement that query runs.
' While the statement runs, query shows a status label and a progress bar that the timer advances
' on a fixed schedule, not by the server's real progress.
Imports System.Data.SqlClient

Public Class frmBackupBaze
    Dim cmd As SqlCommand
    Dim dread As SqlDataReader


    Private Sub frmBackupBaze_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmBackupBaze_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' A NacinRada setting of "0" switches to the alternate colours; the default "1" keeps the
        ' designer colours.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Me.btnBackup.BackColor = Color.Transparent
            Me.btnRestore.BackColor = Color.Transparent
        End If
        ' BackupIliRestore reads these labels rather than the connection.
        lblBaza.Text = myConnection.Database.ToString
        lblServer.Text = myConnection.DataSource.ToString
    End Sub

    Public Sub query(ByVal que As String)
        Try
            Timer1.Enabled = True
            lblStatus.Visible = True
            lblStatus.Text = My.Resources.PRIČEKAJTE
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            ' DoEvents repaints the status UI first, because ExecuteNonQuery blocks the UI thread
            ' until the server finishes.
            My.Application.DoEvents()
            cmd = New SqlCommand(que, myConnection, mTransaction)
            ' A timeout of 0 lets long backups and restores run without a time limit.
            cmd.CommandTimeout = 0
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Hiding lblStatus on failure is what BackupIliRestore checks before sending mail.
            Timer1.Enabled = False
            lblStatus.Visible = False
            ProgressBar1.Visible = False
            My.Application.DoEvents()
            moj_msgbox(My.Resources.GREŠKA_PRI_BACKUP_RESTORE_DB & vbCrLf & vbCrLf & ex.Message, My.Resources.BACKUP_RESTORE_DB, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' From 0, twenty ticks of 5 reach 100, which hides the bar and label.
        If ProgressBar1.Value = 100 Then
            Timer1.Enabled = False
            ProgressBar1.Visible = False
            Timer1.Enabled = False
            lblStatus.Visible = False
            ProgressBar1.Visible = False
            My.Application.DoEvents()
        Else
            ProgressBar1.Value = ProgressBar1.Value + 5
        End If
    End Sub


    ''' <summary>
    ''' Any Radnja other than "backup" or "restore" does nothing after the server check.
    ''' </summary>
    Sub BackupIliRestore(ByVal Radnja As String)
        If lblServer.Text = "" Or lblBaza.Text = "" Then moj_msgbox(My.Resources.Server_Baza, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) : Exit Sub
        Dim DatotekaBackupa As String
        Dim dr As DialogResult
        If Radnja = "backup" Then
            Me.SaveFileDialog1.Filter = My.Resources.backup_datoteka_bak_bak
            ' Selects the second filter pair in the resource filter string.
            Me.SaveFileDialog1.FilterIndex = 2
            Me.SaveFileDialog1.RestoreDirectory = True
            Me.SaveFileDialog1.FileName = lblBaza.Text
            DatotekaBackupa = ""
            dr = Me.SaveFileDialog1.ShowDialog()
            If (dr = DialogResult.OK) Then
                DatotekaBackupa = Me.SaveFileDialog1.FileName
                ' A "]" in the name is doubled inside brackets and a quote in the path is doubled
                ' in the literal, so O'Neil.bak becomes 'O''Neil.bak'.
                query("backup database [" + lblBaza.Text.Replace("]", "]]") + "] to disk='" + DatotekaBackupa.Replace("'", "''") + "'")
            End If
            ' Mails only when a file was chosen, the backup did not fail (lblStatus still visible)
            ' and an address was entered.
            If dr = DialogResult.OK AndAlso lblStatus.Visible AndAlso txt_email.Text <> "" Then
                SendMail("Backup baze", txt_email.Text, "Backup " & Format(Date.Now, "dd.MM.yyyy"), DatotekaBackupa)
            End If
        ElseIf Radnja = "restore" Then
            Me.OpenFileDialog1.Filter = My.Resources.backup_datoteka_bak_bak
            Me.OpenFileDialog1.FilterIndex = 2
            Me.OpenFileDialog1.RestoreDirectory = True
            dr = OpenFileDialog1.ShowDialog
            If (dr = DialogResult.OK) Then
                ' The server restores only a database that no session is using, so the shared
                ' connection waits in master during the restore and then goes back to the database.
                myConnection.ChangeDatabase("master")
                query("RESTORE DATABASE [" + lblBaza.Text.Replace("]", "]]") + "] FROM disk='" + OpenFileDialog1.FileName.Replace("'", "''") + "'")
                ' Runs even after a failed restore, since query handles its own errors, so the
                ' connection always returns to the database.
                myConnection.ChangeDatabase(lblBaza.Text)
            End If
        End If
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        BackupIliRestore("backup")
    End Sub

    Private Sub btnrestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        BackupIliRestore("restore")
    End Sub

    Private Sub btnIzlaz_Click(sender As Object, e As EventArgs) Handles btnIzlaz.Click
        Me.Close()
    End Sub

End Class
