' Converts two small value holders, a payment with a type and an amount and a single message line,
' to and from XML text and files. Each class has its own copy of the same helpers. Serialize runs
' the instance through a class-wide XmlSerializer built on first use and returns the text.
' SaveToFile serializes first and then writes that text to disk. LoadFromFile reads a whole file
' into a string and passes it to Deserialize, which parses it back. The Boolean overloads wrap the
' throwing ones, turning any exception into a False result with the exception handed out through a
' ByRef parameter.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace Obicni
    ''' <summary>
    ''' With no XmlRoot, the class is written as a root element named after the class, and both
    ''' properties become attributes of that element.
    ''' </summary>
    <Serializable(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"), _
    XmlType(AnonymousType:=True)> _
    Public Class TremolFpServerPayment

        Private typeField As String

        Private amountField As Decimal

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
        ''' The Decimal is written through the XML type conversions, so the separator is a period
        ''' whatever the current culture. Being a value type, Amount is always emitted, as 0 when
        ''' unset, whereas a Nothing Type is left out of the output.
        ''' </summary>
        <XmlAttribute()> _
        Public Property Amount() As Decimal
            Get
                Return Me.amountField
            End Get
            Set(ByVal value As Decimal)
                Me.amountField = value
            End Set
        End Property


#Region "Serialize/Deserialize"

        ''' <summary>
        ''' Built on first access and kept in sSerializer for every later call in this class,
        ''' because constructing an XmlSerializer generates and loads serialization code, which is
        ''' costly.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If sSerializer Is Nothing Then sSerializer = New XmlSerializer(GetType(TremolFpServerPayment))
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

        ''' <summary>
        ''' Writes into a MemoryStream rather than a StringWriter so the XML declaration names the
        ''' requested encoding instead of UTF-16. No XmlSerializerNamespaces is passed, so the root
        ''' element gets the default xsi and xsd namespace declarations.
        ''' </summary>
        Overridable Function Serialize(ByVal encoding As Encoding) As String
            Dim ms As MemoryStream = Nothing
            Dim sr As StreamReader = Nothing

            ms = Nothing
            Try
                ms = New MemoryStream()

                Dim settings As New System.Xml.XmlWriterSettings()
                settings.Encoding = encoding

                Dim writer As Xml.XmlWriter
                writer = Xml.XmlWriter.Create(ms, settings)

                Serializer.Serialize(writer, Me)
                ' Rewinds so the reader starts at the first byte written; without it ReadToEnd
                ' would return an empty string.
                ms.Seek(0, SeekOrigin.Begin)

                ' The caller's encoding is given, so the bytes are read back as they were written.
                sr = New StreamReader(ms, encoding)
                ' A leading byte order mark, as Encoding.UTF8 writes, is consumed by the
                ' StreamReader, so the returned string starts directly with the XML declaration.
                Return sr.ReadToEnd()
            Finally
                ' Disposing the reader also closes the MemoryStream, so the second Dispose on ms
                ' does nothing.
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' UTF8 is the default used by every overload in the class that takes no encoding.
        ''' </summary>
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
        Shared Function Deserialize(ByVal xml As String, ByRef obj As TremolFpServerPayment, ByRef exception As System.Exception) As Boolean
            ' Both ByRef values are reset first, so a failure leaves obj as Nothing and a success
            ' leaves exception as Nothing.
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
        ''' <summary>
        ''' Discards the exception; only the return value tells the caller whether obj was filled.
        ''' </summary>
        Shared Function Deserialize(ByVal xml As String, ByRef obj As TremolFpServerPayment) As Boolean
            Dim exception As System.Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        ''' <summary>
        ''' Throws on malformed XML or on a root element other than TremolFpServerPayment, which
        ''' XmlSerializer reports as InvalidOperationException. A Nothing string throws from the
        ''' StringReader constructor. The Object returned by Serializer.Deserialize is converted to
        ''' the class type on return.
        ''' </summary>
        Shared Function Deserialize(ByVal xml As String) As TremolFpServerPayment
            Dim sr As StringReader = Nothing

            Try
                sr = New StringReader(xml)
                Return Serializer.Deserialize(System.Xml.XmlReader.Create(sr))
            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try
        End Function
        ''' <summary>
        ''' Returns False with the exception instead of throwing, for example when the directory
        ''' does not exist or the file is locked.
        ''' </summary>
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
        ''' <summary>
        ''' The file is written in the encoding argument, matching the XML declaration, and any
        ''' existing file is overwritten.
        ''' </summary>
        Overridable Sub SaveToFile(ByVal fileName As String, ByVal encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                ' Serializing before the StreamWriter is opened means a serialization failure
                ' leaves any existing file untouched, since opening with append False truncates
                ' it.
                Dim xml As String = Serialize(encoding)

                sw = New StreamWriter(fileName, False, encoding)
                ' WriteLine adds a trailing newline after the XML, and the StreamWriter writes the
                ' encoding's own preamble, such as the UTF8 byte order mark.
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub
        ''' <summary>
        ''' Returns False with the exception when the file is missing (FileMode.Open does not create
        ''' it), cannot be read, or does not hold a valid payment element.
        ''' </summary>
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding, ByRef obj As TremolFpServerPayment, ByRef exception As System.Exception) As Boolean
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
        Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TremolFpServerPayment, ByRef exception As System.Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, exception)
        End Function
        Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TremolFpServerPayment) As Boolean
            Dim exception As System.Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        Shared Function LoadFromFile(ByVal fileName As String) As TremolFpServerPayment
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function
        ''' <summary>
        ''' Reads the whole file into memory before parsing. A byte order mark in the file takes
        ''' precedence over the encoding argument, because this StreamReader constructor detects
        ''' marks by default.
        ''' </summary>
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding) As TremolFpServerPayment
            Dim fs As FileStream = Nothing
            Dim sr As StreamReader = Nothing

            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, encoding)

                Dim xml As String = sr.ReadToEnd()

                ' Both streams are closed before parsing, so the file handle is released while
                ' Deserialize runs. The Dispose calls in Finally matter only when an exception
                ' skips these lines.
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

    ''' <summary>
    ''' Single-attribute counterpart of the payment class, written as one element with a Message
    ''' attribute. A Nothing message gives an element with no attribute at all.
    ''' </summary>
    <Serializable(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    XmlType(AnonymousType:=True), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerAdditionalLine

        Private messageField As String

        <XmlAttribute()> _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set(ByVal value As String)
                Me.messageField = value
            End Set
        End Property


#Region "Serialize/Deserialize"

        ''' <summary>
        ''' Kept apart from the payment class's cache, because each XmlSerializer is bound to the
        ''' one type it was built for.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If sSerializer Is Nothing Then sSerializer = New XmlSerializer(GetType(TremolFpServerAdditionalLine))
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

        ''' <summary>
        ''' Uses the same memory-stream round trip as the payment class, so the declaration and the
        ''' returned text agree on the encoding.
        ''' </summary>
        Overridable Function Serialize(ByVal encoding As Encoding) As String
            Dim ms As MemoryStream = Nothing
            Dim sr As StreamReader = Nothing

            ms = Nothing
            Try
                ms = New MemoryStream()

                Dim settings As New System.Xml.XmlWriterSettings()
                settings.Encoding = encoding

                Dim writer As Xml.XmlWriter
                writer = Xml.XmlWriter.Create(ms, settings)

                Serializer.Serialize(writer, Me)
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
        Shared Function Deserialize(ByVal xml As String, ByRef obj As TremolFpServerAdditionalLine, ByRef exception As System.Exception) As Boolean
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
        Shared Function Deserialize(ByVal xml As String, ByRef obj As TremolFpServerAdditionalLine) As Boolean
            Dim exception As System.Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        ''' <summary>
        ''' Expects a root element named TremolFpServerAdditionalLine; any other root fails with
        ''' InvalidOperationException.
        ''' </summary>
        Shared Function Deserialize(ByVal xml As String) As TremolFpServerAdditionalLine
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
        ''' <summary>
        ''' The file is written in the encoding passed, matching the XML declaration.
        ''' </summary>
        Overridable Sub SaveToFile(ByVal fileName As String, ByVal encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                ' As in the payment class, the text is produced before the file is opened and
                ' truncated.
                Dim xml As String = Serialize(encoding)

                sw = New StreamWriter(fileName, False, encoding)
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding, ByRef obj As TremolFpServerAdditionalLine, ByRef exception As System.Exception) As Boolean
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
        Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TremolFpServerAdditionalLine, ByRef exception As System.Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, exception)
        End Function
        Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TremolFpServerAdditionalLine) As Boolean
            Dim exception As System.Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        Shared Function LoadFromFile(ByVal fileName As String) As TremolFpServerAdditionalLine
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function
        ''' <summary>
        ''' A missing file raises FileNotFoundException here; the Boolean overloads above turn it
        ''' into a False result.
        ''' </summary>
        Shared Function LoadFromFile(ByVal fileName As String, ByVal encoding As Encoding) As TremolFpServerAdditionalLine
            Dim fs As FileStream = Nothing
            Dim sr As StreamReader = Nothing

            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, encoding)

                Dim xml As String = sr.ReadToEnd()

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
