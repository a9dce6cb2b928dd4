' Builds the item section of one hotel bill as printer text from its H_Stavke rows. When raw
' printing is turned off in the settings, it hands the work to IspisStavkeRacunaHotelWIN instead.
' The item rows come from one query. For each row, further queries fetch the tax category marks,
' and, each behind its own setting, the option names, the foreign name, the main EAN and the
' article code. Every printed line is appended to one string that is returned to the caller. The
' layout depends on whether myPrinter has a slip escape sequence and on its characters per line,
' and slip output is also cut into pages of SlipBrojRedova item rows.
Partial Module modPOSIspisi


    ''' <summary>
    ''' Returns the formatted item lines for bill IDRačuna. BrStavke 99999 means all items, and any
    ''' other value selects the single item with that number. Zbirno merges equal items,
    ''' DetaljnoStavkeTekst (when not empty) is printed instead of the item list, and
    ''' OslobodjenoPoreza blanks the VAT mark. Zakljuceni is only passed on to the WIN variant. Any
    ''' exception yields an empty string, the same value the WIN path returns.
    ''' </summary>
    Public Function IspisStavkeRacunaHotel(ByVal IDRačuna As Long, Optional ByVal BrStavke As Integer = 99999, Optional ByVal Zbirno As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal DetaljnoStavkeTekst As String = "", Optional ByVal OslobodjenoPoreza As Boolean = False) As String

        ' GetSetting reads the program's stored settings. With the default "1" the raw text path
        ' below runs, and only an explicit "0" switches to the WIN variant.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then

            IspisStavkeRacunaHotelWIN(IDRačuna, BrStavke, Zbirno, Zakljuceni, DetaljnoStavkeTekst, OslobodjenoPoreza)

            ' The WIN variant is called for its effect and its result is not used, so the caller
            ' gets an empty string here.
            Return ""
        End If

        ' dtT holds the item rows being printed. dtPorezID is reused in each row, first for the
        ' VAT category lookup and then for the consumption-tax lookup.
        Dim dtT, dtPorezID As DataTable
        ' Per-row texts: the foreign name, the promo name and the five description fields.
        Dim IspisStavke, NazivStraniArtikla, NazivAkcije, Opis1, Opis2, Opis3, Opis4, Opis5 As String
        ' StranicaBroj counts finished slip pages, and PunjenjeStranice is the row index at which
        ' the current page is full.
        Dim StranicaBroj, PunjenjeStranice As Integer

        Dim dtStrani As DataTable
        Dim dtBarCode, dtSifra As DataTable 'Prikaz BarCode-a i šifre unutar jednog reda
        ' Main EAN and article code of the current row; both are reset for each row before their
        ' lookups.
        Dim BarCode, ŠifraArtLjepše As String

        'prilagodavanje ispisa stavki na bazu gastro
        Dim dtGastro As DataTable
        ' Extra SQL condition appended to the item and total queries; it stays empty unless
        ' zero-amount items are to be hidden.
        Dim UslovIspitajNulu As String
        ' Tax marks of the current row. Each printed row sets them again before its quantity line,
        ' so a row never shows another row's marks.
        Dim OznakePoreza As String = ""
        ' Text of the name column: the article name cut to the line width, possibly followed by
        ' option names.
        Dim NazivStavke As String = ""

        IspisStavke = ""
        NazivStraniArtikla = ""
        NazivAkcije = ""
        StranicaBroj = 0
        PunjenjeStranice = 0

        UslovIspitajNulu = ""

        Opis1 = ""
        Opis2 = ""
        Opis3 = ""
        Opis4 = ""
        Opis5 = ""

        ' With the setting at "1", items whose Iznos is 0 are left out of the list and of the
        ' total. The article/tax query below does not use this condition.
        If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
            UslovIspitajNulu = " and H_Stavke.Iznos <> 0 "
        Else
            UslovIspitajNulu = ""
        End If

        Try

            'listanje stavki računa
            If BrStavke = 99999 Then
                If Zbirno Then
                    ' Grouping sums Kolicina and Iznos over rows that agree on article, price,
                    ' discount, price type, promo name, all five option pairs and all five
                    ' descriptions. Rows that differ in any of these stay on separate lines. No
                    ' ORDER BY is given, so the row order is whatever the database returns.
                    dtT = SelectResult("select IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1, Opis2, Opis3, Opis4, Opis5 from H_Stavke where ID=" & IDRačuna & UslovIspitajNulu & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1, Opis2, Opis3, Opis4, Opis5 ", False, Nothing)
                Else
                    ' All items of the bill in item-number order.
                    dtT = SelectResult("SELECT * FROM H_Stavke WHERE ID=" & IDRačuna & UslovIspitajNulu & " Order BY BrStavke", False, Nothing)
                End If
            Else
                ' Only the item whose BrStavke matches. An unknown number gives an empty table and
                ' so no item lines.
                dtT = SelectResult("SELECT * FROM H_Stavke WHERE ID=" & IDRačuna & UslovIspitajNulu & " and BrStavke=" & BrStavke & " Order BY BrStavke", False, Nothing)
            End If


            Dim dtStavkePDV As DataTable
            ' Sum of the bill's amounts. A total of 0 picks the first branch in the loop, where
            ' every row is printed; a non-zero total prints only rows with a non-zero quantity.
            dtStavkePDV = SelectResult("Select sum(Iznos) as Iznos from H_Stavke where ID=" & IDRačuna & UslovIspitajNulu, False, Nothing)

            Dim dtStavkePDVektor As DataTable

            ' One row per article and VAT rate ID (VrstaPoreza 0) used on this bill, so the loop
            ' can find an article's rate ID without a query per item.
            dtStavkePDVektor = SelectResult(" Select H_Stavke.IDArtikla, H_Porezi.PorezID from H_Stavke inner join H_Porezi on H_Stavke.ID = H_Porezi.ID and H_Stavke.BrStavke = H_Porezi.BrStavke where H_Porezi.ID = " & IDRačuna & " and H_Porezi.VrstaPoreza = 0 group by H_Stavke.IDArtikla, H_Porezi.PorezID", False, Nothing)

            ' When the first item is requested alone, the bill data from PodaciRacunaHotel is sent
            ' to POSIspis before this item's text is built and returned.
            If BrStavke = 1 Then
                POSIspis(PodaciRacunaHotel(IDRačuna, False, False, False, False, False, False), False, "")
            End If

            ' Given text replaces the whole generated list, so no tax marks, prices or slip page
            ' breaks are produced in that case.
            If DetaljnoStavkeTekst <> "" Then
                IspisStavke = IspisStavke & DetaljnoStavkeTekst & vbLf
            Else

                ' Each pass appends all lines for one item row. The index i also drives the slip
                ' page breaks at the end of the loop.
                For i = 0 To dtT.Rows.Count - 1

                    ' Cleared for each row so the slip layout does not repeat the previous item's
                    ' foreign or promo name.
                    NazivStraniArtikla = ""
                    NazivAkcije = ""

                    ' This compares the bill total, not the current row; see the note at the total
                    ' query.
                    If dtStavkePDV.Rows(0)("Iznos") = 0 Then
                        dtPorezID = Nothing
                        ' Linear search through the article/tax list. If an article appears with
                        ' more than one rate ID, the first matching row wins; no match leaves
                        ' dtPorezID as Nothing.
                        For k = 0 To dtStavkePDVektor.Rows.Count - 1
                            If dtStavkePDVektor.Rows(k)("IDArtikla") = dtT.Rows(i)("IDArtikla") Then
                                dtPorezID = SelectResult("select kategorija from porezipdv where ID=" & dtStavkePDVektor.Rows(k)("PorezID"), False, Nothing)
                                Exit For
                            End If
                        Next
                        ' OznakePoreza holds the VAT category first. It is empty when the article has no
                        ' VAT row or the bill is tax-exempt, and "?" when the rate ID has no row
                        ' in porezipdv. The consumption-tax category from porezipp follows, or "?"
                        ' when the article has none. The layout reserves 2 characters for these
                        ' marks, and PadRight only pads, so longer marks shift the total column.
                        If Not IsNothing(dtPorezID) Then
                            If dtPorezID.Rows.Count > 0 Then
                                If OslobodjenoPoreza Then
                                    OznakePoreza = ""
                                Else
                                    OznakePoreza = dtPorezID.Rows(0).Item("Kategorija")
                                End If
                            Else
                                OznakePoreza = "?"
                            End If
                        Else
                            OznakePoreza = ""
                        End If
                        ' The consumption-tax category comes from porezipp through the article's
                        ' pp column. It is looked up even on tax-exempt bills, because
                        ' OslobodjenoPoreza clears only the VAT mark.
                        dtPorezID = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & dtT.Rows(i).Item("IDArtikla"), False, Nothing)
                        If dtPorezID.Rows.Count <> 0 Then
                            OznakePoreza = OznakePoreza & dtPorezID.Rows(0).Item("Kategorija")
                        Else
                            OznakePoreza = OznakePoreza + "?"
                        End If
                        dtPorezID = Nothing

                        ' Mid cuts the name to the printer's characters per line. Option names
                        ' added below can make it longer than that.
                        NazivStavke = Mid(CStr(dtT.Rows(i).Item("NazivArtikla")), 1, myPrinter.ZnakovaUredu).ToString()

                        'ISPIS OPCIJA KOD KLASIČNOG RAČUNA

                        If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then

                            'IspisOpcije = 1 - ispis u 1 red
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then NazivStavke = NazivStavke & vbLf

                            ' Setting "2" puts a line feed after the name, so the options follow
                            ' on the next line; otherwise they join the name directly. Option 1 is
                            ' attached with "-" and options 2 to 5 with ",". An option pair with
                            ' no row in OpcijeArtiklaGastro adds nothing, so options 1 and 3 give
                            ' a name such as "Tea-Milk,Sugar".
                            dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe1") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID1"), False, Nothing)
                            If dtGastro.Rows.Count > 0 Then
                                NazivStavke = NazivStavke & "-" & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                            End If

                            dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe2") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID2"), False, Nothing)
                            If dtGastro.Rows.Count > 0 Then
                                NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                            End If

                            dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe3") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID3"), False, Nothing)
                            If dtGastro.Rows.Count > 0 Then
                                NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                            End If

                            dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe4") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID4"), False, Nothing)
                            If dtGastro.Rows.Count > 0 Then
                                NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                            End If

                            dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe5") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID5"), False, Nothing)
                            If dtGastro.Rows.Count > 0 Then
                                NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                            End If

                        Else
                            ' Same value as set before the setting check, kept as the plain
                            ' truncated name when option printing is off.
                            NazivStavke = Mid(CStr(dtT.Rows(i).Item("NazivArtikla")), 1, myPrinter.ZnakovaUredu).ToString()
                        End If

                        ' On a non-slip printer the name gets its own line before the quantity
                        ' line. The slip layout prints it inside the quantity line instead.
                        If IsNothing(myPrinter.ESCslip) Then IspisStavke = IspisStavke & NazivStavke & vbLf

                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then

                            ' Rows(0) is read without a row-count check. If the article ID has no
                            ' Artikli row, the exception ends in the Catch and the whole list
                            ' comes back empty.
                            dtStrani = SelectResult("Select StraniNaziv from Artikli where ID=" & dtT.Rows(i).Item("IDArtikla"), False, Nothing)

                            ' Only a non-empty foreign name is kept. On slip printers it is
                            ' printed later, after the amount line.
                            If Len(dtStrani.Rows(0).Item("StraniNaziv")) <> 0 Then
                                NazivStraniArtikla = Mid(CStr(dtStrani.Rows(0).Item("StraniNaziv")), 1, myPrinter.ZnakovaUredu).ToString()

                                If IsNothing(myPrinter.ESCslip) Then IspisStavke = IspisStavke & NazivStraniArtikla & vbLf
                            End If

                        End If

                        'U odredjenim situacijama ispis opisa na pocetnom delu racuna.
                        If IsNothing(myPrinter.ESCslip) Then

                            ' Descriptions are read only for non-slip printers; the slip layout
                            ' never prints them.
                            Opis1 = dtT.Rows(i).Item("Opis1")
                            Opis2 = dtT.Rows(i).Item("Opis2")
                            Opis3 = dtT.Rows(i).Item("Opis3")
                            Opis4 = dtT.Rows(i).Item("Opis4")
                            Opis5 = dtT.Rows(i).Item("Opis5")

                            ' Opis2 to Opis5 are joined to Opis1 without separators. Nothing is
                            ' printed when Opis1 is empty, whatever the other fields hold.
                            If Len(Opis1) > 0 Then

                                IspisStavke = IspisStavke & Opis1 & Opis2 & Opis3 & Opis4 & Opis5 & vbLf

                            End If

                        End If

                        ' The promo name is printed only for the price-type codes listed in the
                        ' next condition.
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then


                            If dtT.Rows(i).Item("VrstaCijene") = 11 Or dtT.Rows(i).Item("VrstaCijene") = 12 _
                                Or dtT.Rows(i).Item("VrstaCijene") = 13 Or dtT.Rows(i).Item("VrstaCijene") = 14 Or dtT.Rows(i).Item("VrstaCijene") = 15 _
                                Or dtT.Rows(i).Item("VrstaCijene") = 23 Or dtT.Rows(i).Item("VrstaCijene") = 24 Or dtT.Rows(i).Item("VrstaCijene") = 25 Then

                                ' On slip printers NazivAkcije is only stored here and printed
                                ' after the amount line.
                                NazivAkcije = Mid(dtT.Rows(i).Item("NazivAkcije"), 1, myPrinter.ZnakovaUredu)

                                If IsNothing(myPrinter.ESCslip) Then IspisStavke = IspisStavke & NazivAkcije & vbLf

                            End If

                        End If

                        'Provjera da li ima potrebe za definiranjem BARCODE/ŠIFRE u jednom redu

                        BarCode = ""

                        ' Reset for each row, so a disabled setting or an article without a main
                        ' EAN leaves BarCode empty.
                        dtBarCode = Nothing


                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            ' Only an EAN flagged GlavniEAN = 1 is used. If several are flagged,
                            ' the first returned row wins.
                            dtBarCode = SelectResult(" Select EAN from EAN where IDArtikla = " & dtT.Rows(i).Item("IDArtikla") & " and GlavniEAN = 1", False, Nothing)

                            If dtBarCode.Rows.Count > 0 Then
                                BarCode = dtBarCode.Rows(0).Item("EAN")
                            End If
                        End If

                        ŠifraArtLjepše = ""
                        dtSifra = Nothing

                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            ' The article code is read from Artikli independently of the barcode
                            ' setting.
                            dtSifra = SelectResult(" Select Sifra from Artikli where ID = " & dtT.Rows(i).Item("IDArtikla"), False, Nothing)
                            If dtSifra.Rows.Count > 0 Then
                                ŠifraArtLjepše = dtSifra.Rows(0).Item("Sifra")
                            End If
                        End If

                        ' With both values, the line shows the EAN followed by the code in
                        ' parentheses. With only one value, just that part is printed, and with
                        ' neither, no line is added. This line is written for slip and non-slip
                        ' printers alike.
                        If (BarCode <> "") And (ŠifraArtLjepše <> "") Then
                            IspisStavke = IspisStavke & BarCode & " ( " & ŠifraArtLjepše & " )" & vbLf
                        ElseIf (BarCode = "") And (ŠifraArtLjepše <> "") Then
                            IspisStavke = IspisStavke & "( " & ŠifraArtLjepše & " )" & vbLf
                        ElseIf (BarCode <> "") And (ŠifraArtLjepše = "") Then
                            IspisStavke = IspisStavke & BarCode & vbLf
                        End If


                        ' Non-slip printers print the quantity line below the name lines. The slip
                        ' branch further down puts the name and the amounts on one line.
                        If IsNothing(myPrinter.ESCslip) Then 'Izuzetak - Slip računi

                            ' Wide layout: quantity 10 + " x " 3 + price 8 + three spaces + 2 mark
                            ' columns = 26 characters. The total is therefore padded to
                            ' ZnakovaUredu - 26 so the line ends at the right margin; with 40
                            ' characters the total gets 14 columns.
                            If myPrinter.ZnakovaUredu >= 40 Then

                                ' A 100 percent discount prints the undiscounted value Kolicina ×
                                ' MPC as the total, then the same value negated on the discount
                                ' line. For example, 2 × 5.00 shows 10.00 and then -10.00.
                                If dtT.Rows(i).Item("Popust") = 100 Then


                                    IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 26) & vbLf

                                    If dtT.Rows(i).Item("Popust") <> 0 Then
                                        ' Discount line: 8 spaces, a sign, the percent padded to 6
                                        ' and "%" make 16 characters, so the amount is padded to
                                        ' ZnakovaUredu - 16. A positive Popust prints "-" and a
                                        ' negative one prints "+".
                                        IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If

                                Else
                                    ' The total shown is still Kolicina × MPC before the discount.
                                    ' The discount line below brings it down to the stored Iznos.
                                    IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 26) & vbLf

                                    If dtT.Rows(i).Item("Popust") <> 0 Then
                                        ' The discount amount is rebuilt from the stored Iznos as
                                        ' Iznos / (1 - P/100) × P/100, then negated. For Iznos
                                        ' 90.00 and Popust 10: 90 / 0.9 = 100, × 0.1 = 10, printed
                                        ' as -10.00. At 100 percent this would divide by zero,
                                        ' which is why that case has its own branch.
                                        IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Iznos") / (1 - dtT.Rows(i).Item("Popust") / 100) * dtT.Rows(i).Item("Popust") / 100, "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If

                                End If

                            Else

                                ' Narrow layout for fewer than 40 characters: quantity 7 + " x " 3
                                ' + price 8 + one space + 2 marks = 21. The total gets
                                ' ZnakovaUredu - 21 columns, which is 11 at 32 characters.
                                If dtT.Rows(i).Item("Popust") = 100 Then

                                    IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(7) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & " " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf

                                    If dtT.Rows(i).Item("Popust") <> 0 Then
                                        IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If


                                Else
                                    IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(7) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & " " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf

                                    If dtT.Rows(i).Item("Popust") <> 0 Then
                                        ' Same discount rebuild as in the wide layout; only the
                                        ' quantity line above differs.
                                        IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Iznos") / (1 - dtT.Rows(i).Item("Popust") / 100) * dtT.Rows(i).Item("Popust") / 100, "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If

                                End If

                            End If

                        Else

                            ' Slip layout: the name is cut or padded to exactly 40 columns plus
                            ' one space, followed by the 26-column quantity part. The total
                            ' therefore gets ZnakovaUredu - 67 columns, which is 13 at 80
                            ' characters. A width under 67 makes PadLeft throw, and the Catch then
                            ' returns an empty string.
                            If dtT.Rows(i).Item("Popust") = 100 Then
                                IspisStavke = IspisStavke & Mid(NazivStavke, 1, 40).ToString().PadRight(40, " ") & " " & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 41 - 26) & vbLf
                                ' The foreign and promo names stored earlier follow the amount
                                ' line, each cut to the line width.
                                IspisStavke = IspisStavke & IIf(NazivStraniArtikla <> "", Mid(NazivStraniArtikla, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                IspisStavke = IspisStavke & IIf(NazivAkcije <> "", Mid(NazivAkcije, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                If dtT.Rows(i).Item("Popust") <> 0 Then
                                    ' At 100 percent the discount line negates the full
                                    ' undiscounted value instead of rebuilding it from Iznos.
                                    IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            Else
                                IspisStavke = IspisStavke & Mid(NazivStavke, 1, 40).ToString().PadRight(40, " ") & " " & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 41 - 26) & vbLf
                                IspisStavke = IspisStavke & IIf(NazivStraniArtikla <> "", Mid(NazivStraniArtikla, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                IspisStavke = IspisStavke & IIf(NazivAkcije <> "", Mid(NazivAkcije, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                If dtT.Rows(i).Item("Popust") <> 0 Then
                                    IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Iznos") / (1 - dtT.Rows(i).Item("Popust") / 100) * dtT.Rows(i).Item("Popust") / 100, "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            End If

                        End If

                    Else

                        ' With a non-zero bill total, rows with zero quantity print nothing at
                        ' all. The steps inside repeat those of the zero-total branch.
                        If dtT.Rows(i).Item("Kolicina") <> 0 Then

                            dtPorezID = Nothing

                            ' As above, the first article/rate pair found for this article
                            ' supplies the VAT rate ID.
                            For k = 0 To dtStavkePDVektor.Rows.Count - 1

                                If dtStavkePDVektor.Rows(k)("IDArtikla") = dtT.Rows(i).Item("IDArtikla") Then

                                    dtPorezID = SelectResult("select kategorija from porezipdv where ID=" & dtStavkePDVektor.Rows(k)("PorezID"), False, Nothing)

                                    Exit For

                                End If

                            Next

                            If Not IsNothing(dtPorezID) Then

                                If dtPorezID.Rows.Count > 0 Then
                                    ' Tax exemption clears only the VAT mark; the consumption-tax
                                    ' mark added next is still printed.
                                    If OslobodjenoPoreza Then
                                        OznakePoreza = ""
                                    Else
                                        OznakePoreza = dtPorezID.Rows(0).Item("Kategorija")
                                    End If
                                Else
                                    OznakePoreza = "?"
                                End If

                            Else
                                OznakePoreza = ""
                            End If

                            ' An article without a porezipp row gets "?" appended, so a one-letter
                            ' VAT mark X becomes "X?".
                            dtPorezID = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & dtT.Rows(i).Item("IDArtikla"), False, Nothing)

                            If dtPorezID.Rows.Count <> 0 Then
                                OznakePoreza = OznakePoreza & dtPorezID.Rows(0).Item("Kategorija")
                            Else
                                OznakePoreza = OznakePoreza + "?"
                            End If

                            dtPorezID = Nothing

                            ' Name truncation and option handling match the zero-total branch.
                            NazivStavke = Mid(CStr(dtT.Rows(i).Item("NazivArtikla")), 1, myPrinter.ZnakovaUredu).ToString()

                            'ISPIS OPCIJA KOD KLASIČNOG RAČUNA

                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then

                                'IspisOpcije = 1 - ispis u 1 red
                                If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then NazivStavke = NazivStavke & vbLf

                                dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe1") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID1"), False, Nothing)
                                If dtGastro.Rows.Count > 0 Then
                                    NazivStavke = NazivStavke & "-" & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                                End If

                                dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe2") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID2"), False, Nothing)
                                If dtGastro.Rows.Count > 0 Then
                                    NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                                End If

                                dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe3") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID3"), False, Nothing)
                                If dtGastro.Rows.Count > 0 Then
                                    NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                                End If

                                dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe4") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID4"), False, Nothing)
                                If dtGastro.Rows.Count > 0 Then
                                    NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                                End If

                                dtGastro = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & dtT.Rows(i).Item("OpcijaIDGrupe5") & " and IDOpcije = " & dtT.Rows(i).Item("OpcijaID5"), False, Nothing)
                                If dtGastro.Rows.Count > 0 Then
                                    NazivStavke = NazivStavke & "," & Trim(dtGastro.Rows(0).Item("NazivOpcije"))
                                End If
                            Else
                                NazivStavke = Mid(CStr(dtT.Rows(i).Item("NazivArtikla")), 1, myPrinter.ZnakovaUredu).ToString()
                            End If

                            If IsNothing(myPrinter.ESCslip) Then IspisStavke = IspisStavke & NazivStavke & vbLf

                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then

                                dtStrani = SelectResult("Select StraniNaziv from Artikli where ID=" & dtT.Rows(i).Item("IDArtikla"), False, Nothing)

                                ' Same unchecked Rows(0) read as in the other branch; an article
                                ' ID with no Artikli row ends in the Catch.
                                If Len(dtStrani.Rows(0).Item("StraniNaziv")) <> 0 Then
                                    NazivStraniArtikla = Mid(CStr(dtStrani.Rows(0).Item("StraniNaziv")), 1, myPrinter.ZnakovaUredu).ToString()

                                    If IsNothing(myPrinter.ESCslip) Then
                                        IspisStavke = IspisStavke & NazivStraniArtikla & vbLf

                                    End If

                                End If

                            End If


                            'U odredjenim situacijama ispis opisa na pocetnom delu racuna.
                            If IsNothing(myPrinter.ESCslip) Then

                                Opis1 = dtT.Rows(i).Item("Opis1")
                                Opis2 = dtT.Rows(i).Item("Opis2")
                                Opis3 = dtT.Rows(i).Item("Opis3")
                                Opis4 = dtT.Rows(i).Item("Opis4")
                                Opis5 = dtT.Rows(i).Item("Opis5")

                                If Len(Opis1) > 0 Then

                                    IspisStavke = IspisStavke & Opis1 & Opis2 & Opis3 & Opis4 & Opis5 & vbLf

                                End If

                            End If

                            ' Promo names use the same price-type codes as in the zero-total
                            ' branch.
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                                If dtT.Rows(i).Item("VrstaCijene") = 11 Or dtT.Rows(i).Item("VrstaCijene") = 12 _
                                    Or dtT.Rows(i).Item("VrstaCijene") = 13 Or dtT.Rows(i).Item("VrstaCijene") = 14 Or dtT.Rows(i).Item("VrstaCijene") = 15 _
                                    Or dtT.Rows(i).Item("VrstaCijene") = 23 Or dtT.Rows(i).Item("VrstaCijene") = 24 Or dtT.Rows(i).Item("VrstaCijene") = 25 Then

                                    NazivAkcije = Mid(dtT.Rows(i).Item("NazivAkcije"), 1, myPrinter.ZnakovaUredu)

                                    If IsNothing(myPrinter.ESCslip) Then IspisStavke = IspisStavke & NazivAkcije & vbLf

                                End If
                            End If

                            'Provjera da li ima potrebe za definiranjem BARCODE/ŠIFRE u jednom redu

                            BarCode = ""

                            dtBarCode = Nothing

                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                dtBarCode = SelectResult(" Select EAN from EAN where IDArtikla = " & dtT.Rows(i).Item("IDArtikla") & " and GlavniEAN = 1", False, Nothing)

                                If dtBarCode.Rows.Count > 0 Then
                                    BarCode = dtBarCode.Rows(0).Item("EAN")
                                End If
                            End If


                            ŠifraArtLjepše = ""
                            dtSifra = Nothing

                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                dtSifra = SelectResult(" Select Sifra from Artikli where ID = " & dtT.Rows(i).Item("IDArtikla"), False, Nothing)

                                If dtSifra.Rows.Count > 0 Then
                                    ŠifraArtLjepše = dtSifra.Rows(0).Item("Sifra")
                                End If
                            End If


                            If (BarCode <> "") And (ŠifraArtLjepše <> "") Then

                                IspisStavke = IspisStavke & BarCode & " ( " & ŠifraArtLjepše & " )" & vbLf
                            ElseIf (BarCode = "") And (ŠifraArtLjepše <> "") Then
                                IspisStavke = IspisStavke & "( " & ŠifraArtLjepše & " )" & vbLf
                            ElseIf (BarCode <> "") And (ŠifraArtLjepše = "") Then
                                IspisStavke = IspisStavke & BarCode & vbLf
                            End If

                            ' The quantity and discount lines below use the same widths as the
                            ' zero-total branch: 26 or 21 columns before the total on non-slip
                            ' printers, and 67 on slip printers.
                            If IsNothing(myPrinter.ESCslip) Then 'Izuzetak - Slip računi

                                If myPrinter.ZnakovaUredu >= 40 Then
                                    If dtT.Rows(i).Item("Popust") = 100 Then
                                        ' Wide non-slip layout of the non-zero-total branch; the
                                        ' column count is given in the other branch.
                                        IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 26) & vbLf

                                        If dtT.Rows(i).Item("Popust") <> 0 Then
                                            IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If

                                    Else
                                        IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 26) & vbLf

                                        If dtT.Rows(i).Item("Popust") <> 0 Then
                                            IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Iznos") / (1 - dtT.Rows(i).Item("Popust") / 100) * dtT.Rows(i).Item("Popust") / 100, "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If

                                    End If
                                Else
                                    If dtT.Rows(i).Item("Popust") = 100 Then

                                        IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(7) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & " " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf

                                        If dtT.Rows(i).Item("Popust") <> 0 Then
                                            IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If

                                    Else

                                        IspisStavke = IspisStavke & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(7) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & " " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf

                                        If dtT.Rows(i).Item("Popust") <> 0 Then
                                            IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Iznos") / (1 - dtT.Rows(i).Item("Popust") / 100) * dtT.Rows(i).Item("Popust") / 100, "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If

                                    End If
                                End If

                            Else
                                If dtT.Rows(i).Item("Popust") = 100 Then
                                    IspisStavke = IspisStavke & Mid(NazivStavke, 1, 40).ToString().PadRight(40, " ") & " " & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 41 - 26) & vbLf
                                    IspisStavke = IspisStavke & IIf(NazivStraniArtikla <> "", Mid(NazivStraniArtikla, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    IspisStavke = IspisStavke & IIf(NazivAkcije <> "", Mid(NazivAkcije, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    If dtT.Rows(i).Item("Popust") <> 0 Then
                                        IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                Else
                                    IspisStavke = IspisStavke & Mid(NazivStavke, 1, 40).ToString().PadRight(40, " ") & " " & Format(dtT.Rows(i).Item("Kolicina"), "#,##0.000").ToString().PadLeft(10) & " x " & Format(dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(8) & "   " & OznakePoreza.ToString().PadRight(2) & Format(dtT.Rows(i).Item("Kolicina") * dtT.Rows(i).Item("MPC"), "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 41 - 26) & vbLf
                                    IspisStavke = IspisStavke & IIf(NazivStraniArtikla <> "", Mid(NazivStraniArtikla, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    IspisStavke = IspisStavke & IIf(NazivAkcije <> "", Mid(NazivAkcije, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    If dtT.Rows(i).Item("Popust") <> 0 Then
                                        IspisStavke = IspisStavke & "        " & IIf(dtT.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(dtT.Rows(i).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-dtT.Rows(i).Item("Iznos") / (1 - dtT.Rows(i).Item("Popust") / 100) * dtT.Rows(i).Item("Popust") / 100, "#,##0.00").ToString().PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                End If
                            End If

                        End If

                    End If


                    '****************************
                    'ISPIS SLIP-a
                    '****************************

                    If Not IsNothing(myPrinter.ESCslip) Then

                        ' Index at which the current page is full, equal to SlipBrojRedova ×
                        ' (StranicaBroj + 1) - 1. With SlipBrojRedova 20 it is 19 on page 0 and 39
                        ' on page 1; both branches give the same value for page 0.
                        If StranicaBroj = 0 Then
                            PunjenjeStranice = myPrinter.SlipBrojRedova - 1
                        Else
                            PunjenjeStranice = myPrinter.SlipBrojRedova * (StranicaBroj + 1) - 1
                        End If

                        ' Pages are counted in item rows, not printed lines. Rows skipped for zero
                        ' quantity still advance i, so they count toward the page.
                        If i = PunjenjeStranice Then
                            StranicaBroj = StranicaBroj + 1

                            ' A rule one line wide closes the page. It is followed by the page
                            ' number from the Stranica resource, the slip end-of-paper escape
                            ' sequence, and FeedSlipHeader + 3 line feeds before the next page's
                            ' rows.
                            For k = 1 To myPrinter.ZnakovaUredu
                                IspisStavke = IspisStavke & "-"
                            Next
                            IspisStavke = IspisStavke & vbLf

                            IspisStavke = IspisStavke & My.Resources.Stranica & StranicaBroj & vbLf
                            ' ESC2String turns the stored escape sequence into text so it travels
                            ' inside the returned string.
                            IspisStavke = IspisStavke & ESC2String(myPrinter.ESCSlipKrajPapira)

                            For k = 1 To myPrinter.FeedSlipHeader + 3
                                IspisStavke = IspisStavke & vbLf
                            Next

                        End If
                    End If

                Next

            End If


            ' dtT is dropped before returning; the other tables go out of scope with the method.
            dtT = Nothing

            ' Without pagination, the string is all item lines joined with vbLf, ending with a
            ' line feed when any line was added.
            Return IspisStavke

        Catch ex As Exception
            ' Every failure, whether from a query, a missing row or a negative PadLeft width,
            ' returns an empty string. The caller therefore cannot tell it apart from a bill with
            ' no printable items.
            Return ""
        End Try

    End Function

End Module
