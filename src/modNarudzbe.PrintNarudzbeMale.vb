' Prints the kitchen tickets for one order at one table and then marks that order's rows as
' printed. Order rows are read from Narudzbe sorted by printer, course and item, and the loop
' opens a new document each time the printer number changes. Into that document it writes a
' header, course and seat banners, storno banners, item text with options, an optional price, menu
' parts, a note and a picture. When the next row goes to another printer, or the rows run out, it
' calls PratiPrinter, EndDoc and PrintBonova. Printer, SlijedTanjura, Stolica and
' bStolicaJestePrintana carry state from row to row, and the final updates run on the shared
' myConnection inside mTransaction.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Module modNarudzbe

    ''' <summary>
    ''' MTr, Kasa, Stol and BrojNarudzbe pick the order; Kopija reprints every routed row instead of
    ''' only rows with Ispisano=0, and ImeOperatera goes into each ticket header.
    ''' </summary>
    Public Sub PrintNarudzbeMale(ByVal MTr As Integer, ByVal Kasa As Integer, ByVal Stol As Integer, ByVal BrojNarudzbe As Integer, ByVal Kopija As Boolean, ByVal ImeOperatera As String)

        Dim PrinterTipNarudzbe As Integer
        Dim i As Integer = 0

        Dim TekstNarudzbe As String
        Dim BrojPrintera As Integer = 1
        Dim Printer As Integer
        ' Bound to the module's connection and transaction and used only for the closing UPDATEs,
        ' so they commit or roll back with the caller's transaction.
        Dim SQLKomanda As New SqlCommand("", myConnection, mTransaction)
        Dim SlijedTanjura As Integer
        Dim bStolicaJestePrintana As Boolean
        Dim Stolica As Integer
        Dim GrupaTekst As String = ""
        Dim drMenu As Data.DataTable
        Dim TipNarudzbePrinter1, TipNarudzbePrinter2, TipNarudzbePrinter3, TipNarudzbePrinter4, TipNarudzbePrinter5 As Integer
        Dim vrijeme As Date = Date.Now
        Dim tmpObject As Object
        Dim NoCook As Data.DataTable

        ' Counts distinct Tanjur (course) values among routed rows, printed or not; BrojPrintera
        ' only decides whether course banners appear, e.g. an order whose items are all course 1
        ' gives 1 and prints no SLIJED banner.
        Dim SQL As String = "Select Tanjur from Narudzbe where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <> 0 group by tanjur"

        Dim dt As Data.DataTable = SelectResult(SQL)
        BrojPrintera = dt.Rows.Count

        ' The Printer, Tanjur, BrStavke ordering is required: documents start and end when the
        ' printer number changes between neighbouring rows, so unsorted rows would split one
        ' printer's ticket into several.
        If Kopija = True Then
            Dim SQL1 As String = "Select * from Narudzbe where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <>0 order by Printer, Tanjur, BrStavke"
            dt = SelectResult(SQL1)
        Else
            Dim SQL1 As String = "Select * from Narudzbe where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <>0 and Ispisano=0 order by Printer, Tanjur, BrStavke"
            dt = SelectResult(SQL1)
        End If

        ' With nothing to print the method returns before the UPDATEs, so Ispisano and Vrijeme
        ' stay untouched.
        If dt.Rows.Count = 0 Then Exit Sub

        ' Read once; the loop and the final branch index Rows(0), so an MT row must exist for MTr.
        NoCook = SelectResult("Select NoCook from MT where MT=" & MTr)

        Printer = 0
        SlijedTanjura = 0
        drMenu = Nothing
        bStolicaJestePrintana = False
        Stolica = 0
        TekstNarudzbe = ""

        ' Ticket type per printer slot 1 to 5; an empty setting becomes -1, meaning the global
        ' TipNarudzbe applies, and a non-numeric value makes CInt throw.
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then
            TipNarudzbePrinter1 = -1
        Else
            TipNarudzbePrinter1 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then
            TipNarudzbePrinter2 = -1
        Else
            TipNarudzbePrinter2 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then
            TipNarudzbePrinter3 = -1
        Else
            TipNarudzbePrinter3 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", ""))
        End If
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then
            TipNarudzbePrinter4 = -1
        Else
            TipNarudzbePrinter4 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", ""))
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then
            TipNarudzbePrinter5 = -1
        Else
            TipNarudzbePrinter5 = CInt(GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", ""))
        End If

        For i = 0 To dt.Rows.Count - 1

            'Ako imamo grafički prikaz stolova, ondahocemo da pišemo naziv stola, a ne broj stola koji predstavlja ID stola u tabeli Stolovi
            Dim NazivStola As String = ""
            ' With graphical tables the table name is looked up; otherwise NazivStola stays empty
            ' and the header shows only the table label text.
            If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                NazivStola = SmartPOS.modPCKasa.NazivStola(dt.Rows(i)("Stol"))
            End If

            'podašavanje za ispis na različite printere
            Dim bStampaj As Boolean = False
            ' A row for a different non-zero seat clears the flag so its half-and-half banner
            ' prints; rows with seat 0 leave the flag as it was.
            If dt.Rows(i)("Stolica") <> 0 Then
                If Stolica <> dt.Rows(i)("Stolica") Then
                    bStolicaJestePrintana = False
                End If
            End If

            ' A row prints only when its printer is not set to messages only (SamoPoruke<n> is
            ' "0") or the MT has NoCook=1; other rows are passed over entirely.
            If GetSetting(myEXEname, "Param", "SamoPoruke" & dt.Rows(i)("Printer").ToString, "0") = "0" Or NoCook.Rows(0)("NoCook") = 1 Then
                ' Printing a header only when the printer number differs from the previous row
                ' keeps consecutive rows for one printer in the same document; the installed
                ' device is found by comparing DeviceName with KuhinjskiPrinter<n>.
                If dt.Rows(i)("Printer") <> Printer Then
                    For Each tmpObject In Printers
                        If tmpObject.DeviceName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & dt.Rows(i)("Printer").ToString, "") Then
                            p = tmpObject
                            bStampaj = True
                            ' Printer numbers outside 1 to 5 get type -1, so the global
                            ' TipNarudzbe decides price printing for them.
                            If dt.Rows(i)("Printer") = 1 Then
                                PrinterTipNarudzbe = TipNarudzbePrinter1
                            ElseIf dt.Rows(i)("Printer") = 2 Then
                                PrinterTipNarudzbe = TipNarudzbePrinter2
                            ElseIf dt.Rows(i)("Printer") = 3 Then
                                PrinterTipNarudzbe = TipNarudzbePrinter3
                            ElseIf dt.Rows(i)("Printer") = 4 Then
                                PrinterTipNarudzbe = TipNarudzbePrinter4
                            ElseIf dt.Rows(i)("Printer") = 5 Then
                                PrinterTipNarudzbe = TipNarudzbePrinter5
                            Else
                                PrinterTipNarudzbe = -1
                            End If

                            Exit For
                        End If
                    Next tmpObject
                    ' Printer is set only when an installed device matched, so later rows of a
                    ' missing printer are skipped too.
                    If IsNothing(p) Or bStampaj = False Then Continue For
                    ' Storing the number here lets the following rows for this printer skip the
                    ' header and append to the open document.
                    Printer = dt.Rows(i)("Printer")

                    '-Configurator-
                    prnNar.CurrentX = 0
                    prnNar.CurrentY = 0
                    prnNar.Font = New Drawing.Font("Arial narrow", 14, FontStyle.Bold)
                    prnNar.CurrentX = 0
                    ' KasaSamoBon puts the order number in the header; otherwise a delivery row
                    ' shows Stol minus 100000 (Stol 100012 prints 12), and a table row shows the
                    ' label and name unless BezStolova is on.
                    If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                        prnNar.Print(My.Resources.BON0 & BrojNarudzbe.ToString)
                    ElseIf dt.Rows(i)("Dostava") = True Then
                        prnNar.Print(My.Resources.DOSTAVA0 & (dt.Rows(i)("Stol") - 100000).ToString)
                    Else
                        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                            prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & NazivStola)
                        End If
                    End If

                    '-Configurator-
                    If Kopija = True Then prnNar.Print(My.Resources.KOPIJA0)
                    ' Both branches write the waiter label at X 0 and the name at X 1000 on one
                    ' line; with BezStolova on, the name is set at size 20.
                    If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                        prnNar.FontSize = 8
                        prnNar.CurrentX = 0
                        prnNar.Write(My.Resources.Konobar1)
                        prnNar.FontSize = 20
                        prnNar.CurrentX = 1000
                        prnNar.Write(ImeOperatera)
                    Else
                        prnNar.FontSize = 8
                        prnNar.CurrentX = 0
                        prnNar.Write(My.Resources.Konobar1)
                        prnNar.CurrentX = 1000
                        prnNar.Write(ImeOperatera)
                    End If
                    ' Print() ends the waiter line; the time line then shows the row's stored
                    ' Vrijeme, not the current time.
                    prnNar.Print()
                    prnNar.FontSize = 8
                    prnNar.CurrentX = 2000
                    prnNar.Write(My.Resources.Vrijeme)
                    prnNar.CurrentX = 2700
                    prnNar.Print(Format(dt.Rows(i)("Vrijeme"), "dd.MM.yyyy HH:mm"))
                    prnNar.FontSize = 12

                    '-Configurator-
                    prnNar.Print("**********************************************************************")

                    prnNar.FontBold = False

                End If

                ' SlijedTanjura starts at 0, so the first course also gets a banner; it is only
                ' updated when more than one course exists, and a single-course order never needs
                ' it.
                If dt.Rows(i)("Tanjur") <> SlijedTanjura Then
                    If BrojPrintera > 1 Then
                        SlijedTanjura = dt.Rows(i)("Tanjur")
                        prnNar.Font = New Drawing.Font("Arial narrow", 12, FontStyle.Bold)
                        prnNar.CurrentX = 0

                        '-Configurator-
                        prnNar.Print("**********************************************************************")
                        prnNar.Print(My.Resources.SLIJED0 & dt.Rows(i)("Tanjur").ToString)
                        prnNar.Print("**********************************************************************")
                    End If
                End If

                ' The banner prints once per run of rows for the same seat, because the flag is
                ' set here and only cleared when the seat number changes.
                If dt.Rows(i)("Stolica") <> 0 And bStolicaJestePrintana = False Then
                    Stolica = dt.Rows(i)("Stolica")
                    prnNar.Font = New Drawing.Font("Arial narrow", 12, FontStyle.Bold)
                    prnNar.CurrentX = 0

                    '-Configurator-
                    prnNar.Print("**********************************************************************")
                    prnNar.Print(My.Resources._POLA_POLA)
                    prnNar.Print("**********************************************************************")


                    bStolicaJestePrintana = True
                End If

                ' A negative quantity is recognised by a leading minus sign in its text form and
                ' puts a STORNO banner above the item.
                If Mid(dt.Rows(i)("kolicina"), 1, 1) = "-" Then
                    prnNar.Font = New Drawing.Font("Arial narrow", 12, FontStyle.Bold)
                    prnNar.CurrentX = 0

                    '-Configurator-
                    prnNar.Print("**********************************************************************")
                    prnNar.Print(My.Resources._STORNO)
                    prnNar.Print("**********************************************************************")

                End If
                prnNar.Font = New Drawing.Font("Arial Narrow", 10, FontStyle.Bold)
                prnNar.CurrentX = 0
                ' Linked rows (IDVeza not 0) get no quantity and start straight at the text column
                ' X 600, so they read as part of the item above.
                If dt.Rows(i)("IDVeza") = 0 Then
                    prnNar.Write(IspisKolicineDecimale(dt.Rows(i)("kolicina")))
                    prnNar.CurrentX = 400
                    prnNar.Write(" x ")
                End If
                prnNar.CurrentX = 600
                TekstNarudzbe = ""
                GrupaTekst = dt.Rows(i)("Naziv")
                ' With NazivKasaNaNarudzbama on, the article's NazivKasa replaces Naziv when it is
                ' non-empty; the lookup expects the article row to exist.
                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                    Dim dt31 As DataTable = SelectResult("Select NazivKasa from Artikli where ID=" & dt.Rows(i)("IDArtikla"))
                    If Len(dt31.Rows(0)("NazivKasa")) > 0 Then
                        GrupaTekst = dt31.Rows(0)("NazivKasa")
                    End If
                End If
                TekstNarudzbe = GrupaTekst
                prnNar.FontBold = False
                ' Each set option group adds " - " and its option text, so an item with two
                ' options prints as name - option1 - option2.
                If dt.Rows(i)("OpcijaIDGrupe1") <> 0 Then TekstNarudzbe = TekstNarudzbe & " - " & Opcija(dt.Rows(i)("OpcijaIDGrupe1"), dt.Rows(i)("OpcijaID1"))
                If dt.Rows(i)("OpcijaIDGrupe2") <> 0 Then TekstNarudzbe = TekstNarudzbe & " - " & Opcija(dt.Rows(i)("OpcijaIDGrupe2"), dt.Rows(i)("OpcijaID2"))
                If dt.Rows(i)("OpcijaIDGrupe3") <> 0 Then TekstNarudzbe = TekstNarudzbe & " - " & Opcija(dt.Rows(i)("OpcijaIDGrupe3"), dt.Rows(i)("OpcijaID3"))
                If dt.Rows(i)("OpcijaIDGrupe4") <> 0 Then TekstNarudzbe = TekstNarudzbe & " - " & Opcija(dt.Rows(i)("OpcijaIDGrupe4"), dt.Rows(i)("OpcijaID4"))
                If dt.Rows(i)("OpcijaIDGrupe5") <> 0 Then TekstNarudzbe = TekstNarudzbe & " - " & Opcija(dt.Rows(i)("OpcijaIDGrupe5"), dt.Rows(i)("OpcijaID5"))

                '-Configurator-
                prnNar.FontBold = True
                prnNar.Print(TekstNarudzbe)

                '-Configurator-
                If PrinterTipNarudzbe = -1 Then
                    If (CDbl(GetSetting(myEXEname, "Param", "TipNarudzbe", 0))) = 5 Then
                        POSDesno(Format(dt.Rows(i)("Cijena") * (1 - ((dt.Rows(i)("Cijena") * dt.Rows(i)("Popust")) / 100)), "#,##0.00"))
                    End If
                Else
                    If PrinterTipNarudzbe = 5 Then
                        POSDesno(Format(dt.Rows(i)("Cijena") * (1 - ((dt.Rows(i)("Cijena") * dt.Rows(i)("Popust")) / 100)), "#,##0.00"))
                    End If
                End If

                ' A Vrsta 4 row lists its menu components in BrStavkeMenu order; with
                ' MenuNeIspisatiObaveznuGrupu set to 1, components with Grupa 0 are left out.
                If dt.Rows(i)("Vrsta") = 4 Then
                    If GetSetting(myEXEname, "Param", "MenuNeIspisatiObaveznuGrupu", "0") = "0" Then
                        drMenu = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & dt.Rows(i)("ID") & ") order by BrStavkeMenu")
                    Else
                        drMenu = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where narudzbemenu.id in (select id from Narudzbe where ID=" & dt.Rows(i)("ID") & ") and NarudzbeMenu.Grupa <> 0 order by BrStavkeMenu")
                    End If
                    For j As Integer = 0 To (drMenu.Rows.Count - 1)
                        prnNar.Print(drMenu.Rows(j)("Naziv"))
                    Next
                End If
                ' Free-text note printed under the item when non-empty.
                If dt.Rows(i)("OmanFax") <> "" Then
                    prnNar.Print(dt.Rows(i)("OmanFax"))
                End If
                ' When Fax_J is set and the Fax bytes hold more than one element, they are decoded
                ' as an image drawn at X 1000, and CurrentY moves down 1700 so the next text
                ' clears it.
                If dt.Rows(i)("Fax_J") <> 0 Then
                    If dt.Rows(i)("Fax").GetUpperBound(0) > 0 Then
                        Dim bmp As Image = Nothing
                        Dim MS As System.IO.MemoryStream
                        Dim buffer As Byte()

                        buffer = dt.Rows(i)("Fax")
                        MS = New System.IO.MemoryStream(buffer)
                        bmp = System.Drawing.Image.FromStream(MS)
                        prnNar.PaintPicture(bmp, 1000, prnNar.CurrentY)
                        prnNar.CurrentY = prnNar.CurrentY + 1700
                    Else
                    End If

                End If

                '-Configurator-
                prnNar.CurrentX = 0
                ' The last row closes the open document: separator, PratiPrinter with this row's
                ' course, EndDoc to send it, then PrintBonova for the same printer and type.
                If i = dt.Rows.Count - 1 Then
                    prnNar.Print("-------------------------------------------------------------------------------------------------")
                    PratiPrinter(MTr, Kasa, Stol, BrojNarudzbe, Printer, dt.Rows(i)("Tanjur"))
                    prnNar.EndDoc()
                    PrintBonova(MTr, Kasa, Stol, BrojNarudzbe, Printer, PrinterTipNarudzbe)
                Else
                    ' A separator follows only when the next row is not linked, so linked rows
                    ' stay under their parent item.
                    If dt.Rows(i + 1)("IDVeza") = 0 Then
                        prnNar.Print("-------------------------------------------------------------------------------------------------")
                    End If
                    ' The document is closed as soon as the next row targets another printer,
                    ' before that row opens its own.
                    If dt.Rows(i + 1)("Printer") <> Printer Then
                        PratiPrinter(MTr, Kasa, Stol, BrojNarudzbe, Printer, dt.Rows(i)("Tanjur"))
                        prnNar.EndDoc()
                        PrintBonova(MTr, Kasa, Stol, BrojNarudzbe, Printer, PrinterTipNarudzbe)
                    End If
                End If
            End If
        Next

        ' The UPDATEs cover every row of the order, whatever Kopija was or which rows were
        ' skipped, and stamp Vrijeme with the time taken at the start; NoCook also sets Status=2,
        ' and NarudzbeCook is mirrored when that setting is on.
        If NoCook.Rows(0)("NoCook") = 1 Then
            SQLKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Status=2, Vrijeme='" & Format(vrijeme, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " And BrojNarudzbe=" & BrojNarudzbe
            SQLKomanda.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                SQLKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Status=2, Vrijeme='" & Format(vrijeme, "yyyy-MM-dd HH:mm:ss") & "' where ID in ( select ID from Narudzbe where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " And BrojNarudzbe=" & BrojNarudzbe & ")"
                SQLKomanda.ExecuteNonQuery()
            End If
        Else
            SQLKomanda.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(vrijeme, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " And BrojNarudzbe=" & BrojNarudzbe
            SQLKomanda.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                ' Here only cook rows still at Ispisano=0 are updated, unlike the NoCook branch,
                ' which updates all of them.
                SQLKomanda.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(vrijeme, "yyyy-MM-dd HH:mm:ss") & "' where Ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & MTr & " and Kasa=" & Kasa & " and Stol=" & Stol & " And BrojNarudzbe=" & BrojNarudzbe & ")"
                SQLKomanda.ExecuteNonQuery()
            End If
        End If
    End Sub


End Module
