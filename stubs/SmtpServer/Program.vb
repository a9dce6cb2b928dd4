' Stands in for the mail server the program sends its mail through (SendMail, Backup2mail,
' Email_slanje_podataka, the test mail of frmMTEmailAdrese), which can't be reached here. It speaks
' SMTP on 127.0.0.1 as the program's SmtpClient uses it: EHLO/HELO, STARTTLS (the client sets
' EnableSsl), AUTH LOGIN/PLAIN, MAIL FROM, RCPT TO, DATA, RSET, NOOP, QUIT.
' Each accepted message goes to the spool folder (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool):
'   mail-<time>-<n>.eml   the message as received
'   mail-<time>-<n>.txt   envelope, subject and text parts decoded, attachments listed
'   mail-<time>-<n>-<file> each attachment, decoded
' The TLS certificate (CN and DNS name 127.0.0.1) is made with openssl in the --cert folder on the
' first start and kept there (SmtpServer.pfx, SmtpServer.pem); the client's machine trusts it with
' `cert-sync --user SmtpServer.pem`.
' Usage: SmtpServer.exe --port 12325 --cert folder
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions

Module Program

    Private cert As X509Certificate2
    Private brojac As Integer

    Sub Main(ByVal args() As String)
        Dim port As Integer = 12325, mapa As String = "."
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--cert" Then mapa = args(i + 1)
        Next
        cert = Certifikat(mapa)
        Dim l As New TcpListener(IPAddress.Loopback, port)
        l.Start()
        Console.WriteLine("SmtpServer: 127.0.0.1:" & port)
        Do
            Dim c = l.AcceptTcpClient()
            Dim t As New Threading.Thread(Sub() Sesija(c)) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Function Certifikat(mapa As String) As X509Certificate2
        Directory.CreateDirectory(mapa)
        Dim pfx = Path.Combine(mapa, "SmtpServer.pfx"), pem = Path.Combine(mapa, "SmtpServer.pem"), kljuc = Path.Combine(mapa, "SmtpServer.key")
        If Not File.Exists(pfx) Then
            Openssl("req -x509 -newkey rsa:2048 -nodes -days 3650 -subj ""/CN=127.0.0.1"" -addext ""subjectAltName=DNS:127.0.0.1,IP:127.0.0.1"" -keyout """ & kljuc & """ -out """ & pem & """")
            ' Mono reads PKCS#12 with SHA1/3DES.
            Openssl("pkcs12 -export -inkey """ & kljuc & """ -in """ & pem & """ -out """ & pfx & """ -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        End If
        Return New X509Certificate2(pfx, "")
    End Function

    Private Sub Openssl(args As String)
        Dim psi As New ProcessStartInfo("openssl", args) With {.UseShellExecute = False, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            Dim err = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("openssl " & args & ": " & err)
        End Using
    End Sub

    Private Sub Sesija(c As TcpClient)
        Try
            Using c
                Dim s As Stream = c.GetStream()
                Dim r As New StreamReader(s, Encoding.ASCII), w As New StreamWriter(s, Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                Dim od As String = Nothing, kome As New List(Of String), korisnik As String = "", tls As Boolean = False
                w.WriteLine("220 127.0.0.1 ESMTP SmartPOS mail stand-in")
                Do
                    Dim linija = r.ReadLine()
                    If linija Is Nothing Then Exit Do
                    Dim naredba = linija.Split(" "c)(0).ToUpperInvariant()
                    Select Case naredba
                        Case "EHLO"
                            w.WriteLine("250-127.0.0.1")
                            w.WriteLine("250-AUTH LOGIN PLAIN")
                            w.WriteLine("250 STARTTLS")
                        Case "HELO" : w.WriteLine("250 127.0.0.1")
                        Case "STARTTLS"
                            If tls Then w.WriteLine("503 TLS already active") : Continue Do
                            w.WriteLine("220 Ready to start TLS")
                            Dim ssl As New SslStream(s, False)
                            ssl.AuthenticateAsServer(cert, False, System.Security.Authentication.SslProtocols.Tls12 Or System.Security.Authentication.SslProtocols.Tls11 Or System.Security.Authentication.SslProtocols.Tls, False)
                            ' Any sender, recipients and login given before STARTTLS are kept on
                            ' the encrypted stream in this stub, whereas under the SMTP STARTTLS
                            ' rules the server resets the session after the handshake and forgets
                            ' all it learned from the client.
                            s = ssl : tls = True
                            r = New StreamReader(s, Encoding.ASCII) : w = New StreamWriter(s, Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                        Case "AUTH"
                            Dim dijelovi = linija.Split(" "c)
                            If dijelovi.Length > 1 AndAlso dijelovi(1).ToUpperInvariant() = "LOGIN" Then
                                w.WriteLine("334 VXNlcm5hbWU6")
                                korisnik = Encoding.UTF8.GetString(Convert.FromBase64String(r.ReadLine()))
                                w.WriteLine("334 UGFzc3dvcmQ6")
                                ' The password line is read and thrown away, and every AUTH that
                                ' gets this far ends in 235, so any user name and password are
                                ' accepted, unlike a real SMTP server, which checks the
                                ' credentials and answers 535 when they are wrong.
                                r.ReadLine()
                            ElseIf dijelovi.Length > 1 AndAlso dijelovi(1).ToUpperInvariant() = "PLAIN" Then
                                Dim plain = If(dijelovi.Length > 2, dijelovi(2), Nothing)
                                If plain Is Nothing Then w.WriteLine("334 ") : plain = r.ReadLine()
                                korisnik = Encoding.UTF8.GetString(Convert.FromBase64String(plain)).Split(ChrW(0))(1)
                            Else
                                w.WriteLine("504 Unrecognized authentication type") : Continue Do
                            End If
                            w.WriteLine("235 Authentication successful")
                        Case "MAIL"
                            od = Adresa(linija) : kome.Clear()
                            w.WriteLine("250 OK")
                        Case "RCPT"
                            If od Is Nothing Then w.WriteLine("503 MAIL first") : Continue Do
                            kome.Add(Adresa(linija))
                            w.WriteLine("250 OK")
                        Case "DATA"
                            If kome.Count = 0 Then w.WriteLine("503 RCPT first") : Continue Do
                            w.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                            Dim poruka As New StringBuilder
                            Do
                                Dim d = r.ReadLine()
                                If d Is Nothing OrElse d = "." Then Exit Do
                                poruka.Append(If(d.StartsWith(".."), d.Substring(1), d)).Append(vbCrLf)
                            Loop
                            ' Accepted mail is only written to the spool folder by Spremi and
                            ' never relayed to its recipients, unlike a real mail server, which
                            ' delivers or forwards it.
                            Dim ime = Spremi(od, kome, korisnik, poruka.ToString())
                            w.WriteLine("250 OK queued as " & ime)
                            od = Nothing : kome.Clear()
                        Case "RSET" : od = Nothing : kome.Clear() : w.WriteLine("250 OK")
                        Case "NOOP" : w.WriteLine("250 OK")
                        Case "QUIT" : w.WriteLine("221 Bye") : Exit Do
                        Case Else : w.WriteLine("500 Command not recognized")
                    End Select
                Loop
            End Using
        Catch ex As Exception
            Console.WriteLine("SmtpServer: " & ex.Message)
        End Try
    End Sub

    Private Function Adresa(linija As String) As String
        Dim m = Regex.Match(linija, "<([^>]*)>")
        Return If(m.Success, m.Groups(1).Value, linija.Substring(linija.IndexOf(":"c) + 1).Trim())
    End Function

    ''' <summary>Writes the message, its readable text and its attachments; returns the name they share.</summary>
    Private Function Spremi(od As String, kome As List(Of String), korisnik As String, poruka As String) As String
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim ime = "mail-" & Date.Now.ToString("yyyyMMdd-HHmmss") & "-" & Threading.Interlocked.Increment(brojac)
        File.WriteAllText(Path.Combine(folder, ime & ".eml"), poruka)
        Dim txt As New StringBuilder
        txt.AppendLine("From: " & od).AppendLine("To: " & String.Join(", ", kome)).AppendLine("Login: " & korisnik)
        Dim zaglavlja = CitajZaglavlja(poruka)
        txt.AppendLine("Subject: " & Dekodiraj(If(zaglavlja.ContainsKey("subject"), zaglavlja("subject"), ""))).AppendLine()
        Razlozi(poruka, txt, Path.Combine(folder, ime))
        File.WriteAllText(Path.Combine(folder, ime & ".txt"), txt.ToString())
        Console.WriteLine("SmtpServer: " & ime & " from " & od & " to " & String.Join(", ", kome))
        Return ime
    End Function

    Private Function CitajZaglavlja(dio As String) As Dictionary(Of String, String)
        Dim z As New Dictionary(Of String, String)
        Dim kraj = dio.IndexOf(vbCrLf & vbCrLf)
        Dim zadnje As String = Nothing
        For Each l In If(kraj < 0, dio, dio.Substring(0, kraj)).Split({vbCrLf}, StringSplitOptions.None)
            If (l.StartsWith(" ") OrElse l.StartsWith(vbTab)) AndAlso zadnje IsNot Nothing Then
                z(zadnje) &= " " & l.Trim()
            ElseIf l.Contains(":") Then
                zadnje = l.Substring(0, l.IndexOf(":"c)).Trim().ToLowerInvariant()
                z(zadnje) = l.Substring(l.IndexOf(":"c) + 1).Trim()
            End If
        Next
        Return z
    End Function

    ''' <summary>Walks the MIME parts: text parts decoded into txt, other parts written as files beside it.</summary>
    Private Sub Razlozi(dio As String, txt As StringBuilder, prefiks As String)
        Dim z = CitajZaglavlja(dio)
        Dim tip = If(z.ContainsKey("content-type"), z("content-type"), "text/plain")
        Dim kraj = dio.IndexOf(vbCrLf & vbCrLf)
        Dim tijelo = If(kraj < 0, "", dio.Substring(kraj + 4))
        Dim granica = Regex.Match(tip, "boundary=""?([^"";]+)""?", RegexOptions.IgnoreCase)
        If tip.ToLowerInvariant().StartsWith("multipart/") AndAlso granica.Success Then
            Dim dijelovi = tijelo.Split({"--" & granica.Groups(1).Value}, StringSplitOptions.None)
            For i = 1 To dijelovi.Length - 1
                If dijelovi(i).StartsWith("--") Then Exit For
                Razlozi(dijelovi(i).TrimStart(ChrW(13), ChrW(10)), txt, prefiks)
            Next
            Return
        End If
        Dim kodiranje = If(z.ContainsKey("content-transfer-encoding"), z("content-transfer-encoding").ToLowerInvariant(), "7bit")
        Dim bajtovi As Byte()
        If kodiranje = "base64" Then
            bajtovi = Convert.FromBase64String(Regex.Replace(tijelo, "\s", ""))
        ElseIf kodiranje = "quoted-printable" Then
            bajtovi = Qp(tijelo)
        Else
            bajtovi = Encoding.UTF8.GetBytes(tijelo)
        End If
        Dim datoteka = Regex.Match(If(z.ContainsKey("content-disposition"), z("content-disposition"), "") & ";" & tip, "(?:file)?name=""?([^"";]+)""?", RegexOptions.IgnoreCase)
        If datoteka.Success Then
            Dim naziv = Path.GetFileName(Dekodiraj(datoteka.Groups(1).Value))
            File.WriteAllBytes(prefiks & "-" & naziv, bajtovi)
            txt.AppendLine("Attachment: " & naziv & " (" & bajtovi.Length & " bytes)")
        Else
            Dim cs = Regex.Match(tip, "charset=""?([^"";]+)""?", RegexOptions.IgnoreCase)
            txt.AppendLine(Encoding.GetEncoding(If(cs.Success, cs.Groups(1).Value, "utf-8")).GetString(bajtovi))
        End If
    End Sub

    Private Function Qp(tekst As String) As Byte()
        Dim b As New List(Of Byte)
        Dim t = tekst.Replace("=" & vbCrLf, "")
        Dim i = 0
        While i < t.Length
            If t(i) = "="c AndAlso i + 2 < t.Length AndAlso Uri.IsHexDigit(t(i + 1)) AndAlso Uri.IsHexDigit(t(i + 2)) Then
                b.Add(Convert.ToByte(t.Substring(i + 1, 2), 16)) : i += 3
            Else
                b.AddRange(Encoding.UTF8.GetBytes(t(i))) : i += 1
            End If
        End While
        Return b.ToArray()
    End Function

    ''' <summary>Decodes RFC 2047 encoded words (=?charset?B|Q?...?=) in a header.</summary>
    Private Function Dekodiraj(h As String) As String
        Return Regex.Replace(Regex.Replace(h, "\?=\s+=\?", "?==?"), "=\?([^?]+)\?([BbQq])\?([^?]*)\?=",
            Function(m)
                Dim enc = Encoding.GetEncoding(m.Groups(1).Value)
                If m.Groups(2).Value.ToUpperInvariant() = "B" Then Return enc.GetString(Convert.FromBase64String(m.Groups(3).Value))
                Return enc.GetString(Qp(m.Groups(3).Value.Replace("_", " ")))
            End Function)
    End Function

End Module
