' Prints order slips through one shared PrintDocument. print_n finds the printers that still have
' unprinted order rows for the current table and prints to each of them, or only to printer 1
' depending on option 207. It then sends optional extra copies to the POS printer and to a control
' printer, and updates a counter unless the call is itself a copy. print_narudzbe_iz_racuna prints
' a given item table as a bar order with a total. Each routine attaches its PrintPage handler
' before Print and removes it afterwards, and yPos is reset to 0 before every Print because
' Printaj advances it line by line.
Imports System.Drawing.Printing


Partial Public Class cls_SmartPrint

#Region "NOVI_ISPIS_NARUDZBI"

    Friend stol As Integer
    Friend BrojNarudzbe As Integer
    Friend ZavrsiIspis As Boolean
    Friend FunkIspisNarudzbe As Boolean
    Friend Slijed As String
    Friend IspisCijelogStola As Boolean

    ''' <summary>
    ''' Shared by both print routines, which attach different PrintPage handlers to it.
    ''' </summary>
    Friend prnt As PrintDocument = New PrintDocument()
    ''' <summary>
    ''' StandardPrintController sends pages to the printer without the progress dialog.
    ''' </summary>
    Friend printControl As Object = New StandardPrintController()
    Friend mStr As String = ""
    Friend poc_mjesto As Single

    Friend myFont As Font
    ''' <summary>
    ''' Vertical drawing position on the current page; each Printaj call with novi_red set adds the
    ''' measured line height.
    ''' </summary>
    Friend yPos As Single = 0
    Friend Kopija As Boolean

    ''' <summary>
    ''' Number of the kitchen printer being printed, used to build per-printer setting keys; -1
    ''' while printing a single or POS slip.
    ''' </summary>
    Dim mBrojPrintera As Int32

    Friend vrijeme_od As DateTime

    Sub print_n(Optional ByVal Stol As Integer = 0, Optional ByVal BrojNarudzbe As Integer = 0, Optional ByVal ZavrsiIspis As Boolean = True, Optional ByVal FunkIspisNarudzbe As Boolean = False, Optional ByVal Slijed As String = "", Optional ByVal IspisCijelogStola As Boolean = False, Optional ByVal kopija As Boolean = False)
        ' Saved because kopija is overwritten for the extra copies below, while the counter update
        ' must follow the caller's value.
        Dim mKopijaPoziva As Boolean = kopija
        Try
            Using prnt
                Dim mResult As DataTable
                prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter1", "")
                prnt.PrintController = printControl
                AddHandler prnt.PrintPage, AddressOf print_narudzbe
                ' Returns the distinct non-zero printers with rows still marked Ispisano=0 for
                ' this MT, till and table, in ascending order.
                mResult = SelectResult("Select Printer from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " and Printer <> 0 and Ispisano=0 group by Printer order by Printer", False, Nothing)
                ' When option 207 is "0", each printer from the query gets its own slips; any
                ' other value prints everything once on printer 1 with mBrojPrintera set to -1.
                If read_opt(1, 207, False) = "0" Then
                    For mRowPrinter = 0 To mResult.Rows.Count - 1
                        mBrojPrintera = mResult.Rows(mRowPrinter)("Printer")
                        prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & mBrojPrintera, "")
                        yPos = 0
                        If Not bez_ispisa() Then
                            ' The loop runs from 0 to N inclusive, so the default "1" prints twice
                            ' and a setting of "2" prints three times.
                            For mKopijaPrinter As Integer = 0 To GetSetting(myEXEname, "Param", "BrKopijaPrinter" & mBrojPrintera.ToString(), "1")
                                prnt.Print()
                            Next
                        End If
                    Next
                Else
                    mBrojPrintera = -1
                    prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter1", "")
                    yPos = 0
                    If Not bez_ispisa() Then
                        For mKopijaPrinter As Integer = 0 To GetSetting(myEXEname, "Param", "BrKopijaPrinter1", "1")
                            prnt.Print()
                        Next
                    End If
                End If
                ' mBrojPrintera still holds the last printer from the loop. With printers 2 and 5,
                ' for example, the key read is "KopijaNarPrRac5".
                If GetSetting(myEXEname, "Param", "KopijaNarPrRac" & mBrojPrintera.ToString(), "0") = "1" Then
                    mBrojPrintera = -1
                    prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "POSPrinter", "")
                    yPos = 0
                    prnt.Print()
                End If
                ' "-" means no control printer is configured. The table's Dostava flag in the
                ' table plan then decides whether the extra print happens.
                If GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "-") <> "-" Then
                    mResult = SelectResult("Select Dostava from PlanStolovaG inner join PlanStolovaS on PlanStolovaG.ID=PlanStolovaS.IDGlave where mt=" & myMT & " and BrKase=" & myKasa & " and BrojStola=" & myStol, False, Nothing)
                    If mResult.Rows.Count > 0 Then
                        If mResult.Rows(0)("Dostava") = True Then

                            ' The printer name comes from the kitchen-printer key for the current
                            ' mBrojPrintera value.
                            prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & mBrojPrintera, "")
                            yPos = 0
                            ' Marks this print as a copy; the counter update at the end follows
                            ' the value passed in by the caller.
                            kopija = True
                            prnt.Print()
                        End If
                    End If
                End If
                ' PratiSvePrinterN set to "1" sends a copy of every slip for that printer to the
                ' control printer.
                If GetSetting(myEXEname, "Param", "PratiSvePrinter" & mBrojPrintera, "0") = "1" Then
                    prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "-")
                    yPos = 0
                    kopija = True
                    prnt.Print()
                End If
                ' Repeats the Dostava check, this time printing on the control printer itself.
                If GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "-") <> "-" Then
                    mResult = SelectResult("Select Dostava from PlanStolovaG inner join PlanStolovaS on PlanStolovaG.ID=PlanStolovaS.IDGlave where mt=" & myMT & " and BrKase=" & myKasa & " and BrojStola=" & myStol, False, Nothing)
                    If mResult.Rows.Count > 0 Then
                        If mResult.Rows(0)("Dostava") = True Then

                            prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "PrinterKontrolneNarudzbe", "-")
                            yPos = 0
                            kopija = True
                            prnt.Print()
                        End If
                    End If
                End If
                ' Detached here and again in Finally; removing a handler that is no longer
                ' attached has no effect.
                RemoveHandler prnt.PrintPage, AddressOf print_narudzbe
                If mKopijaPoziva = False Then
                    ' Only original calls update the counter; copy calls leave it unchanged.
                    AzurirajBrojcanik(True, False, False)
                End If

            End Using
        Catch ex As Exception
            ' Any failure is shown and ends the call; the counter update is then skipped.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbCrLf & ex.Message, My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Finally still runs after Exit Sub, so the handler is detached on failure too.
            Exit Sub
        Finally
            RemoveHandler prnt.PrintPage, AddressOf print_narudzbe
        End Try

    End Sub
    Public Sub print_narudzbe_iz_racuna(ByVal artikli_za_ispis As DataTable)
        ' Kept in a field because the PrintPage handler reads the rows from it. Each row needs
        ' kol, NazivArtikla and Iznos.
        art_za_ispis = artikli_za_ispis
        Try
            Using prnt
                prnt.PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "KuhinjskiPrinter1", "")
                prnt.PrintController = printControl
                AddHandler prnt.PrintPage, AddressOf print_narudzbe_iz_store_racuna

                yPos = 0
                prnt.Print()

                RemoveHandler prnt.PrintPage, AddressOf print_narudzbe_iz_store_racuna

            End Using
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbCrLf & ex.Message, My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        Finally
            RemoveHandler prnt.PrintPage, AddressOf print_narudzbe_iz_store_racuna
        End Try
    End Sub

    Dim art_za_ispis As DataTable
    Private Sub print_narudzbe_iz_store_racuna(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        ' The header is printed only when IspisZaglavljaNaNarudzbi is "1".
        If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
            zaglavlje_narudzbe(sender, args)
        End If

        Dim mtekst As String = ""
        ' FontNar1 is an offset added to the base sizes 10 and 14, so "2" gives 12 and 16 point.
        ZamijeniFont(New Font("Arial Narrow", 10 + CInt(GetSetting(myEXEname, "Param", "FontNar1", "0")), FontStyle.Regular, GraphicsUnit.Point))
        Printaj(args, ">-", 0, True)
        ZamijeniFont(New Font("Arial Narrow", 14 + CInt(GetSetting(myEXEname, "Param", "FontNar1", "0")), FontStyle.Bold, GraphicsUnit.Point))
        Printaj(args, "NARUDŽBA ZA ŠANK", -2, True)
        ZamijeniFont(New Font("Arial Narrow", 10 + CInt(GetSetting(myEXEname, "Param", "FontNar1", "0")), FontStyle.Regular, GraphicsUnit.Point))

        Printaj(args, ">-", 0, True)

        Dim ukupno_iznos As Decimal = Decimal.Zero
        For ndx As Integer = 0 To art_za_ispis.Rows.Count - 1


            ' Quantity is drawn at x=0, " x " at 30, the name at 45 and the amount right-aligned.
            ' Only the last call advances yPos, so all four share one line.
            Printaj(args, Format(art_za_ispis.Rows(ndx)("kol"), "#,##0.00"), 0, False)
            Printaj(args, " x ", 30, False)
            Printaj(args, art_za_ispis.Rows(ndx)("NazivArtikla"), 45, False)
            ' The amount is printed through implicit string conversion, without the "#,##0.00"
            ' format used for the total.
            Printaj(args, art_za_ispis.Rows(ndx)("Iznos"), -1, True)

            ' The column lookup by name ignores case, so "iznos" reads the same column as "Iznos".
            ukupno_iznos += art_za_ispis.Rows(ndx)("iznos")
        Next
        Printaj(args, ">-", 0, True)
        ZamijeniFont(New Font("Arial Narrow", 14 + CInt(GetSetting(myEXEname, "Param", "FontNar1", "0")), FontStyle.Bold, GraphicsUnit.Point))
        ' The label and the total share one line because only the second call moves to a new line.
        Printaj(args, "UKUPNO :", 0, False)
        Printaj(args, Format(ukupno_iznos, "#,##0.00"), -1, True)

    End Sub

    ''' <summary>
    ''' Disposes the replaced font so that repeated size changes don't keep old fonts alive. On the
    ''' first call myFont is Nothing and nothing is disposed.
    ''' </summary>
    Private Sub ZamijeniFont(ByVal noviFont As Font)
        Dim stariFont As Font = myFont
        myFont = noviFont
        If stariFont IsNot Nothing Then
            stariFont.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' pozicija 0 or above is an x coordinate, -1 right-aligns to the first paper size width and -2
    ''' centres. The texts "&gt;*", "&gt;=" and "&gt;-" are markers for full-width rules.
    ''' </summary>
    Private Sub Printaj(ByVal args As PrintPageEventArgs, ByVal mtekst As String, Optional ByVal pozicija As Integer = 0, Optional ByVal novi_red As Boolean = True)
        If mtekst = ">*" Then
            Dim brStup As Integer
            ' Counts how many characters fit across the paper by integer division; a width of 280
            ' and a star 7 wide give 40 stars.
            brStup = prnt.PrinterSettings.PaperSizes(0).Width \ args.Graphics.MeasureString("*", myFont).Width
            mtekst = ""
            For i = 1 To brStup
                mtekst = mtekst & "*"
            Next
            args.Graphics.DrawString(mtekst, myFont, Brushes.Black, 0, yPos)
        ElseIf mtekst = ">=" Then
            Dim brStup As Integer
            brStup = prnt.PrinterSettings.PaperSizes(0).Width \ args.Graphics.MeasureString("=", myFont).Width
            mtekst = ""
            For i = 1 To brStup
                mtekst = mtekst & "="
            Next
            args.Graphics.DrawString(mtekst, myFont, Brushes.Black, 0, yPos)
        ElseIf mtekst = ">-" Then
            ' The dash marker draws a line instead of text and moves down only 3 units, returning
            ' before the text-height advance below.
            args.Graphics.DrawLine(SystemPens.Highlight, 0, yPos, prnt.PrinterSettings.PaperSizes(0).Width, yPos)
            If novi_red Then
                yPos += 3
            End If
            Exit Sub
        ElseIf pozicija = -1 Then
            ' x is the paper width minus the measured text width, so the text ends at the right
            ' edge.
            args.Graphics.DrawString(mtekst, myFont, Brushes.Black, prnt.PrinterSettings.PaperSizes(0).Width - args.Graphics.MeasureString(mtekst, myFont).Width, yPos)
        ElseIf pozicija = -2 Then
            ' x is half the paper width minus half the text width.
            args.Graphics.DrawString(mtekst, myFont, Brushes.Black, (prnt.PrinterSettings.PaperSizes(0).Width / 2) - (args.Graphics.MeasureString(mtekst, myFont).Width / 2), yPos)
        Else
            args.Graphics.DrawString(mtekst, myFont, Brushes.Black, pozicija, yPos)
        End If
        ' With novi_red False the next Printaj call draws on the same line.
        If novi_red Then
            yPos += args.Graphics.MeasureString(mtekst, myFont).Height
        End If
    End Sub

#End Region
End Class
