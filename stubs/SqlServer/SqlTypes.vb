' Stands in for: SQL Server's data types as they travel in TDS (TYPE_INFO and values),
' and the conversions between them and the values SQLite stores.
Imports System.Globalization
Imports System.Text

Namespace SqlServer

    ''' <summary>A declared T-SQL type such as int, decimal(18,2) or nvarchar(50).</summary>
    Public Class SqlType
        Public Name As String = "int"
        Public Length As Integer = 0   ' chars or bytes; -1 = max
        Public Precision As Integer = 18
        Public Scale As Integer = 0

        Public Shared ReadOnly Int As New SqlType With {.Name = "int"}

        Public Shared Function Parse(text As String) As SqlType
            Dim t As New SqlType()
            text = text.Trim()
            Dim p = text.IndexOf("("c)
            Dim args As String() = {}
            If p >= 0 Then
                Dim q = text.LastIndexOf(")"c)
                If q < p Then q = text.Length
                args = text.Substring(p + 1, q - p - 1).Split(","c)
                text = text.Substring(0, p).Trim()
            End If
            t.Name = text.Replace("[", "").Replace("]", "").Trim().ToLowerInvariant()
            If t.Name.StartsWith("dbo.") Then t.Name = t.Name.Substring(4)
            Select Case t.Name
                Case "integer" : t.Name = "int"
                Case "dec" : t.Name = "decimal"
                Case "double precision" : t.Name = "float"
                Case "character varying", "char varying" : t.Name = "varchar"
                Case "national character varying", "national char varying" : t.Name = "nvarchar"
                Case "rowversion" : t.Name = "timestamp"
                Case "sysname" : t.Name = "nvarchar" : t.Length = 128
            End Select
            Select Case t.Name
                Case "decimal", "numeric"
                    t.Precision = If(args.Length > 0, CInt(Val(args(0))), 18)
                    t.Scale = If(args.Length > 1, CInt(Val(args(1))), 0)
                Case "money" : t.Precision = 19 : t.Scale = 4
                Case "smallmoney" : t.Precision = 10 : t.Scale = 4
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                    If args.Length > 0 Then
                        Dim a = args(0).Trim().ToLowerInvariant()
                        t.Length = If(a = "max" OrElse a = "-1", -1, CInt(Val(a)))
                    ElseIf t.Length = 0 Then
                        t.Length = 1
                    End If
                Case "text", "ntext", "image", "xml" : t.Length = -1
                Case "time", "datetime2", "datetimeoffset"
                    t.Scale = If(args.Length > 0, CInt(Val(args(0))), 7)
                Case "float"
                    If args.Length > 0 AndAlso Val(args(0)) <= 24 Then t.Name = "real"
            End Select
            Return t
        End Function

        ''' <summary>T-SQL spelling, e.g. nvarchar(50), decimal(18,2).</summary>
        Public Overrides Function ToString() As String
            Select Case Name
                Case "decimal", "numeric" : Return Name & "(" & Precision & "," & Scale & ")"
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                    Return Name & "(" & If(Length = -1, "max", Length.ToString()) & ")"
                Case "time", "datetime2", "datetimeoffset" : Return Name & "(" & Scale & ")"
                Case Else : Return Name
            End Select
        End Function

        ''' <summary>The SQLite column type that keeps the T-SQL type readable and sets the affinity.</summary>
        Public Function SqliteDecl() As String
            Dim aff As String
            Select Case Kind
                Case "i" : aff = "xint"
                Case "n" : aff = "xnum"
                Case "f" : aff = "xreal"
                Case "b" : aff = "xblob"
                Case Else : aff = "xtext"
            End Select
            Return aff & " " & ToString().Replace("(max)", "(-1)")
        End Function

        ''' <summary>Reads the T-SQL type back from a SQLite declared type (see SqliteDecl).</summary>
        Public Shared Function FromDecl(decl As String) As SqlType
            If String.IsNullOrEmpty(decl) Then Return Nothing
            Dim d = decl.Trim()
            Dim sp = d.IndexOf(" "c)
            If sp > 0 AndAlso d.StartsWith("x", StringComparison.OrdinalIgnoreCase) Then
                Select Case d.Substring(0, sp).ToLowerInvariant()
                    Case "xint", "xnum", "xreal", "xblob", "xtext"
                        Return Parse(d.Substring(sp + 1).Replace("(-1)", "(max)"))
                End Select
            End If
            Select Case d.ToUpperInvariant()
                Case "INTEGER", "INT" : Return New SqlType With {.Name = "int"}
                Case "REAL" : Return New SqlType With {.Name = "float"}
                Case "TEXT" : Return New SqlType With {.Name = "nvarchar", .Length = -1}
                Case "NUM", "NUMERIC" : Return New SqlType With {.Name = "decimal", .Precision = 38, .Scale = 4}
                Case "BLOB" : Return New SqlType With {.Name = "varbinary", .Length = -1}
            End Select
            Return Nothing
        End Function

        ''' <summary>i integer, n exact decimal, f float, s string, d date/time, b binary, g guid.</summary>
        Public ReadOnly Property Kind As String
            Get
                Select Case Name
                    Case "int", "bigint", "smallint", "tinyint", "bit" : Return "i"
                    Case "decimal", "numeric", "money", "smallmoney" : Return "n"
                    Case "float", "real" : Return "f"
                    Case "datetime", "smalldatetime", "date", "time", "datetime2", "datetimeoffset" : Return "d"
                    Case "binary", "varbinary", "image", "timestamp" : Return "b"
                    Case "uniqueidentifier" : Return "g"
                    Case Else : Return "s"
                End Select
            End Get
        End Property

        Public ReadOnly Property IsString As Boolean
            Get
                Return Kind = "s"
            End Get
        End Property
    End Class

    ''' <summary>Conversions between stored values, CLR values and TDS bytes.</summary>
    Public Module SqlValues
        Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

        Public Function FormatDate(d As DateTime) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
        End Function

        Private ReadOnly DateFormats As String() = {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
            "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.FFF", "yyyyMMdd HH:mm",
            "yyyy-M-d H:m:s.FFFFFFF", "yyyy-M-d H:m:s", "yyyy-M-d", "yyyy/M/d H:m:s", "yyyy/M/d", "yyyy.M.d", "yyyy.M.d H:m:s",
            "M/d/yyyy H:m:s.FFF", "M/d/yyyy H:m:s", "M/d/yyyy h:m:s tt", "M/d/yyyy H:m", "M/d/yyyy", "d.M.yyyy H:m:s", "d.M.yyyy H:m", "d.M.yyyy", "d.M.yyyy.", "d.M.yyyy. H:m:s",
            "HH:mm:ss.FFFFFFF", "HH:mm:ss", "HH:mm"}

        ''' <summary>Parses the date/time forms SQL Server accepts from strings (mdy order for slashes).</summary>
        Public Function TryParseDate(s As String, ByRef d As DateTime) As Boolean
            If s Is Nothing Then Return False
            s = s.Trim()
            If DateTime.TryParseExact(s, DateFormats, Inv, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, d) Then
                If d.Year = 1 AndAlso s.Length <= 16 AndAlso s.Contains(":") AndAlso Not s.Contains("-") Then d = New DateTime(1900, 1, 1) + d.TimeOfDay
                Return True
            End If
            Return False
        End Function

        Public Function ToDate(v As Object) As DateTime
            If TypeOf v Is DateTime Then Return CType(v, DateTime)
            If TypeOf v Is String Then
                Dim d As DateTime
                If TryParseDate(CStr(v), d) Then Return d
                If CStr(v).Trim().Length = 0 Then Return New DateTime(1900, 1, 1)
                Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
            End If
            If TypeOf v Is Double OrElse TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal Then
                Return New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v))
            End If
            Throw New SqlError(241, "Conversion failed when converting date and/or time from " & v.GetType().Name & ".")
        End Function

        Public Function IsNumericValue(v As Object) As Boolean
            Return TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse TypeOf v Is Single OrElse TypeOf v Is Boolean
        End Function

        Public Function TryNumber(s As String, ByRef d As Double) As Boolean
            If s Is Nothing Then Return False
            Return Double.TryParse(s.Trim(), NumberStyles.Float, Inv, d)
        End Function

        Public Function ToDecimal(v As Object, t As SqlType) As Decimal
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                Dim r As Decimal
                If Decimal.TryParse(s, NumberStyles.Float, Inv, r) Then Return r
                Throw New SqlError(8114, "Error converting data type nvarchar to " & t.Name & ".")
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), 1D, 0D)
            If TypeOf v Is Double Then
                Dim dd = CDbl(v)
                If Double.IsNaN(dd) OrElse Double.IsInfinity(dd) Then Throw New SqlError(8115, "Arithmetic overflow error converting float to data type numeric.")
                If Math.Abs(dd) > 7.9E+27 Then Throw New SqlError(8115, "Arithmetic overflow error converting float to data type numeric.")
                Return CDec(dd)
            End If
            Return Convert.ToDecimal(v, Inv)
        End Function

        Public Function ToLong(v As Object, t As SqlType) As Long
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                Dim r As Long
                If Long.TryParse(s, NumberStyles.Integer, Inv, r) Then Return r
                Dim d As Decimal
                ' A decimal string such as '2.7' is truncated to 2 here for bigint, smallint and
                ' tinyint, and only int raises error 245. SQL Server rejects such a string with
                ' error 245 for all of these integer types.
                If Decimal.TryParse(s, NumberStyles.Float, Inv, d) AndAlso t.Name <> "int" Then Return CLng(Decimal.Truncate(d))
                If s.Equals("true", StringComparison.OrdinalIgnoreCase) AndAlso t.Name = "bit" Then Return 1
                If s.Equals("false", StringComparison.OrdinalIgnoreCase) AndAlso t.Name = "bit" Then Return 0
                Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & s & "' to data type " & t.Name & ".")
            End If
            If TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                Dim d = Convert.ToDecimal(v, Inv)
                Return CLng(Decimal.Truncate(d))
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Byte() Then
                Dim b = CType(v, Byte())
                Dim r As Long = 0
                For Each x In b
                    r = (r << 8) Or x
                Next
                Return r
            End If
            Return Convert.ToInt64(v, Inv)
        End Function

        ''' <summary>Text of a value as T-SQL's CONVERT(nvarchar, v) gives it.</summary>
        Public Function ToText(v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
            If TypeOf v Is String Then Return CStr(v)
            If TypeOf v Is Double Then
                Dim d = CDbl(v)
                ' A float's text uses round-trip digits here, so 1234567.5 gives 1234567.5. SQL
                ' Server's default CONVERT style for float gives at most six significant digits in
                ' scientific form, such as 1.23457e+006.
                If d = Math.Floor(d) AndAlso Math.Abs(d) < 1.0E+15 Then Return CLng(d).ToString(Inv)
                Return d.ToString("R", Inv)
            End If
            If TypeOf v Is Single Then Return CSng(v).ToString(Inv)
            If TypeOf v Is Decimal Then Return CDec(v).ToString(Inv)
            ' Dates come out as yyyy-MM-dd HH:mm:ss.fff here. SQL Server's default CONVERT style
            ' for datetime gives text such as 'Jan  1 1900 12:00AM'.
            If TypeOf v Is DateTime Then Return FormatDate(CType(v, DateTime))
            If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
            If TypeOf v Is Byte() Then Return Encoding.Unicode.GetString(CType(v, Byte()))
            If TypeOf v Is Guid Then Return v.ToString().ToUpperInvariant()
            Return Convert.ToString(v, Inv)
        End Function

        ''' <summary>Turns a CLR value from the client into what is stored in SQLite.</summary>
        Public Function ToStored(v As Object) As Object
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            If TypeOf v Is DateTime Then Return FormatDate(CType(v, DateTime))
            If TypeOf v Is DateTimeOffset Then Return FormatDate(CType(v, DateTimeOffset).DateTime)
            If TypeOf v Is TimeSpan Then Return CType(v, TimeSpan).ToString("hh\:mm\:ss\.fffffff")
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Decimal Then
                Dim d = CDec(v)
                If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 9.0E+18D Then Return CLng(d)
                Return CDbl(d)
            End If
            If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return Convert.ToInt64(v)
            If TypeOf v Is Single Then Return CDbl(CSng(v))
            If TypeOf v Is Guid Then Return v.ToString().ToUpperInvariant()
            Return v
        End Function

        ' ---- TDS encoding ----

        Private Function DecimalBytesLen(prec As Integer) As Integer
            If prec <= 9 Then Return 5
            If prec <= 19 Then Return 9
            If prec <= 28 Then Return 13
            Return 17
        End Function

        ''' <summary>Writes TYPE_INFO for a result column or return value.</summary>
        Public Sub WriteTypeInfo(w As TdsStream, t As SqlType)
            Select Case t.Name
                Case "tinyint" : w.B(&H26) : w.B(1)
                Case "smallint" : w.B(&H26) : w.B(2)
                Case "int" : w.B(&H26) : w.B(4)
                Case "bigint" : w.B(&H26) : w.B(8)
                Case "bit" : w.B(&H68) : w.B(1)
                Case "decimal", "numeric"
                    w.B(If(t.Name = "decimal", CByte(&H6A), CByte(&H6C))) : w.B(17) : w.B(CByte(t.Precision)) : w.B(CByte(t.Scale))
                Case "money" : w.B(&H6E) : w.B(8)
                Case "smallmoney" : w.B(&H6E) : w.B(4)
                Case "float" : w.B(&H6D) : w.B(8)
                Case "real" : w.B(&H6D) : w.B(4)
                Case "datetime" : w.B(&H6F) : w.B(8)
                Case "smalldatetime" : w.B(&H6F) : w.B(4)
                Case "date" : w.B(&H28)
                Case "time" : w.B(&H29) : w.B(CByte(t.Scale))
                Case "datetime2", "datetimeoffset" : w.B(&H2A) : w.B(CByte(t.Scale))
                Case "uniqueidentifier" : w.B(&H24) : w.B(16)
                Case "binary", "varbinary", "image", "timestamp"
                    w.B(&HA5)
                    ' Binary and timestamp columns are described here with the variable-length
                    ' binary type. SQL Server describes binary(n) and timestamp with the
                    ' fixed-length binary type, and image with its own legacy type.
                    If t.Length = -1 OrElse t.Length > 8000 OrElse t.Name = "image" Then w.U16(&HFFFF) Else w.U16(If(t.Name = "timestamp", 8, Math.Max(1, t.Length)))
                Case Else
                    ' Every string type, including char, varchar, text, xml and sql_variant, is
                    ' described here as nvarchar. SQL Server sends varchar and char as single-byte
                    ' types with their own type codes, and gives text, ntext, xml and sql_variant
                    ' types of their own.
                    w.B(&HE7)
                    If IsMaxString(t) Then w.U16(&HFFFF) Else w.U16(Math.Max(1, t.Length) * 2)
                    w.Bytes(Collation)
            End Select
        End Sub

        Public Function IsMaxString(t As SqlType) As Boolean
            Return t.Length = -1 OrElse t.Length > 4000 OrElse t.Name = "text" OrElse t.Name = "ntext" OrElse t.Name = "xml" OrElse t.Name = "sql_variant"
        End Function

        Private Sub WritePlp(w As TdsStream, b As Byte())
            If b Is Nothing Then w.I64(-1) : Return
            w.I64(b.Length)
            If b.Length > 0 Then w.I32(b.Length) : w.Bytes(b)
            w.I32(0)
        End Sub

        ''' <summary>Writes one value in the encoding of its column type; throws SqlError when it can't convert.</summary>
        Public Sub WriteValue(w As TdsStream, t As SqlType, v As Object)
            Dim isNull = v Is Nothing OrElse v Is DBNull.Value
            Select Case t.Name
                Case "tinyint", "smallint", "int", "bigint"
                    Dim n = If(t.Name = "tinyint", 1, If(t.Name = "smallint", 2, If(t.Name = "int", 4, 8)))
                    If isNull Then w.B(0) : Return
                    Dim l = ToLong(v, t)
                    Dim ok = (n = 8) OrElse (n = 4 AndAlso l >= Integer.MinValue AndAlso l <= Integer.MaxValue) OrElse (n = 2 AndAlso l >= Short.MinValue AndAlso l <= Short.MaxValue) OrElse (n = 1 AndAlso l >= 0 AndAlso l <= 255)
                    If Not ok Then Throw New SqlError(8115, "Arithmetic overflow error converting expression to data type " & t.Name & ".")
                    w.B(CByte(n))
                    Dim bb = BitConverter.GetBytes(l)
                    w.Bytes(bb.Take(n).ToArray())
                Case "bit"
                    If isNull Then w.B(0) : Return
                    w.B(1) : w.B(If(ToLong(v, t) <> 0, CByte(1), CByte(0)))
                Case "decimal", "numeric", "money", "smallmoney"
                    If isNull Then w.B(0) : Return
                    ' Nothing here checks the value against the declared precision, so a value
                    ' with more digits than decimal(p,s) allows is not rejected. SQL Server raises
                    ' arithmetic overflow error 8115 in that case.
                    Dim d = Math.Round(ToDecimal(v, t), t.Scale, MidpointRounding.AwayFromZero)
                    If t.Name = "money" OrElse t.Name = "smallmoney" Then
                        Dim units = CLng(d * 10000D)
                        If t.Name = "smallmoney" Then w.B(4) : w.I32(CInt(units)) : Return
                        w.B(8) : w.I32(CInt(units >> 32)) : w.U32(CUInt(units And &HFFFFFFFFL))
                        Return
                    End If
                    Dim len = DecimalBytesLen(t.Precision)
                    Dim scaled = Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, t.Scale)))
                    Dim bits = Decimal.GetBits(scaled)
                    Dim mag(15) As Byte
                    Buffer.BlockCopy(BitConverter.GetBytes(bits(0)), 0, mag, 0, 4)
                    Buffer.BlockCopy(BitConverter.GetBytes(bits(1)), 0, mag, 4, 4)
                    Buffer.BlockCopy(BitConverter.GetBytes(bits(2)), 0, mag, 8, 4)
                    w.B(CByte(len))
                    w.B(If(d < 0, CByte(0), CByte(1)))
                    w.Bytes(mag.Take(len - 1).ToArray())
                Case "float", "real"
                    If isNull Then w.B(0) : Return
                    Dim d As Double
                    If TypeOf v Is String Then
                        If Not TryNumber(CStr(v), d) Then Throw New SqlError(8114, "Error converting data type nvarchar to float.")
                    ElseIf TypeOf v Is Boolean Then
                        d = If(CBool(v), 1, 0)
                    Else
                        d = Convert.ToDouble(v, Inv)
                    End If
                    If t.Name = "real" Then w.B(4) : w.Bytes(BitConverter.GetBytes(CSng(d))) Else w.B(8) : w.Bytes(BitConverter.GetBytes(d))
                Case "datetime", "smalldatetime"
                    If isNull Then w.B(0) : Return
                    Dim d = ToDate(v)
                    Dim days = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                    If t.Name = "smalldatetime" Then
                        w.B(4) : w.U16(days) : w.U16(CInt(d.TimeOfDay.TotalMinutes))
                    Else
                        Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks / 10000000.0 * 300.0))
                        If ticks >= 25920000 Then ticks = 25919999
                        w.B(8) : w.I32(days) : w.U32(CUInt(ticks))
                    End If
                Case "date"
                    If isNull Then w.B(0) : Return
                    Dim d = ToDate(v)
                    Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
                    w.B(3) : w.Bytes(BitConverter.GetBytes(days).Take(3).ToArray())
                Case "time", "datetime2", "datetimeoffset"
                    If isNull Then w.B(0) : Return
                    Dim d As DateTime
                    If t.Name = "time" AndAlso TypeOf v Is String AndAlso Not CStr(v).Contains("-") Then
                        Dim ts As TimeSpan
                        If Not TimeSpan.TryParse(CStr(v), Inv, ts) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                        d = DateTime.MinValue + ts
                    Else
                        d = ToDate(v)
                    End If
                    Dim tlen = If(t.Scale <= 2, 3, If(t.Scale <= 4, 4, 5))
                    Dim units = d.TimeOfDay.Ticks \ CLng(Math.Pow(10, 7 - t.Scale))
                    Dim tb = BitConverter.GetBytes(units).Take(tlen).ToArray()
                    If t.Name = "time" Then
                        w.B(CByte(tlen)) : w.Bytes(tb)
                    Else
                        Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
                        w.B(CByte(tlen + 3)) : w.Bytes(tb) : w.Bytes(BitConverter.GetBytes(days).Take(3).ToArray())
                    End If
                Case "uniqueidentifier"
                    If isNull Then w.B(0) : Return
                    Dim g As Guid
                    If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length = 16 Then
                        g = New Guid(CType(v, Byte()))
                    ElseIf Not Guid.TryParse(ToText(v), g) Then
                        Throw New SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.")
                    End If
                    w.B(16) : w.Bytes(g.ToByteArray())
                Case "binary", "varbinary", "image", "timestamp"
                    Dim b As Byte() = Nothing
                    If Not isNull Then
                        If TypeOf v Is Byte() Then
                            b = CType(v, Byte())
                        ElseIf TypeOf v Is String Then
                            b = Encoding.Unicode.GetBytes(CStr(v))
                        ElseIf IsNumericValue(v) Then
                            ' A number becomes the eight big-endian bytes of a bigint here, so 1
                            ' gives 0x0000000000000001. SQL Server converts an int 1 to the four
                            ' bytes 0x00000001.
                            b = BitConverter.GetBytes(ToLong(v, SqlType.Int)).Reverse().ToArray()
                            If t.Name = "timestamp" Then b = b.Skip(0).ToArray()
                        Else
                            b = Encoding.Unicode.GetBytes(ToText(v))
                        End If
                    End If
                    If t.Length = -1 OrElse t.Length > 8000 OrElse t.Name = "image" Then
                        WritePlp(w, b)
                    ElseIf b Is Nothing Then
                        w.U16(&HFFFF)
                    Else
                        Dim max = If(t.Name = "timestamp", 8, Math.Max(1, t.Length))
                        If b.Length > max Then b = b.Take(max).ToArray()
                        w.U16(b.Length) : w.Bytes(b)
                    End If
                Case Else
                    Dim s As String = If(isNull, Nothing, ToText(v))
                    If s IsNot Nothing AndAlso (t.Name = "char" OrElse t.Name = "nchar") AndAlso t.Length > 0 AndAlso s.Length < t.Length Then s = s.PadRight(t.Length)
                    If IsMaxString(t) Then
                        WritePlp(w, If(s Is Nothing, Nothing, Encoding.Unicode.GetBytes(s)))
                    ElseIf s Is Nothing Then
                        w.U16(&HFFFF)
                    Else
                        If s.Length > Math.Max(1, t.Length) Then s = s.Substring(0, Math.Max(1, t.Length))
                        Dim b = Encoding.Unicode.GetBytes(s)
                        w.U16(b.Length) : w.Bytes(b)
                    End If
            End Select
        End Sub

        ' ---- TDS decoding (RPC parameters) ----

        ''' <summary>Reads TYPE_INFO and the value of an RPC parameter.</summary>
        Public Function ReadParam(r As TdsReader, ByRef t As SqlType) As Object
            Dim tb = r.U8()
            Select Case tb
                Case &H1F : t = New SqlType With {.Name = "int"} : Return DBNull.Value
                Case &H30 : t = New SqlType With {.Name = "tinyint"} : Return CLng(r.U8())
                Case &H34 : t = New SqlType With {.Name = "smallint"} : Dim v = r.U16() : Return CLng(CShort(If(v > 32767, v - 65536, v)))
                Case &H38 : t = New SqlType With {.Name = "int"} : Return CLng(r.I32())
                Case &H7F : t = New SqlType With {.Name = "bigint"} : Return r.I64()
                Case &H32 : t = New SqlType With {.Name = "bit"} : Return CLng(r.U8())
                Case &H3B : t = New SqlType With {.Name = "real"} : Return CDbl(BitConverter.ToSingle(r.Take(4), 0))
                Case &H3E : t = New SqlType With {.Name = "float"} : Return BitConverter.ToDouble(r.Take(8), 0)
                Case &H3C : t = New SqlType With {.Name = "money"} : Return ReadMoney(r, 8)
                Case &H7A : t = New SqlType With {.Name = "smallmoney"} : Return ReadMoney(r, 4)
                Case &H3D : t = New SqlType With {.Name = "datetime"} : Return ReadDateTime(r, 8)
                Case &H3A : t = New SqlType With {.Name = "smalldatetime"} : Return ReadDateTime(r, 4)
                Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                    Dim maxLen = r.U8()
                    Dim len = r.U8()
                    Select Case tb
                        Case &H26 : t = New SqlType With {.Name = If(maxLen = 1, "tinyint", If(maxLen = 2, "smallint", If(maxLen = 4, "int", "bigint")))}
                        Case &H68 : t = New SqlType With {.Name = "bit"}
                        Case &H6D : t = New SqlType With {.Name = If(maxLen = 4, "real", "float")}
                        Case &H6E : t = New SqlType With {.Name = If(maxLen = 4, "smallmoney", "money"), .Precision = 19, .Scale = 4}
                        Case &H6F : t = New SqlType With {.Name = If(maxLen = 4, "smalldatetime", "datetime")}
                        Case &H24 : t = New SqlType With {.Name = "uniqueidentifier"}
                    End Select
                    If len = 0 Then Return DBNull.Value
                    Select Case tb
                        Case &H26
                            Dim b = r.Take(len)
                            Select Case len
                                Case 1 : Return CLng(b(0))
                                Case 2 : Return CLng(BitConverter.ToInt16(b, 0))
                                Case 4 : Return CLng(BitConverter.ToInt32(b, 0))
                                Case Else : Return BitConverter.ToInt64(b, 0)
                            End Select
                        Case &H68 : Return CLng(If(r.U8() <> 0, 1, 0))
                        Case &H6D : If len = 4 Then Return CDbl(BitConverter.ToSingle(r.Take(4), 0)) Else Return BitConverter.ToDouble(r.Take(8), 0)
                        Case &H6E : Return ReadMoney(r, len)
                        Case &H6F : Return ReadDateTime(r, len)
                        Case Else : Return New Guid(r.Take(16))
                    End Select
                Case &H6A, &H6C, &H37, &H3F
                    Dim maxLen = r.U8()
                    Dim prec = r.U8()
                    Dim sc = r.U8()
                    t = New SqlType With {.Name = "decimal", .Precision = prec, .Scale = sc}
                    Dim len = r.U8()
                    If len = 0 Then Return DBNull.Value
                    Dim sign = r.U8()
                    Dim mag = r.Take(len - 1)
                    Dim m(15) As Byte
                    Buffer.BlockCopy(mag, 0, m, 0, Math.Min(mag.Length, 12))
                    Dim d = New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), sign = 0, CByte(Math.Min(sc, 28)))
                    Return d
                Case &H28
                    t = New SqlType With {.Name = "date"}
                    Dim len = r.U8()
                    If len = 0 Then Return DBNull.Value
                    Dim b = r.Take(3)
                    Return DateTime.MinValue.AddDays(b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16))
                Case &H29, &H2A, &H2B
                    Dim sc = r.U8()
                    ' A datetimeoffset parameter is reported here as datetime2. Its value comes
                    ' back as a DateTime with the offset added to its time, so the offset itself
                    ' is lost. SQL Server keeps a datetimeoffset value together with its offset.
                    t = New SqlType With {.Name = If(tb = &H29, "time", "datetime2"), .Scale = sc}
                    Dim len = r.U8()
                    If len = 0 Then Return DBNull.Value
                    Dim tlen = If(sc <= 2, 3, If(sc <= 4, 4, 5))
                    Dim tb8(7) As Byte
                    Buffer.BlockCopy(r.Data, r.Pos, tb8, 0, tlen)
                    r.Pos += tlen
                    Dim ticks = BitConverter.ToInt64(tb8, 0) * CLng(Math.Pow(10, 7 - sc))
                    If tb = &H29 Then Return New TimeSpan(ticks)
                    Dim b = r.Take(3)
                    Dim dt = DateTime.MinValue.AddDays(b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)).AddTicks(ticks)
                    If tb = &H2B Then
                        Dim offMin = r.U16()
                        If offMin > 32767 Then offMin -= 65536
                        dt = dt.AddMinutes(offMin)
                    End If
                    Return dt
                Case &HE7, &HA7, &HEF, &HAF
                    Dim maxLen = r.U16()
                    ' The five collation bytes are skipped, and a varchar value is always decoded
                    ' with code page 1252. SQL Server decodes it with the code page of the
                    ' collation it was sent with.
                    r.Take(5)
                    Dim uni = (tb = &HE7 OrElse tb = &HEF)
                    t = New SqlType With {.Name = If(uni, "nvarchar", "varchar"), .Length = If(maxLen = &HFFFF, -1, If(uni, maxLen \ 2, maxLen))}
                    Dim b As Byte()
                    If maxLen = &HFFFF Then
                        b = r.Plp()
                    Else
                        Dim len = r.U16()
                        If len = &HFFFF Then Return DBNull.Value
                        b = r.Take(len)
                    End If
                    If b Is Nothing Then Return DBNull.Value
                    Return If(uni, Encoding.Unicode.GetString(b), Encoding.GetEncoding(1252).GetString(b))
                Case &HA5, &HAD
                    Dim maxLen = r.U16()
                    t = New SqlType With {.Name = "varbinary", .Length = If(maxLen = &HFFFF, -1, maxLen)}
                    If maxLen = &HFFFF Then
                        Dim b = r.Plp()
                        If b Is Nothing Then Return DBNull.Value
                        Return b
                    End If
                    Dim len = r.U16()
                    If len = &HFFFF Then Return DBNull.Value
                    Return r.Take(len)
                Case &H63, &H23, &H22
                    r.I32()
                    If tb <> &H22 Then r.Take(5)
                    t = New SqlType With {.Name = If(tb = &H63, "ntext", If(tb = &H23, "text", "image")), .Length = -1}
                    Dim len = r.I32()
                    If len = -1 Then Return DBNull.Value
                    Dim b = r.Take(len)
                    If tb = &H22 Then Return b
                    Return If(tb = &H63, Encoding.Unicode.GetString(b), Encoding.GetEncoding(1252).GetString(b))
                Case Else
                    ' Types not listed, such as xml, sql_variant and table-valued parameters, are
                    ' refused here with error 8016. SQL Server accepts them as RPC parameters.
                    Throw New SqlError(8016, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Type 0x" & tb.ToString("X2") & " is not supported.")
            End Select
        End Function

        ''' <summary>Length of the TYPE_INFO that starts at pos (a bulk load's column metadata).</summary>
        Public Function TypeInfoLength(d As Byte(), pos As Integer) As Integer
            Select Case d(pos)
                Case &H30, &H32, &H34, &H38, &H3A, &H3B, &H3C, &H3D, &H3E, &H7A, &H7F, &H28 : Return 1
                Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H29, &H2A, &H2B : Return 2
                Case &H6A, &H6C, &H37, &H3F : Return 4
                Case &HE7, &HA7, &HEF, &HAF : Return 8
                Case &HA5, &HAD : Return 3
                Case Else
                    Throw New SqlError(4816, "Invalid column type from bcp client: type 0x" & d(pos).ToString("X2") & " is not supported by the SQL Server stand-in.")
            End Select
        End Function

        ''' <summary>Length of one value of the given TYPE_INFO that starts at pos (a bulk load row).</summary>
        Public Function ValueLength(ti As Byte(), d As Byte(), pos As Integer) As Integer
            Select Case ti(0)
                Case &H30, &H32 : Return 1
                Case &H34 : Return 2
                Case &H38, &H3A, &H3B, &H7A : Return 4
                Case &H3C, &H3D, &H3E, &H7F : Return 8
                Case &H28, &H26, &H68, &H6D, &H6E, &H6F, &H24, &H29, &H2A, &H2B, &H6A, &H6C, &H37, &H3F : Return 1 + d(pos)
                Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD
                    If (ti(1) Or (CInt(ti(2)) << 8)) <> &HFFFF Then
                        Dim len = d(pos) Or (CInt(d(pos + 1)) << 8)
                        Return If(len = &HFFFF, 2, 2 + len)
                    End If
                    ' PLP: total length, then chunks of (length, bytes) up to a zero length
                    If BitConverter.ToUInt64(d, pos) = &HFFFFFFFFFFFFFFFFUL Then Return 8
                    Dim p = pos + 8
                    Do
                        Dim chunk = BitConverter.ToInt32(d, p)
                        p += 4 + chunk
                        If chunk = 0 Then Exit Do
                    Loop
                    Return p - pos
            End Select
            Throw New SqlError(4816, "Invalid column type from bcp client.")
        End Function

        Private Function ReadMoney(r As TdsReader, len As Integer) As Decimal
            If len = 4 Then Return r.I32() / 10000D
            Dim hi = CLng(r.I32())
            Dim lo = CLng(r.U32())
            Return ((hi << 32) Or lo) / 10000D
        End Function

        Private Function ReadDateTime(r As TdsReader, len As Integer) As DateTime
            If len = 4 Then
                Dim days = r.U16()
                Dim mins = r.U16()
                Return New DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins)
            End If
            Dim d = r.I32()
            Dim ticks = r.U32()
            Return New DateTime(1900, 1, 1).AddDays(d).AddTicks(CLng(Math.Round(ticks * 10000000.0 / 300.0)))
        End Function
    End Module

    ''' <summary>An error to send back to the client as an ERROR token.</summary>
    Public Class SqlError
        Inherits Exception
        Public Number As Integer
        Public Severity As Integer = 16
        Public State As Integer = 1
        Public Sub New(number As Integer, message As String, Optional severity As Integer = 16)
            MyBase.New(message)
            Me.Number = number
            Me.Severity = severity
        End Sub
    End Class

End Namespace
