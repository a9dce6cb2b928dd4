Imports System.IO
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports SmartPOS

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer) on a free loopback port with a new data folder,
''' points the program at it through its own settings (My.Settings.sql_*, stored with
''' modRegistracija.Encrypt) and connects the way frmLoginUGO_Load does, upgrade included.
''' </summary>
Public Class ProgramDb
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly DataDir As String
    Public ReadOnly Spool As String
    Private ReadOnly server As Process

    Public Shared ReadOnly Property RepoRoot As String
        Get
            Dim d = Path.GetDirectoryName(GetType(ProgramDb).Assembly.Location)
            While d IsNot Nothing AndAlso Not File.Exists(Path.Combine(d, "src", "SmartPOS.vbproj"))
                d = Path.GetDirectoryName(d)
            End While
            Return d
        End Get
    End Property

    Public Sub New()
        ' The program runs as SmartPOS.exe: its settings and its upgrade (modUpdateBaze) go by that name.
        modPCKasa.myEXEname = "SmartPOS"
        DataDir = Path.Combine(Path.GetTempPath(), "smartpos-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(DataDir)
        Spool = Path.Combine(DataDir, "spool")
        Directory.CreateDirectory(Spool)
        Environment.SetEnvironmentVariable("SMARTPOS_SPOOL", Spool)
        ' The printers of System.Drawing.Printing, as frmSplashScreen_Load installs them.
        SystemPrinter.Install()
        Port = FreePort()
        Dim exe = Directory.GetFiles(Path.Combine(RepoRoot, "stubs", "SqlServer", "bin"), "SqlServer.exe", SearchOption.AllDirectories).OrderByDescending(Function(f) File.GetLastWriteTime(f)).First()
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ --port " & Port & " --data """ & Path.Combine(DataDir, "db") & """ --schema """ & Path.Combine(RepoRoot, "src", "Database", "SmartPOS.sql") & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        server = Process.Start(psi)
        AddHandler server.OutputDataReceived, Sub(s, e) Console.WriteLine("[sql] " & e.Data)
        AddHandler server.ErrorDataReceived, Sub(s, e) Console.WriteLine("[sql] " & e.Data)
        ' A path of the program that ends the process with End must not leave the stand-in behind.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) Dispose()
        server.BeginOutputReadLine()
        server.BeginErrorReadLine()
        WaitForPort(Port)

        ' The program's own settings, as the .tom import in frmSplashScreen stores them.
        Global.SmartPOS.My.MySettings.Default.sql_srv = modRegistracija.Encrypt("127.0.0.1," & Port)
        Global.SmartPOS.My.MySettings.Default.sql_db = modRegistracija.Encrypt("SmartPOS")
        Global.SmartPOS.My.MySettings.Default.sql_usr = modRegistracija.Encrypt("sa")
        Global.SmartPOS.My.MySettings.Default.sql_pwd = modRegistracija.Encrypt("test")
        SaveSetting(modPCKasa.myEXEname, "Param", "MT", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "BrKase", "1")
        Connect()
    End Sub

    ''' <summary>Connects as frmLoginUGO_Load does and runs the program's database upgrade.</summary>
    Public Sub Connect()
        If modPCKasa.myConnection.State <> ConnectionState.Closed Then modPCKasa.myConnection.Close()
        Dim cs As String = "Data Source=" & modRegistracija.Decrypt(Global.SmartPOS.My.MySettings.Default.sql_srv) & ";" &
                           "Initial Catalog=" & modRegistracija.Decrypt(Global.SmartPOS.My.MySettings.Default.sql_db) & ";" &
                           "Persist Security Info=True;" &
                           "User ID=" & modRegistracija.Decrypt(Global.SmartPOS.My.MySettings.Default.sql_usr) & ";" &
                           "Password=" & modRegistracija.Decrypt(Global.SmartPOS.My.MySettings.Default.sql_pwd) & ";" &
                           "Connect Timeout=10"
        Using d As New Dialogs()
            modPCKasa.ConnectDB(cs)
            modPCKasa.ProvjeriVerziju(False, True, False)
            For Each m In d.Messages
                Console.WriteLine("[upgrade message] " & m)
            Next
        End Using
    End Sub

    ''' <summary>Runs a statement of the test's own on a separate connection.</summary>
    Public Function Exec(sql As String, ParamArray args() As Object) As Object
        Using c As New SqlConnection(modPCKasa.myConnection.ConnectionString & ";Password=test")
            c.Open()
            Using cmd As New SqlCommand(sql, c)
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, args(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Private Shared Sub WaitForPort(p As Integer)
        For i = 1 To 200
            Try
                Using c As New TcpClient("127.0.0.1", p)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("SQL Server stand-in did not start on port " & p)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Forms closed but not disposed are finalized now, while the forms that own them still live:
        ' at the domain's unload Mono would finalize them after their owners' fonts and end the run.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Try
            If modPCKasa.myConnection.State <> ConnectionState.Closed Then modPCKasa.myConnection.Close()
        Catch
        End Try
        Try
            If Not server.HasExited Then server.Kill()
        Catch
        End Try
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramDb)
End Class
