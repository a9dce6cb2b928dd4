' Builds plain-text kitchen output for an order in raw printer form, combining order rows from the
' Narudzbe table with formatting codes and line width taken from myPrinter. PratiPrinterRAW
' returns one text block covering the items sent to each kitchen printer listed in a setting,
' grouped under course headings when the order uses more than one course. PrintBonovaRAW prints a
' separate slip for every unit of each item and sends each slip straight to POSIspis. Both rebuild
' their text from queries on every call and rely on application settings read through GetSetting.
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports SmartFiskalSLO
Imports System.Drawing.Imaging
Imports System.Math

Imports QRCode
Imports Gma.QrCodeNet.Encoding
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports LoyCardDataModel

Partial Module modNarudzbeRAW

    ''' <summary>
    ''' Returns an empty string when no notice printers are configured for Printer; otherwise
    ''' returns the concatenated sections for each printer number in the comma-separated setting,
    ''' e.g. "2,3" yields a section for printer 2 followed by one for printer 3.
    ''' </summary>
    Private Function PratiPrinterRAW(ByVal MT, ByVal Kasa, ByVal Stol, ByVal BrojNarudzbe, ByVal Printer, ByVal Tanjur) As String
        If GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & Printer.ToString, "") = "" Then Return ""
        Dim NarudzbeObj As DataTable = Nothing, PrinterObj As DataTable
        Dim Message As String
        Dim PrinterArray() As Object
        Dim BrojUTanjuru As Integer = 0
        Dim BrojNarudbeUTanjuru As Integer = 0

        Message = ""
        PrinterArray = Split(GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & Printer.ToString, ""), ",")
        For x = 0 To UBound(PrinterArray)
            ' Counts the distinct Tanjur values across all printed rows of the order; course
            ' headings are written only when this count is above one.
            PrinterObj = SelectResult("Select Tanjur from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <>0 group by tanjur")
            BrojNarudbeUTanjuru = PrinterObj.Rows.Count
            NarudzbeObj = SelectResult("Select * from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer = " & PrinterArray(x) & " order by Tanjur,BrStavke")

            If NarudzbeObj.Rows.Count > 0 Then
                Message = Message & My.Resources.NARUDŽBE_ZA & GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & PrinterArray(x).ToString, "") & vbLf
                ' Writes the first course heading before the row loop and records its Tanjur in
                ' BrojUTanjuru, so the first row does not trigger a duplicate heading.
                If BrojNarudbeUTanjuru > 1 Then
                    For a = 1 To myPrinter.ZnakovaUredu
                        Message = Message & "-"
                    Next
                    Message = Message & vbLf & ESC2String(myPrinter.ESCBold) & My.Resources.SLIJED1 & NarudzbeObj.Rows(0).Item("Tanjur").ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                    BrojUTanjuru = NarudzbeObj.Rows(0).Item("Tanjur")
                    For a = 1 To myPrinter.ZnakovaUredu
                        Message = Message & "-"
                    Next
                    Message = Message & vbLf
                End If

                For Row = 0 To NarudzbeObj.Rows.Count - 1

                    ' A new heading is emitted whenever Tanjur changes between rows, which works
                    ' because rows are sorted by Tanjur. For Tanjur values 1,1,2 the output has a
                    ' heading for 1, two items, then a heading for 2 and one item.
                    If BrojUTanjuru <> NarudzbeObj.Rows(Row).Item("Tanjur") Then
                        If BrojNarudbeUTanjuru > 1 Then
                            For a = 1 To myPrinter.ZnakovaUredu
                                Message = Message & "-"
                            Next
                            Message = Message & vbLf & ESC2String(myPrinter.ESCBold) & My.Resources.SLIJED1 & NarudzbeObj.Rows(Row).Item("Tanjur").ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                            BrojUTanjuru = NarudzbeObj.Rows(Row).Item("Tanjur")
                            For a = 1 To myPrinter.ZnakovaUredu
                                Message = Message & "-"
                            Next
                            Message = Message & vbLf
                        End If
                    End If
                    ' Each item takes two lines: its formatted quantity, then its name.
                    Message = Message & IspisKolicineDecimale(NarudzbeObj.Rows(Row).Item("Kolicina")) & vbLf

                    Message = Message & NarudzbeObj.Rows(Row).Item("Naziv") & vbLf
                Next
            End If
        Next
        Return Message
    End Function

    ''' <summary>
    ''' Prints nothing unless the order type is 2 or 4, taken from mTipNarPrn, or from the
    ''' TipNarudzbe setting when mTipNarPrn is -1.
    ''' </summary>
    Sub PrintBonovaRAW(ByVal MT, ByVal Kasa, ByVal Stol, ByVal BrojNarudzbe, ByVal mPrinter, ByVal mNazivPrintera, ByVal mTipNarPrn)
        If mTipNarPrn = -1 Then
            If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 2 And GetSetting(myEXEname, "Param", "TipNarudzbe", 0) <> 4 Then Exit Sub
        Else
            If mTipNarPrn <> 2 And mTipNarPrn <> 4 Then Exit Sub
        End If

        ' Only printers whose name begins with "BON" get slips; any other name falls through to
        ' the end with no output.
        If Strings.Left(mNazivPrintera, 3) <> "BON" Then
        Else
            Dim dTnBr As String = ""
            Dim Message As String = ""
            Dim dtNazivKasa As DataTable = Nothing
            Dim dtDodatak As DataTable
            ' IDVeza=0 selects only main items; rows linked to a main item are printed inside that
            ' item's slip further down.
            Dim NarudzbaZaStampu As DataTable = SelectResult("Select * from Narudzbe where IDVeza=0 " & " and mt=" & MT & " and Kasa=" & Kasa & " and Printer=" & mPrinter & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " order by BrStavke")
            For a = 0 To NarudzbaZaStampu.Rows.Count - 1
                dTnBr = NarudzbaZaStampu.Rows(a).Item("Naziv")
                If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                    dtNazivKasa = SelectResult("Select NazivKasa from Artikli where ID=" & NarudzbaZaStampu.Rows(a).Item("IDArtikla"))
                    ' Expects Artikli to return a row for the article; a non-empty NazivKasa
                    ' replaces the order name.
                    If Len(dtNazivKasa.Rows(0).Item("NazivKasa")) > 0 Then dTnBr = dtNazivKasa.Rows(0).Item("NazivKasa")
                End If
                ' Keeps the main item's name, because dTnBr is reused for add-on names in the
                ' inner loop and would otherwise be overwritten before the next unit's slip.
                Dim dNazivStavke As String = dTnBr
                ' One slip per unit of quantity, so Kolicina 3 prints three identical slips, and a
                ' quantity of zero prints none.
                For b = 1 To NarudzbaZaStampu.Rows(a).Item("Kolicina")
                    ' Clears the text so that each slip holds only one unit.
                    Message = ""
                    If GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then
                        Message = Message & ESC2String(myPrinter.ESCBold) & GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & Stol.ToString & ESC2String(myPrinter.ESCUnBold) & vbLf
                    End If
                    Message = Message & dNazivStavke & vbLf
                    ' Lists the menu components stored for this order line, in their menu order.
                    dtDodatak = SelectResult("Select BrStavkeMenu,Naziv from NarudzbeMenu inner join Artikli on NarudzbeMenu.IDArtikla = Artikli.ID where MT=" & MT & " and Kasa=" & Kasa & " and BrojNarudzbe=" & BrojNarudzbe & " and BrStavkeNarudzbe=" & NarudzbaZaStampu.Rows(a).Item("BrStavke") & " order by BrStavkeMenu")
                    For x = 0 To dtDodatak.Rows.Count - 1
                        Message = Message & dtDodatak.Rows(x).Item("Naziv") & vbLf
                    Next
                    ' Each of the five option slots adds a line only when its group ID is
                    ' non-zero.
                    If NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe1") <> 0 Then Message = Message & Opcija(NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe1"), NarudzbaZaStampu.Rows(a).Item("OpcijaID1")) & vbLf
                    If NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe2") <> 0 Then Message = Message & Opcija(NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe2"), NarudzbaZaStampu.Rows(a).Item("OpcijaID2")) & vbLf
                    If NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe3") <> 0 Then Message = Message & Opcija(NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe3"), NarudzbaZaStampu.Rows(a).Item("OpcijaID3")) & vbLf
                    If NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe4") <> 0 Then Message = Message & Opcija(NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe4"), NarudzbaZaStampu.Rows(a).Item("OpcijaID4")) & vbLf
                    If NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe5") <> 0 Then Message = Message & Opcija(NarudzbaZaStampu.Rows(a).Item("OpcijaIDGrupe5"), NarudzbaZaStampu.Rows(a).Item("OpcijaID5")) & vbLf

                    ' A non-empty OmanFax value is printed as an extra line under the item.
                    If (NarudzbaZaStampu.Rows(a).Item("OmanFax")) <> "" Then
                        Message = Message & NarudzbaZaStampu.Rows(a).Item("OmanFax") & vbLf
                    End If
                    ' Add-on rows point back to this item through IDVeza; each name is cut to the
                    ' printer's line width.
                    Dim NarudzbaDodataka As DataTable = SelectResult("Select * from Narudzbe where IDVeza=" & NarudzbaZaStampu.Rows(a).Item("ID") & " order by BrStavke")
                    For y = 0 To NarudzbaDodataka.Rows.Count - 1
                        dTnBr = NarudzbaDodataka.Rows(y).Item("Naziv")
                        If GetSetting(myEXEname, "Param", "NazivKasaNaNarudzbama", "0") = "1" Then
                            dtNazivKasa = SelectResult("Select NazivKasa from Artikli where ID=" & NarudzbaDodataka.Rows(y).Item("IDArtikla"))
                            If Len(dtNazivKasa.Rows(0).Item("NazivKasa")) > 0 Then dTnBr = dtNazivKasa.Rows(0).Item("NazivKasa")
                        End If

                        Message = Message & Mid(dTnBr, 1, myPrinter.ZnakovaUredu) & vbLf
                    Next

                    ' Each slip is sent as soon as it is built, not collected into one job.
                    POSIspis(Message, False, mNazivPrintera)
                Next
            Next
        End If
    End Sub


End Module
