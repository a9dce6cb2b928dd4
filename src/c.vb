Imports System.Net.Mail
Imports System.Text

''' <summary>
''' One mail that SendMail sends on a background thread: u = recipients, v = subject, w = body,
''' s = path of an attachment (empty for none). x sends it the way the program's other mails go.
''' </summary>
Friend Class c
    Public u As String = ""
    Public w As String = ""
    Private prilog As Byte()
    Private _s As String = ""

    ''' <summary>The attachment is read when it is given: Backup2mail deletes the file as soon as SendMail returns.</summary>
    Public Property s As String
        Get
            Return _s
        End Get
        Set(value As String)
            _s = value
            prilog = If(value <> "" AndAlso IO.File.Exists(value), IO.File.ReadAllBytes(value), Nothing)
        End Set
    End Property
    Public v As String = ""

    Public Sub x()
        Try
            Using Msg As New MailMessage()
                Dim Klijent As New SmtpClient(GetSetting(myEXEname, "Param", "SmtpServer", "mail.posvendor.example"))
                Msg.From = New MailAddress("slanje_prometa@posvendor.example", "POS VENDOR EMAIL PROVIDER", Encoding.UTF8)
                Msg.To.Add(u)
                Msg.Subject = v
                Msg.Body = w
                If prilog IsNot Nothing Then
                    Msg.Attachments.Add(New Attachment(New IO.MemoryStream(prilog), IO.Path.GetFileName(s)))
                ElseIf s <> "" Then
                    Msg.Attachments.Add(New Attachment(s))
                End If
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
