' Prints kitchen or bar copies of one table's order, either as a single control copy covering the
' printers flagged for control or as normal copies split by printer. Order rows are loaded from
' Narudzbe and walked in query order. A new print document opens each time the row's printer
' changes, or once at the first row for a control copy, and gets a header block. Each row then
' adds course, seat and storno banners, the quantity and name, a price line chosen by order type,
' menu items, options, free text and an image. A document closes with an optional total,
' PratiPrinter, blank lines, EndDoc and PrintBonova. The state that carries between rows is the
' module's prnNar device plus the local printer, course and seat trackers.
Imports System.IO

Partial Module modNarudzbe

    ''' <summary>
    ''' mPrinter selects the printer for a normal copy and is ignored for a control copy. Slijed is
    ''' a comma-separated list of Tanjur (course) numbers pasted into an SQL IN clause, for example
    ''' "1,3". When Slijed is empty, every course of the order is printed.
    ''' </summary>
    Private Sub IspisiKopijeNaPrinterZaRacune(ByVal mMT As Long, ByVal mKasa As Long, ByVal mStol As Integer, ByVal mBrojNarudzbe As Long, ByVal mPrinter As Integer, ByVal Slijed As String, ByVal kontrolna_narudzba As Boolean)

        ' Holds the order type configured for the printer whose document is open. It is -1 when
        ' that printer has no TipNarudzbePrinterN setting, and the global TipNarudzbe setting then
        ' decides the layout.
        Dim p1 As Integer
        Dim RedniBroj As Long
        Dim PrintajOCijenu As Boolean
        Dim mdtNarudzba As DataTable = Nothing
        ' An SQL fragment that limits a control copy to the printers flagged for control. If
        ' printers 2 and 4 are flagged it becomes " and (Printer=2 or Printer=4 )". It stays empty
        ' when no printer is flagged.
        Dim varPrinteriKontrola As String = ""


        '''''''cekiraj sada koji printeri su oznaceni za kontrolnu
        If kontrolna_narudzba Then

            ' Printer 1 always opens the parenthesised OR group if it is flagged. Each later
            ' printer either opens the group or appends " or Printer=N ", depending on whether the
            ' fragment is still empty.
            If GetSetting(myEXEname, "Param", "printer1_kontrola", "0") = "1" Then varPrinteriKontrola = " and (Printer = 1 "
            If GetSetting(myEXEname, "Param", "printer2_kontrola", "0") = "1" Then
                If varPrinteriKontrola = "" Then
                    varPrinteriKontrola = " and (Printer=2"
                Else
                    varPrinteriKontrola = varPrinteriKontrola & " or Printer=2 "
                End If
            End If
            If GetSetting(myEXEname, "Param", "printer3_kontrola", "0") = "1" Then
                If varPrinteriKontrola = "" Then
                    varPrinteriKontrola = " and (Printer=3"
                Else
                    varPrinteriKontrola = varPrinteriKontrola & " or Printer=3 "
                End If
            End If
            If GetSetting(myEXEname, "Param", "printer4_kontrola", "0") = "1" Then
                If varPrinteriKontrola = "" Then
                    varPrinteriKontrola = " and (Printer=4"
                Else
                    varPrinteriKontrola = varPrinteriKontrola & " or Printer=4 "
                End If
            End If
            If GetSetting(myEXEname, "Param", "printer5_kontrola", "0") = "1" Then
                If varPrinteriKontrola = "" Then
                    varPrinteriKontrola = " and (Printer=5"
                Else
                    varPrinteriKontrola = varPrinteriKontrola & " or Printer=5 "
                End If
            End If
            ' The group is closed only if it was opened. With no flags the filter is dropped, so
            ' the control copy takes rows from every printer of the order.
            If varPrinteriKontrola <> "" Then varPrinteriKontrola = varPrinteriKontrola & ")"

            ' A control copy becomes a single document, so rows are ordered by course and item
            ' number only, not by printer.
            mdtNarudzba = SelectResult("Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & varPrinteriKontrola & " order by Tanjur, BrStavke", False, Nothing)
        Else
            ' For a normal copy, the Printer column leads the sort so each printer's rows stay
            ' contiguous. The document-change logic below depends on that ordering.
            If Slijed = "" Then
                mdtNarudzba = SelectResult(("Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & _
                    " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer = " & mPrinter) & " order by Printer, Tanjur, BrStavke", False, Nothing)
            Else
                ' This branch filters by the listed courses and has no BrojNarudzbe condition, so
                ' it takes matching course rows of that table and printer from any order number.
                mdtNarudzba = SelectResult("Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & _
                    " and Printer = " & mPrinter & " and Tanjur in (" & Slijed & ") order by Printer, Tanjur, BrStavke", False, Nothing)
            End If
        End If
        ' With no matching rows, nothing is printed, and PratiPrinter and PrintBonova are not
        ' called.
        If mdtNarudzba.Rows.Count = 0 Then Exit Sub

        Dim tipNarudbePrinter1 As Integer
        Dim tipNarudbePrinter2 As Integer
        Dim tipNarudbePrinter3 As Integer
        Dim tipNarudbePrinter4 As Integer
        Dim tipNarudbePrinter5 As Integer

        Dim varStavka As String = ""
        Dim ZavrsiStolicu As Boolean = False
        Dim varBrojStolice As Integer = 0
        Dim varSIFL5 As String = ""
        Dim varWaiterPass As Boolean = False
        Dim varPrinterStampao As Integer = 0
        Dim varPreskociPrinter As Boolean = False

        Dim varTanjur As Integer = 0
        Dim rsOmanGrupa As DataTable = Nothing
        Dim rsNoCook As DataTable = SelectResult("Select NoCook from MT where MT=" & myMT, False, Nothing)
        Dim varNazivStavke As String = ""
        Dim i As Integer = 1

        Dim pomocni_rs As DataTable

        If kontrolna_narudzba Then
            ' Counts the distinct courses (Tanjur) of the order: across all printers for a control
            ' copy, and for mPrinter alone otherwise. The count feeds the "n / total" course
            ' banner.
            pomocni_rs = SelectResult("Select Tanjur from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " group by tanjur", False, Nothing)
        Else
            pomocni_rs = SelectResult("Select Tanjur from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer =" & mPrinter & " group by tanjur", False, Nothing)
        End If
        ' i now holds the total course count. Course banners are printed only when it is greater
        ' than 1.
        i = pomocni_rs.Rows.Count

        ' An empty TipNarudzbePrinterN setting maps to -1, which means "use the global
        ' TipNarudzbe". Any other value is converted to Integer implicitly, so a non-numeric
        ' setting raises a conversion error here.
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then
            tipNarudbePrinter1 = -1
        Else
            tipNarudbePrinter1 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "")
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then
            tipNarudbePrinter2 = -1
        Else
            tipNarudbePrinter2 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "")
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then
            tipNarudbePrinter3 = -1
        Else
            tipNarudbePrinter3 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "")
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then
            tipNarudbePrinter4 = -1
        Else
            tipNarudbePrinter4 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "")
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then
            tipNarudbePrinter5 = -1
        Else
            tipNarudbePrinter5 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "")
        End If

        Dim varPrinter As String = ""
        ' Per-printer location text. It is printed under the order number when it is not empty.
        Dim varIDPrinter As String = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
        Dim varIDPrinter2 As String = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
        Dim varIDPrinter3 As String = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
        Dim varIDPrinter4 As String = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
        Dim varIDPrinter5 As String = GetSetting(myEXEname, "Param", "LokacijaStola5", "")

        ' One pass over the rows in query order. Rows for the same printer share one open
        ' document, which is closed either at the last row or just before a row for a different
        ' printer.
        For a As Integer = 0 To mdtNarudzba.Rows.Count - 1
            ' Resolves the row's Stol number to the display name printed in the header.
            Dim Stol As String = NazivStola(mdtNarudzba.Rows(a)("Stol"))

            myKopija = True

            PrintajOCijenu = False

            If mdtNarudzba.Rows(a)("Stolica") <> 0 Then
                If varBrojStolice <> mdtNarudzba.Rows(a)("Stolica") Then ZavrsiStolicu = False
            End If

            If GetSetting(myEXEname, "Param", "SamoPoruke" & mdtNarudzba.Rows(a)("Printer").ToString(), "0") = "0" Or rsNoCook.Rows(0)("NoCook") = 1 Then
                ' Opens a header for a normal copy when the printer differs from the last one
                ' handled. varPrinterStampao starts at 0, so the first row opens one. A control
                ' copy opens exactly one header, at row 0.
                If (Not kontrolna_narudzba And mdtNarudzba.Rows(a)("Printer") <> varPrinterStampao) Or (kontrolna_narudzba And a = 0) Then

                    ''evo sada ovdje vidimo koji printer je u konkretnom momentu, i provjerimo je li to kontrolni ili normalni printer
                    If kontrolna_narudzba Then
                        ' A control copy always goes to pKontrolni and borrows printer 1's order
                        ' type and location text, whatever printer the first row belongs to.
                        prnNar = pKontrolni
                        PrintajOCijenu = True
                        p1 = tipNarudbePrinter1
                        varPrinter = varIDPrinter
                    ElseIf mdtNarudzba.Rows(a)("Printer") = 1 Then
                        prnNar = p
                        PrintajOCijenu = True
                        p1 = tipNarudbePrinter1
                        varPrinter = varIDPrinter
                    ElseIf mdtNarudzba.Rows(a)("Printer") = 2 Then
                        prnNar = p
                        PrintajOCijenu = True
                        p1 = tipNarudbePrinter2
                        varPrinter = varIDPrinter2
                    ElseIf mdtNarudzba.Rows(a)("Printer") = 3 Then
                        prnNar = p
                        PrintajOCijenu = True
                        p1 = tipNarudbePrinter3
                        varPrinter = varIDPrinter3
                    ElseIf mdtNarudzba.Rows(a)("Printer") = 4 Then
                        prnNar = p
                        PrintajOCijenu = True
                        p1 = tipNarudbePrinter4
                        varPrinter = varIDPrinter4
                    ElseIf mdtNarudzba.Rows(a)("Printer") = 5 Then
                        prnNar = p
                        PrintajOCijenu = True
                        p1 = tipNarudbePrinter5
                        varPrinter = varIDPrinter5
                    Else
                        ' Printer numbers outside 1 to 5 leave PrintajOCijenu False, so this
                        ' printer's rows are skipped. prnNar keeps whatever device it held before.
                        PrintajOCijenu = False
                        p1 = -1
                        varPrinter = ""
                    End If

                    varPrinterStampao = mdtNarudzba.Rows(a)("Printer")

                    ' varPreskociPrinter stays set until the next header check. A missing device
                    ' or an unknown printer number therefore suppresses that printer's whole run
                    ' of rows, not just this one.
                    varPreskociPrinter = IsNothing(prnNar) Or Not PrintajOCijenu
                    If varPreskociPrinter Then Continue For


                    ' Prints up to five company header lines, each centred by setting CurrentX to
                    ' half of ScaleWidth minus half the text width. For example, ScaleWidth 4000
                    ' and text width 1000 give CurrentX 1500. Empty lines are not printed, but
                    ' their font is still applied. Any exception shows a message box and printing
                    ' continues.
                    If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                        Try
                            If BoldHea1 Then
                                prnNar.FontBold = True
                                prnNar.FontSize = 14
                            Else
                                prnNar.FontBold = False
                                prnNar.FontSize = 10
                            End If
                            prnNar.CurrentX = prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea1) / 2
                            If Len(Hea1) > 0 Then prnNar.Print(Hea1)
                            If BoldHea2 Then
                                prnNar.FontBold = True
                                prnNar.FontSize = 14
                            Else
                                prnNar.FontBold = False
                                prnNar.FontSize = 10
                            End If
                            prnNar.CurrentX = prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea2) / 2
                            If Len(Hea2) > 0 Then prnNar.Print(Hea2)
                            If BoldHea3 Then
                                prnNar.FontBold = True
                                prnNar.FontSize = 14
                            Else
                                prnNar.FontBold = False
                                prnNar.FontSize = 10
                            End If
                            prnNar.CurrentX = prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea3) / 2
                            If Len(Hea3) > 0 Then prnNar.Print(Hea3)
                            If BoldHea4 Then
                                prnNar.FontBold = True
                                prnNar.FontSize = 14
                            Else
                                prnNar.FontBold = False
                                prnNar.FontSize = 10
                            End If
                            prnNar.CurrentX = prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea4) / 2
                            If Len(Hea4) > 0 Then prnNar.Print(Hea4)
                            If BoldHea5 Then
                                prnNar.FontBold = True
                                prnNar.FontSize = 14
                            Else
                                prnNar.FontBold = False
                                prnNar.FontSize = 10
                            End If
                            prnNar.CurrentX = prnNar.ScaleWidth / 2 - prnNar.TextWidth(Hea5) / 2
                            If Len(Hea5) > 0 Then prnNar.Print(Hea5)

                        Catch ex As Exception
                            moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End Try
                    End If

                    ' Types 5 and 6 of the global TipNarudzbe use the smaller 14-point header
                    ' font, and every other value uses 24 points. The per-printer p1 plays no part
                    ' here.
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                        prnNar.CurrentX = 0
                        prnNar.Font = New Font("Arial narrow", 14, FontStyle.Bold)
                        prnNar.CurrentX = 0
                    Else
                        prnNar.CurrentX = 0
                        prnNar.Font = New Font("Arial narrow", 24, FontStyle.Bold)
                        prnNar.CurrentX = 0
                    End If

                    If Not myKopija Then
                        'kopija narudzbe printaj brojcanik a nakon brojcanika nacin na koji se shvaca da je kopija narudzbe
                        If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                            Dim dtBrojcanik As DataTable = Nothing
                            Dim rsBroj As Long = 0
                            dtBrojcanik = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                            If dtBrojcanik.Rows.Count = 0 Then
                                rsBroj = 1
                            Else
                                rsBroj = dtBrojcanik.Rows(0)("Uk") + 1
                            End If
                            prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & rsBroj.ToString)
                        End If
                    Else
                        ' The order number printed is the row's RBNar, prefixed by the
                        ' configurable TekstIspredRednogBrNar text.
                        If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                            RedniBroj = mdtNarudzba.Rows(a)("RBNar")
                            prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & RedniBroj.ToString)
                        End If
                    End If


                    ' The location text chosen for this printer in the branch above is printed on
                    ' its own line when it is not empty.
                    If varPrinter <> "" Then prnNar.Print(varPrinter)


                    ' KasaSamoBon prints the module's myBrojNarudzbe as a bon. Delivery rows print
                    ' their Stol number minus 100000, so Stol 100023 prints as 23. Otherwise a
                    ' table label plus the table name is printed, unless BezStolova hides tables.
                    If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                        prnNar.Print(My.Resources.BON0 & myBrojNarudzbe.ToString)
                    ElseIf mdtNarudzba.Rows(a)("Dostava") = True Then
                        prnNar.Print(My.Resources.DOSTAVA0 & (mdtNarudzba.Rows(a)("Stol") - 100000).ToString)
                    ElseIf GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                        prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & Stol)
                    End If

                    ' The customer block is keyed by the MT and BrKase settings and the module's
                    ' myStol, not by the mMT, mKasa and mStol parameters. The opening star line
                    ' always prints, while the closing one prints only when a StoloviNaziv row
                    ' exists.
                    If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                        prnNar.FontBold = True
                        prnNar.FontSize = 12
                        prnNar.Print("**********************************************************************")

                        Dim rsNazivStavkeKupac As DataTable = Nothing
                        Dim varNazivStola As String = ""
                        Dim varRekTelefon As String = ""
                        Dim varRekNaziv As String = ""
                        Dim varRekAdresa As String = ""
                        Dim varRekGrad As String = ""
                        Dim varRekKontaktOsoba As String = ""
                        Dim varRekOIB As String = ""
                        Dim varRekEmail As String = ""
                        Dim varRekOdjel As String = ""
                        Dim varRekKat As String = ""

                        rsNazivStavkeKupac = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol, False, Nothing)
                        If rsNazivStavkeKupac.Rows.Count > 0 Then
                            ' There are three cases. KupacID -1 with AdresarDostava "0,0" prints
                            ' the stored name cut to 40 characters. A set KupacID prints a
                            ' customer from AdresarEvidencijski. A set AdresarDostava prints a
                            ' delivery address. When both are set, only the star lines appear.
                            If rsNazivStavkeKupac.Rows(0)("KupacID") = -1 And rsNazivStavkeKupac.Rows(0)("AdresarDostava") = "0,0" Then
                                prnNar.Print(Mid(rsNazivStavkeKupac.Rows(0)("Naziv"), 1, 40))
                            ElseIf rsNazivStavkeKupac.Rows(0)("KupacID") <> -1 And rsNazivStavkeKupac.Rows(0)("AdresarDostava") = "0,0" Then
                                Dim rsKupac As DataTable = Nothing
                                ' Each customer field is printed only when non-empty. PTT and Grad
                                ' share one line, separated by a space.
                                rsKupac = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & rsNazivStavkeKupac.Rows(0)("KupacID"), False, Nothing)
                                If rsKupac.Rows.Count > 0 Then
                                    prnNar.Print(My.Resources.Kupac)
                                    If Len(rsKupac.Rows(0)("Naziv")) > 0 Then prnNar.Print(rsKupac.Rows(0)("Naziv").ToString)
                                    If Len(rsKupac.Rows(0)("Adresa")) > 0 Then prnNar.Print(rsKupac.Rows(0)("Adresa").ToString)
                                    If Len(rsKupac.Rows(0)("PTT")) > 0 Then prnNar.Print(rsKupac.Rows(0)("PTT").ToString & " " & rsKupac.Rows(0)("Grad").ToString)
                                    If Len(rsKupac.Rows(0)("PB")) > 0 Then prnNar.Print(rsKupac.Rows(0)("PB").ToString)
                                End If
                            ElseIf rsNazivStavkeKupac.Rows(0)("KupacID") = -1 And rsNazivStavkeKupac.Rows(0)("AdresarDostava") <> "0,0" Then
                                Dim pom_var(1) As Object
                                ' AdresarDostava holds "ID,ID2", for example "12,3", which selects
                                ' ID 12 and ID2 3 in the delivery address query below.
                                pom_var = Split(rsNazivStavkeKupac.Rows(0)("AdresarDostava"), ",")
                                Dim rsNarudzba As DataTable = Nothing
                                rsNarudzba = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & pom_var(0) & " and AdresarDostavaDodatno.ID2=" & pom_var(1), False, Nothing)
                                If rsNarudzba.Rows.Count > 0 Then
                                    prnNar.Print(My.Resources.Adresa_dostave)
                                    If Len(rsNarudzba.Rows(0)("BrojTelefona")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("BrojTelefona").ToString)
                                    If Len(rsNarudzba.Rows(0)("Naziv")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Naziv").ToString)
                                    If Len(rsNarudzba.Rows(0)("Adresa")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Adresa").ToString)
                                    If Len(rsNarudzba.Rows(0)("Grad")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Grad").ToString)
                                    If Len(rsNarudzba.Rows(0)("KontaktOsoba")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("KontaktOsoba").ToString)
                                    If Len(rsNarudzba.Rows(0)("OIB")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("OIB").ToString)
                                    If Len(rsNarudzba.Rows(0)("Email")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Email").ToString)
                                    If Len(rsNarudzba.Rows(0)("Odjel")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Odjel").ToString)
                                    If Len(rsNarudzba.Rows(0)("Kat")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Kat").ToString)
                                    ' The two notes are printed in bold at 8 points, after the
                                    ' address and contact fields.
                                    prnNar.FontBold = True
                                    prnNar.FontSize = 8
                                    If Len(rsNarudzba.Rows(0)("Napomena1")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Napomena1").ToString)
                                    If Len(rsNarudzba.Rows(0)("Napomena2")) > 0 Then prnNar.Print(rsNarudzba.Rows(0)("Napomena2").ToString)
                                End If
                            End If

                            prnNar.Print("**********************************************************************")
                        End If
                    End If

                    ' A control copy is marked KONTROLA. A normal copy is marked KOPIJA, because
                    ' myKopija is set True for every row above.
                    If kontrolna_narudzba Then
                        prnNar.Print(My.Resources.KONTROLA)
                    ElseIf myKopija Then
                        prnNar.Print(My.Resources.KOPIJA0)
                    End If


                    ' Without tables, the waiter name is enlarged to 20 points because no table
                    ' line identifies the slip. Both branches use Write with CurrentX, which
                    ' places the label at column 0 and the value at column 1000 on the same line.
                    If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then

                        prnNar.FontSize = 8
                        prnNar.CurrentX = 0
                        prnNar.Write(My.Resources.Konobar1) 'ispisati natpis Konobar:

                        prnNar.FontSize = 20
                        prnNar.CurrentX = 1000
                        prnNar.Write(myImeOperatera)


                    Else

                        prnNar.FontSize = 8
                        prnNar.CurrentX = 0
                        prnNar.Write(My.Resources.Konobar1) 'ispisati natpis Konobar:
                        prnNar.CurrentX = 1000
                        prnNar.Write(myImeOperatera)

                    End If

                    ' Ends the waiter line that the Write calls left open.
                    prnNar.Print()

                    prnNar.FontSize = 8
                    prnNar.CurrentX = 0
                    prnNar.Write(My.Resources.Vrijeme)
                    prnNar.CurrentX = 1000
                    ' The time comes from the row that opened this document and is formatted as
                    ' day.month.year hours:minutes.
                    prnNar.Print(Format(mdtNarudzba.Rows(a)("Vrijeme"), "dd.MM.yyyy HH:mm"))

                    prnNar.FontSize = 12
                    prnNar.Print("**********************************************************************")
                    prnNar.FontBold = False
                End If
                If varPreskociPrinter Then Continue For

                ' A course banner prints when the course changes and the order has more than one
                ' course, for example "SLIJED 2 / 3". varTanjur is not reset between printers.
                If mdtNarudzba.Rows(a)("Tanjur") <> varTanjur Then

                    If i > 1 Then
                        'ako vec jedan tanjur je na narudzbi i pojavi se sljedeci tanjur
                        varTanjur = mdtNarudzba.Rows(a)("Tanjur")
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)
                        Else
                            prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                        End If

                        prnNar.CurrentX = 0
                        prnNar.Print("**********************************************************************")
                        prnNar.Print(My.Resources.SLIJED0 & mdtNarudzba.Rows(a)("Tanjur").ToString() & " / " & i.ToString)
                        prnNar.Print("**********************************************************************")
                    End If
                End If

                If mdtNarudzba.Rows(a)("Stolica") <> 0 And Not ZavrsiStolicu Then
                    varBrojStolice = mdtNarudzba.Rows(a)("Stolica")
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                        prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)
                    Else
                        prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                    End If

                    prnNar.CurrentX = 0
                    prnNar.Print("**********************************************************************")
                    prnNar.Print(My.Resources._POLA_POLA)
                    prnNar.Print("**********************************************************************")
                    ZavrsiStolicu = True
                End If

                ' A quantity whose text starts with "-" is a negative quantity, and it gets a
                ' STORNO banner above the item line.
                If Mid(mdtNarudzba.Rows(a)("kolicina"), 1, 1) = "-" Then
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                        prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)
                    Else
                        prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                    End If

                    prnNar.CurrentX = 0
                    prnNar.Print("**********************************************************************")
                    prnNar.Print(My.Resources._STORNO)
                    prnNar.Print("**********************************************************************")
                End If

                ' p1 = -1 makes the global TipNarudzbe decide between the large 20-point layout
                ' for type 8 and the normal layout. A set p1 decides the same choice from the
                ' printer's own type. The font size inside the normal layout still follows the
                ' global types 5 and 6.
                If p1 = -1 Then

                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            prnNar.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
                        Else
                            prnNar.Font = New Font("Arial Narrow", 14, FontStyle.Bold)
                        End If

                        prnNar.CurrentX = 0

                        ' Only rows with IDVeza 0 print a quantity and " x ". Rows linked to
                        ' another row print just the name at column 1000, under their parent item.
                        If mdtNarudzba.Rows(a)("IDVeza") = 0 Then

                            prnNar.Write(IspisKolicineDecimale(mdtNarudzba.Rows(a)("kolicina")))

                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.FontSize = 10
                            Else
                                prnNar.FontSize = 12
                            End If
                            prnNar.CurrentX = 700
                            prnNar.Write(" x ")

                        End If

                        prnNar.CurrentX = 1000
                        varNazivStavke = mdtNarudzba.Rows(a)("Naziv")

                        ' When NazivKasaNaNarudzbama is on, the item name is replaced by the
                        ' article's NazivKasa if that is non-empty. The Rows(0) read requires the
                        ' article to exist.
                        If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                            Dim rsNazivStavkeKasa As DataTable
                            rsNazivStavkeKasa = SelectResult("Select NazivKasa from Artikli where ID=" & mdtNarudzba.Rows(a)("IDArtikla"), False, Nothing)
                            If Len(rsNazivStavkeKasa.Rows(0)("NazivKasa")) > 0 Then varNazivStavke = rsNazivStavkeKasa.Rows(0)("NazivKasa")
                        End If

                        ' Names longer than 21 characters are split into two lines of 21 at column
                        ' 1000. A 30-character name prints characters 1 to 21, then 22 to 30.
                        ' Anything beyond character 42 is not printed.
                        If Len(varNazivStavke) > 21 Then
                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 22, 21))

                        ElseIf Len(varNazivStavke) > 42 Then

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 43, 21))

                        Else

                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                        End If

                    Else
                        'printer je u TCP mode-u slanja, pa treba poslat iz programa na printer
                        prnNar.Font = New Font("Arial Narrow", 20, FontStyle.Bold)

                        prnNar.CurrentX = 0

                        ' The type 8 layout keeps everything at 20 points, so the quantity, " x "
                        ' and the name all print in the same large bold font.
                        If mdtNarudzba.Rows(a)("IDVeza") = 0 Then

                            prnNar.Write(IspisKolicineDecimale(mdtNarudzba.Rows(a)("kolicina")))

                            prnNar.FontSize = 20
                            prnNar.CurrentX = 700
                            prnNar.Write(" x ")

                        End If

                        prnNar.CurrentX = 1000
                        varNazivStavke = mdtNarudzba.Rows(a)("Naziv")

                        If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                            Dim rsNazivStavkeKasa As DataTable
                            rsNazivStavkeKasa = SelectResult("Select NazivKasa from Artikli where ID=" & mdtNarudzba.Rows(a)("IDArtikla"), False, Nothing)
                            If Len(rsNazivStavkeKasa.Rows(0)("NazivKasa")) > 0 Then varNazivStavke = rsNazivStavkeKasa.Rows(0)("NazivKasa")
                        End If


                        If Len(varNazivStavke) > 21 Then
                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 22, 21))

                        ElseIf Len(varNazivStavke) > 42 Then

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 43, 21))

                        Else

                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                        End If
                    End If

                Else

                    ' Here p1 is the printer's own order type. Type 8 selects the large layout,
                    ' and any other value uses the normal layout.
                    If p1 <> 8 Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            prnNar.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
                        Else
                            prnNar.Font = New Font("Arial Narrow", 14, FontStyle.Bold)
                        End If

                        prnNar.CurrentX = 0

                        If mdtNarudzba.Rows(a)("IDVeza") = 0 Then

                            prnNar.Write(IspisKolicineDecimale(mdtNarudzba.Rows(a)("kolicina")))

                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.FontSize = 10
                            Else
                                prnNar.FontSize = 12
                            End If
                            prnNar.CurrentX = 700
                            prnNar.Write(" x ")

                        End If

                        prnNar.CurrentX = 1000
                        varNazivStavke = mdtNarudzba.Rows(a)("Naziv")

                        If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                            Dim rsNazivStavkeKasa As DataTable
                            rsNazivStavkeKasa = SelectResult("Select NazivKasa from Artikli where ID=" & mdtNarudzba.Rows(a)("IDArtikla"), False, Nothing)
                            If Len(rsNazivStavkeKasa.Rows(0)("NazivKasa")) > 0 Then varNazivStavke = rsNazivStavkeKasa.Rows(0)("NazivKasa")
                        End If

                        If Len(varNazivStavke) > 21 Then
                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 22, 21))

                        ElseIf Len(varNazivStavke) > 42 Then

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 43, 21))

                        Else

                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                        End If
                    Else
                        prnNar.Font = New Font("Arial Narrow", 20, FontStyle.Bold)
                        prnNar.CurrentX = 0


                        If mdtNarudzba.Rows(a)("IDVeza") = 0 Then
                            prnNar.Write(IspisKolicineDecimale(mdtNarudzba.Rows(a)("kolicina")))

                            prnNar.FontSize = 20
                            prnNar.CurrentX = 700
                            prnNar.Write(" x ")

                        End If

                        prnNar.CurrentX = 1000
                        varNazivStavke = mdtNarudzba.Rows(a)("Naziv")

                        If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                            Dim rsNazivStavkeKasa As DataTable
                            rsNazivStavkeKasa = SelectResult("Select NazivKasa from Artikli where ID=" & mdtNarudzba.Rows(a)("IDArtikla"), False, Nothing)
                            If Len(rsNazivStavkeKasa.Rows(0)("NazivKasa")) > 0 Then varNazivStavke = rsNazivStavkeKasa.Rows(0)("NazivKasa")
                        End If

                        If Len(varNazivStavke) > 21 Then
                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 22, 21))
                        ElseIf Len(varNazivStavke) > 42 Then

                            prnNar.CurrentX = 1000
                            prnNar.Print(Mid(varNazivStavke, 43, 21))

                        Else

                            prnNar.Print(Mid(varNazivStavke, 1, 21))

                        End If

                    End If
                End If

                ' Bold is switched off before the price line so prices print in regular weight.
                prnNar.FontBold = False

                ' Price lines follow the global TipNarudzbe when p1 is -1, and otherwise p1. Type
                ' 7 prints the quantity, the discounted unit price and the right-aligned line
                ' total. Types 3, 4, 6 and 8 print no price, and all other types print the line
                ' total only.
                If p1 = -1 Then

                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 7 Then

                        'open tanjuri 
                        prnNar.Write(IspisKolicineDecimale(mdtNarudzba.Rows(a)("kolicina")))

                        prnNar.FontSize = 12
                        prnNar.CurrentX = 700
                        prnNar.Write(" x ")
                        Dim Cijenica As String
                        ' Unit price after discount: Cijena 10 with Popust 20 gives 10 - 10*20/100
                        ' = 8.00.
                        Cijenica = Format(mdtNarudzba.Rows(a)("Cijena") - (mdtNarudzba.Rows(a)("Cijena") * mdtNarudzba.Rows(a)("Popust") / 100), "#,##0.00")
                        prnNar.CurrentX = 1000
                        prnNar.Print(Cijenica)

                        ' Line total = kolicina * Cijena * (1 - Popust/100). With quantity 2,
                        ' price 10 and 20% discount that is 16.00, aligned right by POSDesno.
                        POSDesno(Format(mdtNarudzba.Rows(a)("kolicina") * mdtNarudzba.Rows(a)("Cijena") * (1 - mdtNarudzba.Rows(a)("Popust") / 100), "#,##0.00"))

                    Else
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 3 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 And _
                            GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 6 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 Then

                            'open konobar

                            POSDesno(Format(mdtNarudzba.Rows(a)("kolicina") * mdtNarudzba.Rows(a)("Cijena") * (1 - mdtNarudzba.Rows(a)("Popust") / 100), "#,##0.00"))

                        End If
                    End If

                Else

                    If p1 = 7 Then

                        'ako je printer tipa 7, ispis ide preko programa, pa je potrebna ta vrijednost Cijena - Cijena * Popust
                        prnNar.Write(IspisKolicineDecimale(mdtNarudzba.Rows(a)("kolicina")))

                        prnNar.FontSize = 12
                        prnNar.CurrentX = 700
                        prnNar.Write(" x ")
                        Dim Cijenica As String
                        Cijenica = Format(mdtNarudzba.Rows(a)("Cijena") - (mdtNarudzba.Rows(a)("Cijena") * mdtNarudzba.Rows(a)("Popust") / 100), "#,##0.00")
                        prnNar.CurrentX = 1000
                        prnNar.Print(Cijenica)

                        POSDesno(Format(mdtNarudzba.Rows(a)("kolicina") * mdtNarudzba.Rows(a)("Cijena") * (1 - mdtNarudzba.Rows(a)("Popust") / 100), "#,##0.00"))

                    Else
                        ' As in the global branch, printer types 3, 4, 6 and 8 omit the line
                        ' total.
                        If p1 <> 3 And p1 <> 4 And p1 <> 6 And p1 <> 8 Then

                            'open konobar

                            POSDesno(Format(mdtNarudzba.Rows(a)("kolicina") * mdtNarudzba.Rows(a)("Cijena") * (1 - mdtNarudzba.Rows(a)("Popust") / 100), "#,##0.00"))

                        End If


                    End If
                End If

                ' The extras below (menu items, options, free text) print bold from column 1000,
                ' indented under the item name.
                prnNar.CurrentX = 1000
                prnNar.FontBold = True

                'prikaz grupe ako je oznacena za ispis
                If mdtNarudzba.Rows(a)("Vrsta") = 4 Then

                    ' Vrsta 4 rows list their menu components from NarudzbeMenu in BrStavkeMenu
                    ' order. With MenuNeIspisatiObaveznuGrupu set, only components whose Grupa is
                    ' nonzero are listed.
                    If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                        rsOmanGrupa = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & mdtNarudzba.Rows(a)("ID") & ") order by BrStavkeMenu", False, Nothing)
                    Else
                        rsOmanGrupa = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & mdtNarudzba.Rows(a)("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)
                    End If


                    For j As Integer = 0 To rsOmanGrupa.Rows.Count - 1
                        prnNar.Print(rsOmanGrupa.Rows(j)("Naziv"))
                    Next j
                End If

                ' Up to five option slots are printed. A slot prints only when its group id is
                ' nonzero and Opcija returns non-empty text, and Opcija is called twice per
                ' printed slot.
                If mdtNarudzba.Rows(a)("OpcijaIDGrupe1") <> 0 Then
                    If Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe1"), mdtNarudzba.Rows(a)("OpcijaID1")) <> "" Then prnNar.Print(Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe1"), mdtNarudzba.Rows(a)("OpcijaID1")))
                End If

                If mdtNarudzba.Rows(a)("OpcijaIDGrupe2") <> 0 Then
                    If Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe2"), mdtNarudzba.Rows(a)("OpcijaID2")) <> "" Then prnNar.Print(Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe2"), mdtNarudzba.Rows(a)("OpcijaID2")))
                End If

                If mdtNarudzba.Rows(a)("OpcijaIDGrupe3") <> 0 Then
                    If Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe3"), mdtNarudzba.Rows(a)("OpcijaID3")) <> "" Then prnNar.Print(Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe3"), mdtNarudzba.Rows(a)("OpcijaID3")))
                End If

                If mdtNarudzba.Rows(a)("OpcijaIDGrupe4") <> 0 Then
                    If Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe4"), mdtNarudzba.Rows(a)("OpcijaID4")) <> "" Then prnNar.Print(Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe4"), mdtNarudzba.Rows(a)("OpcijaID4")))
                End If

                If mdtNarudzba.Rows(a)("OpcijaIDGrupe5") <> 0 Then
                    If Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe5"), mdtNarudzba.Rows(a)("OpcijaID5")) <> "" Then prnNar.Print(Opcija(mdtNarudzba.Rows(a)("OpcijaIDGrupe5"), mdtNarudzba.Rows(a)("OpcijaID5")))
                End If

                ' Free text from OmanFax is printed as its own line when it is not empty.
                If mdtNarudzba.Rows(a)("OmanFax") <> "" Then
                    prnNar.Print(mdtNarudzba.Rows(a)("OmanFax"))
                End If

                ' When Fax_J is nonzero and the Fax byte array has more than one element, the
                ' bytes are decoded into an image. It is painted at column 1000 on the current
                ' line, then CurrentY moves down a fixed 1700 units to leave room.
                If mdtNarudzba.Rows(a)("Fax_J") <> 0 Then
                    Dim pic As Image
                    If mdtNarudzba.Rows(a)("Fax").GetUpperBound(0) > 0 Then

                        pic = Nothing
                        Dim byteCOMMData As Byte()
                        byteCOMMData = CType(mdtNarudzba.Rows(a)("Fax"), Byte())
                        Dim stmBLOBData2 As New MemoryStream(byteCOMMData)
                        pic = Image.FromStream(stmBLOBData2)

                        prnNar.PaintPicture(pic, 1000, prnNar.CurrentY, , , 0, 0)
                        pic.Dispose()
                        stmBLOBData2.Dispose()
                        prnNar.CurrentY = prnNar.CurrentY + 1700
                    End If
                End If
                prnNar.CurrentX = 0

                ' The last row always closes the open document. A separator line prints unless the
                ' effective type is 8, 1 or 4.
                If a = mdtNarudzba.Rows.Count - 1 Then
                    If p1 = -1 Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 1 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then
                            prnNar.Print("-------------------------------------------------------------------------------------------------")
                        End If
                    Else
                        If p1 <> 8 And p1 <> 1 And p1 <> 4 Then
                            prnNar.Print("-------------------------------------------------------------------------------------------------")
                        End If
                    End If

                    ' The total is recomputed in SQL over the printed printer's rows (the flagged
                    ' printers' rows for a control copy), and over the listed courses when Slijed
                    ' is set on a normal copy. isnull returns 0 when no rows match.
                    If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or _
                       GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                        ' The total is printed only for order types 0, 1, 2, 5 and 7 with
                        ' NarudzbaUkIznos on. Like the other closing calls, it uses the module's
                        ' myMT, myKasa, myStol and myBrojNarudzbe rather than the parameters.
                        If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                            Dim rsUk As DataTable
                            If kontrolna_narudzba Then
                                rsUk = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & varPrinteriKontrola, False, Nothing)
                            ElseIf Slijed = "" Then
                                rsUk = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & varPrinterStampao, False, Nothing)
                            Else
                                rsUk = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & varPrinterStampao & " and Tanjur in (" & Slijed & ")", False, Nothing)
                            End If
                            POSDesno(My.Resources.Ukupno1 & Format(rsUk.Rows(0)("Uk"), "#,##0.00"))
                        End If
                    End If

                    If Not kontrolna_narudzba Then
                        ' Control copies do not call PratiPrinter. A normal copy passes the
                        ' printer just printed and the course of the last row.
                        PratiPrinter(myMT, myKasa, myStol, myBrojNarudzbe, varPrinterStampao, mdtNarudzba.Rows(a)("Tanjur"))

                    End If

                    'print na serijski printer ako treba, onda sleep da si siguran da je gotovo
                    System.Threading.Thread.Sleep(500)

                    ' PrazniRedoviNar adds n blank steps of 100 units before the document ends.
                    ' For example, 3 moves CurrentY by 300, and the "." printed by POSDesno makes
                    ' that space take effect.
                    Dim nIsPE As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
                    If nIsPE <> 0 Then
                        prnNar.CurrentY = prnNar.CurrentY + (100 * nIsPE)
                        POSDesno(".")
                    End If
                    prnNar.EndDoc()

                    ' PrintBonova runs after EndDoc, using the printer just closed and its order
                    ' type p1.
                    PrintBonova(myMT, myKasa, myStol, myBrojNarudzbe, varPrinterStampao, p1)
                Else
                    ' A separator is printed before the next row only when that row is not linked
                    ' (IDVeza 0). Linked rows therefore stay grouped with their parent item.
                    If mdtNarudzba.Rows(a + 1)("IDVeza") = 0 Then
                        If p1 = -1 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 1 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then
                                prnNar.Print("-------------------------------------------------------------------------------------------------")
                            End If
                        Else
                            If p1 <> 8 And p1 <> 1 And p1 <> 4 Then
                                prnNar.Print("-------------------------------------------------------------------------------------------------")
                            End If
                        End If
                    End If

                    ' In a normal copy, a change of printer on the next row closes the current
                    ' document here in the same way as the last-row path. The next iteration's
                    ' header check then opens the new printer's document. Control copies close
                    ' only at the last row.
                    If (Not kontrolna_narudzba) And mdtNarudzba.Rows(a + 1)("Printer") <> varPrinterStampao Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or _
                           GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                            If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                Dim rsUk As DataTable
                                If Slijed = "" Then
                                    rsUk = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & varPrinterStampao, False, Nothing)
                                Else
                                    rsUk = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & varPrinterStampao & " and Tanjur in (" & Slijed & ")", False, Nothing)
                                End If
                                POSDesno(My.Resources.Ukupno1 & Format(rsUk.Rows(0)("Uk"), "#,##0.00"))
                            End If
                        End If

                        If Not kontrolna_narudzba Then
                            PratiPrinter(myMT, myKasa, myStol, myBrojNarudzbe, varPrinterStampao, mdtNarudzba.Rows(a)("Tanjur"))

                        End If

                        'print na serijski printer ako treba, onda sleep da si siguran da je gotovo
                        System.Threading.Thread.Sleep(500)

                        Dim nIsPE As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
                        If nIsPE <> 0 Then
                            prnNar.CurrentY = prnNar.CurrentY + (100 * nIsPE)
                            POSDesno(".")
                        End If
                        prnNar.EndDoc()

                        PrintBonova(myMT, myKasa, myStol, myBrojNarudzbe, varPrinterStampao, p1)
                    End If
                End If

                If a = mdtNarudzba.Rows.Count - 1 Then
                    ' Resets the printer tracker and waiter flag after the final row, the same
                    ' state as before the loop started.
                    varPrinterStampao = 0
                    varWaiterPass = False
                End If
            End If
        Next a
    End Sub

End Module
