' Builds a printed slip for one receipt from the layout rows in slip_template and sends it to the
' POS printer page by page. Each template row's oznaka picks which receipt data goes at its red
' (line) and kolona (column). That data is read from the Mpr* tables when Zakljuceni is set and
' from the Racuni* tables otherwise. All text builds up in one StringBuilder, with redni_broj
' tracking the current line and x the current column, so reaching a template position means
' appending newlines and spaces. Every page starts with the slip-mode escape and ends with a form
' feed and a pause.
Imports System.Text

Partial Module modPOSIspisi

    ''' <summary>
    ''' Builds and prints the slip for receipt IDRačuna. Zakljuceni selects the closed-receipt
    ''' tables (MprGlava, MprPlacanja, MprStavke, MprPorezi) or the open ones (RacuniG, RacuniP,
    ''' RacuniS, RacuniPorezi) in every query below.
    ''' </summary>
    Private Sub slip_s_predloska(ByVal IDRačuna As Long, Optional ByVal IspisStola As Boolean = False, Optional ByVal Storno As Boolean = False, Optional ByVal Kopija As Boolean = False, Optional ByVal BezNoža As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal OtvaranjeLadice As Boolean = True, Optional ByVal KontrolnaTraka As Boolean = False, Optional ByVal StavkeDetaljnoTekst As String = "", Optional ByVal Dostava As Boolean = False, Optional ByVal OslobodjenoPoreza As Boolean = False, Optional ByVal R1GotovinskiCrtice As Boolean = False, Optional ByVal ExportToFile As Boolean = False, Optional ByVal ExportToFileZadnjiRacun As Boolean = False, Optional ByVal PansionskaPrehrana As Boolean = False, Optional ByVal mTablePrepaid As DataTable = Nothing, Optional ByVal EtranetPrepaidUplata As Boolean = False)

        ' redni_broj is the number of lines already emitted on the current page, matching the
        ' template's red numbering. x is the 1-based column of the next character. kol_popis
        ' remembers the items row so later pages can restart there. broj_stavki and tekst are used
        ' to decide whether the tax block fits on the page.
        Dim redni_broj, x, tekst, kol_popis, broj_stavki As Integer
        Dim qKupac As Long
        x = 1
        ' Switches the printer into slip mode before any text is built; the same escape is sent
        ' again after every form feed.
        POSIspis(ESC2String(myPrinter.ESCslip), False, "")
        Dim stringbuilder As New StringBuilder
        ' The ordering by red then kolona matters, because the loop below only moves forward: it
        ' can add newlines and spaces but never go back to an earlier line or column.
        Dim rstr As DataTable = SelectResult("select * from slip_template order by red,kolona", False, Nothing)
        Dim rst As DataTable = Nothing

        redni_broj = 0
        For j As Integer = 0 To rstr.Rows.Count - 1
            ' On a new template line, newlines are added until redni_broj reaches that red, and
            ' the column resets. For example, with redni_broj 2 and red 5, three CrLf are appended
            ' and redni_broj becomes 5.
            If rstr.Rows(j).Item("red") <> redni_broj Then
                For ii = redni_broj To rstr.Rows(j).Item("red") - 1
                    redni_broj += 1
                    stringbuilder.Append(vbCrLf)
                Next
                x = 1
            End If
            If rstr.Rows(j).Item("oznaka") = "NAZ_KUP" Then
                ' Pads with spaces up to the field's kolona. For example, x 1 and kolona 10 give
                ' nine spaces and leave x at 10. If x is already past kolona, nothing is added and
                ' the field follows directly.
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next

                ' Reads the receipt's customer id and R1 number, which decide which address book
                ' holds the customer.
                rst = SelectResult("Select BrojR1, Kupac from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " where id=" & IDRačuna, False, Nothing)

                qKupac = rst.Rows(0).Item("Kupac")
                ' A customer with a nonzero BrojR1 is looked up in Adresar, where NazivTvrtke is
                ' aliased to Naziv. A customer with a zero BrojR1 is looked up in
                ' AdresarEvidencijski. With no customer (Kupac 0), no lookup runs and the field
                ' prints nothing.
                If (qKupac <> 0) And (rst.Rows(0).Item("BrojR1") <> 0) Then
                    rst = SelectResult("Select NazivTvrtke Naziv from Adresar where id=" & qKupac, False, Nothing)
                ElseIf (qKupac <> 0) And (rst.Rows(0).Item("BrojR1") = 0) Then
                    rst = SelectResult("Select Naziv from AdresarEvidencijski where id=" & qKupac, False, Nothing)
                End If
                If qKupac <> 0 Then
                    stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("Naziv"))
                    ' x moves forward by the printed length so that later fields on the same line
                    ' pad from the correct column.
                    x += Len((rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("Naziv")))
                End If
            End If

            ' Customer address, printed as "grad, Adresa" after tekst_ispred. It uses the same
            ' Adresar or AdresarEvidencijski choice as the name field.
            If rstr.Rows(j).Item("oznaka") = "ADR_KUP" Then
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next

                rst = SelectResult("Select BrojR1, Kupac from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " where id=" & IDRačuna, False, Nothing)
                qKupac = rst.Rows(0).Item("Kupac")
                If (qKupac <> 0) And (rst.Rows(0).Item("BrojR1") <> 0) Then
                    rst = SelectResult("Select Grad, Adresa from Adresar where id=" & qKupac, False, Nothing)
                ElseIf (qKupac <> 0) And (rst.Rows(0).Item("BrojR1") = 0) Then
                    rst = SelectResult("Select grad, Adresa from AdresarEvidencijski where id=" & qKupac, False, Nothing)
                End If
                If qKupac <> 0 Then
                    stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("grad") & ", " & rst.Rows(0).Item("Adresa"))
                    x += Len(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("grad") & ", " & rst.Rows(0).Item("Adresa"))
                End If
            End If

            ' Customer tax number: the PB column is aliased to OIB in both address tables, so the
            ' append below reads the same column name either way.
            If rstr.Rows(j).Item("oznaka") = "OIB_KUP" Then
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next
                rst = SelectResult("Select BrojR1, Kupac from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " where id=" & IDRačuna, False, Nothing)
                qKupac = rst.Rows(0).Item("Kupac")
                If (qKupac <> 0) And (rst.Rows(0).Item("BrojR1") <> 0) Then
                    rst = SelectResult("Select PB OIB from Adresar where id=" & qKupac, False, Nothing)
                ElseIf (qKupac <> 0) And (rst.Rows(0).Item("BrojR1") = 0) Then
                    rst = SelectResult("Select PB OIB from AdresarEvidencijski where id=" & qKupac, False, Nothing)
                End If
                If qKupac <> 0 Then
                    stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("OIB"))
                    x += Len(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("OIB"))
                End If
            End If

            If rstr.Rows(j).Item("oznaka") = "KONOBAR" Then
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next
                ' The waiter is the operator stored on the receipt, and their imeoperatera is read
                ' through a subquery on the receipt header.
                rst = SelectResult("select imeoperatera naziv from Operateri where id in (select operater from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " where id=" & IDRačuna & ")", False, Nothing)

                stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("naziv"))
                x += Len(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("naziv"))
            End If

            If rstr.Rows(j).Item("oznaka") = "STOL" Then
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next
                rst = SelectResult("select stol from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " where id=" & IDRačuna, False, Nothing)

                stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("stol"))
                x += Len(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("stol"))
            End If


            If rstr.Rows(j).Item("oznaka") = "DATUM" Then
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next
                rst = SelectResult("select Datum from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " where id=" & IDRačuna, False, Nothing)

                ' The date is printed as dd.MM.yyyy HH:mm, which is always 16 characters after
                ' tekst_ispred.
                stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & Format(rst.Rows(0).Item("datum"), "dd.MM.yyyy HH:mm"))
                x += Len(rstr.Rows(j).Item("tekst_ispred") & Format(rst.Rows(0).Item("datum"), "dd.MM.yyyy HH:mm"))
            End If

            If rstr.Rows(j).Item("oznaka") = "RACUN" Then
                For ii = x To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next
                ' The receipt header is joined to mt to get the fiscal mark of its business unit.
                ' The number prints as brracuna-MTFiskalnaOznaka-kasa, so receipt 15, mark P1 and
                ' register 2 give 15-P1-2.
                rst = SelectResult("select brracuna, MTFiskalnaOznaka , kasa from " & IIf(Zakljuceni, "MprGlava", "RacuniG") & " inner join mt on " & _
                                   IIf(Zakljuceni, "MprGlava", "RacuniG") & ".mt=mt.mt where " & IIf(Zakljuceni, "MprGlava", "RacuniG") & ".id=" & IDRačuna, False, Nothing)

                stringbuilder.Append(rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("brracuna") & "-" & rst.Rows(0).Item("MTFiskalnaoznaka") & "-" & rst.Rows(0).Item("kasa"))
                x += Len((rstr.Rows(j).Item("tekst_ispred") & rst.Rows(0).Item("brracuna") & "-" & rst.Rows(0).Item("MTFiskalnaoznaka") & "-" & rst.Rows(0).Item("kasa")).ToString)
            End If

            If rstr.Rows(j).Item("oznaka") = "TOTAL" Then
                ' Unlike the other fields, TOTAL resets x and pads from column 1, so its position
                ' does not depend on fields printed earlier on the same line.
                x = 1
                For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                    stringbuilder.Append(" ")
                    x += 1
                Next

                If rstr.Rows(j).Item("bold") = 1 Then
                    stringbuilder.Append(ESC2String(myPrinter.ESCBold))
                End If

                ' Sums the receipt's payments per payment method, giving one row per IDPlacanja.
                rst = SelectResult("select idPlacanja, sum(iznos) uk from  " & _
                        IIf(Zakljuceni, "MprPlacanja", "RacuniP") & " where " & _
                        IIf(Zakljuceni, "MprPlacanja", "RacuniP") & ".id=" & IDRačuna & " group by IDPlacanja", False, Nothing)

                For r As Integer = 0 To rst.Rows.Count - 1
                    ' Each payment prints as the method name, then the amount with thousands
                    ' separators and two decimals, then Moneta. Several methods follow one another
                    ' on the same line with no separator.
                    Dim temp As String = (naziv_placanja(rst.Rows(r).Item("IDPlacanja")) & ": " & Format(rst.Rows(r).Item("uk"), "#,##0.00") & " " & Moneta).ToString
                    stringbuilder.Append(temp)
                    ' While bold is on, each character is counted as two columns. For example, an
                    ' 18-character total advances x by 36.
                    x += IIf(rstr.Rows(j).Item("bold") = 1, temp.Length * 2, temp.Length)
                Next

                If rstr.Rows(j).Item("bold") = 1 Then
                    stringbuilder.Append(ESC2String(myPrinter.ESCUnBold))
                End If
            End If


            If rstr.Rows(j).Item("oznaka") = "STAVKE" Then
                ' Remembers the template line where the item list starts; continuation pages
                ' restart from this line.
                kol_popis = rstr.Rows(j).Item("red")
                ' One result set holds the item lines and then the tax summary. Items are grouped
                ' by name, price and discount, with amount = quantity × price × (1 −
                ' discount/100), so 2 × 10.00 at 10% gives 18.00. VAT rows (VrstaPoreza 0) are
                ' tagged PDV and other-tax rows (VrstaPoreza 1) are tagged PP. Ordering by vrsta
                ' puts ART first, then PDV, then PP.
                rst = SelectResult("select vrsta, nazivartikla, kol, mpc, popust, iznos from " & _
                                    "(select 'ART' vrsta, nazivartikla, sum(kolicina) kol, mpc, popust, " & _
                                    "sum(kolicina*mpc * (1-popust/100)) iznos " & _
                                    "from " & IIf(Zakljuceni, "MprStavke", "RacuniS") & " " & _
                                    "where id = " & IDRačuna & " " & _
                                    "group by NazivArtikla , mpc, popust " & _
                                    "union all " & _
                                    "select 'PDV' vrsta , PoreziPDV.Naziv nazivartikla, 0 kol, sum(Osnovica) mpc , 0 popust, sum (Iznosporeza) iznos " & _
                                    "from " & IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & " " & _
                                    "inner join PoreziPDV on " & IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & ".PorezID = PoreziPDV.ID " & _
                                    "where " & IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & ".VrstaPoreza=0 and " & _
                                    IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & ".ID = " & IDRačuna & " " & _
                                    "group by porezipdv.Naziv " & _
                                    "union all " & _
                                    "select 'PP' vrsta , PoreziPP.Naziv nazivartikla, 0 kol, sum(Osnovica) mpc , 0 popust, sum (Iznosporeza) iznos " & _
                                    "from " & IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & " " & _
                                    "inner join PoreziPP on " & IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & ".PorezID = PoreziPP.ID " & _
                                    "where " & IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & ".VrstaPoreza=1 and " & _
                                    IIf(Zakljuceni, "MprPorezi", "RacuniPorezi") & ".ID = " & IDRačuna & " " & _
                                    "group by porezipp.Naziv) podaci " & _
                                    "order by vrsta", False, Nothing)

                For isk As Integer = 0 To rst.Rows.Count - 1
                    If rst.Rows(isk).Item("vrsta") = "ART" Then
                        x = 1
                        ' The column header and the '=' rule are written only when the first
                        ' result row is an item. The rule runs from the current column to
                        ' ZnakovaUReduSlip.
                        If isk = 0 Then
                            For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                                stringbuilder.Append(" ")
                                x += 1
                            Next
                            stringbuilder.Append("     Naziv                       Kol    Cijena  Popust  Iznos" & vbCrLf)
                            x = 1
                            For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                                stringbuilder.Append(" ")
                                x += 1
                            Next
                            For ii As Integer = x To myPrinter.ZnakovaUReduSlip
                                stringbuilder.Append("=")
                            Next
                            stringbuilder.Append(vbCrLf)
                            x = 1
                        End If
                        For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                            stringbuilder.Append(" ")
                            x += 1
                        Next
                        ' Fixed-width columns: the name is cut or padded to 30 characters, then
                        ' quantity (3 decimals, width 6), price (10), discount (6) and amount
                        ' (12). A value wider than its width pushes the rest of the line to the
                        ' right.
                        stringbuilder.Append(Mid(rst.Rows(isk).Item("nazivartikla"), 1, 30).ToString.PadRight(30, " ") & _
                                             Format(rst.Rows(isk).Item("kol"), "#,##0.000").ToString.PadLeft(6, " ") & _
                                             Format(rst.Rows(isk).Item("mpc"), "#,##0.00").ToString.PadLeft(10, " ") & _
                                             Format(rst.Rows(isk).Item("popust"), "#,##0.00").ToString.PadLeft(6, " ") & _
                                             Format(rst.Rows(isk).Item("iznos"), "#,##0.00").ToString.PadLeft(12, " ") & vbCrLf)
                        ' Each item takes exactly one line, which keeps redni_broj in step with
                        ' the page-break checks.
                        redni_broj += 1
                        Threading.Thread.Sleep(700)
                    Else
                        ' The first non-item row starts the tax summary, and every remaining row
                        ' is handled here in one pass.
                        x = 1
                        ' Lines still free on this page for the list. For example, with
                        ' broj_redova 20, items row 10 and redni_broj 25, the list has used 15
                        ' lines and 5 remain.
                        broj_stavki = rstr.Rows(j).Item("broj_redova") - (redni_broj - rstr.Rows(j).Item("red"))
                        ' The summary is built in its own buffer, so its line count (tekst) is
                        ' known before it is placed on the current page or a new one.
                        Dim temp As New StringBuilder

                        tekst = 0
                        For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                            temp.Append(" ")
                            x += 1
                        Next
                        For ii As Integer = 1 To myPrinter.ZnakovaUReduSlip
                            temp.Append("=")
                        Next
                        temp.Append(vbCrLf)
                        x = 1
                        For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                            temp.Append(" ")
                            x += 1
                        Next
                        temp.Append("REKAPITULACIJA POREZA:  Naziv   Stopa  Osnovica   Iznos" & vbCrLf & vbCrLf)
                        ' The heading line and the blank line after it count as two lines.
                        tekst += 2

                        For i As Integer = isk To rst.Rows.Count - 1
                            x = 1
                            For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                                temp.Append(" ")
                                x += 1
                            Next
                            temp.Append(Mid(rst.Rows(isk).Item("nazivartikla"), 1, 30).ToString.PadLeft(30, " ") & _
                                        Format(rst.Rows(i).Item("kol"), "#,##0.00").ToString.PadLeft(6, " ") & _
                                        Format(rst.Rows(i).Item("mpc"), "#,##0.00").ToString.PadLeft(9, " ") & _
                                        Format(rst.Rows(i).Item("iznos"), "#,##0.00").ToString.PadLeft(9, " ") & vbCrLf)
                            tekst += 1
                            ' isk moves forward together with i, so once the tax rows are consumed
                            ' the outer loop does not visit them again.
                            isk += 1
                        Next
                        temp.Append(" " & vbCrLf)
                        isk += 1

                        ' Reads the fiscal codes ZKI and JIR stored on the receipt header.
                        Dim rst_zkl As DataTable = SelectResult("select ZKI, JIR from " & IIf(Zakljuceni, "MPRGlava", "RacuniG") & " where id = " & IDRačuna, False, Nothing)

                        ' The two code lines are added, and counted as two more lines, only when
                        ' ZKI is not empty.
                        If rst_zkl.Rows(0).Item("zki") <> "" Then
                            x = 1
                            For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                                temp.Append(" ")
                                x += 1
                            Next
                            temp.Append("ZKI: " & rst_zkl.Rows(0).Item("zki") & vbCrLf)
                            x = 1
                            For ii = 1 To rstr.Rows(j).Item("kolona") - 1
                                temp.Append(" ")
                                x += 1
                            Next
                            temp.Append("JIR: " & rst_zkl.Rows(0).Item("jir") & vbCrLf)
                            tekst += 2
                        End If

                        ' If the summary needs more lines than are left, the current page is
                        ' ejected. A new slip-mode page then starts at the items line, and the
                        ' summary goes there instead.
                        If broj_stavki < tekst Then
                            stringbuilder.Append(ControlChars.FormFeed)
                            POSIspis(stringbuilder.ToString, False, "")
                            My.Application.DoEvents()
                            Threading.Thread.Sleep(5000)
                            stringbuilder = New StringBuilder
                            POSIspis(ESC2String(myPrinter.ESCslip), False, "")
                            For ii As Integer = 1 To kol_popis
                                stringbuilder.Append(vbCrLf)
                            Next
                            redni_broj = kol_popis
                            x = 1
                        End If

                        ' The summary is placed followed by one more line break, and redni_broj
                        ' moves forward by the counted lines.
                        stringbuilder.Append(temp.ToString & vbCrLf)
                        redni_broj += tekst
                    End If

                    ' Ejects a page whenever the row index isk is a nonzero multiple of
                    ' broj_redova within the rows. For example, with broj_redova 20 the break comes after rows 20,
                    ' 40 and so on. The next page starts again at the items row with a fresh
                    ' column header.
                    If (isk > 0) And (isk < rst.Rows.Count) And (isk / rstr.Rows(j).Item("broj_redova") = isk \ rstr.Rows(j).Item("broj_redova")) Then
                        ' The NASTAVAK template row gives the position and text of the
                        ' continuation note; only its first row is used.
                        Dim rst_stavke_nastavak As DataTable = SelectResult("select red,kolona, tekst_ispred from slip_template where oznaka = 'NASTAVAK'", False, Nothing)
                        ' Moves down to the note's line and column before printing it, then ends
                        ' the page with a form feed.
                        For tmp = redni_broj To rst_stavke_nastavak.Rows(0).Item("red") - 1
                            stringbuilder.Append(vbCrLf)
                            redni_broj += 1
                        Next
                        For puta = 1 To rst_stavke_nastavak.Rows(0).Item("kolona") - 1
                            stringbuilder.Append(" ")
                        Next
                        stringbuilder.Append(rst_stavke_nastavak.Rows(0).Item("tekst_ispred"))
                        stringbuilder.Append(ControlChars.FormFeed)
                        ' The page is sent and then followed by a 5-second pause before the next
                        ' page's slip-mode escape is sent.
                        POSIspis(stringbuilder.ToString, False, "")
                        My.Application.DoEvents()
                        Threading.Thread.Sleep(5000)
                        stringbuilder = New StringBuilder
                        POSIspis(ESC2String(myPrinter.ESCslip), False, "")

                        ' Blank lines bring the new page down to the items row that kol_popis
                        ' recorded.
                        For ii As Integer = 1 To kol_popis
                            stringbuilder.Append(vbCrLf)
                        Next
                        redni_broj = kol_popis
                        x = 1

                        stringbuilder.Append("     Naziv                       Kol    Cijena  Popust  Iznos" & vbCrLf)
                        For ii As Integer = 1 To myPrinter.ZnakovaUReduSlip
                            stringbuilder.Append("=")
                        Next
                        stringbuilder.Append(vbCrLf)

                    End If

                Next

            End If

        Next
        ' After the last template row, the remaining text is closed with a form feed. Unlike the
        ' page breaks above, the pause comes before this final send.
        stringbuilder.Append(ControlChars.FormFeed)
        My.Application.DoEvents()
        Threading.Thread.Sleep(5000)
        POSIspis(stringbuilder.ToString, False, "")
    End Sub

End Module
