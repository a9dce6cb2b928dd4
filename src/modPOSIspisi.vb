' Prints POS receipt parts in two ways: as text with printer control codes handed to POSIspis, or
' by drawing directly on the shared printer object p. IspisPovrataPoreza builds a whole tax-refund
' slip as one string and sends it in a single POSIspis call at the end. SamoInit and
' BarcodeMaliRacun produce raw code sequences in the same text style. When the RacuniRAWIspis
' setting is "0", PostaviPrinterZaObracun and PostaviPrinterZaRacune choose which installed
' printer p refers to, and POSCrtaWIN and ZaglavljeFirmeWIN draw on that p. Both paths rely on the
' module's header fields and the layout values in myPrinter.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Module modPOSIspisi
    ''' <summary>
    ''' Header line text and its bold flag; ZaglavljeFirmeWIN centres it in 14 point bold when the
    ''' flag is set and in 10 point otherwise.
    ''' </summary>
    Public Hea1 As String = Nothing
    Public BoldHea1 As Boolean = False
    Public Tra1 As String = Nothing
    Public BoldTra1 As Boolean = False
    ''' <summary>
    ''' Late-bound list of character codes that SamoInit sends to the printer.
    ''' </summary>
    Public Init = Nothing
    Public mPrinter As Integer = 1
    Public Prije_01072013 As Boolean = True

    ''' <summary>
    ''' Prints a tax refund slip for one bill by reading its date and number, summing its tax, and
    ''' laying these out under a bold title and a rule.
    ''' </summary>
    Sub IspisPovrataPoreza(ByVal IDRacuna As Long)
        Dim DT As DataTable
        Dim BrRacuna As Long
        Dim DatumRacuna As DateTime
        Dim UkupniPdv As Decimal
        Dim sNaziv2 As String
        Dim s As String

        ' Stops silently when no bill has this ID, so nothing is printed.
        DT = SelectResult("Select datum, BrRacuna from MprGlava where ID=" & IDRacuna, False, Nothing)

        If DT.Rows.Count = 0 Then Exit Sub

        DatumRacuna = DT.Rows(0)("Datum")
        BrRacuna = DT.Rows(0)("BrRacuna")

        ' Sums only the tax rows with VrstaPoreza 0 for this bill.
        DT = SelectResult("Select sum(IznosPoreza) as Uk from MprPorezi where VrstaPoreza=0 and ID=" & IDRacuna, False, Nothing)
        If DT.Rows.Count = 0 Then Exit Sub
        UkupniPdv = 0
        UkupniPdv = DT.Rows(0)("Uk")

        s = ""
        sNaziv2 = ""

        ' With headers enabled, POSIspis called with True gives back the company header text,
        ' which is appended to s; nothing is sent until the final call.
        s &= IIf(myPrinter.PrintajHeader, POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, ""), "")

        s = s & ESC2String(myPrinter.ESCBold) & My.Resources._POVRAT_POREZA & ESC2String(myPrinter.ESCUnBold) & vbLf
        sNaziv2 = ""
        ' Appends a rule of '=' exactly ZnakovaUredu characters wide; sNaziv2 stays empty, so the
        ' following concatenation only adds the line feed.
        For i As Integer = 1 To myPrinter.ZnakovaUredu
            s = s & "="
        Next
        s = s + sNaziv2 & vbLf

        ' Each value is right-aligned in ZnakovaUredu - 14 columns after its label; with 40
        ' columns, a tax of 1234.5 becomes "1,234.50" padded to 26 characters.
        s = s & My.Resources.Datum_računa & Format(DatumRacuna, "dd.MM.yyyy").ToString.PadLeft(myPrinter.ZnakovaUredu - 14) & vbLf
        s = s & My.Resources.Broj_računa & BrRacuna.ToString.PadLeft(myPrinter.ZnakovaUredu - 14) & vbLf
        s = s & My.Resources.Iznos_poreza & Format(UkupniPdv, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 14) & vbLf
        s = s & POSIspis(KrajIspisa(), True, "")

        ' Sends the whole slip, header and footer included, in one call.
        POSIspis(s, False, "")

    End Sub
    Public Sub PostaviPrinterZaObracun(ByVal mPrinterZaObracun As String)
        ' Acts only when RacuniRAWIspis is "0"; with the default "1" p is left alone. If no
        ' installed printer has the given name, p also stays as it was.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            For Each prn As Object In Printers
                If prn.DeviceName = mPrinterZaObracun Then
                    p = prn
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same selection as PostaviPrinterZaObracun, but the name comes from the POSPrinter setting,
    ''' which is read again for each printer checked.
    ''' </summary>
    Public Sub PostaviPrinterZaRacune()
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            For Each prn As Object In Printers
                If prn.DeviceName = GetSetting(myEXEname, "Param", "POSPrinter", "") Then
                    p = prn
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sends the Init code sequence to the printer as one raw string.
    ''' </summary>
    Sub SamoInit()
        Dim Snippet As String
        Try

            ' UBound above 0 needs at least two codes, so a one-element Init is skipped. If Init
            ' is still Nothing, UBound throws and the empty Catch swallows it.
            If UBound(Init) > 0 Then
                Snippet = ""
                For i As Integer = 0 To UBound(Init)
                    Snippet = Snippet & Chr(Init(i))
                Next

                POSIspis(Snippet, False, "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns printer codes for a barcode of the bill ID followed by a line feed; it builds the
    ''' text but does not print it.
    ''' </summary>
    Function BarcodeMaliRacun(ByVal mIDRacuna As Long) As String
        Dim s As String = ""
        s = s & Chr(&H1D) & "w" & Chr(Convert.ToInt32(GetSetting(myEXEname, "Param", "BarcodeSirina", "1"))) 'Sirina  - 2 , max 6
        s = s & Chr(&H1D) & "h" & Chr(Convert.ToInt32(GetSetting(myEXEname, "Param", "BarcodeVisina", "100"))) 'Visina
        s = s & Chr(&H1D) + "f" + Chr(1)   'Font - 0 , 1 (maliji)
        s = s & Chr(&H1D) + "H" + Chr(2)   'Odabir gdje je Human Raedable Data  2 = Donji dio, 1= Gorni dio
        ' GS k with m=4 selects CODE39 in the NUL-terminated form, so the ID digits follow and
        ' Chr(0) ends the data.
        s = s & Chr(&H1D) + "k" + Chr(4) + mIDRacuna.ToString + Chr(0) 'format za ID + i terminator
        Return s & vbLf
    End Function
    ''' <summary>
    ''' Draws a horizontal rule across the full printable width 80 units below the current position.
    ''' When Dupla is set, a second rule goes 50 units lower. The pen is then left at the left
    ''' margin 50 units further down, so the next text clears the line.
    ''' </summary>
    Sub POSCrtaWIN(Optional ByVal Dupla As Boolean = False)
        p.CurrentX = 0
        p.CurrentY = p.CurrentY + 80
        p.Line(p.ScaleWidth, p.CurrentY)

        If Dupla Then
            p.CurrentX = 0
            p.CurrentY = p.CurrentY + 50
            p.Line(p.ScaleWidth, p.CurrentY)
        End If
        p.CurrentX = 0
        p.CurrentY = p.CurrentY + 50
    End Sub
    ''' <summary>
    ''' Draws directly on p the company header and optional IBAN lines. When the bill has a card
    ''' discount record, it also draws the card holder, discounts, balances and spending.
    ''' </summary>
    Sub ZaglavljeFirmeWIN(Optional ByVal id_racuna As Long = -1, Optional ByVal Virman As Boolean = False, Optional ByVal EtranetPrepaidUplata As Boolean = False)
        Dim PopustOsob As DataTable
        Dim s As String

        Try
            s = ""
            'prvi naslovi iz sastavljacia
            p.Font = New Font("Arial Narrow", 12, FontStyle.Bold)
            p.CurrentX = 0

            ' Each header line sets bold and size from its own flag before POS_Sredina centres it;
            ' empty header fields are skipped and take no space.
            If BoldHea1 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Hea1) > 0 Then s = POS_Sredina(Hea1, BoldHea1, myPrinter.ZnakovaUredu, False, False)
            If BoldHea2 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Hea2) > 0 Then s = POS_Sredina(Hea2, BoldHea2, myPrinter.ZnakovaUredu, False, False)
            If BoldHea3 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Hea3) > 0 Then s = POS_Sredina(Hea3, BoldHea3, myPrinter.ZnakovaUredu, False, False)
            If BoldHea4 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Hea4) > 0 Then s = POS_Sredina(Hea4, BoldHea4, myPrinter.ZnakovaUredu, False, False)
            If BoldHea5 Then
                p.FontBold = True
                p.FontSize = 14
            Else
                p.FontBold = False
                p.FontSize = 10
            End If
            If Len(Hea5) > 0 Then s = POS_Sredina(Hea5, BoldHea5, myPrinter.ZnakovaUredu, False, False)
            '-----------------------------------------------------------------------


            If Virman Then
                ' Bank account lines appear only for transfer documents, in 10 point.
                p.FontSize = 10
                If Len(mIban) > 0 Then s = POS_Sredina(mIban, False, myPrinter.ZnakovaUredu, False, False)
                If Len(mIban2) > 0 Then s = POS_Sredina(mIban2, False, myPrinter.ZnakovaUredu, False, False)
                If Len(mIban3) > 0 Then s = POS_Sredina(mIban3, False, myPrinter.ZnakovaUredu, False, False)
            End If

            Dim PopustVezaID As DataTable
            POSCrtaWIN(True)
            If Len(id_racuna) < 15 Then
                ' Replaces id_racuna with the bill's IDOrg when the bill exists, so discount data
                ' is read for the bill it points to. With the default -1, no row matches and -1 is
                ' kept.
                PopustVezaID = SelectResult("select IDOrg from RacuniG where ID=" & id_racuna, False, Nothing)
                If PopustVezaID.Rows.Count > 0 Then id_racuna = PopustVezaID.Rows(0)("IDOrg")
            End If
            PopustOsob = SelectResult("select * from racuni_popusti where id_racuna=" & id_racuna, False, Nothing)
            If PopustOsob.Rows.Count > 0 Then
                Dim Tvrtka As DataTable = Nothing, OIB As String = "", Adresa As String = "", Grad As String = "", Drzava As String = ""
                Try
                    ' Partner details are optional: a zero partner ID skips the lookup, quotes in
                    ' the ID are doubled for the SQL text, and any error here is swallowed, so the
                    ' block prints without company data.
                    If Len(PopustOsob.Rows(0)("id_partnera")) > 0 Then
                        If PopustOsob.Rows(0)("id_partnera") <> 0 And Not IsDBNull(PopustOsob.Rows(0)("id_partnera")) Then
                            Tvrtka = SelectResult("Select PB,Adresa,PTT,Grad,Drzava from Adresar where VanjskiID='" & Replace(CStr(PopustOsob.Rows(0)("id_partnera")), "'", "''") & "'", False, Nothing)
                            If Tvrtka.Rows.Count > 0 Then
                                OIB = Tvrtka.Rows(0)("PB")
                                Adresa = Tvrtka.Rows(0)("Adresa")
                                Grad = Tvrtka.Rows(0)("PTT") & " " & Tvrtka.Rows(0)("Grad")
                                Drzava = Tvrtka.Rows(0)("Drzava")
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' Each row writes a label and then the value through POSDesno, cut to ZnakovaUredu
                ' - 17 characters; with 40 columns a value keeps its first 23 characters.
                p.Write(My.Resources.Tvrtka_nositelj)
                POSDesno(Mid(PopustOsob.Rows(0)("ime_tvrtke"), 1, myPrinter.ZnakovaUredu - 17))
                If Not IsNothing(Tvrtka) Then
                    If Tvrtka.Rows.Count > 0 Then
                        p.Write(My.Resources.OIB)
                        POSDesno(Mid(OIB, 1, myPrinter.ZnakovaUredu - 17))
                        p.Write(My.Resources.Adresa)
                        POSDesno(Mid(Adresa, 1, myPrinter.ZnakovaUredu - 17))
                        p.Write(My.Resources.Grad0)
                        POSDesno(Mid(Grad, 1, myPrinter.ZnakovaUredu - 17))
                        p.Write(My.Resources.Država)
                        POSDesno(Mid(Drzava, 1, myPrinter.ZnakovaUredu - 17))
                    End If
                End If
                p.Write(My.Resources.Ime)
                POSDesno(Mid(PopustOsob.Rows(0)("ime_osobe"), 1, myPrinter.ZnakovaUredu - 17))

                ' The heading appears when any of the three discounts is positive, and each
                ' discount line appears only when its own value is positive. Percentages show five
                ' decimals, so 2.5 prints as "2.50000 %".
                If PopustOsob.Rows(0)("prepaid_popust") > 0 Or PopustOsob.Rows(0)("loyalty_popust") > 0 Or PopustOsob.Rows(0)("poseban_popust") > 0 Then
                    p.Print("Popusti po kartici:")
                End If
                If PopustOsob.Rows(0)("prepaid_popust") > 0 Then
                    p.Write("Prepaid popust:")
                    POSDesno((Format(PopustOsob.Rows(0)("prepaid_popust"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                If PopustOsob.Rows(0)("loyalty_popust") > 0 Then
                    p.Write("Loyalti popust:")
                    POSDesno((Format(PopustOsob.Rows(0)("loyalty_popust"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                If PopustOsob.Rows(0)("poseban_popust") > 0 Then
                    p.Print(PopustOsob.Rows(0)("poseban_popust_naziv"))
                    p.Write(PopustOsob.Rows(0)("poseban_popust_period"))
                    POSDesno((Format(PopustOsob.Rows(0)("poseban_popust"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                ' Old and new balances are printed only when the old balance is positive.
                If PopustOsob.Rows(0)("SaldoOld") > 0 Then
                    p.Write(My.Resources.Stari_saldo)
                    POSDesno((Format(PopustOsob.Rows(0)("SaldoOld"), "#,##0.00") & " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                    p.Write(My.Resources.Novi_saldo)
                    POSDesno((Format(PopustOsob.Rows(0)("SaldoNew"), "#,##0.00") & " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                POSCrtaWIN(True)
                'Potrosnja LoyalityCard
                '-----------------------------
                p.Write("Potrošnja prošli mjesec:")
                ' Card spending for the previous and the current month is always printed for a
                ' card holder, with no padding.
                POSDesno((Format(PopustOsob.Rows(0)("CardMonthBeforeSum"), "#,##0.00") & " kn").ToString)
                p.Write("Potrošnja tekući mjesec:")
                POSDesno((Format(PopustOsob.Rows(0)("CardMonthSum"), "#,##0.00") & " kn").ToString)
                POSCrtaWIN(True)
            End If
        Catch ex As System.Exception
            ' Any error, such as a missing column, shows a message box; whatever was already
            ' written to p stays on the page.
            moj_msgbox(My.Resources.Greška_zaglavlje_firme_WIN, My.Resources.Zaglavlje0, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
End Module
