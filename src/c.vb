Imports System.Net.Mail
Imports System.Text

''' <summary>
''' One mail that SendMail sends on a background thread: u = recipients, v = subject, w = body,
''' s = path of an attachment (empty for none). x sends it the way the program's other mails go.
''' </summary>
Friend Class c
    Public u As String = ""
    Public w As String = ""
    Public s As String = ""
    Public v As String = ""

    Public Sub x()
        Try
            Using Msg As New MailMessage()
                Dim Klijent As New SmtpClient("mail.posvendor.example")
                Msg.From = New MailAddress("slanje_prometa@posvendor.example", "POS VENDOR EMAIL PROVIDER", Encoding.UTF8)
                Msg.To.Add(u)
                Msg.Subject = v
                Msg.Body = w
                If s <> "" Then Msg.Attachments.Add(New Attachment(s))
                Klijent.Port = Convert.ToInt32(GetSetting(myEXEname, "Param", "SmtpServerPort", "587"))
                Klijent.Credentials = New System.Net.NetworkCredential("slanje_prometa@posvendor.example", "<SMTP_PASSWORD>")
                Klijent.EnableSsl = True
                Klijent.Send(Msg)
            End Using
        Catch ex As Exception
            LogOut("SendMail: " & ex.Message)
        End Try
    End Sub
End Class
