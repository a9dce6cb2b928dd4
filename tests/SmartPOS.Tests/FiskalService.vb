Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' Starts the tax service stand-in (stubs/FiskalService) on a free loopback port, as ProgramDb
''' starts the SQL Server stand-in; Stop and Start take it down and up again on the same port.
''' Url is what the program's Param/FiskalizacijaURL setting takes.
''' </summary>
Public Class FiskalService
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly Log As String
    Private server As Process

    Public Sub New(logDir As String)
        Log = logDir
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Start()
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return "http://127.0.0.1:" & Port & "/FiskalizacijaService"
        End Get
    End Property

    Public Sub Start()
        Dim exe = Directory.GetFiles(Path.Combine(ProgramDb.RepoRoot, "stubs", "FiskalService", "bin"), "FiskalService.exe", SearchOption.AllDirectories).OrderByDescending(Function(f) File.GetLastWriteTime(f)).First()
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ --port " & Port & " --log """ & Log & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        server = Process.Start(psi)
        ' A run the program ends itself (End) leaves no stand-in behind.
        Dim p = server
        Dim ende As EventHandler = Sub()
                                       If Not p.HasExited Then p.Kill()
                                   End Sub
        AddHandler AppDomain.CurrentDomain.ProcessExit, ende
        AddHandler AppDomain.CurrentDomain.DomainUnload, ende
        AddHandler server.OutputDataReceived, Sub(s, e) Console.WriteLine("[fiskal] " & e.Data)
        server.BeginOutputReadLine()
        For i = 1 To 200
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("FiskalService stand-in did not start on port " & Port)
    End Sub

    Public Sub [Stop]()
        If server IsNot Nothing AndAlso Not server.HasExited Then
            server.Kill()
            server.WaitForExit()
        End If
    End Sub

    ''' <summary>
    ''' A self-signed demo certificate for the OIB with its private key, as the tax authority's
    ''' demo certificate is issued, written as PKCS#12 files that Mono reads (SHA1/3DES), one
    ''' under each name (openssl writes a name as it is, whatever MONO_IOMAP maps).
    ''' </summary>
    Public Shared Sub MakeCertificate(oib As String, password As String, ParamArray pfx() As String)
        Dim dir = Path.Combine(Path.GetTempPath(), "smartpos-cert-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim key = Path.Combine(dir, "k.pem"), crt = Path.Combine(dir, "c.pem")
        Run("req -x509 -newkey rsa:2048 -nodes -days 30 -subj ""/CN=FISKAL 1/O=TEST HR" & oib & "/C=HR"" -keyout """ & key & """ -out """ & crt & """")
        For Each f In pfx
            Run("pkcs12 -export -inkey """ & key & """ -in """ & crt & """ -out """ & f & """ -passout pass:" & password & " -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        Next
        Directory.Delete(dir, True)
    End Sub

    Private Shared Sub Run(args As String)
        Dim psi As New ProcessStartInfo("openssl", args)
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        Using p = Process.Start(psi)
            Dim err = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("openssl " & args & ": " & err)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            [Stop]()
        Catch
        End Try
    End Sub
End Class
