' Stand-in for the Crystal Reports runtime: CrystalDecisions.CrystalReports.Engine (ReportDocument,
' ReportClass, sections, report objects, parameter definitions, subreports), which is not available here.
' The .rpt layouts can't be read, so a report keeps what it is given (its name, parameter values, data
' sources, subreports and the section/object settings the code makes) and writes that out as text:
' PrintToPrinter to the spool folder (SMARTPOS_SPOOL), Export/ExportToDisk to the file asked for.
' Sections, report objects, parameter fields and subreports are created on first use by index or name.
Imports System.ComponentModel
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private ReadOnly _parameters As New List(Of KeyValuePair(Of String, Object))
        Private _dataSource As Object
        Private _fileName As String = ""
        Private _name As String

        Public Sub New()
            ReportDefinition = New ReportDefinition()
            DataDefinition = New DataDefinition(Me)
            Subreports = New Subreports()
            PrintOptions = New PrintOptions()
            ExportOptions = New ExportOptions()
        End Sub

        Friend Sub New(name As String)
            Me.New()
            _name = name
        End Sub

        Public ReadOnly Property ReportDefinition As ReportDefinition
        Public ReadOnly Property DataDefinition As DataDefinition
        Public ReadOnly Property Subreports As Subreports
        Public ReadOnly Property PrintOptions As PrintOptions
        Public ReadOnly Property ExportOptions As ExportOptions

        Public Overridable ReadOnly Property Name As String
            Get
                If Not String.IsNullOrEmpty(_name) Then Return _name
                If _fileName <> "" Then Return IO.Path.GetFileNameWithoutExtension(_fileName)
                Return Me.GetType().Name
            End Get
        End Property

        Public ReadOnly Property FileName As String
            Get
                Return _fileName
            End Get
        End Property

        ''' <summary>
        ''' Always True here, even before Load is called; the real ReportDocument reports False
        ''' until a report has been loaded.
        ''' </summary>
        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Only checks that the file exists and keeps its path. The .rpt layout, with its sections,
        ''' objects and parameters, is never read here, unlike the real Load.
        ''' </summary>
        Public Overridable Sub Load(filename As String)
            If Not IO.File.Exists(filename) Then Throw New IO.FileNotFoundException("Load report failed.", filename)
            _fileName = filename
        End Sub

        Public Overridable Sub SetDataSource(dataSet As Object)
            _dataSource = dataSet
        End Sub

        Public Sub SetParameterValue(name As String, val As Object)
            DataDefinition.ParameterFields(name).Value = val
            For i = 0 To _parameters.Count - 1
                If String.Equals(_parameters(i).Key, name, StringComparison.OrdinalIgnoreCase) Then
                    _parameters(i) = New KeyValuePair(Of String, Object)(name, val)
                    Return
                End If
            Next
            _parameters.Add(New KeyValuePair(Of String, Object)(name, val))
        End Sub

        Public Sub SetParameterValue(index As Integer, val As Object)
            SetParameterValue(DataDefinition.ParameterFields(index).Name, val)
        End Sub

        Public Sub SetParameterValue(name As String, val As Object, subreport As String)
            Subreports(subreport).SetParameterValue(name, val)
        End Sub

        ''' <summary>
        ''' Empty here, so nothing is re-read; the real Refresh refreshes the report's data.
        ''' </summary>
        Public Overridable Sub Refresh()
        End Sub

        ''' <summary>
        ''' Empty here, so the report keeps its parameters, data source and subreports; the real
        ''' Close releases the loaded report.
        ''' </summary>
        Public Overridable Sub Close()
        End Sub

        ''' <summary>Writes the report (once per copy) as one document to the spool folder of its printer.</summary>
        Public Overridable Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            ' Unlike the real method, which prints the requested pages on the printer, this stub
            ' ignores collated, startPageN and endPageN and writes the report's text to the spool
            ' folder.
            Dim printer = If(String.IsNullOrEmpty(PrintOptions.PrinterName), Spool.DefaultPrinterName(), PrintOptions.PrinterName)
            Dim sb As New StringBuilder()
            Dim copies = Math.Max(1, nCopies)
            For c = 1 To copies
                If copies > 1 Then sb.AppendLine("COPY " & c & " of " & copies)
                sb.Append(ToText())
            Next
            Spool.WriteDocument(printer, sb.ToString())
        End Sub

        ''' <summary>
        ''' formatType is ignored and the file always holds UTF-8 plain text; the real export writes
        ''' the chosen format, such as PDF or Word.
        ''' </summary>
        Public Overridable Sub ExportToDisk(formatType As ExportFormatType, fileName As String)
            IO.File.WriteAllText(fileName, ToText(), New UTF8Encoding(False))
        End Sub

        Public Overridable Sub Export(options As ExportOptions)
            Dim dest = TryCast(options.DestinationOptions, DiskFileDestinationOptions)
            If dest Is Nothing OrElse String.IsNullOrEmpty(dest.DiskFileName) Then Throw New ArgumentException("No disk file given to export to.")
            ExportToDisk(options.ExportFormatType, dest.DiskFileName)
        End Sub

        Public Overridable Sub Export()
            Export(ExportOptions)
        End Sub

        ''' <summary>What the report was given, as text.</summary>
        Public Function ToText() As String
            Dim sb As New StringBuilder()
            AppendText(sb, "")
            Return sb.ToString()
        End Function

        Friend Sub AppendText(sb As StringBuilder, indent As String)
            sb.AppendLine(indent & "REPORT " & Name)
            For Each p In _parameters
                sb.AppendLine(indent & "PARAMETER " & p.Key & " = " & ValueText(p.Value))
            Next
            For Each s As Section In ReportDefinition.Sections
                Dim line = indent & "SECTION " & s.Name
                If s.SectionFormat.EnableSuppress Then line &= " suppressed"
                If s.Height >= 0 Then line &= " height=" & s.Height
                sb.AppendLine(line)
                For Each o As ReportObject In s.ReportObjects
                    sb.AppendLine(indent & "  OBJECT " & o.Name & " left=" & o.Left & " width=" & o.Width & If(TypeOf o Is TextObject AndAlso CType(o, TextObject).Text <> "", " text=" & CType(o, TextObject).Text, ""))
                Next
            Next
            Spool.AppendData(sb, _dataSource, indent)
            For Each sr As ReportDocument In Subreports
                sr.AppendText(sb, indent & "  ")
            Next
        End Sub

        Private Shared Function ValueText(v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Array Then
                Dim parts As New List(Of String)
                For Each x In CType(v, Array)
                    parts.Add(ValueText(x))
                Next
                Return String.Join(", ", parts)
            End If
            Return Convert.ToString(v)
        End Function
    End Class

    ''' <summary>Base of the classes generated for embedded .rpt reports.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        ''' <summary>
        ''' Only used to derive Name here; the real ReportClass loads its embedded layout from this
        ''' resource.
        ''' </summary>
        Public Overridable Property ResourceName As String = ""
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String = ""

        Public Overrides ReadOnly Property Name As String
            Get
                Dim r = ResourceName
                If Not String.IsNullOrEmpty(r) Then Return IO.Path.GetFileNameWithoutExtension(r)
                Return MyBase.Name
            End Get
        End Property
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
    End Class

    Public Class Subreports
        Implements IEnumerable

        Private ReadOnly _list As New List(Of ReportDocument)

        Default Public ReadOnly Property Item(name As String) As ReportDocument
            Get
                For Each r In _list
                    If String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase) Then Return r
                Next
                Dim n As New ReportDocument(name)
                _list.Add(n)
                Return n
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ReportDocument
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections()
    End Class

    Public Class Sections
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Section)

        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                While _list.Count <= index
                    _list.Add(New Section("Section" & (_list.Count + 1)))
                End While
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Section
            Get
                For Each s In _list
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Dim n As New Section(name)
                _list.Add(n)
                Return n
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        ''' <summary>Height in twips; -1 until the code sets it (the layout's own height is unknown here).</summary>
        Public Property Height As Integer = -1
        Public ReadOnly Property SectionFormat As New SectionFormat()
        Public ReadOnly Property ReportObjects As New ReportObjects()
    End Class

    Public Class SectionFormat
        Public Property EnableSuppress As Boolean
        Public Property BackgroundColor As Drawing.Color = Drawing.Color.Transparent
    End Class

    Public Class ReportObjects
        Implements IEnumerable

        Private ReadOnly _list As New List(Of ReportObject)

        Default Public ReadOnly Property Item(name As String) As ReportObject
            Get
                For Each o In _list
                    If String.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase) Then Return o
                Next
                Dim n As New TextObject(name)
                _list.Add(n)
                Return n
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ReportObject
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public MustInherit Class ReportObject
        Protected Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Width As Integer
        Public Property Height As Integer
    End Class

    Public Class TextObject
        Inherits ReportObject

        Friend Sub New(name As String)
            MyBase.New(name)
        End Sub

        Public Property Text As String = ""
    End Class

    Public Class DataDefinition
        Friend Sub New(owner As ReportDocument)
            ParameterFields = New ParameterFieldDefinitions()
        End Sub

        Public ReadOnly Property ParameterFields As ParameterFieldDefinitions
    End Class

    Public Class ParameterFieldDefinitions
        Implements IEnumerable

        Private ReadOnly _list As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(index As Integer) As ParameterFieldDefinition
            Get
                While _list.Count <= index
                    _list.Add(New ParameterFieldDefinition("Parameter" & (_list.Count + 1)))
                End While
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ParameterFieldDefinition
            Get
                For Each p In _list
                    If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Dim n As New ParameterFieldDefinition(name)
                _list.Add(n)
                Return n
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Friend Sub New(name As String)
            _name = name
        End Sub

        Private ReadOnly _name As String

        Public ReadOnly Property Name As String Implements IParameterField.Name
            Get
                Return _name
            End Get
        End Property

        ''' <summary>The value last given through SetParameterValue.</summary>
        Public Property Value As Object
    End Class

End Namespace
