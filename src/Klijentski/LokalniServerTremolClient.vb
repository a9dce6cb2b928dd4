' Three XML data classes are defined here: a sale line with description, quantity, price, VAT,
' department and discount; a payment with a type and an amount; and a single text line. Each class
' writes every value as an XML attribute on a root element named after the class. Each class also
' has the same helpers for turning an instance into an XML string and back, and for saving it to a
' file or loading it from one. All of these paths end in one lazily created XmlSerializer per
' class: Serialize writes through it into memory, Deserialize reads through it from a string,
' SaveToFile calls Serialize and writes the text out, and LoadFromFile reads the file text and
' calls Deserialize. The Boolean overloads wrap the throwing ones and hand back the exception
' through a ByRef parameter instead of throwing.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace Klijentski

    ''' <summary>
    ''' A sale line whose six values all become attributes of one element; for example, a
    ''' Description of "Bread", Quantity 2 and Price 1.20 appear as Description="Bread" Quantity="2"
    ''' Price="1.20" on it.
    ''' </summary>
    <Serializable(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerItem

        ''' <summary>
        ''' Reference-typed fields left as Nothing, here Description and Discount, are left out of
        ''' the XML entirely, while the Decimal and Byte fields are always written, so an unset one
        ''' appears as "0".
        ''' </summary>
        Private descriptionField As String

        Private quantityField As Decimal

        Private priceField As Decimal

        ''' <summary>
        ''' As Bytes, VatInfo and Department can only hold 0 to 255; an attribute value outside that
        ''' range, or one that is not a whole number, makes Deserialize throw.
        ''' </summary>
        Private vatInfoField As Byte

        Private departmentField As Byte

        ''' <summary>
        ''' Kept as text, so the string is written and read back with no numeric parsing or range
        ''' check, unlike Quantity and Price.
        ''' </summary>
        Private discountField As String


        ''' <summary>
        ''' XmlSerializer needs a parameterless constructor to create the instance it then fills
        ''' during Deserialize.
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
        ''' XmlSerializer writes and reads Decimals with the invariant culture, so the decimal
        ''' separator is a dot whatever the machine's regional settings; 2.5 appears as
        ''' Quantity="2.5".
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

        ''' <summary>
        ''' The Decimal's scale survives the round trip: 1.20 is written as "1.20" and read back as
        ''' 1.20, not 1.2.
        ''' </summary>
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

            ' The object is serialized through an XmlWriter into an in-memory stream, and those
            ' bytes are then decoded back into a .NET string with the same encoding, so the
            ' returned text begins with an XML declaration naming that encoding.
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing

            Try
                memoryStream = New MemoryStream()
                Dim xmlWriter As XmlWriter = Nothing
                ' Only the encoding differs from the defaults, so the output keeps its XML
                ' declaration and is not indented.
                Dim settings As New XmlWriterSettings()

                settings.Encoding = encoding

                xmlWriter = XmlWriter.Create(memoryStream, settings)
                ' Writes the complete root element for this item into the memory stream through
                ' the writer created above.
                Serializer.Serialize(xmlWriter, Me)

                ' Rewinding is required: after writing, the position is at the end of the data,
                ' and ReadToEnd would return an empty string.
                memoryStream.Seek(0, SeekOrigin.Begin)

                ' The caller's encoding is given here, so the bytes are read back as they were
                ' written. A byte order mark, if present, still decides the encoding.
                streamReader = New StreamReader(memoryStream, encoding)

                ' The Finally block still runs after this Return, disposing the reader first and
                ' then the stream.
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

        ''' <summary>
        ''' UTF-8 is what every overload without an encoding parameter uses, here and in SaveToFile
        ''' and LoadFromFile.
        ''' </summary>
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
            ' Both outputs are reset before the attempt, so after a failure obj is Nothing and
            ' never still holds a value the caller passed in.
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

        ''' <summary>
        ''' Works like the three-argument overload, but the caught exception is discarded, so the
        ''' caller learns only success or failure.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerItem) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerItem.Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServerItem
            ' This overload throws instead of returning False: bad XML, or a root element other
            ' than TremolFpServerItem, surfaces as an InvalidOperationException from
            ' XmlSerializer, and a Nothing string fails when the StringReader is built.
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                ' The parser reads characters from the StringReader, so no byte decoding happens
                ' at this step; the cast matches because this serializer is built only for
                ' TremolFpServerItem.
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
            ' A Boolean wrapper over the Sub overload that takes an encoding; because that
            ' overload is Overridable, a derived class that replaces it also changes what this
            ' wrapper does.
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
        ''' Returns the result of the encoding-aware wrapper with UTF-8, so failures come back the
        ''' same way through the exception parameter.
        ''' </summary>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            Return SaveToFile(fileName, System.Text.Encoding.UTF8, exception)
        End Function

        ''' <summary>
        ''' Throwing version with UTF-8; passing a Nothing or invalid path fails inside the
        ''' StreamWriter constructor.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, System.Text.Encoding.UTF8)
        End Sub

        Public Overridable Sub SaveToFile(fileName As String, encoding As System.Text.Encoding)
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The complete XML text is built before the file is opened, so if serialization
                ' throws, any existing file is left untouched.
                Dim xmlString As String = Serialize(encoding)
                ' False overwrites any existing file. The file is written in the encoding passed,
                ' matching the XML declaration, and WriteLine adds a line break after the XML.
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xmlString)
                ' Close writes the buffered text to disk; the Dispose in Finally covers the case
                ' where WriteLine throws before this line is reached.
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
        Public Shared Function LoadFromFile(fileName As String,  encoding As System.Text.Encoding, ByRef obj As TremolFpServerItem, ByRef exception As Exception) As Boolean
            ' Any failure, such as a missing file, text that is not XML or a root element that
            ' does not match, returns False with obj set to Nothing and the cause in exception.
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
           ' Passes UTF-8 as the fallback decoding; the file's byte order mark, if it has one,
           ' still takes precedence.
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerItem) As Boolean
            Dim exception As Exception = Nothing
            ' The exception detail is dropped; callers see only the Boolean and obj.
            Return TremolFpServerItem.LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerItem
           ' The throwing counterpart of SaveToFile(fileName), reading with UTF-8.
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8)
        End Function

        Public Shared Function LoadFromFile(fileName As String,  encoding As System.Text.Encoding) As TremolFpServerItem
            Dim fileStream As FileStream = Nothing
            Dim streamReader As StreamReader = Nothing
            Try
                ' FileMode.Open requires the file to exist, so a missing path throws
                ' FileNotFoundException; FileAccess.Read opens it read-only.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                ' StreamReader checks for a byte order mark before using the given encoding.
                streamReader = New StreamReader(fileStream, encoding)

                ' The whole file is read into one string, and that string is then parsed by
                ' Deserialize rather than by reading from the file stream.
                Dim xmlString As String = streamReader.ReadToEnd()

                ' Both streams are closed before parsing, so the file is released while
                ' deserialization runs; the Dispose calls in Finally then repeat on already closed
                ' objects.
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
        ''' One serializer shared by every instance and every Serialize and Deserialize call of this
        ''' class; it stays Nothing until first needed.
        ''' </summary>
        Private Shared sSerializer As XmlSerializer
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                ' Built on first use and then reused, so the serializer for this type is created
                ' once rather than on every call.
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServerItem))
                End If

                Return sSerializer
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A payment with a type text and an Amount, both written as attributes of a
    ''' TremolFpServerPayment root element; for example, Type "Cash" with Amount 10.50 gives
    ''' Type="Cash" Amount="10.50".
    ''' </summary>
    <Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerPayment

        ''' <summary>
        ''' Free text; when it is Nothing no Type attribute is written, and reading XML without that
        ''' attribute leaves it Nothing.
        ''' </summary>
        Private typeField As String

        ''' <summary>
        ''' Always written, even when zero, as invariant-culture text.
        ''' </summary>
        Private amountField As Decimal


        <XmlAttributeAttribute()> _
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = value
            End Set
        End Property

        <XmlAttributeAttribute()> _
        Public Property Amount() As Decimal
            Get
                Return Me.amountField
            End Get
            Set(ByVal value As Decimal)
                Me.amountField = value
            End Set
        End Property
#Region " Serialize/Deserialize "

        ''' <summary>
        ''' Serializes current TremolFpServerPayment object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        ''' <param name="encoding">Instance of object System.Text.Encoding</param>
        Public Overridable Function Serialize(encoding As System.Text.Encoding) As String

            ' Follows the same path as the item's Serialize: write into memory, rewind and decode.
            ' A newly created payment therefore serializes with Amount="0" and no Type attribute.
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing

            Try
                memoryStream = New MemoryStream()
                Dim xmlWriter As XmlWriter = Nothing
                Dim settings As New XmlWriterSettings()

                settings.Encoding = encoding

                xmlWriter = XmlWriter.Create(memoryStream, settings)
                ' No namespace set is passed, so XmlSerializer adds its default xsi and xsd
                ' namespace declarations to the root element.
                Serializer.Serialize(xmlWriter, Me)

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
        ''' Deserializes an xml string into an object of type TremolFpServerPayment
        ''' </summary>
        ''' <param name="xml">string xml value containing a serialized object of type TremolFpServerPayment</param>
        ''' <param name="obj">output object of type TremolFpServerPayment</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerPayment, ByRef exception As Exception) As Boolean
            ' Clearing obj first means a failed parse leaves the caller with Nothing, not an
            ' earlier payment.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServerPayment.Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerPayment) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerPayment.Deserialize(xml, obj, exception)
        End Function

        ''' <summary>
        ''' Throws for malformed XML or a root element other than TremolFpServerPayment; the Boolean
        ''' overloads above turn that into False.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As TremolFpServerPayment
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                Return CType(TremolFpServerPayment.Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServerPayment)
            Finally
                If stringReader IsNot Nothing Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Serializes current TremolFpServerPayment object into an XML document
        ''' </summary>
        ''' <param name="fileName">full path to the file where to save the xml document</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, encoding As System.Text.Encoding, ByRef exception As Exception) As Boolean
            ' Returns False on any exception from serializing, opening the file or writing to it,
            ' and passes the exception back; it returns True only after the file has been fully
            ' written and closed.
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
                ' Serialize runs before the file is opened, so a serialization error leaves any
                ' existing file intact.
                Dim xmlString As String = Serialize(encoding)
                ' Overwrites any existing file, in the encoding passed, plus a trailing line break.
                streamWriter = New StreamWriter(fileName, False, encoding)
                streamWriter.WriteLine(xmlString)
                ' Close writes the buffered text to disk; the Dispose in Finally still releases
                ' the file if WriteLine throws.
                streamWriter.Close()
            Finally
                If streamWriter IsNot Nothing Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Deserializes xml markup from file into an object of type TremolFpServerPayment
        ''' </summary>
        ''' <param name="fileName">string xml file to load and deserialize</param>
        ''' <param name="obj">Output object of type TremolFpServerPayment</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String,  encoding As System.Text.Encoding, ByRef obj As TremolFpServerPayment, ByRef exception As Exception) As Boolean
            ' Outputs are reset first; on failure obj is Nothing and exception holds the cause.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServerPayment.LoadFromFile(fileName, encoding)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerPayment, ByRef exception As Exception) As Boolean
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerPayment) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerPayment.LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerPayment
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8)
        End Function

        Public Shared Function LoadFromFile(fileName As String,  encoding As System.Text.Encoding) As TremolFpServerPayment
            Dim fileStream As FileStream = Nothing
            Dim streamReader As StreamReader = Nothing
            Try
                ' A missing file throws here; the Boolean overloads report it as False.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                streamReader = New StreamReader(fileStream, encoding)

                Dim xmlString As String = streamReader.ReadToEnd()

                ' Releasing the file before parsing means a long or failing parse does not keep
                ' the file open.
                streamReader.Close()
                fileStream.Close()

                Return TremolFpServerPayment.Deserialize(xmlString)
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
        ''' This class has its own shared serializer, separate from the item class, created lazily
        ''' the same way.
        ''' </summary>
        Private Shared sSerializer As XmlSerializer
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServerPayment))
                End If

                Return sSerializer
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A single free-text line carried in one Message attribute of a TremolFpServerAdditionalLine
    ''' root element.
    ''' </summary>
    <Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerAdditionalLine

        ''' <summary>
        ''' When it is Nothing, no Message attribute is written; characters such as &amp; or quotes
        ''' are escaped by the XML writer and restored when the XML is read.
        ''' </summary>
        Private messageField As String

        <XmlAttributeAttribute()> _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set(ByVal value As String)
                Me.messageField = value
            End Set
        End Property
   
#Region " Serialize/Deserialize "

        ''' <summary>
        ''' Serializes current TremolFpServerAdditionalLine object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        ''' <param name="encoding">Instance of object System.Text.Encoding</param>
        Public Overridable Function Serialize(encoding As System.Text.Encoding) As String
            ' Serializes through an XmlWriter into memory with the given encoding, rewinds, and
            ' decodes with that same encoding, giving text that starts with a matching XML
            ' declaration.
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing
            Try
                memoryStream = New MemoryStream()
                Dim xmlWriter As XmlWriter = Nothing
                Dim settings As New XmlWriterSettings()
                settings.Encoding = encoding
                xmlWriter = XmlWriter.Create(memoryStream, settings)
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
        ''' Deserializes an xml string into an object of type TremolFpServerAdditionalLine
        ''' </summary>
        ''' <param name="xml">string xml value containing a serialized object of type TremolFpServerAdditionalLine</param>
        ''' <param name="obj">output object of type TremolFpServerAdditionalLine</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerAdditionalLine, ByRef exception As Exception) As Boolean
            ' Both outputs start cleared, so the Boolean result and obj always agree: True with an
            ' object, or False with Nothing.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServerAdditionalLine.Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerAdditionalLine) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerAdditionalLine.Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServerAdditionalLine
            Dim stringReader As StringReader = Nothing
            Try
                stringReader = New StringReader(xml)
                ' Throws for malformed XML, a wrong root element or a Nothing string; the Boolean
                ' overloads catch this.
                Return CType(TremolFpServerAdditionalLine.Serializer.Deserialize(XmlReader.Create(stringReader)), TremolFpServerAdditionalLine)
            Finally
                If stringReader IsNot Nothing Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Serializes current TremolFpServerAdditionalLine object into an XML document
        ''' </summary>
        ''' <param name="fileName">full path to the file where to save the xml document</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, encoding As System.Text.Encoding, ByRef exception As Exception) As Boolean
            ' A Boolean wrapper: the exception from opening or writing the file is returned
            ' instead of thrown.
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
                ' The text is produced before the file is opened, so a failure here does not
                ' truncate an existing file.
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
        ''' Deserializes xml markup from file into an object of type TremolFpServerAdditionalLine
        ''' </summary>
        ''' <param name="fileName">string xml file to load and deserialize</param>
        ''' <param name="obj">Output object of type TremolFpServerAdditionalLine</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if succeeded and false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, encoding As System.Text.Encoding,  ByRef obj As TremolFpServerAdditionalLine, ByRef exception As Exception) As Boolean
            ' Any failure while reading or parsing returns False, with obj set to Nothing.
            exception = Nothing
            obj = Nothing
            Try
                obj = TremolFpServerAdditionalLine.LoadFromFile(fileName, encoding)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function
        Public Shared Function LoadFromFile(fileName As String,  ByRef obj As TremolFpServerAdditionalLine, ByRef exception As Exception) As Boolean
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8, obj, exception)
        End Function
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerAdditionalLine) As Boolean
            Dim exception As Exception = Nothing
            Return TremolFpServerAdditionalLine.LoadFromFile(fileName, obj, exception)
        End Function
        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerAdditionalLine
           Return LoadFromFile(fileName, System.Text.Encoding.UTF8)
        End Function
        Public Shared Function LoadFromFile(fileName As String, encoding As System.Text.Encoding) As TremolFpServerAdditionalLine
            Dim fileStream As FileStream = Nothing
            Dim streamReader As StreamReader = Nothing
            Try
                ' Opens an existing file read-only; a missing file throws FileNotFoundException.
                fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                streamReader = New StreamReader(fileStream, encoding)
                Dim xmlString As String = streamReader.ReadToEnd()
                ' Closed before parsing, so the file is no longer held while Deserialize works on
                ' the string.
                streamReader.Close()
                fileStream.Close()
                Return TremolFpServerAdditionalLine.Deserialize(xmlString)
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


        Private Shared sSerializer As XmlSerializer
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                ' Created on the first Serialize or Deserialize call of this class and kept for
                ' all later ones.
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServerAdditionalLine))
                End If

                Return sSerializer
            End Get
        End Property
    End Class

End Namespace
