' Maps an XML root element named TremolFpServer to an object. The root carries command,
' description and company attributes, followed by repeated Item, Payment and AdditionalLine child
' elements in that order. It also converts the object to and from XML strings and files. Each
' conversion goes through one lazily built shared XmlSerializer: SaveToFile serializes and then
' writes the text, and LoadFromFile reads the text and then deserializes it. Overloads that take
' no encoding use UTF-8. Overloads with a ByRef exception catch every exception and report it as a
' False result.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Klijentski
    ''' <summary>
    ''' The element types TremolFpServerItem, TremolFpServerPayment and TremolFpServerAdditionalLine
    ''' are resolved when the XmlSerializer for this class is built. A mapping error in any of them
    ''' therefore surfaces on the first Serialize or Deserialize call.
    ''' </summary>
    <Serializable(), XmlRoot(Namespace:="", IsNullable:=False), XmlType(AnonymousType:=True), DesignerCategory("code"), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")>
    Public Class TremolFpServer
        Private itemField As List(Of TremolFpServerItem)
        Private paymentField As List(Of TremolFpServerPayment)
        Private additionalLineField As List(Of TremolFpServerAdditionalLine)
        Private commandField As String
        Private descriptionField As String

        ''' <summary>
        ''' The company ID is held as an unsigned number, although the XML attribute is exposed as
        ''' text through CompanyID.
        ''' </summary>
        Private companyIDField As ULong
        Private companyNameField As String
        Private companyHQField As String
        Private companyAddressField As String
        Private companyCityField As String

        ''' <summary>
        ''' The constructor creates all three lists, so callers can Add items at once without a null
        ''' check. A new instance serializes with no child elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.additionalLineField = New List(Of TremolFpServerAdditionalLine)()
            Me.paymentField = New List(Of TremolFpServerPayment)()
            Me.itemField = New List(Of TremolFpServerItem)()
        End Sub

        ''' <summary>
        ''' Because XmlElement is used on a List, each entry becomes its own Item element directly
        ''' under the root, with no wrapping element. An empty list writes nothing. Order values 0,
        ''' 1 and 2 fix the child sequence as every Item, then every Payment, then every
        ''' AdditionalLine.
        ''' </summary>
        <XmlElement("Item", Order:=0)>
        Public Property Item() As List(Of TremolFpServerItem)
            Get
                Return Me.itemField
            End Get
            Set(value As List(Of TremolFpServerItem))
                Me.itemField = value
            End Set
        End Property

        <XmlElement("Payment", Order:=1)>
        Public Property Payment() As List(Of TremolFpServerPayment)
            Get
                Return Me.paymentField
            End Get
            Set(value As List(Of TremolFpServerPayment))
                Me.paymentField = value
            End Set
        End Property

        <XmlElement("AdditionalLine", Order:=2)>
        Public Property AdditionalLine() As List(Of TremolFpServerAdditionalLine)
            Get
                Return Me.additionalLineField
            End Get
            Set(value As List(Of TremolFpServerAdditionalLine))
                Me.additionalLineField = value
            End Set
        End Property

        ''' <summary>
        ''' The properties marked XmlAttribute are written on the root element. String attributes
        ''' whose value is Nothing are omitted.
        ''' </summary>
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
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' CompanyID is a text view over the unsigned field, so it round-trips as a number rather
        ''' than as the original text.
        ''' </summary>
        <XmlAttribute()>
        Public Property CompanyID() As String
            Get
                ' The getter always returns digits. An unset ID reads as "0", so the attribute is
                ' always written, as CompanyID="0" by default.
                Return CStr(Me.companyIDField)
            End Get
            Set(value As String)
                ' CULng parses the text. For example, "0012" is stored as 12 and later reads back
                ' as "12". Text that is not a number, or is negative, makes this setter throw, and
                ' during Deserialize that exception escapes from the call.
                Me.companyIDField = CULng(value)
            End Set
        End Property

        <XmlAttribute()>
        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set(value As String)
                Me.companyNameField = value
            End Set
        End Property

        <XmlAttribute()>
        Public Property CompanyHQ() As String
            Get
                Return Me.companyHQField
            End Get
            Set(value As String)
                Me.companyHQField = value
            End Set
        End Property

        <XmlAttribute()>
        Public Property CompanyAddress() As String
            Get
                Return Me.companyAddressField
            End Get
            Set(value As String)
                Me.companyAddressField = value
            End Set
        End Property

        <XmlAttribute()>
        Public Property CompanyCity() As String
            Get
                Return Me.companyCityField
            End Get
            Set(value As String)
                Me.companyCityField = value
            End Set
        End Property

        ''' <summary>
        ''' This field is created lazily by Serializer on first use and shared by every instance and
        ''' every static call of this class.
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
            ' Mapping the empty prefix to the empty namespace keeps the default xsi and xsd
            ' namespace declarations off the root element.
            namespaces.Add(String.Empty, String.Empty)
            Try
                memoryStream = New MemoryStream()
                Dim xmlWriterSettings As New XmlWriterSettings With {
                    .Encoding = encoding
                }
                ' The settings' Encoding controls both the bytes written to the memory stream and
                ' the encoding named in the XML declaration.
                Dim xmlWriter = Global.System.Xml.XmlWriter.Create(memoryStream, xmlWriterSettings)
                Serializer.Serialize(xmlWriter, Me, namespaces)
                ' The stream is rewound to offset 0 after serialization leaves it at the end;
                ' otherwise ReadToEnd would return an empty string.
                memoryStream.Seek(0, SeekOrigin.Begin)

                ' The reader decodes with the same encoding that was used for writing, and a
                ' byte-order mark in the stream takes precedence over it.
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
        ''' Both outputs are cleared before parsing, so a failure always leaves obj Nothing and puts
        ''' the caught exception in the exception argument.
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
        ''' Same as the three-argument overload, except that the exception is dropped and only the
        ''' Boolean result is returned.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServer
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                ' The reader works on the already decoded string, so the encoding named in the XML
                ' declaration is not used for decoding. The root must be an element named
                ' TremolFpServer with no namespace, or the call throws.
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServer)
            Finally
                If stringReader IsNot Nothing Then stringReader.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Wraps the throwing overload. Any failure in serializing, opening or writing becomes a
        ''' False result with the exception passed back.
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

        ''' <summary>
        ''' This overload and the Sub below supply UTF-8 and then delegate, so all saving ends in
        ''' the two-argument Sub.
        ''' </summary>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            Return SaveToFile(fileName, Encoding.UTF8, exception)
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Call SaveToFile(fileName, Encoding.UTF8)
        End Sub

        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The whole XML text is built first, so a serialization error throws before the
                ' target file is opened or truncated.
                Dim xml = Serialize(encoding)
                ' The file is written in the encoding argument, matching the XML declaration.
                ' WriteLine adds a trailing line break.
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xml)
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then streamWriter.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' A missing file, an unreadable file or invalid XML all give False. In each case obj is
        ''' Nothing and the exception is passed back.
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
        ''' The overloads from here to the two-argument function add UTF-8 or drop the exception
        ''' output, and then call down the chain. All file reading happens in the last overload.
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

        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServer
            Dim fileStream As FileStream = Nothing
            Dim textReader As StreamReader = Nothing
            Try
                ' FileMode.Open with read access throws FileNotFoundException when the path does
                ' not exist; the file is never created.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                textReader = New StreamReader(fileStream, encoding)
                Dim xml As String = textReader.ReadToEnd()
                ' The reader and stream are closed before parsing so the file is released even
                ' while Deserialize runs or if it fails. The later Dispose calls on already closed
                ' streams have no further effect.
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
