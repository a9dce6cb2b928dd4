' Maps two kinds of line to XML attributes and moves them between objects, strings and files: an
' item with Description, Quantity, Price, VatInfo, Department and Discount, and an additional line
' with one Message. Both classes follow the same path: Serialize writes through an XmlWriter into
' memory and decodes the bytes to text, Deserialize parses text back, and SaveToFile and
' LoadFromFile put a file around those two. Each class keeps its own lazily built XmlSerializer in
' a shared field. Overloads taking a ByRef exception catch every failure and return False; the
' others throw, and overloads without an encoding use UTF-8.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.ComponentModel

Namespace ReklamiraniKlijentski

    ''' <summary>
    ''' With no XmlRoot, an instance serialized alone becomes a TremolFpServerItem element carrying
    ''' all six properties as attributes. String properties left as Nothing are omitted, while the
    ''' numeric ones are always written, so a new instance yields Quantity="0" Price="0" VatInfo="0"
    ''' Department="0".
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")> _
    <XmlType(AnonymousType:=True)> _
    <DesignerCategory("code")> _
    Public Class TremolFpServerItem
        <XmlAttribute()> _
        Public Property Description As String

        ''' <summary>
        ''' Decimal attributes use invariant formatting both ways: 12.5 is written as "12.5" under
        ''' any culture, and reading "12,5" fails.
        ''' </summary>
        <XmlAttribute()> _
        Public Property Quantity As Decimal

        <XmlAttribute()> _
        Public Property Price As Decimal

        ''' <summary>
        ''' Byte attributes accept only 0 to 255 when read; text such as Department="300" makes
        ''' Deserialize throw.
        ''' </summary>
        <XmlAttribute()> _
        Public Property VatInfo As Byte

        <XmlAttribute()> _
        Public Property Department As Byte

        <XmlAttribute()> _
        Public Property Discount As String


        ''' <summary>
        ''' Built on first use and reused afterwards. There is no lock, so threads making the first
        ''' call together may each build one, and the last assignment is kept.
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
        ''' Writing to bytes rather than to a string lets the XML declaration name the passed
        ''' encoding, which SaveToFile then matches when it writes the file. SaveToFile routes
        ''' through this overridable method, so an override changes what is written.
        ''' </summary>
        Public Overridable Function Serialize(encoding As Encoding) As String
            Dim xml As String = Nothing
            Dim sr As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing

            Try
                ms = New MemoryStream()
                Dim xw As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = encoding})
                Serializer.Serialize(xw, Me)
                ' Rewinds after writing; without it ReadToEnd would start at the end of the data
                ' and return an empty string.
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
        ''' Returns True with obj set, or False with obj Nothing and the caught exception, for
        ''' example on malformed XML or a root element other than TremolFpServerItem. obj is cleared
        ''' first, so an instance passed in never survives a failure.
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
        ''' Throws ArgumentNullException for a Nothing string and InvalidOperationException for
        ''' malformed XML or attribute text that cannot be converted. Because the input is already
        ''' text, any encoding named in its declaration plays no part.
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

        ''' <summary>
        ''' Catches every failure, whether from serializing or from the file system, and reports it
        ''' instead of throwing.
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


        Public Overridable Sub SaveToFile(fileName As String)
            SaveToFile(fileName, Encoding.UTF8)
        End Sub

        ''' <summary>
        ''' Overwrites any existing file. The XML is built before the file is opened, so a
        ''' serialization failure leaves an existing file as it was. WriteLine then adds a line
        ''' break after the closing tag, which loading accepts as trailing whitespace.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String, encoding As Encoding)
            Dim sw As StreamWriter = Nothing

            Try
                Dim xml As String = Serialize(encoding)

                ' Files are written in the encoding passed, matching the XML declaration.
                sw = New StreamWriter(fileName, append:=False, encoding:=encoding)
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If Not sw Is Nothing Then
                    sw.Dispose()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Any failure, including a missing file, gives False and obj Nothing instead of an
        ''' exception.
        ''' </summary>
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
        ''' Opens the file read-only, throwing FileNotFoundException if it is missing, and reads the
        ''' whole file before parsing. A byte-order mark at its start picks the decoding over the
        ''' passed encoding.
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
                ' Both streams are already closed once reading succeeds. These calls matter only
                ' when opening the reader or reading threw, and a second dispose does nothing.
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
    ''' Serialized alone, this becomes a TremolFpServerAdditionalLine element whose only attribute,
    ''' Message, is omitted while Nothing. The helpers below follow the same steps as those of
    ''' TremolFpServerItem.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0")> _
    <XmlType(AnonymousType:=True)> _
    <DesignerCategory("code")> _
    Public Class TremolFpServerAdditionalLine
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

        ''' <summary>
        ''' The string is decoded from the written bytes in the given encoding, or by their
        ''' byte-order mark when there is one.
        ''' </summary>
        Public Overridable Function Serialize(encoding As Encoding) As String
            Dim xml As String = Nothing
            Dim sr As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing

            Try
                ms = New MemoryStream()
                Dim xw As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = encoding})
                Serializer.Serialize(xw, Me)
                ' Rewinds so the reader starts at the first written byte.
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
        ''' On False, obj is Nothing even if the caller passed an instance in.
        ''' </summary>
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
                ' Fails with InvalidOperationException when the root element is not
                ' TremolFpServerAdditionalLine, so an item's XML is rejected here.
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
        ''' Creates the file with append False, so any earlier content is replaced rather than added
        ''' to.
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

        ''' <summary>
        ''' Reports a missing or unreadable file, or bad XML, through the ByRef exception and
        ''' returns False.
        ''' </summary>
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

        Public Shared Function LoadFromFile(fileName As String, encoding As Encoding) As TremolFpServerAdditionalLine
            Dim fs As FileStream = Nothing
            Dim sr As StreamReader = Nothing

            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs, encoding)
                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Parsing happens after both streams are closed, so a parse failure leaves no file
                ' handle open.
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
