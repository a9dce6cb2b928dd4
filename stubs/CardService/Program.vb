' Stands in for the ITA-card prepaid and loyalty card service (the program's PrepaidURL), which
' can't be reached here. It answers HTTP POST {url}/GetCardInfo, /CardTrans and /CardTransAuthor
' with JSON, as the LoyCardConnector client sends them, after checking the Basic authentication
' (--user/--pass). What it keeps is in its data folder (--data), one record a line, as
' Name=Value pairs separated by ";" (the names of the reply's fields):
'   kartice.txt      the cards: CardUID, CardStatus (1 active, 2 blocked, 3 expired), CardUserFullName,
'                    CarduserAccount, CardOwnerName, CardOwnerTaxID, CardOwnerOuterID, CardAmount
'                    (balance), CardPrepaidDiscount, CardLoyaltyDiscount, CardLoyaltyEnabled,
'                    CardPoinDiscount, CardSpecialDiscount, CardSpecialDiscountDesc,
'                    CardSpecialDiscountValidFrom/To ("dd.MM.yyyy"), CardMonthSum, CardMonthBeforeSum.
'                    Cards are entered by writing this file (it is read on every request).
'   transakcije.txt  every CardTrans: its AuthorizationCode, card, TransType, amounts, balance
'                    before and after, Status A (authorised) or P (confirmed by CardTransAuthor,
'                    with OrigBillNumber and the rest of the confirmation).
' CardTrans adds an IN amount to the balance and takes an OUT amount off it (a negative OUT, a
' storno, credits the card); an OUT beyond the balance, a blocked or unknown card is refused.
' CardTransAuthor confirms an authorised transaction and refuses an unknown code.
' Usage: CardService.exe --port 12320 --data DIR --user U --pass P
'        [--program NAME [--terminal ID]]  stores this address, user, password and terminal in
'        that program's prepaid settings (Param\PrepaidURL ...) when its PrepaidURL is empty.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

Module Program

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private data As String
    Private korisnik As String = ""
    Private lozinka As String = ""

    Sub Main(ByVal args() As String)
        Dim port As Integer = 12320
        Dim program As String = "", terminal As String = "1"
        data = "CardService-data"
        For i As Integer = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : data = args(i + 1)
                Case "--user" : korisnik = args(i + 1)
                Case "--pass" : lozinka = args(i + 1)
                Case "--program" : program = args(i + 1)
                Case "--terminal" : terminal = args(i + 1)
            End Select
        Next
        Directory.CreateDirectory(data)
        Dim adresa As String = "http://127.0.0.1:" & port & "/ServiceLoyCard.svc"
        If program <> "" AndAlso GetSetting(program, "Param", "PrepaidURL", "") = "" Then
            SaveSetting(program, "Param", "PrepaidURL", adresa)
            SaveSetting(program, "Param", "PrepaidURLuser", korisnik)
            SaveSetting(program, "Param", "PrepaidURLpass", lozinka)
            If GetSetting(program, "Param", "PrepaidTerminalID", "") = "" Then SaveSetting(program, "Param", "PrepaidTerminalID", terminal)
        End If

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("CardService: " & adresa & " (data " & Path.GetFullPath(data) & ")")
        Do
            Dim ctx = listener.GetContext()
            Try
                Odgovori(ctx)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.ToString())
                Try
                    ctx.Response.StatusCode = 500
                    ctx.Response.Close()
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Sub Odgovori(ctx As HttpListenerContext)
        Dim operacija As String = ctx.Request.Url.AbsolutePath.TrimEnd("/"c)
        operacija = operacija.Substring(operacija.LastIndexOf("/"c) + 1)
        Dim ocekivano As String = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(korisnik & ":" & lozinka))
        If ctx.Request.HttpMethod <> "POST" OrElse ctx.Request.Headers("Authorization") <> ocekivano Then
            Console.WriteLine(operacija & ": not authorised")
            ctx.Response.StatusCode = 401
            ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""ServiceLoyCard""")
            ctx.Response.Close()
            Return
        End If
        Dim tijelo As String
        Using sr As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            tijelo = sr.ReadToEnd()
        End Using
        Dim js As New JavaScriptSerializer()
        Dim req = js.Deserialize(Of Dictionary(Of String, Object))(tijelo)
        Dim odg As Dictionary(Of String, Object)
        SyncLock GetType(Program)
            Select Case operacija
                Case "GetCardInfo" : odg = GetCardInfo(req)
                Case "CardTrans" : odg = CardTrans(req)
                Case "CardTransAuthor" : odg = CardTransAuthor(req)
                Case Else
                    ctx.Response.StatusCode = 404
                    ctx.Response.Close()
                    Return
            End Select
        End SyncLock
        Console.WriteLine(operacija & " " & tijelo & " -> " & odg("RespStatus") & "/" & odg("RespMsg"))
        Dim izlaz = Encoding.UTF8.GetBytes(js.Serialize(odg))
        ctx.Response.ContentType = "application/json; charset=utf-8"
        ctx.Response.ContentLength64 = izlaz.Length
        ctx.Response.OutputStream.Write(izlaz, 0, izlaz.Length)
        ctx.Response.Close()
    End Sub

    ' ---- what it keeps ----

    Private Function Citaj(datoteka As String) As List(Of Dictionary(Of String, String))
        Dim l As New List(Of Dictionary(Of String, String))
        Dim p = Path.Combine(data, datoteka)
        If Not File.Exists(p) Then Return l
        For Each linija In File.ReadAllLines(p, Encoding.UTF8)
            If linija.Trim() = "" OrElse linija.StartsWith("#") Then Continue For
            Dim z As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each par In linija.Split(";"c)
                Dim i = par.IndexOf("="c)
                If i > 0 Then z(par.Substring(0, i).Trim()) = par.Substring(i + 1)
            Next
            l.Add(z)
        Next
        Return l
    End Function

    Private Sub Pisi(datoteka As String, zapisi As List(Of Dictionary(Of String, String)))
        File.WriteAllLines(Path.Combine(data, datoteka), zapisi.Select(Function(z) String.Join(";", z.Select(Function(kv) kv.Key & "=" & kv.Value))), New UTF8Encoding(False))
    End Sub

    Private Function Broj(z As Dictionary(Of String, String), polje As String) As Decimal
        Dim v As String = Nothing
        If z.TryGetValue(polje, v) AndAlso v.Trim() <> "" Then Return Decimal.Parse(v.Replace(",", "."), NumberStyles.Number, Inv)
        Return 0D
    End Function

    Private Function Tekst(z As Dictionary(Of String, String), polje As String, Optional zadano As String = "") As String
        Dim v As String = Nothing
        If z.TryGetValue(polje, v) Then Return v
        Return zadano
    End Function

    Private Function Iznos(req As Dictionary(Of String, Object), polje As String) As Decimal
        If Not req.ContainsKey(polje) OrElse req(polje) Is Nothing Then Return 0D
        Return Convert.ToDecimal(req(polje), Inv)
    End Function

    Private Function Polje(req As Dictionary(Of String, Object), ime As String) As String
        If Not req.ContainsKey(ime) OrElse req(ime) Is Nothing Then Return ""
        If TypeOf req(ime) Is Date Then Return CDate(req(ime)).ToLocalTime().ToString("yyyy-MM-dd HH:mm:ss", Inv)
        Return Convert.ToString(req(ime), Inv)
    End Function

    Private Function D(v As Decimal) As String
        Return v.ToString("0.00##", Inv)
    End Function

    ' ---- the replies ----

    ''' <summary>The card's fields as the service gives them (CardInfoResp); an unknown card has status 4.</summary>
    Private Function Podaci(kartica As Dictionary(Of String, String), uid As String) As Dictionary(Of String, Object)
        Dim danas = Date.Today.ToString("dd.MM.yyyy", Inv)
        Dim o As New Dictionary(Of String, Object)
        If kartica Is Nothing Then
            o("RespStatus") = "0" : o("RespMsg") = "Kartica ne postoji u sustavu !"
            o("CardUID") = uid : o("CardStatus") = "4"
            o("CardSpecialDiscountValidFrom") = danas : o("CardSpecialDiscountValidTo") = danas
            Return o
        End If
        Dim status = Tekst(kartica, "CardStatus", "1")
        o("RespStatus") = "1" : o("RespMsg") = "OK"
        For Each p In {"CardOwnerName", "CardOwnerOuterID", "CardOwnerTaxID", "CardUserFullName", "CarduserAccount", "CardSpecialDiscountDesc"}
            o(p) = Tekst(kartica, p)
        Next
        o("CardUID") = Tekst(kartica, "CardUID") : o("CardStatus") = status
        For Each p In {"CardAmount", "CardPrepaidDiscount", "CardLoyaltyDiscount", "CardPoinDiscount", "CardSpecialDiscount", "CardMonthSum", "CardMonthBeforeSum"}
            o(p) = Broj(kartica, p)
        Next
        o("CardLoyaltyEnabled") = CInt(Broj(kartica, "CardLoyaltyEnabled"))
        o("CardSpecialDiscountValidFrom") = Tekst(kartica, "CardSpecialDiscountValidFrom", danas)
        o("CardSpecialDiscountValidTo") = Tekst(kartica, "CardSpecialDiscountValidTo", danas)
        Return o
    End Function

    Private Function NadjiKarticu(kartice As List(Of Dictionary(Of String, String)), uid As String) As Dictionary(Of String, String)
        Return kartice.FirstOrDefault(Function(k) String.Equals(Tekst(k, "CardUID"), uid, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>A new month moves the month's sum to the month before.</summary>
    Private Sub Mjesec(kartica As Dictionary(Of String, String))
        Dim sada = Date.Today.ToString("yyyy-MM", Inv)
        Dim bio = Tekst(kartica, "Mjesec", sada)
        If bio <> sada Then
            kartica("CardMonthBeforeSum") = If(bio = Date.Today.AddMonths(-1).ToString("yyyy-MM", Inv), D(Broj(kartica, "CardMonthSum")), "0")
            kartica("CardMonthSum") = "0"
        End If
        kartica("Mjesec") = sada
    End Sub

    Private Function GetCardInfo(req As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim kartice = Citaj("kartice.txt")
        Dim kartica = NadjiKarticu(kartice, Polje(req, "CardUID"))
        If kartica IsNot Nothing Then
            Mjesec(kartica)
            Pisi("kartice.txt", kartice)
        End If
        Return Podaci(kartica, Polje(req, "CardUID"))
    End Function

    Private Function CardTrans(req As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim kartice = Citaj("kartice.txt")
        Dim uid = Polje(req, "CardUID")
        Dim kartica = NadjiKarticu(kartice, uid)
        Dim o = Podaci(kartica, uid)
        o("CardAmountBefore") = 0D : o("CardAmountFuture") = 0D : o("CardAmountDiscount") = 0D : o("CardMonthSumFuture") = 0D : o("AuthorizationCode") = ""
        If kartica Is Nothing Then Return o
        Mjesec(kartica)
        Dim prije = Broj(kartica, "CardAmount")
        o("CardAmountBefore") = prije : o("CardAmountFuture") = prije : o("CardMonthSumFuture") = Broj(kartica, "CardMonthSum")
        If o("CardStatus") <> "1" Then
            o("RespStatus") = "0" : o("RespMsg") = "Kartica nije aktivna (status " & o("CardStatus") & ")"
            Return o
        End If
        Dim vrsta = Polje(req, "TransType").ToUpperInvariant()
        Dim placanje = Iznos(req, "cardPaymentAmount"), racun = Iznos(req, "OrigBillAmount")
        If vrsta <> "IN" AndAlso vrsta <> "OUT" Then
            o("RespStatus") = "0" : o("RespMsg") = "Nepoznata vrsta transakcije " & vrsta
            Return o
        End If
        Dim poslije = If(vrsta = "IN", prije + placanje, prije - placanje)
        If poslije < 0 Then
            o("RespStatus") = "0" : o("RespMsg") = "Nema dovoljno sredstava na kartici"
            Return o
        End If
        Dim mjesecno = Broj(kartica, "CardMonthSum") + If(vrsta = "OUT", racun, 0D)
        Dim popust = 100D - 100D * (1 - Broj(kartica, "CardPrepaidDiscount") / 100) * (1 - Broj(kartica, "CardLoyaltyDiscount") / 100) * (1 - Broj(kartica, "CardSpecialDiscount") / 100)
        Dim transakcije = Citaj("transakcije.txt")
        Dim kod = (transakcije.Count + 1).ToString("000000", Inv) & Math.Abs(Polje(req, "ReqGUID").GetHashCode() Mod 1000).ToString("000", Inv)
        kartica("CardAmount") = D(poslije)
        kartica("CardMonthSum") = D(mjesecno)
        Pisi("kartice.txt", kartice)
        transakcije.Add(New Dictionary(Of String, String) From {
            {"AuthorizationCode", kod}, {"CardUID", Tekst(kartica, "CardUID")}, {"TransType", vrsta}, {"cardPaymentAmount", D(placanje)},
            {"OrigBillAmount", D(racun)}, {"OrigBillTerminal", Polje(req, "OrigBillTerminal")}, {"OIB", Polje(req, "OIB")},
            {"ReqGUID", Polje(req, "ReqGUID")}, {"ReqDate", Polje(req, "ReqDate")}, {"CardAmountBefore", D(prije)}, {"CardAmountFuture", D(poslije)},
            {"Status", "A"}})
        Pisi("transakcije.txt", transakcije)
        o("CardAmount") = poslije
        o("CardAmountFuture") = poslije
        o("CardMonthSumFuture") = mjesecno
        o("CardAmountDiscount") = If(vrsta = "OUT", Math.Round(racun * popust / 100, 2), 0D)
        o("AuthorizationCode") = kod
        Return o
    End Function

    Private Function CardTransAuthor(req As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim transakcije = Citaj("transakcije.txt")
        Dim kod = Polje(req, "AuthorizationCode")
        Dim t = transakcije.FirstOrDefault(Function(x) Tekst(x, "AuthorizationCode") = kod AndAlso String.Equals(Tekst(x, "CardUID"), Polje(req, "CardUID"), StringComparison.OrdinalIgnoreCase))
        If t Is Nothing Then
            Return New Dictionary(Of String, Object) From {{"RespStatus", "0"}, {"RespMsg", "Nepoznata autorizacija " & kod}}
        End If
        t("Status") = "P"
        For Each p In {"OrigBillNumber", "OrigBillIdent", "OrigBillPerson", "AuthorizationDate", "AuthorizationGUID"}
            t(p) = Polje(req, p)
        Next
        For Each p In {"OrigBillAmount", "OrigBillDiscount", "OrigBillPrepaidDiscount", "OrigBillLoyaltyDiscount", "OrigBillSpecialDiscount"}
            t("Potvrda" & p) = D(Iznos(req, p))
        Next
        Pisi("transakcije.txt", transakcije)
        Return New Dictionary(Of String, Object) From {{"RespStatus", "1"}, {"RespMsg", "OK"}}
    End Function

End Module
