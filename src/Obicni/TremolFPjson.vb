' A document is modelled as XML: one root element carries a Command attribute and, as child
' elements, a list of sale items, a list of payments and a list of additional text lines. The item
' element type is defined here as well. Each class converts itself to an XML string and back, and
' saves to or loads from a file, through one lazily created XmlSerializer per class. SaveToFile
' goes through Serialize and LoadFromFile through Deserialize, and the Boolean overloads report
' failure through a ByRef exception instead of throwing. Unlike the item class, the root's
' Serialize suppresses the default xsi and xsd namespace declarations.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace Obicni

    ''' <summary>
    ''' Root element named TremolFpServer in no namespace; for example, Command "X" with two items
    ''' and one payment serializes as a TremolFpServer element with Command="X" holding two Item
    ''' elements followed by one Payment element, and no AdditionalLine element for the empty list.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    <CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    <Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class TremolFpServer

        ''' <summary>
        ''' Each list maps to repeated child elements, one per entry, with no wrapping element
        ''' around them.
        ''' </summary>
        Private itemField As List(Of TremolFpServerItem)

        Private paymentField As List(Of TremolFpServerPayment)

        Private additionalLineField As List(Of TremolFpServerAdditionalLine)

        ''' <summary>
        ''' Written as an attribute of the root element; when it is Nothing, the attribute is left
        ''' out.
        ''' </summary>
        Private commandField As String

        ''' <summary>
        ''' All three lists start empty, so entries can be added straight away, and an empty list
        ''' writes no child elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.additionalLineField = New List(Of TremolFpServerAdditionalLine)()
            Me.paymentField = New List(Of TremolFpServerPayment)()
            Me.itemField = New List(Of TremolFpServerItem)()
        End Sub

        ''' <summary>
        ''' Order 0, 1 and 2 fix the output sequence: all Item elements first, then all Payment
        ''' elements, then all AdditionalLine elements, whatever order the entries were added in
        ''' across lists; within one list, entries keep their list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Item", Order:=0)> _
        Public Property Item() As List(Of TremolFpServerItem)
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As List(Of TremolFpServerItem))
                Me.itemField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("Payment", Order:=1)> _
        Public Property Payment() As List(Of TremolFpServerPayment)
            Get
                Return Me.paymentField
            End Get
            Set(ByVal value As List(Of TremolFpServerPayment))
                Me.paymentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("AdditionalLine", Order:=2)> _
        Public Property AdditionalLine() As List(Of TremolFpServerAdditionalLine)
            Get
                Return Me.additionalLineField
            End Get
            Set(ByVal value As List(Of TremolFpServerAdditionalLine))
                Me.additionalLineField = value
            End Set
        End Property

        ''' <summary>
        ''' As an attribute, it needs no Order value and appears on the TremolFpServer start tag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Command() As String
            Get
                Return Me.commandField
            End Get
            Set(ByVal value As String)
                Me.commandField = value
            End Set
        End Property
#Region " Serialize/Deserialize "

        ''' <summary>
        ''' Serializes current TremolFpServer object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        ''' <param name="encoding">Instance of object System.Text.Encoding</param>
        Public Overridable Function Serialize(encoding As System.Text.Encoding) As String
            ' Same path as the item class (write into memory, rewind, decode), except for the
            ' namespace set passed to Serialize.
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing
            Dim settingsXML As XmlSerializerNamespaces = New XmlSerializerNamespaces()
            ' Mapping the empty prefix to the empty namespace replaces XmlSerializer's default xsi
            ' and xsd declarations, so the root carries only its own Command attribute.
            settingsXML.Add(String.Empty, String.Empty)
            Try
                memoryStream = New MemoryStream()
                Dim xmlWriter As XmlWriter = Nothing
                Dim settings As New XmlWriterSettings()
                settings.Encoding = encoding
                xmlWriter = XmlWriter.Create(memoryStream, settings)
                ' The whole tree is written in one call: the root element, then each list's child
                ' elements in the order set by their Order values.
                Serializer.Serialize(xmlWriter, Me, settingsXML)
                memoryStream.Seek(0, SeekOrigin.Begin)
                ' The caller's encoding is given, so the bytes are read back as they were written.
                streamReader = New StreamReader(memoryStream, encoding)
                Return streamReader.ReadToEnd()
            Finally
                If streamReader IsNot Nothing Then
                    streamReader.Dispose()
                End If
                If memoryStream IsNot Nothing Then
                    memoryStream.Dispose()
                End If
            End Try
        End Function

        Public Overridable Function Serialize() As String
            Return Me.Serialize(System.Text.Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Deserializes an xml string into an object of type TremolFpServer
        ''' </summary>
        ''' <param name="xml">string xml value containing a serialized object of type TremolFpServer</param>
        ''' <param name="obj">output object of type TremolFpServer</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer, ByRef exception As Exception) As Boolean
            ' Outputs are reset first; on failure obj is Nothing and exception holds the cause,
            ' and on success exception stays Nothing.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServer.Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServer.Deserialize(xml, obj, exception)
        End Function

        ''' <summary>
        ''' The text must have TremolFpServer as its root element in no namespace; anything else, or
        ''' malformed XML, makes the serializer throw an InvalidOperationException that reaches the
        ''' caller.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As TremolFpServer
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                Return CType(TremolFpServer.Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServer)
            Finally
                If stringReader IsNot Nothing Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Serializes current TremolFpServer object into an XML document
        ''' </summary>
        ''' <param name="fileName">full path to the file where to save the xml document</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, encoding As System.Text.Encoding, ByRef exception As Exception) As Boolean
            ' Returns True only when the throwing overload completed without error; otherwise it
            ' returns False with that overload's exception.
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
        ''' UTF-8 default, reporting failure through exception rather than throwing.
        ''' </summary>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            Return SaveToFile(fileName, System.Text.Encoding.UTF8, exception)
        End Function
        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, System.Text.Encoding.UTF8)
        End Sub
        Public Overridable Sub SaveToFile(fileName As String, encoding As System.Text.Encoding)
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The XML is built before the file is opened, so a serialization error leaves an
                ' existing file intact.
                Dim xmlString As String = Serialize(encoding)
                ' Overwrites any existing file, in the encoding passed, and adds a trailing line
                ' break.
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xmlString)
                ' Close writes the buffered text to disk; the Dispose in Finally covers the case
                ' where WriteLine throws.
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub
        ''' <summary>
        ''' Deserializes xml markup from file into an object of type TremolFpServer
        ''' </summary>
        ''' <param name="fileName">string xml file to load and deserialize</param>
        ''' <param name="obj">Output object of type TremolFpServer</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, encoding As System.Text.Encoding, ByRef obj As TremolFpServer, ByRef exception As Exception) As Boolean
            ' A missing file, unreadable text or a mismatched root element all return False, with
            ' obj set to Nothing.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServer.LoadFromFile(fileName, encoding)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServer, ByRef exception As Exception) As Boolean
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8, obj, exception)
        End Function
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServer) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServer.LoadFromFile(fileName, obj, exception)
        End Function
        Public Shared Function LoadFromFile(fileName As String) As TremolFpServer
            Return LoadFromFile(fileName, System.Text.Encoding.UTF8)
        End Function
        Public Shared Function LoadFromFile(fileName As String, encoding as System.Text.Encoding) As TremolFpServer
            Dim fileStream As FileStream = Nothing
            Dim streamReader As StreamReader = Nothing
            Try
                ' FileMode.Open throws if the file does not exist; the Boolean overloads turn that
                ' into False.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                ' A byte order mark in the file takes precedence over the given encoding.
                streamReader = New StreamReader(fileStream, encoding)
                Dim xmlString As String = streamReader.ReadToEnd()
                ' Closing here releases the file before parsing; the Dispose calls in Finally then
                ' repeat on closed objects.
                streamReader.Close()
                fileStream.Close()
                Return TremolFpServer.Deserialize(xmlString)
            Finally
                If fileStream IsNot Nothing Then
                    fileStream.Dispose()
                End If
                If streamReader IsNot Nothing Then
                    streamReader.Dispose()
                End If
            End Try
        End Function

#End Region


        ''' <summary>
        ''' Shared by every TremolFpServer call and built on first use; the serializer for the root
        ''' type also handles the item, payment and line types it contains.
        ''' </summary>
        Private Shared sSerializer As XmlSerializer
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServer))
                End If

                Return sSerializer
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Inside TremolFpServer, each instance becomes an Item element with these attributes;
    ''' serialized on its own, the root element is named TremolFpServerItem instead, so the two XML
    ''' forms cannot be swapped for each other.
    ''' </summary>
    <Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerItem

        ''' <summary>
        ''' Description and Discount are omitted from the XML when Nothing; Quantity and Price are
        ''' always written as invariant-culture Decimals, and VatInfo and Department as Bytes from 0
        ''' to 255.
        ''' </summary>
        Private descriptionField As String

        Private quantityField As Decimal

        Private priceField As Decimal

        Private vatInfoField As Byte

        Private departmentField As Byte

        Private discountField As String


        ''' <summary>
        ''' XmlSerializer uses this parameterless constructor to create each Item it reads, both
        ''' standalone and inside a TremolFpServer list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        <XmlAttributeAttribute()> _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, Quantity 0.5 is written as Quantity="0.5", with a dot whatever the regional
        ''' settings.
        ''' </summary>
        <XmlAttributeAttribute()> _
        Public Property Quantity() As Decimal
            Get
                Return Me.quantityField
            End Get
            Set(ByVal value As Decimal)
                Me.quantityField = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property Price() As Decimal
            Get
                Return Me.priceField
            End Get
            Set(ByVal value As Decimal)
                Me.priceField = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property VatInfo() As Byte
            Get
                Return Me.vatInfoField
            End Get
            Set(ByVal value As Byte)
                Me.vatInfoField = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property Department() As Byte
            Get
                Return Me.departmentField
            End Get
            Set(ByVal value As Byte)
                Me.departmentField = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property Discount() As String
            Get
                Return Me.discountField
            End Get
            Set(ByVal value As String)
                Me.discountField = value
            End Set
        End Property

#Region " Serialize/Deserialize "

        ''' <summary>
        ''' Serializes current TremolFpServerItem object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        ''' <param name="encoding">Instance of object System.Text.Encoding</param>
        Public Overridable Function Serialize(encoding As System.Text.Encoding) As String

            ' Produces a standalone document with its own XML declaration and a TremolFpServerItem
            ' root element, not the Item form used inside TremolFpServer.
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing

            Try
                memoryStream = New MemoryStream()
                Dim xmlWriter As XmlWriter = Nothing
                Dim settings As New XmlWriterSettings()

                settings.Encoding = encoding

                xmlWriter = XmlWriter.Create(memoryStream, settings)
                ' No namespace set is passed here, so XmlSerializer adds its default xsi and xsd
                ' declarations to the root element, unlike TremolFpServer.Serialize.
                Serializer.Serialize(xmlWriter, Me)

                memoryStream.Seek(0, SeekOrigin.Begin)

                streamReader = New StreamReader(memoryStream, encoding)

                Return streamReader.ReadToEnd()
            Finally
                If streamReader IsNot Nothing Then
                    streamReader.Dispose()
                End If

                If memoryStream IsNot Nothing Then
                    memoryStream.Dispose()
                End If
            End Try
        End Function

        Public Overridable Function Serialize() As String
            Return Me.Serialize(System.Text.Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Deserializes an xml string into an object of type TremolFpServerItem
        ''' </summary>
        ''' <param name="xml">string xml value containing a serialized object of type TremolFpServerItem</param>
        ''' <param name="obj">output object of type TremolFpServerItem</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerItem, ByRef exception As Exception) As Boolean
            ' Resetting obj first ensures that a failed parse leaves Nothing rather than an older
            ' item.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServerItem.Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerItem) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerItem.Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServerItem
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                ' Expects a TremolFpServerItem root element; an Item element taken from a
                ' TremolFpServer document is rejected with an InvalidOperationException.
                Return CType(TremolFpServerItem.Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServerItem)
            Finally
                If stringReader IsNot Nothing Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Serializes current TremolFpServerItem object into an XML document
        ''' </summary>
        ''' <param name="fileName">full path to the file where to save the xml document</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, encoding As System.Text.Encoding, ByRef exception As Exception) As Boolean
            ' The caught exception is returned through the parameter; True means the file was
            ' fully written.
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
            Return SaveToFile(fileName, System.Text.Encoding.UTF8, exception)
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, System.Text.Encoding.UTF8)
        End Sub

        Public Overridable Sub SaveToFile(fileName As String, encoding As System.Text.Encoding)
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The XML is built before the file is opened, so a serialization error leaves an
                ' existing file intact.
                Dim xmlString As String = Serialize(encoding)
                ' Written in the encoding passed, replacing any existing file.
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Deserializes xml markup from file into an object of type TremolFpServerItem
        ''' </summary>
        ''' <param name="fileName">string xml file to load and deserialize</param>
        ''' <param name="obj">Output object of type TremolFpServerItem</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, encoding As System.Text.Encoding, ByRef obj As TremolFpServerItem, ByRef exception As Exception) As Boolean
            ' Any failure reading or parsing the file returns False, with obj set to Nothing.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServerItem.LoadFromFile(fileName, encoding)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerItem, ByRef exception As Exception) As Boolean
            Return LoadFromFile(fileName, System.Text.Encoding.UTF8, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerItem) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerItem.LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerItem
            Return LoadFromFile(fileName, System.Text.Encoding.UTF8)
        End Function
        Public Shared Function LoadFromFile(fileName As String, encoding as System.Text.Encoding) As TremolFpServerItem
            Dim fileStream As FileStream = Nothing
            Dim streamReader As StreamReader = Nothing
            Try
                ' A missing file throws FileNotFoundException here; the file is opened read-only.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                streamReader = New StreamReader(fileStream, encoding)

                Dim xmlString As String = streamReader.ReadToEnd()

                ' Released before parsing, so the file is not held open while the string is
                ' deserialized.
                streamReader.Close()
                fileStream.Close()

                Return TremolFpServerItem.Deserialize(xmlString)
            Finally
                If fileStream IsNot Nothing Then
                    fileStream.Dispose()
                End If

                If streamReader IsNot Nothing Then
                    streamReader.Dispose()
                End If
            End Try
        End Function

#End Region


        ''' <summary>
        ''' A serializer separate from TremolFpServer's, built on first standalone use and reused
        ''' afterwards.
        ''' </summary>
        Private Shared sSerializer As XmlSerializer
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServerItem))
                End If

                Return sSerializer
            End Get
        End Property
    End Class

End Namespace
