' Maps a request element to and from XML. Its attributes hold a command, a description, company
' identification and a refund receipt number, and its children are repeated Item and
' AdditionalLine elements. The constructor creates both lists, and the serializer writes and fills
' them in element order. Serialize writes the whole tree through a class-wide XmlSerializer built
' on first use, without the default namespace declarations. SaveToFile and LoadFromFile move that
' text to and from disk, and the Boolean overloads turn exceptions into a False result with the
' exception passed out.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace ReklamiraniKlijentski
    ''' <summary>
    ''' The root is a TremolFpServer element in no namespace; Deserialize rejects input whose root
    ''' differs.
    ''' </summary>
    <Serializable(), _
     XmlRoot([Namespace]:="", IsNullable:=False), _
     XmlType(AnonymousType:=True), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServer

        ''' <summary>
        ''' Created in the constructor, so a new instance serializes with no Item elements. Callers
        ''' can Add without checking for Nothing, unless the setter has been given Nothing.
        ''' </summary>
        Private itemField As List(Of TremolFpServerItem)

        Private additionalLineField As List(Of TremolFpServerAdditionalLine)

        Private commandField As String

        Private descriptionField As String

        ''' <summary>
        ''' Held as an unsigned number but exposed as text through CompanyID, so the XML attribute
        ''' is a plain digit string.
        ''' </summary>
        Private companyIDField As ULong

        Private companyNameField As String

        Private companyHQField As String

        Private companyAddressField As String

        Private companyCityField As String

        Private refundReceiptField As UInteger

        ''' <summary>
        ''' Both lists start empty. During deserialization XmlSerializer adds each Item and
        ''' AdditionalLine element to the list it gets through the property.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.additionalLineField = New List(Of TremolFpServerAdditionalLine)
            Me.itemField = New List(Of TremolFpServerItem)
        End Sub
        ''' <summary>
        ''' XmlElement with no wrapper writes each entry as a repeated Item element directly under
        ''' the root, and Order 0 and 1 put every Item before any AdditionalLine. Once Order is
        ''' used, XmlSerializer requires it on every element-mapped member, so any new child element
        ''' needs an Order too.
        ''' </summary>
        <XmlElement("Item", Order:=0)> _
        Public Property Item() As List(Of TremolFpServerItem)
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As List(Of TremolFpServerItem))
                Me.itemField = value
            End Set
        End Property

        <XmlElement("AdditionalLine", Order:=1)> _
        Public Property AdditionalLine() As List(Of TremolFpServerAdditionalLine)
            Get
                Return Me.additionalLineField
            End Get
            Set(ByVal value As List(Of TremolFpServerAdditionalLine))
                Me.additionalLineField = value
            End Set
        End Property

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
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter converts with CULng, so "00123" is stored as 123 and read back as "123",
        ''' losing the leading zeros. An empty, non-numeric or negative value throws, and during
        ''' Deserialize that surfaces wrapped in InvalidOperationException. An instance whose
        ''' CompanyID was never set reports "0".
        ''' </summary>
        <XmlAttribute()> _
        Public Property CompanyID() As String
            Get
                Return CStr(Me.companyIDField)
            End Get
            Set(ByVal value As String)
                Me.companyIDField = CULng(value)
            End Set
        End Property

        <XmlAttribute()> _
        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set(ByVal value As String)
                Me.companyNameField = value
            End Set
        End Property

        <XmlAttribute()> _
        Public Property CompanyHQ() As String
            Get
                Return Me.companyHQField
            End Get
            Set(ByVal value As String)
                Me.companyHQField = value
            End Set
        End Property

        <XmlAttribute()> _
        Public Property CompanyAddress() As String
            Get
                Return Me.companyAddressField
            End Get
            Set(ByVal value As String)
                Me.companyAddressField = value
            End Set
        End Property

        <XmlAttribute()> _
        Public Property CompanyCity() As String
            Get
                Return Me.companyCityField
            End Get
            Set(ByVal value As String)
                Me.companyCityField = value
            End Set
        End Property

        ''' <summary>
        ''' As a value type it is always written, as 0 when unset. A negative or non-numeric
        ''' attribute makes Deserialize fail.
        ''' </summary>
        <XmlAttribute()> _
        Public Property RefundReceipt() As UInteger
            Get
                Return Me.refundReceiptField
            End Get
            Set(ByVal value As UInteger)
                Me.refundReceiptField = value
            End Set
        End Property


#Region "Serialize/Deserialize"

        ''' <summary>
        ''' One serializer per class, built lazily and then reused by every Serialize and
        ''' Deserialize call.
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

            ' Mapping the empty prefix to the empty namespace suppresses the xmlns:xsi and
            ' xmlns:xsd declarations on the root.
            Dim [nameSpace] As New XmlSerializerNamespaces()
            [nameSpace].Add(String.Empty, String.Empty)

            ms = Nothing
            Try
                ms = New MemoryStream()

                Dim settings As New System.Xml.XmlWriterSettings()
                settings.Encoding = encoding

                Dim writer As Xml.XmlWriter
                writer = Xml.XmlWriter.Create(ms, settings)

                ' Child elements are written in list order, with all Item elements first because
                ' of their Order values.
                Serializer.Serialize(writer, Me, [nameSpace])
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
        ''' Besides malformed XML, a CompanyID attribute that CULng cannot convert, or a
        ''' RefundReceipt outside the UInteger range, makes this throw.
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
                ' The text is produced before the StreamWriter truncates the target, so a
                ' serialization error leaves the old file intact.
                Dim xml As String = Serialize(encoding)

                ' The output file is written in the encoding argument, matching the XML
                ' declaration.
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
        ''' The whole file is read into a string before parsing. A byte order mark in the file
        ''' overrides the encoding argument, because the StreamReader detects marks by default.
        ''' </summary>
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding) As TremolFpServer
            Dim fs As FileStream = Nothing
            Dim sr As StreamReader = Nothing

            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, encoding)

                Dim xml As String = sr.ReadToEnd()

                ' Closing here releases the file before Deserialize runs; the Finally block
                ' disposes again only to cover an exception thrown while reading.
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
