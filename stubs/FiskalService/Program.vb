' Stands in for the Croatian tax service's fiscalisation web service (CIS, FiskalizacijaService),
' which can't be reached here. It answers SOAP over HTTP on 127.0.0.1:
'   EchoRequest            -> EchoResponse with the same text
'   RacunZahtjev           -> RacunOdgovor with a new JIR, or Greske
'   PoslovniProstorZahtjev -> PoslovniProstorOdgovor, or Greske
' A request is checked against the published schema's fields (namespace .../types/f73: order,
' required elements, value patterns) and its XML signature against the certificate in its KeyInfo
' (whose subject must carry the request's OIB). Errors come back as the service's Greska codes:
' s001 schema, s004 signature, s005 OIB/certificate, s006 other.
' Usage: FiskalService.exe --port 8449 [--log folder]   (--log keeps every request and answer)
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

''' <summary>
''' Serves one request at a time from a loop over HttpListener. Obradi picks the first element of
''' the SOAP Body and answers an echo at once. For invoice and business-premises requests it runs
''' Provjeri, which checks in order the sequence Zaglavlje, payload, Signature, then Struktura
''' against Tipovi, then the signature, then the OIB in the certificate subject. The first failure
''' becomes a single Greska; otherwise an invoice gets a fresh GUID as its JIR. Any exception
''' becomes a SOAP fault with status 500, and each exchange is logged to the console and, with
''' --log, to numbered files.
''' </summary>
Module Program

    Const NS As String = "http://www.apis-it.hr/fin/2012/types/f73"
    Const SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"

    ' Element sequences of the schema's types: name, pattern ("*" = nested type of that name),
    ' occurrence ("1" required, "?" optional, "+" one or more).
    Private ReadOnly Tipovi As New Dictionary(Of String, String(,)) From {
        {"Zaglavlje", {{"IdPoruke", "[0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12}", "1"}, {"DatumVrijeme", "\d{2}\.\d{2}\.\d{4}T\d{2}:\d{2}:\d{2}", "1"}}},
        {"Racun", {{"Oib", "\d{11}", "1"}, {"USustPdv", "true|false", "1"}, {"DatVrijeme", "\d{2}\.\d{2}\.\d{4}T\d{2}:\d{2}:\d{2}", "1"},
                   {"OznSlijed", "N|P", "1"}, {"BrRac", "*", "1"}, {"Pdv", "*", "?"}, {"Pnp", "*", "?"}, {"OstaliPor", "*", "?"},
                   {"IznosOslobPdv", "-?([1-9]\d{0,14}|0)\.\d{2}", "?"}, {"IznosMarza", "-?([1-9]\d{0,14}|0)\.\d{2}", "?"},
                   {"IznosNePodlOpor", "-?([1-9]\d{0,14}|0)\.\d{2}", "?"}, {"Naknade", "*", "?"}, {"IznosUkupno", "-?([1-9]\d{0,14}|0)\.\d{2}", "1"},
                   {"NacinPlac", "G|K|C|T|O", "1"}, {"OibOper", "\d{11}", "1"}, {"ZastKod", "[a-f0-9]{32}", "1"}, {"NakDost", "true|false", "1"},
                   {"ParagonBrRac", ".{1,100}", "?"}, {"SpecNamj", ".{1,1000}", "?"}}},
        {"BrRac", {{"BrOznRac", "\d{1,20}", "1"}, {"OznPosPr", "[0-9a-zA-Z]{1,20}", "1"}, {"OznNapUr", "\d{1,20}", "1"}}},
        {"Pdv", {{"Porez", "*", "+"}}},
        {"Pnp", {{"Porez", "*", "+"}}},
        {"Porez", {{"Stopa", "-?([1-9]\d{0,2}|0)\.\d{2}", "1"}, {"Osnovica", "-?([1-9]\d{0,14}|0)\.\d{2}", "1"}, {"Iznos", "-?([1-9]\d{0,14}|0)\.\d{2}", "1"}}},
        {"OstaliPor", {{"Porez", "*", "+"}}},
        {"Naknade", {{"Naknada", "*", "+"}}},
        {"Naknada", {{"NazivN", ".{1,100}", "1"}, {"IznosN", "-?([1-9]\d{0,14}|0)\.\d{2}", "1"}}},
        {"PoslovniProstor", {{"Oib", "\d{11}", "1"}, {"OznPoslProstora", "[0-9a-zA-Z]{1,20}", "1"}, {"AdresniPodatak", "*", "1"},
                             {"RadnoVrijeme", "[\s\S]{1,1000}", "1"}, {"DatumPocetkaPrimjene", "\d{2}\.\d{2}\.\d{4}", "1"},
                             {"OznakaZatvaranja", "Z", "?"}, {"SpecNamj", ".{1,1000}", "1"}}},
        {"AdresniPodatak", {{"Adresa", "*", "?"}, {"OstaliTipoviPP", ".{1,100}", "?"}}},
        {"Adresa", {{"Ulica", ".{1,100}", "?"}, {"KucniBroj", "\d{1,4}", "?"}, {"KucniBrojDodatak", ".{1,4}", "?"},
                    {"BrojPoste", "\d{1,12}", "?"}, {"Naselje", ".{1,35}", "?"}, {"Opcina", ".{1,35}", "?"}}}}

    Private LogMapa As String = ""
    Private Brojac As Integer = 0

    Sub Main(ByVal args As String())
        Dim port As Integer = 8449
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--log" Then LogMapa = args(i + 1)
        Next
        If LogMapa <> "" Then Directory.CreateDirectory(LogMapa)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("FiskalService listening on 127.0.0.1:" & port)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim status As Integer = 200
            Dim odgovor As String
            Dim zahtjev As String
            Using sr As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                zahtjev = sr.ReadToEnd()
            End Using
            Try
                odgovor = Obradi(zahtjev)
            Catch ex As Exception
                status = 500
                odgovor = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
            End Try
            ' Answers go back over plain HTTP with no XML signature, whereas the tax service
            ' answers over HTTPS and signs its RacunOdgovor.
            odgovor = "<soap:Envelope xmlns:soap=""" & SOAP & """><soap:Body>" & odgovor & "</soap:Body></soap:Envelope>"
            Brojac += 1
            If LogMapa <> "" Then
                File.WriteAllText(Path.Combine(LogMapa, Brojac.ToString("0000") & "-zahtjev.xml"), zahtjev)
                File.WriteAllText(Path.Combine(LogMapa, Brojac.ToString("0000") & "-odgovor.xml"), odgovor)
            End If
            Console.WriteLine(Now.ToString("HH:mm:ss") & " " & status & " " & Regex.Match(odgovor, "<tns:(\w+)").Groups(1).Value & " " & Regex.Match(odgovor, "<tns:(Jir|SifraGreske)>([^<]*)").Groups(2).Value)
            Dim bajtovi() As Byte = New UTF8Encoding(False).GetBytes(odgovor)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bajtovi.Length
            ctx.Response.OutputStream.Write(bajtovi, 0, bajtovi.Length)
            ctx.Response.Close()
        Loop
    End Sub

    ''' <summary>Returns the answer element for the request in the SOAP body.</summary>
    Private Function Obradi(ByVal zahtjev As String) As String
        Dim env As New XmlDocument()
        env.PreserveWhitespace = True
        env.LoadXml(zahtjev)
        Dim tijelo As XmlNode = env.GetElementsByTagName("Body", SOAP)(0)
        Dim el As XmlElement = Nothing
        For Each n As XmlNode In tijelo.ChildNodes
            If TypeOf n Is XmlElement Then el = n : Exit For
        Next
        If IsNothing(el) OrElse el.NamespaceURI <> NS Then Throw New Exception("Nepoznat zahtjev")

        Select Case el.LocalName
            Case "EchoRequest"
                Return "<tns:EchoResponse xmlns:tns=""" & NS & """>" & System.Security.SecurityElement.Escape(el.InnerText) & "</tns:EchoResponse>"
            Case "RacunZahtjev", "PoslovniProstorZahtjev"
                Dim vrsta As String = IIf(el.LocalName = "RacunZahtjev", "Racun", "PoslovniProstor")
                Dim idPoruke As String = ""
                Dim greska As String = Provjeri(el, vrsta, idPoruke)
                Dim sb As New StringBuilder()
                sb.Append("<tns:" & vrsta & "Odgovor xmlns:tns=""" & NS & """ Id=""" & vrsta & "Odgovor"">")
                sb.Append("<tns:Zaglavlje><tns:IdPoruke>" & System.Security.SecurityElement.Escape(idPoruke) & "</tns:IdPoruke><tns:DatumVrijeme>" & Now.ToString("dd.MM.yyyy'T'HH:mm:ss") & "</tns:DatumVrijeme></tns:Zaglavlje>")
                If greska <> "" Then
                    sb.Append("<tns:Greske><tns:Greska><tns:SifraGreske>" & greska.Substring(0, 4) & "</tns:SifraGreske><tns:PorukaGreske>" & System.Security.SecurityElement.Escape(greska.Substring(5)) & "</tns:PorukaGreske></tns:Greska></tns:Greske>")
                ElseIf vrsta = "Racun" Then
                    sb.Append("<tns:Jir>" & Guid.NewGuid().ToString() & "</tns:Jir>")
                End If
                sb.Append("</tns:" & vrsta & "Odgovor>")
                Return sb.ToString()
            Case Else
                Throw New Exception("Nepoznat zahtjev " & el.LocalName)
        End Select
    End Function

    ''' <summary>"" for a good request, else "sNNN message".</summary>
    Private Function Provjeri(ByVal el As XmlElement, ByVal vrsta As String, ByRef idPoruke As String) As String
        Try
            ' The request on its own, so that its Id and the enveloped signature are resolved in it.
            Dim doc As New XmlDocument()
            doc.PreserveWhitespace = True
            doc.AppendChild(doc.ImportNode(el, True))
            Dim djeca As List(Of XmlElement) = Elementi(doc.DocumentElement)
            If djeca.Count > 0 AndAlso djeca(0).LocalName = "Zaglavlje" Then
                For Each z As XmlElement In Elementi(djeca(0))
                    If z.LocalName = "IdPoruke" Then idPoruke = z.InnerText
                Next
            End If
            If djeca.Count <> 3 OrElse djeca(0).LocalName <> "Zaglavlje" OrElse djeca(1).LocalName <> vrsta OrElse djeca(2).LocalName <> "Signature" OrElse djeca(2).NamespaceURI <> SignedXml.XmlDsigNamespaceUrl Then
                Return "s001 Poruka nije u skladu s XML shemom: ocekivano Zaglavlje, " & vrsta & ", Signature."
            End If
            Dim shema As String = Struktura(djeca(0), "Zaglavlje") & Struktura(djeca(1), vrsta)
            If shema <> "" Then Return "s001 Poruka nije u skladu s XML shemom: " & shema
            If vrsta = "PoslovniProstor" AndAlso Elementi(Elementi(djeca(1))(2)).Count <> 1 Then
                Return "s001 Poruka nije u skladu s XML shemom: AdresniPodatak sadrzi Adresa ili OstaliTipoviPP."
            End If

            Dim sx As New SignedXml(doc)
            sx.LoadXml(djeca(2))
            Dim cert As X509Certificate2 = Nothing
            For Each klauzula As Object In sx.KeyInfo
                If TypeOf klauzula Is KeyInfoX509Data AndAlso CType(klauzula, KeyInfoX509Data).Certificates.Count > 0 Then
                    cert = CType(CType(klauzula, KeyInfoX509Data).Certificates(0), X509Certificate2)
                End If
            Next
            If IsNothing(cert) Then Return "s004 Neispravan digitalni potpis: nema certifikata u KeyInfo."
            If sx.SignedInfo.References.Count <> 1 OrElse CType(sx.SignedInfo.References(0), Reference).Uri <> "#" & doc.DocumentElement.GetAttribute("Id") Then
                Return "s004 Neispravan digitalni potpis: potpis ne obuhvaca zahtjev."
            End If
            ' The certificate comes from the message itself and is checked only for the signature
            ' and for the OIB in its subject; its issuer, validity dates and revocation are never
            ' looked at, unlike the tax service, which accepts only a valid fiscalisation
            ' certificate.
            If Not sx.CheckSignature(cert, True) Then Return "s004 Neispravan digitalni potpis."
            If cert.Subject.IndexOf(Elementi(djeca(1))(0).InnerText, StringComparison.Ordinal) < 0 Then
                Return "s005 OIB iz poruke zahtjeva nije jednak OIB-u iz certifikata."
            End If
            Return ""
        Catch ex As Exception
            Return "s006 Sistemska pogreska prilikom obrade zahtjeva: " & ex.Message
        End Try
    End Function

    ''' <summary>Checks an element's children against its schema type; "" when they match.</summary>
    Private Function Struktura(ByVal el As XmlElement, ByVal tip As String) As String
        Dim pravila(,) As String = Tipovi(tip)
        Dim djeca As List(Of XmlElement) = Elementi(el)
        Dim i As Integer = 0
        For p As Integer = 0 To pravila.GetLength(0) - 1
            Dim broj As Integer = 0
            Do While i < djeca.Count AndAlso djeca(i).LocalName = pravila(p, 0) AndAlso djeca(i).NamespaceURI = NS AndAlso (broj = 0 Or pravila(p, 2) = "+")
                If pravila(p, 1) = "*" Then
                    Dim dublje As String = Struktura(djeca(i), pravila(p, 0))
                    If dublje <> "" Then Return dublje
                ElseIf Not Regex.IsMatch(djeca(i).InnerText, "^(" & pravila(p, 1) & ")$") Then
                    Return "vrijednost '" & djeca(i).InnerText & "' elementa " & pravila(p, 0) & " nije ispravna. "
                End If
                broj += 1
                i += 1
            Loop
            If broj = 0 And pravila(p, 2) <> "?" Then Return "nedostaje element " & pravila(p, 0) & " u " & tip & ". "
        Next
        If i < djeca.Count Then Return "element " & djeca(i).LocalName & " nije ocekivan u " & tip & ". "
        Return ""
    End Function

    Private Function Elementi(ByVal el As XmlElement) As List(Of XmlElement)
        Dim lista As New List(Of XmlElement)
        For Each n As XmlNode In el.ChildNodes
            If TypeOf n Is XmlElement Then lista.Add(CType(n, XmlElement))
        Next
        Return lista
    End Function

End Module
