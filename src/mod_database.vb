' Holds database utilities, here an email check and a backup sent by mail. Backup2mail reads the
' target address from an option, stops silently if the address is invalid, then exports every
' entry in INFORMATION_SCHEMA.TABLES to its own XML file in %Temp%\backup. It zips those files,
' mails the archive through SendMail, and empties the folder, including after a failure.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports System.IO
Imports Ionic.Zip
Module mod_database
    ''' <summary>
    ''' Uses the MailAddress constructor as the parser: any exception it throws means False.
    ''' </summary>
    Public Function ValidateEmail(ByVal strCheck As String) As Boolean

        Try
            Dim address As New System.Net.Mail.MailAddress(strCheck)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Sub Backup2mail()

        Dim file As String

        Dim mail As String = read_opt(1, 213, False)
        Dim dt_tables As DataTable
        If ValidateEmail(mail) = False Then Exit Sub

        poruka_radim(False, "KREIRAM BACKUP...", "")
        Dim backup_folder As String = Environment.GetEnvironmentVariable("Temp") + "\backup\"
        dt_tables = SelectResult("SELECT * FROM INFORMATION_SCHEMA.TABLES", False, Nothing)
        Try
            If IO.Directory.Exists(backup_folder) = False Then
                IO.Directory.CreateDirectory(backup_folder)
            End If
            'delete xml files in folder
            For Each file In Directory.GetFiles(backup_folder)
                System.IO.File.Delete(file)
            Next
            'create xml files for tables
            Dim i As Integer
            For i = 0 To dt_tables.Rows.Count - 1
                Dim dset As DataSet = New DataSet()
                ' Opens a separate connection built from the decrypted settings for each table.
                ' Names are wrapped in brackets so names with spaces still work.
                Dim adapter As SqlDataAdapter = New SqlDataAdapter("Select * from [" & dt_tables.Rows(i)("TABLE_NAME") & "]", "Data Source=" + Decrypt(My.Settings.sql_srv) + ";Initial Catalog=" + Decrypt(My.Settings.sql_db) + ";Persist Security Info=True;User ID=" + Decrypt(My.Settings.sql_usr) + ";Password=" + Decrypt(My.Settings.sql_pwd) + ";Connect Timeout=100")
                adapter.Fill(dset)
                ' WriteSchema stores column types alongside the rows, so each file can be read
                ' back into a typed DataSet.
                dset.WriteXml(backup_folder & dt_tables.Rows(i)("TABLE_NAME") & ".xml", XmlWriteMode.WriteSchema)
            Next
            'create xml files for tables

            Dim backup_zip_file As String = backup_folder + "backup_" + Format(Date.Now, "yyyyMMdd_HHmmss") + ".zip"
            ' The file list is taken before the zip is created, so the archive does not contain
            ' itself.
            Dim filenames As String() = IO.Directory.GetFiles(backup_folder)

            'add files to zip
            Using zip As ZipFile = New ZipFile()
                ' Passing False flattens the entries to the archive root and leaves out the temp
                ' folder path.
                zip.AddFiles(filenames, False, "")
                zip.Save(backup_zip_file)
            End Using
            'add files to zip

            'send mail
            poruka_radim(False, "ŠALJEM BACKUP NA MAIL...", "")
            SendMail("Backup u prilogu", mail, "SmartBACKUP", backup_zip_file)
            'send mail

            'delete tmp folder
            For Each file In Directory.GetFiles(backup_folder)
                System.IO.File.Delete(file)
            Next
            'delete tmp folder
        Catch ex As Exception
            ' Cleanup errors are swallowed so the original failure message still reaches the user.
            Try
                For Each file In Directory.GetFiles(backup_folder)
                    System.IO.File.Delete(file)
                Next
            Catch
            End Try
            MsgBox("BACKUP NIJE POSLAN: " & ex.Message, MsgBoxStyle.Critical)
        End Try


    End Sub


End Module
