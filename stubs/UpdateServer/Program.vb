' Stands in for the program's update server, which can't be reached here. The program
' (mod_download_app.vb) asks it over HTTP GET for the version file <NAME><Major>_ver.txt, then for
' Ionic.Zip.dll and <Name><Major>.zip. This stand-in serves the files of its own folder (--dir) by
' name, as they are; a name it doesn't hold is answered 404. Each request is kept, one line each
' (name, status, bytes), in UpdateServer.txt in the spool folder (SMARTPOS_SPOOL, default
' <temp>/SmartPOS-spool).
' Usage: UpdateServer.exe [--port 80] [--dir FOLDER]   (the program reads Param/UpdateServer)
Imports System.IO
Imports System.Net

Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = 80
        Dim mapa As String = Environment.CurrentDirectory
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--dir" Then mapa = args(i + 1)
        Next
        Dim slusa As New HttpListener()
        slusa.Prefixes.Add("http://127.0.0.1:" & port & "/")
        slusa.Start()
        Console.WriteLine("UpdateServer: http://127.0.0.1:" & port & "/ serving " & mapa)
        Do
            Dim ctx = slusa.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Posluzi(ctx, mapa))
        Loop
    End Sub

    Private Sub Posluzi(ByVal ctx As HttpListenerContext, ByVal mapa As String)
        Dim ime = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath.TrimStart("/"c))
        ' Only names of files in the folder itself, compared without case as a Windows web server would.
        Dim datoteka = If(ime = "" OrElse ime.IndexOfAny({"/"c, "\"c}) >= 0, Nothing,
                          Directory.GetFiles(mapa).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), ime, StringComparison.OrdinalIgnoreCase)))
        Dim duljina As Long = 0
        ctx.Response.KeepAlive = False
        If datoteka Is Nothing Then
            ctx.Response.StatusCode = 404
        Else
            Dim sadrzaj = File.ReadAllBytes(datoteka)
            duljina = sadrzaj.Length
            ctx.Response.ContentType = "application/octet-stream"
            ctx.Response.ContentLength64 = duljina
            ctx.Response.OutputStream.Write(sadrzaj, 0, sadrzaj.Length)
        End If
        Zapisi(ctx.Request.HttpMethod & " " & ime & " " & ctx.Response.StatusCode & " " & duljina)
        ctx.Response.Close()
    End Sub

    Private Sub Zapisi(ByVal tekst As String)
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        SyncLock GetType(Program)
            File.AppendAllText(Path.Combine(folder, "UpdateServer.txt"), tekst & Environment.NewLine)
        End SyncLock
        Console.WriteLine(tekst)
    End Sub

End Module
