' Stand-in for the Crystal Reports runtime: CrystalDecisions.Shared and CrystalDecisions.ReportSource
' (parameter field interface, export options, cached-report interface), which are not available here.
Imports System.IO
Imports System.Text

Namespace CrystalDecisions.Shared

    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
        EditableRTF = 12
        Xml = 13
        RPTR = 14
        ExcelWorkbook = 15
    End Enum

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
        ExchangeFolder = 2
        MicrosoftMail = 3
    End Enum

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType
        Public Property ExportDestinationType As ExportDestinationType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object

        Public Shared Function CreateDiskFileDestinationOptions() As DiskFileDestinationOptions
            Return New DiskFileDestinationOptions()
        End Function
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(request As CrystalDecisions.Shared.RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace

Namespace CrystalDecisions

    ''' <summary>Writes documents to the spool folder (SMARTPOS_SPOOL, default &lt;temp&gt;/SmartPOS-spool).</summary>
    Friend Module Spool
        Public Function DefaultPrinterName() As String
            Dim name As String = ""
            Try
                name = New Drawing.Printing.PrinterSettings().PrinterName
            Catch ex As Exception
                name = ""
            End Try
            Return If(String.IsNullOrEmpty(name), "Default Printer", name)
        End Function

        Public Function WriteDocument(printerName As String, text As String) As String
            Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
            Directory.CreateDirectory(folder)
            Dim safe As New StringBuilder()
            For Each c In printerName
                safe.Append(If(Char.IsLetterOrDigit(c) OrElse c = "-"c OrElse c = "."c, c, "_"c))
            Next
            Dim n = Directory.GetFiles(folder, safe.ToString() & "_*.txt").Length + 1
            Do
                Dim target = Path.Combine(folder, safe.ToString() & "_" & n.ToString("D4") & ".txt")
                Try
                    Using fs As New FileStream(target, FileMode.CreateNew, FileAccess.Write, FileShare.Read)
                        Dim bytes = New UTF8Encoding(False).GetBytes(text)
                        fs.Write(bytes, 0, bytes.Length)
                    End Using
                    Return target
                Catch ex As IOException When File.Exists(target)
                    n += 1
                End Try
            Loop
        End Function

        ''' <summary>The rows of a data source as text: a header line of column names, then one line per row.</summary>
        Public Sub AppendData(sb As StringBuilder, source As Object, indent As String)
            If source Is Nothing Then Return
            If TypeOf source Is DataSet Then
                For Each t As DataTable In CType(source, DataSet).Tables
                    AppendData(sb, t, indent)
                Next
            ElseIf TypeOf source Is DataTable Then
                AppendData(sb, CType(source, DataTable).DefaultView, indent)
            ElseIf TypeOf source Is DataView Then
                Dim v = CType(source, DataView)
                sb.AppendLine(indent & "DATA " & v.Table.TableName & " (" & v.Count & " rows)")
                Dim cols As New List(Of String)
                For Each c As DataColumn In v.Table.Columns
                    cols.Add(c.ColumnName)
                Next
                sb.AppendLine(indent & String.Join(" | ", cols))
                For Each r As DataRowView In v
                    Dim vals As New List(Of String)
                    For Each c As DataColumn In v.Table.Columns
                        vals.Add(If(IsDBNull(r(c.ColumnName)), "", Convert.ToString(r(c.ColumnName))))
                    Next
                    sb.AppendLine(indent & String.Join(" | ", vals))
                Next
            ElseIf TypeOf source Is IEnumerable AndAlso Not TypeOf source Is String Then
                sb.AppendLine(indent & "DATA " & source.GetType().Name)
                For Each item In CType(source, IEnumerable)
                    sb.AppendLine(indent & Convert.ToString(item))
                Next
            Else
                sb.AppendLine(indent & "DATA " & Convert.ToString(source))
            End If
        End Sub
    End Module

End Namespace
