' Builds and reads a command document in XML: a root TremolFpServer element with Command and
' RefundReceipt attributes, holding repeated Item elements followed by repeated AdditionalLine
' elements. Each of the three classes caches its own XmlSerializer and has the same round trip:
' Serialize writes through an XmlWriter into memory and decodes the bytes to text, Deserialize
' parses text, and SaveToFile and LoadFromFile wrap those two around a file. The line classes can
' also be saved and loaded on their own, with their class names as root elements. Overloads with a
' ByRef exception return False instead of throwing, and those without an encoding use UTF-8.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.ComponentModel

Namespace ReklamiraniObicni

    ''' <summary>
    ''' The empty namespace on XmlRoot makes the document element an unqualified TremolFpServer. For
    ''' example, an instance with one entry in each list and Command left as Nothing gives
    ''' &lt;TremolFpServer RefundReceipt="0"&gt;&lt;Item .../&gt;&lt;AdditionalLine
    ''' .../&gt;&lt;/TremolFpServer&gt;.
    ''' </summary>
    <Serializable()> _
    <DesignerCategory("code")> _
    <XmlRoot(Namespace:="", IsNullable:=False)> _
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")> _
    <XmlType(AnonymousType:=True)> _
    Public Class TremolFpServer
        ''' <summary>
        ''' Each list entry becomes its own Item element directly under the root, with no wrapping
        ''' element, and Order 0 and 1 write every Item before any AdditionalLine. The element types
        ''' resolve to the classes in this namespace, not to the same-named ones in
        ''' ReklamiraniKlijentski.
        ''' </summary>
        <XmlElement("Item", Order:=0)> _
        Public Property Item As List(Of TremolFpServerItem)

        <XmlElement("AdditionalLine", Order:=1)> _
        Public Property AdditionalLine As List(Of TremolFpServerAdditionalLine)

        ''' <summary>
        ''' Omitted from the XML while Nothing.
        ''' </summary>
        <XmlAttribute()> _
        Public Property Command As String

        ''' <summary>
        ''' As a value type with no matching Specified member, it is always written, as
        ''' RefundReceipt="0" for a new instance. On load, a negative value or one above 4294967295
        ''' fails.
        ''' </summary>
        <XmlAttribute()> _
        Public Property RefundReceipt As UInt32

        ''' <summary>
        ''' Starts both lists empty so entries can be added at once without a Nothing check; an
        ''' empty list writes no elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            AdditionalLine = New List(Of TremolFpServerAdditionalLine)
            Item = New List(Of TremolFpServerItem)
        End Sub

        ''' <summary>
        ''' Created on the first Serialize or Deserialize call and reused after that, with no lock
        ''' around the check.
        ''' </summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServer))
                End If
                Return sSerializer
            End Get
        End Property

        Private Shared sSerializer As XmlSerializer

        ''' <summary>
        ''' Writes the whole document in one pass, with every Item and AdditionalLine nested inside.
        ''' The declaration names the passed encoding because the writer targets bytes, not a
        ''' string.
        ''' </summary>
        Public Overridable Function Serialize(encoding As Encoding) As String
            Dim xml As String = Nothing
            Dim sr As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing

            ' A namespace set holding only an empty prefix and namespace stops the serializer from
            ' adding xmlns:xsi and xmlns:xsd to the root element.
            Dim ns As New XmlSerializerNamespaces()
            ns.Add(String.Empty, String.Empty)

            Try
                ms = New MemoryStream()
                Dim xw As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = encoding})
                Serializer.Serialize(xw, Me, ns)
                ' Rewinds so ReadToEnd sees the written bytes; left at the end, it would return an
                ' empty string.
                ms.Seek(0, SeekOrigin.Begin)
                ' The chosen encoding is given here; a byte-order mark, if written, still picks
                ' the decoding and is dropped from the text.
                sr = New StreamReader(ms, encoding)
                xml = sr.ReadToEnd
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If

                If Not ms Is Nothing Then
                    ms.Dispose()
                End If
            End Try

            Return xml
        End Function

        Public Overridable Function Serialize() As String
            Return Serialize(Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Clears obj first, so on False it is Nothing and the exception holds the cause; on True
        ''' the exception stays Nothing.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing
            obj = Nothing

            Try
                obj = Deserialize(xml)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServer) As Boolean
            Dim [exception] As Exception = Nothing
            Return Deserialize(xml, obj, [exception])
        End Function

        ''' <summary>
        ''' Requires TremolFpServer as the root element. Text from TremolFpServerItem.Serialize,
        ''' whose root is TremolFpServerItem, is rejected with InvalidOperationException, as is
        ''' malformed XML, and a Nothing string throws ArgumentNullException.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As TremolFpServer
            Dim sr As StringReader = Nothing

            Try
                sr = New StringReader(xml)
                Return DirectCast(Serializer.Deserialize(XmlReader.Create(sr)), TremolFpServer)
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns False with the exception for any failure in serializing, creating or writing the
        ''' file.
        ''' </summary>
        Public Overridable Function SaveToFile(fileName As String, encoding As Encoding, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing

            Try
                SaveToFile(fileName, encoding)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Overridable Function SaveToFile(fileName As String, ByRef [exception] As Exception) As Boolean
            Return SaveToFile(fileName, Encoding.UTF8, [exception])
        End Function


        ''' <summary>
        ''' Goes through the overridable encoding overload with UTF-8, so an override of that
        ''' overload also changes this one.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, Encoding.UTF8)
        End Sub

        ''' <summary>
        ''' Serializing before the file is opened means an exception from Serialize leaves an
        ''' existing file unchanged. Once the writer is created, append False has already emptied
        ''' the file.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                Dim xml As String = Serialize(encoding)

                ' Written in the encoding named by the XML declaration.
                sw = New StreamWriter(fileName, append:=False, encoding:=encoding)
                ' WriteLine ends the file with a line break after the closing tag, which
                ' LoadFromFile accepts as trailing whitespace.
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If Not sw Is Nothing Then
                    sw.Dispose()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' A missing file, unreadable content or XML for another root gives False and obj Nothing
        ''' rather than an exception.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding, ByRef obj As TremolFpServer, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing
            obj = Nothing

            Try
                obj = LoadFromFile(fileName, encoding)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServer, ByRef [exception] As Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, [exception])
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServer) As Boolean
            Dim [exception] As Exception = Nothing
            Return LoadFromFile(fileName, obj, [exception])
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServer
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Reads the whole file as text, then parses it with Deserialize. A byte-order mark at the
        ''' start of the file selects the decoding in place of the passed encoding, so passing UTF-8
        ''' for a file that starts with a UTF-16 mark still decodes it as UTF-16.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServer
            Dim fs As FileStream = Nothing
            Dim sr As StreamReader = Nothing

            Try
                ' FileMode.Open throws FileNotFoundException for a missing file before anything is
                ' read. FileAccess.Read lets a file be opened even when it cannot be written.
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, encoding)
                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Both streams are closed before parsing starts, so a parse failure leaves no open
                ' handle.
                Return Deserialize(xml)
            Finally
                ' On the success path, these disposes repeat the closes above with no effect; they
                ' matter when opening the reader or reading threw.
                If Not fs Is Nothing Then
                    fs.Dispose()
                End If

                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Has the same six attributes as an Item entry of TremolFpServer, but serialized alone the
    ''' element is named TremolFpServerItem. Deserialize here therefore rejects a bare &lt;Item
    ''' .../&gt; taken from a root document.
    ''' </summary>
    <Serializable()> _
    <XmlType(AnonymousType:=True)> _
    <DesignerCategory("code")> _
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerItem

        <XmlAttribute()> _
        Public Property Description As String

        ''' <summary>
        ''' Quantity and Price are decimals written with invariant formatting: 0.5 becomes "0.5"
        ''' under any culture, and "0,5" fails to read back.
        ''' </summary>
        <XmlAttribute()> _
        Public Property Quantity As Decimal

        <XmlAttribute()> _
        Public Property Price As Decimal

        ''' <summary>
        ''' VatInfo and Department accept 0 to 255 only; a larger number in the XML makes
        ''' Deserialize throw.
        ''' </summary>
        <XmlAttribute()> _
        Public Property VatInfo As Byte

        <XmlAttribute()> _
        Public Property Department As Byte

        ''' <summary>
        ''' Free text, like Description, and like it omitted when Nothing. The numeric attributes
        ''' above are always written, so a new instance still carries four zero-valued attributes.
        ''' </summary>
        <XmlAttribute()> _
        Public Property Discount As String


        ''' <summary>
        ''' A lazily created cache for this class only. It is separate from the root's serializer,
        ''' although that one also handles this type where it appears as Item.
        ''' </summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServerItem))
                End If
                Return sSerializer
            End Get
        End Property

        Private Shared sSerializer As XmlSerializer

        ''' <summary>
        ''' Without a namespace set, the serializer adds xmlns:xsi and xmlns:xsd to the
        ''' TremolFpServerItem element, unlike TremolFpServer.Serialize.
        ''' </summary>
        Public Overridable Function Serialize(encoding As Encoding) As String
            Dim xml As String = Nothing
            Dim sr As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing

            Try
                ms = New MemoryStream()
                Dim xw As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = encoding})
                Serializer.Serialize(xw, Me)
                ms.Seek(0, SeekOrigin.Begin)
                sr = New StreamReader(ms, encoding)
                xml = sr.ReadToEnd
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If

                If Not ms Is Nothing Then
                    ms.Dispose()
                End If
            End Try

            Return xml
        End Function

        Public Overridable Function Serialize() As String
            Return Serialize(Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Never throws: on failure obj is Nothing and the exception is returned through the ByRef
        ''' parameter.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerItem, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing
            obj = Nothing

            Try
                obj = Deserialize(xml)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerItem) As Boolean
            Dim [exception] As Exception = Nothing
            Return Deserialize(xml, obj, [exception])
        End Function

        ''' <summary>
        ''' Wraps the text in a StringReader and an XmlReader; invalid XML, a different root or
        ''' unconvertible attribute text throws InvalidOperationException.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As TremolFpServerItem
            Dim sr As StringReader = Nothing

            Try
                sr = New StringReader(xml)
                Return DirectCast(Serializer.Deserialize(XmlReader.Create(sr)), TremolFpServerItem)
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try
        End Function

        Public Overridable Function SaveToFile(fileName As String, encoding As Encoding, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing

            Try
                SaveToFile(fileName, encoding)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Overridable Function SaveToFile(fileName As String, ByRef [exception] As Exception) As Boolean
            Return SaveToFile(fileName, Encoding.UTF8, [exception])
        End Function


        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, Encoding.UTF8)
        End Sub

        ''' <summary>
        ''' The XML is produced before the file is touched, so a failure there leaves an existing
        ''' file intact; after that, the file is replaced, not appended to.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                Dim xml As String = Serialize(encoding)

                sw = New StreamWriter(fileName, append:=False, encoding:=encoding)
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If Not sw Is Nothing Then
                    sw.Dispose()
                End If
            End Try
        End Sub

        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding, ByRef obj As TremolFpServerItem, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing
            obj = Nothing

            Try
                obj = LoadFromFile(fileName, encoding)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerItem, ByRef [exception] As Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, [exception])
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerItem) As Boolean
            Dim [exception] As Exception = Nothing
            Return LoadFromFile(fileName, obj, [exception])
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerItem
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Opens read-only and decodes the whole file, with a byte-order mark taking precedence
        ''' over the passed encoding, then hands the text to Deserialize.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServerItem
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
                If Not fs Is Nothing Then
                    fs.Dispose()
                End If

                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Serialized alone, it is a TremolFpServerAdditionalLine element; inside TremolFpServer, the
    ''' same data appears as an AdditionalLine element after all Item elements.
    ''' </summary>
    <Serializable()> _
    <XmlType(AnonymousType:=True)> _
    <DesignerCategory("code")> _
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")> _
    Public Class TremolFpServerAdditionalLine

        ''' <summary>
        ''' The only attribute, left out of the XML while Nothing, so a new instance serializes as
        ''' an element with no attributes apart from the namespace declarations.
        ''' </summary>
        <XmlAttribute()> _
        Public Property Message As String


        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If sSerializer Is Nothing Then
                    sSerializer = New XmlSerializer(GetType(TremolFpServerAdditionalLine))
                End If
                Return sSerializer
            End Get
        End Property

        Private Shared sSerializer As XmlSerializer

        Public Overridable Function Serialize(encoding As Encoding) As String
            Dim xml As String = Nothing
            Dim sr As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing

            Try
                ms = New MemoryStream()
                Dim xw As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = encoding})
                Serializer.Serialize(xw, Me)
                ms.Seek(0, SeekOrigin.Begin)
                sr = New StreamReader(ms, encoding)
                xml = sr.ReadToEnd
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If

                If Not ms Is Nothing Then
                    ms.Dispose()
                End If
            End Try

            Return xml
        End Function

        Public Overridable Function Serialize() As String
            Return Serialize(Encoding.UTF8)
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerAdditionalLine, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing
            obj = Nothing

            Try
                obj = Deserialize(xml)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As TremolFpServerAdditionalLine) As Boolean
            Dim [exception] As Exception = Nothing
            Return Deserialize(xml, obj, [exception])
        End Function

        Public Shared Function Deserialize(xml As String) As TremolFpServerAdditionalLine
            Dim sr As StringReader = Nothing

            Try
                sr = New StringReader(xml)
                Return DirectCast(Serializer.Deserialize(XmlReader.Create(sr)), TremolFpServerAdditionalLine)
            Finally
                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try
        End Function

        Public Overridable Function SaveToFile(fileName As String, encoding As Encoding, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing

            Try
                SaveToFile(fileName, encoding)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Overridable Function SaveToFile(fileName As String, ByRef [exception] As Exception) As Boolean
            Return SaveToFile(fileName, Encoding.UTF8, [exception])
        End Function


        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, Encoding.UTF8)
        End Sub

        ''' <summary>
        ''' Overwrites the file with the XML plus a trailing line break, in the passed encoding.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                Dim xml As String = Serialize(encoding)

                sw = New StreamWriter(fileName, append:=False, encoding:=encoding)
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If Not sw Is Nothing Then
                    sw.Dispose()
                End If
            End Try
        End Sub

        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding, ByRef obj As TremolFpServerAdditionalLine, ByRef [exception] As Exception) As Boolean
            [exception] = Nothing
            obj = Nothing

            Try
                obj = LoadFromFile(fileName, encoding)
                Return True
            Catch e As Exception
                [exception] = e
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerAdditionalLine, ByRef [exception] As Exception) As Boolean
            Return LoadFromFile(fileName, Encoding.UTF8, obj, [exception])
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As TremolFpServerAdditionalLine) As Boolean
            Dim [exception] As Exception = Nothing
            Return LoadFromFile(fileName, obj, [exception])
        End Function

        Public Shared Function LoadFromFile(fileName As String) As TremolFpServerAdditionalLine
            Return LoadFromFile(fileName, Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Reads the file fully and closes both streams before parsing, so a parse failure leaves
        ''' no file handle open; a missing file raises FileNotFoundException.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServerAdditionalLine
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
                If Not fs Is Nothing Then
                    fs.Dispose()
                End If

                If Not sr Is Nothing Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class
End Namespace
