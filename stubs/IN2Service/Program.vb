' Stands in for the IN2 POSNET web service (the ERP's till service at http://localhost:4321/POSNETWS),
' which can't be had here. The program's client (stubs/IN2_connector) posts one XML request to
' <address>/<operation>. The ERP's master data are kept in IN2.xml of the data folder (--dir):
'   <IN2><Operater Sifra="1" Ime="Ana" Lozinka="1"/>
'        <Artikl Sifra="A1" Naziv="Kava" Porez="25"/>
'        <Cijena Sifra="A1" MT="1" Kasa="1" MPC="1.50"/></IN2>
' DohvatiOperatere answers <Operateri> with the operators, UcitajArtikle <Artikli> with the
' articles, UcitajCjenik <Cjenik> with the prices of the MT and till it is sent. PosaljiRN keeps
' the receipt (IN2_RN_<MT>_<Kasa>_<ID>.xml and a line in IN2.txt of the spool folder, SMARTPOS_SPOOL)
' and answers 200 with the number of items and the total it read; ZakljuciBlagajnu is kept as a line.
' A receipt without items is answered 400.
' Usage: IN2Service.exe [--port 4321] [--dir DIR]
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Module Program

    Private mapa As String = "."

    Sub Main(ByVal args() As String)
        Dim port As Integer = 4321
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--dir" Then mapa = args(i + 1)
        Next
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & port & "/POSNETWS/")
        l.Start()
        Console.WriteLine("IN2Service: http://127.0.0.1:" & port & "/POSNETWS")
        Do
            Dim c = l.GetContext()
            Dim status = 200, odgovor As String
            Try
                Dim zahtjev As XElement
                Using r As New StreamReader(c.Request.InputStream, Encoding.UTF8)
                    zahtjev = XElement.Parse(r.ReadToEnd())
                End Using
                odgovor = Obradi(c.Request.Url.Segments.Last(), zahtjev, status)
            Catch ex As Exception
                status = 500 : odgovor = "<Greska>" & SecurityElement(ex.Message) & "</Greska>"
            End Try
            Console.WriteLine(c.Request.Url.AbsolutePath & " " & status)
            Dim b = Encoding.UTF8.GetBytes(odgovor)
            c.Response.StatusCode = status
            c.Response.ContentType = "text/xml; charset=utf-8"
            c.Response.OutputStream.Write(b, 0, b.Length)
            c.Response.Close()
        Loop
    End Sub

    Private Function SecurityElement(s As String) As String
        Return New XText(s).ToString()
    End Function

    Private Function Podaci() As XElement
        Dim f = Path.Combine(mapa, "IN2.xml")
        Return If(File.Exists(f), XElement.Load(f), New XElement("IN2"))
    End Function

    Private Function Spool() As String
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Function Obradi(operacija As String, z As XElement, ByRef status As Integer) As String
        Select Case operacija
            Case "DohvatiOperatere"
                Return New XElement("Operateri", Podaci().Elements("Operater")).ToString()
            Case "UcitajArtikle"
                Return New XElement("Artikli", Podaci().Elements("Artikl")).ToString()
            Case "UcitajCjenik"
                Dim mt = CStr(z.Element("MT")), kasa = CStr(z.Element("Kasa"))
                Return New XElement("Cjenik", Podaci().Elements("Cijena").Where(Function(c) CStr(c.Attribute("MT")) = mt AndAlso CStr(c.Attribute("Kasa")) = kasa)).ToString()
            Case "PosaljiRN"
                Dim mt = CStr(z.Element("MT")), kasa = CStr(z.Element("Kasa")), id = CStr(z.Element("ID"))
                Dim stavke = z.Descendants("Stavke").ToList()
                If stavke.Count = 0 Then status = 400 : Return "<PosaljiRNResult>Račun bez stavki</PosaljiRNResult>"
                Dim inv = CultureInfo.InvariantCulture
                Dim ukupno = stavke.Sum(Function(s) Decimal.Parse(If(CStr(s.Element("Kolicina")), "0"), inv) * Decimal.Parse(If(CStr(s.Element("MPC")), "0"), inv))
                z.Save(Path.Combine(Spool(), "IN2_RN_" & mt & "_" & kasa & "_" & id & ".xml"))
                Dim red = "PosaljiRN MT " & mt & " Kasa " & kasa & " ID " & id & " stavki " & stavke.Count & " ukupno " & ukupno.ToString("0.00", inv)
                File.AppendAllLines(Path.Combine(Spool(), "IN2.txt"), {red})
                Return "<PosaljiRNResult>" & SecurityElement(red) & "</PosaljiRNResult>"
            Case "ZakljuciBlagajnu"
                File.AppendAllLines(Path.Combine(Spool(), "IN2.txt"), {"ZakljuciBlagajnu " & CStr(z.Element("BrojZakljucka"))})
                Return "<ZakljuciBlagajnuResult>OK</ZakljuciBlagajnuResult>"
        End Select
        status = 404
        Return "<Greska>Nepoznata operacija " & SecurityElement(operacija) & "</Greska>"
    End Function

End Module
