' Stands in for: SQL Server's T-SQL batch parser (statements and control flow; the
' expressions inside statements are handled by Translator).
Namespace SqlServer

    Public Class Stmt
        Public Kind As String         ' sql, block, if, while, declare, setvar, option, exec, module, begintran, commit, rollback, save, return, print, raiserror, break, continue, try, open, fetch, close, deallocate, nop
        Public Toks As List(Of Token) ' statement tokens (sql, option, exec, module, ...)
        Public Cond As List(Of Token) ' if/while condition, return/print value
        Public A As Stmt              ' then / loop body / try block
        Public B As Stmt              ' else / catch block
        Public Items As New List(Of Stmt)
        Public Src As String = ""
        Public Decls As List(Of DeclItem)
    End Class

    Public Class DeclItem
        Public Name As String
        Public TypeToks As List(Of Token)
        Public Init As List(Of Token)
        Public IsCursor As Boolean
        Public CursorQuery As List(Of Token)
    End Class

    Public Class Parser
        Private ReadOnly T As List(Of Token)
        Private P As Integer
        Private ReadOnly Sql As String

        Public Shared ReadOnly StartWords As New HashSet(Of String)({"SELECT", "INSERT", "UPDATE", "DELETE", "IF", "ELSE", "BEGIN", "END", "DECLARE", "SET", "EXEC", "EXECUTE", "CREATE", "ALTER", "DROP", "WHILE", "RETURN", "PRINT", "TRUNCATE", "WITH", "GOTO", "RAISERROR", "COMMIT", "ROLLBACK", "SAVE", "USE", "BREAK", "CONTINUE", "MERGE", "OPEN", "FETCH", "CLOSE", "DEALLOCATE", "GRANT", "DENY", "REVOKE", "BACKUP", "RESTORE", "DBCC", "WAITFOR", "CHECKPOINT"})

        Public Sub New(sqlText As String)
            Sql = sqlText
            T = Lexer.Tokenize(sqlText)
        End Sub

        Public Sub New(toks As List(Of Token), sqlText As String)
            Sql = sqlText
            T = New List(Of Token)(toks)
            If T.Count = 0 OrElse T(T.Count - 1).Kind <> TT.EOF Then T.Add(New Token(TT.EOF, "", If(T.Count > 0, T(T.Count - 1).Pos + T(T.Count - 1).Text.Length, 0)))
        End Sub

        Public ReadOnly Property Tokens As List(Of Token)
            Get
                Return T
            End Get
        End Property

        Private Function Peek(Optional k As Integer = 0) As Token
            Return T(Math.Min(P + k, T.Count - 1))
        End Function

        Public Function ParseBatch() As List(Of Stmt)
            Dim res As New List(Of Stmt)
            While Peek().Kind <> TT.EOF
                If Peek().IsSym(";") Then P += 1 : Continue While
                If Peek().IsWord("END") OrElse Peek().IsWord("ELSE") Then Throw New SqlError(156, "Incorrect syntax near the keyword '" & Peek().Text & "'.")
                res.Add(ParseStatement())
            End While
            Return res
        End Function

        Private Function SrcOf(a As Integer, b As Integer) As String
            If b <= a Then Return ""
            Dim s = T(a).Pos
            Dim e = If(b < T.Count, T(b).Pos, Sql.Length)
            If b - 1 >= 0 AndAlso b - 1 < T.Count Then e = Math.Max(e, T(b - 1).Pos + 1)
            If s >= Sql.Length Then Return ""
            Return Sql.Substring(s, Math.Min(e, Sql.Length) - s).Trim()
        End Function

        Private Function Slice(a As Integer, b As Integer) As List(Of Token)
            Return T.GetRange(a, b - a)
        End Function

        Public Function ParseStatement() As Stmt
            While Peek().IsSym(";")
                P += 1
            End While
            Dim t0 = Peek()
            Dim start = P
            Dim st As New Stmt()
            If t0.Kind = TT.EOF Then st.Kind = "nop" : Return st
            If t0.Kind = TT.Word Then
                Select Case t0.Up
                    Case "BEGIN"
                        Dim nx = Peek(1)
                        If nx.IsWord("TRAN") OrElse nx.IsWord("TRANSACTION") OrElse (nx.IsWord("DISTRIBUTED")) Then
                            P += 2
                            If nx.IsWord("DISTRIBUTED") Then P += 1
                            If Peek().Kind = TT.Word AndAlso Not StartWords.Contains(Peek().Up) OrElse Peek().Kind = TT.Var OrElse Peek().Kind = TT.QName Then P += 1
                            st.Kind = "begintran"
                        ElseIf nx.IsWord("TRY") Then
                            P += 2
                            st.Kind = "try"
                            st.A = ParseBlockUntil("TRY")
                            If Peek().IsWord("BEGIN") AndAlso Peek(1).IsWord("CATCH") Then
                                P += 2
                                st.B = ParseBlockUntil("CATCH")
                            End If
                        Else
                            P += 1
                            st.Kind = "block"
                            While Not Peek().IsWord("END")
                                If Peek().Kind = TT.EOF Then Throw New SqlError(102, "Incorrect syntax near '" & SrcOf(start, Math.Min(start + 3, T.Count - 1)) & "': BEGIN without END.")
                                If Peek().IsSym(";") Then P += 1 : Continue While
                                st.Items.Add(ParseStatement())
                            End While
                            P += 1
                        End If
                    Case "IF"
                        P += 1
                        st.Kind = "if"
                        Dim e = ScanExpr(P)
                        st.Cond = Slice(P, e)
                        P = e
                        st.A = ParseStatement()
                        While Peek().IsSym(";")
                            P += 1
                        End While
                        If Peek().IsWord("ELSE") Then
                            P += 1
                            st.B = ParseStatement()
                        End If
                    Case "WHILE"
                        P += 1
                        st.Kind = "while"
                        Dim e = ScanExpr(P)
                        st.Cond = Slice(P, e)
                        P = e
                        st.A = ParseStatement()
                    Case "DECLARE"
                        P += 1
                        st.Kind = "declare"
                        st.Decls = New List(Of DeclItem)
                        Do
                            Dim d As New DeclItem()
                            d.Name = Peek().Text
                            P += 1
                            If Peek().IsWord("AS") Then P += 1
                            If Peek().IsWord("CURSOR") OrElse (Peek().IsWord("INSENSITIVE") OrElse Peek().IsWord("SCROLL")) AndAlso Peek(1).IsWord("CURSOR") Then
                                d.IsCursor = True
                                ' Cursor options between CURSOR and FOR, such as LOCAL, STATIC or
                                ' FAST_FORWARD, are stepped over and kept nowhere in the DeclItem,
                                ' whereas SQL Server applies them to the cursor it declares.
                                While Not Peek().IsWord("FOR") AndAlso Peek().Kind <> TT.EOF
                                    P += 1
                                End While
                                P += 1
                                Dim e = ScanSimple(P)
                                d.CursorQuery = Slice(P, e)
                                P = e
                                If Peek().IsWord("FOR") Then
                                    P += 1
                                    While Peek().IsWord("READ") OrElse Peek().IsWord("ONLY") OrElse Peek().IsWord("UPDATE")
                                        P += 1
                                    End While
                                End If
                                st.Decls.Add(d)
                                Exit Do
                            End If
                            Dim ts = P
                            If Peek().IsWord("TABLE") Then
                                P += 1
                                P = SkipParens(P)
                            Else
                                P += 1
                                While Peek().IsSym(".")
                                    P += 2
                                End While
                                If Peek().IsSym("(") Then P = SkipParens(P)
                            End If
                            d.TypeToks = Slice(ts, P)
                            If Peek().IsSym("=") Then
                                P += 1
                                Dim e = ScanExpr(P, True)
                                d.Init = Slice(P, e)
                                P = e
                            End If
                            st.Decls.Add(d)
                            If Peek().IsSym(",") Then P += 1 Else Exit Do
                        Loop
                    Case "SET"
                        If Peek(1).Kind = TT.Var AndAlso Not Peek(1).Text.StartsWith("@@") Then
                            st.Kind = "setvar"
                            P += 1
                            Dim e = ScanExpr(P)
                            st.Cond = Slice(P, e)
                            P = e
                        Else
                            st.Kind = "option"
                            P += 1
                            Dim e = ScanExpr(P)
                            P = e
                        End If
                    Case "EXEC", "EXECUTE"
                        st.Kind = "exec"
                        P += 1
                        Dim e = ScanExpr(P)
                        P = e
                    Case "CREATE", "ALTER"
                        Dim k = Peek(1).Up
                        If k = "OR" AndAlso Peek(2).IsWord("ALTER") Then k = Peek(3).Up
                        Select Case k
                            Case "PROCEDURE", "PROC", "FUNCTION", "TRIGGER", "VIEW"
                                st.Kind = "module"
                                ' A CREATE or ALTER of a procedure, function, trigger or view
                                ' takes every remaining token of the batch as one statement
                                ' wherever it appears, while SQL Server rejects such a statement
                                ' unless it is the first in the batch.
                                P = T.Count - 1
                            Case Else
                                st.Kind = "sql"
                                P = ScanSimple(P)
                        End Select
                    Case "RETURN"
                        st.Kind = "return"
                        P += 1
                        If Not (Peek().Kind = TT.EOF OrElse Peek().IsSym(";") OrElse (Peek().Kind = TT.Word AndAlso StartWords.Contains(Peek().Up))) Then
                            Dim e = ScanExpr(P)
                            st.Cond = Slice(P, e)
                            P = e
                        End If
                    Case "PRINT"
                        st.Kind = "print"
                        P += 1
                        Dim e = ScanExpr(P)
                        st.Cond = Slice(P, e)
                        P = e
                    Case "RAISERROR"
                        st.Kind = "raiserror"
                        P += 1
                        Dim e = ScanExpr(P)
                        st.Cond = Slice(P, e)
                        P = e
                    Case "COMMIT", "ROLLBACK", "SAVE"
                        st.Kind = If(t0.Up = "COMMIT", "commit", If(t0.Up = "ROLLBACK", "rollback", "save"))
                        P += 1
                        If Peek().IsWord("TRAN") OrElse Peek().IsWord("TRANSACTION") OrElse Peek().IsWord("WORK") Then P += 1
                        If (Peek().Kind = TT.Word AndAlso Not StartWords.Contains(Peek().Up)) OrElse Peek().Kind = TT.Var OrElse Peek().Kind = TT.QName Then
                            st.Cond = Slice(P, P + 1)
                            P += 1
                        End If
                    Case "BREAK" : st.Kind = "break" : P += 1
                    Case "CONTINUE" : st.Kind = "continue" : P += 1
                    Case "OPEN", "CLOSE", "DEALLOCATE"
                        st.Kind = t0.Up.ToLowerInvariant()
                        P += 1
                        If Peek().IsWord("GLOBAL") Then P += 1
                        st.Cond = Slice(P, P + 1)
                        P += 1
                    Case "FETCH"
                        st.Kind = "fetch"
                        P += 1
                        Dim e = ScanExpr(P)
                        st.Cond = Slice(P, e)
                        P = e
                    Case "USE"
                        st.Kind = "nop"
                        ' USE becomes a nop that only steps over the database name, while SQL
                        ' Server switches the database context for the rest of the batch.
                        P += 2
                    Case "GOTO", "WAITFOR", "CHECKPOINT", "GRANT", "DENY", "REVOKE", "DBCC", "BACKUP", "RESTORE"
                        st.Kind = "sql"
                        P = ScanExpr(P + 1)
                    Case "SELECT", "INSERT", "UPDATE", "DELETE", "TRUNCATE", "DROP", "WITH", "MERGE"
                        st.Kind = "sql"
                        P = ScanSimple(P)
                    Case Else
                        ' A name followed by a colon is a label; here it becomes a nop and its
                        ' name is not kept on the Stmt, while in SQL Server it marks a target that
                        ' GOTO can jump to.
                        If Peek(1).IsSym(":") Then
                            st.Kind = "nop"
                            P += 2
                        Else
                            Throw New SqlError(102, "Incorrect syntax near '" & t0.Text & "'.")
                        End If
                End Select
            ElseIf t0.IsSym("(") Then
                st.Kind = "sql"
                P = ScanSimple(P)
            Else
                Throw New SqlError(102, "Incorrect syntax near '" & t0.ToString() & "'.")
            End If
            If st.Toks Is Nothing Then st.Toks = Slice(start, P)
            st.Src = SrcOf(start, P)
            Return st
        End Function

        Private Function ParseBlockUntil(word As String) As Stmt
            Dim b As New Stmt With {.Kind = "block"}
            While Not (Peek().IsWord("END") AndAlso Peek(1).IsWord(word))
                If Peek().Kind = TT.EOF Then Throw New SqlError(102, "Incorrect syntax: END " & word & " expected.")
                If Peek().IsSym(";") Then P += 1 : Continue While
                b.Items.Add(ParseStatement())
            End While
            P += 2
            Return b
        End Function

        Private Function SkipParens(i As Integer) As Integer
            If Not T(i).IsSym("(") Then Return i
            Dim d = 0
            Do
                If T(i).IsSym("(") Then d += 1
                If T(i).IsSym(")") Then d -= 1
                i += 1
            Loop While d > 0 AndAlso T(i).Kind <> TT.EOF
            Return i
        End Function

        ''' <summary>End of an expression: the first statement keyword (or ; or unbalanced ')') at depth 0.</summary>
        Public Function ScanExpr(i As Integer, Optional stopAtComma As Boolean = False) As Integer
            Dim depth = 0, cases = 0
            While T(i).Kind <> TT.EOF
                Dim tk = T(i)
                If tk.IsSym("(") Then
                    depth += 1
                ElseIf tk.IsSym(")") Then
                    If depth = 0 Then Exit While
                    depth -= 1
                ElseIf depth = 0 AndAlso cases = 0 Then
                    If tk.IsSym(";") Then Exit While
                    If stopAtComma AndAlso tk.IsSym(",") Then Exit While
                    If tk.Kind = TT.Word AndAlso StartWords.Contains(tk.Up) AndAlso Not (tk.Up = "UPDATE" AndAlso T(i + 1).IsSym("(")) Then
                        ' SET @v = (…) is closed by parens; a bare SELECT keyword starts the next statement.
                        If Not (tk.Up = "SELECT" AndAlso i > 0 AndAlso (T(i - 1).IsWord("UNION") OrElse T(i - 1).IsWord("ALL"))) Then Exit While
                    End If
                End If
                If tk.IsWord("CASE") Then cases += 1
                If tk.IsWord("END") AndAlso cases > 0 Then cases -= 1
                i += 1
            End While
            Return i
        End Function

        ''' <summary>End of a simple statement (SELECT/INSERT/UPDATE/DELETE/DDL) starting at i.</summary>
        Public Function ScanSimple(i As Integer) As Integer
            Dim lead = T(i).Up
            Dim first = i
            If T(i).IsSym("(") Then lead = "SELECT"
            Dim depth = If(T(i).IsSym("("), 1, 0), cases = 0
            Dim seenSelect = False, seenSet = False, seenMain = False
            i += 1
            While T(i).Kind <> TT.EOF
                Dim tk = T(i)
                If tk.IsSym("(") Then
                    depth += 1
                ElseIf tk.IsSym(")") Then
                    If depth = 0 Then Exit While
                    depth -= 1
                ElseIf depth = 0 AndAlso cases = 0 Then
                    If tk.IsSym(";") Then Exit While
                    ' INSERT … VALUES (…) ends there: a SELECT after it is the next statement
                    If lead = "INSERT" AndAlso tk.IsWord("VALUES") Then seenSelect = True
                    If tk.Kind = TT.Word AndAlso StartWords.Contains(tk.Up) Then
                        Dim prev = T(i - 1)
                        Dim nx = T(i + 1)
                        Dim cont = False
                        Select Case tk.Up
                            Case "SELECT"
                                If prev.IsWord("UNION") OrElse prev.IsWord("ALL") OrElse prev.IsWord("EXCEPT") OrElse prev.IsWord("INTERSECT") Then cont = True
                                If lead = "INSERT" AndAlso Not seenSelect Then seenSelect = True : cont = True
                                If lead = "WITH" AndAlso Not seenMain Then seenMain = True : cont = True
                            Case "EXEC", "EXECUTE"
                                If lead = "INSERT" AndAlso Not seenSelect Then seenSelect = True : cont = True
                            Case "INSERT", "UPDATE", "DELETE"
                                If prev.IsWord("ON") OrElse prev.IsWord("FOR") OrElse prev.IsWord("AFTER") OrElse prev.IsSym(",") Then cont = True
                                If prev.IsWord("THEN") AndAlso lead = "MERGE" Then cont = True
                                If lead = "WITH" AndAlso Not seenMain Then seenMain = True : cont = True
                            Case "SET"
                                If lead = "UPDATE" AndAlso Not seenSet Then seenSet = True : cont = True
                                If prev.IsWord("DELETE") OrElse prev.IsWord("UPDATE") Then cont = True
                                If lead = "MERGE" Then cont = True
                            Case "WITH"
                                If nx.IsSym("(") OrElse nx.IsWord("CHECK") OrElse nx.IsWord("NOCHECK") OrElse nx.IsWord("TIES") OrElse nx.IsWord("ROLLUP") OrElse nx.IsWord("CUBE") OrElse nx.IsWord("NOLOCK") OrElse nx.IsWord("VALUES") Then cont = True
                                If Not (T(i + 2).IsWord("AS") OrElse T(i + 2).IsSym("(")) Then cont = True
                            Case "ALTER"
                                If lead = "ALTER" AndAlso nx.IsWord("COLUMN") Then cont = True
                            Case "DROP"
                                If lead = "ALTER" AndAlso Not (nx.IsWord("TABLE") OrElse nx.IsWord("VIEW") OrElse nx.IsWord("PROCEDURE") OrElse nx.IsWord("PROC") OrElse nx.IsWord("INDEX") OrElse nx.IsWord("FUNCTION") OrElse nx.IsWord("TRIGGER") OrElse nx.IsWord("STATISTICS")) Then cont = True
                            Case "IF"
                                If prev.IsWord("TABLE") OrElse prev.IsWord("PROCEDURE") OrElse prev.IsWord("PROC") OrElse prev.IsWord("VIEW") OrElse prev.IsWord("FUNCTION") OrElse prev.IsWord("INDEX") OrElse prev.IsWord("TRIGGER") Then cont = True
                        End Select
                        If lead = "MERGE" AndAlso tk.Up <> "END" AndAlso tk.Up <> "ELSE" Then cont = True
                        If Not cont Then Exit While
                    End If
                End If
                If tk.IsWord("CASE") Then cases += 1
                If tk.IsWord("END") AndAlso cases > 0 Then cases -= 1
                i += 1
            End While
            Return i
        End Function
    End Class

End Namespace
