' Reprints a copy of one order's kitchen or bar ticket for a single printer number, building raw
' POS text row by row and sending it through POSIspis. The order lines are loaded once, and
' per-printer settings (order type, table location) are read from the registry before the loop.
' Inside the loop, a change of printer closes any open ticket and writes a new header. Every row
' then adds its course, chair, storno, quantity, name, price, menu and option lines. The last row
' of a printer adds a total, PratiPrinterRAW text and PrintBonovaRAW, and an end-of-print sequence
' goes out after the loop; the method relies on the shared myPrinter, myKopija and myImeOperatera
' globals.
Partial Module modNarudzbeRAW

    Private Sub IspisiKopijeNaPrinterZaRacune(mMT As Long, mKasa As Long, mStol As Integer, mBrojNarudzbe As Long, mPrinter As Integer)
        Dim Sql = "Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer = " & mPrinter & " order by Printer, Tanjur, BrStavke"
        Dim dt As DataTable = Nothing
        ' Sorting by Printer, then Tanjur, then BrStavke keeps each course's rows together, so the
        ' course heading below prints once per course rather than once per row.
        dt = SelectResult(Sql, False, Nothing)
        ' With no rows the method returns before anything is sent, so no header and no end
        ' sequence are printed.
        If dt.Rows.Count = 0 Then Exit Sub

        Dim Tekst As String = ""

        Dim SamoBon As Boolean = False
        Dim TrenutnaStolica As Integer = 0
        Dim PosPrinter As String = ""
        Dim ZavrsniPrinter As Boolean = False
        Dim TrenutniPrinter As Integer = 0
        Dim TrenutniTanjur As Integer = 0
        Dim dt6 As DataTable = Nothing
        Dim dtMT As DataTable = SelectResult("Select NoCook from MT where MT=" & mMT, False, Nothing)
        Dim Naziv1 As String = ""
        ' Broj counts distinct Tanjur values. For example, rows with courses 1, 1, 2 give Broj =
        ' 2, so course headings print; if every row has the same course, Broj = 1 and no headings
        ' appear.
        Dim Broj As Integer = dt.DefaultView.ToTable(True, "Tanjur").Rows.Count
        Dim tipNarudzbePrinter1 As Integer
        Dim tipNarudzbePrinter2 As Integer
        Dim tipNarudzbePrinter3 As Integer
        Dim tipNarudzbePrinter4 As Integer
        Dim tipNarudzbePrinter5 As Integer
        ' An empty TipNarudzbePrinterN setting becomes -1, meaning "no per-printer type", and the
        ' price logic then falls back to the global TipNarudzbe. A non-numeric value makes CInt
        ' throw.
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then
            tipNarudzbePrinter1 = -1
        Else
            tipNarudzbePrinter1 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then
            tipNarudzbePrinter2 = -1
        Else
            tipNarudzbePrinter2 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then
            tipNarudzbePrinter3 = -1
        Else
            tipNarudzbePrinter3 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then
            tipNarudzbePrinter4 = -1
        Else
            tipNarudzbePrinter4 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then
            tipNarudzbePrinter5 = -1
        Else
            tipNarudzbePrinter5 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", ""))
        End If

        Dim Isp As String = ""
        ' Each printer number from 1 to 5 has its own optional location text, which is printed
        ' bold in that printer's header when it is not empty.
        Dim LokacijaStola1 As String = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
        Dim LokacijaStola2 As String = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
        Dim LokacijaStola3 As String = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
        Dim LokacijaStola4 As String = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
        Dim LokacijaStola5 As String = GetSetting(myEXEname, "Param", "LokacijaStola5", "")

        For ic = 0 To dt.Rows.Count - 1
            Dim NazivStola As String = ""
            ' The table name is looked up for every row, but it is only used in the header text.
            NazivStola = modPCKasa.NazivStola(dt.Rows(ic).Item("Stol"))
            ' Setting the global myKopija before each header makes the header take the sequence
            ' number from the row's stored RBNar and add the copy label.
            myKopija = True
            Dim PrinterPostoji As Boolean = False
            Tekst = ""

            ' In VB, a Dim without an initializer inside a loop keeps its value between
            ' iterations. The type chosen at a printer header therefore still applies to that
            ' printer's later rows, which skip the header branch.
            Dim TipPrintera As Integer

            ' When a row belongs to a different non-zero chair than the last one, SamoBon is
            ' cleared so the half-and-half banner prints again for the new chair.
            If dt.Rows(ic)("Stolica") <> 0 Then
                If TrenutnaStolica <> dt.Rows(ic)("Stolica") Then SamoBon = False
            End If

            ' Rows are printed only when this printer is not set to messages only, or when the MT
            ' has NoCook = 1. Or evaluates both sides, so dtMT is read even when the first test
            ' already passes.
            If (GetSetting(myEXEname, "Param", "SamoPoruke" & dt.Rows(ic)("Printer").ToString, "0") = "0") Or (dtMT.Rows(0)("NoCook") = 1) Then
                ' TrenutniPrinter starts at 0, so the first printed row always opens a header.
                If dt.Rows(ic)("Printer") <> TrenutniPrinter Then
                    ' ZavrsniPrinter marks that a ticket is open on the previous printer. That
                    ' ticket is ended before a new header starts: the True call returns the end
                    ' text, and the False call sends it to PosPrinter.
                    If ZavrsniPrinter Then
                        Tekst = POSIspis(KrajIspisa(), True, "")
                        POSIspis(Tekst, False, PosPrinter)
                        TrenutniPrinter = 0
                    End If
                    ZavrsniPrinter = True
                    Tekst = ""
                    ' Printers 1 to 5 all print on myPrinter.Naziv and differ only in order type
                    ' and location. Any other number leaves PrinterPostoji False, and such rows
                    ' are skipped.
                    If dt.Rows(ic)("Printer") = 1 Then
                        PosPrinter = myPrinter.Naziv
                        PrinterPostoji = True
                        TipPrintera = tipNarudzbePrinter1
                        Isp = LokacijaStola1
                    ElseIf dt.Rows(ic)("Printer") = 2 Then
                        PosPrinter = myPrinter.Naziv
                        PrinterPostoji = True
                        TipPrintera = tipNarudzbePrinter2
                        Isp = LokacijaStola2
                    ElseIf dt.Rows(ic)("Printer") = 3 Then
                        PosPrinter = myPrinter.Naziv
                        PrinterPostoji = True
                        TipPrintera = tipNarudzbePrinter3
                        Isp = LokacijaStola3
                    ElseIf dt.Rows(ic)("Printer") = 4 Then
                        PosPrinter = myPrinter.Naziv
                        PrinterPostoji = True
                        TipPrintera = tipNarudzbePrinter4
                        Isp = LokacijaStola4
                    ElseIf dt.Rows(ic)("Printer") = 5 Then
                        PosPrinter = myPrinter.Naziv
                        PrinterPostoji = True
                        TipPrintera = tipNarudzbePrinter5
                        Isp = LokacijaStola5
                    Else
                        PrinterPostoji = False
                        TipPrintera = -1
                        Isp = ""
                    End If

                    ' Continue For skips the whole row, item text included, not just the header.
                    ' TrenutniPrinter is set only after it, so later rows of a missing printer are
                    ' skipped too; nothing is open on it to end.
                    If IsNothing(PosPrinter) Or (PrinterPostoji = False) Then ZavrsniPrinter = False : Continue For
                    ' This is recorded only after the printer check passes, so a later row with
                    ' the same printer skips the header branch.
                    TrenutniPrinter = dt.Rows(ic)("Printer")

                    '-- Ispis aplikacijskog naziva na narudžbam
                    If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                        ' If building the company header fails, a message is shown and the rest of
                        ' the header is still printed. IIf evaluates both branches, so
                        ' ZaglavljeFirme runs even when PrintajHeader is off.
                        Try
                            Tekst = Tekst & IIf(myPrinter.PrintajHeader, POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, ""), "")
                        Catch ex As Exception
                            moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU0, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                        End Try
                    End If


                    '-- Info
                    If Not myKopija Then
                        ' Outside copy mode, the sequence number is the next counter value:
                        ' UkNarudzbi + 1 from Brojcanik, or 1 when there is no counter row. This
                        ' branch uses the global myMT, not the mMT parameter.
                        If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                            Dim dt1 As DataTable = Nothing
                            Dim BrojNarudzbeKuhar As Long = 0
                            dt1 = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                            If dt1.Rows.Count = 0 Then
                                BrojNarudzbeKuhar = 1
                            Else
                                BrojNarudzbeKuhar = dt1.Rows(0)("Uk") + 1
                            End If
                            Tekst = Tekst & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & BrojNarudzbeKuhar.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        End If
                    Else
                        If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                            ' For a copy, the number already stored on the row is reprinted, so
                            ' the copy shows the same sequence number as the original.
                            Dim BrojNarudzbeKuhar As Long = dt.Rows(ic)("RBNar")
                            Tekst = Tekst & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & BrojNarudzbeKuhar.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        End If
                    End If

                    ' Isp holds the location text for this printer number; nothing is printed when
                    ' it is empty.
                    If Isp <> "" Then
                        Tekst = Tekst & ESC2String(myPrinter.ESCBold) & Isp.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                    End If

                    ' In bon-only mode, the global myBrojNarudzbe is printed instead of the table
                    ' or delivery line, not the mBrojNarudzbe parameter.
                    If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                        Tekst = Tekst & ESC2String(myPrinter.ESCBold) & My.Resources.BON0 & myBrojNarudzbe.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                    Else
                        '-- Dostava
                        If dt.Rows(ic)("Dostava") = True Then
                            ' Delivery orders print the table number minus 100000; for example,
                            ' Stol 100012 prints as delivery 12.
                            Tekst = Tekst & ESC2String(myPrinter.ESCBold) & My.Resources.DOSTAVA0 & (dt.Rows(ic)("Stol") - 100000).ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        Else
                            ' The table line is left out when the register works without tables.
                            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                                Tekst = Tekst & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & NazivStola & ESC2String(myPrinter.ESCUnBold) & vbLf
                            End If
                        End If
                    End If

                    ' Dodatni info - Naziv Stola
                    If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                        ' The block is framed by a row of asterisks as wide as the printer line,
                        ' ZnakovaUredu characters.
                        For Br = 1 To myPrinter.ZnakovaUredu
                            Tekst = Tekst & "*"
                        Next
                        Tekst = Tekst & vbLf
                        Dim dtStolovi As DataTable = Nothing
                        Dim NazivStol As String = ""
                        Dim Naziv As String = ""
                        Dim AdrDost As String = ""
                        Dim KupacID As String = ""

                        Dim BrTel As String = ""
                        Dim NazivDost As String = ""
                        Dim AdresaDost As String = ""
                        Dim GradDost As String = ""


                        ' The table details come from the MT and BrKase settings, not from the mMT
                        ' and mKasa parameters, combined with the mStol parameter.
                        dtStolovi = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & mStol, False, Nothing)
                        If dtStolovi.Rows.Count > 0 Then
                            ' A customer ID of -1 and a delivery key of "0,0" mean the table
                            ' carries only a name, which is cut to 40 characters. A customer ID
                            ' with no delivery key prints the customer's address. A delivery key
                            ' with no customer prints the delivery address. When both are set,
                            ' nothing is added between the asterisk rows.
                            If dtStolovi.Rows(0)("KupacID") = -1 And dtStolovi.Rows(0)("AdresarDostava") = "0,0" Then
                                Tekst = Tekst & Mid(dtStolovi.Rows(0)("Naziv"), 1, 40) & vbLf
                            ElseIf dtStolovi.Rows(0)("KupacID") <> -1 And dtStolovi.Rows(0)("AdresarDostava") = "0,0" Then

                                Dim dtKupac As DataTable = Nothing
                                ' The customer is read from AdresarEvidencijski by ID; when no row
                                ' is found, the Kupac label is left out as well.
                                dtKupac = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & dtStolovi.Rows(0)("KupacID"), False, Nothing)
                                If dtKupac.Rows.Count > 0 Then
                                    Tekst = Tekst & My.Resources.Kupac & vbLf

                                    ' Only non-empty fields are printed, each on its own line; PTT
                                    ' and Grad share one line.
                                    If Len(dtKupac.Rows(0)("Naziv")) > 0 Then Tekst = Tekst & dtKupac.Rows(0)("Naziv").ToString & vbLf
                                    If Len(dtKupac.Rows(0)("Adresa")) > 0 Then Tekst = Tekst & dtKupac.Rows(0)("Adresa").ToString & vbLf
                                    If Len(dtKupac.Rows(0)("PTT")) > 0 Then Tekst = Tekst & dtKupac.Rows(0)("PTT").ToString & " " & dtKupac.Rows(0)("Grad") & vbLf
                                    If Len(dtKupac.Rows(0)("PB")) > 0 Then Tekst = Tekst & dtKupac.Rows(0)("PB").ToString & vbLf
                                End If


                            ElseIf dtStolovi.Rows(0)("KupacID") = -1 And dtStolovi.Rows(0)("AdresarDostava") <> "0,0" Then


                                Dim Podaci() As Object = New Object(1) {}
                                ' The delivery key holds two IDs separated by a comma; for
                                ' example, "15,3" gives ID 15 and ID2 3. Split replaces the preset
                                ' two-element array.
                                Podaci = Split(dtStolovi.Rows(0)("AdresarDostava"), ",")
                                Dim dtDostava As DataTable = Nothing
                                ' The joined query finds the extra delivery record by the ID and
                                ' ID2 pair, limited to this MT and register.
                                dtDostava = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 " & _
                                                            "from AdresarDostavaDodatno " & _
                                                            "inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID " & _
                                                            "where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & Podaci(0) & " and AdresarDostavaDodatno.ID2=" & Podaci(1), False, Nothing)


                                If dtDostava.Rows.Count > 0 Then


                                    Tekst = Tekst & My.Resources.Adresa_dostave & vbLf
                                    ' The phone number, name, address, city, contact, OIB, email,
                                    ' department, floor and two notes are each printed only when
                                    ' not empty.
                                    If Len(dtDostava.Rows(0)("BrojTelefona")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("BrojTelefona").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Naziv")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Naziv").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Adresa")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Adresa").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Grad")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Grad").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("KontaktOsoba")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("KontaktOsoba").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("OIB")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("OIB").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Email")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Email").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Odjel")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Odjel").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Kat")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Kat").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Napomena1")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Napomena1").ToString & vbLf
                                    If Len(dtDostava.Rows(0)("Napomena2")) > 0 Then Tekst = Tekst & dtDostava.Rows(0)("Napomena2").ToString & vbLf


                                End If

                            End If

                        End If

                        For Br = 1 To myPrinter.ZnakovaUredu
                            Tekst = Tekst & "*"
                        Next
                        Tekst = Tekst & vbLf
                    End If

                    ' Since myKopija was set for this row, the bold copy label is added to the
                    ' header.
                    If myKopija = True Then
                        Tekst = Tekst & ESC2String(myPrinter.ESCBold) & My.Resources.KOPIJA0 & ESC2String(myPrinter.ESCUnBold) & vbLf
                    End If

                    If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                        ' Without tables, the operator name is bold and cut to ZnakovaUredu / 2 -
                        ' 9 characters; for example, width 42 gives 21 - 9 = 12 characters.
                        Tekst = Tekst & My.Resources.Konobar1 & ESC2String(myPrinter.ESCBold) & Mid(myImeOperatera, 1, CInt((myPrinter.ZnakovaUredu / 2) - 9)) & ESC2String(myPrinter.ESCUnBold) & vbLf
                    Else
                        ' With tables, the name may use the line width minus 9; for example, width
                        ' 42 allows 33 characters.
                        Tekst = Tekst & My.Resources.Konobar1 & Mid(myImeOperatera, 1, myPrinter.ZnakovaUredu - 9) & vbLf
                    End If

                    ' The time shown is the row's own Vrijeme, so a copy carries the original
                    ' order time, not the reprint time.
                    Tekst = Tekst & My.Resources.Vrijeme & Format(dt.Rows(ic)("Vrijeme"), "dd.MM.yyyy HH:mm") & vbLf
                    For Br = 1 To myPrinter.ZnakovaUredu
                        Tekst = Tekst & "*"
                    Next
                    Tekst = Tekst & vbLf
                    ' The header is sent on its own before any item text; Tekst is then cleared so
                    ' the item part starts empty.
                    POSIspis(Tekst, False, PosPrinter)
                    Tekst = ""

                End If

                '-- Tanjur ispis
                If dt.Rows(ic)("Tanjur") <> TrenutniTanjur Then
                    ' A course heading framed by asterisks is printed only when the order has more
                    ' than one course. TrenutniTanjur is updated only here, so a heading appears
                    ' at each change of course.
                    If Broj > 1 Then
                        TrenutniTanjur = dt.Rows(ic)("Tanjur")
                        For Br = 1 To myPrinter.ZnakovaUredu
                            Tekst = Tekst & "*"
                        Next
                        Tekst = Tekst & vbLf
                        Tekst = Tekst & ESC2String(myPrinter.ESCBold) & My.Resources.SLIJED0 & dt.Rows(ic)("Tanjur").ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                        For Br = 1 To myPrinter.ZnakovaUredu
                            Tekst = Tekst & "*"
                        Next
                        Tekst = Tekst & vbLf
                    End If
                End If


                If (dt.Rows(ic)("Stolica") <> 0) And (SamoBon = False) Then
                    TrenutnaStolica = dt.Rows(ic)("Stolica")
                    For Br = 1 To myPrinter.ZnakovaUredu
                        Tekst = Tekst & "*"
                    Next
                    Tekst = Tekst & vbLf
                    Tekst = Tekst & ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.POLA_POLA0, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & vbLf
                    For Br = 1 To myPrinter.ZnakovaUredu
                        Tekst = Tekst & "*"
                    Next
                    Tekst = Tekst & vbLf
                    SamoBon = True
                End If

                '-- Storno 
                If Mid(dt.Rows(ic)("kolicina"), 1, 1) = "-" Then
                    ' A quantity whose text starts with "-" marks a storno line, and a centred,
                    ' framed STORNO banner is printed above it.
                    For Br = 1 To myPrinter.ZnakovaUredu
                        Tekst = Tekst & "*"
                    Next
                    Tekst = Tekst & vbLf
                    Tekst = Tekst & ESC2String(myPrinter.ESCBold) & POS_Sredina(My.Resources.STORNO0, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & vbLf
                    For Br = 1 To myPrinter.ZnakovaUredu
                        Tekst = Tekst & "*"
                    Next
                    Tekst = Tekst & vbLf
                End If

                '-- Kolicina
                If dt.Rows(ic)("IDVeza") = 0 Then
                    ' Only rows with IDVeza = 0 print a quantity line; linked rows show just their
                    ' name under the parent item.
                    Tekst = Tekst & IspisKolicineDecimale(CDec(dt.Rows(ic)("kolicina"))) & " x " & vbLf
                End If


                '-- Naziv Artikla
                Naziv1 = dt.Rows(ic)("Naziv")
                ' With NazivKasaNaNarudzbama on, a non-empty register name from Artikli replaces
                ' the order's item name. dt2.Rows(0) assumes the article still exists.
                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                    Dim dt2 As DataTable
                    dt2 = SelectResult("Select NazivKasa from Artikli where ID=" & dt.Rows(ic)("IDArtikla"), False, Nothing)
                    If Len(dt2.Rows(0)("NazivKasa")) > 0 Then Naziv1 = dt2.Rows(0)("NazivKasa")

                End If
                ' Names wrap onto at most two lines; for example, at width 42 a 50-character name
                ' prints as 42 + 8, and anything past 84 characters is dropped.
                If Len(Naziv1) > myPrinter.ZnakovaUredu Then
                    Tekst = Tekst & Mid(Naziv1, 1, myPrinter.ZnakovaUredu) & vbLf
                    Tekst = Tekst & Mid(Naziv1, myPrinter.ZnakovaUredu + 1, myPrinter.ZnakovaUredu) & vbLf
                Else
                    Tekst = Tekst & Mid(Naziv1, 1, myPrinter.ZnakovaUredu) & vbLf
                End If


                ' _____________________________________________

                '-- cijena 
                If TipPrintera = -1 Then
                    ' When the printer has no type of its own, the global TipNarudzbe decides.
                    ' Types 3 and 4 print no price.
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 3 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then
                        ' The amount is quantity × price × (1 - discount / 100); for example, 2 ×
                        ' 10.00 at 10% gives 18.00, right-aligned to the line width.
                        Dim mIznos As String = Format((dt.Rows(ic)("kolicina") * dt.Rows(ic)("Cijena") * (1 - (dt.Rows(ic)("Popust") / 100))), "#,##0.00")
                        Tekst = Tekst & mIznos.PadLeft(myPrinter.ZnakovaUredu, " ") & vbLf
                    End If
                Else
                    ' A printer's own type takes over from the global setting, and types 3 and 4
                    ' again suppress the price.
                    If TipPrintera <> 3 And TipPrintera <> 4 Then

                        Dim mCijena As String = Format((dt.Rows(ic)("kolicina") * dt.Rows(ic)("Cijena") * (1 - (dt.Rows(ic)("Popust") / 100))), "#,##0.00")
                        Tekst = Tekst & mCijena.PadLeft(myPrinter.ZnakovaUredu, " ") & vbLf
                    End If
                End If


                ' For menu items (Vrsta 4), each component is listed under the item, ordered by
                ' BrStavkeMenu.
                If dt.Rows(ic)("Vrsta") = 4 Then
                    ' When MenuNeIspisatiObaveznuGrupu is 1, components with Grupa 0 are left out.
                    If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                        dt6 = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & dt.Rows(ic)("ID") & ") order by BrStavkeMenu", False, Nothing)
                    Else
                        dt6 = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & dt.Rows(ic)("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)

                    End If
                    For i As Int32 = 0 To dt6.Rows.Count - 1
                        Tekst = Tekst & Mid(dt6.Rows(i)("Naziv"), 1, myPrinter.ZnakovaUredu) & vbLf
                    Next
                End If



                '-- Opcija
                If dt.Rows(ic)("OpcijaIDGrupe1") <> 0 Then
                    ' Each of the five option slots prints only when its group ID is non-zero and
                    ' Opcija returns text; the text is cut to the line width.
                    If Opcija(dt.Rows(ic)("OpcijaIDGrupe1"), dt.Rows(ic)("OpcijaID1")) <> "" Then Tekst = Tekst & Mid(Opcija(dt.Rows(ic)("OpcijaIDGrupe1"), dt.Rows(ic)("OpcijaID1")), 1, myPrinter.ZnakovaUredu) & vbLf
                End If

                If dt.Rows(ic)("OpcijaIDGrupe2") <> 0 Then
                    If Opcija(dt.Rows(ic)("OpcijaIDGrupe2"), dt.Rows(ic)("OpcijaID2")) <> "" Then Tekst = Tekst & Mid(Opcija(dt.Rows(ic)("OpcijaIDGrupe2"), dt.Rows(ic)("OpcijaID2")), 1, myPrinter.ZnakovaUredu) & vbLf
                End If

                If dt.Rows(ic)("OpcijaIDGrupe3") <> 0 Then
                    If Opcija(dt.Rows(ic)("OpcijaIDGrupe3"), dt.Rows(ic)("OpcijaID3")) <> "" Then Tekst = Tekst & Mid(Opcija(dt.Rows(ic)("OpcijaIDGrupe3"), dt.Rows(ic)("OpcijaID3")), 1, myPrinter.ZnakovaUredu) & vbLf
                End If

                If dt.Rows(ic)("OpcijaIDGrupe4") <> 0 Then
                    If Opcija(dt.Rows(ic)("OpcijaIDGrupe4"), dt.Rows(ic)("OpcijaID4")) <> "" Then Tekst = Tekst & Mid(Opcija(dt.Rows(ic)("OpcijaIDGrupe4"), dt.Rows(ic)("OpcijaID4")), 1, myPrinter.ZnakovaUredu) & vbLf
                End If

                If dt.Rows(ic)("OpcijaIDGrupe5") <> 0 Then
                    If Opcija(dt.Rows(ic)("OpcijaIDGrupe5"), dt.Rows(ic)("OpcijaID5")) <> "" Then Tekst = Tekst & Mid(Opcija(dt.Rows(ic)("OpcijaIDGrupe5"), dt.Rows(ic)("OpcijaID5")), 1, myPrinter.ZnakovaUredu) & vbLf
                End If

                ' The OmanFax note is printed as one line, cut to the line width.
                If dt.Rows(ic)("OmanFax") <> "" Then
                    Tekst = Tekst & Mid(dt.Rows(ic)("OmanFax"), 1, myPrinter.ZnakovaUredu) & vbLf
                End If

                ' ---- Zadnja stavka ----
                If ic = dt.Rows.Count - 1 Then
                    ' The last row always ends with a dash rule, and then this printer's totals
                    ' and accompanying text are closed.
                    For Br = 1 To myPrinter.ZnakovaUredu
                        Tekst = Tekst & "-"
                    Next
                    Tekst = Tekst & vbLf
                    ' The total line appears only for TipNarudzbe values 0, 1, 2, 5 or 7, and only
                    ' when NarudzbaUkIznos is 1.
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                        If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                            Dim dt3 As DataTable
                            ' The total is summed in the database over every row of this order and
                            ' printer, so it does not depend on which rows the loop printed.
                            ' isnull gives 0 when no rows are found.
                            dt3 = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer =" & TrenutniPrinter, False, Nothing)
                            ' The value is padded to the line width minus 8, leaving room for the
                            ' Ukupno label; for example, width 42 gives 34.
                            Tekst = Tekst & My.Resources.Ukupno2 & Format(dt3.Rows(0)("Uk"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 8, " ") & vbLf

                        End If
                    End If

                    ' PratiPrinterRAW's text is added to this block, using the last row's course.
                    Tekst = Tekst & PratiPrinterRAW(mMT, mKasa, mStol, mBrojNarudzbe, TrenutniPrinter, dt.Rows(ic)("Tanjur"))

                    ' Bons for this printer are printed with the same target and type as the
                    ' ticket.
                    PrintBonovaRAW(mMT, mKasa, mStol, mBrojNarudzbe, TrenutniPrinter, PosPrinter, TipPrintera)
                Else
                    ' When the row is not the last, looking at ic + 1 is within range. A dash rule
                    ' goes only before the next main item, so linked rows stay grouped with their
                    ' parent.
                    If dt.Rows(ic + 1)("IDVeza") = 0 Then

                        For Br = 1 To myPrinter.ZnakovaUredu
                            Tekst = Tekst & "-"
                        Next
                        Tekst = Tekst & vbLf
                    End If
                    ' If the next row belongs to another printer, this printer's block is closed
                    ' here the same way as on the last row, before the next header ends its
                    ' ticket.
                    If dt.Rows(ic + 1)("Printer") <> TrenutniPrinter Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                            If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                Dim dt3 As DataTable
                                dt3 = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer =" & TrenutniPrinter, False, Nothing)
                                Tekst = Tekst & My.Resources.Ukupno2 & Format(dt3.Rows(0)("Uk"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - 8, " ") & vbLf
                            End If
                        End If
                        Tekst = Tekst & PratiPrinterRAW(mMT, mKasa, mStol, mBrojNarudzbe, TrenutniPrinter, dt.Rows(ic)("Tanjur"))
                        PrintBonovaRAW(mMT, mKasa, mStol, mBrojNarudzbe, TrenutniPrinter, PosPrinter, TipPrintera)
                    End If
                End If

                ' Each row's text is sent as soon as it is built, right after the header that was
                ' already sent.
                POSIspis(Tekst, False, PosPrinter)
                ' After the last row the printer state is reset, so the tracking variables no
                ' longer point at a finished ticket.
                If ic = dt.Rows.Count - 1 Then
                    TrenutniPrinter = 0
                    ZavrsniPrinter = False
                End If
            End If
        Next
        ' The end-of-print sequence is sent once after the loop whenever the query returned rows,
        ' to whatever PosPrinter was last set to.
        Tekst = POSIspis(KrajIspisa(), True, "")
        POSIspis(Tekst, False, PosPrinter)
    End Sub

End Module
