' Stands in for: SQL Server's T-SQL tokenizer (the first step of its parser).
Imports System.Text

Namespace SqlServer

    Public Enum TT
        Word      ' identifier or keyword (also #temp names)
        QName     ' [bracketed] or "quoted" identifier; Text is the bare name
        Str       ' 'string' (N'..' too); Text is the value
        Num       ' number
        Hex       ' 0x.. binary literal; Text is the hex digits
        Var       ' @name or @@name
        Sym       ' punctuation and operators
        EOF
    End Enum

    Public Class Token
        Public Kind As TT
        Public Text As String
        Public Up As String
        Public Pos As Integer
        Public Sub New(k As TT, t As String, p As Integer)
            Kind = k
            Text = t
            Up = t.ToUpperInvariant()
            Pos = p
        End Sub
        Public Function IsWord(w As String) As Boolean
            Return Kind = TT.Word AndAlso Up = w
        End Function
        Public Function IsSym(s As String) As Boolean
            Return Kind = TT.Sym AndAlso Text = s
        End Function
        ''' <summary>An identifier (bare or quoted) with its name in upper case.</summary>
        Public ReadOnly Property IsName As Boolean
            Get
                Return Kind = TT.Word OrElse Kind = TT.QName
            End Get
        End Property
        Public Overrides Function ToString() As String
            Select Case Kind
                Case TT.QName : Return "[" & Text & "]"
                Case TT.Str : Return "'" & Text.Replace("'", "''") & "'"
                Case TT.Hex : Return "0x" & Text
                Case Else : Return Text
            End Select
        End Function
    End Class

    Public Module Lexer
        Public Function Tokenize(sql As String) As List(Of Token)
            Dim res As New List(Of Token)
            Dim i = 0
            Dim n = sql.Length
            While i < n
                Dim c = sql(i)
                If Char.IsWhiteSpace(c) Then i += 1 : Continue While
                If c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    While i < n AndAlso sql(i) <> vbLf(0) AndAlso sql(i) <> vbCr(0)
                        i += 1
                    End While
                    Continue While
                End If
                ' An unclosed block comment quietly runs to the end of the input here, whereas SQL
                ' Server rejects the batch with error 113 for a missing end comment mark.
                If c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    Dim depth = 0
                    Do
                        If i + 1 < n AndAlso sql(i) = "/"c AndAlso sql(i + 1) = "*"c Then
                            depth += 1 : i += 2
                        ElseIf i + 1 < n AndAlso sql(i) = "*"c AndAlso sql(i + 1) = "/"c Then
                            depth -= 1 : i += 2
                        Else
                            i += 1
                        End If
                    Loop While depth > 0 AndAlso i < n
                    Continue While
                End If
                Dim start = i
                ' The N prefix is dropped, so N'abc' and 'abc' give the same Str token, while in
                ' SQL Server the N form is an nvarchar constant and the plain form a varchar one.
                If (c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c Then
                    i += 1 : c = "'"c
                End If
                If c = "'"c Then
                    Dim sb As New StringBuilder()
                    i += 1
                    While True
                        If i >= n Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                        If sql(i) = "'"c Then
                            If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                                sb.Append("'"c) : i += 2
                            Else
                                i += 1 : Exit While
                            End If
                        Else
                            sb.Append(sql(i)) : i += 1
                        End If
                    End While
                    res.Add(New Token(TT.Str, sb.ToString(), start))
                    Continue While
                End If
                ' A bracketed name left unclosed ends quietly at the end of the input, while SQL
                ' Server rejects the batch with an unclosed quotation mark error.
                If c = "["c Then
                    Dim sb As New StringBuilder()
                    i += 1
                    While i < n
                        If sql(i) = "]"c Then
                            If i + 1 < n AndAlso sql(i + 1) = "]"c Then
                                sb.Append("]"c) : i += 2
                            Else
                                i += 1 : Exit While
                            End If
                        Else
                            sb.Append(sql(i)) : i += 1
                        End If
                    End While
                    res.Add(New Token(TT.QName, sb.ToString(), start))
                    Continue While
                End If
                ' Double quotes always give an identifier here, as with QUOTED_IDENTIFIER ON; with
                ' that setting OFF, SQL Server reads "text" as a string literal instead. An
                ' unclosed one also ends quietly at the end of the input.
                If c = """"c Then
                    Dim sb As New StringBuilder()
                    i += 1
                    While i < n
                        If sql(i) = """"c Then
                            If i + 1 < n AndAlso sql(i + 1) = """"c Then
                                sb.Append(""""c) : i += 2
                            Else
                                i += 1 : Exit While
                            End If
                        Else
                            sb.Append(sql(i)) : i += 1
                        End If
                    End While
                    res.Add(New Token(TT.QName, sb.ToString(), start))
                    Continue While
                End If
                If c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                    i += 2
                    While i < n AndAlso Uri.IsHexDigit(sql(i))
                        i += 1
                    End While
                    res.Add(New Token(TT.Hex, sql.Substring(start + 2, i - start - 2), start))
                    Continue While
                End If
                If Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                        i += 2
                        While i < n AndAlso Char.IsDigit(sql(i))
                            i += 1
                        End While
                    End If
                    res.Add(New Token(TT.Num, sql.Substring(start, i - start), start))
                    Continue While
                End If
                If c = "@"c Then
                    i += 1
                    If i < n AndAlso sql(i) = "@"c Then i += 1
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c OrElse sql(i) = "@"c)
                        i += 1
                    End While
                    res.Add(New Token(TT.Var, sql.Substring(start, i - start), start))
                    Continue While
                End If
                If Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    i += 1
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c OrElse sql(i) = "@"c)
                        i += 1
                    End While
                    res.Add(New Token(TT.Word, sql.Substring(start, i - start), start))
                    Continue While
                End If
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                Select Case two
                    Case "<=", ">=", "<>", "!=", "!<", "!>", "+=", "-=", "*=", "/=", "::", "||"
                        res.Add(New Token(TT.Sym, two, start))
                        i += 2
                        Continue While
                End Select
                res.Add(New Token(TT.Sym, c.ToString(), start))
                i += 1
            End While
            res.Add(New Token(TT.EOF, "", n))
            Return res
        End Function
    End Module

End Namespace
