' Maps a single request element to and from XML text and files; the element carries a command, a
' type and start and end dates, all as attributes. Serialize runs the instance through a
' class-wide XmlSerializer built on first use, with the default namespace declarations suppressed.
' SaveToFile writes that text to disk, and LoadFromFile reads a file back through Deserialize.
' Each Boolean overload catches exceptions from its throwing counterpart and reports them through
' ByRef parameters instead.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace Periodicni
    ''' <summary>
    ''' XmlRoot with an empty namespace makes the root a TremolFpServer element in no namespace, and
    ''' Deserialize requires the same of its input.
    ''' </summary>
    <Serializable(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    XmlType(AnonymousType:=True), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
    XmlRoot([Namespace]:="", IsNullable:=False)> _
    Public Class TremolFpServer

        Private commandField As String

        Private typeField As String

        ''' <summary>
        ''' Date is a value type, so Start is always written; an unset one is emitted as the date
        ''' part of Date.MinValue.
        ''' </summary>
        Private startField As Date

        Private endField As Date

        <XmlAttribute()> _
        Public Property Command() As String
            Get
                Return Me.commandField
            End Get
            Set(ByVal value As String)
                Me.commandField = value
            End Set
        End Property

        <XmlAttribute()> _
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = value
            End Set
        End Property

        ''' <summary>
        ''' The xsd date data type writes only year, month and day. Any time of day set on Start is
        ''' dropped, and after Deserialize the time is midnight.
        ''' </summary>
        <XmlAttribute(DataType:="date")> _
        Public Property Start() As Date
            Get
                Return Me.startField
            End Get
            Set(ByVal value As Date)
                Me.startField = value
            End Set
        End Property

        ''' <summary>
        ''' End is bracketed because it is a Visual Basic keyword; the attribute in the XML is still
        ''' named End. It follows the same date-only rule as Start.
        ''' </summary>
        <XmlAttribute(DataType:="date")> _
        Public Property [End]() As Date
            Get
                Return Me.endField
            End Get
            Set(ByVal value As Date)
                Me.endField = value
            End Set
        End Property


#Region "Serialize/Deserialize"

        ''' <summary>
        ''' Created once per application domain on first use and reused, since building an
        ''' XmlSerializer is costly.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If sSerializer Is Nothing Then sSerializer = New XmlSerializer(GetType(TremolFpServer))
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

        Overridable Function Serialize(ByVal encoding As Encoding) As String
            Dim ms As MemoryStream = Nothing
            Dim sr As StreamReader = Nothing

            ' Mapping the empty prefix to the empty namespace replaces the default xmlns:xsi and
            ' xmlns:xsd declarations, so the root carries only its own attributes.
            Dim [nameSpace] As New XmlSerializerNamespaces()
            [nameSpace].Add(String.Empty, String.Empty)

            ms = Nothing
            Try
                ms = New MemoryStream()

                Dim settings As New System.Xml.XmlWriterSettings()
                settings.Encoding = encoding

                Dim writer As Xml.XmlWriter
                writer = Xml.XmlWriter.Create(ms, settings)

                Serializer.Serialize(writer, Me, [nameSpace])
                ' Rewinds before reading; otherwise ReadToEnd would start at the end of the
                ' written bytes and return nothing.
                ms.Seek(0, SeekOrigin.Begin)

                sr = New StreamReader(ms, encoding)
                Return sr.ReadToEnd()
            Finally
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()
            End Try
        End Function

        Overridable Function Serialize() As String
            Return Serialize(Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Deserializes a xml string
        ''' </summary>
        ''' <param name="xml">The xml string</param>
        ''' <param name="obj">The resulting object</param>
        ''' <param name="exception">An exception if occurred; otherwise null</param>
        ''' <returns>True if the object was deserialized; otherwise False</returns>
        Shared Function Deserialize(ByVal xml As String, ByRef obj As TremolFpServer, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function
        Shared Function Deserialize(ByVal xml As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As System.Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        ''' <summary>
        ''' The input must have a TremolFpServer root in no namespace, and the Start and End
        ''' attributes must be in xsd date form, or XmlSerializer throws InvalidOperationException.
        ''' </summary>
        Shared Function Deserialize(ByVal xml As String) As TremolFpServer
            Dim sr As StringReader = Nothing

            Try
                sr = New StringReader(xml)
                Return Serializer.Deserialize(System.Xml.XmlReader.Create(sr))
            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try
        End Function
        Overridable Function SaveToFile(ByVal fileName As String, ByVal encoding As Encoding, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName, encoding)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function
        Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
            Return SaveToFile(fileName, Encoding.UTF8, exception)
        End Function
        Overridable Sub SaveToFile(ByVal fileName As String)
            SaveToFile(fileName, Encoding.UTF8)
        End Sub
        Overridable Sub SaveToFile(ByVal fileName As String, ByVal encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                ' Serialized before the file is opened, so a failure here leaves an existing file
                ' unchanged.
                Dim xml As String = Serialize(encoding)

                ' Written in the encoding named by the XML declaration.
                sw = New StreamWriter(fileName, False, encoding)
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding, ByRef obj As TremolFpServer, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName, encoding)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function
        Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TremolFpServer, ByRef exception As System.Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, exception)
        End Function
        Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As System.Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        Shared Function LoadFromFile(ByVal fileName As String) As TremolFpServer
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function
        ''' <summary>
        ''' FileMode.Open throws if the file is missing. A byte order mark in the file overrides the
        ''' encoding argument, because the StreamReader detects marks by default.
        ''' </summary>
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding) As TremolFpServer
            Dim fs As FileStream = Nothing
            Dim sr As StreamReader = Nothing

            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, encoding)

                Dim xml As String = sr.ReadToEnd()

                ' Both streams are closed before parsing so the file is released early; the
                ' Finally block disposes them again only to cover exceptions.
                sr.Close()
                fs.Close()

                Return Deserialize(xml)
            Finally
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try
        End Function

#End Region

    End Class
End Namespace
