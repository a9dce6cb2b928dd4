Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Text
Imports System.Xml

''' <summary>
''' Fiscalisation of receipts with the Croatian tax service (CIS): the protection code ZKI, the
''' signed RacunZahtjev that returns the JIR, the premises registration PoslovniProstorZahtjev and
''' the echo test. Requests follow the service's schema (namespace f73) and are signed with the
''' certificate that frmFiskalizacija stores as C:\Smart\Cert\[DEMO]OIB.pfx, unlocked with
''' myCertPwd. The address is the Param/FiskalizacijaURL setting, by default the service's own
''' production or demo address as myCertDEMO says.
''' </summary>
Module modFiskal

    Private Const NS_F73 As String = "http://www.apis-it.hr/fin/2012/types/f73"
    Private Const SOAP_AKCIJA As String = "http://e-porezna.porezna-uprava.hr/fiskalizacija/2012/services/FiskalizacijaService/"
    Private Const CIS_PRODUKCIJA As String = "https://cis.porezna-uprava.hr:8449/FiskalizacijaService"
    Private Const CIS_DEMO As String = "https://cistest.apis-it.hr:8449/FiskalizacijaServiceTest"

    ' The certificate is read again only when its file or password changes.
    Private mCert As X509Certificate2 = Nothing
    Private mCertKljuc As String = ""

    ''' <summary>
    ''' Reads the Fiskalizacija row of this OIB, MT and register. A production password makes the
    ''' production certificate current and fiscalises once Fiskalizirano is set; otherwise a demo
    ''' password makes the demo certificate current and fiscalises when Pripremljeno (send to demo)
    ''' is set. Without a row nothing is fiscalised.
    ''' </summary>
    Public Sub ProvjeriSveZaFiskalizaciju()
        Try
            Dim dt As DataTable = Tablica("Select * from Fiskalizacija where OIB=@p0 and MT=@p1 and BrKase=@p2", "" & mOIBKorisnika, CLng(Val(GetSetting(myEXEname, "Param", "MT", "1"))), CLng(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            myFiskalizirano = False
            myCertPwd = ""
            If dt.Rows.Count > 0 Then
                If Len("" & dt.Rows(0)("CertPwd")) > 0 Then
                    myCertDEMO = False
                    myCertPwd = Decrypt(dt.Rows(0)("CertPwd"))
                    myFiskalizirano = Istina(dt.Rows(0)("Fiskalizirano"))
                ElseIf Len("" & dt.Rows(0)("CertPwdDemo")) > 0 Then
                    myCertDEMO = True
                    myCertPwd = Decrypt(dt.Rows(0)("CertPwdDemo"))
                    myFiskalizirano = Istina(dt.Rows(0)("Pripremljeno"))
                End If
            End If
        Catch ex As Exception
            myFiskalizirano = False
        End Try
    End Sub

    ''' <summary>
    ''' The protection code: OIB, issue time (dd.MM.yyyy HH:mm:ss), receipt number, premises,
    ''' register and total (0.00) joined, signed RSA-SHA1 with the certificate's private key, and
    ''' the MD5 of the signature as 32 lowercase hex digits. "" when there is no usable certificate.
    ''' </summary>
    Public Function ZKI(ByVal DatumVrijeme As Date, ByVal BrojRacuna As Long, ByVal OznakaPoslovnogProstora As String, ByVal Kasa As Integer, ByVal Iznos As Decimal) As String
        Try
            Dim cert As X509Certificate2 = Certifikat()
            If IsNothing(cert) Then Return ""
            Dim medjurezultat As String = mOIBKorisnika & DatumVrijeme.ToString("dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture) & BrojRacuna & OznakaPoslovnogProstora & Kasa & Iznos.ToString("0.00", CultureInfo.InvariantCulture)
            Dim potpis() As Byte = cert.GetRSAPrivateKey().SignData(Encoding.UTF8.GetBytes(medjurezultat), HashAlgorithmName.SHA1, RSASignaturePadding.Pkcs1)
            Using md5 As MD5 = MD5.Create()
                Return BitConverter.ToString(md5.ComputeHash(potpis)).Replace("-", "").ToLower()
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends receipt ID (MPRGlava when Zakljuceni, else RacuniG) to the tax service. The answer's
    ''' JIR is stored with the ZKI; without one only the ZKI is stored, JIR stays empty and the
    ''' resend job (frmNeposlaniFiskalniRacuni) sends it later with Naknadno set. A RacuniG receipt
    ''' that the day's close has meanwhile moved is found in MPRGlava under its IDOrg.
    ''' </summary>
    Public Function FiscalRacun(ByVal ID As Long, ByVal ZastKod As String, ByVal Naknadno As Boolean, ByVal Zakljuceni As Boolean, ByVal IDOrg As String) As Boolean
        Dim Glava As String = IIf(Zakljuceni, "MPRGlava", "RacuniG")
        Dim Jir As String = ""
        Try
            Dim dtG As DataTable = Tablica("Select * from " & Glava & " where ID=@p0", ID)
            If dtG.Rows.Count = 0 And Not Zakljuceni And IsNumeric(IDOrg) Then
                Glava = "MPRGlava"
                ID = CLng(IDOrg)
                dtG = Tablica("Select * from MPRGlava where ID=@p0", ID)
            End If
            If dtG.Rows.Count = 0 Then Return False
            Dim Placanja As String = IIf(Glava = "MPRGlava", "MPRPlacanja", "RacuniP")
            Dim Porezi As String = IIf(Glava = "MPRGlava", "MPRPorezi", "RacuniPorezi")
            Dim g As DataRow = dtG.Rows(0)
            Dim USustPdv As Boolean = Istina(g("USusPDV"))

            Dim doc As XmlDocument = NoviZahtjev("RacunZahtjev")
            Dim r As XmlElement = Element(doc.DocumentElement, "Racun")
            Element(r, "Oib", mOIBKorisnika)
            Element(r, "USustPdv", IIf(USustPdv, "true", "false"))
            Element(r, "DatVrijeme", CDate(Format(g("DatumRacuna"), "yyyy-MM-dd") & " " & g("Sat")).ToString("dd.MM.yyyy'T'HH:mm:ss", CultureInfo.InvariantCulture))
            Element(r, "OznSlijed", OznakaSlijednostiType.N.ToString)
            Dim br As XmlElement = Element(r, "BrRac")
            Element(br, "BrOznRac", CLng(g("BrRacuna")).ToString)
            Element(br, "OznPosPr", FiskMTOznaka(CLng(g("MT"))))
            Element(br, "OznNapUr", CLng(g("Kasa")).ToString)
            ' VrstaPoreza 0 is VAT (Pdv), 1 the consumption tax (Pnp), summed per rate.
            For VrstaPoreza As Integer = 0 To 1
                Dim dtP As DataTable = Tablica("Select Stopa, SUM(Osnovica) as Osnovica, SUM(IznosPoreza) as IznosPoreza from " & Porezi & " where ID=@p0 and VrstaPoreza=@p1 group by Stopa order by Stopa", ID, VrstaPoreza)
                If dtP.Rows.Count > 0 And (USustPdv Or VrstaPoreza = 1) Then
                    Dim pdv As XmlElement = Element(r, IIf(VrstaPoreza = 0, "Pdv", "Pnp"))
                    For Each p As DataRow In dtP.Rows
                        Dim porez As XmlElement = Element(pdv, "Porez")
                        Element(porez, "Stopa", Decimalno(p("Stopa")))
                        Element(porez, "Osnovica", Decimalno(p("Osnovica")))
                        Element(porez, "Iznos", Decimalno(p("IznosPoreza")))
                    Next
                End If
            Next
            Dim dtU As DataTable = Tablica("Select VrstePlacanja.Vrsta, SUM(" & Placanja & ".Iznos) as Iznos from " & Placanja & " inner join VrstePlacanja on " & Placanja & ".IDPlacanja = VrstePlacanja.ID where " & Placanja & ".ID=@p0 group by VrstePlacanja.Vrsta", ID)
            Dim Ukupno As Decimal = 0
            For Each u As DataRow In dtU.Rows
                Ukupno += CDec(u("Iznos"))
            Next
            If USustPdv And Istina(g("BezPoreza")) Then Element(r, "IznosOslobPdv", Decimalno(Ukupno))
            Element(r, "IznosUkupno", Decimalno(Ukupno))
            ' One payment kind: Vrsta 0 cash, 1 card, 3 transfer; several kinds or any other: other.
            Dim Nacin As NacinPlacanjaType = NacinPlacanjaType.O
            If dtU.Rows.Count = 1 Then
                Select Case CInt(dtU.Rows(0)("Vrsta"))
                    Case 0 : Nacin = NacinPlacanjaType.G
                    Case 1 : Nacin = NacinPlacanjaType.K
                    Case 3 : Nacin = NacinPlacanjaType.T
                End Select
            End If
            Element(r, "NacinPlac", Nacin.ToString)
            Dim dtO As DataTable = Tablica("Select OIB from Operateri where ID=@p0", g("Operater"))
            ' An operator without an 11-digit OIB is reported under the taxpayer's OIB.
            Dim OibOper As String = If(dtO.Rows.Count > 0, "" & dtO.Rows(0)("OIB"), "")
            Element(r, "OibOper", If(Len(OibOper) = 11, OibOper, mOIBKorisnika))
            Element(r, "ZastKod", ZastKod)
            Element(r, "NakDost", IIf(Naknadno, "true", "false"))
            If Len("" & g("ParagonBrRacun")) > 0 Then Element(r, "ParagonBrRac", "" & g("ParagonBrRacun"))

            Dim odgovor As XmlDocument = Posalji(doc, "racuni")
            Dim jirovi As XmlNodeList = odgovor.GetElementsByTagName("Jir", NS_F73)
            If jirovi.Count > 0 And odgovor.GetElementsByTagName("Greska", NS_F73).Count = 0 Then Jir = jirovi(0).InnerText.Trim
        Catch ex As Exception
            Jir = ""
        End Try

        Try
            Dim cmd As New SqlCommand("", myConnection, mTransaction)
            cmd.CommandTimeout = 0
            If Jir <> "" Then
                cmd.CommandText = "UPDATE " & Glava & " SET ZKI=@ZKI, JIR=@JIR where ID=@ID"
                cmd.Parameters.AddWithValue("@JIR", Jir)
            Else
                cmd.CommandText = "UPDATE " & Glava & " SET ZKI=@ZKI where ID=@ID"
            End If
            cmd.Parameters.AddWithValue("@ZKI", "" & ZastKod)
            cmd.Parameters.AddWithValue("@ID", ID)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Return False
        End Try
        Return Jir <> ""
    End Function

    ''' <summary>
    ''' Registers (or with Zatvaranje closes) the business premises. The signed request is kept as
    ''' c:\Smart\poslano.xml, which the callers file under the registration's name. Returns the
    ''' service's answer, or Nothing when it has errors or does not come.
    ''' </summary>
    Public Function FiscalMT(ByVal OIB As String, ByVal OznakaPoslovnogProstora As String, ByVal Ulica As String, ByVal KucniBroj As String, ByVal KucniBrojDodatak As String, ByVal BrojPoste As String, ByVal Naselje As String, ByVal Opcina As String, ByVal RadnoVrijeme As String, ByVal DatumPocetkaPrimjene As Date, ByVal OstaliTipovi As Boolean, ByVal Zatvaranje As Boolean) As XmlDocument
        Try
            Dim doc As XmlDocument = NoviZahtjev("PoslovniProstorZahtjev")
            Dim pp As XmlElement = Element(doc.DocumentElement, "PoslovniProstor")
            Element(pp, "Oib", OIB)
            Element(pp, "OznPoslProstora", OznakaPoslovnogProstora)
            Dim ap As XmlElement = Element(pp, "AdresniPodatak")
            ' With OstaliTipovi the address field holds the description of other premises kinds.
            If OstaliTipovi Then
                Element(ap, "OstaliTipoviPP", Ulica)
            Else
                Dim a As XmlElement = Element(ap, "Adresa")
                Dim polja() As String = {"Ulica", Ulica, "KucniBroj", KucniBroj, "KucniBrojDodatak", KucniBrojDodatak, "BrojPoste", BrojPoste, "Naselje", Naselje, "Opcina", Opcina}
                For i As Integer = 0 To polja.Length - 1 Step 2
                    If Len(Trim("" & polja(i + 1))) > 0 Then Element(a, polja(i), Trim(polja(i + 1)))
                Next
            End If
            Element(pp, "RadnoVrijeme", RadnoVrijeme)
            Element(pp, "DatumPocetkaPrimjene", DatumPocetkaPrimjene.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture))
            If Zatvaranje Then Element(pp, "OznakaZatvaranja", OznakaZatvaranjaType.Z.ToString)
            Element(pp, "SpecNamj", OIB)

            Dim odgovor As XmlDocument = Posalji(doc, "poslovniProstor")
            Try
                doc.Save("c:\Smart\poslano.xml")
            Catch ex As Exception
            End Try
            If odgovor.GetElementsByTagName("PoslovniProstorOdgovor", NS_F73).Count = 0 Or odgovor.GetElementsByTagName("Greska", NS_F73).Count > 0 Then Return Nothing
            Return odgovor
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The service's echo: True when it answers with the text it was sent. Needs no certificate.
    ''' </summary>
    Public Function SaljiEcho() As Boolean
        Try
            Dim doc As New XmlDocument()
            Dim poruka As String = "Echo " & Now.ToString("dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture)
            doc.AppendChild(doc.CreateElement("tns", "EchoRequest", NS_F73)).InnerText = poruka
            Dim odgovor As XmlDocument = Posalji(doc, "echo")
            Dim echo As XmlNodeList = odgovor.GetElementsByTagName("EchoResponse", NS_F73)
            Return echo.Count > 0 AndAlso echo(0).InnerText = poruka
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function Certifikat() As X509Certificate2
        Dim putanja As String = "C:\Smart\Cert\" & IIf(myCertDEMO, "DEMO", "") & mOIBKorisnika & ".pfx"
        If Len(myCertPwd) = 0 Or Not File.Exists(putanja) Then Return Nothing
        Dim kljuc As String = putanja & vbTab & File.GetLastWriteTimeUtc(putanja).Ticks & vbTab & myCertPwd
        If mCertKljuc <> kljuc Then
            mCert = New X509Certificate2(putanja, myCertPwd, X509KeyStorageFlags.MachineKeySet)
            mCertKljuc = kljuc
        End If
        Return mCert
    End Function

    Private Function NoviZahtjev(ByVal Naziv As String) As XmlDocument
        Dim doc As New XmlDocument()
        doc.PreserveWhitespace = True
        Dim korijen As XmlElement = doc.CreateElement("tns", Naziv, NS_F73)
        korijen.SetAttribute("Id", Naziv)
        doc.AppendChild(korijen)
        Dim z As XmlElement = Element(korijen, "Zaglavlje")
        Element(z, "IdPoruke", Guid.NewGuid().ToString())
        Element(z, "DatumVrijeme", Now.ToString("dd.MM.yyyy'T'HH:mm:ss", CultureInfo.InvariantCulture))
        Return doc
    End Function

    Private Function Element(ByVal Roditelj As XmlElement, ByVal Naziv As String, Optional ByVal Vrijednost As String = Nothing) As XmlElement
        Dim e As XmlElement = Roditelj.OwnerDocument.CreateElement("tns", Naziv, NS_F73)
        If Not IsNothing(Vrijednost) Then e.InnerText = Vrijednost
        Roditelj.AppendChild(e)
        Return e
    End Function

    ''' <summary>
    ''' Signs a request (enveloped XML-DSig over its Id, exclusive c14n, RSA-SHA1, the certificate
    ''' and its issuer/serial in KeyInfo), except the unsigned echo, and sends it in a SOAP envelope.
    ''' A service fault's body is read like an answer.
    ''' </summary>
    Private Function Posalji(ByVal doc As XmlDocument, ByVal Akcija As String) As XmlDocument
        If Akcija <> "echo" Then
            Dim cert As X509Certificate2 = Certifikat()
            If IsNothing(cert) Then Throw New CryptographicException("Certifikat nije dostupan")
            Dim sx As New SignedXml(doc)
            sx.SigningKey = cert.GetRSAPrivateKey()
            sx.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigExcC14NTransformUrl
            sx.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA1Url
            Dim ref As New Reference("#" & doc.DocumentElement.GetAttribute("Id"))
            ref.DigestMethod = SignedXml.XmlDsigSHA1Url
            ref.AddTransform(New XmlDsigEnvelopedSignatureTransform())
            ref.AddTransform(New XmlDsigExcC14NTransform())
            sx.AddReference(ref)
            Dim x509 As New KeyInfoX509Data(cert)
            x509.AddIssuerSerial(cert.Issuer, cert.SerialNumber)
            sx.KeyInfo = New KeyInfo()
            sx.KeyInfo.AddClause(x509)
            sx.ComputeSignature()
            doc.DocumentElement.AppendChild(doc.ImportNode(sx.GetXml(), True))
        End If

        Dim soap() As Byte = New UTF8Encoding(False).GetBytes("<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/""><soapenv:Body>" & doc.DocumentElement.OuterXml & "</soapenv:Body></soapenv:Envelope>")
        Dim req As HttpWebRequest = CType(WebRequest.Create(GetSetting(myEXEname, "Param", "FiskalizacijaURL", IIf(myCertDEMO, CIS_DEMO, CIS_PRODUKCIJA))), HttpWebRequest)
        req.Method = "POST"
        req.ContentType = "text/xml; charset=utf-8"
        req.Headers.Add("SOAPAction", SOAP_AKCIJA & Akcija)
        req.Timeout = 10000
        req.ContentLength = soap.Length
        Using s As Stream = req.GetRequestStream()
            s.Write(soap, 0, soap.Length)
        End Using
        Dim odgovor As WebResponse
        Try
            odgovor = req.GetResponse()
        Catch ex As WebException When Not IsNothing(ex.Response)
            odgovor = ex.Response
        End Try
        Dim rezultat As New XmlDocument()
        Using odgovor
            rezultat.Load(odgovor.GetResponseStream())
        End Using
        Return rezultat
    End Function

    Private Function Tablica(ByVal SQL As String, ByVal ParamArray Vrijednosti() As Object) As DataTable
        Dim cmd As New SqlCommand(SQL, myConnection, mTransaction)
        For i As Integer = 0 To Vrijednosti.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, Vrijednosti(i))
        Next
        Dim dt As New DataTable
        Using rd As SqlDataReader = cmd.ExecuteReader()
            dt.Load(rd)
        End Using
        Return dt
    End Function

    Private Function Istina(ByVal Vrijednost As Object) As Boolean
        Return Not IsDBNull(Vrijednost) AndAlso CBool(Vrijednost)
    End Function

    Private Function Decimalno(ByVal Vrijednost As Object) As String
        Return CDec(Vrijednost).ToString("0.00", CultureInfo.InvariantCulture)
    End Function

End Module
