' Stands in for the receipt advert service (the program's OneKlik client, BelbeBex/modADCent.vb,
' over RestSharp; its addresses are the program's settings ADCent_URL_AD and ADCent_URL_Image),
' which can't be had here. A plain stand-in: the ad is the picture placed in its folder (--dir;
' the first .png/.bmp/.jpg/.gif by name; campaign = its file name, campaign id = its place in the
' folder, guid = a hash of name and size).
'   POST .../requestAd  {"LicenceId":..,"ReceiptNumber":"..","ReceiptTotal":..,"ImageWidth":..}
'        -> {"Guid":"..","ImageType":"png","CampaignId":n,"CampaignName":"..","LicenceId":..,"ImageWidth":w}
'           (the form the client splits on commas and colons, ImageWidth last); 404 with no ad.
'   POST .../download   {"Guid":"..",...} -> the picture's bytes; 404 for an unknown guid.
' Each request is kept, one line each, in Ads.txt of the spool folder (SMARTPOS_SPOOL).
' Usage: AdService.exe [--port 8090] [--dir DIR]   (listens on http://127.0.0.1:port/, any path)
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web.Script.Serialization

Module Program

    Private mapa As String = "."

    Sub Main(ByVal args() As String)
        Dim port As Integer = 8090
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--dir" Then mapa = args(i + 1)
        Next
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & port & "/")
        l.Start()
        Console.WriteLine("AdService: http://127.0.0.1:" & port & "/")
        Do
            Dim c = l.GetContext()
            Dim status = 200, odgovor As Byte(), tip = "application/json"
            Dim zapis As String
            Try
                Dim tijelo As String
                Using r As New StreamReader(c.Request.InputStream, Encoding.UTF8)
                    tijelo = r.ReadToEnd()
                End Using
                Dim z = New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(tijelo)
                Dim slike = Directory.GetFiles(mapa).Where(Function(f) {".png", ".bmp", ".jpg", ".gif"}.Contains(Path.GetExtension(f).ToLower())).OrderBy(Function(f) f).ToList()
                If c.Request.Url.AbsolutePath.EndsWith("requestAd") Then
                    zapis = "requestAd licence " & z("LicenceId") & " receipt " & z("ReceiptNumber") & " total " & z("ReceiptTotal") & " width " & z("ImageWidth")
                    If slike.Count = 0 Then
                        status = 404 : odgovor = Encoding.UTF8.GetBytes("{""Error"":""No ad""}")
                    Else
                        Dim s = slike(0)
                        zapis &= " -> " & Path.GetFileName(s)
                        odgovor = Encoding.UTF8.GetBytes("{""Guid"":""" & Guid(s) & """,""ImageType"":""" & Path.GetExtension(s).TrimStart("."c) & """,""CampaignId"":" & (slike.IndexOf(s) + 1) &
                                                         ",""CampaignName"":""" & Path.GetFileNameWithoutExtension(s) & """,""LicenceId"":" & z("LicenceId") & ",""ImageWidth"":" & z("ImageWidth") & "}")
                    End If
                Else
                    Dim s = slike.FirstOrDefault(Function(f) Guid(f) = CStr(z("Guid")))
                    zapis = "download " & z("Guid") & " -> " & If(s Is Nothing, "none", Path.GetFileName(s))
                    If s Is Nothing Then
                        status = 404 : odgovor = Encoding.UTF8.GetBytes("{""Error"":""Unknown ad""}")
                    Else
                        odgovor = File.ReadAllBytes(s) : tip = "image/" & Path.GetExtension(s).TrimStart("."c)
                    End If
                End If
            Catch ex As Exception
                status = 400 : odgovor = Encoding.UTF8.GetBytes("{""Error"":""bad request""}")
                zapis = c.Request.Url.AbsolutePath & " " & ex.Message
            End Try
            File.AppendAllLines(Path.Combine(folder, "Ads.txt"), {zapis & " " & status})
            Console.WriteLine(c.Request.Url.AbsolutePath & " " & status)
            c.Response.StatusCode = status
            c.Response.ContentType = tip
            c.Response.OutputStream.Write(odgovor, 0, odgovor.Length)
            c.Response.Close()
        Loop
    End Sub

    Private Function Guid(f As String) As String
        Using md5 = System.Security.Cryptography.MD5.Create()
            Return New System.Guid(md5.ComputeHash(Encoding.UTF8.GetBytes(Path.GetFileName(f) & New FileInfo(f).Length))).ToString()
        End Using
    End Function

End Module
