Imports System.Net.Mail
Imports System.Text

''' <summary>
''' One mail that SendMail sends on a background thread: Kome = recipients, Naslov = subject, Tekst = body,
''' Prilog = path of an attachment (empty for none). Posalji sends it the way the program's other mails go.
''' </summary>
Friend Class MailUPozadini
    Public Kome As String = ""
    Public Tekst As String = ""
    Private sadrzajPriloga As Byte()
    Private _prilog As String = ""

    ''' <summary>The attachment is read when it is given: Backup2mail deletes the file as soon as SendMail returns.</summary>
    Public Property Prilog As String
        Get
            Return _prilog
        End Get
        Set(value As String)
            _prilog = value
            sadrzajPriloga = If(value <> "" AndAlso IO.File.Exists(value), IO.File.ReadAllBytes(value), Nothing)
        End Set
    End Property
    Public Naslov As String = ""

    Public Sub Posalji()
        Try
            Using Msg As New MailMessage()
                Dim Klijent As New SmtpClient(GetSetting(myEXEname, "Param", "SmtpServer", "mail.posvendor.example"))
                Msg.From = New MailAddress("slanje_prometa@posvendor.example", "POS VENDOR EMAIL PROVIDER", Encoding.UTF8)
                Msg.To.Add(Kome)
                Msg.Subject = Naslov
                Msg.Body = Tekst
                If sadrzajPriloga IsNot Nothing Then
                    Msg.Attachments.Add(New Attachment(New IO.MemoryStream(sadrzajPriloga), IO.Path.GetFileName(Prilog)))
                ElseIf Prilog <> "" Then
                    Msg.Attachments.Add(New Attachment(Prilog))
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
