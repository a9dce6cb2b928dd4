' Stands in for the MOL fuel-card payment web service (ASMX, SOAP 1.1, namespace http://tempuri.org/,
' at http://localhost/MolService/Service.asmx), which can't be had here. The program's client
' (stubs/MolDLL) calls Transaction, TransactionReversal and SetReceiptNumber. The service's card
' terminal reads the card: the card on its reader is kept in kartica.txt of the data folder (--dir),
' one line "PAN;means;holder;expiry" (means: the amount the card may still spend; expiry YY-MM),
' written by whoever places the card.
' Transaction approves when the card's means cover the amount (result 0, authorStatus 0, a new
' transaction id) and takes it from the means; otherwise authorStatus -33 with the message the
' program shows (no card on the reader: authorStatus -1 and cardReadErrorMessage).
' TransactionReversal gives an approved transaction's amount back to its card. SetReceiptNumber
' joins a receipt number to a transaction (result 0; 1 for a transaction it doesn't know).
' Every transaction and receipt number is kept, one line each, in Mol.txt of the spool folder
' (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool).
' Usage: MolService.exe [--port 80] [--dir DIR]
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Module Program

    Private mapa As String = "."
    Private ReadOnly tns As XNamespace = "http://tempuri.org/"
    Private ReadOnly soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture
    ' Approved transactions: id -> (PAN, amount)
    Private ReadOnly transakcije As New Dictionary(Of Integer, Tuple(Of String, Decimal))
    Private zadnji As Integer = 1000

    Sub Main(ByVal args() As String)
        Dim port As Integer = 80
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--dir" Then mapa = args(i + 1)
        Next
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & port & "/MolService/")
        l.Start()
        Console.WriteLine("MolService: http://127.0.0.1:" & port & "/MolService/Service.asmx")
        Do
            Dim c = l.GetContext()
            Dim status = 200, odgovor As XElement
            Try
                Dim tijelo As XElement
                Using r As New StreamReader(c.Request.InputStream, Encoding.UTF8)
                    tijelo = XElement.Parse(r.ReadToEnd()).Element(soap + "Body").Elements().First()
                End Using
                odgovor = Obradi(tijelo)
            Catch ex As Exception
                status = 500
                odgovor = New XElement(soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Console.WriteLine(c.Request.Url.AbsolutePath & " " & status)
            Dim b = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" &
                New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap), New XElement(soap + "Body", odgovor)).ToString(SaveOptions.DisableFormatting))
            c.Response.StatusCode = status
            c.Response.ContentType = "text/xml; charset=utf-8"
            c.Response.OutputStream.Write(b, 0, b.Length)
            c.Response.Close()
        Loop
    End Sub

    Private Sub Zapisi(red As String)
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        File.AppendAllLines(Path.Combine(folder, "Mol.txt"), {red})
    End Sub

    Private Function Polje(e As XElement, ime As String) As String
        Return If(CStr(e.Descendants(tns + ime).FirstOrDefault()), "0")
    End Function

    ''' <summary>The card on the reader (PAN, means), or Nothing.</summary>
    Private Function Kartica() As String()
        Dim f = Path.Combine(mapa, "kartica.txt")
        If Not File.Exists(f) Then Return Nothing
        Dim d = File.ReadAllText(f).Trim().Split(";"c)
        Return If(d.Length = 4, d, Nothing)
    End Function

    Private Function Odgovor(operacija As String, rezultat As Integer, status As Integer, id As Integer, poruka As String, Optional greska As String = "", Optional k As String() = Nothing) As XElement
        If k Is Nothing Then k = {"", "0", "", ""}
        Return New XElement(tns + (operacija & "Response"), New XElement(tns + (operacija & "Result"),
            New XElement(tns + "transactionResponseResult", rezultat),
            New XElement(tns + "AuthorizationDocInfo",
                New XElement(tns + "authorStatus", status), New XElement(tns + "authorMessage", poruka), New XElement(tns + "authorTransactionId", id),
                New XElement(tns + "cardReadErrorMessage", greska), New XElement(tns + "cardAuthorStatusMessage", If(status = 0, "ODOBRENO", "")),
                New XElement(tns + "cardAuthorApprovalCode", If(status = 0, id.ToString("000000"), "")),
                New XElement(tns + "cardAuthorDate", Date.Now.ToString("yyMMdd")), New XElement(tns + "cardAuthorTime", Date.Now.ToString("HHmmss")),
                New XElement(tns + "cardAuthorTerminal", "MOL1"), New XElement(tns + "cardAuthorCardIssuer", "MOL"), New XElement(tns + "cardAuthorInvoiceNumber", id),
                New XElement(tns + "cardReadTrack1", "%B" & k(0) & "^" & k(2) & "^"), New XElement(tns + "cardPAN", k(0)), New XElement(tns + "cardExpired", k(3)))))
    End Function

    Private Function Obradi(z As XElement) As XElement
        Select Case z.Name.LocalName
            Case "Transaction"
                Dim iznos = Decimal.Parse(Polje(z, "transactionAmount"), inv)
                Dim k = Kartica()
                If k Is Nothing Then Return Odgovor("Transaction", 0, -1, 0, "", "Kartica nije očitana")
                Dim sredstva = Decimal.Parse(k(1), inv)
                If iznos > sredstva Then
                    Zapisi("Transaction ecr " & Polje(z, "ecrId") & " " & k(0) & " " & iznos.ToString("0.00", inv) & " ODBIJENO")
                    Return Odgovor("Transaction", 0, -33, 0, "Nedovoljno sredstava na kartici (raspoloživo " & sredstva.ToString("0.00", inv) & ")", k:=k)
                End If
                zadnji += 1
                transakcije(zadnji) = Tuple.Create(k(0), iznos)
                File.WriteAllText(Path.Combine(mapa, "kartica.txt"), String.Join(";", k(0), (sredstva - iznos).ToString("0.00", inv), k(2), k(3)))
                Zapisi("Transaction " & zadnji & " ecr " & Polje(z, "ecrId") & " " & k(0) & " " & iznos.ToString("0.00", inv) & " stavki " & z.Descendants(tns + "TransactionItem").Count())
                Return Odgovor("Transaction", 0, 0, zadnji, "", k:=k)
            Case "TransactionReversal"
                Dim id = CInt(Polje(z, "transactionId"))
                If Not transakcije.ContainsKey(id) Then Return Odgovor("TransactionReversal", 0, -33, 0, "Transakcija " & id & " ne postoji")
                Dim t = transakcije(id)
                transakcije.Remove(id)
                Dim k = Kartica()
                If k IsNot Nothing AndAlso k(0) = t.Item1 Then File.WriteAllText(Path.Combine(mapa, "kartica.txt"), String.Join(";", k(0), (Decimal.Parse(k(1), inv) + t.Item2).ToString("0.00", inv), k(2), k(3)))
                zadnji += 1
                Zapisi("TransactionReversal " & zadnji & " of " & id & " " & t.Item1 & " " & t.Item2.ToString("0.00", inv) & " rn " & Polje(z, "reversalTransactionNumber"))
                Return Odgovor("TransactionReversal", 0, 0, zadnji, "", k:=If(k, {t.Item1, "0", "", ""}))
            Case "SetReceiptNumber"
                Dim id = CInt(Polje(z, "transactionId"))
                Dim poznata = id > 1000 AndAlso id <= zadnji
                Zapisi("SetReceiptNumber " & id & " rn " & Polje(z, "receiptNumber") & If(poznata, "", " NEPOZNATA"))
                Return New XElement(tns + "SetReceiptNumberResponse", New XElement(tns + "SetReceiptNumberResult",
                    New XElement(tns + "setReceiptNumberResponseResult", If(poznata, 0, 1))))
        End Select
        Throw New InvalidOperationException("Nepoznata operacija " & z.Name.LocalName)
    End Function

End Module
