' Reprints extra copies of a kitchen or bar order slip for one order and one printer, row by row
' from the Narudzbe table. Registry settings read once at the start give a layout type and a
' location caption for each printer. Rows are then walked once per copy. When the printer changes,
' the code selects a printer object and prints a header. Each row prints as quantity, name, price,
' menu parts, options, note and image. On the last row, or when the next row is for another
' printer, the code prints the total, ends the document and calls PratiPrinter and PrintBonova.
Imports System.IO
Partial Module modNarudzbe
    ''' <summary>
    ''' Prints copies of the slip for one table's order on one printer number. mBrKopija is the copy
    ''' count, and the loop runs mBrKopija - 1 times. An empty Slijed selects the whole order by
    ''' BrojNarudzbe. Otherwise Slijed is a comma-separated list of Tanjur values pasted into an SQL
    ''' IN clause. The result goes straight to the shared printer objects p1 to p5, through the
    ''' module-level prnNar.
    ''' </summary>
    Private Sub IspisiKopijePoPrinteru(ByVal mMT As Long, ByVal mKasa As Long, ByVal mStol As Integer, ByVal mBrojNarudzbe As Long, ByVal mPrinter As Integer, ByVal mBrKopija As Integer, ByVal Slijed As String)
        Dim vPrnFont As Integer
        Dim i, Tmp, PrintPrev As Integer
        Dim Boldano As Boolean
        Dim DrugoPamcenje As Boolean
        Dim LOKACIJA, LOKACIJA1, LOKACIJA2, LOKACIJA3, LOKACIJA4, LOKACIJA5 As String
        Dim StolName As String
        Dim NazivArtiklaKasa As String
        Dim Ukupno As Decimal
        Dim rst As DataTable = Nothing
        Dim rstTanjuri, rstGrupa, rstVrsta, rstNoCook As DataTable
        Dim ivTmp1, ivTmp2, ivTmp3, ivTmp4, ivTmp5, ivTmp6 As Integer
        Dim nivo, IDPoslStola, rb As Integer
        Dim PrijasnjaStavka As String
        Dim PrijasnjaKolicina As String
        Dim PrijasnjiStol As Integer
        Dim PrijasnjiPrinter As Integer
        Dim StampanoUGrupi As Boolean
        Dim zh As Boolean

        ' Rows are sorted by Printer, Tanjur and BrStavke. The header logic relies on this order
        ' to detect printer changes, and the course banner relies on it to detect Tanjur changes.
        If Slijed = "" Then
            rst = SelectResult("Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer = " & mPrinter & " order by Printer, Tanjur, BrStavke", False, Nothing)
        Else
            ' This branch filters on MT, Kasa, Stol, Printer and the Tanjur list only. No
            ' BrojNarudzbe condition is added here, so rows from every order number for that table
            ' and printer can match.
            rst = SelectResult("Select * from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and Printer = " & mPrinter & " and Tanjur in (" & Slijed & ") order by Printer, Tanjur, BrStavke", False, Nothing)
        End If

        ' If the order has no rows for this printer, the method returns before any printer object
        ' is touched, so no empty document is started.
        If rst.Rows.Count = 0 Then Exit Sub

        PrijasnjaStavka = ""
        StampanoUGrupi = False
        PrijasnjiStol = 0
        PrijasnjaKolicina = ""
        zh = False
        PrijasnjiPrinter = 0
        Tmp = 0
        rstGrupa = Nothing

        ' The NoCook flag is read for the global location myMT, not for the mMT parameter. The
        ' code reads Rows(0) later without checking it, so it needs an MT row to exist.
        rstNoCook = SelectResult("Select NoCook from MT where MT=" & myMT, False, Nothing)
        NazivArtiklaKasa = ""

        PrintPrev = 1
        ' Counts the distinct Tanjur values in this order for this printer. When there is more
        ' than one, a banner such as "SLIJED 2 / 3" is printed each time the course changes. With
        ' a single course, no banner appears.
        rstTanjuri = SelectResult("Select Tanjur from Narudzbe where MT=" & mMT & " and Kasa=" & mKasa & " and Stol=" & mStol & " and BrojNarudzbe=" & mBrojNarudzbe & " and Printer =" & mPrinter & " group by tanjur", False, Nothing)
        PrintPrev = rstTanjuri.Rows.Count

        ' Each of these five settings is the layout type for one printer. An empty setting becomes
        ' -1, which later means "use the global TipNarudzbe setting instead". A value such as "7"
        ' becomes the integer 7 through implicit conversion.
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then
            ivTmp1 = -1
        Else
            ivTmp1 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then
            ivTmp2 = -1
        Else
            ivTmp2 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then
            ivTmp3 = -1
        Else
            ivTmp3 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then
            ivTmp4 = -1
        Else
            ivTmp4 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then
            ivTmp5 = -1
        Else
            ivTmp5 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "")
        End If

        LOKACIJA = ""

        ' Free-text location captions for printers 1 to 5. They are printed under the header when
        ' not empty.
        LOKACIJA1 = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
        LOKACIJA2 = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
        LOKACIJA3 = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
        LOKACIJA4 = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
        LOKACIJA5 = GetSetting(myEXEname, "Param", "LokacijaStola5", "")

        ' Each pass prints one full copy. For example, mBrKopija = 3 gives two passes (c = 1 and
        ' 2), and mBrKopija of 1 or less prints nothing.
        For c As Integer = 1 To mBrKopija - 1
            For i = 0 To rst.Rows.Count - 1
                ' The table's display name is resolved for every row, even though it is used only
                ' when a header is printed.
                StolName = NazivStola(rst.Rows(i).Item("Stol"))
                ' Sets the shared copy flag. It makes the header take the order number from the
                ' row and print the KOPIJA marker.
                myKopija = True
                DrugoPamcenje = False
                ' Despite its name, PrijasnjiStol holds the last Stolica value. A new non-zero
                ' Stolica clears StampanoUGrupi, so the POLA POLA banner is printed again for that
                ' group.
                If rst.Rows(i).Item("Stolica") <> 0 Then
                    If PrijasnjiStol <> rst.Rows(i).Item("Stolica") Then
                        StampanoUGrupi = False
                    End If
                End If

                ' A row is printed only if its printer is not configured as messages-only
                ' (SamoPoruke<n> = "1"), or if the location has NoCook = 1. Other rows produce no
                ' output and also never close a document.
                If GetSetting(myEXEname, "Param", "SamoPoruke" & rst.Rows(i).Item("Printer").ToString, "0") = "0" Or rstNoCook.Rows(0).Item("NoCook") = 1 Then
                    ' The header block runs only when the printer number differs from the one last
                    ' recorded. The query returns a single printer, so in practice this means the
                    ' first printable row of each copy pass, because PrijasnjiPrinter is reset to
                    ' 0 after the last row.
                    If rst.Rows(i).Item("Printer") <> PrijasnjiPrinter Then
                        ' Each known printer number binds prnNar to its printer object, loads that
                        ' printer's layout type into vPrnFont and loads its location caption.
                        ' DrugoPamcenje marks that a known printer was matched.
                        If rst.Rows(i).Item("Printer") = 1 Then
                            'Printer 1
                            prnNar = p1
                            DrugoPamcenje = True
                            vPrnFont = ivTmp1
                            LOKACIJA = LOKACIJA1
                        ElseIf rst.Rows(i).Item("Printer") = 2 Then
                            prnNar = p2
                            DrugoPamcenje = True
                            vPrnFont = ivTmp2
                            LOKACIJA = LOKACIJA2
                        ElseIf rst.Rows(i).Item("Printer") = 3 Then
                            'Printer 3
                            prnNar = p3
                            DrugoPamcenje = True
                            vPrnFont = ivTmp3
                            LOKACIJA = LOKACIJA3
                        ElseIf rst.Rows(i).Item("Printer") = 4 Then
                            prnNar = p4
                            DrugoPamcenje = True
                            vPrnFont = ivTmp4
                            LOKACIJA = LOKACIJA4
                        ElseIf rst.Rows(i).Item("Printer") = 5 Then
                            prnNar = p5
                            DrugoPamcenje = True
                            vPrnFont = ivTmp5
                            LOKACIJA = LOKACIJA5
                        Else
                            ' Printer numbers outside 1 to 5 leave prnNar unchanged but clear
                            ' DrugoPamcenje, so the next line skips the row.
                            DrugoPamcenje = False
                            vPrnFont = -1
                            LOKACIJA = ""
                        End If

                        ' The jump lands on the label just before Next i, so the row gets no
                        ' output at all. Because PrijasnjiPrinter is not updated, the next row
                        ' tries the header again.
                        If IsNothing(prnNar) Or DrugoPamcenje = False Then GoTo sljededrugaKopija

                        ' This is recorded after the skip above, so rows that follow for the same
                        ' printer do not re-enter the header block.
                        PrijasnjiPrinter = rst.Rows(i).Item("Printer")

                        ' The optional company header prints up to five lines, Hea1 to Hea5. Each
                        ' is centred by setting CurrentX to half the page width minus half the
                        ' text width. For example, ScaleWidth 4000 and a text width of 1200 give
                        ' CurrentX 1400. Bold lines use size 14 and the others size 10.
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
                                prnNar.Print("**********************************************************************")
                            Catch ex As Exception
                                moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            End Try
                        End If

                        ' Layout types 5 and 6 are the compact layouts. They use 14 pt for the
                        ' header block where the others use 24 pt, and the same smaller-font
                        ' pattern repeats for banners and items below.
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            prnNar.CurrentX = 0
                            prnNar.Font = New Font("Arial narrow", 14, FontStyle.Bold)
                            prnNar.CurrentX = 0
                        Else
                            prnNar.CurrentX = 0
                            prnNar.Font = New Font("Arial narrow", 24, FontStyle.Bold)
                            prnNar.CurrentX = 0
                        End If

                        If myKopija = False Then
                            ' Computes the next counter value as UkNarudzbi + 1, or 1 when
                            ' Brojcanik has no row for the location. It is printed after the
                            ' configurable prefix text.
                            If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                Dim rs As DataTable = Nothing
                                Dim bb As Long = Nothing
                                rs = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                                If rs.Rows.Count = 0 Then bb = 1 Else bb = rs.Rows(0).Item("Uk") + 1
                                prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & bb.ToString)
                            End If
                        Else
                            ' Copies reprint the sequence number stored on the order row in the
                            ' RBNar column instead of reading the counter table.
                            If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                                Dim bb As Long
                                bb = rst.Rows(i).Item("RBNar")
                                prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & bb.ToString)
                            End If
                        End If


                        If LOKACIJA <> "" Then prnNar.Print(LOKACIJA)


                        ' In voucher-only mode, the slip shows the global myBrojNarudzbe instead
                        ' of the table.
                        If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                            'samo bonovi bez narudžbi na formi
                            prnNar.Print(My.Resources.BON0 & myBrojNarudzbe.ToString)
                        Else
                            ' Delivery orders have table numbers offset by 100000, so the delivery
                            ' number printed is Stol - 100000. For example, Stol 100007 prints as
                            ' 7.
                            If rst.Rows(i).Item("Dostava") = True Then
                                prnNar.Print(My.Resources.DOSTAVA0 & (rst.Rows(i).Item("Stol") - 100000).ToString)
                            Else
                                ' The table line is left out when the till is configured to run
                                ' without tables.
                                If GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & StolName)
                            End If
                        End If

                        ' The extended table block looks up StoloviNaziv using the MT and till
                        ' number from settings and the global myStol. It prints one of three
                        ' things: the table name, the linked customer's address, or a delivery
                        ' address.
                        If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                            prnNar.FontBold = True
                            prnNar.FontSize = 12
                            prnNar.Print("**********************************************************************")
                            Dim StolQ As DataTable = Nothing
                            Dim TipNarudžbeStol, KontaktOsobaStol, BrojTelefonaStol, AdresaStol, GradStol, OdjelStol, KatStol, OIBStol, EmailStol, Napomena1Stol As String
                            TipNarudžbeStol = ""
                            KontaktOsobaStol = ""
                            BrojTelefonaStol = ""
                            AdresaStol = ""
                            GradStol = ""
                            OdjelStol = ""
                            KatStol = ""
                            OIBStol = ""
                            EmailStol = ""
                            Napomena1Stol = ""

                            StolQ = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol, False, Nothing)
                            If StolQ.Rows.Count > 0 Then
                                ' KupacID = -1 with AdresarDostava "0,0" means neither a customer
                                ' nor a delivery address is linked, so only the first 40
                                ' characters of the table name are printed. If both are linked,
                                ' none of the three branches matches and nothing is printed.
                                If StolQ.Rows(0).Item("KupacID") = -1 And StolQ.Rows(0).Item("AdresarDostava") = "0,0" Then
                                    prnNar.Print(Mid(StolQ.Rows(0).Item("Naziv"), 1, 40))
                                ElseIf StolQ.Rows(0).Item("KupacID") <> -1 And StolQ.Rows(0).Item("AdresarDostava") = "0,0" Then
                                    Dim kupac As DataTable = Nothing
                                    kupac = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & StolQ.Rows(0).Item("KupacID"), False, Nothing)
                                    If kupac.Rows.Count > 0 Then
                                        prnNar.Print(My.Resources.Kupac)
                                        If Len(kupac.Rows(0).Item("Naziv")) > 0 Then prnNar.Print(kupac.Rows(0).Item("Naziv").ToString)
                                        If Len(kupac.Rows(0).Item("Adresa")) > 0 Then prnNar.Print(kupac.Rows(0).Item("Adresa").ToString)
                                        If Len(kupac.Rows(0).Item("PTT")) > 0 Then prnNar.Print(kupac.Rows(0).Item("PTT").ToString & " " & kupac.Rows(0).Item("Grad").ToString)
                                        If Len(kupac.Rows(0).Item("PB")) > 0 Then prnNar.Print(kupac.Rows(0).Item("PB").ToString)
                                    End If
                                ElseIf StolQ.Rows(0).Item("KupacID") = -1 And StolQ.Rows(0).Item("AdresarDostava") <> "0,0" Then
                                    ' AdresarDostava holds two IDs as "ID,ID2". After Split,
                                    ' adr(0) and adr(1) identify the extra delivery address row,
                                    ' which is joined to its parent row to get the phone number.
                                    Dim adr As Object() = New Object(1) {}
                                    adr = Split(StolQ.Rows(0).Item("AdresarDostava"), ",")
                                    Dim adresaDos As DataTable = Nothing
                                    adresaDos = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & adr(0) & " and AdresarDostavaDodatno.ID2=" & adr(1), False, Nothing)
                                    If adresaDos.Rows.Count > 0 Then
                                        prnNar.Print(My.Resources.Adresa_dostave)
                                        If Len(adresaDos.Rows(0).Item("BrojTelefona")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("BrojTelefona").ToString)
                                        If Len(adresaDos.Rows(0).Item("Naziv")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Naziv").ToString)
                                        If Len(adresaDos.Rows(0).Item("Adresa")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Adresa").ToString)
                                        If Len(adresaDos.Rows(0).Item("Grad")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Grad").ToString)
                                        If Len(adresaDos.Rows(0).Item("KontaktOsoba")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("KontaktOsoba").ToString)
                                        If Len(adresaDos.Rows(0).Item("OIB")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("OIB").ToString)
                                        If Len(adresaDos.Rows(0).Item("Email")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Email").ToString)
                                        If Len(adresaDos.Rows(0).Item("Odjel")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Odjel").ToString)
                                        If Len(adresaDos.Rows(0).Item("Kat")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Kat").ToString)
                                        ' The two notes are printed in small bold type, after the
                                        ' address fields.
                                        prnNar.FontBold = True
                                        prnNar.FontSize = 8
                                        If Len(adresaDos.Rows(0).Item("Napomena1")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Napomena1").ToString)
                                        If Len(adresaDos.Rows(0).Item("Napomena2")) > 0 Then prnNar.Print(adresaDos.Rows(0).Item("Napomena2").ToString)
                                    End If
                                End If
                            End If
                            prnNar.Print("**********************************************************************")
                        End If

                        If myKopija = True Then
                            prnNar.Print(My.Resources.KOPIJA0)
                        End If


                        ' Without tables, the operator name is printed large (20 pt) next to the
                        ' small label, standing in for the table line as the main identifier. With
                        ' tables, it stays in 8 pt.
                        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                            prnNar.FontSize = 8
                            prnNar.CurrentX = 0
                            prnNar.Write(My.Resources.Konobar1)
                            prnNar.FontSize = 20
                            prnNar.CurrentX = 1000
                            prnNar.Write(myImeOperatera)
                        Else
                            prnNar.FontSize = 8
                            prnNar.CurrentX = 0
                            prnNar.Write(My.Resources.Konobar1)
                            prnNar.CurrentX = 1000
                            prnNar.Write(myImeOperatera)
                        End If
                        ' The empty Print ends the operator line. The time line then starts at X
                        ' 0, with its value at X 1000 in the same column as the operator name.
                        prnNar.Print()
                        prnNar.FontSize = 8
                        prnNar.CurrentX = 0
                        prnNar.Write(My.Resources.Vrijeme)

                        prnNar.CurrentX = 1000
                        ' Shows the time the row was entered, formatted as day.month.year
                        ' hours:minutes. The time comes from the first row of the printer's group.
                        prnNar.Print(Format(rst.Rows(i).Item("Vrijeme"), "dd.MM.yyyy HH:mm"))
                        prnNar.FontSize = 12
                        prnNar.Print("**********************************************************************")
                        prnNar.FontBold = False
                    End If

                    ' A course banner is printed whenever Tanjur differs from the last value seen,
                    ' but only if the order has more than one course. Tmp starts at 0 and is never
                    ' reset between copy passes.
                    If rst.Rows(i).Item("Tanjur") <> Tmp Then
                        If PrintPrev > 1 Then
                            Tmp = rst.Rows(i).Item("Tanjur")
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)
                            Else
                                prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                            End If
                            prnNar.CurrentX = 0
                            prnNar.Print("**********************************************************************")
                            prnNar.Print(My.Resources.SLIJED0 & rst.Rows(i).Item("Tanjur").ToString & " / " & PrintPrev.ToString)
                            prnNar.Print("**********************************************************************")
                        End If
                    End If

                    ' The POLA POLA banner is printed once per consecutive run of rows with the
                    ' same non-zero Stolica. StampanoUGrupi blocks repeats until the Stolica value
                    ' changes (see the reset above) or the pass ends.
                    If rst.Rows(i).Item("Stolica") <> 0 And StampanoUGrupi = False Then
                        PrijasnjiStol = rst.Rows(i).Item("Stolica")
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                            prnNar.Font = New Font("Arial narrow", 12, FontStyle.Bold)
                        Else
                            prnNar.Font = New Font("Arial narrow", 18, FontStyle.Bold)
                        End If
                        prnNar.CurrentX = 0
                        prnNar.Print("**********************************************************************")
                        prnNar.Print(My.Resources._POLA_POLA)
                        prnNar.Print("**********************************************************************")
                        StampanoUGrupi = True
                    End If


                    ' A quantity whose text starts with "-" is treated as a cancellation and gets
                    ' a STORNO banner before the item line.
                    If Mid(rst.Rows(i).Item("kolicina"), 1, 1) = "-" Then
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

                    ' Item lines have two layouts. The large one is used for type 8: everything in
                    ' 20 pt. The normal one prints the quantity at 10 or 14 pt and the rest at 10
                    ' or 12 pt. The type comes from the global TipNarudzbe when the printer has
                    ' none (vPrnFont = -1), and from vPrnFont otherwise.
                    If vPrnFont = -1 Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
                            Else
                                prnNar.Font = New Font("Arial Narrow", 14, FontStyle.Bold)
                            End If
                            prnNar.CurrentX = 0
                            ' Only rows with IDVeza = 0 get a quantity and " x " at X 0 and 700.
                            ' Linked rows print just their name at X 1000, so they sit indented
                            ' under the item they belong to.
                            If rst.Rows(i).Item("IDVeza") = 0 Then
                                prnNar.Write(IspisKolicineDecimale(rst.Rows(i).Item("kolicina")))
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                    prnNar.FontSize = 10
                                Else
                                    prnNar.FontSize = 12
                                End If
                                prnNar.CurrentX = 700
                                prnNar.Write(" x ")
                            End If
                            prnNar.CurrentX = 1000
                            NazivArtiklaKasa = rst.Rows(i).Item("Naziv")

                            ' When enabled, the article's NazivKasa replaces the order row's name,
                            ' but only if it is not empty. The code reads Rows(0) directly, so it
                            ' needs the article row to exist.
                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim rs As DataTable
                                rs = SelectResult("Select NazivKasa from Artikli where ID=" & rst.Rows(i).Item("IDArtikla"), False, Nothing)
                                If Len(rs.Rows(0).Item("NazivKasa")) > 0 Then NazivArtiklaKasa = rs.Rows(0).Item("NazivKasa")
                            End If

                            ' Names are wrapped into a 21-character column. For example, a
                            ' 30-character name prints characters 1 to 21, then 22 to 30 on a
                            ' second line at X 1000. A name of 50 characters shows only its first
                            ' 42.
                            If Len(NazivArtiklaKasa) > 21 Then
                                prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                prnNar.CurrentX = 1000
                                prnNar.Print(Mid(NazivArtiklaKasa, 22, 21))
                            Else
                                If Len(NazivArtiklaKasa) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(NazivArtiklaKasa, 43, 21))
                                Else
                                    prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                End If
                            End If
                        Else
                            prnNar.Font = New Font("Arial Narrow", 20, FontStyle.Bold)
                            prnNar.CurrentX = 0
                            If rst.Rows(i).Item("IDVeza") = 0 Then
                                prnNar.Write(IspisKolicineDecimale(rst.Rows(i).Item("kolicina")))
                                prnNar.FontSize = 20
                                prnNar.CurrentX = 700
                                prnNar.Write(" x ")
                            End If
                            prnNar.CurrentX = 1000

                            NazivArtiklaKasa = rst.Rows(i).Item("Naziv")

                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim rs As DataTable
                                rs = SelectResult("Select NazivKasa from Artikli where ID=" & rst.Rows(i).Item("IDArtikla"), False, Nothing)
                                If Len(rs.Rows(0).Item("NazivKasa")) > 0 Then NazivArtiklaKasa = rs.Rows(0).Item("NazivKasa")
                            End If

                            If Len(NazivArtiklaKasa) > 21 Then
                                prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                prnNar.CurrentX = 1000
                                prnNar.Print(Mid(NazivArtiklaKasa, 22, 21))
                            Else
                                If Len(NazivArtiklaKasa) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(NazivArtiklaKasa, 43, 21))
                                Else
                                    prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                End If
                            End If
                        End If
                    Else
                        If vPrnFont <> 8 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                prnNar.Font = New Font("Arial Narrow", 10, FontStyle.Bold)
                            Else
                                prnNar.Font = New Font("Arial Narrow", 14, FontStyle.Bold)
                            End If
                            prnNar.CurrentX = 0
                            If rst.Rows(i).Item("IDVeza") = 0 Then
                                prnNar.Write(IspisKolicineDecimale(rst.Rows(i).Item("kolicina")))
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                                    prnNar.FontSize = 10
                                Else
                                    prnNar.FontSize = 12
                                End If
                                prnNar.CurrentX = 700
                                prnNar.Write(" x ")
                            End If
                            prnNar.CurrentX = 1000
                            NazivArtiklaKasa = rst.Rows(i).Item("Naziv")

                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim rs As DataTable
                                rs = SelectResult("Select NazivKasa from Artikli where ID=" & rst.Rows(i).Item("IDArtikla"), False, Nothing)
                                If Len(rs.Rows(0).Item("NazivKasa")) > 0 Then NazivArtiklaKasa = rs.Rows(0).Item("NazivKasa")
                            End If

                            If Len(NazivArtiklaKasa) > 21 Then
                                prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                prnNar.CurrentX = 1000
                                prnNar.Print(Mid(NazivArtiklaKasa, 22, 21))
                            Else
                                If Len(NazivArtiklaKasa) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(NazivArtiklaKasa, 43, 21))
                                Else
                                    prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                End If
                            End If
                        Else
                            prnNar.Font = New Font("Arial Narrow", 20, FontStyle.Bold)
                            prnNar.CurrentX = 0
                            If rst.Rows(i).Item("IDVeza") = 0 Then
                                prnNar.Write(IspisKolicineDecimale(rst.Rows(i).Item("kolicina")))
                                prnNar.FontSize = 20
                                prnNar.CurrentX = 700
                                prnNar.Write(" x ")
                            End If
                            prnNar.CurrentX = 1000

                            NazivArtiklaKasa = rst.Rows(i).Item("Naziv")

                            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                                Dim rs As DataTable
                                rs = SelectResult("Select NazivKasa from Artikli where ID=" & rst.Rows(i).Item("IDArtikla"), False, Nothing)
                                If Len(rs.Rows(0).Item("NazivKasa")) > 0 Then NazivArtiklaKasa = rs.Rows(0).Item("NazivKasa")
                            End If

                            If Len(NazivArtiklaKasa) > 21 Then
                                prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                prnNar.CurrentX = 1000
                                prnNar.Print(Mid(NazivArtiklaKasa, 22, 21))
                            Else
                                If Len(NazivArtiklaKasa) > 42 Then
                                    prnNar.CurrentX = 1000
                                    prnNar.Print(Mid(NazivArtiklaKasa, 43, 21))
                                Else
                                    prnNar.Print(Mid(NazivArtiklaKasa, 1, 21))
                                End If
                            End If
                        End If
                    End If
                    prnNar.FontBold = False

                    ' After the item name, type 7 prints a second line with quantity, unit price
                    ' after discount and the line total. Types 3, 4, 6 and 8 print no price. All
                    ' other types print only the right-aligned line total.
                    If vPrnFont = -1 Then
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 7 Then
                            prnNar.Write(IspisKolicineDecimale(rst.Rows(i).Item("kolicina")))
                            prnNar.FontSize = 12
                            prnNar.CurrentX = 700
                            prnNar.Write(" x ")
                            ' Unit price after percentage discount. For example, Cijena 10 and
                            ' Popust 20 give 10 - 200/100 = 8.00. The line total for quantity 3 is
                            ' 3 * 10 * (1 - 0.2) = 24.00.
                            Dim CenaTmp As String = Format(rst.Rows(i).Item("Cijena") - (rst.Rows(i).Item("Cijena") * rst.Rows(i).Item("Popust")) / 100, "#,##0.00")

                            prnNar.CurrentX = 1000
                            prnNar.Print(CenaTmp)
                            POSDesno(Format(rst.Rows(i).Item("kolicina") * rst.Rows(i).Item("Cijena") * (1 - rst.Rows(i).Item("Popust") / 100), "#,##0.00"))
                        Else
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 3 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 6 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 Then
                                POSDesno(Format(rst.Rows(i).Item("kolicina") * rst.Rows(i).Item("Cijena") * (1 - rst.Rows(i).Item("Popust") / 100), "#,##0.00"))
                            End If
                        End If
                    Else
                        ' Here the same price rules are applied to the printer's own layout type
                        ' instead of the global one.
                        If vPrnFont = 7 Then
                            prnNar.Write(IspisKolicineDecimale(rst.Rows(i).Item("kolicina")))
                            prnNar.FontSize = 12
                            prnNar.CurrentX = 700
                            prnNar.Write(" x ")
                            Dim CenaTmp As String = Format(rst.Rows(i).Item("Cijena") - (rst.Rows(i).Item("Cijena") * rst.Rows(i).Item("Popust")) / 100, "#,##0.00")

                            prnNar.CurrentX = 1000
                            prnNar.Print(CenaTmp)
                            POSDesno(Format(rst.Rows(i).Item("kolicina") * rst.Rows(i).Item("Cijena") * (1 - rst.Rows(i).Item("Popust") / 100), "#,##0.00"))
                        Else
                            If vPrnFont <> 3 And vPrnFont <> 4 And vPrnFont <> 6 And vPrnFont <> 8 Then
                                POSDesno(Format(rst.Rows(i).Item("kolicina") * rst.Rows(i).Item("Cijena") * (1 - rst.Rows(i).Item("Popust") / 100), "#,##0.00"))
                            End If
                        End If
                    End If
                    prnNar.CurrentX = 1000

                    prnNar.FontBold = True
                    ' Vrsta 4 marks a menu item, and its component articles are printed in
                    ' BrStavkeMenu order. When MenuNeIspisatiObaveznuGrupu is "1", components with
                    ' Grupa = 0 are left out.
                    If rst.Rows(i).Item("Vrsta") = 4 Then
                        If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                            rstGrupa = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & rst.Rows(i).Item("ID") & ") order by BrStavkeMenu", False, Nothing)
                        Else
                            rstGrupa = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & rst.Rows(i).Item("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu", False, Nothing)
                        End If
                        For ii As Integer = 0 To rstGrupa.Rows.Count - 1
                            prnNar.Print(rstGrupa.Rows(ii).Item("Naziv"))
                        Next ii
                    End If

                    ' Up to five option pairs, each a group ID and an option ID, are printed. A
                    ' pair is skipped when the group ID is 0 or when Opcija returns an empty
                    ' string. Opcija is called a second time to get the text to print.
                    If rst.Rows(i).Item("OpcijaIDGrupe1") <> 0 Then
                        If Opcija(rst.Rows(i).Item("OpcijaIDGrupe1"), rst.Rows(i).Item("OpcijaID1")) <> "" Then
                            prnNar.Print(Opcija(rst.Rows(i).Item("OpcijaIDGrupe1"), rst.Rows(i).Item("OpcijaID1")))
                        End If
                    End If

                    If rst.Rows(i).Item("OpcijaIDGrupe2") <> 0 Then
                        If Opcija(rst.Rows(i).Item("OpcijaIDGrupe2"), rst.Rows(i).Item("OpcijaID2")) <> "" Then
                            prnNar.Print(Opcija(rst.Rows(i).Item("OpcijaIDGrupe2"), rst.Rows(i).Item("OpcijaID2")))
                        End If
                    End If

                    If rst.Rows(i).Item("OpcijaIDGrupe3") <> 0 Then
                        If Opcija(rst.Rows(i).Item("OpcijaIDGrupe3"), rst.Rows(i).Item("OpcijaID3")) <> "" Then
                            prnNar.Print(Opcija(rst.Rows(i).Item("OpcijaIDGrupe3"), rst.Rows(i).Item("OpcijaID3")))
                        End If
                    End If

                    If rst.Rows(i).Item("OpcijaIDGrupe4") <> 0 Then
                        If Opcija(rst.Rows(i).Item("OpcijaIDGrupe4"), rst.Rows(i).Item("OpcijaID4")) <> "" Then
                            prnNar.Print(Opcija(rst.Rows(i).Item("OpcijaIDGrupe4"), rst.Rows(i).Item("OpcijaID4")))
                        End If
                    End If

                    If rst.Rows(i).Item("OpcijaIDGrupe5") <> 0 Then
                        If Opcija(rst.Rows(i).Item("OpcijaIDGrupe5"), rst.Rows(i).Item("OpcijaID5")) <> "" Then
                            prnNar.Print(Opcija(rst.Rows(i).Item("OpcijaIDGrupe5"), rst.Rows(i).Item("OpcijaID5")))
                        End If
                    End If

                    ' OmanFax holds a free-text note for the item and is printed as-is.
                    If rst.Rows(i).Item("OmanFax") <> "" Then
                        prnNar.Print(rst.Rows(i).Item("OmanFax"))
                    End If

                    ' When Fax_J is set and the stored byte array has more than one element, the
                    ' bytes are decoded as an image. The image is drawn at X 1000 at the current
                    ' line, and CurrentY is then moved down 1700 units to leave room for it.
                    If rst.Rows(i).Item("Fax_J") <> 0 Then
                        If rst.Rows(i).Item("Fax").GetUpperBound(0) > 0 Then
                            Dim imgDataStream As MemoryStream
                            Dim imgPicture As System.Drawing.Image = Nothing
                            Dim myFax() As Byte
                            myFax = rst.Rows(i).Item("Fax")
                            imgDataStream = New MemoryStream(myFax)
                            imgPicture = Image.FromStream(imgDataStream)
                            prnNar.PaintPicture(imgPicture, 1000, prnNar.CurrentY)
                            prnNar.CurrentY = prnNar.CurrentY + 1700
                        Else
                            'slika nije contigus
                        End If
                    End If
                    ' The code below decides whether the printer's document ends after this row.
                    prnNar.CurrentX = 0
                    ' The last row always closes the current document. It prints a separator,
                    ' except for types 1, 4 and 8, and the optional total.
                    If i = rst.Rows.Count - 1 Then
                        If vPrnFont = -1 Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 1 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then
                                prnNar.Print("-------------------------------------------------------------------------------------------------")
                            End If
                        Else
                            If vPrnFont <> 8 And vPrnFont <> 1 And vPrnFont <> 4 Then prnNar.Print("-------------------------------------------------------------------------------------------------")
                        End If

                        ' The order total is printed only for global types 0, 1, 2, 5 and 7, and
                        ' only with NarudzbaUkIznos = "1". The sum is computed in SQL using the
                        ' global order identifiers, and isnull turns an empty sum into 0.
                        If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                            If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                Dim vtsum As DataTable
                                If Slijed = "" Then
                                    vtsum = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & PrijasnjiPrinter, False, Nothing)
                                Else
                                    vtsum = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & PrijasnjiPrinter & " and Tanjur in (" & Slijed & ")", False, Nothing)
                                End If
                                POSDesno(My.Resources.Ukupno1 & Format(vtsum.Rows(0).Item("Uk"), "#,##0.00"))
                            End If
                        End If

                        ' PratiPrinter is called with the last row's Tanjur, then the thread
                        ' pauses 500 ms before the page is finished.
                        PratiPrinter(myMT, myKasa, myStol, myBrojNarudzbe, PrijasnjiPrinter, rst.Rows(i).Item("Tanjur"))
                        Threading.Thread.Sleep(500)
                        ' PrazniRedoviNar adds 100 units of blank feed per line. For example, 3
                        ' moves CurrentY down 300. The "." printed afterwards puts output at the
                        ' end of that gap so the feed is not lost.
                        Dim bblank As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
                        If bblank <> 0 Then
                            prnNar.CurrentY = prnNar.CurrentY + (100 * bblank)
                            POSDesno(".")
                        End If
                        ' EndDoc sends the page. PrintBonova then runs for the same printer,
                        ' passing vPrnFont so it can use the same layout type.
                        prnNar.EndDoc()
                        PrintBonova(myMT, myKasa, myStol, myBrojNarudzbe, PrijasnjiPrinter, vPrnFont)

                    Else


                        ' A separator is printed between items only when the next row is a new
                        ' item (IDVeza = 0). Linked rows therefore stay grouped under their parent
                        ' without a dividing line.
                        If rst.Rows(i + 1).Item("IDVeza") = 0 Then
                            If vPrnFont = -1 Then
                                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 8 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 1 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then
                                    prnNar.Print("-------------------------------------------------------------------------------------------------")
                                End If
                            Else
                                If vPrnFont <> 8 And vPrnFont <> 1 And vPrnFont <> 4 Then prnNar.Print("-------------------------------------------------------------------------------------------------")
                            End If
                        End If

                        ' If the next row belongs to another printer, the current document is
                        ' finished here the same way as after the last row: total, PratiPrinter,
                        ' pause, blank feed, EndDoc and PrintBonova.
                        If rst.Rows(i + 1).Item("Printer") <> PrijasnjiPrinter Then
                            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "0" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "1" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "2" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "5" Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = "7" Then
                                If GetSetting(myEXEname, "Param", "NarudzbaUkIznos", "0") = "1" Then
                                    Dim vtsum As DataTable
                                    If Slijed = "" Then
                                        vtsum = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & PrijasnjiPrinter, False, Nothing)
                                    Else
                                        vtsum = SelectResult("Select isnull(sum(Kolicina*Cijena*(1-Popust/100)),0) as Uk from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and BrojNarudzbe=" & myBrojNarudzbe & " and Printer =" & PrijasnjiPrinter & " and Tanjur in (" & Slijed & ")", False, Nothing)
                                    End If
                                    POSDesno(My.Resources.Ukupno1 & Format(vtsum.Rows(0).Item("Uk"), "#,##0.00"))
                                End If
                            End If

                            PratiPrinter(myMT, myKasa, myStol, myBrojNarudzbe, PrijasnjiPrinter, rst.Rows(i).Item("Tanjur"))
                            Threading.Thread.Sleep(500)

                            Dim bblank As Integer = GetSetting(myEXEname, "Param", "PrazniRedoviNar", "0")
                            If bblank <> 0 Then
                                prnNar.CurrentY = prnNar.CurrentY + (100 * bblank)
                                POSDesno(".")
                            End If
                            prnNar.EndDoc()
                            PrintBonova(myMT, myKasa, myStol, myBrojNarudzbe, PrijasnjiPrinter, vPrnFont)

                        End If
                    End If

                    ' After the last row, the printer, Stolica and group state are cleared. The
                    ' next copy pass then treats its first row as a printer change and prints a
                    ' full header and a new document.
                    If i = rst.Rows.Count - 1 Then
                        PrijasnjiPrinter = 0
                        PrijasnjiStol = 0
                        StampanoUGrupi = False
                        zh = False
                    End If
                End If
' Skipped rows jump here and continue with the next row of the same copy pass.
sljededrugaKopija:
            Next i
        Next c
    End Sub

End Module
