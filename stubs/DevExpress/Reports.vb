' Stand-in for DevExpress XtraReports (DevExpress.XtraReports.UI: XtraReport, bands, XRLabel, XRLine,
' XRPageInfo, XRPictureBox, XRSubreport, bindings, summaries; DevExpress.XtraPrinting.Preview.DocumentViewer),
' which is not available here. A report keeps the layout its designer code builds and the data it is
' given, and renders itself as text: bands in print order, each band's controls line by line, the detail
' band once per data row with bound fields taken from that row, summaries computed over the rows.
' CreateDocument builds that text; ExportToPdf writes it to the file asked for; Print writes it to the
' spool folder (SMARTPOS_SPOOL); ShowPreview/ShowPreviewDialog and DocumentViewer show it.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports

    Public Enum ScriptLanguage
        CSharp = 0
        VisualBasic = 1
        JScript = 2
    End Enum

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Enum SummaryRunning
        None = 0
        Group = 1
        Page = 2
        Report = 3
    End Enum

    Public Enum SummaryFunc
        Sum = 0
        Avg = 1
        Count = 2
        Min = 3
        Max = 4
    End Enum

    Public Class StylePriority
        Public Property UseFont As Boolean = True
        Public Property UseTextAlignment As Boolean = True
        Public Property UseBackColor As Boolean = True
        Public Property UseForeColor As Boolean = True
        Public Property UseBorders As Boolean = True
        Public Property UseBorderWidth As Boolean = True
        Public Property UseBorderDashStyle As Boolean = True
        Public Property UseBorderColor As Boolean = True
        Public Property UsePadding As Boolean = True
    End Class

    Public Class XRBinding
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String)
            Me.New(propertyName, dataSource, dataMember, "")
        End Sub

        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.PropertyName = propertyName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
            Me.FormatString = formatString
        End Sub

        Public Property PropertyName As String
        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property FormatString As String
    End Class

    Public Class XRBindingCollection
        Inherits List(Of XRBinding)

        Public Overloads Sub AddRange(bindings As XRBinding())
            MyBase.AddRange(bindings)
        End Sub

        Default Public Overloads ReadOnly Property Item(propertyName As String) As XRBinding
            Get
                For Each b In Me
                    If String.Equals(b.PropertyName, propertyName, StringComparison.OrdinalIgnoreCase) Then Return b
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class XRSummary
        Public Property FormatString As String = ""
        Public Property IgnoreNullValues As Boolean
        Public Property Running As SummaryRunning = SummaryRunning.None
        Public Property Func As SummaryFunc = SummaryFunc.Sum
    End Class

    Public Class ParameterBinding
        Public Sub New()
        End Sub

        Public Sub New(parameterName As String, dataSource As Object, dataMember As String)
            Me.ParameterName = parameterName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
        End Sub

        Public Property ParameterName As String
        Public Property DataSource As Object
        Public Property DataMember As String
    End Class

    Public Class ParameterBindingCollection
        Inherits List(Of ParameterBinding)
    End Class

    Public Class XRControlCollection
        Implements IEnumerable(Of XRControl)

        Private ReadOnly _owner As XRControl
        Private ReadOnly _list As New List(Of XRControl)

        Friend Sub New(owner As XRControl)
            _owner = owner
        End Sub

        Public Sub Add(control As XRControl)
            If control Is Nothing OrElse _list.Contains(control) Then Return
            If control.Parent IsNot Nothing Then control.Parent.Controls.Remove(control)
            _list.Add(control)
            control.Parent = _owner
        End Sub

        Public Sub AddRange(controls As XRControl())
            For Each c In controls
                Add(c)
            Next
        End Sub

        Public Sub Remove(control As XRControl)
            If _list.Remove(control) Then control.Parent = Nothing
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As XRControl
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As XRControl
            Get
                For Each c In _list
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of XRControl) Implements IEnumerable(Of XRControl).GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class XRControl
        Inherits Component

        Public Sub New()
            Controls = New XRControlCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Overridable Property Text As String = ""
        Public Property Dpi As Single = 100.0!
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
        Public Property LocationFloat As PointFloat
        Public Property SizeF As SizeF
        Public Property Padding As PaddingInfo
        Public Property TextAlignment As TextAlignment = TextAlignment.TopLeft
        Public Property Borders As BorderSide = BorderSide.None
        Public Property BorderDashStyle As BorderDashStyle = BorderDashStyle.Solid
        Public Property BorderWidth As Single = 1.0!
        Public Property BorderColor As Color = Color.Black
        Public Property Visible As Boolean = True
        Public ReadOnly Property StylePriority As New StylePriority()
        Public ReadOnly Property DataBindings As New XRBindingCollection()
        Public ReadOnly Property Controls As XRControlCollection
        Public Property Parent As XRControl

        Public ReadOnly Property Report As XtraReport
            Get
                Dim c As XRControl = Me
                While c IsNot Nothing AndAlso Not TypeOf c Is XtraReport
                    c = c.Parent
                End While
                Return CType(c, XtraReport)
            End Get
        End Property

        ''' <summary>The control with this name among the children (and, if deep, their children).</summary>
        Public Overridable Function FindControl(name As String, ignoreCase As Boolean) As XRControl
            For Each c In Controls
                If String.Equals(c.Name, name, If(ignoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) Then Return c
            Next
            For Each c In Controls
                Dim f = c.FindControl(name, ignoreCase)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        ''' <summary>A disposed control leaves its band.</summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Parent IsNot Nothing Then Parent.Controls.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>The control's printed text for the given row (Nothing when it prints nothing).</summary>
        Friend Overridable Function Render(ctx As RenderContext) As String
            Dim b = DataBindings("Text")
            If b IsNot Nothing Then Return ctx.FormatValue(ctx.Field(b.DataMember), b.FormatString)
            Return Text
        End Function
    End Class

    Public Class XRLabel
        Inherits XRControl

        Public Property Summary As New XRSummary()
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean = True

        Friend Overrides Function Render(ctx As RenderContext) As String
            Dim b = DataBindings("Text")
            If b IsNot Nothing AndAlso Summary IsNot Nothing AndAlso Summary.Running <> SummaryRunning.None Then
                Dim fmt = If(String.IsNullOrEmpty(Summary.FormatString), b.FormatString, Summary.FormatString)
                Return ctx.FormatValue(ctx.Aggregate(b.DataMember, Summary), fmt)
            End If
            Return MyBase.Render(ctx)
        End Function
    End Class

    Public Class XRLine
        Inherits XRControl

        Public Property LineWidth As Integer = 1

        Friend Overrides Function Render(ctx As RenderContext) As String
            Return New String("-"c, Math.Max(3, CInt(SizeF.Width / 8.0!)))
        End Function
    End Class

    Public Enum PageInfo
        None = 0
        Number = 1
        NumberOfTotal = 2
        RomLowNumber = 3
        RomHiNumber = 4
        DateTime = 5
        UserName = 6
    End Enum

    Public Class XRPageInfo
        Inherits XRControl

        Public Property PageInfo As PageInfo = PageInfo.NumberOfTotal
        Public Property Format As String = ""

        Friend Overrides Function Render(ctx As RenderContext) As String
            Dim s As String
            Select Case PageInfo
                Case PageInfo.DateTime : s = DateTime.Now.ToString()
                Case PageInfo.UserName : s = Environment.UserName
                Case PageInfo.Number : s = ctx.Page.ToString()
                Case PageInfo.None : s = ""
                Case Else : s = ctx.Page & " / " & ctx.Page
            End Select
            If Not String.IsNullOrEmpty(Format) Then s = String.Format(Format, s)
            Return s
        End Function
    End Class

    Public Class XRPictureBox
        Inherits XRControl

        Public Property Image As Image
        Public Property ImageUrl As String = ""

        Friend Overrides Function Render(ctx As RenderContext) As String
            If Image Is Nothing Then Return Nothing
            Return "[picture " & Image.Width & "x" & Image.Height & "]"
        End Function
    End Class

    Public Class XRSubreport
        Inherits XRControl

        Public Property ReportSource As XtraReport
        Public ReadOnly Property ParameterBindings As New ParameterBindingCollection()

        Friend Overrides Function Render(ctx As RenderContext) As String
            If ReportSource Is Nothing Then Return Nothing
            Return ReportSource.BuildText().TrimEnd()
        End Function
    End Class

    Public MustInherit Class Band
        Inherits XRControl

        Public Property HeightF As Single
    End Class

    Public Class TopMarginBand
        Inherits Band
    End Class

    Public Class BottomMarginBand
        Inherits Band
    End Class

    Public Class ReportHeaderBand
        Inherits Band
    End Class

    Public Class ReportFooterBand
        Inherits Band
    End Class

    Public Class PageHeaderBand
        Inherits Band
    End Class

    Public Class PageFooterBand
        Inherits Band
    End Class

    Public Class GroupHeaderBand
        Inherits Band
    End Class

    Public Class GroupFooterBand
        Inherits Band
    End Class

    Public Class DetailBand
        Inherits Band
    End Class

    Public Class BandCollection
        Implements IEnumerable(Of Band)

        Private ReadOnly _owner As XtraReport

        Friend Sub New(owner As XtraReport)
            _owner = owner
        End Sub

        Public Sub Add(band As Band)
            _owner.Controls.Add(band)
        End Sub

        Public Sub AddRange(bands As Band())
            For Each b In bands
                Add(b)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.Controls.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Band) Implements IEnumerable(Of Band).GetEnumerator
            Return _owner.Controls.OfType(Of Band)().ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ComponentStorageCollection
        Inherits List(Of IComponent)

        Public Overloads Sub AddRange(components As IComponent())
            MyBase.AddRange(components)
        End Sub
    End Class

    ''' <summary>The data rows a report prints and the row being printed.</summary>
    Friend Class RenderContext
        Public Rows As New List(Of Object)
        Public Current As Object
        Public Page As Integer = 1

        Public Sub New(dataSource As Object, dataMember As String)
            Dim src = dataSource
            If TypeOf src Is DataSet Then
                Dim ds = CType(src, DataSet)
                If Not String.IsNullOrEmpty(dataMember) AndAlso ds.Tables.Contains(dataMember) Then
                    src = ds.Tables(dataMember)
                ElseIf ds.Tables.Count > 0 Then
                    src = ds.Tables(0)
                End If
            End If
            If TypeOf src Is DataTable Then src = CType(src, DataTable).DefaultView
            If TypeOf src Is IEnumerable AndAlso Not TypeOf src Is String Then
                For Each r In CType(src, IEnumerable)
                    Rows.Add(r)
                Next
            End If
            If Rows.Count > 0 Then Current = Rows(0)
        End Sub

        ''' <summary>A field of a row; "Query.RB" is looked up as given, then as "RB".</summary>
        Public Function Field(member As String, Optional row As Object = Nothing) As Object
            If row Is Nothing Then row = Current
            If row Is Nothing OrElse String.IsNullOrEmpty(member) Then Return Nothing
            Dim names As New List(Of String) From {member}
            If member.Contains(".") Then names.Add(member.Substring(member.LastIndexOf("."c) + 1))
            For Each n In names
                If TypeOf row Is DataRowView Then
                    Dim rv = CType(row, DataRowView)
                    If rv.Row.Table.Columns.Contains(n) Then Return rv(n)
                ElseIf TypeOf row Is DataRow Then
                    Dim dr = CType(row, DataRow)
                    If dr.Table.Columns.Contains(n) Then Return dr(n)
                Else
                    Dim p = row.GetType().GetProperty(n, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If p IsNot Nothing Then Return p.GetValue(row, Nothing)
                End If
            Next
            Return Nothing
        End Function

        Public Function Aggregate(member As String, s As XRSummary) As Object
            Dim values As New List(Of Object)
            For Each r In Rows
                Dim v = Field(member, r)
                If v Is Nothing OrElse IsDBNull(v) Then
                    If s.IgnoreNullValues Then Continue For
                    v = 0
                End If
                values.Add(v)
            Next
            If s.Func = SummaryFunc.Count Then Return values.Count
            Dim nums As New List(Of Decimal)
            For Each v In values
                Dim d As Decimal
                If Decimal.TryParse(Convert.ToString(v, Globalization.CultureInfo.CurrentCulture), d) Then nums.Add(d)
            Next
            If nums.Count = 0 Then Return If(s.Func = SummaryFunc.Sum, CObj(0D), Nothing)
            Select Case s.Func
                Case SummaryFunc.Avg : Return nums.Average()
                Case SummaryFunc.Min : Return nums.Min()
                Case SummaryFunc.Max : Return nums.Max()
                Case Else : Return nums.Sum()
            End Select
        End Function

        Public Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If Not String.IsNullOrEmpty(fmt) Then
                Try
                    Return String.Format(fmt, v)
                Catch ex As FormatException
                End Try
            End If
            Return Convert.ToString(v)
        End Function
    End Class

    Public Class XtraReport
        Inherits Band
        Implements ISupportInitialize

        Private _document As String

        Public Sub New()
            Bands = New BandCollection(Me)
        End Sub

        Public ReadOnly Property Bands As BandCollection
        Public ReadOnly Property ComponentStorage As New ComponentStorageCollection()
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        Public Property Margins As New Global.System.Drawing.Printing.Margins(100, 100, 100, 100)
        Public Property ScriptLanguage As DevExpress.XtraReports.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.CSharp
        Public Property Version As String = ""
        Public Property DisplayName As String = ""
        Public ReadOnly Property Watermark As New DevExpress.XtraPrinting.Drawing.Watermark()
        Public ReadOnly Property ExportOptions As New DevExpress.XtraPrinting.ExportOptions()

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Builds the document from the layout and data as they are now.</summary>
        Public Sub CreateDocument()
            _document = BuildText()
        End Sub

        ''' <summary>The document text (built on first use).</summary>
        Public Function GetDocumentText() As String
            If _document Is Nothing Then CreateDocument()
            Return _document
        End Function

        Public Sub ExportToPdf(path As String)
            ExportToPdf(path, ExportOptions.Pdf)
        End Sub

        Public Sub ExportToPdf(path As String, options As PdfExportOptions)
            IO.File.WriteAllText(path, GetDocumentText(), New UTF8Encoding(False))
        End Sub

        Public Sub Print()
            Print("")
        End Sub

        Public Sub Print(printerName As String)
            Spool.WriteDocument(If(String.IsNullOrEmpty(printerName), Spool.DefaultPrinterName(), printerName), GetDocumentText())
        End Sub

        Public Sub ShowPreview()
            PreviewForm().Show()
        End Sub

        Public Sub ShowPreviewDialog()
            Using f = PreviewForm()
                f.ShowDialog()
            End Using
        End Sub

        Private Function PreviewForm() As Form
            Dim f As New Form() With {.Text = If(DisplayName <> "", DisplayName, Name), .Size = New Size(800, 600), .StartPosition = FormStartPosition.CenterScreen}
            Dim v As New DevExpress.XtraPrinting.Preview.DocumentViewer() With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            v.DocumentSource = Me
            Return f
        End Function

        Friend Function BuildText() As String
            Dim ctx As New RenderContext(DataSource, DataMember)
            Dim sb As New StringBuilder()
            sb.AppendLine("REPORT " & Name)
            If Watermark.Text <> "" Then sb.AppendLine("WATERMARK " & Watermark.Text)
            Dim order As Type() = {GetType(TopMarginBand), GetType(ReportHeaderBand), GetType(PageHeaderBand), GetType(GroupHeaderBand),
                                   GetType(DetailBand), GetType(GroupFooterBand), GetType(ReportFooterBand), GetType(PageFooterBand), GetType(BottomMarginBand)}
            For Each t In order
                For Each b In Bands.Where(Function(x) x.GetType() Is t)
                    If t Is GetType(DetailBand) Then
                        For Each r In ctx.Rows
                            ctx.Current = r
                            AppendBand(sb, b, ctx)
                        Next
                        If ctx.Rows.Count > 0 Then ctx.Current = ctx.Rows(ctx.Rows.Count - 1)
                    Else
                        AppendBand(sb, b, ctx)
                    End If
                Next
            Next
            Return sb.ToString()
        End Function

        ''' <summary>A band's controls, top to bottom; controls on the same row share a line.</summary>
        Private Shared Sub AppendBand(sb As StringBuilder, band As Band, ctx As RenderContext)
            Dim items = band.Controls.Where(Function(c) c.Visible).OrderBy(Function(c) c.LocationFloat.Y).ThenBy(Function(c) c.LocationFloat.X).ToList()
            Dim line As New List(Of XRControl)
            Dim top As Single = 0, height As Single = 0
            For Each c In items
                If line.Count > 0 AndAlso c.LocationFloat.Y >= top + Math.Max(1.0!, height / 2) Then
                    WriteLine(sb, line, ctx)
                    line.Clear()
                End If
                If line.Count = 0 Then top = c.LocationFloat.Y : height = c.SizeF.Height
                line.Add(c)
            Next
            If line.Count > 0 Then WriteLine(sb, line, ctx)
        End Sub

        Private Shared Sub WriteLine(sb As StringBuilder, line As List(Of XRControl), ctx As RenderContext)
            Dim parts As New List(Of String)
            For Each c In line.OrderBy(Function(x) x.LocationFloat.X)
                Dim s = c.Render(ctx)
                If s IsNot Nothing Then parts.Add(s)
            Next
            If parts.Count > 0 Then sb.AppendLine(String.Join("  ", parts))
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.Preview

    ''' <summary>Shows the text of the report given as DocumentSource.</summary>
    Public Class DocumentViewer
        Inherits UserControl

        Private ReadOnly _text As New TextBox()
        Private _source As Object

        Public Sub New()
            _text.Multiline = True
            _text.ReadOnly = True
            _text.ScrollBars = ScrollBars.Both
            _text.WordWrap = False
            _text.Font = New Font(FontFamily.GenericMonospace, 9.0!)
            _text.BackColor = Color.White
            _text.Dock = DockStyle.Fill
            Controls.Add(_text)
        End Sub

        Public Property DocumentSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                Dim r = TryCast(value, DevExpress.XtraReports.UI.XtraReport)
                _text.Text = If(r IsNot Nothing, r.GetDocumentText().Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), Convert.ToString(value))
            End Set
        End Property

        Public Property IsMetric As Boolean = True

        Public Sub Print()
            Dim r = TryCast(_source, DevExpress.XtraReports.UI.XtraReport)
            If r IsNot Nothing Then r.Print()
        End Sub
    End Class

End Namespace
