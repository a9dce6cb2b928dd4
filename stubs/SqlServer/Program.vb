' Stands in for: Microsoft SQL Server (the database server the program connects to with
' System.Data.SqlClient). Listens on 127.0.0.1 and keeps each database in a SQLite file.
' Usage: mono SqlServer.exe [--port N] [--data DIR] [--schema FILE]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace SqlServer

    Public Module Program
        Public Function Main(args As String()) As Integer
            Dim port = 1433
            Dim data = "data"
            Dim exeDir = Path.GetDirectoryName(GetType(Program).Assembly.Location)
            ' default: ../../src/Database/SmartPOS.sql from the exe, or the nearest folder above it that has one
            Dim schema = Path.GetFullPath(Path.Combine(exeDir, "..", "..", "src", "Database", "SmartPOS.sql"))
            Dim up = exeDir
            While Not File.Exists(schema) AndAlso up IsNot Nothing
                Dim cand = Path.Combine(up, "src", "Database", "SmartPOS.sql")
                If File.Exists(cand) Then schema = cand
                up = Path.GetDirectoryName(up)
            End While
            Dim i = 0
            While i < args.Length
                Select Case args(i)
                    Case "--port" : port = CInt(args(i + 1)) : i += 1
                    Case "--data" : data = args(i + 1) : i += 1
                    Case "--schema" : schema = args(i + 1) : i += 1
                    Case Else
                        Console.Error.WriteLine("usage: SqlServer.exe [--port N] [--data DIR] [--schema FILE]")
                        Return 2
                End Select
                i += 1
            End While
            Directory.CreateDirectory(data)
            Engine.DataDir = Path.GetFullPath(data)
            Engine.SchemaFile = schema
            If Not File.Exists(schema) Then Console.Error.WriteLine("warning: schema file not found: " & schema)
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & ", data in " & Engine.DataDir)
            Console.Out.Flush()
            Do
                Dim c = listener.AcceptTcpClient()
                Dim s As New Session(c)
                Dim th As New Thread(AddressOf s.Run)
                th.IsBackground = True
                th.Start()
            Loop
        End Function
    End Module

End Namespace
