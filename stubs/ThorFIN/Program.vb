' Stands in for the ThorFIN accounting server, which can't be reached here. The program's client
' (GRCMidCSC.CSC, stubs/GRCMidCSC) connects over TCP, sends one request line and reads the answer;
' a posting counts as accepted when the answer starts with "OK".
' The program sends a cash-desk posting (mod_thor.vb UpisiTHORfinBlagajnu), columns padded to:
'   B_01 | MT label (10) | account (10) | date dd-MM-yyyy (10) | partner (3) | amount (last 15)
' the amount written 000000000000.00 with the till culture's decimal separator (dot or comma).
' A well-formed posting is kept and answered "OK <n> <amount>" (n: its number among the postings
' kept, amount as read); anything else is answered "ERR <reason>" and kept as refused.
' Kept in ThorFIN.txt in the spool folder (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool), one
' line per request: the request, then " -> " and the answer.
' Usage: ThorFIN.exe [--port 10000]   (the program reads Param/ThorFIN_Server, ThorFIN_ServerPort)
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program

    Private primljeno As Integer

    Sub Main(ByVal args() As String)
        Dim port As Integer = 10000
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
        Next
        Dim slusa As New TcpListener(IPAddress.Loopback, port)
        slusa.Start()
        Console.WriteLine("ThorFIN: 127.0.0.1:" & port)
        Do
            Dim klijent = slusa.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Posluzi(klijent))
        Loop
    End Sub

    Private Sub Posluzi(ByVal klijent As TcpClient)
        Using klijent
            Dim s = klijent.GetStream()
            Dim citac As New StreamReader(s, Encoding.UTF8)
            Do
                Dim linija = citac.ReadLine()
                If linija Is Nothing Then Exit Do
                Dim odgovor = Odgovori(linija)
                Dim b = Encoding.UTF8.GetBytes(odgovor & vbCrLf)
                s.Write(b, 0, b.Length)
            Loop
        End Using
    End Sub

    Private Function Odgovori(ByVal zahtjev As String) As String
        Dim odgovor As String
        Dim datum As Date, iznos As Decimal
        If Not zahtjev.StartsWith("B_01") OrElse zahtjev.Length < 52 Then
            odgovor = "ERR unknown request"
        ElseIf Not Date.TryParseExact(zahtjev.Substring(24, 10), "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, datum) Then
            odgovor = "ERR date"
        ElseIf Not Decimal.TryParse(zahtjev.Substring(zahtjev.Length - 15).Replace(",", "."), NumberStyles.AllowDecimalPoint Or NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, iznos) Then
            odgovor = "ERR amount"
        Else
            SyncLock GetType(Program)
                primljeno += 1
                odgovor = "OK " & primljeno & " " & iznos.ToString("0.00", CultureInfo.InvariantCulture)
            End SyncLock
        End If
        Zapisi(zahtjev & " -> " & odgovor)
        Return odgovor
    End Function

    Private Sub Zapisi(ByVal tekst As String)
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        SyncLock GetType(Program)
            File.AppendAllText(Path.Combine(folder, "ThorFIN.txt"), tekst & Environment.NewLine)
        End SyncLock
        Console.WriteLine(tekst)
    End Sub

End Module
