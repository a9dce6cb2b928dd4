' Prints one or more copies of an order ticket for a single printer, as text with ESC bold codes
' sent through POSIspis. IspisiKopijePoPrinteru loads the order rows and then, for each copy,
' walks them in sorted order. A printer change sends a header block, each printed row adds its own
' block, and every copy ends with the KrajIspisa sequence. Many parts of the ticket are switched
' on or off by GetSetting values in the Param section of myEXEname. The module-level p, p1 to p5,
' myPrinter and myKopija are shared state that this code reads or sets.
Partial Module modNarudzbeRAW

    ''' <summary>
    ''' mPrinter picks which order rows are printed, and mBrKopija sets how many times the whole
    ''' ticket is repeated; a count of zero or less prints nothing. Output goes out in many small
    ''' POSIspis sends rather than one buffer: the header as soon as it is built, then each row's
    ''' block, then the end sequence.
    ''' </summary>
    Private Sub IspisiKopijePoPrinteru(ByVal mMT As Long, ByVal mKasa As Long, ByVal mStol As Integer, ByVal mBrojNarudzbe As Long, ByVal mPrinter As Integer, ByVal mBrKopija As Integer)
        Dim mPrinterID As Integer
        Dim OdPrinter As Integer, TrenPrinter As Integer, i As Integer, mDoIspisa As Boolean
        Dim mNaziv As String, mKol As String
        Dim St As Integer, i9 As Integer
        Dim mPrinterCM As String
        Dim mNarudzbe As DataTable = Nothing
        Dim mastermeni As DataTable, mpodmeni As DataTable, LastTanjur As Integer, LastStolica As Integer
        Dim mTekstNaNar2 As String, i2 As Integer
        ' Rows come back sorted by Printer, Tanjur and BrStavke. The course banners, the seat
        ' banners and the look-ahead at the next row all depend on this order.
        mNarudzbe = SelectResult("Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer = " & mPrinter & " order by Printer, Tanjur, BrStavke", False, Nothing)
        ' With no rows there is no header, no copy and no end-of-ticket sequence.
        If mNarudzbe.Rows.Count = 0 Then GoTo NemaZapisa
        mTekstNaNar2 = ""
        Dim ph As Boolean = False
        LastStolica = 0
        mPrinterCM = ""
        mDoIspisa = False
        OdPrinter = 0
        LastTanjur = 0
        mastermeni = Nothing
        ' NoCook of the MT record overrides the per-printer SamoPoruke setting in the row filter
        ' below. That check reads the first row, so the MT record must exist.
        mpodmeni = SelectResult("Select NoCook from MT where MT=" & mMT, False, Nothing)
        mNaziv = ""
        ' TrenPrinter counts distinct Tanjur values, not printers, because ToTable(True, ...)
        ' keeps unique values only. Rows with Tanjur 1, 1, 2 give 2, which turns on the course
        ' banners; a single course gives 1 and no banner.
        TrenPrinter = mNarudzbe.DefaultView.ToTable(True, "Tanjur").Rows.Count
        Dim x1, x2, x3, x4, x5 As Integer
        ' An empty setting gives -1, meaning this printer has no own order type. The price check
        ' below then falls back to the global TipNarudzbe. A non-numeric value fails the
        ' conversion to Integer.
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then x1 = -1 Else x1 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "")
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then x2 = -1 Else x2 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "")
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then x3 = -1 Else x3 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "")
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then x4 = -1 Else x4 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "")
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then x5 = -1 Else x5 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "")
        'Ispis narudžbi prema lokacijama barova
        Dim mLok As String = ""
        ' Each of the five printers may have an optional location label, printed in bold in that
        ' printer's header when it is not empty.
        Dim LokStola1 As String = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
        Dim LokStola2 As String = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
        Dim LokStola3 As String = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
        Dim LokStola4 As String = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
        Dim LokStola5 As String = GetSetting(myEXEname, "Param", "LokacijaStola5", "")
        ' Each pass rebuilds the whole ticket from the same mNarudzbe rows. mPrinterCM,
        ' LastTanjur, LastStolica and ph carry over from one copy to the next.
        For i = 1 To mBrKopija
            For i2 = 0 To mNarudzbe.Rows.Count - 1
                Dim StolNaziv As String = ""
                ' NazivStola turns the row's table number into the name shown in the header.
                StolNaziv = NazivStola(mNarudzbe.Rows(i2).Item("Stol"))
                ' myKopija is module state and is set True for each row. The header then adds the
                ' KOPIJA banner and takes the order number from the row's RBNar instead of from
                ' Brojcanik.
                myKopija = True
                Dim IspitajPrinter As Boolean = False
                mTekstNaNar2 = ""
                ' A change to a different non-zero seat clears ph, so the half-and-half banner
                ' below prints once per run of rows with the same seat.
                If mNarudzbe.Rows(i2).Item("Stolica") <> 0 Then
                    If LastStolica <> mNarudzbe.Rows(i2).Item("Stolica") Then ph = False
                End If
                ' A row is printed only when its printer has SamoPoruke off (setting "0" or
                ' missing) or the MT record has NoCook equal to 1. Any other row adds nothing to
                ' the ticket. The setting key is built from the row's printer number, e.g.
                ' SamoPoruke2.
                If (GetSetting(myEXEname, "Param", "SamoPoruke" & mNarudzbe.Rows(i2).Item("Printer").ToString, "0") = "0") Or (mpodmeni.Rows(0).Item("NoCook") = 1) Then
                    ' A printer number different from OdPrinter starts a new ticket header.
                    ' OdPrinter is 0 at the start of each copy, so the first printed row of a copy
                    ' enters here.
                    If mNarudzbe.Rows(i2).Item("Printer") <> OdPrinter Then
                        If mDoIspisa = True Then 'ako je bio sljedeći tanjur u trenputnoj narudžbi
                            ' An open ticket for the previous printer is closed first. POSIspis
                            ' with True returns the KrajIspisa text as a string, and the second
                            ' call sends it to the device named in mPrinterCM.
                            If mPrinterCM <> "" Then
                                mTekstNaNar2 = POSIspis(KrajIspisa(), True, "")
                                POSIspis(mTekstNaNar2, False, mPrinterCM)
                                OdPrinter = 0
                            End If
                        End If
                        mDoIspisa = True
                        mTekstNaNar2 = ""
                        ' Printers 1 to 5 map to p1 to p5, the order types x1 to x5 and the
                        ' locations LokStola1 to LokStola5. When the chosen printer object is
                        ' Nothing, a warning is shown and the row is skipped before OdPrinter
                        ' changes, so each later row for that printer shows the warning again.
                        If mNarudzbe.Rows(i2).Item("Printer") = 1 Then
                            p = p1
                            If IsNothing(p) Then
                                moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo KrajFora
                            End If
                            mPrinterCM = p1.DeviceName
                            IspitajPrinter = True
                            mPrinterID = x1
                            mLok = LokStola1
                        ElseIf mNarudzbe.Rows(i2).Item("Printer") = 2 Then
                            p = p2
                            If IsNothing(p) Then
                                moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA0, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo KrajFora
                            End If
                            mPrinterCM = p2.DeviceName
                            IspitajPrinter = True
                            mPrinterID = x2
                            mLok = LokStola2
                        ElseIf mNarudzbe.Rows(i2).Item("Printer") = 3 Then
                            p = p3
                            If IsNothing(p) Then
                                moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA1, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo KrajFora
                            End If
                            mPrinterCM = p3.DeviceName
                            IspitajPrinter = True
                            mPrinterID = x3
                            mLok = LokStola3
                        ElseIf mNarudzbe.Rows(i2).Item("Printer") = 4 Then
                            p = p4
                            If IsNothing(p) Then
                                moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA2, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo KrajFora
                            End If
                            mPrinterCM = p4.DeviceName
                            IspitajPrinter = True
                            mPrinterID = x4
                            mLok = LokStola4
                        ElseIf mNarudzbe.Rows(i2).Item("Printer") = 5 Then
                            p = p5
                            If IsNothing(p) Then
                                moj_msgbox(My.Resources.PRINTER_ZA_NARUDŽBE_NIJE_POSTA3, "!!!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo KrajFora
                            End If
                            mPrinterCM = p5.DeviceName
                            IspitajPrinter = True
                            mPrinterID = x5
                            mLok = LokStola5
                        Else
                            ' Any other printer number leaves p as it was but clears
                            ' IspitajPrinter, so the check after OdPrinter is set skips the rest
                            ' of the row.
                            IspitajPrinter = False
                            mPrinterID = -1
                            mLok = ""
                        End If
                        OdPrinter = mNarudzbe.Rows(i2).Item("Printer")
                        If IsNothing(p) Or IspitajPrinter = False Then GoTo KrajFora
                        ' IIf evaluates both of its branches, so ZaglavljeFirme and POSIspis run
                        ' even when PrintajHeader is False. If they throw, a message is shown and
                        ' the header goes on without the company block.
                        If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                            Try
                                mTekstNaNar2 = mTekstNaNar2 & IIf(myPrinter.PrintajHeader = True, POSIspis(ZaglavljeFirme(-1, False, False, False, True), True, ""), "")
                            Catch e As Exception
                                moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU0, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            End Try
                        End If
                        If myKopija = False Then
                            If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                Dim rbNar As DataTable = Nothing
                                Dim rbr As Long = 0
                                ' For an original ticket the number is Brojcanik's UkNarudzbi plus
                                ' 1, so a stored 57 prints 58; with no counter row it is 1. The
                                ' lookup uses the global myMT, not the mMT argument.
                                rbNar = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                                If rbNar.Rows.Count = 0 Then rbr = 1 Else rbr = rbNar.Rows(0).Item("Uk") + 1
                                mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & rbr.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            End If
                        Else
                            If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                ' A copy reuses the number stored with the row, so it matches the
                                ' ticket printed earlier.
                                Dim rbr As Long = mNarudzbe.Rows(i2).Item("RBNar")
                                mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & rbr.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            End If
                        End If
                        ' The location label of the chosen printer, when configured, follows the
                        ' order number line.
                        If mLok <> "" Then mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & mLok.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        ' Only one identification line is printed, chosen in this order: the bon
                        ' number when KasaSamoBon is "1", then the delivery number for a Dostava
                        ' row, then the table name unless BezStolova is "1".
                        If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                            mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & My.Resources.BON0 & mBrojNarudzbe.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        ElseIf mNarudzbe.Rows(i2).Item("Dostava") = True Then
                            ' Delivery orders are stored with table numbers offset by 100000, so
                            ' Stol 100023 prints as delivery 23.
                            mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & My.Resources.DOSTAVA0 & (mNarudzbe.Rows(i2).Item("Stol") - 100000).ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        ElseIf GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                            mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & StolNaziv & ESC2String(myPrinter.ESCUnBold) & vbLf
                        End If
                        ' Star lines as wide as the paper frame the customer block. The opening
                        ' line is always printed when this setting is on, but the closing line
                        ' only when a StoloviNaziv row was found.
                        If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                            For i9 = 1 To myPrinter.ZnakovaUredu
                                mTekstNaNar2 = mTekstNaNar2 & "*"
                            Next i9
                            mTekstNaNar2 = mTekstNaNar2 & vbLf
                            Dim mNaziviStolova As DataTable = Nothing, mKupacNaziv As String = "", mKupacPB As String = "", mKupacPTT As String = "", mKupacAdresa As String = "", mKupacGrad As String = ""
                            Dim mAdresaDostavaBroj As String = "", mAdresaDostavaNaziv As String = "", mAdresaDostavaAdresa As String = "", mAdresaDostavaGrad As String = "", mNapomena1 As String = ""
                            ' The table name is looked up by the MT and BrKase settings, not by
                            ' the mMT and mKasa arguments, together with the mStol argument.
                            mNaziviStolova = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & mStol, False, Nothing)
                            If mNaziviStolova.Rows.Count > 0 Then
                                ' KupacID and AdresarDostava decide between three cases. Neither
                                ' set prints the table's own name cut to 40 characters; a customer
                                ' ID prints the customer's address book fields; a delivery key
                                ' prints the delivery address. When both are set, nothing is
                                ' printed between the star lines.
                                If mNaziviStolova.Rows(0).Item("KupacID") = -1 And mNaziviStolova.Rows(0).Item("AdresarDostava") = "0,0" Then
                                    mTekstNaNar2 = mTekstNaNar2 & Mid(mNaziviStolova.Rows(0).Item("Naziv"), 1, 40) & vbLf
                                ElseIf mNaziviStolova.Rows(0).Item("KupacID") <> -1 And mNaziviStolova.Rows(0).Item("AdresarDostava") = "0,0" Then
                                    Dim mKupac As DataTable = Nothing
                                    mKupac = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & mNaziviStolova.Rows(0).Item("KupacID"), False, Nothing)
                                    If mKupac.Rows.Count > 0 Then
                                        mTekstNaNar2 = mTekstNaNar2 & My.Resources.Kupac & vbLf
                                        ' Each field goes on its own line and empty fields are
                                        ' left out; PTT and Grad share one line.
                                        If Len(mKupac.Rows(0).Item("Naziv")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mKupac.Rows(0).Item("Naziv").ToString & vbLf
                                        If Len(mKupac.Rows(0).Item("Adresa")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mKupac.Rows(0).Item("Adresa").ToString & vbLf
                                        If Len(mKupac.Rows(0).Item("PTT")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mKupac.Rows(0).Item("PTT").ToString & " " & mKupac.Rows(0).Item("Grad") & vbLf
                                        If Len(mKupac.Rows(0).Item("PB")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mKupac.Rows(0).Item("PB").ToString & vbLf
                                    End If
                                ElseIf mNaziviStolova.Rows(0).Item("KupacID") = -1 And mNaziviStolova.Rows(0).Item("AdresarDostava") <> "0,0" Then
                                    Dim sp(1) As Object
                                    ' AdresarDostava holds two IDs separated by a comma, so "12,3"
                                    ' looks up ID 12 and ID2 3. A value without a comma has no
                                    ' second element, and reading sp(1) throws.
                                    sp = Split(mNaziviStolova.Rows(0).Item("AdresarDostava"), ",")
                                    Dim mAdresaDostave As DataTable = Nothing
                                    mAdresaDostave = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & sp(0) & " and AdresarDostavaDodatno.ID2=" & sp(1), False, Nothing)
                                    If mAdresaDostave.Rows.Count > 0 Then
                                        mTekstNaNar2 = mTekstNaNar2 & My.Resources.Adresa_dostave & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("BrojTelefona")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("BrojTelefona").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Naziv")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Naziv").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Adresa")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Adresa").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Grad")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Grad").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("KontaktOsoba")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("KontaktOsoba").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("OIB")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("OIB").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Email")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Email").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Odjel")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Odjel").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Kat")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Kat").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Napomena1")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Napomena1").ToString & vbLf
                                        If Len(mAdresaDostave.Rows(0).Item("Napomena2")) > 0 Then mTekstNaNar2 = mTekstNaNar2 & mAdresaDostave.Rows(0).Item("Napomena2").ToString & vbLf
                                    End If
                                End If
                                For i9 = 1 To myPrinter.ZnakovaUredu
                                    mTekstNaNar2 = mTekstNaNar2 & "*"
                                Next i9
                                mTekstNaNar2 = mTekstNaNar2 & vbLf
                            End If
                        End If
                        ' myKopija was set True for this row above, so the header carries the bold
                        ' KOPIJA banner.
                        If myKopija = True Then
                            mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & My.Resources.KOPIJA0 & ESC2String(myPrinter.ESCUnBold) & vbLf
                        End If
                        ' Without tables the waiter name is bold and cut to half the width minus
                        ' 9, so 42 characters per line allow 12. Otherwise it is plain and cut to
                        ' the width minus 9, which is 33 at 42 characters.
                        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                            mTekstNaNar2 = mTekstNaNar2 & My.Resources.Konobar1 & ESC2String(myPrinter.ESCBold) & Mid(myImeOperatera, 1, myPrinter.ZnakovaUredu / 2 - 9) & ESC2String(myPrinter.ESCUnBold) & vbLf
                        Else
                            mTekstNaNar2 = mTekstNaNar2 & My.Resources.Konobar1 & Mid(myImeOperatera, 1, myPrinter.ZnakovaUredu - 9) & vbLf
                        End If
                        ' The time comes from the row that opened this header, which is the first
                        ' printed row for the printer.
                        mTekstNaNar2 = mTekstNaNar2 & My.Resources.Vrijeme & Format(mNarudzbe.Rows(i2).Item("Vrijeme"), "dd.MM.yyyy HH:mm") & vbLf
                        For i9 = 1 To myPrinter.ZnakovaUredu
                            mTekstNaNar2 = mTekstNaNar2 & "*"
                        Next i9
                        mTekstNaNar2 = mTekstNaNar2 & vbLf
                        ' The header is sent on its own before any item text, and the buffer is
                        ' emptied so the row text below starts fresh.
                        POSIspis(mTekstNaNar2, False, mPrinterCM)
                        mTekstNaNar2 = ""
                    End If
                    ' A course banner appears when Tanjur changes and the order has more than one
                    ' course. LastTanjur is not reset between copies, but because rows are sorted
                    ' by Tanjur, the first row of a new copy differs from the last row of the
                    ' previous one and the banner repeats.
                    If mNarudzbe.Rows(i2).Item("Tanjur") <> LastTanjur Then
                        If TrenPrinter > 1 Then
                            LastTanjur = mNarudzbe.Rows(i2).Item("Tanjur")
                            For i9 = 1 To myPrinter.ZnakovaUredu
                                mTekstNaNar2 = mTekstNaNar2 & "*"
                            Next i9
                            mTekstNaNar2 = mTekstNaNar2 & vbLf
                            mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & My.Resources.SLIJED0 & mNarudzbe.Rows(i2).Item("Tanjur").ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            For i9 = 1 To myPrinter.ZnakovaUredu
                                mTekstNaNar2 = mTekstNaNar2 & "*"
                            Next i9
                            mTekstNaNar2 = mTekstNaNar2 & vbLf
                        End If
                    End If
                    ' The half-and-half banner belongs only to a non-zero seat (Stolica). Rows
                    ' with seat 0 never show it and leave LastStolica unchanged.
                    If mNarudzbe.Rows(i2).Item("Stolica") <> 0 And ph = False Then
                        LastStolica = mNarudzbe.Rows(i2).Item("Stolica")
                        For i9 = 1 To myPrinter.ZnakovaUredu
                            mTekstNaNar2 = mTekstNaNar2 & "*"
                        Next i9
                        mTekstNaNar2 = mTekstNaNar2 & vbLf
                        mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & (POS_Sredina(My.Resources.POLA_POLA0, True, myPrinter.ZnakovaUredu, False, False)) & ESC2String(myPrinter.ESCUnBold) & vbLf
                        For i9 = 1 To myPrinter.ZnakovaUredu
                            mTekstNaNar2 = mTekstNaNar2 & "*"
                        Next i9
                        mTekstNaNar2 = mTekstNaNar2 & vbLf
                        ph = True
                    End If
                    ' kolicina is checked as text. A leading minus sign marks a cancelled
                    ' quantity, which gets a centred STORNO banner above the item.
                    If Mid(mNarudzbe.Rows(i2).Item("kolicina"), 1, 1) = "-" Then
                        For i9 = 1 To myPrinter.ZnakovaUredu
                            mTekstNaNar2 = mTekstNaNar2 & "*"
                        Next i9
                        mTekstNaNar2 = mTekstNaNar2 & vbLf
                        mTekstNaNar2 = mTekstNaNar2 & ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.STORNO0, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & vbLf
                        For i9 = 1 To myPrinter.ZnakovaUredu
                            mTekstNaNar2 = mTekstNaNar2 & "*"
                        Next i9
                        mTekstNaNar2 = mTekstNaNar2 & vbLf
                    End If
                    ' Only main items (IDVeza 0) get a quantity line, formatted by
                    ' IspisKolicineDecimale. Linked rows print under their parent without one.
                    If mNarudzbe.Rows(i2).Item("IDVeza") = 0 Then mTekstNaNar2 = mTekstNaNar2 & IspisKolicineDecimale(mNarudzbe.Rows(i2).Item("kolicina")) & " x " & vbLf
                    mNaziv = mNarudzbe.Rows(i2).Item("Naziv")
                    ' With NazivKasaNaNarudzbama on, a non-empty NazivKasa from Artikli replaces
                    ' the row's name. The first Artikli row is read, so the article must exist.
                    If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                        Dim mArtikl As DataTable = SelectResult("Select NazivKasa from Artikli where ID=" & mNarudzbe.Rows(i2).Item("IDArtikla"), False, Nothing)
                        If Len(mArtikl.Rows(0).Item("NazivKasa")) > 0 Then mNaziv = mArtikl.Rows(0).Item("NazivKasa")
                    End If
                    ' Long names wrap onto a second line, and anything past twice the width is
                    ' dropped. At 32 characters per line, a 70-character name prints characters
                    ' 1-32 and 33-64 and loses the last 6.
                    If Len(mNaziv) > myPrinter.ZnakovaUredu Then
                        mTekstNaNar2 = mTekstNaNar2 & Mid(mNaziv, 1, myPrinter.ZnakovaUredu) & vbLf
                        mTekstNaNar2 = mTekstNaNar2 & Mid(mNaziv, myPrinter.ZnakovaUredu + 1, myPrinter.ZnakovaUredu) & vbLf
                    Else : mTekstNaNar2 = mTekstNaNar2 & Mid(mNaziv, 1, myPrinter.ZnakovaUredu) & vbLf
                    End If
                    ' The line amount is hidden for order types 3 and 4. A printer with its own
                    ' TipNarudzbePrinterN value uses that value; otherwise the global TipNarudzbe
                    ' decides.
                    If mPrinterID = -1 Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 3 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then
                            ' Amount = quantity × price × (1 − discount/100). For example, 2 ×
                            ' 10.00 at 15 % gives 17.00, right-aligned to the paper width.
                            mKol = Format(mNarudzbe.Rows(i2).Item("kolicina") * mNarudzbe.Rows(i2).Item("Cijena") * (1 - mNarudzbe.Rows(i2).Item("Popust") / 100), "#,##0.00")
                            mTekstNaNar2 = mTekstNaNar2 & mKol.PadLeft(myPrinter.ZnakovaUredu, " ") & vbLf
                        End If
                    Else
                        If mPrinterID <> 3 And mPrinterID <> 4 Then
                            mKol = Format(mNarudzbe.Rows(i2).Item("kolicina") * mNarudzbe.Rows(i2).Item("Cijena") * (1 - mNarudzbe.Rows(i2).Item("Popust") / 100), "#,##0.00")
                            mTekstNaNar2 = mTekstNaNar2 & mKol.PadLeft(myPrinter.ZnakovaUredu, " ") & vbLf
                        End If
                    End If
                    ' Rows of Vrsta 4 list their menu components from NarudzbeMenu in BrStavkeMenu
                    ' order, each cut to one line. When MenuNeIspisatiObaveznuGrupu is "1",
                    ' components with Grupa 0 are left out.
                    If mNarudzbe.Rows(i2).Item("Vrsta") = 4 Then
                        If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                            mastermeni = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & mNarudzbe.Rows(i2).Item("ID") & ") order by BrStavkeMenu", False, Nothing)
                        Else
                            mastermeni = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & mNarudzbe.Rows(i2).Item("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)
                        End If
                        For St = 0 To mastermeni.Rows.Count - 1
                            mTekstNaNar2 = mTekstNaNar2 & Mid(mastermeni.Rows(St).Item("Naziv"), 1, myPrinter.ZnakovaUredu) & vbLf
                        Next St
                    End If
                    ' Up to five options are printed. Each appears only when its group is non-zero
                    ' and Opcija returns text for that group and option pair; Opcija is called a
                    ' second time to print the text, cut to one line.
                    If mNarudzbe.Rows(i2).Item("OpcijaIDGrupe1") <> 0 Then
                        If Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe1"), mNarudzbe.Rows(i2).Item("OpcijaID1")) <> "" Then
                            mTekstNaNar2 = mTekstNaNar2 & Mid(Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe1"), mNarudzbe.Rows(i2).Item("OpcijaID1")), 1, myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                    If mNarudzbe.Rows(i2).Item("OpcijaIDGrupe2") <> 0 Then
                        If Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe2"), mNarudzbe.Rows(i2).Item("OpcijaID2")) <> "" Then
                            mTekstNaNar2 = mTekstNaNar2 & Mid(Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe2"), mNarudzbe.Rows(i2).Item("OpcijaID2")), 1, myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                    If mNarudzbe.Rows(i2).Item("OpcijaIDGrupe3") <> 0 Then
                        If Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe3"), mNarudzbe.Rows(i2).Item("OpcijaID3")) <> "" Then
                            mTekstNaNar2 = mTekstNaNar2 & Mid(Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe3"), mNarudzbe.Rows(i2).Item("OpcijaID3")), 1, myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                    If mNarudzbe.Rows(i2).Item("OpcijaIDGrupe4") <> 0 Then
                        If Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe4"), mNarudzbe.Rows(i2).Item("OpcijaID4")) <> "" Then
                            mTekstNaNar2 = mTekstNaNar2 & Mid(Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe4"), mNarudzbe.Rows(i2).Item("OpcijaID4")), 1, myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                    If mNarudzbe.Rows(i2).Item("OpcijaIDGrupe5") <> 0 Then
                        If Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe5"), mNarudzbe.Rows(i2).Item("OpcijaID5")) <> "" Then
                            mTekstNaNar2 = mTekstNaNar2 & Mid(Opcija(mNarudzbe.Rows(i2).Item("OpcijaIDGrupe5"), mNarudzbe.Rows(i2).Item("OpcijaID5")), 1, myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                    ' OmanFax is printed as a free-text line, cut to the paper width, whenever it
                    ' is not empty.
                    If mNarudzbe.Rows(i2).Item("OmanFax") <> "" Then mTekstNaNar2 = mTekstNaNar2 & Mid(mNarudzbe.Rows(i2).Item("OmanFax"), 1, myPrinter.ZnakovaUredu) & vbLf
                    ' The last row closes the ticket body with a dash line, the optional total,
                    ' the text PratiPrinterRAW returns for this printer and the row's Tanjur, and
                    ' then a call to PrintBonovaRAW for the same order and device.
                    If i2 = mNarudzbe.Rows.Count - 1 Then
                        For i9 = 1 To myPrinter.ZnakovaUredu
                            mTekstNaNar2 = mTekstNaNar2 & "-"
                        Next i9
                        mTekstNaNar2 = mTekstNaNar2 & vbLf
                        ' The total is printed only for order types 0, 1, 2, 5 and 7, and only
                        ' when NarudzbaUkIznos is "1".
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                            'printaj ukupan iznos narudžbe
                            If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                ' The database sums every row of this order on OdPrinter with the
                                ' same discount formula as the line amounts, and isnull gives 0
                                ' when nothing matches. The result is padded to the width minus 8
                                ' after the Ukupno2 label.
                                Dim mNar7 As DataTable = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer =" & OdPrinter, False, Nothing)
                                mTekstNaNar2 = mTekstNaNar2 & My.Resources.Ukupno2 & Format(mNar7.Rows(0).Item("Uk"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 8, " ") & vbLf
                            End If
                        End If
                        mTekstNaNar2 = mTekstNaNar2 & PratiPrinterRAW(mMT, mKasa, mStol, mBrojNarudzbe, OdPrinter, mNarudzbe.Rows(i2).Item("Tanjur"))
                        ' PrintBonovaRAW receives the device name and the printer's own order
                        ' type, which is -1 when the printer has none.
                        PrintBonovaRAW(mMT, mKasa, mStol, mBrojNarudzbe, OdPrinter, mPrinterCM, mPrinterID)
                    Else
                        ' The dash separator goes in only when the next row starts a new item
                        ' (IDVeza = 0), so linked rows stay in one block with their parent.
                        ' Rows(i2 + 1) exists because the last row takes the branch above.
                        If mNarudzbe.Rows(i2 + 1).Item("IDVeza") = 0 Then
                            For i9 = 1 To myPrinter.ZnakovaUredu
                                mTekstNaNar2 = mTekstNaNar2 & "-"
                            Next i9
                            mTekstNaNar2 = mTekstNaNar2 & vbLf
                        End If
                        ' When the next row belongs to another printer, the same closing steps run
                        ' for the current printer before that row opens a new header.
                        If mNarudzbe.Rows(i2 + 1).Item("Printer") <> OdPrinter Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                                'printaj ukupan iznos narudžbe
                                If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                    Dim mNar7 As DataTable = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer =" & OdPrinter, False, Nothing)
                                    mTekstNaNar2 = mTekstNaNar2 & My.Resources.Ukupno2 & Format(mNar7.Rows(0).Item("Uk"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 8, " ") & vbLf
                                End If
                            End If
                            mTekstNaNar2 = mTekstNaNar2 & PratiPrinterRAW(mMT, mKasa, mStol, mBrojNarudzbe, OdPrinter, mNarudzbe.Rows(i2).Item("Tanjur"))
                            PrintBonovaRAW(mMT, mKasa, mStol, mBrojNarudzbe, OdPrinter, mPrinterCM, mPrinterID)
                        End If
                    End If
                    ' Each row's text, with any closing lines, is sent as soon as it is built.
                    POSIspis(mTekstNaNar2, False, mPrinterCM)
                    ' Resetting OdPrinter and mDoIspisa after the last row makes the next copy
                    ' start with a full header again. It also stops the printer-change block from
                    ' sending a second end-of-ticket, because one is already sent after each copy.
                    If i2 = mNarudzbe.Rows.Count - 1 Then OdPrinter = 0 : mDoIspisa = False
                End If
KrajFora:
            Next i2
            ' After each copy the end-of-ticket sequence goes to the last device used. If no
            ' printer was ever selected, mPrinterCM stays empty and nothing is sent.
            If mPrinterCM <> "" Then
                mTekstNaNar2 = POSIspis(KrajIspisa(), True, "")
                POSIspis(mTekstNaNar2, False, mPrinterCM)
            End If
        Next i
NemaZapisa:
    End Sub

End Module
