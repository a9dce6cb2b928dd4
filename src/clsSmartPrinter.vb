' Prints a fixed-layout slip on a chosen printer with no dialog. prt stores the text in
' TextZaIspis and then prints the same document three times. Each print raises PrintPageHandler,
' which draws header lines, a heading with a date and the stored text below them. TextZaIspis is
' the only state the two methods share, so it has to be set before Print is called.
Imports System.Drawing.Printing
Imports System.Drawing

Public Class clsSmartPrinter
    ''' <summary>
    ''' Written by prt on every call and read by PrintPageHandler while the page is drawn, so it
    ''' holds the text of the last call.
    ''' </summary>
    Friend TextZaIspis As String

    Public Sub prt(ByVal PrinterName As String, tekst_ispisa As String)
        Try

            TextZaIspis = tekst_ispisa

            Dim pd As New PrintDocument()
            ' StandardPrintController sends pages straight to the printer without a progress or
            ' preview window.
            Dim spcPreview As New StandardPrintController()
            ' To print silently directly from the printer (without the print dialog)
            Using pd
                pd.PrinterSettings.PrinterName = PrinterName
                ' Printer name goes here. Leave empty for default printer.
                pd.PrintController = spcPreview
                AddHandler pd.PrintPage, AddressOf PrintPageHandler
                ' Three passes make three separate print jobs, and each job has one page because
                ' the handler never sets HasMorePages.
                For i As Integer = 1 To 3
                    pd.Print()
                Next
                RemoveHandler pd.PrintPage, AddressOf PrintPageHandler
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PrintPageHandler(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        ' top_line is the running vertical position; after each line of text it grows by that
        ' text's measured height, so the next line starts below it.
        Dim top_line As Single = 10
        Dim font1 As New Font("Arial Narrow", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim font2 As New Font("Arial Narrow", 10, FontStyle.Regular, GraphicsUnit.Point)

        args.Graphics.DrawString("AAA", font1, Brushes.Black, 0, top_line)
        args.Graphics.DrawString("BBB", font2, Brushes.Black, 100, top_line)
        top_line += args.Graphics.MeasureString(Hea2.ToString(), font2).Height
        args.Graphics.DrawString(Hea3, font2, Brushes.Black, 0, top_line)
        top_line += args.Graphics.MeasureString(Hea3.ToString(), font2).Height
        args.Graphics.DrawString(Hea4, font2, Brushes.Black, 0, top_line)
        top_line += args.Graphics.MeasureString(Hea4.ToString(), font2).Height
        args.Graphics.DrawString(Hea5, font2, Brushes.Black, 0, top_line)
        top_line += args.Graphics.MeasureString(Hea5.ToString(), font2).Height
        top_line += 10
        Dim tmp_pen As New Pen(Color.Black, 3)
        args.Graphics.DrawLine(tmp_pen, New Point(0, CInt(top_line)), New Point(500, CInt(top_line)))

        Dim tmp_font As New Font("Arial Narrow", 20, FontStyle.Bold, GraphicsUnit.Point)
        args.Graphics.DrawString("K O N Z U M A C I J A", tmp_font, Brushes.Black, 0, top_line)
        top_line += args.Graphics.MeasureString("K O N Z U M A C I J A", tmp_font).Height

        Dim tmp_str2 As String = "DATUM: " & Format(DatumZBO(), "dd.MM.yyyy")
        tmp_font.Dispose()
        tmp_font = New Font("Arial Narrow", 20, FontStyle.Bold, GraphicsUnit.Point)
        args.Graphics.DrawString(tmp_str2, tmp_font, Brushes.Black, 0, top_line)
        top_line += args.Graphics.MeasureString(tmp_str2, tmp_font).Height
        args.Graphics.DrawLine(tmp_pen, New Point(0, CInt(top_line)), New Point(500, CInt(top_line)))
        top_line += 10

        tmp_font.Dispose()
        tmp_font = New Font("Arial Narrow", 10, FontStyle.Bold, GraphicsUnit.Point)
        ' The 290 by 1000 rectangle wraps the text at a width of 290 and clips anything below its
        ' bottom edge.
        args.Graphics.DrawString(TextZaIspis, tmp_font, Brushes.Black, New RectangleF(0, top_line, 290, 1000))
        top_line += args.Graphics.MeasureString(Left(TextZaIspis, 1), tmp_font).Height

        ' The fonts and pen are created again for every page, so they are disposed before the
        ' handler returns.
        tmp_font.Dispose()
        tmp_pen.Dispose()
        font2.Dispose()
        font1.Dispose()

    End Sub

End Class
