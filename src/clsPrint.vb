Imports System.Drawing.Printing
Imports System

''' <summary>
''' Prints strText over as many pages as needed. q keeps the start position between OnPrintPage
''' calls, so one instance handles one print job at a time.
''' </summary>
Public Class clsPrint : Inherits PrintDocument
    ' Font being used to print text
    Private fntPrintFont As Font
    ' String of text to print.
    Private strText As String
    ' Alignment of the text.
    Private myAlignment As Integer
    ' Define properties.
    Public Property Text() As String
        Get
            Return strText
        End Get
        Set(ByVal Value As String)
            strText = Value
        End Set
    End Property

    Public Property mAlignment() As Integer
        Get
            Return myAlignment
        End Get
        Set(ByVal Value As Integer)
            myAlignment = Value
        End Set
    End Property

    ''' <summary>
    ''' Text must not be Nothing, because OnPrintPage reads its Length.
    ''' </summary>
    Public Sub New(ByVal Text As String)
        ' Store text to print.
        strText = (Text)
    End Sub

    Protected Overrides Sub OnBeginPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnBeginPrint(ev)
        ' get the printer name
        PrinterSettings.PrinterName = GetSetting(myEXEname, "Param", "POSPrinter", "")
        ' Initialize the Font object if not passed in settings.
        If (fntPrintFont Is Nothing) Then
            fntPrintFont = New Font("Times New Roman", 12)
        End If
    End Sub
    ' Font used to trim the text.
    Public Property Font() As Font
        Get
            Return fntPrintFont
        End Get
        Set(ByVal Value As Font)
            fntPrintFont = Value
        End Set
    End Property
    ' q defines the Mid position for the text output 
    Private q As Integer

    Protected Overrides Sub OnPrintPage(ByVal ev As _
    System.Drawing.Printing.PrintPageEventArgs)

        Dim intLinesFilled As Integer       ' Number of lines filled.
        Dim intCharsFitted As Integer       ' Number of characters fit.
        Dim PaperTopMargin As Integer
        Dim PaperBottomMargin As Integer
        Dim PaperLeftMargin As Integer
        Dim PaperRightMargin As Integer
        Dim PaperMaxHeight As Integer
        Dim PaperMaxWidth As Integer
        Dim tmp As Integer

        MyBase.OnPrintPage(ev)

        'Get the page paper size
        Dim PaperWork As System.Drawing.Printing.PageSettings
        ' Sizes come from the printer's default page settings, not ev.PageSettings, in hundredths
        ' of an inch. Each margin of 5 is 0.05 inch, so paper 315 wide leaves 305 printable.
        PaperWork = PrinterSettings.DefaultPageSettings
        ' Get the paper sizes
        PaperTopMargin = 5
        PaperBottomMargin = 5
        PaperLeftMargin = 5
        PaperRightMargin = 5
        ' Get Height and Width to be printed
        PaperMaxHeight = PaperWork.PaperSize.Height - PaperTopMargin - PaperBottomMargin
        PaperMaxWidth = PaperWork.PaperSize.Width - PaperLeftMargin - PaperRightMargin
        PaperWork = Nothing

        ' Rotate Height and Width for Landscape mode
        If PrinterSettings.DefaultPageSettings.Landscape = True Then
            tmp = PaperMaxHeight
            PaperMaxHeight = PaperMaxWidth
            PaperMaxWidth = tmp
        End If

        ' Calculate the number of lines which will fit on a page.

        Dim intPrintLines As Integer = (PaperMaxHeight) / Font.Height

        Dim rectPrintingArea As New RectangleF(PaperLeftMargin, PaperTopMargin, PaperMaxWidth, PaperMaxHeight)

        ' Make the StringFormat for draw the string.
        Dim fmt As New StringFormat(StringFormatFlags.LineLimit)
        ' Determine the alignment.
        If (myAlignment = 0) Then
            ' Alignment 0 is left, 1 is right and 2 is centred. Any other value keeps
            ' StringFormat's default of Near.
            fmt.Alignment = StringAlignment.Near
        Else
            If (myAlignment = 1) Then
                fmt.Alignment = StringAlignment.Far
            Else
                If (myAlignment = 2) Then
                    fmt.Alignment = StringAlignment.Center
                End If
            End If
        End If

        ' Calculate the area the text will be trimmed and the number of 
        ' characters to print.

        ev.Graphics.MeasureString(Mid(strText, q + 1), Font, New SizeF(PaperMaxWidth, PaperMaxHeight), _
        fmt, intCharsFitted, intLinesFilled)

        ' Print the trimmed text.
        ev.Graphics.DrawString(Mid(strText, q + 1), Font, _
        Brushes.Black, rectPrintingArea, fmt)

        ' Increment q by the number of characters printed.
        q += intCharsFitted
        ' Print more if text left.
        If q < strText.Length Then
            ' PrintDocument calls OnPrintPage again, and q still holds where this page stopped.
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
            ' Reset so the same instance can print the text again from the start.
            q = 0
        End If
    End Sub
    ''' <summary>
    ''' Mid is 1-based and rejects a start of 0, so an Input of 0 maps to 1. Other values
    ''' pass through unchanged.
    ''' </summary>
    Public Function UpgradeZeros(ByVal Input As Integer) As Integer
        ' Test for 0.
        If Input = 0 Then
            Return 1
        End If
        ' Otherwise return Input.
        Return Input
    End Function
End Class
