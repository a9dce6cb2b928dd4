' Maps an XML root element named TremolFpServer, holding a Command attribute and one Cash child
' with an Amount, to objects, and converts them to and from XML strings and files. TremolFpServer
' and TremolFpServerCash each have their own lazily built shared XmlSerializer and the same set of
' helpers. SaveToFile serializes and then writes the text, and LoadFromFile reads the text and
' then deserializes it. Overloads without an encoding use UTF-8. Overloads with a ByRef exception
' turn any thrown exception into a False result. TremolFpServerCash can also be serialized alone,
' with its own root element.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Polog
    ''' <summary>
    ''' As a root, this type is matched by the element name TremolFpServer in no namespace, so XML
    ''' with a different root name fails to deserialize.
    ''' </summary>
    <Serializable()>
    <XmlType(AnonymousType:=True)>
    <XmlRoot(Namespace:="", IsNullable:=False)>
    <DesignerCategory("code")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")>
    Public Class TremolFpServer


        ''' <summary>
        ''' This field holds the single cash entry nested under the root. It is created in the
        ''' constructor, so it is not Nothing unless a caller sets it.
        ''' </summary>
        Private cashField As TremolFpServerCash
        Private commandField As String

        ''' <summary>
        ''' Because Cash exists from the start, a fresh instance serializes with a Cash child
        ''' element whose Amount is "0".
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cashField = New TremolFpServerCash()
        End Sub

        ''' <summary>
        ''' With no name given, the child element is named after the property, Cash. Setting Cash to
        ''' Nothing omits the element entirely.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property Cash() As TremolFpServerCash
            Get
                Return Me.cashField
            End Get
            Set(value As TremolFpServerCash)
                Me.cashField = value
            End Set
        End Property

        <XmlAttribute()>
        Public Property Command() As String
            Get
                Return Me.commandField
            End Get
            Set(value As String)
                Me.commandField = value
            End Set
        End Property

        ''' <summary>
        ''' This field is created on first access through Serializer and reused by every later
        ''' TremolFpServer conversion.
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
            Dim namespaces As New XmlSerializerNamespaces()
            ' The empty prefix mapped to the empty namespace keeps the default xsi and xsd
            ' namespace declarations off the root element.
            namespaces.Add(String.Empty, String.Empty)
            Try
                memoryStream = New MemoryStream()
                Dim xmlWriterSettings As New XmlWriterSettings With {
                    .Encoding = encoding
                }
                ' The writer settings set both the encoding of the bytes in the memory stream and
                ' the encoding named in the XML declaration.
                Dim xmlWriter = Global.System.Xml.XmlWriter.Create(memoryStream, xmlWriterSettings)
                Serializer.Serialize(xmlWriter, Me, namespaces)
                ' Serialization leaves the stream positioned at its end, so it must be rewound
                ' before it is read back.
                memoryStream.Seek(0, SeekOrigin.Begin)

                ' Reading starts from position 0, in the given encoding. StreamReader detects a
                ' byte-order mark, such as the one Encoding.UTF8 writes, and leaves it out of the
                ' returned string.
                streamReader = New StreamReader(memoryStream, encoding)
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
        ''' Both outputs are reset before parsing, so a failure such as malformed XML or a Nothing
        ''' string leaves obj Nothing and returns False with the exception.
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
        ''' Same as the three-argument overload, but the exception is discarded.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServer
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                ' The reader parses an already decoded string, so the encoding in the XML
                ' declaration does not affect decoding. For example, `<TremolFpServer
                ' Command="C"><Cash Amount="12.50" /></TremolFpServer>` gives Command "C" and a
                ' Cash whose Amount is 12.50.
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServer)
            Finally
                If stringReader IsNot Nothing Then stringReader.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Any exception from serializing or writing is caught, returned in the exception argument,
        ''' and reported as False.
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

        ''' <summary>
        ''' This Sub and the overload above fill in UTF-8, and all saving ends in the two-argument
        ''' Sub.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            Call SaveToFile(fileName, Encoding.UTF8)
        End Sub

        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The XML is built before the file is opened, so a serialization error leaves an
                ' existing file untouched.
                Dim xml = Serialize(encoding)
                ' The file is written in the encoding passed, matching the XML declaration. False
                ' overwrites an existing file.
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xml)
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then streamWriter.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' A missing file, unreadable text or invalid XML all return False with obj left Nothing
        ''' and the cause in the exception argument.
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

        ''' <summary>
        ''' The overloads from here to the two-argument function only add UTF-8 or drop the
        ''' exception output, and then delegate down the chain.
        ''' </summary>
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

        ''' <summary>
        ''' Reads the whole file into memory, then hands the text to Deserialize. Exceptions from
        ''' either step propagate to the caller.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServer
            Dim fileStream As FileStream = Nothing
            Dim textReader As StreamReader = Nothing
            Try
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                ' The encoding is used only when the file has no byte-order mark, since a mark
                ' takes precedence.
                textReader = New StreamReader(fileStream, encoding)
                Dim xml As String = textReader.ReadToEnd()
                ' Closing the reader and stream before parsing frees the file handle early. The
                ' Dispose calls in Finally still run but have nothing left to release.
                textReader.Close()
                fileStream.Close()

                Return Deserialize(xml)
            Finally
                If fileStream IsNot Nothing Then fileStream.Dispose()
                If textReader IsNot Nothing Then textReader.Dispose()
            End Try
        End Function
    End Class


    ''' <summary>
    ''' This type has no XmlRoot attribute, so when it is serialized alone its root element takes
    ''' the type name, TremolFpServerCash. Inside TremolFpServer the same data appears as the Cash
    ''' element.
    ''' </summary>
    <Serializable()>
    <XmlType(AnonymousType:=True)>
    <DesignerCategory("code")>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")>
    Public Class TremolFpServerCash


        Private amountField As Decimal

        ''' <summary>
        ''' A Decimal attribute is written with a period as the decimal separator whatever the
        ''' current culture, and its scale is kept: 12.50 is written as "12.50". A value that cannot
        ''' be parsed as a Decimal makes deserialization throw.
        ''' </summary>
        <XmlAttribute()>
        Public Property Amount() As Decimal
            Get
                Return Me.amountField
            End Get
            Set(value As Decimal)
                Me.amountField = value
            End Set
        End Property

        ''' <summary>
        ''' This serializer belongs to TremolFpServerCash alone, separate from the one in
        ''' TremolFpServer. It is built on first access and reused afterwards.
        ''' </summary>
        Shared sSerializer As XmlSerializer

        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If sSerializer Is Nothing Then sSerializer = New XmlSerializer(GetType(TremolFpServerCash))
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
            Try
                memoryStream = New MemoryStream()
                Dim xmlWriterSettings As New XmlWriterSettings With {
                    .Encoding = encoding
                }
                Dim xmlWriter = Global.System.Xml.XmlWriter.Create(memoryStream, xmlWriterSettings)
                ' No namespace list is passed, so the serializer's default xsi and xsd namespace
                ' declarations appear on this root element. The TremolFpServer output has no such
                ' declarations.
                Serializer.Serialize(xmlWriter, Me)
                memoryStream.Seek(0, SeekOrigin.Begin)

                ' The stream was rewound to offset 0 above, and the reader decodes with the
                ' encoding used for writing, unless a byte-order mark in the stream says
                ' otherwise.
                streamReader = New StreamReader(memoryStream, encoding)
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
        ''' Both outputs are cleared before parsing, so on failure obj is Nothing and the exception
        ''' is passed back with a False result.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerCash, ByRef exception As Exception) As Boolean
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

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerCash) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServerCash
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                ' The root element must be TremolFpServerCash with no namespace. A Cash element
                ' taken from a TremolFpServer document is rejected because its name differs.
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServerCash)
            Finally
                If stringReader IsNot Nothing Then stringReader.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Wraps the throwing overload, turning any failure in serializing or writing into False
        ''' plus the caught exception.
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
                ' The text is fully built before the file is opened for overwrite, so a failure
                ' here leaves an existing file as it was.
                Dim xml = Serialize(encoding)
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xml)
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then streamWriter.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' A missing file or invalid XML returns False, with obj set to Nothing and the exception
        ''' passed back.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding, ByRef obj As TremolFpServerCash, ByRef exception As Exception) As Boolean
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

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerCash, ByRef exception As Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerCash) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerCash
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function

        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServerCash
            Dim fileStream As FileStream = Nothing
            Dim textReader As StreamReader = Nothing
            Try
                ' FileMode.Open throws when the path does not exist and never creates the file.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                textReader = New StreamReader(fileStream, encoding)
                Dim xml As String = textReader.ReadToEnd()
                ' Both streams are closed before parsing so the file is released early. The
                ' Finally block's Dispose calls still run but have no further effect.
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
