' Stands in for the lunch-orders web service (the web shop whose orders the till bills), which
' can't be had here. The program (modLunch, Lunch_Posalji_Podatke_O_Prodanom_Menu) POSTs the menus
' of each paid receipt as JSON {"OrderItems":[{"SmartOfficeId":id,"Amount":n},...]} to the URL of
' its app option 239. Each order is kept as one line in Lunch.txt of the spool folder (SMARTPOS_SPOOL,
' default <temp>/SmartPOS-spool): its number, the path, the items "id x n" and the total amount;
' the answer (201) names the order's number. A body without items is answered 400 and not kept.
' Usage: LunchService.exe [--port 8080]   (listens on http://127.0.0.1:port/, any path)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = 8080
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
        Next
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & port & "/")
        l.Start()
        Console.WriteLine("LunchService: http://127.0.0.1:" & port & "/")
        Dim broj As Integer = 0
        Do
            Dim c = l.GetContext()
            Dim status = 201, odgovor As String
            Try
                Dim tijelo As String
                Using r As New StreamReader(c.Request.InputStream, Encoding.UTF8)
                    tijelo = r.ReadToEnd()
                End Using
                Dim narudzba = New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(tijelo)
                Dim stavke = If(narudzba IsNot Nothing AndAlso narudzba.ContainsKey("OrderItems"), CType(narudzba("OrderItems"), ArrayList), New ArrayList)
                If c.Request.HttpMethod <> "POST" OrElse stavke.Count = 0 Then
                    status = 400 : odgovor = "{""Error"":""No order items""}"
                Else
                    broj += 1
                    Dim opis = stavke.Cast(Of Dictionary(Of String, Object)).Select(Function(s) s("SmartOfficeId") & " x " & s("Amount")).ToArray()
                    Dim ukupno = stavke.Cast(Of Dictionary(Of String, Object)).Sum(Function(s) CInt(s("Amount")))
                    File.AppendAllLines(Path.Combine(folder, "Lunch.txt"), {"Order " & broj & " " & c.Request.Url.AbsolutePath & " " & String.Join(", ", opis) & " amount " & ukupno})
                    odgovor = "{""OrderId"":" & broj & "}"
                End If
            Catch ex As Exception
                status = 400 : odgovor = "{""Error"":""" & ex.Message.Replace("""", "'") & """}"
            End Try
            Console.WriteLine(c.Request.HttpMethod & " " & c.Request.Url.AbsolutePath & " " & status)
            Dim b = Encoding.UTF8.GetBytes(odgovor)
            c.Response.StatusCode = status
            c.Response.ContentType = "application/json; charset=utf-8"
            c.Response.OutputStream.Write(b, 0, b.Length)
            c.Response.Close()
        Loop
    End Sub

End Module
