' Sends prepaid and loyalty card requests to a SOAP service through Service1Client and turns each
' reply into a DataTable or a one-column result that the POS code can read. The two public entry
' points read the PrepaidURL setting, route to the GG_GRUPA handlers in this module when it is
' "GG_GRUPA", and otherwise route to PrepaidNorletix or PrepaidSpicaPotvrda. PrepaidGGGrupa either
' checks a card or reserves a transaction and returns an AuthCode. PrepaidGGGrupaPotvrda then
' sends that AuthCode back with the bill totals to authorise it. The module-level flag
' _ukljuciti_poseban_popust links the two: a card check made with provjera_prije_naplate sets it,
' and a later transaction reads it.
Imports System.ServiceModel
Imports SmartPOS.srv_loyalty

Module mod_gg_loyalty
    ''' <summary>
    ''' Records the cashier's answer about the special discount. It is 1 after Yes, 0 after No and
    ''' -1 after any other answer. Every value except 1 makes the transaction path zero
    ''' CardSpecialDiscount. Because it starts at 0, the special discount is dropped unless a card
    ''' check with the prompt was answered Yes earlier in the session.
    ''' </summary>
    Public _ukljuciti_poseban_popust As Integer = 0
    ''' <summary>
    ''' Chooses the handler from the PrepaidURL registry value and passes every argument through
    ''' unchanged. The result can be Nothing, so callers must test for it before reading rows.
    ''' </summary>
    Public Function prepaid_transakcija(ByVal BrojKartice As String, ByVal VrstaPoruke As String, ByVal Djelatnik As String, ByVal mIznosUplate As Decimal, ByVal ZKI As String, ByVal JIR As String, ByVal provjera_prije_naplate As Boolean, ByVal iznos_racuna As Decimal) As DataTable
        If GetSetting(myEXEname, "Param", "PrepaidURL", "") = "GG_GRUPA" Then
            Return PrepaidGGGrupa(BrojKartice, VrstaPoruke, Djelatnik, mIznosUplate, ZKI, JIR, provjera_prije_naplate, iznos_racuna)
        Else
            Return PrepaidNorletix(BrojKartice, VrstaPoruke, Djelatnik, mIznosUplate, ZKI, JIR, provjera_prije_naplate, iznos_racuna)
        End If
    End Function

    ''' <summary>
    ''' Chooses the confirmation handler with the same PrepaidURL test as prepaid_transakcija, so
    ''' both steps of one sale go to the same backend.
    ''' </summary>
    Public Function prepaid_potvrda(ByVal BrojKartice As String, ByVal AuthCode As String, ByVal VrstaPoruke As String, ByVal Djelatnik As String, ByVal mIznosUplate As Decimal, ByVal ZKI As String, ByVal JIR As String, ByVal RacunBroj As String, ByVal mPrepaidPopust As Decimal, ByVal mLoyalityPopust As Decimal, ByVal mSpecialPopust As Decimal, ByVal iznos_racuna As Decimal) As DataTable
        If GetSetting(myEXEname, "Param", "PrepaidURL", "") = "GG_GRUPA" Then
            Return PrepaidGGGrupaPotvrda(BrojKartice, AuthCode, VrstaPoruke, Djelatnik, mIznosUplate, ZKI, JIR, RacunBroj, mPrepaidPopust, mLoyalityPopust, mSpecialPopust, iznos_racuna)
        Else
            Return PrepaidSpicaPotvrda(BrojKartice, AuthCode, VrstaPoruke, Djelatnik, mIznosUplate, ZKI, JIR, RacunBroj, mPrepaidPopust, mLoyalityPopust, mSpecialPopust, iznos_racuna)
        End If
    End Function

    ''' <summary>
    ''' VrstaPoruke 0 and 1 build a CardTransReq and call PREPAID_Zahtjev. VrstaPoruke 2 builds a
    ''' CardInfoReq and calls PREPAID_UcitajPodatkeZaKarticu. Each path adds at most one row to
    ''' dtUplata. The method returns Nothing when the terminal ID is empty or any exception is
    ''' thrown.
    ''' </summary>
    Public Function PrepaidGGGrupa(ByVal BrojKartice As String, ByVal VrstaPoruke As String, ByVal Djelatnik As String, ByVal mIznosUplate As Decimal, ByVal ZKI As String, ByVal JIR As String, ByVal provjera_prije_naplate As Boolean, ByVal iznos_racuna As Decimal) As DataTable
        Dim DC_ImeTvrtke, DC_ImeOsobe, DC_PrezimeOsobe, DC_BrojKartice As DataColumn
        Dim DC_PopustPrepaid, DC_PopustLoyality, DC_PopustSpecial, DC_PopustPoint, DC_PopustAmount As DataColumn
        Dim DC_PopustUK As DataColumn
        Dim DC_SpecPopustOd, DC_SpecPopustDo As DataColumn
        Dim DC_SpecPopustText As DataColumn
        Dim DC_S_Old, DC_SNow As DataColumn
        Dim DC_Status, DC_Poruka As DataColumn
        Dim DC_IDPartnera As DataColumn
        Dim DC_PravniSub As DataColumn
        Dim DC_AuthCode As DataColumn
        Dim CardLoyaltyEnabled As DataColumn
        Dim CardMonthSum As DataColumn
        Dim CardMonthBeforeSum As DataColumn
        Dim OIB As DataColumn
        Dim CardMonthSumFuture As DataColumn

        ' The column names here are the ones callers index by, so renaming a column breaks every
        ' reader of the returned table.
        Dim dtUplata As New DataTable
        DC_ImeTvrtke = New DataColumn("ImeTvrtke", GetType(String))
        DC_ImeOsobe = New DataColumn("ImeOsobe", GetType(String))
        DC_PrezimeOsobe = New DataColumn("PrezimeOsobe", GetType(String))
        DC_BrojKartice = New DataColumn("BrojKartice", GetType(String))
        DC_PopustPrepaid = New DataColumn("PopustPrepaid", GetType(Decimal))
        DC_PopustLoyality = New DataColumn("PopustLoyality", GetType(Decimal))
        DC_PopustSpecial = New DataColumn("PopustSpecial", GetType(Decimal))
        DC_PopustPoint = New DataColumn("PopustPoint", GetType(Decimal))
        DC_PopustAmount = New DataColumn("PopustAmount", GetType(Decimal))
        DC_PopustUK = New DataColumn("PopustUK", GetType(Decimal))
        DC_SpecPopustOd = New DataColumn("SpecPopustOd", GetType(DateTime))
        DC_SpecPopustDo = New DataColumn("SpecPopustDo", GetType(DateTime))
        DC_SpecPopustText = New DataColumn("SpecPopustText", GetType(String))
        DC_S_Old = New DataColumn("SaldoOld", GetType(Decimal))
        DC_SNow = New DataColumn("SaldoNow", GetType(Decimal))
        DC_Status = New DataColumn("Status", GetType(String))
        DC_Poruka = New DataColumn("Poruka", GetType(String))
        DC_IDPartnera = New DataColumn("IDPartnera", GetType(String))
        DC_PravniSub = New DataColumn("PravniSub", GetType(Integer))
        DC_AuthCode = New DataColumn("AuthCode", GetType(String))
        CardLoyaltyEnabled = New DataColumn("CardLoyaltyEnabled", GetType(Integer))
        CardMonthSum = New DataColumn("CardMonthSum", GetType(Decimal))
        CardMonthBeforeSum = New DataColumn("CardMonthBeforeSum", GetType(Decimal))
        OIB = New DataColumn("OIB", GetType(String))
        CardMonthSumFuture = New DataColumn("CardMonthSumFuture", GetType(Decimal))
        dtUplata.Columns.Add(DC_ImeTvrtke)
        dtUplata.Columns.Add(DC_ImeOsobe)
        dtUplata.Columns.Add(DC_PrezimeOsobe)
        dtUplata.Columns.Add(DC_BrojKartice)
        dtUplata.Columns.Add(DC_PopustPrepaid)
        dtUplata.Columns.Add(DC_PopustLoyality)
        dtUplata.Columns.Add(DC_PopustSpecial)
        dtUplata.Columns.Add(DC_PopustPoint)
        dtUplata.Columns.Add(DC_PopustAmount)
        dtUplata.Columns.Add(DC_PopustUK)
        dtUplata.Columns.Add(DC_SpecPopustOd)
        dtUplata.Columns.Add(DC_SpecPopustDo)
        dtUplata.Columns.Add(DC_SpecPopustText)
        dtUplata.Columns.Add(DC_S_Old)
        dtUplata.Columns.Add(DC_SNow)
        dtUplata.Columns.Add(DC_Status)
        dtUplata.Columns.Add(DC_Poruka)
        dtUplata.Columns.Add(DC_IDPartnera)
        dtUplata.Columns.Add(DC_PravniSub)
        dtUplata.Columns.Add(DC_AuthCode)
        dtUplata.Columns.Add(CardLoyaltyEnabled)
        dtUplata.Columns.Add(CardMonthSum)
        dtUplata.Columns.Add(CardMonthBeforeSum)
        dtUplata.Columns.Add(OIB)
        dtUplata.Columns.Add(CardMonthSumFuture)
        ' This is declared outside the Try so the Finally block can reach it. It stays Nothing
        ' when the method returns early because the terminal ID is empty, so
        ' gantner_zatvori_klijent also receives Nothing in that case.
        Dim PREPAIDClient As Service1Client = Nothing
        Try
            Dim PrepaidTerminalID As String = GetSetting(myEXEname, "Param", "PrepaidTerminalID", "")
            ' Without a configured terminal ID no request is sent, and the caller receives Nothing
            ' rather than an empty table.
            If Len(PrepaidTerminalID) = 0 Then
                Return Nothing
            End If

            ' The binding uses plain HTTP with no transport or message security, and the endpoint
            ' address is fixed in code. The same pair is repeated in PrepaidGGGrupaPotvrda, so a
            ' change to either must be made in both methods.
            Dim PREPAIDService As New BasicHttpBinding(BasicHttpSecurityMode.None)
            Dim PREPAIDAddress As New EndpointAddress("http://loyalty.example:12312/Service1.svc")

            PREPAIDClient = New Service1Client(PREPAIDService, PREPAIDAddress)
            If VrstaPoruke = 0 Or VrstaPoruke = 1 Then 'uplata / isplata
                Dim CardTransac As New CardTransReq
                CardTransac.CardUID = BrojKartice
                CardTransac.OIB = mOIBKorisnika
                CardTransac.ReqDate = Date.Now
                CardTransac.ReqGUID = Guid.NewGuid.ToString
                CardTransac.SolType = 9
                ' The amount is positive for VrstaPoruke 0 and negated otherwise, so 50 is sent as
                ' 50 for "IN" and -50 for "OUT".
                CardTransac.cardPaymentAmount = If(VrstaPoruke = 0, mIznosUplate, -mIznosUplate)
                CardTransac.OrigBillTerminal = PrepaidTerminalID
                CardTransac.OrigBillAmount = iznos_racuna

                CardTransac.TransType = If(VrstaPoruke = 0, "IN", "OUT")
                Dim CardInfoR As New CardTransResp

                ' The service returns the AuthorizationCode that callers later pass to
                ' prepaid_potvrda, where it drives PrepaidGGGrupaPotvrda.
                CardInfoR = PREPAIDClient.PREPAID_Zahtjev("SmartPOS", PrepaidTerminalID, CardTransac)

                Dim DR_Uplata As DataRow = dtUplata.NewRow()
                ' Only the RespStatus "1" counts as success. Every other status still adds a row,
                ' taking the failure branch below.
                If CardInfoR.RespStatus = "1" Then
                    ' The special discount is removed unless an earlier card check set the flag to
                    ' 1 after the cashier answered Yes.
                    If _ukljuciti_poseban_popust <> 1 Then CardInfoR.CardSpecialDiscount = 0
                    ' The company name and partner ID are filled only for cards whose owner has a
                    ' tax ID, and PravniSub marks those rows with 1.
                    DR_Uplata("ImeTvrtke") = If(CardInfoR.CardOwnerTaxID <> "", CardInfoR.CardOwnerName, "")
                    DR_Uplata("ImeOsobe") = CardInfoR.CardUserFullName
                    DR_Uplata("PrezimeOsobe") = CardInfoR.CarduserAccount
                    DR_Uplata("BrojKartice") = CardInfoR.CardUID
                    DR_Uplata("PopustPrepaid") = CardInfoR.CardPrepaidDiscount
                    DR_Uplata("PopustLoyality") = CardInfoR.CardLoyaltyDiscount
                    DR_Uplata("PopustSpecial") = CardInfoR.CardSpecialDiscount
                    DR_Uplata("PopustPoint") = CardInfoR.CardPoinDiscount
                    DR_Uplata("PopustAmount") = CardInfoR.CardAmountDiscount
                    ' Combines the three percentages one after another rather than adding them.
                    ' For example, prepaid 10, loyalty 5 and special 0 give 100 - 100 * 0.9 * 0.95
                    ' * 1 = 14.5, not 15.
                    DR_Uplata("PopustUk") = 100 - (100 * (1 - CardInfoR.CardPrepaidDiscount / 100) * (1 - CardInfoR.CardLoyaltyDiscount / 100) * (1 - CardInfoR.CardSpecialDiscount / 100))
                    ' Reads the date by fixed character positions: day from characters 1 to 2,
                    ' month from 4 to 5, and year from 7 to 10. The string must therefore use a
                    ' two-digit day, a separator, a two-digit month, a separator and a four-digit
                    ' year.
                    DR_Uplata("SpecPopustOd") = DateSerial(Mid(CardInfoR.CardSpecialDiscountValidFrom, 7, 4), Mid(CardInfoR.CardSpecialDiscountValidFrom, 4, 2), Mid(CardInfoR.CardSpecialDiscountValidFrom, 1, 2))
                    DR_Uplata("SpecPopustDo") = DateSerial(Mid(CardInfoR.CardSpecialDiscountValidTo, 7, 4), Mid(CardInfoR.CardSpecialDiscountValidTo, 4, 2), Mid(CardInfoR.CardSpecialDiscountValidTo, 1, 2))
                    DR_Uplata("SpecPopustText") = CardInfoR.CardSpecialDiscountDesc
                    DR_Uplata("SaldoOld") = CardInfoR.CardAmountBefore
                    DR_Uplata("SaldoNow") = CardInfoR.CardAmountFuture
                    DR_Uplata("Status") = CardInfoR.CardStatus
                    DR_Uplata("Poruka") = CardInfoR.RespStatus & "/" & CardInfoR.RespMsg
                    DR_Uplata("IDPartnera") = If(CardInfoR.CardOwnerTaxID <> "", CardInfoR.CardOwnerOuterID, "")
                    DR_Uplata("PravniSub") = If(CardInfoR.CardOwnerTaxID = "", 0, 1)
                    DR_Uplata("AuthCode") = CardInfoR.AuthorizationCode
                    DR_Uplata("CardLoyaltyEnabled") = CardInfoR.CardLoyaltyEnabled
                    DR_Uplata("CardMonthSum") = CardInfoR.CardMonthSum
                    DR_Uplata("CardMonthBeforeSum") = CardInfoR.CardMonthBeforeSum
                    DR_Uplata("OIB") = CardInfoR.CardOwnerTaxID
                    ' Adds mIznosUplate exactly as it was passed, without the sign applied to
                    ' cardPaymentAmount, and does this for every VrstaPoruke.
                    DR_Uplata("CardMonthSumFuture") = Decimal.Add(CardInfoR.CardMonthSum, mIznosUplate)

                    dtUplata.Rows.Add(DR_Uplata)
                Else
                    ' The failure row carries zero discounts and today's date in both
                    ' special-discount columns. Status holds RespStatus instead of CardStatus, so
                    ' callers can tell this row from a success row by reading Status and Poruka.
                    DR_Uplata("ImeTvrtke") = ""
                    DR_Uplata("ImeOsobe") = ""
                    DR_Uplata("PrezimeOsobe") = ""
                    DR_Uplata("BrojKartice") = CardInfoR.CardUID
                    DR_Uplata("PopustPrepaid") = 0
                    DR_Uplata("PopustLoyality") = 0
                    DR_Uplata("PopustSpecial") = 0
                    DR_Uplata("PopustPoint") = 0
                    DR_Uplata("PopustAmount") = 0
                    DR_Uplata("PopustUk") = 0
                    DR_Uplata("SpecPopustOd") = Date.Now.Date
                    DR_Uplata("SpecPopustDo") = Date.Now.Date
                    DR_Uplata("SpecPopustText") = ""
                    DR_Uplata("SaldoOld") = 0
                    DR_Uplata("SaldoNow") = 0
                    DR_Uplata("Status") = CardInfoR.RespStatus
                    DR_Uplata("Poruka") = CardInfoR.RespStatus & "/" & CardInfoR.RespMsg
                    DR_Uplata("IDPartnera") = ""
                    DR_Uplata("PravniSub") = 0
                    DR_Uplata("AuthCode") = CardInfoR.AuthorizationCode
                    DR_Uplata("CardLoyaltyEnabled") = CardInfoR.CardLoyaltyEnabled
                    DR_Uplata("CardMonthSum") = CardInfoR.CardMonthSum
                    DR_Uplata("CardMonthBeforeSum") = CardInfoR.CardMonthBeforeSum
                    DR_Uplata("OIB") = CardInfoR.CardOwnerTaxID
                    DR_Uplata("CardMonthSumFuture") = Decimal.Add(CardInfoR.CardMonthSum, mIznosUplate)
                    dtUplata.Rows.Add(DR_Uplata)
                End If
            ElseIf VrstaPoruke = 2 Then 'provjera
                Dim CardTransac As New CardInfoReq
                CardTransac.CardUID = BrojKartice
                CardTransac.OIB = mOIBKorisnika
                CardTransac.ReqDate = Date.Now
                CardTransac.ReqGUID = Guid.NewGuid.ToString
                CardTransac.SolType = 9

                Dim CardInfoR As New CardInfoResp
                CardInfoR = PREPAIDClient.PREPAID_UcitajPodatkeZaKarticu("SmartPOS", PrepaidTerminalID, CardTransac)

                Dim DR_Uplata As DataRow = dtUplata.NewRow()
                ' When the service returns no reply, no row is added and the caller receives an
                ' empty table instead of Nothing.
                If Not CardInfoR Is Nothing Then
                    ' Shows a message when the card is unknown, but the row below is still built
                    ' from the reply.
                    If CardInfoR.RespMsg = "Kartica ne postoji u sustavu !" Then
                        moj_msgbox(CardInfoR.RespMsg, "GREŠKA", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    End If
                    ' The cashier is asked only when all of these hold: the check runs before
                    ' payment, the special discount is positive, and today falls between the From
                    ' and To dates, both included.
                    If provjera_prije_naplate And CardInfoR.CardSpecialDiscount > 0 And DateSerial(Mid(CardInfoR.CardSpecialDiscountValidFrom, 7, 4), Mid(CardInfoR.CardSpecialDiscountValidFrom, 4, 2), Mid(CardInfoR.CardSpecialDiscountValidFrom, 1, 2)) <= Date.Now.Date And DateSerial(Mid(CardInfoR.CardSpecialDiscountValidTo, 7, 4), Mid(CardInfoR.CardSpecialDiscountValidTo, 4, 2), Mid(CardInfoR.CardSpecialDiscountValidTo, 1, 2)) >= Date.Now.Date Then
                        ' Yes keeps the discount and sets the flag to 1. No and every other
                        ' answer, such as Cancel, zero the discount in this reply, setting the
                        ' flag to 0 and -1.
                        Dim i As MsgBoxResult = moj_msgbox("Uključiti " & CardInfoR.CardSpecialDiscountDesc.ToString.ToUpper & " ?", "Poseban popust", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If i = MsgBoxResult.No Then
                            CardInfoR.CardSpecialDiscount = 0
                            _ukljuciti_poseban_popust = 0
                        ElseIf i = MsgBoxResult.Yes Then
                            _ukljuciti_poseban_popust = 1
                        Else
                            CardInfoR.CardSpecialDiscount = 0
                            _ukljuciti_poseban_popust = -1
                        End If
                    End If

                    DR_Uplata("ImeTvrtke") = If(CardInfoR.CardOwnerTaxID <> "", CardInfoR.CardOwnerName, "")
                    DR_Uplata("ImeOsobe") = CardInfoR.CardUserFullName
                    DR_Uplata("PrezimeOsobe") = CardInfoR.CarduserAccount
                    DR_Uplata("BrojKartice") = CardInfoR.CardUID
                    DR_Uplata("PopustPrepaid") = CardInfoR.CardPrepaidDiscount
                    DR_Uplata("PopustLoyality") = CardInfoR.CardLoyaltyDiscount
                    DR_Uplata("PopustSpecial") = CardInfoR.CardSpecialDiscount
                    DR_Uplata("PopustPoint") = CardInfoR.CardPoinDiscount
                    ' This path has no amount discount and no previous balance, so PopustAmount
                    ' and SaldoOld are 0, and SaldoNow is the current CardAmount.
                    DR_Uplata("PopustAmount") = 0
                    DR_Uplata("PopustUk") = 100 - (100 * (1 - CardInfoR.CardPrepaidDiscount / 100) * (1 - CardInfoR.CardLoyaltyDiscount / 100) * (1 - CardInfoR.CardSpecialDiscount / 100))
                    DR_Uplata("SpecPopustOd") = DateSerial(Mid(CardInfoR.CardSpecialDiscountValidFrom, 7, 4), Mid(CardInfoR.CardSpecialDiscountValidFrom, 4, 2), Mid(CardInfoR.CardSpecialDiscountValidFrom, 1, 2))
                    DR_Uplata("SpecPopustDo") = DateSerial(Mid(CardInfoR.CardSpecialDiscountValidTo, 7, 4), Mid(CardInfoR.CardSpecialDiscountValidTo, 4, 2), Mid(CardInfoR.CardSpecialDiscountValidTo, 1, 2))
                    DR_Uplata("SpecPopustText") = CardInfoR.CardSpecialDiscountDesc
                    DR_Uplata("SaldoOld") = 0
                    DR_Uplata("SaldoNow") = CardInfoR.CardAmount
                    DR_Uplata("Status") = CardInfoR.CardStatus
                    DR_Uplata("Poruka") = CardInfoR.RespStatus & "/" & CardInfoR.RespMsg
                    DR_Uplata("IDPartnera") = If(CardInfoR.CardOwnerTaxID <> "", CardInfoR.CardOwnerOuterID, "")
                    DR_Uplata("PravniSub") = If(CardInfoR.CardOwnerTaxID = "", 0, 1)
                    DR_Uplata("AuthCode") = ""
                    DR_Uplata("CardLoyaltyEnabled") = CardInfoR.CardLoyaltyEnabled
                    DR_Uplata("CardMonthSum") = CardInfoR.CardMonthSum
                    DR_Uplata("CardMonthBeforeSum") = CardInfoR.CardMonthBeforeSum
                    DR_Uplata("OIB") = CardInfoR.CardOwnerTaxID
                    DR_Uplata("CardMonthSumFuture") = Decimal.Add(CardInfoR.CardMonthSum, mIznosUplate)
                    dtUplata.Rows.Add(DR_Uplata)
                End If
            End If
            ' Every path reaches this point except the early Nothing return, including a
            ' VrstaPoruke value outside 0 to 2, which yields a table with columns but no rows.
            Return dtUplata
        Catch ex As Exception
            ' The error is swallowed here, and the caller only sees Nothing.
            poruka_radim(True, "", "")
            Return Nothing
        Finally
            ' Closes the client whenever the method exits, whether it returns normally, returns
            ' early or throws.
            frmKasaUgo_1024.gantner_zatvori_klijent(PREPAIDClient)
        End Try
    End Function

    ''' <summary>
    ''' Authorises a transaction that PrepaidGGGrupa reserved earlier. It returns a table built by
    ''' SelectResult that holds one column, rez. The value is 'OK', or 'NOK - ' followed by the
    ''' reason. The result is Nothing when the terminal ID is empty.
    ''' </summary>
    Public Function PrepaidGGGrupaPotvrda(ByVal BrojKartice As String, ByVal AuthCode As String, ByVal VrstaPoruke As String, ByVal Djelatnik As String, ByVal mIznosUplate As Decimal, ByVal ZKI As String, ByVal JIR As String, ByVal RacunBroj As String, ByVal mPrepaidPopust As Decimal, ByVal mLoyalityPopust As Decimal, ByVal mSpecialPopust As Decimal, ByVal iznos_racuna As Decimal) As DataTable
        Dim CardInfoR As New CardInfoReq
        Dim CardInfo As New CardInfoResp
        Dim PREPAIDService As New BasicHttpBinding(BasicHttpSecurityMode.None)
        Dim PREPAIDAddress As New EndpointAddress("http://loyalty.example:12312/Service1.svc")
        ' The client is created before the Try block, so if construction fails the Finally block
        ' never runs for it.
        Dim PREPAIDClient As New Service1Client(PREPAIDService, PREPAIDAddress)
        ' The Try block has no Catch, so a failing service call reaches the caller after the
        ' client is closed.
        Try

        PrepaidGGGrupaPotvrda = Nothing
        Dim PrepaidTerminalID As String = GetSetting(myEXEname, "Param", "PrepaidTerminalID", "")
        If Len(PrepaidTerminalID) = 0 Then
            Return Nothing
        End If
        ' An empty AuthCode means nothing was reserved, so no service call is made and a NOK
        ' result carrying a resource message is returned.
        If AuthCode <> "" Then
            Dim CardTrans As New CardTransAuthor
            CardTrans.OIB = mOIBKorisnika
            CardTrans.SolType = 9
            CardTrans.AuthorizationDate = Date.Now
            CardTrans.AuthorizationGUID = Guid.NewGuid.ToString
            CardTrans.AuthorizationCode = AuthCode
            ' The bill amount is negated for VrstaPoruke 0 and positive otherwise. For a bill of
            ' 200 it is sent as -200 with "IN".
            CardTrans.OrigBillAmount = -If(VrstaPoruke = 0, iznos_racuna, -iznos_racuna)
            CardTrans.OrigBillDate = Date.Now
            ' Sends the discount amount as a negative value, using the same chained percentages as
            ' PopustUk. For a bill of 200 with prepaid 10, loyalty 5 and special 0: 200 - 200 *
            ' 0.9 * 0.95 = 29, sent as -29.
            CardTrans.OrigBillDiscount = -(iznos_racuna - (iznos_racuna * (1 - mPrepaidPopust / 100) * (1 - mLoyalityPopust / 100) * (1 - mSpecialPopust / 100)))
            CardTrans.OrigBillPrepaidDiscount = mPrepaidPopust
            CardTrans.OrigBillLoyaltyDiscount = mLoyalityPopust
            CardTrans.OrigBillSpecialDiscount = mSpecialPopust
            CardTrans.OrigBillIdent = ZKI
            CardTrans.OrigBillNumber = RacunBroj
            CardTrans.OrigBillPerson = Djelatnik
            CardTrans.OrigBillTerminal = PrepaidTerminalID
            CardTrans.cardPaymentAmount = If(VrstaPoruke = 0, mIznosUplate, -mIznosUplate)
            CardTrans.CardUID = BrojKartice
            CardTrans.TransType = If(VrstaPoruke = "0", "IN", "OUT")
            Dim poruka As New CardTransAuthorResp
            poruka = PREPAIDClient.PREPAID_Autorizacija("SmartPOS", PrepaidTerminalID, CardTrans)
            ' Only the RespStatus "1" counts as authorised.
            If poruka.RespStatus = "1" Then
                PrepaidGGGrupaPotvrda = SelectResult("Select 'OK' rez ", False, Nothing)
            Else
                ' Apostrophes in the service message are doubled so the text stays inside the SQL
                ' string literal passed to SelectResult. The message is also shown to the cashier.
                PrepaidGGGrupaPotvrda = SelectResult("Select 'NOK - " & Replace(poruka.RespMsg, "'", "''") & "' rez ", False, Nothing)
                poruka_radim(True, "", "")
                MsgBox(poruka.RespMsg)
            End If
        Else
            poruka_radim(True, "", "")
            PrepaidGGGrupaPotvrda = SelectResult("Select 'NOK - " & Replace(My.Resources.Nema_autorizacijskog_koda, "'", "''") & "' rez", False, Nothing)
        End If

        Finally
            frmKasaUgo_1024.gantner_zatvori_klijent(PREPAIDClient)
        End Try
    End Function
End Module
