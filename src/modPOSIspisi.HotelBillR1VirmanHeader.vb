' Builds hotel bill printouts and the customer header block for transfer-payment (virman)
' invoices. Output goes one of two ways: as raw printer text (escape codes plus lines), or drawn
' directly on the page object p. The RacuniRAWIspis setting picks the way and defaults to raw.
' IspisRacunaHotel loads the bill and its payments, then appends drawer, header, bill, item,
' footer and trailer sections to one string in a fixed order. ZaglavljeR1_virman returns the
' customer header as raw text, or hands off to ZaglavljeR1_virmanWIN, which draws on p and leaves
' the caller an empty string. All three rely on shared module state: myPrinter, p, mPrinter, mR12,
' Prije_01072013 and stored settings read through GetSetting.
Imports SmartPOS.POSci
Imports SmartPOS.FiskalizacijaSupport
Imports System.ServiceModel
Imports System.Math
Imports SmartFiskalSLO.Fiskalizacija
Imports Gma.QrCodeNet.Encoding


Partial Module modPOSIspisi

#Region "HOTEL"

    ''' <summary>
    ''' Prints one hotel bill identified by IDRačuna. In raw mode the whole bill is built as one
    ''' string Txt and sent at the end. IspisKorisnika is never set to True here, so the footer
    ''' always receives 0 instead of the bill's Kupac value. Zakljuceni selects which header column
    ''' feeds the barcode. The export flags only matter in page mode, where they decide when the
    ''' document is closed.
    ''' </summary>
    Public Sub IspisRacunaHotel(ByVal IDRačuna As Long, Optional ByVal IspisStola As Boolean = False, Optional ByVal Storno As Boolean = False, Optional ByVal Kopija As Boolean = False, Optional ByVal BezNoža As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal OtvaranjeLadice As Boolean = True, Optional ByVal KontrolnaTraka As Boolean = False, Optional ByVal StavkeDetaljnoTekst As String = "", Optional ByVal Dostava As Boolean = False, Optional ByVal OslobodjenoPoreza As Boolean = False, Optional ByVal R1GotovinskiCrtice As Boolean = False, Optional ByVal ExportToFile As Boolean = False, Optional ByVal ExportToFileZadnjiRacun As Boolean = False, Optional ByVal PansionskaPrehrana As Boolean = False)
        Dim mGlava As DataTable = Nothing
        Dim mPlacanja As DataTable
        Dim mTipPlacanja As DataTable = Nothing
        Dim cntPeople As Integer = 0
        Dim Txt As String
        Dim IspisKorisnika As Boolean = False
        Dim Tekst As String = ""
        Dim ZbrajaneArtikle As Boolean = False
        Dim IDRac As Long = 0

        Txt = ""

        ' The drawer-open code goes first only when the caller allows it and the
        ' OtvaranjeLadiceNakonIspisa setting is "1", which is its default.
        If OtvaranjeLadice Then
            If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
                Txt = Txt & ESC2String(myPrinter.ESCLadica)
            Else
                Txt = Txt
            End If
        End If
        ' In raw mode the printer's control and slip escape sequences are added before any text.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
            Txt = Txt & ESC2String(myPrinter.ESCkontrolna)
            Txt = Txt & ESC2String(myPrinter.ESCslip)
        End If

        ' The company header is included only when the printer profile has PrintajHeader set.
        Txt = Txt & IIf(myPrinter.PrintajHeader, POSIspis(ZaglavljeFirme()), "")
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
            ' On a slip printer, bold is switched off and FeedSlipHeader blank lines are added
            ' after the header. The loop runs zero times when FeedSlipHeader is below 1.
            If Not IsNothing(myPrinter.ESCslip) Then
                Txt = Txt & ESC2String(myPrinter.ESCUnBold)
                For i As Integer = 1 To myPrinter.FeedSlipHeader
                    Txt = Txt + vbLf
                Next
            End If
        End If


        Try
            ' The payment type is looked up from the first payment row only. If a bill has several
            ' payments, only the first one decides which trailer is used.
            mGlava = SelectResult("Select * from H_Glava where ID=" & IDRačuna)
            mPlacanja = SelectResult("Select * from H_Placanja where ID=" & IDRačuna)
            If mPlacanja.Rows.Count > 0 Then
                mTipPlacanja = SelectResult("Select * from VrstePlacanja where ID=" & mPlacanja.Rows(0).Item("IDPlacanja"))
            End If
            ' A bill missing either its header row or its payment rows ends the method here,
            ' before any bill data is sent.
            If mGlava.Rows.Count = 0 Or mPlacanja.Rows.Count = 0 Then
                mGlava = Nothing
                mPlacanja = Nothing
                Exit Sub
            End If
            ' Bills that are not closed use the IDOrg column as the barcode id, and closed bills
            ' use their own ID.
            If Not Zakljuceni Then
                IDRac = mGlava.Rows(0).Item("IDOrg")
            Else
                IDRac = mGlava.Rows(0).Item("ID")
            End If
        Catch ex As Exception
            ' After a lookup error, the message is shown and printing stops.
            moj_msgbox(My.Resources.Greška_pri_ispisu_računa & vbCrLf & ex.Message, My.Resources.Ispis_računa0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        ' Sections are appended in a fixed order: bill data, items, totals footer, then trailer.
        ' Each section is run through POSIspis before being added.
        Txt = Txt & POSIspis(PodaciRacunaHotel(IDRačuna, IspisStola, Storno, Kopija, Zakljuceni, Dostava, PansionskaPrehrana))
        ' The setting is stored as the text of a Boolean, so CBool turns the default "False" into
        ' False.
        If CBool(GetSetting(myEXEname, "Param", "ZbrajanjeArtikala", CStr(False))) = True Then
            ZbrajaneArtikle = True
        End If
        Txt = Txt & POSIspis(IspisStavkeRacunaHotel(IDRačuna, 99999, ZbrajaneArtikle, Zakljuceni, StavkeDetaljnoTekst, OslobodjenoPoreza))
        Txt = Txt & POSIspis(IspisKrajaRacunaHotel(IDRačuna, IspisKorisnika, Zakljuceni, OslobodjenoPoreza, IIf(IspisKorisnika, mGlava.Rows(0).Item("Kupac"), 0)))

        ' mTipPlacanja is always set at this point, because the earlier check exits when there are
        ' no payment rows. Payment kind 4 gets Trailer(True), and every other kind gets the plain
        ' trailer.
        If mTipPlacanja.Rows.Count > 0 Then
            If mTipPlacanja.Rows(0).Item("Vrsta") = 4 Then
                Txt = Txt & POSIspis(Trailer(True))
            Else
                Txt = Txt & POSIspis(Trailer())
            End If
        Else
            Txt = Txt & POSIspis(Trailer())
        End If

        ' In page mode, EndDoc closes the document for a normal print. During an export, EndDoc
        ' runs only for the last bill, so earlier bills leave the document open for the next one.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            If Not ExportToFile Then
                p.EndDoc()
            Else
                If ExportToFileZadnjiRacun Then
                    p.EndDoc()
                End If
            End If
        Else
            ' In raw mode, the optional barcode and the cut command are added, then the complete
            ' string is sent in a single POSIspis call.
            If GetSetting(myEXEname, "Param", "Barcode", "0") = "1" Then
                Txt = Txt & BarcodeMaliRacun(IDRac)
            End If
            If Not BezNoža Then Txt = Txt & POSIspis(KrajIspisa())

            POSIspis(Txt)
        End If

        ' A slip printer also gets a form feed so that the slip is ejected.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
            If Not IsNothing(myPrinter.ESCslip) Then
                POSIspis(vbFormFeed)
            End If
        End If

        ' When a slip printer is configured, mPrinter toggles between 1 and 2 and that printer is
        ' reinitialized. InitKase(1) is then called in both branches, so printer 1's
        ' initialization always runs last.
        If Not IsNothing(myPrinter.ESCslip) Then
            If mPrinter = 1 Then
                mPrinter = 2
                InitKase(2)
            Else
                mPrinter = 1
                InitKase(1)
            End If
            InitKase(1)
        End If
    End Sub


    ''' <summary>
    ''' Page-mode counterpart of ZaglavljeR1_virman. It draws the customer block directly on p and
    ''' returns nothing. The label column starts at x = 0 and values start at x = 1000. If no row
    ''' matches (a Kupac=1 record with this ID), only the surrounding blank lines are printed.
    ''' Errors are shown in a message box instead of being thrown.
    ''' </summary>
    Private Sub ZaglavljeR1_virmanWIN(ByVal IDKupca As Long, ByVal BrojR1 As Long, Optional ByVal ne_ispisuj_poreze As Boolean = False)
        Dim Tekst As String = ""
        Dim mKupac As DataTable
        Dim mNapomena As String
        Dim mLinija() As String
        Dim mLinije As Integer
        Dim i As Integer
        Dim ii As Integer
        Dim txt As String
        Dim iban As String
        Dim iRazmak As Integer
        Try
            mKupac = SelectResult("Select * from Adresar Where Kupac=1 and ID=" & IDKupca)
            If mKupac.Rows.Count > 0 Then
                p.Print()
                If IsNothing(myPrinter.ESCslip) Then
                    ' Prije_01072013 selects the older title, which carries the R1 number.
                    ' Otherwise mR12 selects the heading, where 2 adds the R-2 suffix and the
                    ' configurable NapomenaR2 note.
                    If Prije_01072013 = True Then
                        Tekst = POS_Sredina(GetSetting(myEXEname, "Param", "VirmanTekstNaRacunu", My.Resources.R_A_Č_U_N_R_10) & My.Resources._B_R & BrojR1, , myPrinter.ZnakovaUredu)
                        p.Print()
                    Else
                        If mR12 = 1 Then
                            POS_Sredina(GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN), , myPrinter.ZnakovaUredu)
                            p.Print()
                        ElseIf mR12 = 2 Then
                            POS_Sredina(GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN) & My.Resources._R_2, , myPrinter.ZnakovaUredu)
                            p.Print()
                            mNapomena = GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna)
                            If Len(mNapomena) > myPrinter.ZnakovaUredu Then
                                ' The division is rounded up, so there is one pass per printed
                                ' line. For example, 100 characters at 40 per line gives 3 passes,
                                ' the last of which prints the remaining 20 characters.
                                iRazmak = Ceiling(Len(mNapomena) / myPrinter.ZnakovaUredu)
                                For i = 0 To iRazmak - 1
                                    If i = 0 Then
                                        p.Print(Mid(mNapomena, 1, myPrinter.ZnakovaUredu))
                                    ElseIf i = iRazmak - 1 Then
                                        p.Print(Mid(mNapomena, (myPrinter.ZnakovaUredu * i) + 1, myPrinter.ZnakovaUredu))
                                        ii = 0
                                        ii = Len(mNapomena) - (myPrinter.ZnakovaUredu * iRazmak)
                                        If ii > 0 Then
                                            p.Print(Right(mNapomena, ii))
                                        End If
                                    Else
                                        p.Print(Mid(mNapomena, (myPrinter.ZnakovaUredu * i) + 1, myPrinter.ZnakovaUredu))
                                    End If
                                Next
                            End If
                        End If
                    End If
                Else
                    ' A slip printer gets only a bill-number line in place of a title.
                    p.Print(My.Resources.BROJ_RAČUNA0 & BrojR1)
                End If
                p.Print()
                p.CurrentX = 0
                ' When the Drzava setting is "2", the labels become "Stranka" and "DDV ID". Any
                ' other value uses the resource labels for customer and OIB.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Write("Stranka : ")
                Else
                    p.Write(My.Resources.Kupac1)
                End If

                p.CurrentX = 1000
                ' The company name is wrapped to p.Width - 1000 so it fits to the right of the
                ' label column. Pieces that are Nothing or empty are skipped.
                mLinija = SplitLinesWIN(mKupac.Rows(0).Item("NazivTvrtke"), p, p.Width - 1000)
                For ii = 0 To mLinija.Length - 1
                    If Not IsNothing(mLinija(ii)) Then
                        If Len(mLinija(ii)) > 0 Then
                            p.CurrentX = 1000
                            p.Print(mLinija(ii))
                        End If
                    End If
                Next

                p.CurrentX = 1000
                p.Print(mKupac.Rows(0).Item("Adresa"))
                p.CurrentX = 1000
                p.Print(mKupac.Rows(0).Item("PTT") & " " & mKupac.Rows(0).Item("Grad"))
                p.CurrentX = 1000
                p.Print(mKupac.Rows(0).Item("Drzava"))

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.CurrentX = 0
                    p.Write("DDV ID:")
                    p.CurrentX = 1000
                    p.Print(mKupac.Rows(0).Item("PB"))
                Else
                    p.CurrentX = 0
                    p.Write(My.Resources.OIB)
                    p.CurrentX = 1000
                    p.Print(mKupac.Rows(0).Item("PB"))
                End If

                ' Unless ne_ispisuj_poreze is set, payment instructions are printed with the IBAN
                ' from Config. The IBAN stays empty when Config has no row. mKupac is reused here
                ' for the Config query.
                If Not ne_ispisuj_poreze Then
                    iban = ""

                    mKupac = SelectResult("Select Iban from Config")
                    If mKupac.Rows.Count > 0 Then
                        iban = mKupac.Rows(0).Item("Iban")
                    End If

                    p.Print("")
                    p.Print("RAČUN MOLIMO PLATITI NA IBAN ")
                    p.Print(iban)
                    p.Print(My.Resources.S_POZIVOM_NA_BROJ_RAČUNA)
                End If

            End If
            mKupac = Nothing
            p.Print()
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.ZaglavljeR1_virman_WIN, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the customer header block as raw text. When RacuniRAWIspis is "0", it draws the
    ''' block through ZaglavljeR1_virmanWIN and returns "". Any exception also yields "", with no
    ''' message shown. An ID with no matching Kupac=1 record likewise returns "".
    ''' </summary>
    Public Function ZaglavljeR1_virman(ByVal IDKupca As Long, ByVal BrojR1 As Long, Optional ByVal ne_ispisuj_poreze As Boolean = False) As String
        Dim Tekst As String = ""
        Dim mKupac As DataTable
        Dim mNapomena As String
        Dim mLinija() As String
        Dim mLinije As Integer
        Dim i As Integer
        Dim ii As Integer
        Dim txt As String
        Dim iban As String
        Dim iRazmak As Integer
        Dim nazivi() As String
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ZaglavljeR1_virmanWIN(IDKupca, BrojR1, ne_ispisuj_poreze)
            Return ""
        End If

        Try
            Tekst = ""
            mKupac = SelectResult("Select * from Adresar Where Kupac=1 and ID=" & IDKupca)
            If mKupac.Rows.Count > 0 Then
                ' The block starts with a line feed only when the customer exists, so a missing
                ' customer leaves Tekst empty.
                Tekst = vbLf
                If IsNothing(myPrinter.ESCslip) Then
                    If Prije_01072013 = True Then
                        Tekst += POS_Sredina(GetSetting(myEXEname, "Param", "VirmanTekstNaRacunu", My.Resources.R_A_Č_U_N_R_10) & My.Resources._B_R & BrojR1, , myPrinter.ZnakovaUredu) & vbLf & vbLf
                    Else
                        If mR12 = 1 Then
                            ' Here ne_ispisuj_poreze also suppresses the invoice title. The
                            ' page-mode variant prints the title regardless of this flag.
                            If (ne_ispisuj_poreze = False) Then
                                Tekst += POS_Sredina(GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN), , myPrinter.ZnakovaUredu) & vbLf & vbLf
                            End If
                        ElseIf mR12 = 2 Then
                            If (ne_ispisuj_poreze = False) Then
                                Tekst += POS_Sredina(GetSetting(myEXEname, "Param", "VirmanA4_EU", My.Resources.OTPREMNICA_RAČUN) & My.Resources._R_2, , myPrinter.ZnakovaUredu) & vbLf & vbLf
                            End If
                            mNapomena = GetSetting(myEXEname, "Param", "NapomenaR2", My.Resources.Obračun_prema_naplaćenoj_nakna)
                            If Len(mNapomena) > myPrinter.ZnakovaUredu Then
                                iRazmak = Ceiling(Len(mNapomena) / myPrinter.ZnakovaUredu)
                                For i = 0 To iRazmak - 1
                                    If i = 0 Then
                                        ' Each slice of the note is centered through POS_Sredina
                                        ' on its own line. The slices use the same
                                        ' ZnakovaUredu-wide cutting as the page variant.
                                        Tekst = Tekst & POS_Sredina(Mid(mNapomena, 1, myPrinter.ZnakovaUredu), , myPrinter.ZnakovaUredu, 0) & vbLf
                                    ElseIf i = iRazmak - 1 Then
                                        Tekst = Tekst & POS_Sredina(Mid(mNapomena, (myPrinter.ZnakovaUredu * i) + 1, myPrinter.ZnakovaUredu), , myPrinter.ZnakovaUredu, 0) & vbLf
                                        ii = 0
                                        ii = Len(mNapomena) - (myPrinter.ZnakovaUredu * iRazmak)
                                        If ii > 0 Then
                                            Tekst = Tekst & POS_Sredina(Right(mNapomena, ii), , myPrinter.ZnakovaUredu, 0) & vbLf
                                        End If
                                    Else
                                        Tekst = Tekst & POS_Sredina(Mid(mNapomena, (myPrinter.ZnakovaUredu * i) + 1, myPrinter.ZnakovaUredu), , myPrinter.ZnakovaUredu, 0) & vbLf
                                    End If
                                Next
                            End If
                        End If
                    End If
                Else
                    Tekst = Tekst & My.Resources.BROJ_RAČUNA0 & BrojR1 & vbLf
                End If
                Tekst = Tekst & vbLf

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ' Names are wrapped at ZnakovaUredu - 8 so that continuation lines fit after
                    ' an eight-space indent. For example, a 40-column printer gives 32-character
                    ' pieces. The first piece follows the label, and later pieces follow eight
                    ' spaces.
                    nazivi = SplitLinesRAW(mKupac.Rows(0).Item("NazivTvrtke"), myPrinter.ZnakovaUredu - 8)
                    For ii = 0 To nazivi.Length - 1
                        If Not IsNothing(nazivi(ii)) Then
                            If Len(nazivi(ii)) > 0 Then
                                If ii = 0 Then
                                    Tekst = Tekst & "Stranka:" & nazivi(0) & vbLf
                                Else
                                    Tekst = Tekst & "        " & nazivi(ii) & vbLf
                                End If
                            End If
                        End If
                    Next
                Else
                    ' This branch matches the one above except for the first-line label, which
                    ' comes from resources.
                    nazivi = SplitLinesRAW(mKupac.Rows(0).Item("NazivTvrtke"), myPrinter.ZnakovaUredu - 8)
                    For ii = 0 To nazivi.Length - 1
                        If Not IsNothing(nazivi(ii)) Then
                            If Len(nazivi(ii)) > 0 Then
                                If ii = 0 Then
                                    Tekst = Tekst & My.Resources.Kupac1 & nazivi(0) & vbLf
                                Else
                                    Tekst = Tekst & "        " & nazivi(ii) & vbLf
                                End If
                            End If
                        End If
                    Next
                End If

                ' Address, postcode with city, and country use the same eight-space indent, which
                ' lines them up under the name.
                Tekst = Tekst & "        " & mKupac.Rows(0).Item("Adresa") & vbLf
                Tekst = Tekst & "        " & mKupac.Rows(0).Item("PTT") & " " & mKupac.Rows(0).Item("Grad") & vbLf
                Tekst = Tekst & "        " & mKupac.Rows(0).Item("Drzava") & vbLf

                ' The tax-number line is followed by an extra blank line, which separates it from
                ' the payment block.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    Tekst = Tekst & "DDV ID: " & mKupac.Rows(0).Item("PB") & vbLf & vbLf
                Else
                    Tekst = Tekst & My.Resources.OIB2 & mKupac.Rows(0).Item("PB") & vbLf & vbLf
                End If

                ' The payment block uses the IBAN from the first Config row, or an empty line when
                ' Config is empty. It ends with a blank line.
                If Not ne_ispisuj_poreze Then
                    iban = ""

                    mKupac = SelectResult("Select Iban from Config")
                    If mKupac.Rows.Count > 0 Then
                        iban = mKupac.Rows(0).Item("Iban")
                    End If

                    Tekst = Tekst & "RAČUN MOLIMO PLATITI NA IBAN " & vbLf
                    Tekst = Tekst & iban & vbLf
                    Tekst = Tekst & My.Resources.S_POZIVOM_NA_BROJ_RAČUNA & vbLf & vbLf
                End If
            End If
            mKupac = Nothing
            Return Tekst
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

End Module
