' Prints kitchen-side slips through the shared printer object prnNar. IspisiObavijestOPremjestaju
' and PrintPoruke point prnNar at one of p1 to p5 before printing. PrintBonova prints on whatever
' prnNar the caller has already selected, reading order rows, menu components, options, stored
' images and linked rows from the database. Every printed page is closed with EndDoc, so each
' notice, portion or message becomes its own print job. The private helpers POSSredina and
' POSDesno place text on the current prnNar line using its current font.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports DevExpress
Imports BigInteger
Partial Module modNarudzbe

    Public Sub IspisiObavijestOPremjestaju(ByVal SaStola As Integer, ByVal NaStol As Integer, ByVal PotpuniPremjestaj As Boolean)
        Dim I As Integer
        prnNar.CurrentX = 0
        prnNar.FontBold = False
        For I = 1 To 5
            ' The settings Premjestaj1 to Premjestaj5 enable the five printers one by one, and a
            ' missing setting reads as "0" (off). With three enabled, the move notice is printed
            ' three times, once per printer.
            If GetSetting(myEXEname, "Param", "Premjestaj" & I, "0") = "0" Then GoTo SljPrinter
            ' Reassigning prnNar sends every following print call in this pass to printer I.
            If I = 1 Then
                prnNar = p1
            ElseIf I = 2 Then
                prnNar = p2
            ElseIf I = 3 Then
                prnNar = p3
            ElseIf I = 4 Then
                prnNar = p4
            ElseIf I = 5 Then
                prnNar = p5
            End If
            prnNar.Font = New Font("Arial narrow", 14, FontStyle.Italic)
            prnNar.FontBold = True
            prnNar.Print(My.Resources.PREMJEŠTAJ_NARUDŽBE)
            ' The second line tells whether the whole order moved or only part of it.
            If PotpuniPremjestaj Then
                prnNar.Print(My.Resources.POTPUNO)
            Else
                prnNar.Print(My.Resources.DJELOMIČNO)
            End If
            prnNar.Print("-------------------------------------------------------------------------------------------------")
            prnNar.Print(My.Resources.SA_STOLA & SaStola.ToString)
            prnNar.Print(My.Resources.NA_STOL & NaStol.ToString)
            prnNar.Print("-------------------------------------------------------------------------------------------------")
            ' Adds 100 units of vertical space before the closing right-aligned dot.
            prnNar.CurrentY = prnNar.CurrentY + 100
            POSDesno(".")
            ' Each enabled printer gets its own job.
            prnNar.EndDoc()
SljPrinter:
        Next I

    End Sub

    Public Sub PrintBonova(ByVal MT, ByVal Kasa, ByVal Stol, ByVal BrojNarudzbe, ByVal mPrinter, ByVal mTipNarPrn)

        ' A value of -1 means the stored TipNarudzbe setting decides. Only types 2 and 4 print
        ' slips, so a value of 3 returns at once.
        If mTipNarPrn = -1 Then
            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 2 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then Exit Sub
        Else
            If mTipNarPrn <> 2 And mTipNarPrn <> 4 Then Exit Sub
        End If

        ' Works only when the current printer's device name starts with "BON".
        If Not Left(prnNar.DeviceName, 3) = "BON" Then Exit Sub
        Dim I As Integer, J As Object
        Dim NazivStavke As String = ""
        Dim tmp As DataTable = Nothing
        ' IDVeza=0 selects top-level order rows. Rows linked to them are printed under their
        ' parent further down.
        Dim NarTogo As DataTable = SelectResult("Select * from Narudzbe where IDVeza=0  and mt=" & MT & " and Kasa=" & Kasa & " and Printer=" & mPrinter & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " order by BrStavke", False, Nothing)
        For I = 0 To NarTogo.Rows.Count - 1
            NazivStavke = CStr(NarTogo.Rows(I)("Naziv"))
            ' When NazivKasaNaNarudzbama is "1", a non-empty NazivKasa from the first matching
            ' Artikli row replaces the order name.
            If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                tmp = SelectResult("Select NazivKasa from Artikli where ID=" & NarTogo.Rows(I)("IDArtikla"), False, Nothing)
                If Len(tmp.Rows(0)("NazivKasa")) > 0 Then
                    NazivStavke = CStr(tmp.Rows(0)("NazivKasa"))
                End If
            End If

            Dim NazivGlavne As String = NazivStavke
            ' Prints one slip per unit of quantity, so Kolicina 3 gives three identical jobs.
            For J = 1 To NarTogo.Rows(I)("Kolicina")
                Dim imageStream As System.IO.MemoryStream = Nothing
                Dim bimage As Image = Nothing
                prnNar.FontBold = True
                prnNar.FontSize = 12
                prnNar.CurrentX = 0
                ' The table label comes from the TekstNaFormiStol setting, or from the STOL1
                ' resource when that setting is absent.
                prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & Stol)
                prnNar.CurrentX = 400
                prnNar.Print(NazivGlavne)

                ' Reads the menu components of this order line, with names from Artikli, in
                ' BrStavkeMenu order.
                tmp = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where MT=" & MT _
                                 & " and Kasa=" & Kasa _
                                 & " and BrojNarudzbe=" & BrojNarudzbe _
                                 & " and BrStavkeNarudzbe=" & NarTogo.Rows(I)("BrStavke") _
                                 & " order by BrStavkeMenu", False, Nothing)

                ' Components are indented to X 700 in a smaller font.
                prnNar.CurrentX = 700
                prnNar.FontSize = 10
                For I1 As Integer = 0 To tmp.Rows.Count - 1
                    prnNar.Print(tmp.Rows(I1)("Naziv"))
                Next

                ' Each of the five option slots prints only when its group ID is non-zero. Opcija
                ' turns the group and option IDs into text.
                If NarTogo.Rows(I)("OpcijaIDGrupe1") <> 0 Then prnNar.Print(Opcija(NarTogo.Rows(I)("OpcijaIDGrupe1"), NarTogo.Rows(I)("OpcijaID1")))
                If NarTogo.Rows(I)("OpcijaIDGrupe2") <> 0 Then prnNar.Print(Opcija(NarTogo.Rows(I)("OpcijaIDGrupe2"), NarTogo.Rows(I)("OpcijaID2")))
                If NarTogo.Rows(I)("OpcijaIDGrupe3") <> 0 Then prnNar.Print(Opcija(NarTogo.Rows(I)("OpcijaIDGrupe3"), NarTogo.Rows(I)("OpcijaID3")))
                If NarTogo.Rows(I)("OpcijaIDGrupe4") <> 0 Then prnNar.Print(Opcija(NarTogo.Rows(I)("OpcijaIDGrupe4"), NarTogo.Rows(I)("OpcijaID4")))
                If NarTogo.Rows(I)("OpcijaIDGrupe5") <> 0 Then prnNar.Print(Opcija(NarTogo.Rows(I)("OpcijaIDGrupe5"), NarTogo.Rows(I)("OpcijaID5")))
                If NarTogo.Rows(I)("OmanFax") <> "" Then prnNar.Print(NarTogo.Rows(I)("OmanFax"))
                ' A non-zero Fax_J marks a stored image. An upper bound above 0 means the byte
                ' array holds at least two bytes.
                If NarTogo.Rows(I)("Fax_J") <> 0 Then
                    If NarTogo.Rows(I)("Fax").GetUpperBound(0) > 0 Then
                        Dim responseData As Byte() = CType(NarTogo.Rows(I)("Fax"), Byte())
                        imageStream = New System.IO.MemoryStream(responseData)
                        bimage = Image.FromStream(imageStream)
                        ' The image is drawn at X 1000 on the current line, and 1700 units are
                        ' then skipped so the next text starts below it.
                        prnNar.PaintPicture(bimage, 1000, prnNar.CurrentY)
                        'prazan prostor ispod slike
                        prnNar.CurrentY = prnNar.CurrentY + 1700
                    Else
                    End If
                End If
                ' Rows whose IDVeza equals this row's ID are printed indented under it. Their
                ' names follow the same NazivKasa rule.
                Dim NarTogoVezano As DataTable = SelectResult("Select * from Narudzbe where IDVeza=" & NarTogo.Rows(I)("ID") & " order by BrStavke", False, Nothing)
                For J1 As Integer = 0 To NarTogoVezano.Rows.Count - 1
                    NazivStavke = CStr(NarTogoVezano.Rows(J1)("Naziv"))
                    If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                        tmp = SelectResult("Select NazivKasa from Artikli where ID=" & NarTogoVezano.Rows(J1)("IDArtikla"), False, Nothing)
                        If Len(tmp.Rows(0)("NazivKasa")) > 0 Then
                            NazivStavke = CStr(tmp.Rows(0)("NazivKasa"))
                        End If
                    End If

                    prnNar.CurrentX = 700
                    prnNar.Print(NazivStavke)
                Next J1
                ' The image and its stream are disposed only after EndDoc, because the image still
                ' reads from the stream until the page is printed.
                prnNar.EndDoc()
                If bimage IsNot Nothing Then bimage.Dispose()
                If imageStream IsNot Nothing Then imageStream.Dispose()

            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Centres text on the current line. With ScaleWidth 4000 and a text width of 1000, CurrentX
    ''' becomes 1500. By default Write keeps the print position on the same line, while passing
    ''' False uses Print and moves to the next line.
    ''' </summary>
    Private Sub POSSredina(ByVal sMsg As String, Optional ByVal NastaviUIstomRedu As Boolean = True)
        Dim mx As Integer

        mx = CInt(prnNar.TextWidth(sMsg) / 2)
        prnNar.CurrentX = prnNar.ScaleWidth / 2 - mx

        If NastaviUIstomRedu Then
            prnNar.Write(sMsg)
        Else
            prnNar.Print(sMsg)
        End If

    End Sub

    ''' <summary>
    ''' Right-aligns text by starting it one text width before the right edge. Any exception is
    ''' caught and ignored, so the text may simply not print.
    ''' </summary>
    Private Sub POSDesno(ByVal tekst As String)

        Try
            prnNar.CurrentX = prnNar.ScaleWidth - prnNar.TextWidth(tekst)
            prnNar.Print(tekst)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub PrintPoruke(ByVal Stol As Integer, ByVal ImeOperatera As String, ByVal Printer As Integer, ByVal TekstPoruke As String, ByVal FaxPoruke As Image)
        Dim NazivStola As String
        Dim BrArtikla As Integer = 0
        Dim NazivArtikla As DataTable = Nothing
        ' Printer 99 means the message is not printed. Other values outside 1 to 5 leave prnNar
        ' pointing at whichever printer it held before.
        If Printer = 99 Then Exit Sub

        NazivStola = modPCKasa.NazivStola(Stol)

        If Printer = 1 Then
            prnNar = p1
        ElseIf Printer = 2 Then
            prnNar = p2
        ElseIf Printer = 3 Then
            prnNar = p3
        ElseIf Printer = 4 Then
            prnNar = p4
        ElseIf Printer = 5 Then
            prnNar = p5
        End If

        'pozicija na stranici
        prnNar.CurrentX = 0
        ' Each message starts at the top-left of a new page.
        prnNar.CurrentY = 0
        'default font narudzbenica
        prnNar.Font = New Font("Arial narrow", 24, FontStyle.Bold)
        prnNar.CurrentX = 0
        prnNar.Print(My.Resources.PORUKA1)

        ' Stol -1 skips the table line. The table name also prints only when BezStolova is "0".
        If Stol <> -1 Then
            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & NazivStola)
            End If
        End If
        ' With BezStolova "1", the waiter's name is printed at size 20 instead of 8.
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

        ' An empty Print ends the line begun by the Write calls above.
        prnNar.Print()
        prnNar.FontSize = 8
        prnNar.CurrentX = 0
        prnNar.Write(My.Resources.Vrijeme)
        prnNar.CurrentX = 1000

        prnNar.Print(Format(Date.Now, "dd.MM.yyyy HH:mm"))

        prnNar.FontSize = 12
        prnNar.Print("**********************************************************************")
        prnNar.FontBold = False

        ' Empty text means the message is the FaxPoruke picture instead. It is drawn the same way
        ' as the order images, with 1700 units of space below.
        If TekstPoruke <> "" Then
            prnNar.FontSize = 16
            POSSredina(TekstPoruke)
        Else
            prnNar.PaintPicture(FaxPoruke, 1000, prnNar.CurrentY)
            'prazan prostor ispod slike
            prnNar.CurrentY = prnNar.CurrentY + 1700
        End If

        ' Sends the message to the selected printer as a single job.
        prnNar.EndDoc()

    End Sub

End Module
