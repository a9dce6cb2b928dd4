' Maps an XML root element named TremolFpServer, holding only Command and Type attributes, to an
' object, and converts it to and from XML strings and files. All conversions go through one shared
' XmlSerializer. SaveToFile calls Serialize and writes the resulting text. LoadFromFile reads the
' whole file into a string and passes it to Deserialize. Overloads without an encoding use UTF-8.
' Overloads with a ByRef exception catch whatever the inner call throws and return False instead
' of propagating it.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace DailyX
    ''' <summary>
    ''' Both properties are attributes, so the element has no content. Setting Command to "X" and
    ''' leaving Type Nothing gives a TremolFpServer element with only Command="X", because
    ''' XmlSerializer omits attributes whose string value is Nothing.
    ''' </summary>
    <Serializable(), DesignerCategory("code"), XmlType(AnonymousType:=True), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0"), XmlRoot(Namespace:="", IsNullable:=False)>
    Public Class TremolFpServer
        Private commandField As String
        Private typeField As String

        <XmlAttribute()>
        Public Property Command() As String
            Get
                Return Me.commandField
            End Get
            Set(value As String)
                Me.commandField = value
            End Set
        End Property

        <XmlAttribute()>
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property

        ''' <summary>
        ''' This field is built lazily by Serializer on first access and then reused by every later
        ''' Serialize and Deserialize call of this class.
        ''' </summary>
        Shared sSerializer As XmlSerializer

        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If sSerializer Is Nothing Then sSerializer = New XmlSerializer(GetType(TremolFpServer))
                Return sSerializer
            End Get
        End Property

        ' <summary>
        ' Serializes current object into an XML document
        ' </summary>
        ' <returns>string XML value</returns>
        Public Overridable Function Serialize(encoding As Encoding) As String
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing
            ' Mapping the empty prefix to the empty namespace stops the serializer from adding its
            ' default xsi and xsd namespace declarations to the root element.
            Dim namespaces As New XmlSerializerNamespaces()
            namespaces.Add(String.Empty, String.Empty)
            Try
                memoryStream = New MemoryStream()
                Dim xmlWriterSettings As New XmlWriterSettings With {
                    .Encoding = encoding
                }
                ' The writer settings decide both the bytes written to the memory stream and the
                ' encoding named in the XML declaration at the top of the returned text.
                Dim xmlWriter = Global.System.Xml.XmlWriter.Create(memoryStream, xmlWriterSettings)
                Serializer.Serialize(xmlWriter, Me, namespaces)
                ' The stream is rewound because serialization leaves the position at the end, and
                ' reading from there would return an empty string.
                memoryStream.Seek(0, SeekOrigin.Begin)

                ' No encoding is passed, so the reader relies on a byte-order mark in the stream
                ' and otherwise decodes the bytes as UTF-8.
                streamReader = New StreamReader(memoryStream)
                Return streamReader.ReadToEnd()
            Finally
                If streamReader IsNot Nothing Then streamReader.Dispose()
                If memoryStream IsNot Nothing Then memoryStream.Dispose()
            End Try
        End Function

        Public Overridable Function Serialize() As String
            Return Me.Serialize(Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Both ByRef outputs are cleared first, so on failure obj is Nothing and exception holds
        ''' what was thrown. For example, a root element with another name or namespace, or a
        ''' Nothing string, gives False.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing

            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same as the three-argument form, but the caught exception is discarded and only the True
        ''' or False result remains.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        ''' <summary>
        ''' Throws on malformed XML or a mismatched root. The root must be TremolFpServer with no
        ''' namespace, as the XmlRoot attribute sets.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As TremolFpServer
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServer)
            Finally
                If stringReader IsNot Nothing Then stringReader.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Any exception from serializing or writing is caught and returned through the exception
        ''' argument, with False as the result.
        ''' </summary>
        Public Overridable Function SaveToFile(fileName As String, encoding As Encoding, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName, encoding)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function

        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            Return SaveToFile(fileName, Encoding.UTF8, exception)
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Call SaveToFile(fileName, Encoding.UTF8)
        End Sub

        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The XML is built before the file is opened, so a serialization failure leaves an
                ' existing file untouched.
                Dim xml = Serialize(encoding)
                streamWriter = New StreamWriter(fileName, False, Encoding.UTF8)
                streamWriter.WriteLine(xml)
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then streamWriter.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Clears both outputs and catches every exception, so a missing file or invalid XML yields
        ''' False with obj left Nothing.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding, ByRef obj As TremolFpServer, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName, encoding)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServer, ByRef exception As Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServer
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function

        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServer
            Dim fileStream As FileStream = Nothing
            Dim textReader As StreamReader = Nothing
            Try
                ' FileMode.Open throws if the file does not exist; it never creates one.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                textReader = New StreamReader(fileStream, encoding)
                Dim xml As String = textReader.ReadToEnd()
                ' Both streams are closed before parsing, so the file handle is released even
                ' while Deserialize is still running.
                textReader.Close()
                fileStream.Close()

                Return Deserialize(xml)
            Finally
                If fileStream IsNot Nothing Then fileStream.Dispose()
                If textReader IsNot Nothing Then textReader.Dispose()
            End Try
        End Function
    End Class
End Namespace
