' Prints the header block of a point-of-sale receipt for one receipt ID. It reads from MprGlava
' when Zakljuceni is set and from RacuniG otherwise, and it queries that same table again for each
' later block. Output runs in a fixed order: title lines, an optional loyalty QR code, the number
' and date block, the link to a cancelled receipt, operator and hour, table or delivery data,
' internal number, card data, delivery person, and a closing separator. Most branches are switched
' by GetSetting values under myEXEname/"Param". Opcija, Back and Odgoda are set from the first
' query and steer the later blocks.
Imports ThoughtWorks.QRCode.Codec

Partial Module modPOSIspisi
    ''' <summary>
    ''' IDRačuna is used as the key of whichever header table Zakljuceni selects, and the same key
    ''' is reused in every later query. Dostava assumes the Stol column holds the delivery number
    ''' offset by 100000. Any exception escaping the outer Try stops all output that follows it and
    ''' shows an error box, but lines already passed to p stay printed.
    ''' </summary>
    Private Sub PodaciRačunaWIN(IDRačuna As Long, Optional IspisStola As Boolean = False, Optional Storno As Boolean = False, Optional Kopija As Boolean = False, Optional Zakljuceni As Boolean = False, Optional Dostava As Boolean = False, Optional PansionskaPrehrana As Boolean = False)
        Dim Sto As String = ""
        Dim Mjesto As String
        Dim Odgoda As Integer
        Dim BrojRacunaZaRacun As String
        Dim ListaRacuna As DataTable
        ' rs is reassigned by almost every block below, so each block must run its own query
        ' before reading columns from rs.
        Dim rs, rs1, rs2, rs3 As DataTable
        Dim Opcija As Boolean
        Dim Back As Boolean
        Dim LoyalityBonus As Boolean
        Dim LoyalityMojCaffe As Boolean
        Dim LoyalityPlusP As Boolean
        Dim Loy1 As String
        Dim Loy2 As String
        Dim Loy3 As String
        Dim Loy4 As String
        Dim Loy5 As String

        Dim bmp As Image
        Dim ImaLoy As Boolean
        Dim Odgovor As String
        Dim LB2D As QRCodeEncoder

        Try
            If Zakljuceni = True Then
                ' Closed receipts come from MprGlava and open ones from RacuniG. This same split
                ' is repeated in every later query that has a Zakljuceni branch.
                rs = SelectResult("Select * from MprGlava WHERE ID=" & IDRačuna, False, Nothing)
            Else
                rs = SelectResult("Select * from RacuniG WHERE ID=" & IDRačuna, False, Nothing)
            End If
            ' Storno takes precedence over Kopija, so only one of those two titles is printed.
            ' PansionskaPrehrana is tested on its own, so a storno can get both its title and the
            ' board title, each followed by a separator.
            If Storno = True Then
                Sto = POS_Sredina(My.Resources.S_T_O_R_N_O_R_A_Č_U_N_A, False, myPrinter.ZnakovaUredu, False, False)
                POSCrtaWIN(True)
            ElseIf Kopija = True Then
                Sto = POS_Sredina(My.Resources.K_O_P_I_J_A_R_A_Č_U_N_A, False, myPrinter.ZnakovaUredu, False, False)
                POSCrtaWIN(True)
            End If
            If PansionskaPrehrana = True Then
                Sto = POS_Sredina(My.Resources.PANSIONSKA_PREHRANA, False, myPrinter.ZnakovaUredu, False, False)
                POSCrtaWIN(True)
            End If
            Opcija = False
            Back = False
            Mjesto = ""
            Odgoda = 0
            rs2 = Nothing
            ' With no header row, Opcija and Back both stay False. The number block below then
            ' still reads rs.Rows(0), which raises an exception that the outer handler reports.
            If rs.Rows.Count > 0 Then
                ' Mjesto takes the city of the configured MT, which defaults to "1". It stays
                ' empty when MT has no match and is used only in the place-and-date line.
                rs1 = SelectResult("Select PTT,Grad from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
                If rs1.Rows.Count > 0 Then Mjesto = rs1.Rows(0).Item("Grad")
                ' A customer with a nonzero BrojR1 sets Opcija and loads that customer's payment
                ' delay (Odgoda) in days. A customer with BrojR1 = 0 sets Back instead. Kupac = 0
                ' leaves both False, and that selects the short number-and-date header.
                If rs.Rows(0).Item("Kupac") <> 0 And rs.Rows(0).Item("BrojR1") <> 0 Then
                    Opcija = True
                    rs2 = SelectResult("Select Odgoda from Adresar where ID=" & rs.Rows(0).Item("Kupac"), False, Nothing)
                    Odgoda = rs2.Rows(0).Item("Odgoda")
                ElseIf rs.Rows(0).Item("Kupac") <> 0 And rs.Rows(0).Item("BrojR1") = 0 Then
                    Back = True
                End If
            End If
            LoyalityBonus = False
            LoyalityMojCaffe = False
            LoyalityPlusP = False
            If GetSetting(myEXEname, "Param", "LoyaltyBonus", "0") = "1" Then LoyalityBonus = True
            If GetSetting(myEXEname, "Param", "LoyaltyMojCaffe", "0") = "1" Then LoyalityMojCaffe = True
            If GetSetting(myEXEname, "Param", "LoyaltyPlusP", "0") = "1" Then LoyalityPlusP = True
            Loy1 = GetSetting(myEXEname, "Param", "Loy1", "")
            Loy2 = GetSetting(myEXEname, "Param", "Loy2", "")
            Loy3 = GetSetting(myEXEname, "Param", "Loy3", "")
            Loy4 = GetSetting(myEXEname, "Param", "Loy4", "")
            Loy5 = GetSetting(myEXEname, "Param", "Loy5", "")
            ImaLoy = False
            ' ImaLoy becomes True when any one of the five Loy texts is non-empty. It decides
            ' whether the QR code is painted next to those texts or on its own, and how much
            ' spacing follows it.
            If Len(Loy1) > 0 Or Len(Loy2) > 0 Or Len(Loy3) > 0 Or Len(Loy4) > 0 Or Len(Loy5) > 0 Then ImaLoy = True
            ' The QR block runs only when Bonus or MojCaffe is enabled and RacuniRAWIspis is "0".
            ' When both programs are enabled, Bonus wins in each If/ElseIf below.
            If (LoyalityBonus = True Or LoyalityMojCaffe = True) And GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                ' The inner Try swallows any failure while building or painting the QR code, so
                ' the rest of the receipt still prints. Finally disposes the bitmap.
                Try
                    If IDRačuna <> 0 Then
                        LB2D = New QRCodeEncoder
                        Odgovor = ""
                        LB2D.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                        ' The scale is LoyQRSize + 1; for example, the default "2" gives a scale
                        ' of 3. Version comes from QR_verzija (default 6), and low error
                        ' correction is used.
                        LB2D.QRCodeScale = CDbl(GetSetting(myEXEname, "Param", "LoyQRSize", "2")) + 1
                        LB2D.QRCodeVersion = GetSetting(myEXEname, "Param", "QR_verzija", "6")
                        LB2D.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.L

                        If LoyalityBonus = True Then
                            Odgovor = LoyaltyBonus2DBarcode(IDRačuna)
                        ElseIf LoyalityMojCaffe = True Then
                            Odgovor = modLoyaltyMojCaffe.LoyalityMojCaffe(IDRačuna)
                        End If
                        ' An empty answer from either loyalty function skips the whole QR section,
                        ' including its caption and spacing.
                        If Odgovor <> "" Then
                            bmp = LB2D.Encode(Odgovor)
                            If Not IsNothing(bmp) Then
                                If LoyalityBonus = True Then
                                    p.Print("  Loyalty bonus")
                                ElseIf LoyalityMojCaffe = True Then
                                    p.Print("  Loyalty program: www.mojcaffe.com")
                                    Dim BikKod As String
                                    Dim xx As Integer
                                    BikKod = ""
                                    ' Inserts "-" after every fourth character, because xx \ 4
                                    ' equals xx / 4 only when xx is a multiple of 4. For example,
                                    ' "ABCDEFGH" becomes "ABCD-EFGH-", and "ABCDEF" becomes
                                    ' "ABCD-EF".
                                    For xx = 1 To Len(Odgovor)
                                        BikKod = BikKod & Mid(Odgovor, xx, 1)
                                        If xx \ 4 = xx / 4 Then BikKod = BikKod & "-"
                                    Next xx
                                    ' Size and bold are raised just for the BIK line and restored
                                    ' right after, so the lines that follow keep the previous
                                    ' font.
                                    p.FontSize = p.FontSize + 2
                                    p.FontBold = True
                                    p.Print("  BIK: " & BikKod)
                                    p.FontSize = p.FontSize - 2
                                    p.FontBold = False
                                End If
                                p.Print()
                                If ImaLoy = True Then
                                    ' With loyalty texts present, the code is painted near the
                                    ' left edge at X 100 and the five texts go through POSDesno.
                                    ' Empty texts are passed as well.
                                    p.PaintPicture(bmp, 100, p.CurrentY)
                                    POSDesno(Loy1)
                                    POSDesno(Loy2)
                                    POSDesno(Loy3)
                                    POSDesno(Loy4)
                                    POSDesno(Loy5)
                                Else
                                    ' When LoyQRSize is unset, this chain takes the "2" branch,
                                    ' as the scale set above does. Values other than 0 to 3 paint
                                    ' nothing here and add no spacing below.
                                    If GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "0" Then
                                        p.PaintPicture(bmp, 1600, p.CurrentY)
                                    ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "1" Then
                                        p.PaintPicture(bmp, 1400, p.CurrentY)
                                    ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "2" Then
                                        p.PaintPicture(bmp, 1150, p.CurrentY)
                                    ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "3") = "3" Then
                                        p.PaintPicture(bmp, 800, p.CurrentY)
                                    End If
                                End If
                                ' Without loyalty texts, CurrentY is moved past the painted image:
                                ' its pixel height times TwipsPerPixelY plus a margin. For
                                ' example, a 120-pixel image with TwipsPerPixelY of 15 at size "2"
                                ' moves down 1800 + 300 = 2100. The number of blank p.Print calls
                                ' also grows with the size.
                                If GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "0" Then
                                    If ImaLoy = False Then
                                        p.CurrentY = p.CurrentY + bmp.Size.Height * p.TwipsPerPixelY + 100
                                        p.Print()
                                    End If
                                ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "1" Then
                                    ' For size "1", the result is two blank prints without loyalty
                                    ' texts and one with them. Size "0" gives one blank print
                                    ' without texts and none with them.
                                    If ImaLoy = False Then
                                        p.CurrentY = p.CurrentY + bmp.Size.Height * p.TwipsPerPixelY + 200
                                        p.Print()
                                    End If
                                    p.Print()
                                ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "2") = "2" Then
                                    ' Sizes "2" and "3" always add four and six blank prints. The
                                    ' height jump is applied only when ImaLoy is False.
                                    If ImaLoy = False Then p.CurrentY = p.CurrentY + bmp.Size.Height * p.TwipsPerPixelY + 300
                                    p.Print()
                                    p.Print()
                                    p.Print()
                                    p.Print()
                                ElseIf GetSetting(myEXEname, "Param", "LoyQRSize", "3") = "3" Then
                                    If ImaLoy = False Then p.CurrentY = p.CurrentY + bmp.Size.Height * p.TwipsPerPixelY + 100
                                    p.Print()
                                    p.Print()
                                    p.Print()
                                    p.Print()
                                    p.Print()
                                    p.Print()
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception

                Finally
                    If Not IsNothing(bmp) Then bmp.Dispose()
                End Try
            End If
            ' Short form, used when the receipt has no customer: it prints Rn with the
            ' BrRacuna-FiskMTOznaka(MT)-Kasa triple and the receipt date. Example: BrRacuna 125
            ' with Kasa 2 gives "125-" then the MT mark then "-2".
            If (Opcija = False) And (Back = False) Then
                p.Write(New String() {My.Resources.Rn & rs.Rows(0).Item("BrRacuna").ToString & "-" & FiskMTOznaka(rs.Rows(0).Item("MT")).ToString & "-" & rs.Rows(0).Item("Kasa").ToString})
                POSDesno(My.Resources.Datum & Format(rs.Rows(0).Item("DatumRacuna"), "dd.MM.yyyy").ToString)
            ElseIf GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                ' When BrojFakture is 0, only the fiscal mark is printed, on a line of its own.
                If rs.Rows(0).Item("BrojFakture") <> 0 Then
                    p.Write(New String() {"Broj fakture :"})
                    POSDesno(rs.Rows(0).Item("BrojFakture").ToString & "-" & FiskMTOznaka(rs.Rows(0).Item("MT")) & "-99999")
                    p.Write(New String() {"Fisk.oznaka :"})
                    POSDesno(rs.Rows(0).Item("BrRacuna").ToString & "-" & FiskMTOznaka(rs.Rows(0).Item("MT")).ToString & "-" & rs.Rows(0).Item("Kasa").ToString)
                Else
                    p.Print(New String() {"Fisk.oznaka :" & rs.Rows(0).Item("BrRacuna").ToString & "-" & FiskMTOznaka(rs.Rows(0).Item("MT")).ToString & "-" & rs.Rows(0).Item("Kasa").ToString})
                End If
                p.Write(New String() {My.Resources.Datum3})
                POSDesno(Mjesto & "," & Format(rs.Rows(0).Item("DatumRacuna"), "dd.MM.yyyy"))
                ' With Drzava "2", only the hour is printed here, under a literal label. The
                ' delivery date and due date are printed only for other Drzava values.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Write(New String() {"Ura:"})
                    POSDesno(rs.Rows(0).Item("Sat"))
                Else
                    p.Write(New String() {My.Resources.Sat0})
                    POSDesno(rs.Rows(0).Item("Sat"))
                    p.Write(New String() {My.Resources.Datum_isporuke0})
                    POSDesno(Format(rs.Rows(0).Item("DatumRacuna"), "dd.MM.yyyy"))
                    p.Write(New String() {My.Resources.Datum_dospijeća0})
                    ' The due date is DatumRacuna plus Odgoda days; for example, a receipt dated
                    ' 10.03 with Odgoda 15 gives 25.03. In the Back case Odgoda stays 0, so the
                    ' due date equals the receipt date.
                    POSDesno(Format(rs.Rows(0).Item("DatumRacuna").AddDays(Odgoda), "dd.MM.yyyy"))
                End If
            Else
                ' Customer form with IspisiSatBoldNaRacunu on: the invoice number is shown as
                ' BrojFakture/GodinaFakture, and the hour is printed bold at size 16. The font is
                ' then reset to size 10 for the date lines.
                If rs.Rows(0).Item("BrojFakture") <> 0 Then
                    p.Write(New String() {"Broj fakture :"})
                    POSDesno(rs.Rows(0).Item("BrojFakture").ToString & "/" & rs.Rows(0).Item("GodinaFakture").ToString)
                    p.Write(New String() {"Fisk.oznaka :"})
                    POSDesno(rs.Rows(0).Item("BrRacuna").ToString & "-" & FiskMTOznaka(rs.Rows(0).Item("MT")).ToString & "-" & rs.Rows(0).Item("Kasa").ToString)
                Else
                    p.Print(New String() {"Fisk.oznaka :" & rs.Rows(0).Item("BrRacuna").ToString & "-" & FiskMTOznaka(rs.Rows(0).Item("MT")).ToString & "-" & rs.Rows(0).Item("Kasa").ToString})
                End If
                p.Write(New String() {My.Resources.Datum3})
                POSDesno(Mjesto & "," & Format(rs.Rows(0).Item("DatumRacuna"), "dd.MM.yyyy"))

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.FontBold = True
                    p.FontSize = 16
                    p.Write(New String() {"Ura:"})
                    POSDesno(rs.Rows(0).Item("Sat"))
                    p.FontBold = False
                    p.FontSize = 10
                Else
                    p.FontBold = True
                    p.FontSize = 16
                    p.Write(New String() {My.Resources.Sat0})
                    POSDesno(rs.Rows(0).Item("Sat"))
                    p.FontBold = False
                    p.FontSize = 10
                    p.Write(New String() {My.Resources.Datum_isporuke0})
                    POSDesno(Format(rs.Rows(0).Item("DatumRacuna"), "dd.MM.yyyy"))
                    p.Write(New String() {My.Resources.Datum_dospijeća0})
                    POSDesno(Format(rs.Rows(0).Item("DatumRacuna").AddDays(Odgoda), "dd.MM.yyyy"))
                End If
            End If
            ' A nonzero StornoVezaID links to another receipt. The link is first sought by IDOrg
            ' among open receipts (RacuniG) and then by ID among closed ones (MPRGlava). Nothing
            ' is printed when neither table matches.
            If rs.Rows(0).Item("StornoVezaID") <> 0 Then
                rs2 = Nothing

                rs2 = SelectResult("Select BrRacuna,MT,Kasa,Datum,DatumRacuna from RacuniG where IDOrg = " & rs.Rows(0).Item("StornoVezaID"), False, Nothing)
                If rs2.Rows.Count = 0 Then
                    rs2 = SelectResult("Select BrRacuna,MT,Kasa,Datum,DatumRacuna from MPRGlava where ID = " & rs.Rows(0).Item("StornoVezaID"), False, Nothing)
                End If
                If rs2.Rows.Count > 0 Then
                    p.Print(My.Resources.Veza_Rn & rs2.Rows(0).Item("BrRacuna") & "-" & FiskMTOznaka(rs2.Rows(0).Item("MT")) & "-" & rs2.Rows(0).Item("Kasa"))
                    ' Datum supplies the fiscal date with time to the second, while DatumRacuna
                    ' supplies the print date without a time.
                    p.Print(My.Resources.Fiskalni_datum0 & Format(rs2.Rows(0).Item("Datum"), "dd.MM.yyyy HH:mm:ss"))
                    p.Print(My.Resources.Datum_ispisa1 & Format(rs2.Rows(0).Item("DatumRacuna"), "dd.MM.yyyy"))
                End If
            End If
            BrojRacunaZaRacun = ""
            ' The internal number is the count of receipts that share this receipt's operator, MT,
            ' Kasa and year and have BrRacuna up to this one. Closed receipts must also share Z. A
            ' count of 0 is shown as 1; for example, an operator's third receipt of the year
            ' prints 3.
            If GetSetting(myEXEname, "Param", "IspisInternogBrRacuna", "0") = "1" Then
                ListaRacuna = Nothing
                If Zakljuceni = True Then
                    ' These columns are read from the original header row, so this count must run
                    ' before rs is overwritten by the operator query below.
                    ListaRacuna = SelectResult(" Select count(ID) as IntBroj from MPRGlava  where Operater = " & rs.Rows(0).Item("Operater") & " and MT = " & rs.Rows(0).Item("MT") & " and Kasa = " & rs.Rows(0).Item("Kasa") & " and Godina = " & rs.Rows(0).Item("Godina") & " and Z = " & rs.Rows(0).Item("Z") & " and BrRacuna <= " & rs.Rows(0).Item("BrRacuna"), False, Nothing)
                Else
                    ListaRacuna = SelectResult(" Select count(ID) as IntBroj from RacuniG  where Operater = " & rs.Rows(0).Item("Operater") & " and MT = " & rs.Rows(0).Item("MT") & " and Kasa = " & rs.Rows(0).Item("Kasa") & " and Godina = " & rs.Rows(0).Item("Godina") & " and BrRacuna <= " & rs.Rows(0).Item("BrRacuna"), False, Nothing)
                End If
                If ListaRacuna.Rows.Count > 0 Then BrojRacunaZaRacun = IIf(ListaRacuna.Rows(0).Item("IntBroj") = 0, 1, ListaRacuna.Rows(0).Item("IntBroj"))
            End If
            ' Fiscalized mode always prints the operator name. Outside that mode, the name is
            ' printed only when BlagajnikNaRacunu is "1" and the internal number is off, because
            ' the internal-number block prints the name next to the number instead.
            If myFiskalizirano = True Then
                If Zakljuceni = True Then
                    rs = SelectResult(" SELECT Operateri.ImeOperatera  FROM MprGlava LEFT JOIN  Operateri ON MprGlava.Operater = Operateri.ID  where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    rs = SelectResult(" SELECT Operateri.ImeOperatera  FROM RacuniG LEFT JOIN  Operateri ON RacuniG.Operater = Operateri.ID  where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If
                If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                    ' The name is passed to Write here, and the line is completed by the POSDesno
                    ' of the hour or by the plain p.Print in the next block. In bold-hour mode,
                    ' the name is cut to ZnakovaUredu characters and ends its own line, because
                    ' the hour gets a separate labelled line.
                    p.Write(New String() {rs.Rows(0).Item("ImeOperatera").ToString})
                Else
                    p.Print(New String() {Mid(rs.Rows(0).Item("ImeOperatera").ToString, 1, myPrinter.ZnakovaUredu)})
                End If
            Else
                If GetSetting(myEXEname, "Param", "BlagajnikNaRacunu", "1") = "1" And GetSetting(myEXEname, "Param", "IspisInternogBrRacuna", "0") = "0" Then
                    If Zakljuceni = True Then
                        rs = SelectResult(" SELECT Operateri.ImeOperatera  FROM MprGlava LEFT JOIN  Operateri ON MprGlava.Operater = Operateri.ID  where MprGlava.ID = " & IDRačuna, False, Nothing)
                    Else
                        rs = SelectResult(" SELECT Operateri.ImeOperatera  FROM RacuniG LEFT JOIN  Operateri ON RacuniG.Operater = Operateri.ID  where RacuniG.ID = " & IDRačuna, False, Nothing)
                    End If
                    p.Write(New String() {rs.Rows(0).Item("ImeOperatera").ToString})
                End If
            End If
            If myFiskalizirano = True Then
                If Zakljuceni = True Then
                    rs = SelectResult(" SELECT MprGlava.Sat, MprGlava.Stol  FROM MprGlava  where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    rs = SelectResult(" SELECT RacuniG.Sat, RacuniG.Stol  FROM RacuniG  where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If
                ' The customer forms already printed the hour in the number block, so here they
                ' only end the line that the operator name started.
                If (Opcija = False) And (Back = False) Then
                    If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                        POSDesno(Format(Convert.ToDateTime(rs.Rows(0).Item("Sat")), "HH:mm:ss").ToString)
                    Else
                        p.FontBold = True
                        p.FontSize = 16
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            p.Write(New String() {"Ura:"})
                        Else
                            p.Write(New String() {My.Resources.Sat0})
                        End If
                        POSDesno(rs.Rows(0).Item("Sat"))
                        p.FontBold = False
                        p.FontSize = 10
                    End If
                Else
                    p.Print()
                End If
            Else
                ' Outside fiscalized mode, SatNaRacunu "1" puts the hour after the operator name.
                ' Otherwise an empty line is printed so that whatever was passed to Write still
                ' gets ended.
                If GetSetting(myEXEname, "Param", "SatNaRacunu", "1") = "1" Then
                    If Zakljuceni = True Then
                        rs = SelectResult(" SELECT MprGlava.Sat, MprGlava.Stol  FROM MprGlava  where MprGlava.ID = " & IDRačuna, False, Nothing)
                    Else
                        rs = SelectResult(" SELECT RacuniG.Sat, RacuniG.Stol  FROM RacuniG  where RacuniG.ID = " & IDRačuna, False, Nothing)
                    End If
                    POSDesno(Format(Convert.ToDateTime(rs.Rows(0).Item("Sat")), "HH:mm:ss").ToString)
                Else
                    p.Print(New String() {""})
                End If
            End If
            ' The table block re-reads Sat, Stol and NazivStola. Without IspisiNazivStola, or with
            ' an empty NazivStola, only the table or delivery label is printed.
            If IspisStola = True Then
                If Zakljuceni = True Then
                    rs = SelectResult(" SELECT MprGlava.Sat, MprGlava.Stol, MPRGlava.NazivStola  FROM MprGlava  where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    rs = SelectResult(" SELECT RacuniG.Sat, RacuniG.Stol, RacuniG.NazivStola  FROM RacuniG  where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If
                If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                    If Len(rs.Rows(0).Item("NazivStola")) = 0 Then
                        If Dostava = True Then
                            ' Delivery numbers are stored offset by 100000; for example, Stol
                            ' 100012 prints delivery 12.
                            p.Print(New String() {My.Resources.Dostava1 & (rs.Rows(0).Item("Stol") - 100000).ToString})
                        ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            p.Print(New String() {"Miza:" & rs.Rows(0).Item("Stol").ToString})
                        Else
                            ' The label is taken from TekstNaFormiStol, falling back to the Stol0
                            ' resource, and is followed by the table's name when StoloviNazivNaziv
                            ' returns one, or by the raw Stol number otherwise. IIf evaluates both
                            ' arms, so StoloviNazivNaziv is called twice in every case.
                            p.Print(New Object() {IIf(StoloviNazivNaziv(rs.Rows(0).Item("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & StoloviNazivNaziv(rs.Rows(0).Item("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & rs.Rows(0).Item("Stol").ToString)})
                        End If
                    Else
                        If Dostava = True Then
                            p.Print(New String() {My.Resources.Dostava1 & (rs.Rows(0).Item("Stol") - 100000).ToString})
                        ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            p.Print(New String() {"Miza:" & rs.Rows(0).Item("Stol").ToString})
                        Else
                            p.Print(New Object() {IIf(StoloviNazivNaziv(rs.Rows(0).Item("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & StoloviNazivNaziv(rs.Rows(0).Item("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & rs.Rows(0).Item("Stol").ToString)})
                        End If
                        ' A non-empty NazivStola also adds a separator and then a block chosen by
                        ' its first character: "ß" for a registered customer, "¤" for a delivery
                        ' address, and any other character for the name printed as is.
                        POSCrtaWIN(True)
                        If Left(rs.Rows(0).Item("NazivStola"), 1) = "ß" Then
                            rs1 = Nothing
                            ' After "ß" comes the numeric ID looked up in AdresarEvidencijski for
                            ' the configured MT; for example, "ß45" reads ID 45. Name, address,
                            ' postal code with city, and PB are centred in bold at size 12.
                            rs1 = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & CLng(Mid(rs.Rows(0).Item("NazivStola"), 2)).ToString, False, Nothing)
                            If rs1.Rows.Count > 0 Then
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    p.Print(New String() {My.Resources.Stranka})
                                Else
                                    p.Print(New String() {My.Resources.Kupac})
                                End If
                                p.FontBold = True
                                p.FontSize = 12
                                POS_Sredina(rs1.Rows(0).Item("Naziv").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                POS_Sredina(rs1.Rows(0).Item("Adresa").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                POS_Sredina(rs1.Rows(0).Item("PTT").ToString & " " & rs1.Rows(0).Item("Grad").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                POS_Sredina(rs1.Rows(0).Item("PB").ToString, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                        ElseIf Left(rs.Rows(0).Item("NazivStola"), 1) = "¤" Then
                            Dim suba(1) As Object
                            ' After "¤" come two comma-separated numbers: the delivery-address ID
                            ' and its sub-entry ID2. For example, "¤12,3" gives ID 12 and ID2 3.
                            ' The join also requires the configured MT and BrKase to match
                            ' AdresarDostava.
                            suba = Split(Mid(rs.Rows(0).Item("NazivStola"), 2), ",")
                            rs3 = Nothing
                            rs3 = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & CLng(suba(0)).ToString & " and AdresarDostavaDodatno.ID2=" & CLng(suba(1)).ToString, False, Nothing)

                            If rs3.Rows.Count > 0 Then
                                p.Print(New String() {My.Resources.Adresa_dostave})
                                p.FontBold = True
                                p.FontSize = 12
                                ' Each contact field is printed centred only when it is non-empty,
                                ' so missing fields leave no blank lines.
                                If Len(rs3.Rows(0).Item("BrojTelefona")) > 0 Then POS_Sredina(rs3.Rows(0).Item("BrojTelefona").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Naziv")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Naziv").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Adresa")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Adresa").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Grad")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Grad").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("KontaktOsoba")) > 0 Then POS_Sredina(rs3.Rows(0).Item("KontaktOsoba").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("OIB")) > 0 Then POS_Sredina(rs3.Rows(0).Item("OIB").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Email")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Email").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Odjel")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Odjel").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Kat")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Kat").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                p.FontBold = True
                                ' The two note fields are printed bold at the smaller size 8,
                                ' after the address details.
                                p.FontSize = 8
                                If Len(rs3.Rows(0).Item("Napomena1")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Napomena1").ToString, False, myPrinter.ZnakovaUredu, False, False)
                                If Len(rs3.Rows(0).Item("Napomena2")) > 0 Then POS_Sredina(rs3.Rows(0).Item("Napomena2").ToString, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                        Else
                            p.FontBold = True
                            p.FontSize = 10
                            p.Print(New String() {rs.Rows(0).Item("NazivStola").ToString})
                        End If
                    End If
                Else
                    If Dostava = True Then
                        p.Print(New String() {My.Resources.Dostava1 & (rs.Rows(0).Item("Stol") - 100000).ToString})
                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Print(New String() {"Miza:" & rs.Rows(0).Item("Stol").ToString})
                    Else
                        p.Print(New Object() {IIf(StoloviNazivNaziv(rs.Rows(0).Item("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & StoloviNazivNaziv(rs.Rows(0).Item("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & rs.Rows(0).Item("Stol").ToString)})
                    End If
                End If
            End If
            ' Font settings are reset because the table sub-blocks may leave bold text at size 8,
            ' 10, 12 or 16.
            p.FontBold = False
            p.FontSize = 10
            ' The block runs only when a number was actually computed above. It prints the first
            ' 16 characters of the operator name, a space, and the internal number, in bold at
            ' size 14.
            If GetSetting(myEXEname, "Param", "IspisInternogBrRacuna", "0") = "1" And BrojRacunaZaRacun <> "" Then
                If Zakljuceni = True Then
                    rs = SelectResult(" SELECT Operateri.ImeOperatera  FROM MprGlava LEFT JOIN  Operateri ON MprGlava.Operater = Operateri.ID  where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    rs = SelectResult(" SELECT Operateri.ImeOperatera  FROM RacuniG LEFT JOIN  Operateri ON RacuniG.Operater = Operateri.ID  where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If
                p.FontBold = True
                p.FontSize = 14
                p.Print(New String() {Mid(rs.Rows(0).Item("ImeOperatera"), 1, 16).ToString & " " & BrojRacunaZaRacun.ToString})
                p.FontBold = False
                p.FontSize = 10
            End If
            ' Loyality "1" finds the card through the receipt's Loyalty column, limited to the
            ' configured MT. Because LoyalityBodovi is left-joined, a card without a points row
            ' still prints, with its points taken as 0.
            If GetSetting(myEXEname, "Param", "Loyality", "0") = "1" Then
                Dim UkupnoBodova As Decimal = 0
                If Zakljuceni = True Then
                    rs = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join MPRGlava on LoyalityCard.Kartica = MPRGlava.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where MPRGlava.ID = " & IDRačuna & " and MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                Else
                    rs = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join RacuniG on LoyalityCard.Kartica = RacuniG.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where RacuniG.ID = " & IDRačuna & " and RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                End If
                If rs.Rows.Count > 0 Then
                    p.Print(My.Resources.LOYALITY_KARTICA)
                    p.Print(rs.Rows(0).Item("NazivKorisnika"))
                    ' A card flagged RucniOdabir prints only the holder name and the expiry date.
                    ' Other cards also print the address, postal code with city, and tax number.
                    If rs.Rows(0).Item("RucniOdabir") = True Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            p.Print("KARTICA VELJA DO: " & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                        Else
                            p.Print(My.Resources.KARTICA_VRIJEDI_DO & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                        End If
                    Else
                        p.Print(rs.Rows(0).Item("AdresaKorisnika"))
                        p.Print(rs.Rows(0).Item("PTT") & " " & rs.Rows(0).Item("Grad"))
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            p.Print("DDV ID: " & rs.Rows(0).Item("OIBKorisnika"))
                            p.Print("KARTICA VELJA DO: " & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                        Else
                            p.Print(My.Resources.OIB1 & rs.Rows(0).Item("OIBKorisnika"))
                            p.Print(My.Resources.KARTICA_VRIJEDI_DO & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                        End If

                    End If
                    If IsDBNull(rs.Rows(0).Item("UkupnoBodova")) = True Then
                        UkupnoBodova = 0
                    Else
                        UkupnoBodova = rs.Rows(0).Item("UkupnoBodova")
                    End If
                    ' The points line is printed only when the total is above zero and the card
                    ' has SkupljaBodove set.
                    If (UkupnoBodova > 0) And (rs.Rows(0).Item("SkupljaBodove") = True) Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            p.Print("SKUPAJ TOČKIH: " & rs.Rows(0).Item("UkupnoBodova"))
                        Else
                            p.Print(My.Resources.UKUPNO_SAKUPLJENIH_BODOVA & rs.Rows(0).Item("UkupnoBodova"))
                        End If

                    End If
                End If
            ElseIf GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
                ' Cent "1" matches the card by the Sifra of a payment row with this receipt ID, in
                ' MPRPlacanja or RacuniP. It prints only the name and the expiry date.
                If Zakljuceni = True Then
                    rs = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard inner join MPRPlacanja on LoyalityCard.Kartica = MPRPlacanja.Sifra where MPRPlacanja.ID = " & IDRačuna, False, Nothing)
                Else
                    rs = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard inner join RacuniP on LoyalityCard.Kartica = RacuniP.Sifra where RacuniP.ID = " & IDRačuna, False, Nothing)
                End If
                If rs.Rows.Count > 0 Then
                    p.Print(My.Resources.KARTICA0)
                    p.Print(rs.Rows(0).Item("NazivKorisnika"))
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Print("KARTICA VELJA DO: " & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                    Else
                        p.Print(My.Resources.KARTICA_VRIJEDI_DO & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                    End If
                End If
            End If

            ' This check does not depend on Loyality. With Loyality "1" and Cent "0", both the
            ' loyalty-card block and this RepkaKartice block can print. This lookup always goes
            ' through RacuniP, whatever Zakljuceni is.
            If GetSetting(myEXEname, "Param", "Cent", "0") = "0" Then
                rs = SelectResult(" Select RepkaKartice.Ime, RepkaKartice.VrijediDo  from RepkaKartice  inner join RacuniP on RepkaKartice.Sifra = RacuniP.Sifra  where RacuniP.ID = " & IDRačuna, False, Nothing)
                If rs.Rows.Count > 0 Then
                    p.Print(My.Resources.KARTICA0)
                    p.Print(rs.Rows(0).Item("Ime"))
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Print("KARTICA VELJA DO: " & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                    Else
                        p.Print(My.Resources.KARTICA_VRIJEDI_DO & Format(rs.Rows(0).Item("VrijediDo"), "dd.MM.yyyy"))
                    End If
                End If
            End If
            ' The delivery person is printed only for delivery receipts with DostavljacNaRacunu
            ' "1". The left join returns the receipt row even when it has no matching Dostavljaci
            ' entry.
            If GetSetting(myEXEname, "Param", "DostavljacNaRacunu", "0") = "1" And Dostava = True Then
                If Zakljuceni = True Then
                    rs = SelectResult(" SELECT Dostavljaci.Ime  FROM MprGlava LEFT JOIN  Dostavljaci ON MprGlava.Dostavljac = Dostavljaci.ID  where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    rs = SelectResult(" SELECT Dostavljaci.Ime  FROM RacuniG LEFT JOIN  Dostavljaci ON RacuniG.Dostavljac = Dostavljaci.ID  where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If
                p.Print(My.Resources.Dostavljač & rs.Rows(0).Item("Ime"))
            End If
            rs = Nothing
            ' The closing separator ends the header section. It is skipped whenever an exception
            ' jumps to the Catch below.
            POSCrtaWIN(True)

        Catch ex As Exception
            ' Every unexpected error in the header shows one message box with the exception text.
            ' The caller receives no error, because nothing is rethrown.
            moj_msgbox(My.Resources.GREŠKA_PodaciRačuna + vbNewLine + ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Module
