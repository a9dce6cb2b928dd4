' Stands in for: SQL Server's built-in functions that SQLite lacks or spells differently
' (DATEADD, DATEDIFF, DATEPART, CONVERT/CAST with styles, CHARINDEX, + on strings, …),
' registered on every SQLite connection through Mono.Data.Sqlite.
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace SqlServer

    Public Module TFuncs
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private ReadOnly Months As String() = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}

        Public Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse v Is DBNull.Value
        End Function

        Public Sub Register()
            For Each t In GetType(TFuncs).Assembly.GetTypes()
                If t.IsSubclassOf(GetType(SqliteFunction)) AndAlso t.GetCustomAttributes(GetType(SqliteFunctionAttribute), False).Length > 0 Then
                    SqliteFunction.RegisterFunction(t)
                End If
            Next
        End Sub

        ''' <summary>A value as a number when it is one or a string holding one.</summary>
        Public Function AsNumber(v As Object, ByRef n As Object) As Boolean
            If TypeOf v Is Long OrElse TypeOf v Is Double Then n = v : Return True
            If TypeOf v Is Integer Then n = CLng(v) : Return True
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                Dim l As Long
                If Long.TryParse(s, NumberStyles.Integer, Inv, l) Then n = l : Return True
                Dim d As Double
                If Double.TryParse(s, NumberStyles.Float, Inv, d) Then n = d : Return True
            End If
            Return False
        End Function

        Public Function LooksLikeDate(v As Object, ByRef d As DateTime) As Boolean
            If Not TypeOf v Is String Then Return False
            Dim s = CStr(v)
            If s.Length < 8 OrElse Not (s.Contains("-") OrElse s.Contains(".") OrElse s.Contains("/")) Then Return False
            Return TryParseDate(s, d)
        End Function

        Public Function Add(a As Object, b As Object) As Object
            If IsNull(a) OrElse IsNull(b) Then Return DBNull.Value
            If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
            If TypeOf a Is Byte() AndAlso TypeOf b Is Byte() Then Return CType(a, Byte()).Concat(CType(b, Byte())).ToArray()
            Dim d As DateTime
            If LooksLikeDate(a, d) AndAlso Not TypeOf b Is String Then Return FormatDate(d.AddDays(Convert.ToDouble(b, Inv)))
            If LooksLikeDate(b, d) AndAlso Not TypeOf a Is String Then Return FormatDate(d.AddDays(Convert.ToDouble(a, Inv)))
            Dim x As Object = Nothing, y As Object = Nothing
            If Not AsNumber(a, x) Then Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & ToText(a) & "' to data type int.")
            If Not AsNumber(b, y) Then Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & ToText(b) & "' to data type int.")
            If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
            Return Convert.ToDouble(x, Inv) + Convert.ToDouble(y, Inv)
        End Function

        Public Function Subtract(a As Object, b As Object) As Object
            If IsNull(a) OrElse IsNull(b) Then Return DBNull.Value
            Dim d As DateTime, e As DateTime
            If LooksLikeDate(a, d) Then
                If LooksLikeDate(b, e) Then Return FormatDate(New DateTime(1900, 1, 1).Add(d - e))
                Return FormatDate(d.AddDays(-Convert.ToDouble(b, Inv)))
            End If
            Dim x As Object = Nothing, y As Object = Nothing
            If Not AsNumber(a, x) Then Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & ToText(a) & "' to data type int.")
            If Not AsNumber(b, y) Then Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & ToText(b) & "' to data type int.")
            If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) - CLng(y)
            Return Convert.ToDouble(x, Inv) - Convert.ToDouble(y, Inv)
        End Function

        Public Function PartOf(p As String) As String
            Select Case p.ToLowerInvariant().Trim("'"c)
                Case "year", "yy", "yyyy" : Return "year"
                Case "quarter", "qq", "q" : Return "quarter"
                Case "month", "mm", "m" : Return "month"
                Case "dayofyear", "dy", "y" : Return "dayofyear"
                Case "day", "dd", "d" : Return "day"
                Case "week", "wk", "ww" : Return "week"
                Case "weekday", "dw", "w" : Return "weekday"
                Case "hour", "hh" : Return "hour"
                Case "minute", "mi", "n" : Return "minute"
                Case "second", "ss", "s" : Return "second"
                Case "millisecond", "ms" : Return "millisecond"
                Case "iso_week", "isowk", "isoww" : Return "iso_week"
            End Select
            Throw New SqlError(155, "'" & p & "' is not a recognized datepart option.")
        End Function

        Public Function DateAdd(part As String, n As Object, d As Object) As Object
            If IsNull(n) OrElse IsNull(d) Then Return DBNull.Value
            Dim dt = ToDate(d)
            Dim k = Convert.ToDouble(n, Inv)
            Dim ki = CInt(Math.Truncate(k))
            Select Case PartOf(part)
                Case "year" : dt = dt.AddYears(ki)
                Case "quarter" : dt = dt.AddMonths(3 * ki)
                Case "month" : dt = dt.AddMonths(ki)
                Case "dayofyear", "day", "weekday" : dt = dt.AddDays(ki)
                Case "week", "iso_week" : dt = dt.AddDays(7 * ki)
                Case "hour" : dt = dt.AddHours(ki)
                Case "minute" : dt = dt.AddMinutes(ki)
                Case "second" : dt = dt.AddSeconds(ki)
                Case "millisecond" : dt = dt.AddMilliseconds(ki)
            End Select
            Return FormatDate(dt)
        End Function

        Public Function DateDiff(part As String, a As Object, b As Object) As Object
            If IsNull(a) OrElse IsNull(b) Then Return DBNull.Value
            Dim x = ToDate(a), y = ToDate(b)
            Select Case PartOf(part)
                Case "year" : Return CLng(y.Year - x.Year)
                Case "quarter" : Return CLng((y.Year * 4 + (y.Month - 1) \ 3) - (x.Year * 4 + (x.Month - 1) \ 3))
                Case "month" : Return CLng((y.Year * 12 + y.Month) - (x.Year * 12 + x.Month))
                Case "dayofyear", "day", "weekday" : Return CLng((y.Date - x.Date).TotalDays)
                Case "week", "iso_week" : Return CLng((y.Date.AddDays(-CInt(y.DayOfWeek)) - x.Date.AddDays(-CInt(x.DayOfWeek))).TotalDays / 7)
                Case "hour" : Return CLng((Trunc(y, TimeSpan.TicksPerHour) - Trunc(x, TimeSpan.TicksPerHour)) \ TimeSpan.TicksPerHour)
                Case "minute" : Return CLng((Trunc(y, TimeSpan.TicksPerMinute) - Trunc(x, TimeSpan.TicksPerMinute)) \ TimeSpan.TicksPerMinute)
                Case "second" : Return CLng((Trunc(y, TimeSpan.TicksPerSecond) - Trunc(x, TimeSpan.TicksPerSecond)) \ TimeSpan.TicksPerSecond)
                ' The difference is returned as a 64-bit count with no range check, so a
                ' millisecond count spanning more than about 24.8 days still comes back. SQL
                ' Server's DATEDIFF returns int and raises an overflow error once the count passes
                ' 2,147,483,647.
                Case "millisecond" : Return CLng((Trunc(y, TimeSpan.TicksPerMillisecond) - Trunc(x, TimeSpan.TicksPerMillisecond)) \ TimeSpan.TicksPerMillisecond)
            End Select
            Return DBNull.Value
        End Function

        Private Function Trunc(d As DateTime, unit As Long) As Long
            Return d.Ticks - d.Ticks Mod unit
        End Function

        Public Function DatePart(part As String, d As Object) As Object
            If IsNull(d) Then Return DBNull.Value
            Dim x = ToDate(d)
            Select Case PartOf(part)
                Case "year" : Return CLng(x.Year)
                Case "quarter" : Return CLng((x.Month - 1) \ 3 + 1)
                Case "month" : Return CLng(x.Month)
                Case "dayofyear" : Return CLng(x.DayOfYear)
                Case "day" : Return CLng(x.Day)
                Case "week"
                    Dim jan1 = New DateTime(x.Year, 1, 1)
                    Return CLng((x.DayOfYear - 1 + CInt(jan1.DayOfWeek)) \ 7 + 1)
                Case "iso_week" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(x, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday))
                ' Sunday is fixed as day 1 here, and the week number above also always starts its
                ' weeks on Sunday. In SQL Server, both follow SET DATEFIRST. Under its US English
                ' default SQL Server agrees with this stub, but a different DATEFIRST shifts both
                ' numbers there and changes nothing here.
                Case "weekday" : Return CLng(CInt(x.DayOfWeek) + 1)
                Case "hour" : Return CLng(x.Hour)
                Case "minute" : Return CLng(x.Minute)
                Case "second" : Return CLng(x.Second)
                Case "millisecond" : Return CLng(x.Millisecond)
            End Select
            Return DBNull.Value
        End Function

        Public Function DateName(part As String, d As Object) As Object
            If IsNull(d) Then Return DBNull.Value
            Dim x = ToDate(d)
            Select Case PartOf(part)
                ' Month and weekday names always come from the invariant culture, so they are
                ' English in this stub. SQL Server's DATENAME gives them in the session language.
                Case "month" : Return CultureInfo.InvariantCulture.DateTimeFormat.GetMonthName(x.Month)
                Case "weekday" : Return x.DayOfWeek.ToString()
                Case Else : Return ToText(DatePart(part, d))
            End Select
        End Function

        Private Function StyleFormat(style As Integer) As String
            Select Case style
                Case 1 : Return "MM/dd/yy"
                Case 101 : Return "MM/dd/yyyy"
                Case 2 : Return "yy.MM.dd"
                Case 102 : Return "yyyy.MM.dd"
                Case 3 : Return "dd/MM/yy"
                Case 103 : Return "dd/MM/yyyy"
                Case 4 : Return "dd.MM.yy"
                Case 104 : Return "dd.MM.yyyy"
                Case 5 : Return "dd-MM-yy"
                Case 105 : Return "dd-MM-yyyy"
                Case 6 : Return "dd MMM yy"
                Case 106 : Return "dd MMM yyyy"
                Case 7 : Return "MMM dd, yy"
                Case 107 : Return "MMM dd, yyyy"
                Case 8, 108 : Return "HH:mm:ss"
                Case 10 : Return "MM-dd-yy"
                Case 110 : Return "MM-dd-yyyy"
                Case 11 : Return "yy/MM/dd"
                Case 111 : Return "yyyy/MM/dd"
                Case 12 : Return "yyMMdd"
                Case 112 : Return "yyyyMMdd"
                Case 14, 114 : Return "HH:mm:ss:fff"
                Case 20, 120 : Return "yyyy-MM-dd HH:mm:ss"
                Case 21, 121, 25 : Return "yyyy-MM-dd HH:mm:ss.fff"
                Case 23 : Return "yyyy-MM-dd"
                Case 126, 127 : Return "yyyy-MM-ddTHH:mm:ss.fff"
            End Select
            Return Nothing
        End Function

        Private Function DefaultDateText(d As DateTime) As String
            ' style 0/100: mon dd yyyy hh:miAM
            Dim h = d.Hour Mod 12
            If h = 0 Then h = 12
            Return Months(d.Month - 1) & " " & d.Day.ToString().PadLeft(2) & " " & d.Year & " " & h.ToString().PadLeft(2) & ":" & d.Minute.ToString("00") & If(d.Hour < 12, "AM", "PM")
        End Function

        ''' <summary>CAST/CONVERT: value to the T-SQL type, with the CONVERT style.</summary>
        Public Function ConvertTo(typeText As String, v As Object, styleObj As Object, tryOnly As Boolean) As Object
            If IsNull(v) Then Return DBNull.Value
            Dim t = SqlType.Parse(typeText)
            Dim style = If(IsNull(styleObj), -1, CInt(Convert.ToInt64(styleObj, Inv)))
            Try
                Return ConvertCore(t, v, style, typeText.Contains("("))
            Catch ex As SqlError
                If tryOnly Then Return DBNull.Value
                Throw
            End Try
        End Function

        Public Function ConvertCore(t As SqlType, v As Object, style As Integer, hasLength As Boolean) As Object
            Select Case t.Kind
                Case "i"
                    If t.Name = "bit" Then
                        If TypeOf v Is String Then
                            Dim s = CStr(v).Trim()
                            If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                            If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                        End If
                        Dim n As Object = Nothing
                        If Not AsNumber(v, n) Then Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & ToText(v) & "' to data type bit.")
                        Return If(Convert.ToDouble(n, Inv) <> 0, 1L, 0L)
                    End If
                    If TypeOf v Is String Then
                        Dim l As Long
                        If Long.TryParse(CStr(v).Trim(), NumberStyles.AllowLeadingSign Or NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite, Inv, l) Then Return CheckRange(l, t)
                        Throw New SqlError(245, "Conversion failed when converting the nvarchar value '" & CStr(v) & "' to data type " & t.Name & ".")
                    End If
                    If TypeOf v Is Double Then Return CheckRange(CLng(Math.Truncate(CDbl(v))), t)
                    If TypeOf v Is Byte() Then Return ToLong(v, t)
                    Return CheckRange(Convert.ToInt64(v, Inv), t)
                Case "n"
                    Dim d As Decimal
                    If TypeOf v Is String Then
                        If Not Decimal.TryParse(CStr(v).Trim(), NumberStyles.Float, Inv, d) Then Throw New SqlError(8114, "Error converting data type nvarchar to " & t.Name & ".")
                    Else
                        d = ToDecimal(v, t)
                    End If
                    d = Math.Round(d, Math.Min(t.Scale, 28), MidpointRounding.AwayFromZero)
                    Dim lim = CDec(Math.Pow(10, Math.Min(28, t.Precision - t.Scale)))
                    If t.Precision - t.Scale < 28 AndAlso Math.Abs(d) >= lim Then Throw New SqlError(8115, "Arithmetic overflow error converting " & If(TypeOf v Is String, "nvarchar", "numeric") & " to data type numeric.")
                    Return NumOut(d)
                Case "f"
                    If TypeOf v Is String Then
                        Dim d As Double
                        If Not TryNumber(CStr(v), d) Then Throw New SqlError(8114, "Error converting data type nvarchar to float.")
                        Return d
                    End If
                    Return Convert.ToDouble(v, Inv)
                Case "d"
                    Dim dt As DateTime
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim()
                        Dim fmt = If(style >= 0, StyleFormat(style), Nothing)
                        If fmt Is Nothing OrElse Not DateTime.TryParseExact(s, fmt, Inv, DateTimeStyles.AllowWhiteSpaces, dt) Then
                            If style = 103 OrElse style = 104 OrElse style = 105 OrElse style = 3 OrElse style = 4 OrElse style = 5 Then
                                If Not DateTime.TryParseExact(s, {"d/M/yyyy", "d.M.yyyy", "d-M-yyyy", "d/M/yyyy H:m:s", "d.M.yyyy H:m:s", "d.M.yyyy.", "d/M/yy", "d.M.yy"}, Inv, DateTimeStyles.AllowWhiteSpaces, dt) Then dt = ToDate(s)
                            Else
                                dt = ToDate(s)
                            End If
                        End If
                    Else
                        dt = ToDate(v)
                    End If
                    Select Case t.Name
                        Case "date" : dt = dt.Date
                        Case "smalldatetime" : dt = New DateTime(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, 0).AddMinutes(If(dt.Second >= 30, 1, 0))
                        Case "time" : Return dt.TimeOfDay.ToString("hh\:mm\:ss\.fffffff")
                    End Select
                    Return FormatDate(dt)
                Case "g"
                    Dim g As Guid
                    If Not Guid.TryParse(ToText(v), g) Then Throw New SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.")
                    Return g.ToString().ToUpperInvariant()
                Case "b"
                    If TypeOf v Is Byte() Then Return v
                    If TypeOf v Is String Then Return If(t.Name.StartsWith("n"), Encoding.Unicode.GetBytes(CStr(v)), Encoding.GetEncoding(1252).GetBytes(CStr(v)))
                    Dim bb = BitConverter.GetBytes(ToLong(v, SqlType.Int))
                    Array.Reverse(bb)
                    Return bb
                Case Else
                    Dim s As String
                    Dim dt As DateTime
                    If TypeOf v Is String AndAlso style >= 0 AndAlso LooksLikeDate(v, dt) Then
                        Dim fmt = StyleFormat(style)
                        s = If(fmt Is Nothing, DefaultDateText(dt), dt.ToString(fmt, Inv))
                    ElseIf TypeOf v Is Double AndAlso t.Kind = "s" Then
                        s = ToText(v)
                    Else
                        s = ToText(v)
                    End If
                    Dim max = t.Length
                    If Not hasLength AndAlso (t.Name = "varchar" OrElse t.Name = "nvarchar" OrElse t.Name = "char" OrElse t.Name = "nchar") Then max = 30
                    If max > 0 AndAlso s.Length > max Then s = s.Substring(0, max)
                    If (t.Name = "char" OrElse t.Name = "nchar") AndAlso max > 0 AndAlso s.Length < max Then s = s.PadRight(max)
                    Return s
            End Select
        End Function

        Private Function CheckRange(l As Long, t As SqlType) As Long
            Dim ok = True
            Select Case t.Name
                Case "int" : ok = l >= Integer.MinValue AndAlso l <= Integer.MaxValue
                Case "smallint" : ok = l >= Short.MinValue AndAlso l <= Short.MaxValue
                Case "tinyint" : ok = l >= 0 AndAlso l <= 255
            End Select
            If Not ok Then Throw New SqlError(8115, "Arithmetic overflow error converting expression to data type " & t.Name & ".")
            Return l
        End Function

        Public Function NumOut(d As Decimal) As Object
            If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 9.0E+18D Then Return CLng(d)
            Return CDbl(d)
        End Function

        Public Function Round(v As Object, n As Object, f As Object) As Object
            If IsNull(v) OrElse IsNull(n) Then Return DBNull.Value
            Dim digits = CInt(Convert.ToInt64(n, Inv))
            Dim trunc = Not IsNull(f) AndAlso Convert.ToInt64(f, Inv) <> 0
            If TypeOf v Is Long AndAlso digits >= 0 Then Return v
            Dim x As Object = Nothing
            If Not AsNumber(v, x) Then Throw New SqlError(8114, "Error converting data type nvarchar to float.")
            Dim d As Decimal
            Try
                d = Convert.ToDecimal(x, Inv)
            Catch ex As OverflowException
                Return x
            End Try
            Dim p = CDec(Math.Pow(10, Math.Abs(digits)))
            If digits >= 0 Then
                d = If(trunc, Decimal.Truncate(d * p) / p, Math.Round(d, Math.Min(digits, 28), MidpointRounding.AwayFromZero))
            Else
                d = If(trunc, Decimal.Truncate(d / p) * p, Math.Round(d / p, 0, MidpointRounding.AwayFromZero) * p)
            End If
            If TypeOf x Is Long Then Return CLng(d)
            Return CDbl(d)
        End Function

        Public Function CharIndex(find As Object, s As Object, start As Object) As Object
            If IsNull(find) OrElse IsNull(s) Then Return DBNull.Value
            Dim st = If(IsNull(start), 1, Math.Max(1, CInt(Convert.ToInt64(start, Inv))))
            Dim hay = ToText(s)
            If st > hay.Length Then Return 0L
            Return CLng(hay.IndexOf(ToText(find), st - 1, StringComparison.OrdinalIgnoreCase) + 1)
        End Function

        Public Function PatIndex(pat As Object, s As Object) As Object
            If IsNull(pat) OrElse IsNull(s) Then Return DBNull.Value
            Dim p = ToText(pat)
            Dim rx As New StringBuilder()
            For Each c In p
                Select Case c
                    Case "%"c : rx.Append(".*?")
                    Case "_"c : rx.Append(".")
                    Case "["c, "]"c : rx.Append(c)
                    Case Else : rx.Append(System.Text.RegularExpressions.Regex.Escape(c.ToString()))
                End Select
            Next
            Dim r = rx.ToString()
            ' The leading and trailing % are stripped and the regex is searched without anchors,
            ' so a pattern with no % matches anywhere in the text. PATINDEX('b', 'abc') gives 2
            ' here, while SQL Server, which needs the pattern to cover the whole string as LIKE
            ' does, gives 0.
            If r.StartsWith(".*?") Then r = r.Substring(3)
            If r.EndsWith(".*?") Then r = r.Substring(0, r.Length - 3)
            Dim m = System.Text.RegularExpressions.Regex.Match(ToText(s), r, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
            Return If(m.Success, CLng(m.Index + 1), 0L)
        End Function

        Public Function Str(v As Object, len As Object, dec As Object) As Object
            If IsNull(v) Then Return DBNull.Value
            Dim l = If(IsNull(len), 10, CInt(Convert.ToInt64(len, Inv)))
            Dim dcount = If(IsNull(dec), 0, CInt(Convert.ToInt64(dec, Inv)))
            Dim x As Object = Nothing
            If Not AsNumber(v, x) Then Throw New SqlError(8114, "Error converting data type nvarchar to float.")
            Dim s As String = Nothing
            For k = dcount To 0 Step -1 ' decimals are dropped (rounded) until the text fits
                s = Math.Round(Convert.ToDecimal(x, Inv), k, MidpointRounding.AwayFromZero).ToString("F" & k, Inv)
                If s.Length <= l Then Exit For
            Next
            If s.Length > l Then Return New String("*"c, l)
            Return s.PadLeft(l)
        End Function

        Public Function FormatValue(v As Object, fmt As Object) As Object
            If IsNull(v) OrElse IsNull(fmt) Then Return DBNull.Value
            Dim f = ToText(fmt)
            Dim d As DateTime
            If LooksLikeDate(v, d) Then Return d.ToString(f, Inv)
            Dim x As Object = Nothing
            If AsNumber(v, x) Then Return Convert.ToDecimal(x, Inv).ToString(f, Inv)
            Return ToText(v)
        End Function
    End Module

    ' ---- the registered functions ----

    <SqliteFunction(Name:="tsql_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FAdd : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.Add(a(0), a(1)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_sub", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FSub : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.Subtract(a(0), a(1)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_convert", Arguments:=4, FuncType:=FunctionType.Scalar)>
    Public Class FConvert : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.ConvertTo(CStr(a(0)), a(1), a(2), Convert.ToInt64(a(3)) <> 0))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FDateAdd : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.DateAdd(CStr(a(0)), a(1), a(2)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datediff", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FDateDiff : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.DateDiff(CStr(a(0)), a(1), a(2)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datepart", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FDatePart : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.DatePart(CStr(a(0)), a(1)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datename", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FDateName : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.DateName(CStr(a(0)), a(1)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_eomonth", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FEomonth : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function()
                                    If TFuncs.IsNull(a(0)) Then Return DBNull.Value
                                    Dim d = ToDate(a(0))
                                    If a.Length > 1 AndAlso Not TFuncs.IsNull(a(1)) Then d = d.AddMonths(CInt(a(1)))
                                    Return FormatDate(New DateTime(d.Year, d.Month, DateTime.DaysInMonth(d.Year, d.Month)))
                                End Function)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datefromparts", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FDateFromParts : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function()
                                    If a.Any(Function(x) TFuncs.IsNull(x)) Then Return DBNull.Value
                                    Return FormatDate(New DateTime(CInt(a(0)), CInt(a(1)), CInt(a(2))))
                                End Function)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_round", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FRound : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.Round(a(0), a(1), a(2)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_charindex", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FCharIndex : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.CharIndex(a(0), a(1), If(a.Length > 2, a(2), DBNull.Value)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_patindex", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FPatIndex : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.PatIndex(a(0), a(1)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_right", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FRight : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) OrElse TFuncs.IsNull(a(1)) Then Return DBNull.Value
            Dim s = ToText(a(0))
            Dim n = CInt(Convert.ToInt64(a(1)))
            ' A negative length gives an empty string in this stub. SQL Server's RIGHT raises an
            ' invalid length error instead. A length of 0 gives an empty string in both.
            If n <= 0 Then Return ""
            Return If(n >= s.Length, s, s.Substring(s.Length - n))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_upper", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FUpper : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            Return ToText(a(0)).ToUpperInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="tsql_lower", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FLower : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            Return ToText(a(0)).ToLowerInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="tsql_replace", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FReplace : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If a.Any(Function(x) TFuncs.IsNull(x)) Then Return DBNull.Value
            Dim s = ToText(a(0)), f = ToText(a(1)), r = ToText(a(2))
            If f.Length = 0 Then Return s
            Return System.Text.RegularExpressions.Regex.Replace(s, System.Text.RegularExpressions.Regex.Escape(f), r.Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_replicate", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class FReplicate : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) OrElse TFuncs.IsNull(a(1)) Then Return DBNull.Value
            Dim n = CInt(Convert.ToInt64(a(1)))
            If n < 0 Then Return DBNull.Value
            Return String.Concat(Enumerable.Repeat(ToText(a(0)), n))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_reverse", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FReverse : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            Return New String(ToText(a(0)).Reverse().ToArray())
        End Function
    End Class

    <SqliteFunction(Name:="tsql_stuff", Arguments:=4, FuncType:=FunctionType.Scalar)>
    Public Class FStuff : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) OrElse TFuncs.IsNull(a(1)) OrElse TFuncs.IsNull(a(2)) Then Return DBNull.Value
            Dim s = ToText(a(0))
            Dim st = CInt(Convert.ToInt64(a(1))), n = CInt(Convert.ToInt64(a(2)))
            If st < 1 OrElse st > s.Length OrElse n < 0 Then Return DBNull.Value
            Dim r = If(TFuncs.IsNull(a(3)), "", ToText(a(3)))
            Return s.Substring(0, st - 1) & r & If(st - 1 + n < s.Length, s.Substring(st - 1 + n), "")
        End Function
    End Class

    <SqliteFunction(Name:="tsql_str", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FStr : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.Str(a(0), If(a.Length > 1, a(1), DBNull.Value), If(a.Length > 2, a(2), DBNull.Value)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_format", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FFormat : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() TFuncs.FormatValue(a(0), a(1)))
        End Function
    End Class

    <SqliteFunction(Name:="tsql_isnumeric", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FIsNumeric : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return 0L
            Dim n As Object = Nothing
            ' Only text that parses as an invariant integer or float counts, so ISNUMERIC('$') and
            ' ISNUMERIC('1,000') give 0 here. SQL Server gives 1 for both, because it also accepts
            ' currency symbols and thousands separators.
            Return If(TFuncs.AsNumber(a(0), n), 1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_isdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FIsDate : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Dim d As DateTime
            If TFuncs.IsNull(a(0)) Then Return 0L
            Return If(TryParseDate(ToText(a(0)), d), 1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_datalength", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FDataLength : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            If TypeOf a(0) Is Byte() Then Return CLng(CType(a(0), Byte()).Length)
            If TypeOf a(0) Is String Then Return CLng(CStr(a(0)).Length * 2)
            If TypeOf a(0) Is Double Then Return 8L
            Return If(Math.Abs(CLng(a(0))) > Integer.MaxValue, 8L, 4L)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_newid", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class FNewId : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Guid.NewGuid().ToString().ToUpperInvariant()
        End Function
    End Class

    <SqliteFunction(Name:="tsql_objname", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FObjName : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            ' [db].[dbo].[name] or tempdb..#name -> name
            Dim s = ToText(a(0)).Trim()
            Dim parts As New List(Of String)
            Dim cur As New StringBuilder()
            Dim inBr = False
            For Each c In s
                If c = "["c AndAlso Not inBr Then inBr = True : Continue For
                If c = "]"c AndAlso inBr Then inBr = False : Continue For
                If c = "."c AndAlso Not inBr Then parts.Add(cur.ToString()) : cur.Clear() : Continue For
                cur.Append(c)
            Next
            parts.Add(cur.ToString())
            Return parts(parts.Count - 1).Trim(""""c)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_dtnorm", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FDtNorm : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Dim v = a(0)
            If TFuncs.IsNull(v) Then Return DBNull.Value
            Dim d As DateTime
            If TypeOf v Is String Then
                If TryParseDate(CStr(v), d) Then Return FormatDate(d)
                ' an empty or blank string converts to 1900-01-01
                If CStr(v).Trim().Length = 0 Then Return FormatDate(New DateTime(1900, 1, 1))
                ' a number that the column's text affinity stored as text is that many days after 1900-01-01
                Dim n As Double
                If TryNumber(CStr(v), n) Then Return FormatDate(New DateTime(1900, 1, 1).AddDays(n))
                ' any other text is no date: SQL Server refuses the statement (nothing is stored)
                Return Engine.Guard(Function() ToDate(v))
            End If
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return FormatDate(New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v)))
            Return v
        End Function
    End Class

    ''' <summary>DB_ID(name): the databases are the files in the data folder; NULL for any other name.</summary>
    <SqliteFunction(Name:="tsql_dbid", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FDbId : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            Dim n = CStr(a(0)).Trim()
            If n.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return 1L
            If n.Length = 0 OrElse n.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then Return DBNull.Value
            ' Every name other than master that is the current database or has a data file gives
            ' the fixed id 5 here, whereas SQL Server gives each database its own id. tempdb,
            ' which SQL Server always reports as 2, gives NULL here unless it is the current
            ' database or has such a file.
            If n.Equals(Engine.Current?.DbName, StringComparison.OrdinalIgnoreCase) OrElse IO.File.Exists(IO.Path.Combine(Engine.DataDir, n & ".sqlite")) Then Return 5L
            Return DBNull.Value
        End Function
    End Class

    ''' <summary>A character value added to a date/time: converted to datetime, as days after 1900-01-01.</summary>
    <SqliteFunction(Name:="tsql_dtdays", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FDtDays : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            If TFuncs.IsNull(a(0)) Then Return DBNull.Value
            Return Engine.Guard(Function() (ToDate(a(0)) - New DateTime(1900, 1, 1)).TotalDays)
        End Function
    End Class

    <SqliteFunction(Name:="tsql_udf", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class FUdf : Inherits SqliteFunction
        Public Overrides Function Invoke(a As Object()) As Object
            Return Engine.Guard(Function() Engine.Current.CallScalarFunction(CStr(a(0)), a.Skip(1).ToArray()))
        End Function
    End Class

End Namespace
