' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6 (Printer, PrinterCollection,
' the global Printers collection) from Microsoft.VisualBasic.PowerPacks.Vs, which is not available here.
' Instead of drawing on a printer page, each document is written as readable text to a spool folder
' (environment variable SMARTPOS_SPOOL, default <temp>/SmartPOS-spool): one file per document, named
' <printer name>_<sequence>.txt, holding every Print/Write/CurrentX/CurrentY/Font/picture/line call in
' order, page breaks and the closing EndDoc. Positions are kept in twips as the real object does.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    Public Class Printer
        Private Const DefaultRollWidth As Single = 4535.0! ' 80 mm paper, in twips

        Private ReadOnly _deviceName As String
        Private ReadOnly _width As Single
        Private ReadOnly _scaleWidth As Single
        Private ReadOnly _height As Single
        Private ReadOnly _twipsPerPixelX As Single = 15.0!
        Private ReadOnly _twipsPerPixelY As Single = 15.0!
        Private _font As New Font("Arial", 10.0!)
        Private _currentX As Single
        Private _currentY As Single
        Private _page As Integer = 1
        Private _writer As StreamWriter
        Private ReadOnly _pending As New List(Of String)

        ''' <summary>The system's default printer.</summary>
        Public Sub New()
            Me.New(DefaultPrinterName())
        End Sub

        Friend Sub New(deviceName As String)
            _deviceName = deviceName
            _width = DefaultRollWidth
            _scaleWidth = DefaultRollWidth
            _height = DefaultRollWidth * 4
            ' A name that is not among the installed printers (such as a SMARTPOS_PRINTERS entry)
            ' keeps fixed roll-paper values here: Width and ScaleWidth are 4535 twips, Height is
            ' 18140 twips and both TwipsPerPixel values are 15. The real Printer takes these from
            ' the device.
            If IsInstalled(deviceName) Then
                Try
                    Dim ps As New PrinterSettings() With {.PrinterName = deviceName}
                    Dim pg = ps.DefaultPageSettings
                    If pg.PaperSize IsNot Nothing AndAlso pg.PaperSize.Width > 0 Then
                        _width = pg.PaperSize.Width * 14.4!
                        _height = pg.PaperSize.Height * 14.4!
                        _scaleWidth = If(pg.PrintableArea.Width > 0, pg.PrintableArea.Width * 14.4!, _width)
                    End If
                    If pg.PrinterResolution IsNot Nothing AndAlso pg.PrinterResolution.X > 0 AndAlso pg.PrinterResolution.Y > 0 Then
                        _twipsPerPixelX = 1440.0! / pg.PrinterResolution.X
                        _twipsPerPixelY = 1440.0! / pg.PrinterResolution.Y
                    End If
                Catch ex As Exception
                    ' Keep the roll-paper defaults when the printing system can't be asked.
                End Try
            End If
        End Sub

        Friend Shared Function DefaultPrinterName() As String
            Dim name As String = ""
            Try
                name = New PrinterSettings().PrinterName
            Catch ex As Exception
                name = ""
            End Try
            If String.IsNullOrEmpty(name) Then
                Dim extra = ExtraPrinterNames()
                name = If(extra.Count > 0, extra(0), "Default Printer")
            End If
            Return name
        End Function

        ''' <summary>Printer names given in SMARTPOS_PRINTERS (separated by ';'), treated as installed.</summary>
        Friend Shared Function ExtraPrinterNames() As List(Of String)
            Dim l As New List(Of String)
            Dim v = Environment.GetEnvironmentVariable("SMARTPOS_PRINTERS")
            If Not String.IsNullOrEmpty(v) Then
                For Each n In v.Split(";"c)
                    If n.Trim() <> "" AndAlso Not l.Contains(n.Trim()) Then l.Add(n.Trim())
                Next
            End If
            Return l
        End Function

        Private Shared Function IsInstalled(name As String) As Boolean
            Try
                For Each n As String In PrinterSettings.InstalledPrinters
                    If n = name Then Return True
                Next
            Catch ex As Exception
            End Try
            Return False
        End Function

        Public ReadOnly Property DeviceName As String
            Get
                Return _deviceName
            End Get
        End Property

        Public ReadOnly Property Width As Integer
            Get
                Return CInt(_width)
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return CInt(_height)
            End Get
        End Property

        Public ReadOnly Property ScaleWidth As Single
            Get
                Return _scaleWidth
            End Get
        End Property

        Public ReadOnly Property TwipsPerPixelX As Single
            Get
                Return _twipsPerPixelX
            End Get
        End Property

        Public ReadOnly Property TwipsPerPixelY As Single
            Get
                Return _twipsPerPixelY
            End Get
        End Property

        Public ReadOnly Property Page As Integer
            Get
                Return _page
            End Get
        End Property

        Public Property CurrentX As Single
            Get
                Return _currentX
            End Get
            Set(value As Single)
                _currentX = value
                Record("X " & Num(value))
            End Set
        End Property

        Public Property CurrentY As Single
            Get
                Return _currentY
            End Get
            Set(value As Single)
                _currentY = value
                Record("Y " & Num(value))
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                If value Is Nothing Then Return
                _font = value
                RecordFont()
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return _font.SizeInPoints
            End Get
            Set(value As Single)
                _font = New Font(FontName(), value, _font.Style)
                RecordFont()
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return _font.Bold
            End Get
            Set(value As Boolean)
                Dim st = If(value, _font.Style Or FontStyle.Bold, _font.Style And Not FontStyle.Bold)
                _font = New Font(FontName(), _font.SizeInPoints, st)
                RecordFont()
            End Set
        End Property

        ''' <summary>Prints the text and moves to the start of the next line.</summary>
        Public Sub Print(ParamArray args() As Object)
            Dim s = Joined(args)
            Output("PRINT " & Escape(s))
            _currentY += TextHeight(s)
            _currentX = 0
        End Sub

        ''' <summary>Prints the text and stays on the line, after it.</summary>
        Public Sub Write(ParamArray args() As Object)
            Dim s = Joined(args)
            Output("WRITE " & Escape(s))
            Dim lines = s.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
            If lines.Length > 1 Then
                _currentY += TextHeight(String.Join(vbLf, lines, 0, lines.Length - 1))
                _currentX = TextWidth(lines(lines.Length - 1))
            Else
                _currentX += TextWidth(s)
            End If
        End Sub

        Public Function TextWidth(text As String) As Single
            If String.IsNullOrEmpty(text) Then Return 0
            Dim widest As Single = 0
            For Each part In text.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
                widest = Math.Max(widest, MeasureLine(part))
            Next
            Return widest
        End Function

        Public Function TextHeight(text As String) As Single
            Dim lineCount = 1
            If Not String.IsNullOrEmpty(text) Then lineCount = text.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None).Length
            Dim h As Single
            Try
                h = _font.GetHeight(1440.0!)
            Catch ex As Exception
                h = _font.SizeInPoints * 20.0! * 1.15!
            End Try
            Return h * lineCount
        End Function

        Private Function MeasureLine(part As String) As Single
            If part = "" Then Return 0
            Try
                Using bmp As New Bitmap(1, 1)
                    Using g = Graphics.FromImage(bmp)
                        g.PageUnit = GraphicsUnit.Point
                        Return g.MeasureString(part, _font, New PointF(0, 0), StringFormat.GenericTypographic).Width * 20.0!
                    End Using
                End Using
            Catch ex As Exception
                Return part.Length * _font.SizeInPoints * 20.0! * 0.5!
            End Try
        End Function

        ''' <summary>
        ''' Only the destination is logged. The source-region arguments x2, y2, width2 and height2
        ''' are ignored, whereas the real PaintPicture uses them to draw just that part of the
        ''' picture.
        ''' </summary>
        Public Sub PaintPicture(picture As Image, x1 As Single, y1 As Single, Optional width1 As Object = Nothing, Optional height1 As Object = Nothing, Optional x2 As Object = Nothing, Optional y2 As Object = Nothing, Optional width2 As Object = Nothing, Optional height2 As Object = Nothing)
            If picture Is Nothing Then Throw New ArgumentNullException(NameOf(picture))
            Dim w As Single = If(width1 Is Nothing, picture.Width * _twipsPerPixelX, CSng(width1))
            Dim h As Single = If(height1 Is Nothing, picture.Height * _twipsPerPixelY, CSng(height1))
            Output("PICTURE " & picture.Width & "x" & picture.Height & " px at " & Num(x1) & "," & Num(y1) & " size " & Num(w) & "x" & Num(h))
        End Sub

        ''' <summary>Draws a line from the current position to (x2, y2) and moves there.</summary>
        Public Sub Line(x2 As Single, y2 As Single)
            Line(_currentX, _currentY, x2, y2)
        End Sub

        ''' <summary>
        ''' The color and fill arguments are ignored, and box only changes the logged keyword. The
        ''' real Line draws in the given color and can fill the box.
        ''' </summary>
        Public Sub Line(x1 As Single, y1 As Single, x2 As Single, y2 As Single, Optional color As Integer = -1, Optional box As Boolean = False, Optional fill As Boolean = False)
            Output(If(box, "BOX ", "LINE ") & Num(x1) & "," & Num(y1) & " - " & Num(x2) & "," & Num(y2))
            _currentX = x2
            _currentY = y2
        End Sub

        Public Sub NewPage()
            Output("NEWPAGE")
            _page += 1
            _currentX = 0
            _currentY = 0
        End Sub

        ''' <summary>Ends the document: closes its spool file. Nothing is written when nothing was printed.</summary>
        Public Sub EndDoc()
            If _writer IsNot Nothing Then
                _writer.WriteLine("ENDDOC")
                _writer.Dispose()
                _writer = Nothing
            End If
            _pending.Clear()
            _page = 1
            _currentX = 0
            _currentY = 0
        End Sub

        ''' <summary>Abandons the document.</summary>
        Public Sub KillDoc()
            ' An abandoned document stays in the spool folder, ending with a KILLDOC line. The
            ' real KillDoc cancels the print job so nothing reaches the printer.
            If _writer IsNot Nothing Then
                _writer.WriteLine("KILLDOC")
                _writer.Dispose()
                _writer = Nothing
            End If
            _pending.Clear()
            _page = 1
            _currentX = 0
            _currentY = 0
        End Sub

        ''' <summary>The font name as the program asked for it (the system may draw it with a substitute).</summary>
        Private Function FontName() As String
            Return If(String.IsNullOrEmpty(_font.OriginalFontName), _font.Name, _font.OriginalFontName)
        End Function

        Private Sub RecordFont()
            Record("FONT " & FontName() & " " & Num(_font.SizeInPoints) & If(_font.Bold, " Bold", "") & If(_font.Italic, " Italic", "") & If(_font.Underline, " Underline", ""))
        End Sub

        ''' <summary>A state change: kept until something is printed, so a document holds only what leads to output.</summary>
        Private Sub Record(entry As String)
            If _writer IsNot Nothing Then
                _writer.WriteLine(entry)
            Else
                _pending.Add(entry)
            End If
        End Sub

        Private Sub Output(entry As String)
            If _writer Is Nothing Then
                _writer = OpenSpoolFile()
                _writer.WriteLine("DOCUMENT printer=""" & _deviceName & """ started=" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                For Each p In _pending
                    _writer.WriteLine(p)
                Next
                _pending.Clear()
            End If
            _writer.WriteLine(entry)
        End Sub

        Private Function OpenSpoolFile() As StreamWriter
            Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
            Directory.CreateDirectory(folder)
            Dim safe As New StringBuilder()
            For Each c In _deviceName
                safe.Append(If(Char.IsLetterOrDigit(c) OrElse c = "-"c OrElse c = "."c, c, "_"c))
            Next
            Dim n = Directory.GetFiles(folder, safe.ToString() & "_*.txt").Length + 1
            Do
                Dim file = Path.Combine(folder, safe.ToString() & "_" & n.ToString("D4") & ".txt")
                Try
                    Dim fs As New FileStream(file, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
                    Return New StreamWriter(fs, New UTF8Encoding(False)) With {.AutoFlush = True}
                Catch ex As IOException When IO.File.Exists(file)
                    n += 1
                End Try
            Loop
        End Function

        Private Shared Function Joined(args() As Object) As String
            If args Is Nothing Then Return ""
            Dim sb As New StringBuilder()
            For Each a In args
                If a IsNot Nothing Then sb.Append(a.ToString())
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Keeps one call on one line: line breaks show as \r \n, other control characters as \xNN.</summary>
        Private Shared Function Escape(s As String) As String
            Dim sb As New StringBuilder()
            For Each c In s
                Select Case c
                    Case ControlChars.Cr : sb.Append("\r")
                    Case ControlChars.Lf : sb.Append("\n")
                    Case Else
                        If Char.IsControl(c) Then sb.Append("\x" & AscW(c).ToString("X2")) Else sb.Append(c)
                End Select
            Next
            Return sb.ToString()
        End Function

        Private Shared Function Num(v As Single) As String
            Return v.ToString("0.##", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>The printers of this machine (plus the default and the SMARTPOS_PRINTERS names).</summary>
    Public Class PrinterCollection
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Printer)

        Public Sub New()
            Dim names As New List(Of String)
            Try
                For Each n As String In PrinterSettings.InstalledPrinters
                    If Not names.Contains(n) Then names.Add(n)
                Next
            Catch ex As Exception
            End Try
            For Each n In Printer.ExtraPrinterNames()
                If Not names.Contains(n) Then names.Add(n)
            Next
            Dim d = Printer.DefaultPrinterName()
            If Not names.Contains(d) Then names.Add(d)
            For Each n In names
                _list.Add(New Printer(n))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Printer
            Get
                Return _list(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    <HideModuleName()>
    Public Module GlobalModule
        Public ReadOnly Property Printers As PrinterCollection
            Get
                Return New PrinterCollection()
            End Get
        End Property
    End Module

End Namespace
