' Sends prepaid and loyalty card requests to the card web service through LoyCardConn and turns
' the answers into DataTable rows for the till. PrepaidNorletix handles a top-up or payment
' (message type 0 or 1) and a balance query (type 2), always with the same fixed set of columns so
' callers can read the same names whatever the outcome. PrepaidSpicaPotvrda later confirms a
' transaction with the AuthCode that PrepaidNorletix returned, adding the bill number, ZKI,
' cashier and discounts. Both read the service address, terminal and credentials from GetSetting
' under myEXEname, and log each request and answer as XML in the ita_log folder. The cashier's
' special-discount choice from a balance query is kept in _ukljuciti_poseban_popust and read again
' by a later payment call.
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.IO
Imports LoyCardDataModel.LoyCardDataModel
Imports LoyCardConnector.LoyCardConnector
Imports Tring.Fiscal.Driver.FiskalTeh

Module modPrepaidLoyalty

    ''' <summary>
    ''' Returns Nothing when the address or terminal ID is missing, or when any exception occurs,
    ''' including a non-numeric VrstaPoruke that CDbl rejects or a badly formed discount date.
    ''' Returns the table with no rows when the user or password is empty, when VrstaPoruke is not
    ''' 0, 1 or 2, or when a balance query gets no answer. In every other case the table has exactly
    ''' one row.
    ''' </summary>
    Public Function PrepaidNorletix(BrojKartice As String, VrstaPoruke As String, Djelatnik As String, mIznosUplate As Decimal,
                                   ZKI As String, JIR As String, ByVal provjera_prije_naplate As Boolean, ByVal iznos_racuna As Decimal) As DataTable

        Dim dt As DataTable
        Dim row As DataRow

        ' The folder is created here and not in PrepaidSpicaPotvrda, which writes its logs to the
        ' same folder, so a confirmation relies on this method having run at least once first.
        If Not IO.Directory.Exists("C:\smart\ita_log\") Then IO.Directory.CreateDirectory("C:\smart\ita_log\")

        ' The schema is built before the Try, so the empty table returned when credentials are
        ' missing still has every column.
        dt = New DataTable
        Dim dtImePartnera As DataColumn = New DataColumn("ImeTvrtke", GetType(System.String))
        Dim dtImeOsobe As DataColumn = New DataColumn("ImeOsobe", GetType(System.String))
        Dim dtPrezimeOsobe As DataColumn = New DataColumn("PrezimeOsobe", GetType(System.String))
        Dim dtBrojKartice As DataColumn = New DataColumn("BrojKartice", GetType(System.String))
        Dim dtpopustPrepaid As DataColumn = New DataColumn("PopustPrepaid", GetType(System.Decimal))
        Dim dtPopustLoyality As DataColumn = New DataColumn("PopustLoyality", GetType(System.Decimal))
        Dim dtPopustSpecial As DataColumn = New DataColumn("PopustSpecial", GetType(System.Decimal))
        Dim dtPopustPoint As DataColumn = New DataColumn("PopustPoint", GetType(System.Decimal))
        Dim dtPopustAmount As DataColumn = New DataColumn("PopustAmount", GetType(System.Decimal))
        Dim dtPopustUK As DataColumn = New DataColumn("PopustUK", GetType(System.Decimal))
        Dim dtSpecijalniPopustOd As DataColumn = New DataColumn("SpecPopustOd", GetType(System.DateTime))
        Dim dtSpecijalniPopustDo As DataColumn = New DataColumn("SpecPopustDo", GetType(System.DateTime))
        Dim dtSpecijalniPopustOpis As DataColumn = New DataColumn("SpecPopustText", GetType(System.String))
        Dim dtSaldoOld As DataColumn = New DataColumn("SaldoOld", GetType(System.Decimal))
        Dim dtSaldoNow As DataColumn = New DataColumn("SaldoNow", GetType(System.Decimal))
        Dim dtStatus As DataColumn = New DataColumn("Status", GetType(System.String))
        Dim dtPoruka As DataColumn = New DataColumn("Poruka", GetType(System.String))
        Dim dtIDPartner As DataColumn = New DataColumn("IDPartnera", GetType(System.String))
        Dim dtPravniSub As DataColumn = New DataColumn("PravniSub", GetType(System.Int32))
        Dim dtAuthCode As DataColumn = New DataColumn("AuthCode", GetType(System.String))
        Dim dtCardLoyaltyEnabled As DataColumn = New DataColumn("CardLoyaltyEnabled", GetType(System.Int32))
        Dim dtCardMonthSum As DataColumn = New DataColumn("CardMonthSum", GetType(System.Decimal))
        Dim dtCardMonthBeforeSum As DataColumn = New DataColumn("CardMonthBeforeSum", GetType(System.Decimal))
        Dim dtOIB As DataColumn = New DataColumn("OIB", GetType(System.String))
        Dim dtCardMonthSumFuture As DataColumn = New DataColumn("CardMonthSumFuture", GetType(System.Decimal))

        dt.Columns.Add(dtImePartnera)
        dt.Columns.Add(dtImeOsobe)
        dt.Columns.Add(dtPrezimeOsobe)
        dt.Columns.Add(dtBrojKartice)
        dt.Columns.Add(dtpopustPrepaid)
        dt.Columns.Add(dtPopustLoyality)
        dt.Columns.Add(dtPopustSpecial)
        dt.Columns.Add(dtPopustPoint)
        dt.Columns.Add(dtPopustAmount)
        dt.Columns.Add(dtPopustUK)
        dt.Columns.Add(dtSpecijalniPopustOd)
        dt.Columns.Add(dtSpecijalniPopustDo)
        dt.Columns.Add(dtSpecijalniPopustOpis)
        dt.Columns.Add(dtSaldoOld)
        dt.Columns.Add(dtSaldoNow)
        dt.Columns.Add(dtStatus)
        dt.Columns.Add(dtPoruka)
        dt.Columns.Add(dtIDPartner)
        dt.Columns.Add(dtPravniSub)
        dt.Columns.Add(dtAuthCode)
        dt.Columns.Add(dtCardLoyaltyEnabled)
        dt.Columns.Add(dtCardMonthSum)
        dt.Columns.Add(dtCardMonthBeforeSum)
        dt.Columns.Add(dtOIB)
        dt.Columns.Add(dtCardMonthSumFuture)
        Try

            ' GetSetting gives an empty string for a missing value, and that is what the length
            ' tests below rely on.
            Dim PrepaidURL As String = GetSetting(myEXEname, "Param", "PrepaidURL", "")
            Dim PrepaidTerminalID As String = GetSetting(myEXEname, "Param", "PrepaidTerminalID", "")
            Dim user As String = GetSetting(myEXEname, "Param", "PrepaidURLuser", "")
            Dim pass As String = GetSetting(myEXEname, "Param", "PrepaidURLpass", "")
            ' Without an address or terminal ID nothing is built, and the caller gets Nothing
            ' instead of a table.
            If Len(PrepaidURL) = 0 Or Len(PrepaidTerminalID) = 0 Then
                Return Nothing
            End If
            ' When either credential is empty no request is sent and execution falls through to
            ' return the empty table.
            If user <> "" And pass <> "" Then
                ' Types 0 and 1 share one request type. They differ only in TransType (0 gives IN,
                ' 1 gives OUT) and in the uplata or kupnja part of the log file names.
                If CDbl(VrstaPoruke) = 0 Or CDbl(VrstaPoruke) = 1 Then
                    Dim trans_req As New CardTransReq  ' payment 
                    Dim conn As New LoyCardConn(user, pass, PrepaidURL)

                    trans_req.CardUID = BrojKartice
                    ' Against the fixed test service address a fixed OIB is sent. Every other
                    ' address sends modPCKasa.mOIBKorisnika.
                    If PrepaidURL = "https://testloyalty.itacard.eu/ServiceLoyCard.svc" Then
                        trans_req.OIB = "12345678901"
                    Else
                        trans_req.OIB = modPCKasa.mOIBKorisnika
                    End If
                    trans_req.ReqDate = Date.Now
                    ' A fresh GUID for every call keeps each request distinct to the service.
                    trans_req.ReqGUID = Guid.NewGuid.ToString()
                    trans_req.SolType = 9                        '  ovako ce se raspoznavati sto pise norletix je 9 a smartpos ovo ovako treba 
                    trans_req.cardPaymentAmount = mIznosUplate   ' mIznosUplate
                    trans_req.OrigBillTerminal = PrepaidTerminalID ' PrepaidTerminalID
                    trans_req.OrigBillAmount = iznos_racuna      'ukupan iznos racuna
                    trans_req.TransType = If(CDbl(VrstaPoruke) = 0, "IN", "OUT")

                    Dim json As String = trans_req.Serialize()

                    Dim trans_resp As New CardTransResp
                    ' If the service call throws, the Catch below returns Nothing and neither log
                    ' file is written.
                    trans_resp = conn.CardTrans(trans_req)

                    ' The file name joins the current second, uplata or kupnja, req or ans, and
                    ' the card number. Two calls for the same card within one second therefore
                    ' produce the same names.
                    trans_req.SaveToFile("C:\smart\ita_log\" & Format(Date.Now, "yyyy_MM_dd_HH_mm_ss") & IIf(CDbl(VrstaPoruke) = 0, "_uplata_req_", "_kupnja_req_") & BrojKartice.ToString() & ".xml")
                    trans_resp.SaveToFile("C:\smart\ita_log\" & Format(Date.Now, "yyyy_MM_dd_HH_mm_ss") & IIf(CDbl(VrstaPoruke) = 0, "_uplata_ans_", "_kupnja_ans_") & BrojKartice.ToString() & ".xml")
                    row = dt.NewRow()
                    ' RespStatus "1" means success. Any other value gives a row with zero
                    ' discounts and balances that still carries the service's codes and month
                    ' sums.
                    If trans_resp.RespStatus = "1" Then
                        ' If the cashier answered No during the balance query, the flag is 0 and
                        ' the special discount is dropped here as well. Yes (1) and Cancel (-1)
                        ' leave the value the service sent.
                        If mod_gg_loyalty._ukljuciti_poseban_popust = 0 Then
                            trans_resp.CardSpecialDiscount = 0
                        End If

                        ' Company name and partner ID are filled only when the owner has a tax ID.
                        ' PravniSub is 1 in exactly that case.
                        row("ImeTvrtke") = If(trans_resp.CardOwnerTaxID <> "", trans_resp.CardOwnerName, "")
                        row("ImeOsobe") = trans_resp.CardUserFullName
                        row("PrezimeOsobe") = trans_resp.CarduserAccount
                        row("BrojKartice") = trans_resp.CardUID
                        row("PopustPrepaid") = trans_resp.CardPrepaidDiscount
                        row("PopustLoyality") = trans_resp.CardLoyaltyDiscount
                        row("PopustSpecial") = trans_resp.CardSpecialDiscount
                        row("PopustPoint") = trans_resp.CardPoinDiscount
                        row("PopustAmount") = trans_resp.CardAmountDiscount
                        ' Discounts compound rather than add. Prepaid 10, loyalty 5 and special 0
                        ' give 100 - 100 * 0.90 * 0.95 * 1.00 = 14.5, not 15. PopustPoint and
                        ' PopustAmount do not enter the total.
                        row("PopustUk") = 100 - (100 * (1 - (trans_resp.CardPrepaidDiscount / 100)) * (1 - (trans_resp.CardLoyaltyDiscount / 100)) * (1 - (trans_resp.CardSpecialDiscount / 100)))
                        ' The date text is cut by position: characters 1-2 are the day, 4-5 the
                        ' month and 7-10 the year, so any one-character separator works. A
                        ' different order or length gives a wrong date or a conversion exception,
                        ' and the Catch turns that exception into Nothing.
                        row("SpecPopustOd") = DateSerial(Mid(trans_resp.CardSpecialDiscountValidFrom, 7, 4), Mid(trans_resp.CardSpecialDiscountValidFrom, 4, 2), Mid(trans_resp.CardSpecialDiscountValidFrom, 1, 2))
                        row("SpecPopustDo") = DateSerial(Mid(trans_resp.CardSpecialDiscountValidTo, 7, 4), Mid(trans_resp.CardSpecialDiscountValidTo, 4, 2), Mid(trans_resp.CardSpecialDiscountValidTo, 1, 2))
                        row("SpecPopustText") = trans_resp.CardSpecialDiscountDesc
                        row("SaldoOld") = trans_resp.CardAmountBefore
                        row("SaldoNow") = trans_resp.CardAmountFuture
                        row("Status") = trans_resp.CardStatus
                        row("Poruka") = trans_resp.RespStatus & "/" & trans_resp.RespMsg
                        row("IDPartnera") = If(trans_resp.CardOwnerTaxID <> "", trans_resp.CardOwnerOuterID, "")
                        row("PravniSub") = If(trans_resp.CardOwnerTaxID = "", 0, 1)
                        row("AuthCode") = trans_resp.AuthorizationCode
                        row("CardLoyaltyEnabled") = trans_resp.CardLoyaltyEnabled
                        row("CardMonthSum") = trans_resp.CardMonthSum
                        row("CardMonthBeforeSum") = trans_resp.CardMonthBeforeSum
                        row("OIB") = trans_resp.CardOwnerTaxID
                        row("CardMonthSumFuture") = trans_resp.CardMonthSumFuture
                        dt.Rows.Add(row)

                    Else
                        ' A failed answer still yields one row, so the caller reads the reason
                        ' from Poruka rather than from an empty table.
                        row("ImeTvrtke") = ""
                        row("ImeOsobe") = ""
                        row("PrezimeOsobe") = ""
                        row("BrojKartice") = trans_resp.CardUID
                        row("PopustPrepaid") = 0
                        row("PopustLoyality") = 0
                        row("PopustSpecial") = 0
                        row("PopustPoint") = 0
                        row("PopustAmount") = 0
                        row("PopustUk") = 0
                        ' Today's date fills the validity columns so they hold a value even
                        ' without a special discount.
                        row("SpecPopustOd") = Date.Now.Date
                        row("SpecPopustDo") = Date.Now.Date
                        row("SpecPopustText") = ""
                        row("SaldoOld") = 0
                        row("SaldoNow") = 0
                        ' Status holds the response status here, whereas a success stores the card
                        ' status.
                        row("Status") = trans_resp.RespStatus
                        row("Poruka") = trans_resp.RespStatus & "/" & trans_resp.RespMsg
                        row("IDPartnera") = ""
                        row("PravniSub") = 0
                        row("AuthCode") = trans_resp.AuthorizationCode
                        row("CardLoyaltyEnabled") = trans_resp.CardLoyaltyEnabled
                        row("CardMonthSum") = trans_resp.CardMonthSum
                        row("CardMonthBeforeSum") = trans_resp.CardMonthBeforeSum
                        row("OIB") = trans_resp.CardOwnerTaxID
                        row("CardMonthSumFuture") = trans_resp.CardMonthSumFuture
                        dt.Rows.Add(row)
                    End If

                ElseIf CDbl(VrstaPoruke) = 2 Then
                    ' A balance query moves no money, so it sends no amounts or terminal ID.
                    Dim info_req As New CardInfoReq
                    Dim conn As New LoyCardConn(user, pass, PrepaidURL)

                    info_req.CardUID = BrojKartice
                    If PrepaidURL = "https://testloyalty.itacard.eu/ServiceLoyCard.svc" Then
                        info_req.OIB = "12345678901"
                    Else
                        info_req.OIB = modPCKasa.mOIBKorisnika
                    End If
                    info_req.ReqDate = Date.Now
                    info_req.ReqGUID = Guid.NewGuid.ToString()
                    info_req.SolType = 9                        '  ovako ce se raspoznavati sto pise norletix je 9 a smartpos ovo ovako treba 

                    Dim json As String = info_req.Serialize()

                    Dim info_resp As New CardInfoResp
                    info_resp = conn.GetCardInfo(info_req)

                    ' These logs are written only after GetCardInfo returns, with stanje in the
                    ' name.
                    info_req.SaveToFile("C:\smart\ita_log\" & Format(Date.Now, "yyyy_MM_dd_HH_mm_ss") & "_stanje_req_" & BrojKartice.ToString() & ".xml")
                    info_resp.SaveToFile("C:\smart\ita_log\" & Format(Date.Now, "yyyy_MM_dd_HH_mm_ss") & "_stanje_ans" & BrojKartice.ToString() & ".xml")

                    row = dt.NewRow()
                    ' A Nothing answer adds no row, and the caller receives an empty table.
                    If Not info_resp Is Nothing Then
                        ' The cashier is asked only before charging, only for a positive special
                        ' discount, and only when today falls within its validity, inclusive at
                        ' both ends. VB And evaluates every operand, so both dates are parsed even
                        ' when provjera_prije_naplate is False, and a bad date then ends in the
                        ' Catch.
                        If provjera_prije_naplate And info_resp.CardSpecialDiscount > 0 And DateSerial(Mid(info_resp.CardSpecialDiscountValidFrom, 7, 4), Mid(info_resp.CardSpecialDiscountValidFrom, 4, 2), Mid(info_resp.CardSpecialDiscountValidFrom, 1, 2)) <= Date.Now.Date And DateSerial(Mid(info_resp.CardSpecialDiscountValidTo, 7, 4), Mid(info_resp.CardSpecialDiscountValidTo, 4, 2), Mid(info_resp.CardSpecialDiscountValidTo, 1, 2)) >= Date.Now.Date Then

                            If Application.OpenForms().OfType(Of frmRadim).Any Then frmRadim.Close()
                            Dim odgovor As MsgBoxResult = moj_msgbox("Uključiti " & info_resp.CardSpecialDiscountDesc.ToString.ToUpper & " ?", "Poseban popust", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                            ' No zeroes the discount and sets the flag to 0. Yes keeps the
                            ' discount and sets 1. Any other answer zeroes the discount for this
                            ' row but sets -1, so a later payment keeps the service's value.
                            If odgovor = MsgBoxResult.No Then
                                info_resp.CardSpecialDiscount = 0
                                _ukljuciti_poseban_popust = 0
                            ElseIf odgovor = MsgBoxResult.Yes Then
                                _ukljuciti_poseban_popust = 1
                            Else
                                info_resp.CardSpecialDiscount = 0
                                _ukljuciti_poseban_popust = -1
                            End If

                        End If

                        row("ImeTvrtke") = If(info_resp.CardOwnerTaxID <> "", info_resp.CardOwnerName, "")
                        row("ImeOsobe") = info_resp.CardUserFullName
                        row("PrezimeOsobe") = info_resp.CarduserAccount
                        row("BrojKartice") = info_resp.CardUID
                        row("PopustPrepaid") = info_resp.CardPrepaidDiscount
                        row("PopustLoyality") = info_resp.CardLoyaltyDiscount
                        row("PopustSpecial") = info_resp.CardSpecialDiscount
                        row("PopustPoint") = info_resp.CardPoinDiscount
                        ' PopustAmount, SaldoOld, AuthCode and CardMonthSumFuture are fixed values
                        ' because a query changes no balance. SaldoNow takes the current
                        ' CardAmount.
                        row("PopustAmount") = 0
                        ' This total uses the special discount after the prompt may have zeroed
                        ' it. Prepaid 10 with special 20 accepted gives 100 - 100 * 0.9 * 0.8 =
                        ' 28, and declined gives 10.
                        row("PopustUk") = 100 - (100 * (1 - (info_resp.CardPrepaidDiscount / 100)) * (1 - (info_resp.CardLoyaltyDiscount / 100)) * (1 - (info_resp.CardSpecialDiscount / 100)))
                        row("SpecPopustOd") = DateSerial(Mid(info_resp.CardSpecialDiscountValidFrom, 7, 4), Mid(info_resp.CardSpecialDiscountValidFrom, 4, 2), Mid(info_resp.CardSpecialDiscountValidFrom, 1, 2))
                        row("SpecPopustDo") = DateSerial(Mid(info_resp.CardSpecialDiscountValidTo, 7, 4), Mid(info_resp.CardSpecialDiscountValidTo, 4, 2), Mid(info_resp.CardSpecialDiscountValidTo, 1, 2))
                        row("SpecPopustText") = info_resp.CardSpecialDiscountDesc
                        row("SaldoOld") = 0
                        row("SaldoNow") = info_resp.CardAmount
                        row("Status") = info_resp.CardStatus
                        row("Poruka") = info_resp.RespStatus & "/" & info_resp.RespMsg
                        row("IDPartnera") = If(info_resp.CardOwnerTaxID <> "", info_resp.CardOwnerOuterID, "")
                        row("PravniSub") = If(info_resp.CardOwnerTaxID = "", 0, 1)
                        row("AuthCode") = ""
                        row("CardLoyaltyEnabled") = info_resp.CardLoyaltyEnabled
                        row("CardMonthSum") = info_resp.CardMonthSum
                        row("CardMonthBeforeSum") = info_resp.CardMonthBeforeSum
                        row("OIB") = info_resp.CardOwnerTaxID
                        row("CardMonthSumFuture") = 0
                        dt.Rows.Add(row)
                    End If

                End If

            End If

            ' The table reaches here with one row, or with none when no request was sent or the
            ' query answer was Nothing.
            Return dt

        Catch ex As Exception
            ' Every failure ends here, so a caller cannot tell a service error from a missing
            ' setting: both give Nothing.
            poruka_radim(True, "", "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Confirms a payment already authorised by PrepaidNorletix, using its AuthCode. It returns a
    ''' one-row table whose column rez starts with "OK" or "NOK". It returns Nothing when the
    ''' settings are missing. There is no exception handler, so service errors reach the caller.
    ''' </summary>
    Public Function PrepaidSpicaPotvrda(BrojKartice As String, AuthCode As String, VrstaPoruke As String, Djelatnik As String, mIznosUplate As Decimal,
                                           ZKI As String, JIR As String, RacunBroj As String, mPrepaidPopust As Decimal, mLoyalityPopust As Decimal, mSpecialPopust As Decimal, ByVal iznos_racuna As Decimal) As DataTable
        'potvrda prepaid 
        Dim CardReq As New CardInfoReq()
        Dim InfoResponce As New CardInfoResp()
        ' Preset so that any path not assigning a table returns Nothing.
        PrepaidSpicaPotvrda = Nothing
        Dim URL As String = GetSetting(myEXEname, "Param", "PrepaidURL", "")
        Dim PrepaidTerminalID As String = GetSetting(myEXEname, "Param", "PrepaidTerminalID", "")
        Dim user As String = GetSetting(myEXEname, "Param", "PrepaidURLuser", "")
        Dim pass As String = GetSetting(myEXEname, "Param", "PrepaidURLpass", "")

        If Len(URL) = 0 Or Len(PrepaidTerminalID) = 0 Then
            Return Nothing
        End If
        ' Unlike PrepaidNorletix, missing credentials give Nothing here, not an empty table.
        If Len(user) = 0 Or Len(pass) = 0 Then
            Return Nothing
        End If

        ' Without an authorisation code nothing is sent, and the result is NOK with the resource
        ' text.
        If AuthCode <> "" Then
            Dim postavi_prepaid As New CardTransAuthor
            Dim conn As New LoyCardConn(user, pass, URL)

            postavi_prepaid.CardUID = BrojKartice
            ' This follows the same test-address OIB rule as PrepaidNorletix.
            If URL = "https://testloyalty.itacard.eu/ServiceLoyCard.svc" Then
                postavi_prepaid.OIB = "12345678901"
            Else
                postavi_prepaid.OIB = modPCKasa.mOIBKorisnika
            End If
            postavi_prepaid.SolType = 9                        '  ovako ce se raspoznavati sto pise norletix je 9 a smartpos ovo ovako treba 
            postavi_prepaid.AuthorizationDate = Date.Now
            ' Each confirmation gets its own GUID. The link to the earlier payment is
            ' AuthorizationCode.
            postavi_prepaid.AuthorizationGUID = Guid.NewGuid.ToString()
            postavi_prepaid.AuthorizationCode = AuthCode
            postavi_prepaid.OrigBillAmount = iznos_racuna
            ' Both the authorisation date and the bill date are the moment of confirmation.
            postavi_prepaid.OrigBillDate = Date.Now
            ' iznos_racuna is treated as the bill after the prepaid discount. It is divided back
            ' by (1 - prepaid), reduced by loyalty and special, rounded to cents, and then the
            ' bill is subtracted. Bill 90, prepaid 10, loyalty 5, special 0: 90 / 0.90 = 100,
            ' times 0.95 = 95.00, minus 90 = 5. A prepaid discount of 100 divides by zero.
            postavi_prepaid.OrigBillDiscount = Math.Round((iznos_racuna / (1 - (mPrepaidPopust / 100))) * (1 - (mLoyalityPopust / 100)) * (1 - (mSpecialPopust / 100)), 2) - iznos_racuna
            postavi_prepaid.OrigBillPrepaidDiscount = mPrepaidPopust
            postavi_prepaid.OrigBillLoyaltyDiscount = mLoyalityPopust
            postavi_prepaid.OrigBillSpecialDiscount = mSpecialPopust
            ' The ZKI is sent as the bill identifier.
            postavi_prepaid.OrigBillIdent = ZKI
            postavi_prepaid.OrigBillNumber = RacunBroj
            postavi_prepaid.OrigBillPerson = Djelatnik

            postavi_prepaid.OrigBillTerminal = PrepaidTerminalID
            postavi_prepaid.cardPaymentAmount = mIznosUplate
            ' The string is compared to "0" exactly, unlike the CDbl test in PrepaidNorletix. Any
            ' other text, including "0.0", is sent as OUT.
            postavi_prepaid.TransType = If(VrstaPoruke = "0", "IN", "OUT")
            Dim json As String = postavi_prepaid.Serialize()

            Dim trans_conf_resp As New CardTransAuthorResp
            ' If CardTransAuthor throws, nothing is logged and no table is built.
            trans_conf_resp = conn.CardTransAuthor(postavi_prepaid)

            ' Log names use potvrda and the current second, like the payment logs.
            postavi_prepaid.SaveToFile("C:\smart\ita_log\" & Format(Date.Now, "yyyy_MM_dd_HH_mm_ss") & "_potvrda_req_" & BrojKartice.ToString() & ".xml")
            trans_conf_resp.SaveToFile("C:\smart\ita_log\" & Format(Date.Now, "yyyy_MM_dd_HH_mm_ss") & "_potvrda_ans_" & BrojKartice.ToString() & ".xml")

            ' As with payments, only RespStatus "1" counts as confirmed.
            If trans_conf_resp.RespStatus = "1" Then

                PrepaidSpicaPotvrda = SelectResult("Select 'OK' rez ", False, Nothing)
            Else
                ' Single quotes in the service message are doubled so the text stays inside one
                ' SQL string literal. don't becomes don''t.
                PrepaidSpicaPotvrda = SelectResult("Select 'NOK - " & Replace(trans_conf_resp.RespMsg, "'", "''") & "' rez ", False, Nothing)

                poruka_radim(True, "", "")

            End If

        Else
            poruka_radim(True, "", "")
            ' The text after NOK comes from the project resources and not from the service.
            PrepaidSpicaPotvrda = SelectResult("Select 'NOK - " & My.Resources.Nema_autorizacijskog_koda & "' rez", False, Nothing)

        End If
    End Function

End Module
