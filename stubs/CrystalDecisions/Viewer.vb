' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer (the Crystal Reports viewer control,
' not available here): a control that shows the text of the report it is given (see ReportDocument.ToText).
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class CrystalReportViewer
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

        Public Property ActiveViewIndex As Integer = -1
        Public Property DisplayGroupTree As Boolean
        Public Property DisplayToolbar As Boolean = True
        Public Property ShowGroupTreeButton As Boolean
        Public Property ToolPanelView As ToolPanelViewType
        Public Property SelectionFormula As String = ""

        ''' <summary>A ReportDocument, or the path of a report file.</summary>
        Public Property ReportSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                RefreshReport()
            End Set
        End Property

        Public Sub RefreshReport()
            Dim doc = TryCast(_source, ReportDocument)
            If doc IsNot Nothing Then
                ' Shows the report as plain text, not as rendered pages like the real viewer.
                _text.Text = doc.ToText().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)
            ElseIf _source IsNot Nothing Then
                ' A report path is shown as its text here; the real viewer loads the file.
                _text.Text = Convert.ToString(_source)
            Else
                _text.Text = ""
            End If
        End Sub

        Public Sub Zoom(zoomLevel As Integer)
            ' Any positive value is taken as a percentage of the 9-point font (150 gives 13.5 pt);
            ' the real viewer reads 1 as page width and 2 as whole page.
            If zoomLevel > 0 Then _text.Font = New Font(_text.Font.FontFamily, 9.0! * zoomLevel / 100.0!)
        End Sub

        Public Sub PrintReport()
            Dim doc = TryCast(_source, ReportDocument)
            If doc IsNot Nothing Then doc.PrintToPrinter(1, False, 0, 0)
        End Sub
    End Class

End Namespace
