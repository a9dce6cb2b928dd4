' Stands in for: SQL Server's query compiler, as far as the program's T-SQL reaches: it turns
' T-SQL statements and expressions into SQLite SQL with the same meaning (functions of
' T-SQL that SQLite lacks are registered by SqlFunctions).
Imports System.Text

Namespace SqlServer

    Public Class Translator
        Public T As List(Of Token)
        Public Ctx As Engine
        ''' <summary>Variables (lower case, with @) that the SQLite statement uses as parameters.</summary>
        Public Used As New HashSet(Of String)
        ''' <summary>Table names referenced by the statement (for column types), alias -> table.</summary>
        Public Tables As New List(Of String)
        Public Aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>SELECT @v = … targets of the top-level query, in column order.</summary>
        Public Assign As New List(Of String)
        ''' <summary>SELECT … INTO target of the top-level query.</summary>
        Public IntoTable As String
        ''' <summary>Static types of the top-level select list items (Nothing where unknown).</summary>
        Public ItemTypes As New List(Of SqlType)
        Private mDepth As Integer = 0
        ''' <summary>Columns named in the SET list of an UPDATE (for triggers' UPDATE()).</summary>
        Public SetColumns As New List(Of String)

        Public Shared ReadOnly Keywords As New HashSet(Of String)({"SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "AS", "ON", "JOIN", "WHEN", "THEN", "ELSE", "END", "IS", "IN", "LIKE", "BETWEEN", "EXISTS", "GROUP", "BY", "ORDER", "HAVING", "ASC", "DESC", "DISTINCT", "TOP", "UNION", "ALL", "INNER", "OUTER", "LEFT", "RIGHT", "FULL", "CROSS", "INSERT", "INTO", "VALUES", "UPDATE", "SET", "DELETE", "WITH", "OVER", "PARTITION", "COLLATE", "ESCAPE", "DEFAULT", "PRIMARY", "KEY", "EXCEPT", "INTERSECT", "CASE", "APPLY", "FOR", "OPTION", "PERCENT", "TIES", "REFERENCES", "CONSTRAINT", "UNIQUE", "CHECK", "FOREIGN", "IDENTITY", "OUTPUT", "USING", "MATCHED", "TABLE", "INDEX", "ROWS", "RANGE", "PRECEDING", "FOLLOWING", "CURRENT", "ROW", "UNBOUNDED"})

        Private Shared ReadOnly FuncNames As New HashSet(Of String)({"LEFT", "RIGHT", "REPLACE", "CAST", "CONVERT", "TRY_CAST", "TRY_CONVERT", "COALESCE", "NULLIF", "IIF", "ISNULL", "CHAR", "IDENTITY"})

        Public Sub New(toks As List(Of Token), ctx As Engine)
            T = toks
            If T.Count = 0 OrElse T(T.Count - 1).Kind <> TT.EOF Then
                T = New List(Of Token)(toks)
                T.Add(New Token(TT.EOF, "", 0))
            End If
            Me.Ctx = ctx
            CollectTables()
        End Sub

        Private Function CtxIsFunc(name As String) As Boolean
            Return Ctx IsNot Nothing AndAlso Ctx.IsFunction(name)
        End Function

        Private Function At(i As Integer) As Token
            If i < 0 Then Return T(T.Count - 1)
            Return T(Math.Min(i, T.Count - 1))
        End Function

        ' ---------------- helpers ----------------

        Public Function Match(i As Integer) As Integer
            ' index of the ")" matching "(" at i
            Dim d = 0
            For j = i To T.Count - 1
                If T(j).IsSym("(") Then d += 1
                If T(j).IsSym(")") Then
                    d -= 1
                    If d = 0 Then Return j
                End If
            Next
            Throw New SqlError(102, "Incorrect syntax near '('.")
        End Function

        Private Function MatchEnd(i As Integer, b As Integer) As Integer
            ' index after END matching CASE at i
            Dim d = 0
            For j = i To b - 1
                If T(j).IsWord("CASE") Then d += 1
                If T(j).IsWord("END") Then
                    d -= 1
                    If d = 0 Then Return j + 1
                End If
                If T(j).IsSym("(") Then j = Match(j)
            Next
            Return b
        End Function

        Public Function SplitTop(a As Integer, b As Integer, Optional sepSym As String = ",") As List(Of Integer())
            Dim res As New List(Of Integer())
            Dim s = a
            Dim i = a
            Dim cases = 0
            While i < b
                If T(i).IsSym("(") Then i = Match(i) + 1 : Continue While
                If T(i).IsWord("CASE") Then cases += 1
                If T(i).IsWord("END") AndAlso cases > 0 Then cases -= 1
                If cases = 0 AndAlso T(i).IsSym(sepSym) Then
                    res.Add({s, i})
                    s = i + 1
                End If
                i += 1
            End While
            res.Add({s, b})
            Return res
        End Function

        Private Function FindTop(a As Integer, b As Integer, ParamArray words As String()) As Integer
            Dim i = a
            Dim cases = 0
            While i < b
                If T(i).IsSym("(") Then i = Match(i) + 1 : Continue While
                If T(i).IsWord("CASE") Then cases += 1
                If T(i).IsWord("END") AndAlso cases > 0 Then cases -= 1
                If cases = 0 AndAlso T(i).Kind = TT.Word AndAlso words.Contains(T(i).Up) Then Return i
                i += 1
            End While
            Return -1
        End Function

        Public Shared Function Q(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Public Shared Function Lit(s As String) As String
            If s Is Nothing Then Return "NULL"
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Private Sub CollectTables()
            For i = 0 To T.Count - 2
                Dim tk = T(i)
                If Not tk.IsName Then Continue For
                If At(i + 1).IsSym(".") Then Continue For
                If At(i + 1).IsSym("(") AndAlso tk.Kind = TT.Word Then Continue For
                Dim nm = tk.Text
                If Ctx IsNot Nothing AndAlso Ctx.IsTable(nm) Then
                    If Not Tables.Contains(nm, StringComparer.OrdinalIgnoreCase) Then Tables.Add(nm)
                    Dim j = i + 1
                    If At(j).IsWord("AS") Then j += 1
                    If (At(j).Kind = TT.Word AndAlso Not Keywords.Contains(At(j).Up) AndAlso Not Parser.StartWords.Contains(At(j).Up)) OrElse At(j).Kind = TT.QName Then
                        Aliases(At(j).Text) = nm
                    End If
                End If
            Next
        End Sub

        ''' <summary>Reads a possibly qualified object name at i (db.dbo.name, [dbo].[name], #temp); returns the bare name.</summary>
        Public Function ReadObjectName(ByRef i As Integer) As String
            Dim parts As New List(Of String)
            parts.Add(T(i).Text)
            i += 1
            While At(i).IsSym(".")
                i += 1
                If At(i).IsSym(".") Then parts.Add("dbo") : Continue While
                parts.Add(At(i).Text)
                i += 1
            End While
            ' Only the last part is kept, so tables of the same name in different schemas or
            ' databases are one table here, unlike SQL Server, which resolves each qualified name
            ' on its own.
            Return parts(parts.Count - 1)
        End Function

        Public Shared Function SchemaOf(parts As String) As String
            Return parts
        End Function

        ' ---------------- statements ----------------

        ''' <summary>Translates a SELECT/INSERT/UPDATE/DELETE statement.</summary>
        Public Function Statement(a As Integer, b As Integer) As String
            Dim lead = T(a).Up
            Select Case lead
                Case "SELECT", "(" : Return Query(a, b, True)
                Case "WITH"
                    ' WITH name [(cols)] AS (query), … main statement
                    Dim sb As New StringBuilder("WITH ")
                    Dim i = a + 1
                    Do
                        sb.Append(Q(T(i).Text)) : i += 1
                        If T(i).IsSym("(") Then
                            Dim j = Match(i)
                            sb.Append(" (" & Plain(i + 1, j) & ")") : i = j + 1
                        End If
                        If Not T(i).IsWord("AS") Then Throw New SqlError(102, "Incorrect syntax near 'WITH'.")
                        Dim k = Match(i + 1)
                        sb.Append(" AS (" & Query(i + 2, k, False) & ")")
                        i = k + 1
                        If T(i).IsSym(",") Then sb.Append(", ") : i += 1 Else Exit Do
                    Loop
                    Return sb.ToString() & " " & Statement(i, b)
                Case "INSERT" : Return Insert(a, b)
                Case "UPDATE" : Return Update(a, b)
                Case "DELETE" : Return Delete(a, b)
            End Select
            Throw New SqlError(40000, "The SQL Server stand-in cannot translate this statement: " & Src(a, b))
        End Function

        Public Function Src(a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            For i = a To Math.Min(b, T.Count - 1) - 1
                If sb.Length > 0 Then sb.Append(" ")
                sb.Append(T(i).ToString())
            Next
            Return sb.ToString()
        End Function

        Private Function Insert(a As Integer, b As Integer) As String
            Dim i = a + 1
            If T(i).IsWord("INTO") Then i += 1
            Dim name = ReadObjectName(i)
            If name.StartsWith("@") Then name = Ctx.TableVarName(name)
            Dim sb As New StringBuilder("INSERT INTO " & Q(name))
            If T(i).IsSym("(") Then
                Dim j = Match(i)
                Dim cols As New List(Of String)
                For Each r In SplitTop(i + 1, j)
                    Dim k = r(0)
                    Dim nm = ReadObjectName(k)
                    cols.Add(Q(nm))
                Next
                sb.Append(" (" & String.Join(", ", cols) & ")")
                i = j + 1
            End If
            If T(i).IsWord("OUTPUT") Then Throw New SqlError(40000, "The SQL Server stand-in cannot translate INSERT … OUTPUT: " & Src(a, b))
            If T(i).IsWord("VALUES") Then
                sb.Append(" VALUES ")
                Dim rows As New List(Of String)
                For Each r In SplitTop(i + 1, b)
                    If T(r(0)).IsSym("(") Then
                        Dim j = Match(r(0))
                        rows.Add("(" & Expr(r(0) + 1, j) & ")")
                    End If
                Next
                sb.Append(String.Join(", ", rows))
            ElseIf T(i).IsWord("DEFAULT") Then
                sb.Append(" DEFAULT VALUES")
            ElseIf T(i).IsWord("SELECT") OrElse T(i).IsSym("(") OrElse T(i).IsWord("WITH") Then
                sb.Append(" " & Statement(i, b))
            Else
                Throw New SqlError(40000, "The SQL Server stand-in cannot translate this INSERT: " & Src(a, b))
            End If
            Return sb.ToString()
        End Function

        Private Function TopClause(ByRef i As Integer) As String
            ' at TOP: returns the SQLite LIMIT value text
            i += 1
            Dim lim As String
            If T(i).IsSym("(") Then
                Dim j = Match(i)
                lim = Expr(i + 1, j)
                i = j + 1
            Else
                lim = Expr(i, i + 1)
                i += 1
            End If
            If T(i).IsWord("PERCENT") Then
                i += 1
                ' Only 100 PERCENT is accepted, as no limit at all; SQL Server accepts any
                ' percentage and returns that share of the rows.
                If lim.Trim() = "100" Then lim = Nothing Else Throw New SqlError(40000, "The SQL Server stand-in cannot translate TOP … PERCENT.")
            End If
            ' WITH TIES is skipped, so rows tied with the last row on the ORDER BY values are not
            ' added, as SQL Server adds them.
            If T(i).IsWord("WITH") AndAlso T(i + 1).IsWord("TIES") Then i += 2
            Return lim
        End Function

        Private Function Update(a As Integer, b As Integer) As String
            Dim i = a + 1
            Dim lim As String = Nothing
            If T(i).IsWord("TOP") Then lim = TopClause(i)
            Dim target = ReadObjectName(i)
            If target.StartsWith("@") Then target = Ctx.TableVarName(target)
            While T(i).IsWord("WITH") AndAlso T(i + 1).IsSym("(")
                i = Match(i + 1) + 1
            End While
            If Not T(i).IsWord("SET") Then Throw New SqlError(102, "Incorrect syntax near '" & T(i).Text & "'.")
            Dim setStart = i + 1
            Dim fromAt = FindTop(setStart, b, "FROM")
            Dim whereAt = FindTop(setStart, b, "WHERE")
            Dim setEnd = If(fromAt >= 0, fromAt, If(whereAt >= 0, whereAt, b))
            Dim whereEnd = b
            Dim optAt = FindTop(setStart, b, "OPTION")
            If optAt >= 0 Then whereEnd = optAt : If setEnd > optAt Then setEnd = optAt
            Dim sets As New List(Of KeyValuePair(Of String, Integer()))
            For Each r In SplitTop(setStart, setEnd)
                Dim k = r(0)
                Dim col As String
                If T(k).Kind = TT.Var Then
                    Throw New SqlError(40000, "The SQL Server stand-in cannot translate UPDATE … SET @variable: " & Src(a, b))
                End If
                col = ReadObjectName(k)
                Dim op = T(k).Text
                If Not T(k).IsSym("=") AndAlso Not (op = "+=" OrElse op = "-=" OrElse op = "*=" OrElse op = "/=") Then Throw New SqlError(102, "Incorrect syntax near '" & op & "'.")
                sets.Add(New KeyValuePair(Of String, Integer())(col, {k + 1, r(1), If(op = "=", 0, AscW(op(0)))}))
                SetColumns.Add(col)
            Next
            Dim realTable = target
            If Aliases.ContainsKey(target) Then realTable = Aliases(target)
            If fromAt < 0 Then
                Dim sb As New StringBuilder("UPDATE " & Q(realTable) & " SET ")
                sb.Append(String.Join(", ", sets.Select(Function(s) SetItem(s.Key, s.Value))))
                If whereAt >= 0 Then sb.Append(" WHERE " & Expr(whereAt + 1, whereEnd))
                If lim IsNot Nothing Then sb.Append(" LIMIT " & lim)
                Return sb.ToString()
            End If
            ' UPDATE x SET … FROM … : rows of the target found through the FROM clause by rowid
            Dim fromEnd = If(whereAt >= 0, whereAt, whereEnd)
            Dim fromSql = Plain(fromAt + 1, fromEnd)
            Dim whereSql = If(whereAt >= 0, Expr(whereAt + 1, whereEnd), "1")
            Dim ref = Q(target)
            Dim hasRef = False
            ' (the FROM clause's own level only: a subquery's instance of the table is another one)
            Dim j = fromAt
            While j < fromEnd - 1
                j += 1
                If T(j).IsSym("(") Then j = Match(j) : Continue While
                If hasRef Then Exit While
                If T(j).IsName AndAlso String.Equals(T(j).Text, target, StringComparison.OrdinalIgnoreCase) AndAlso (Not At(j - 1).IsSym(".") OrElse IsSchema(At(j - 2).Text)) AndAlso Not At(j + 1).IsSym(".") Then
                    hasRef = True
                    ' the target named once in FROM with an alias is that instance
                    Dim k = j + 1
                    If At(k).IsWord("AS") Then k += 1
                    If k < fromEnd AndAlso (At(k).Kind = TT.QName OrElse At(k).Kind = TT.Word AndAlso Not Keywords.Contains(At(k).Up)) Then ref = Q(At(k).Text)
                End If
            End While
            If Not hasRef Then fromSql = Q(realTable) & ", " & fromSql
            Dim sb2 As New StringBuilder("UPDATE " & Q(realTable) & " AS ""__u"" SET ")
            sb2.Append(String.Join(", ", sets.Select(Function(s) Q(s.Key) & " = (SELECT " & SetValue(s.Key, s.Value, ref) & " FROM " & fromSql & " WHERE " & ref & ".rowid = ""__u"".rowid AND (" & whereSql & ") LIMIT 1)")))
            sb2.Append(" WHERE ""__u"".rowid IN (SELECT " & ref & ".rowid FROM " & fromSql & " WHERE " & whereSql & If(lim IsNot Nothing, " LIMIT " & lim, "") & ")")
            Return sb2.ToString()
        End Function

        Private Function SetItem(col As String, r As Integer()) As String
            Return Q(col) & " = " & SetValue(col, r, Nothing)
        End Function

        Private Function SetValue(col As String, r As Integer(), ref As String) As String
            Dim e = Expr(r(0), r(1))
            If r(2) = 0 Then Return e
            Dim c = If(ref Is Nothing, Q(col), ref & "." & Q(col))
            If r(2) = AscW("+"c) Then Return "tsql_add(" & c & ", " & e & ")"
            Return "(" & c & " " & ChrW(r(2)) & " (" & e & "))"
        End Function

        Private Function Delete(a As Integer, b As Integer) As String
            Dim i = a + 1
            Dim lim As String = Nothing
            If T(i).IsWord("TOP") Then lim = TopClause(i)
            If T(i).IsWord("FROM") Then i += 1
            Dim target = ReadObjectName(i)
            If target.StartsWith("@") Then target = Ctx.TableVarName(target)
            Dim realTable = target
            If Aliases.ContainsKey(target) Then realTable = Aliases(target)
            Dim fromAt = FindTop(i, b, "FROM")
            Dim whereAt = FindTop(i, b, "WHERE")
            Dim joinAt = FindTop(i, If(whereAt >= 0, whereAt, b), "JOIN")
            If fromAt < 0 AndAlso joinAt < 0 Then
                ' DELETE FROM t [alias] WHERE …
                Dim aliasName As String = Nothing
                If i < b AndAlso (T(i).Kind = TT.Word AndAlso Not Keywords.Contains(T(i).Up) OrElse T(i).IsWord("AS")) Then
                    If T(i).IsWord("AS") Then i += 1
                    aliasName = T(i).Text
                End If
                Dim sb As New StringBuilder("DELETE FROM " & Q(realTable))
                If aliasName IsNot Nothing Then sb.Append(" AS " & Q(aliasName))
                If whereAt >= 0 Then sb.Append(" WHERE " & Expr(whereAt + 1, b))
                If lim IsNot Nothing Then sb.Append(" LIMIT " & lim)
                Return sb.ToString()
            End If
            Dim fromStart As Integer
            If fromAt >= 0 Then fromStart = fromAt + 1 Else fromStart = a + 1 : If T(fromStart).IsWord("FROM") Then fromStart += 1
            Dim fromEnd = If(whereAt >= 0, whereAt, b)
            Dim fromSql = Plain(fromStart, fromEnd)
            Dim whereSql = If(whereAt >= 0, Expr(whereAt + 1, b), "1")
            Return "DELETE FROM " & Q(realTable) & " WHERE rowid IN (SELECT " & Q(target) & ".rowid FROM " & fromSql & " WHERE " & whereSql & If(lim IsNot Nothing, " LIMIT " & lim, "") & ")"
        End Function

        ''' <summary>Translates a query (SELECT … [UNION …]) in [a,b).</summary>
        Public Function Query(a As Integer, b As Integer, top As Boolean) As String
            ' split compound parts
            Dim parts As New List(Of Integer())
            Dim ops As New List(Of String)
            Dim s = a
            Dim i = a
            While i < b
                If T(i).IsSym("(") Then i = Match(i) + 1 : Continue While
                If T(i).IsWord("UNION") OrElse T(i).IsWord("EXCEPT") OrElse T(i).IsWord("INTERSECT") Then
                    parts.Add({s, i})
                    Dim op = T(i).Up
                    i += 1
                    If T(i).IsWord("ALL") Then op &= " ALL" : i += 1
                    ops.Add(op)
                    s = i
                    Continue While
                End If
                i += 1
            End While
            parts.Add({s, b})
            ' the ORDER BY of a compound query belongs to the whole; when its last part has a TOP it
            ' also orders that part's rows for its TOP, and the whole only where it names result
            ' columns (a term qualified by a table of that part is that part's own)
            Dim orderSql = ""
            Dim lastPart = parts(parts.Count - 1)
            If parts.Count > 1 Then
                Dim ob = FindTop(lastPart(0), lastPart(1), "ORDER")
                If ob >= 0 AndAlso (Not HasTop(lastPart(0)) OrElse Not Enumerable.Range(ob + 2, lastPart(1) - ob - 2).Any(Function(x) T(x).IsSym(".") OrElse T(x).IsSym("("))) Then
                    orderSql = " ORDER BY " & OrderList(ob + 2, lastPart(1))
                End If
                If ob >= 0 AndAlso Not HasTop(lastPart(0)) Then parts(parts.Count - 1) = {lastPart(0), ob}
            End If
            If parts.Count > 400 AndAlso ops.All(Function(o) o = "UNION ALL") AndAlso orderSql = "" Then
                ' SQLite allows 500 terms in one compound SELECT: nest them in groups
                Dim groups As New List(Of String)
                For g = 0 To parts.Count - 1 Step 300
                    Dim items As New List(Of String)
                    For p = g To Math.Min(g + 300, parts.Count) - 1
                        Dim l As String = Nothing
                        items.Add(Core(parts(p)(0), parts(p)(1), top AndAlso p = 0, l, True))
                    Next
                    groups.Add("SELECT * FROM (" & String.Join(" UNION ALL ", items) & ")")
                Next
                Return String.Join(" UNION ALL ", groups)
            End If
            Dim sb As New StringBuilder()
            For p = 0 To parts.Count - 1
                If p > 0 Then sb.Append(" " & ops(p - 1) & " ")
                Dim lim As String = Nothing
                ' a part with its own TOP or ORDER BY (TOP … ORDER BY) keeps them: it runs as a subquery
                Dim own = parts.Count > 1 AndAlso (HasTop(parts(p)(0)) OrElse FindTop(parts(p)(0), parts(p)(1), "ORDER") >= 0)
                Dim c = Core(parts(p)(0), parts(p)(1), top AndAlso p = 0, lim, parts.Count > 1 AndAlso Not own)
                sb.Append(If(own, "SELECT * FROM (" & c & ")", c))
            Next
            sb.Append(orderSql)
            Return sb.ToString()
        End Function

        Private Function HasTop(a As Integer) As Boolean
            If Not T(a).IsWord("SELECT") Then Return False
            Dim i = a + 1
            If T(i).IsWord("DISTINCT") OrElse T(i).IsWord("ALL") Then i += 1
            Return T(i).IsWord("TOP")
        End Function

        Private Function OrderList(a As Integer, b As Integer) As String
            Return Expr(a, b)
        End Function

        Private Function Core(a As Integer, b As Integer, top As Boolean, ByRef limit As String, compound As Boolean) As String
            If T(a).IsSym("(") AndAlso Match(a) = b - 1 Then
                Return "SELECT * FROM (" & Query(a + 1, b - 1, False) & ")"
            End If
            If Not T(a).IsWord("SELECT") Then Return Plain(a, b)
            Dim i = a + 1
            Dim sb As New StringBuilder("SELECT ")
            If T(i).IsWord("DISTINCT") Then sb.Append("DISTINCT ") : i += 1
            If T(i).IsWord("ALL") Then i += 1
            If T(i).IsWord("TOP") Then limit = TopClause(i)
            Dim listEnd = FindTop(i, b, "FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "FOR", "OPTION", "UNION")
            If listEnd < 0 Then listEnd = b
            Dim items As New List(Of String)
            For Each r In SplitTop(i, listEnd)
                Dim x = r(0), y = r(1)
                If y <= x Then Continue For
                If T(x).Kind = TT.Var AndAlso T(x + 1).IsSym("=") OrElse T(x).Kind = TT.Var AndAlso T(x + 1).Kind = TT.Sym AndAlso (T(x + 1).Text = "+=" OrElse T(x + 1).Text = "-=") Then
                    If top Then Assign.Add(T(x).Text.ToLowerInvariant() & If(T(x + 1).Text = "=", "", T(x + 1).Text.Substring(0, 1)))
                    items.Add(Expr(x + 2, y))
                    If top Then ItemTypes.Add(InferType(x + 2, y))
                    Continue For
                End If
                If (T(x).Kind = TT.Word AndAlso Not Keywords.Contains(T(x).Up) OrElse T(x).Kind = TT.QName OrElse T(x).Kind = TT.Str) AndAlso T(x + 1).IsSym("=") AndAlso x + 2 < y Then
                    items.Add(Expr(x + 2, y) & " AS " & Q(T(x).Text))
                    If top Then ItemTypes.Add(InferType(x + 2, y))
                    Continue For
                End If
                ' expr [AS] alias
                Dim e = y
                Dim aliasName As String = Nothing
                If y - x >= 2 AndAlso (T(y - 1).Kind = TT.QName OrElse T(y - 1).Kind = TT.Str OrElse (T(y - 1).Kind = TT.Word AndAlso Not Keywords.Contains(T(y - 1).Up))) Then
                    If T(y - 2).IsWord("AS") Then
                        aliasName = T(y - 1).Text : e = y - 2
                    ElseIf EndsOperand(y - 2) AndAlso Not T(y - 2).IsSym(".") AndAlso Not (T(y - 1).Kind = TT.Str) Then
                        aliasName = T(y - 1).Text : e = y - 1
                    ElseIf T(y - 1).Kind = TT.Str AndAlso EndsOperand(y - 2) Then
                        aliasName = T(y - 1).Text : e = y - 1
                    End If
                End If
                Dim ex = Expr(x, e)
                If aliasName IsNot Nothing Then
                    items.Add(ex & " AS " & Q(aliasName))
                ElseIf e - x = 1 AndAlso T(x).Kind = TT.Var Then
                    items.Add(ex & " AS " & Q(""))
                ElseIf e - x >= 1 AndAlso Not (T(e - 1).IsName AndAlso (e - x = 1 OrElse T(e - 2).IsSym("."))) AndAlso Not T(e - 1).IsSym("*") Then
                    items.Add(ex & " AS " & Q(""))
                ElseIf e - x >= 3 AndAlso T(e - 2).IsSym(".") AndAlso T(e - 1).IsName Then
                    ' a qualified column keeps its name as the item's name, so ORDER BY name finds it
                    ' in the select list first, as SQL Server does
                    items.Add(ex & " AS " & Q(T(e - 1).Text))
                Else
                    items.Add(ex)
                End If
                If top Then ItemTypes.Add(InferType(x, e))
            Next
            sb.Append(String.Join(", ", items))
            i = listEnd
            If i < b AndAlso T(i).IsWord("INTO") Then
                Dim k = i + 1
                Dim nm = ReadObjectName(k)
                If top Then IntoTable = nm
                i = k
            End If
            If i < b Then
                Dim endAt = b
                Dim forAt = FindTop(i, b, "FOR", "OPTION")
                If forAt >= 0 Then endAt = forAt
                If endAt > i Then sb.Append(" " & Expr(i, endAt))
            End If
            If limit IsNot Nothing AndAlso Not compound Then sb.Append(" LIMIT " & limit)
            Return sb.ToString()
        End Function

        Private Function EndsOperand(i As Integer) As Boolean
            If i < 0 Then Return False
            Dim tk = T(i)
            Select Case tk.Kind
                Case TT.QName, TT.Str, TT.Num, TT.Var, TT.Hex : Return True
                Case TT.Word : Return Not Keywords.Contains(tk.Up) OrElse tk.Up = "END" OrElse tk.Up = "NULL"
                Case TT.Sym : Return tk.Text = ")" OrElse tk.Text = "*"
            End Select
            Return False
        End Function

        ' ---------------- expressions ----------------

        ''' <summary>Translates a token range that holds expressions and clauses.</summary>
        Public Function Expr(a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            Dim i = a
            While i < b
                If StartsOperand(i) Then
                    Dim terms As New List(Of Integer())
                    Dim ops As New List(Of String)
                    Dim e = ParseAdditive(i, b, terms, ops)
                    If e > i Then
                        Dim left = Additive(terms, ops)
                        If e + 1 < b AndAlso IsCompare(T(e)) AndAlso StartsOperand(e + 1) Then
                            ' a character value compared with a number or a date is converted to it (type precedence)
                            Dim terms2 As New List(Of Integer())
                            Dim ops2 As New List(Of String)
                            Dim e2 = ParseAdditive(e + 1, b, terms2, ops2)
                            If e2 > e + 1 Then
                                Dim right = Additive(terms2, ops2)
                                Dim lk = CmpKind(i, e), rk = CmpKind(e + 1, e2)
                                Append(sb, Promote(left, lk, rk))
                                Append(sb, If(T(e).Text = "!=", "<>", T(e).Text))
                                Append(sb, Promote(right, rk, lk))
                                i = e2
                                Continue While
                            End If
                        End If
                        Dim bw = If(T(e).IsWord("BETWEEN"), e, If(T(e).IsWord("NOT") AndAlso At(e + 1).IsWord("BETWEEN"), e + 1, -1))
                        If bw > 0 AndAlso StartsOperand(bw + 1) Then
                            Dim e1 = ParseAdditive(bw + 1, b, New List(Of Integer()), New List(Of String))
                            If e1 > bw + 1 AndAlso At(e1).IsWord("AND") AndAlso StartsOperand(e1 + 1) Then
                                Dim terms2 As New List(Of Integer())
                                Dim ops2 As New List(Of String)
                                Dim e2 = ParseAdditive(e1 + 1, b, terms2, ops2)
                                If e2 > e1 + 1 Then
                                    Dim lk = CmpKind(i, e), k1 = CmpKind(bw + 1, e1), k2 = CmpKind(e1 + 1, e2)
                                    Append(sb, Promote(left, lk, If(k1 <> "s", k1, k2)))
                                    Append(sb, If(bw > e, "NOT BETWEEN", "BETWEEN"))
                                    Append(sb, Promote(Expr(bw + 1, e1), k1, lk))
                                    Append(sb, "AND")
                                    Append(sb, Promote(Additive(terms2, ops2), k2, lk))
                                    i = e2
                                    Continue While
                                End If
                            End If
                        End If
                        Append(sb, left)
                        i = e
                        Continue While
                    End If
                End If
                Dim nx = i
                Append(sb, One(i, b, nx))
                i = nx
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Same as Expr without the + handling (used for FROM lists and parts that are not expressions).</summary>
        Public Function Plain(a As Integer, b As Integer) As String
            Return Expr(a, b)
        End Function

        Private Shared Sub Append(sb As StringBuilder, s As String)
            If s.Length = 0 Then Return
            If sb.Length > 0 Then
                Dim last = sb(sb.Length - 1)
                If Not (last = "."c OrElse last = "("c OrElse s.StartsWith(".") OrElse s.StartsWith(")") OrElse s.StartsWith(",")) Then sb.Append(" "c)
            End If
            sb.Append(s)
        End Sub

        Private Function StartsOperand(i As Integer) As Boolean
            Dim tk = T(i)
            Select Case tk.Kind
                Case TT.QName, TT.Str, TT.Num, TT.Var, TT.Hex : Return True
                Case TT.Word
                    If tk.Up = "CASE" OrElse tk.Up = "NULL" Then Return True
                    If Keywords.Contains(tk.Up) Then Return FuncNames.Contains(tk.Up) AndAlso At(i + 1).IsSym("(")
                    If Parser.StartWords.Contains(tk.Up) Then Return False
                    Return True
                Case TT.Sym
                    Return tk.Text = "(" OrElse tk.Text = "-" OrElse tk.Text = "+" OrElse tk.Text = "~"
            End Select
            Return False
        End Function

        ''' <summary>End of a primary expression starting at i, or i when none starts there.</summary>
        Private Function Primary(i As Integer, b As Integer) As Integer
            If i >= b Then Return i
            Dim tk = T(i)
            If tk.Kind = TT.Sym AndAlso (tk.Text = "-" OrElse tk.Text = "+" OrElse tk.Text = "~") Then
                Dim e = Primary(i + 1, b)
                Return If(e = i + 1, i, e)
            End If
            If tk.IsSym("(") Then Return Match(i) + 1
            If tk.IsWord("CASE") Then Return MatchEnd(i, b)
            If tk.Kind = TT.Str OrElse tk.Kind = TT.Num OrElse tk.Kind = TT.Var OrElse tk.Kind = TT.Hex Then Return i + 1
            If tk.IsWord("NULL") Then Return i + 1
            If tk.IsName AndAlso StartsOperand(i) Then
                Dim j = i + 1
                While j + 1 < b AndAlso T(j).IsSym(".") AndAlso (T(j + 1).IsName OrElse T(j + 1).IsSym("*") OrElse T(j + 1).IsSym("."))
                    j += If(T(j + 1).IsSym("."), 1, 2)
                End While
                If j < b AndAlso T(j).IsSym("(") Then
                    j = Match(j) + 1
                    If j < b AndAlso T(j).IsWord("OVER") AndAlso T(j + 1).IsSym("(") Then j = Match(j + 1) + 1
                End If
                Return j
            End If
            Return i
        End Function

        Private Function ParseAdditive(i As Integer, b As Integer, terms As List(Of Integer()), ops As List(Of String)) As Integer
            Dim s = i
            Dim e = Primary(i, b)
            If e = i Then Return i
            Do
                ' multiplicative chain
                While e < b AndAlso T(e).Kind = TT.Sym AndAlso (T(e).Text = "*" OrElse T(e).Text = "/" OrElse T(e).Text = "%")
                    Dim e2 = Primary(e + 1, b)
                    If e2 = e + 1 Then Exit While
                    e = e2
                End While
                If e < b AndAlso T(e).Kind = TT.Sym AndAlso (T(e).Text = "+" OrElse T(e).Text = "-" OrElse T(e).Text = "&" OrElse T(e).Text = "|" OrElse T(e).Text = "^" OrElse T(e).Text = "||") Then
                    Dim e2 = Primary(e + 1, b)
                    If e2 = e + 1 Then Exit Do
                    terms.Add({s, e})
                    ops.Add(T(e).Text)
                    s = e + 1
                    e = e2
                Else
                    Exit Do
                End If
            Loop
            terms.Add({s, e})
            Return e
        End Function

        Private Function Additive(terms As List(Of Integer()), ops As List(Of String)) As String
            If ops.Count = 0 Then Return Term(terms(0)(0), terms(0)(1))
            If Not ops.Contains("+") Then
                Dim sb0 As New StringBuilder(Term(terms(0)(0), terms(0)(1)))
                For k = 0 To ops.Count - 1
                    Dim op = ops(k)
                    If op = "^" Then
                        Dim l = sb0.ToString()
                        Dim r = Term(terms(k + 1)(0), terms(k + 1)(1))
                        sb0.Clear()
                        sb0.Append("((" & l & ") | (" & r & ")) - ((" & l & ") & (" & r & "))")
                    Else
                        sb0.Append(" " & op & " " & Term(terms(k + 1)(0), terms(k + 1)(1)))
                    End If
                Next
                Return sb0.ToString()
            End If
            Dim kinds As New List(Of String)
            For Each tr In terms
                Dim ty = InferType(tr(0), tr(1))
                kinds.Add(If(ty Is Nothing, "", ty.Kind))
            Next
            If kinds.Contains("d") AndAlso Not ops.Any(Function(o) o <> "+" AndAlso o <> "-") Then
                ' date/time arithmetic: a character operand converts to datetime
                Dim dt = Function(k As Integer) If(kinds(k) = "s", "tsql_dtdays(" & Term(terms(k)(0), terms(k)(1)) & ")", Term(terms(k)(0), terms(k)(1)))
                Dim accD = dt(0)
                For k = 0 To ops.Count - 1
                    accD = If(ops(k) = "+", "tsql_add(", "tsql_sub(") & accD & ", " & dt(k + 1) & ")"
                Next
                Return accD
            End If
            Dim anyString = kinds.Contains("s")
            Dim allNum = kinds.All(Function(k) k = "i" OrElse k = "n" OrElse k = "f")
            Dim sb As New StringBuilder()
            If anyString AndAlso Not ops.Any(Function(o) o <> "+") Then
                For k = 0 To terms.Count - 1
                    If k > 0 Then sb.Append(" || ")
                    sb.Append(Term(terms(k)(0), terms(k)(1)))
                Next
                Return "(" & sb.ToString() & ")"
            End If
            If allNum Then
                sb.Append(Term(terms(0)(0), terms(0)(1)))
                For k = 0 To ops.Count - 1
                    sb.Append(" " & ops(k) & " " & Term(terms(k + 1)(0), terms(k + 1)(1)))
                Next
                Return sb.ToString()
            End If
            Dim acc = Term(terms(0)(0), terms(0)(1))
            For k = 0 To ops.Count - 1
                Dim r = Term(terms(k + 1)(0), terms(k + 1)(1))
                If ops(k) = "+" Then
                    acc = "tsql_add(" & acc & ", " & r & ")"
                ElseIf ops(k) = "-" Then
                    acc = "tsql_sub(" & acc & ", " & r & ")"
                Else
                    acc = "(" & acc & ") " & ops(k) & " " & r
                End If
            Next
            Return acc
        End Function

        Private Shared Function IsCompare(tk As Token) As Boolean
            Return tk.Kind = TT.Sym AndAlso (tk.Text = "=" OrElse tk.Text = "<" OrElse tk.Text = ">" OrElse tk.Text = "<=" OrElse tk.Text = ">=" OrElse tk.Text = "<>" OrElse tk.Text = "!=")
        End Function

        Private Shared Function KindOf(t As SqlType) As String
            Return If(t Is Nothing, "", t.Kind)
        End Function

        Private Function CmpKind(a As Integer, b As Integer) As String
            Dim t = InferType(a, b)
            If t Is Nothing OrElse t.Name = "bit" Then Return ""
            Return t.Kind
        End Function

        ''' <summary>A character operand compared with a number or a date/time converts to that type.</summary>
        Private Shared Function Promote(sql As String, kind As String, other As String) As String
            If kind <> "s" Then Return sql
            ' SQLite's CAST to NUMERIC turns text such as 'abc' into 0 and '12x' into 12, where
            ' SQL Server raises a conversion error for the same comparison.
            If IsNumKind(other) Then Return "CAST(" & sql & " AS NUMERIC)"
            If other = "d" Then Return "tsql_dtnorm(" & sql & ")"
            Return sql
        End Function

        Private Shared Function IsNumKind(k As String) As Boolean
            Return k = "i" OrElse k = "n" OrElse k = "f"
        End Function

        Private Function Term(a As Integer, b As Integer) As String
            ' a multiplicative chain of primaries: translate token by token
            Dim sb As New StringBuilder()
            Dim i = a
            While i < b
                If i > a AndAlso T(i).IsSym("/") Then
                    ' decimal, money and float operands divide as real numbers, whatever SQLite stored
                    Dim p = Primary(i + 1, b)
                    If p > i + 1 Then
                        Dim lk = KindOf(InferType(a, i)), rk = KindOf(InferType(i + 1, p))
                        If lk = "n" OrElse lk = "f" OrElse rk = "n" OrElse rk = "f" Then
                            Append(sb, "/ CAST(" & Expr(i + 1, p) & " AS REAL)")
                            i = p
                            Continue While
                        End If
                    End If
                End If
                Dim nx = i
                Append(sb, One(i, b, nx))
                i = nx
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Translates the single construct at i (a token, a name, a call, a group); sets nx past it.</summary>
        Private Function One(i As Integer, b As Integer, ByRef nx As Integer) As String
            Dim tk = T(i)
            nx = i + 1
            Select Case tk.Kind
                Case TT.Str
                    Return Lit(tk.Text)
                Case TT.Num
                    Return tk.Text
                Case TT.Hex
                    Return "X'" & If(tk.Text.Length Mod 2 = 1, "0", "") & tk.Text & "'"
                Case TT.Var
                    If Ctx IsNot Nothing AndAlso Ctx.IsTableVar(tk.Text) Then Return Q(Ctx.TableVarName(tk.Text))
                    Return VarRef(tk.Text)
                Case TT.Sym
                    Select Case tk.Text
                        Case "("
                            Dim j = Match(i)
                            nx = j + 1
                            If j > i + 1 AndAlso (T(i + 1).IsWord("SELECT") OrElse T(i + 1).IsWord("WITH")) Then
                                Return "(" & SubQuery(i + 1, j) & ")"
                            End If
                            If j = i + 2 AndAlso (T(i + 1).IsWord("NOLOCK") OrElse T(i + 1).IsWord("ROWLOCK") OrElse T(i + 1).IsWord("UPDLOCK")) Then Return ""
                            Return "(" & Expr(i + 1, j) & ")"
                        Case "!<" : Return ">="
                        Case "!>" : Return "<="
                        Case Else : Return tk.Text
                    End Select
                Case TT.QName, TT.Word
                    If tk.IsWord("UPDATE") AndAlso At(i + 1).IsSym("(") AndAlso Ctx IsNot Nothing Then
                        nx = Match(i + 1) + 1
                        Dim uc = Ctx.UpdatedColumns
                        Return If(uc IsNot Nothing AndAlso uc.Contains(At(i + 2).Text, StringComparer.OrdinalIgnoreCase), "1", "0")
                    End If
                    If tk.Kind = TT.Word Then
                        Select Case tk.Up
                            Case "WITH"
                                ' These table hints are dropped from the output, so the locking
                                ' and index choices they ask of SQL Server do not happen here.
                                If At(i + 1).IsSym("(") AndAlso At(i + 2).Kind = TT.Word AndAlso {"NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "XLOCK", "PAGLOCK", "READUNCOMMITTED", "READCOMMITTED", "INDEX", "NOWAIT", "SERIALIZABLE", "REPEATABLEREAD", "FORCESEEK"}.Contains(At(i + 2).Up) Then
                                    nx = Match(i + 1) + 1
                                    Return ""
                                End If
                                Return tk.Text
                            Case "COLLATE"
                                nx = i + 2
                                ' Only case sensitivity is kept: collations with _CS_ or _BIN
                                ' become BINARY and all others NOCASE, which folds only ASCII
                                ' letters; SQL Server also keeps the accent, kana and width rules
                                ' of the collation and folds case for all letters.
                                Return If(At(i + 1).Up.Contains("_CS_") OrElse At(i + 1).Up.EndsWith("_BIN") OrElse At(i + 1).Up.EndsWith("_BIN2"), "COLLATE BINARY", "COLLATE NOCASE")
                            Case "CURRENT_TIMESTAMP"
                                Return NowSql()
                            ' LIKE passes through to SQLite, whose LIKE knows only % and _ and
                            ' folds case for ASCII letters only; SQL Server also reads [ ] as
                            ' character sets and follows the collation.
                            Case "CASE", "WHEN", "THEN", "ELSE", "END", "AND", "OR", "NOT", "IS", "NULL", "IN", "LIKE", "BETWEEN", "EXISTS", "AS", "ON", "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "FULL", "CROSS", "FROM", "WHERE", "GROUP", "BY", "ORDER", "HAVING", "ASC", "DESC", "DISTINCT", "ALL", "UNION", "EXCEPT", "INTERSECT", "ESCAPE", "OVER", "PARTITION", "ROWS", "RANGE", "PRECEDING", "FOLLOWING", "CURRENT", "ROW", "UNBOUNDED", "SELECT", "SET", "VALUES", "DEFAULT"
                                If At(i + 1).IsSym("(") AndAlso FuncNames.Contains(tk.Up) Then Exit Select
                                If tk.Up = "SELECT" Then
                                    ' a query inside an expression range, e.g. after EXISTS without parens
                                    nx = b
                                    Return SubQuery(i, b)
                                End If
                                If tk.Up = "APPLY" Then Throw New SqlError(40000, "The SQL Server stand-in cannot translate CROSS/OUTER APPLY.")
                                Return tk.Up
                        End Select
                    End If
                    ' object name, possibly qualified, possibly a function call
                    Dim parts As New List(Of Token) From {tk}
                    Dim j = i + 1
                    While j + 1 < T.Count AndAlso T(j).IsSym(".") AndAlso (T(j + 1).IsName OrElse T(j + 1).IsSym("*") OrElse T(j + 1).IsSym("."))
                        If T(j + 1).IsSym(".") Then
                            parts.Add(New Token(TT.Word, "dbo", 0))
                            j += 1
                        Else
                            parts.Add(T(j + 1))
                            j += 2
                        End If
                    End While
                    nx = j
                    If tk.Kind = TT.Word AndAlso T(j).IsSym("(") AndAlso Not Keywords.Contains(parts(parts.Count - 1).Up) OrElse (T(j).IsSym("(") AndAlso FuncNames.Contains(parts(parts.Count - 1).Up) AndAlso parts.Count = 1) Then
                        Dim k = Match(j)
                        nx = k + 1
                        Dim fname = parts(parts.Count - 1).Up
                        Dim isUdf = parts.Count > 1 OrElse CtxIsFunc(fname)
                        Return Func(fname, j, k, isUdf, parts)
                    End If
                    Dim nr = NameRef(parts)
                    If (nr.StartsWith("""__sys_") OrElse nr.StartsWith("""__is_")) AndAlso i > 0 AndAlso (T(i - 1).IsWord("FROM") OrElse T(i - 1).IsWord("JOIN") OrElse T(i - 1).IsSym(",")) Then
                        Dim nt = At(nx)
                        If Not (nt.IsWord("AS") OrElse nt.Kind = TT.QName OrElse (nt.Kind = TT.Word AndAlso Not Keywords.Contains(nt.Up) AndAlso Not Parser.StartWords.Contains(nt.Up))) Then
                            nr &= " AS " & Q(parts(parts.Count - 1).Text)
                        End If
                    End If
                    Return nr
            End Select
            Return tk.Text
        End Function

        Private Function SubQuery(a As Integer, b As Integer) As String
            If T(a).IsWord("WITH") Then Return Statement(a, b)
            ' FOR XML PATH('') string aggregation
            Dim forAt = FindTop(a, b, "FOR")
            ' FOR XML PATH is turned into plain string aggregation: the PATH argument and aliases
            ' are dropped and values are joined as they are, while SQL Server writes element names
            ' for named items and escapes XML characters, so & comes out as &amp; and < as &lt;.
            If forAt >= 0 AndAlso T(forAt + 1).IsWord("XML") Then
                Dim listEnd = FindTop(a + 1, b, "FROM", "WHERE", "GROUP", "ORDER", "FOR")
                Dim orderAt = FindTop(a + 1, forAt, "ORDER")
                Dim items = SplitTop(a + 1, listEnd)
                Dim exprs = items.Select(Function(r) Expr(r(0), If(r(1) - r(0) >= 3 AndAlso T(r(1) - 2).IsWord("AS"), r(1) - 2, r(1)))).ToList()
                Dim val = String.Join(" || ", exprs.Select(Function(x) "ifnull(" & x & ", '')"))
                Dim rest = If(listEnd < If(orderAt >= 0, orderAt, forAt), Expr(listEnd, If(orderAt >= 0, orderAt, forAt)), "")
                Dim inner = "SELECT " & val & " AS v " & rest & If(orderAt >= 0, " " & Expr(orderAt, forAt), "")
                Return "SELECT group_concat(v, '') FROM (" & inner & ")"
            End If
            Return Query(a, b, False)
        End Function

        Public Function VarRef(name As String) As String
            Dim up = name.ToUpperInvariant()
            If up.StartsWith("@@") Then
                Select Case up
                    Case "@@IDENTITY" : Used.Add("@__ident") : Return "@__ident"
                    Case "@@ROWCOUNT" : Used.Add("@__rowcount") : Return "@__rowcount"
                    Case "@@ERROR" : Used.Add("@__error") : Return "@__error"
                    Case "@@TRANCOUNT" : Used.Add("@__trancount") : Return "@__trancount"
                    Case "@@FETCH_STATUS" : Used.Add("@__fetch") : Return "@__fetch"
                    ' Always 51 here; SQL Server returns the session id of the current connection.
                    Case "@@SPID" : Return "51"
                    Case "@@VERSION" : Return Lit("Microsoft SQL Server 2019 (stand-in on SQLite)")
                    ' Gives the machine name of this process; SQL Server returns its configured
                    ' server name, which for a named instance also carries the instance name.
                    Case "@@SERVERNAME" : Return Lit(Environment.MachineName)
                    ' Fixed here, so SET LANGUAGE has no effect, unlike SQL Server, where
                    ' @@LANGUAGE follows the session's language.
                    Case "@@LANGUAGE" : Return Lit("us_english")
                    ' Fixed at 7, ignoring SET DATEFIRST and the session language, both of which
                    ' change @@DATEFIRST in SQL Server.
                    Case "@@DATEFIRST" : Return "7"
                    Case "@@MAX_PRECISION" : Return "38"
                    Case Else : Throw New SqlError(40000, "The SQL Server stand-in does not know " & name & ".")
                End Select
            End If
            Dim l = name.ToLowerInvariant()
            Used.Add(l)
            Return l
        End Function

        Private Function NameRef(parts As List(Of Token)) As String
            ' drop database and dbo parts; map catalog views
            Dim names = parts.Select(Function(p) p.Text).ToList()
            If names.Count >= 2 Then
                Dim sch = names(names.Count - 2).ToUpperInvariant()
                Dim last = names(names.Count - 1)
                If sch = "INFORMATION_SCHEMA" Then Return Q("__is_" & last.ToLowerInvariant())
                If sch = "SYS" Then Return Q("__sys_" & last.ToLowerInvariant())
            End If
            If names.Count >= 3 Then
                ' db.dbo.table or db.dbo.table.column? keep the last two when the first is a table alias
                names = names.Skip(names.Count - If(IsSchema(names(names.Count - 2)), 1, 2)).ToList()
            ElseIf names.Count = 2 AndAlso IsSchema(names(0)) Then
                names.RemoveAt(0)
            End If
            If names.Count = 1 Then
                Dim up = names(0).ToUpperInvariant()
                If up = "SYSOBJECTS" Then Return Q("__sys_sysobjects")
                If up = "SYSCOLUMNS" Then Return Q("__sys_syscolumns")
                If up = "SYSDATABASES" Then Return Q("__sys_sysdatabases")
                If parts(parts.Count - 1).Kind = TT.Word AndAlso Not names(0).StartsWith("#") Then Return names(0)
            End If
            Return String.Join(".", names.Select(Function(n) If(n = "*", n, Q(n))))
        End Function

        ''' <summary>
        ''' Only dbo and sys count as schema names here; a name qualified by any other schema is
        ''' kept as a two-part reference, while SQL Server resolves any schema.
        ''' </summary>
        Private Shared Function IsSchema(s As String) As Boolean
            Return s.Equals("dbo", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("sys", StringComparison.OrdinalIgnoreCase)
        End Function

        Public Shared Function NowSql() As String
            Return "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"
        End Function

        Private Function Args(j As Integer, k As Integer) As List(Of Integer())
            If k = j + 1 Then Return New List(Of Integer())
            Return SplitTop(j + 1, k)
        End Function

        Private Function A(r As Integer()) As String
            Return Expr(r(0), r(1))
        End Function

        Private Function PartName(r As Integer()) As String
            ' DATEADD(day, …) or DATEADD('day', …)
            Return Lit(T(r(0)).Text.ToLowerInvariant())
        End Function

        Private Function TypeText(a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            For i = a To b - 1
                sb.Append(T(i).Text)
                If T(i).Kind = TT.Word AndAlso i + 1 < b AndAlso T(i + 1).Kind = TT.Word Then sb.Append(" ")
            Next
            Return sb.ToString()
        End Function

        Private Function Func(fname As String, j As Integer, k As Integer, isUdf As Boolean, parts As List(Of Token)) As String
            Dim ar = Args(j, k)
            Dim all = Function() String.Join(", ", ar.Select(Function(r) A(r)))
            If CtxIsFunc(fname) AndAlso Ctx.Cat.FunctionKind(fname) <> "FN" Then
                Dim vals = ar.Select(Function(r) Ctx.EvalRange(Me, r(0), r(1))).ToArray()
                Return Q(CStr(Ctx.Quiet(Function() Ctx.Cat.MaterializeTvf(parts(parts.Count - 1).Text, vals))))
            End If
            If isUdf AndAlso CtxIsFunc(fname) Then
                Return "tsql_udf(" & Lit(parts(parts.Count - 1).Text) & If(ar.Count > 0, ", " & all(), "") & ")"
            End If
            Select Case fname
                ' SQLite's ifnull returns the replacement as it is, while SQL Server converts it
                ' to the type of the first argument, so ISNULL(@c, 'abcdef') with @c as varchar(3)
                ' gives 'abc' there.
                Case "ISNULL" : Return "ifnull(" & all() & ")"
                Case "GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP" : Return NowSql()
                Case "GETUTCDATE", "SYSUTCDATETIME" : Return "strftime('%Y-%m-%d %H:%M:%f','now')"
                Case "LEN" : Return "length(rtrim(" & all() & "))"
                Case "DATALENGTH" : Return "tsql_datalength(" & all() & ")"
                Case "CHARINDEX" : Return "tsql_charindex(" & all() & ")"
                Case "PATINDEX" : Return "tsql_patindex(" & all() & ")"
                ' SQLite's substr counts a negative start from the end of the string, while SQL
                ' Server counts positions before 1 as lying before it: SUBSTRING('abc', -1, 3)
                ' gives 'a' there and 'c' here.
                Case "SUBSTRING" : Return "substr(" & all() & ")"
                Case "LEFT" : Return "substr(" & A(ar(0)) & ", 1, " & A(ar(1)) & ")"
                Case "RIGHT" : Return "tsql_right(" & all() & ")"
                Case "UPPER" : Return "tsql_upper(" & all() & ")"
                Case "LOWER" : Return "tsql_lower(" & all() & ")"
                Case "REPLACE" : Return "tsql_replace(" & all() & ")"
                Case "LTRIM", "RTRIM", "TRIM"
                    Return fname.ToLowerInvariant() & "(" & all() & ")"
                Case "CAST", "TRY_CAST"
                    Dim asAt = -1
                    For x = k - 1 To j + 1 Step -1
                        If T(x).IsWord("AS") Then asAt = x : Exit For
                    Next
                    If asAt < 0 Then Throw New SqlError(102, "Incorrect syntax near 'CAST'.")
                    Return "tsql_convert(" & Lit(TypeText(asAt + 1, k)) & ", " & DateAsNumber(TypeText(asAt + 1, k), j + 1, asAt) & ", NULL, " & If(fname = "TRY_CAST", "1", "0") & ")"
                Case "CONVERT", "TRY_CONVERT"
                    Dim ty = TypeText(ar(0)(0), ar(0)(1))
                    Return "tsql_convert(" & Lit(ty) & ", " & DateAsNumber(ty, ar(1)(0), ar(1)(1)) & ", " & If(ar.Count > 2, A(ar(2)), "NULL") & ", " & If(fname = "TRY_CONVERT", "1", "0") & ")"
                Case "DATEADD" : Return "tsql_dateadd(" & PartName(ar(0)) & ", " & A(ar(1)) & ", " & A(ar(2)) & ")"
                Case "DATEDIFF" : Return "tsql_datediff(" & PartName(ar(0)) & ", " & A(ar(1)) & ", " & A(ar(2)) & ")"
                Case "DATEPART" : Return "tsql_datepart(" & PartName(ar(0)) & ", " & A(ar(1)) & ")"
                Case "DATENAME" : Return "tsql_datename(" & PartName(ar(0)) & ", " & A(ar(1)) & ")"
                Case "YEAR", "MONTH", "DAY" : Return "tsql_datepart(" & Lit(fname.ToLowerInvariant()) & ", " & all() & ")"
                Case "EOMONTH" : Return "tsql_eomonth(" & all() & ")"
                Case "DATEFROMPARTS" : Return "tsql_datefromparts(" & all() & ")"
                Case "ROUND" : Return "tsql_round(" & all() & If(ar.Count = 2, ", 0", "") & ")"
                Case "FLOOR" : Return "floor(" & all() & ")"
                Case "CEILING" : Return "ceil(" & all() & ")"
                Case "POWER" : Return "pow(" & all() & ")"
                Case "LOG" : Return If(ar.Count = 1, "ln(" & all() & ")", "log(" & A(ar(1)) & ", " & A(ar(0)) & ")")
                Case "SQUARE" : Return "((" & all() & ") * (" & all() & "))"
                ' Any seed argument is ignored, so RAND(seed) gives no repeatable sequence here,
                ' unlike SQL Server.
                Case "RAND" : Return "((random() / 18446744073709551616.0) + 0.5)"
                Case "NEWID", "NEWSEQUENTIALID" : Return "tsql_newid()"
                Case "IIF" : Return "(CASE WHEN " & A(ar(0)) & " THEN " & A(ar(1)) & " ELSE " & A(ar(2)) & " END)"
                ' Both map to SQLite's char(), which takes any Unicode code point, while SQL
                ' Server's CHAR returns NULL for values outside 0 to 255.
                Case "CHAR", "NCHAR" : Return "char(" & all() & ")"
                Case "ASCII", "UNICODE" : Return "unicode(" & all() & ")"
                Case "SPACE" : Return "tsql_replicate(' ', " & all() & ")"
                Case "REPLICATE" : Return "tsql_replicate(" & all() & ")"
                Case "REVERSE" : Return "tsql_reverse(" & all() & ")"
                Case "STUFF" : Return "tsql_stuff(" & all() & ")"
                Case "STR" : Return "tsql_str(" & all() & ")"
                Case "CONCAT" : Return "(" & String.Join(" || ", ar.Select(Function(r) "ifnull(tsql_convert('nvarchar(max)', " & A(r) & ", NULL, 0), '')")) & ")"
                Case "FORMAT" : Return "tsql_format(" & all() & ")"
                ' Any second argument is ignored and brackets are always used; SQL Server quotes
                ' with the character given and returns NULL for input longer than 128 characters.
                Case "QUOTENAME" : Return "('[' || replace(" & A(ar(0)) & ", ']', ']]') || ']')"
                Case "ISNUMERIC" : Return "tsql_isnumeric(" & all() & ")"
                Case "ISDATE" : Return "tsql_isdate(" & all() & ")"
                Case "SCOPE_IDENTITY" : Used.Add("@__ident") : Return "@__ident"
                Case "IDENT_CURRENT" : Return "(SELECT seq FROM sqlite_sequence WHERE name = tsql_objname(" & all() & ") COLLATE NOCASE)"
                Case "OBJECT_ID"
                    Dim nm = A(ar(0))
                    If T(ar(0)(0)).Kind = TT.Str AndAlso T(ar(0)(0)).Text.Contains("#") Then
                        ' Any existing temp table gives -1 here, while SQL Server returns that
                        ' table's own object id.
                        Return "(SELECT CASE WHEN EXISTS (SELECT 1 FROM sqlite_temp_master WHERE type = 'table' AND name = tsql_objname(" & nm & ")) THEN -1 END)"
                    End If
                    If ar.Count > 1 Then Return "(SELECT object_id FROM ""__sys_objects"" WHERE name = tsql_objname(" & nm & ") COLLATE NOCASE AND type = rtrim(" & A(ar(1)) & ") LIMIT 1)"
                    Return "(SELECT object_id FROM ""__sys_objects"" WHERE name = tsql_objname(" & nm & ") COLLATE NOCASE LIMIT 1)"
                Case "INDEXPROPERTY"
                    ' The third argument is ignored and the index id comes back whatever property
                    ' was asked for; SQL Server returns the value of the named property.
                    Return "(SELECT index_id FROM ""__sys_indexes"" WHERE object_id = " & A(ar(0)) & " AND name = " & A(ar(1)) & " COLLATE NOCASE LIMIT 1)"
                Case "COLUMNPROPERTY"
                    ' Only IsIdentity, AllowsNull and IsComputed are answered and every other
                    ' property gives NULL here; SQL Server knows many more column properties.
                    Return "(SELECT CASE lower(" & A(ar(2)) & ") WHEN 'isidentity' THEN is_identity WHEN 'allowsnull' THEN is_nullable WHEN 'iscomputed' THEN is_computed END FROM ""__sys_columns"" WHERE object_id = " & A(ar(0)) & " AND name = " & A(ar(1)) & " COLLATE NOCASE)"
                Case "COL_NAME" : Return "(SELECT name FROM ""__sys_columns"" WHERE object_id = " & A(ar(0)) & " AND column_id = " & A(ar(1)) & ")"
                Case "OBJECT_NAME" : Return "(SELECT name FROM ""__sys_objects"" WHERE object_id = " & A(ar(0)) & ")"
                Case "COL_LENGTH"
                    Return "(SELECT max_length FROM ""__sys_columns"" WHERE object_id = (SELECT object_id FROM ""__sys_objects"" WHERE name = tsql_objname(" & A(ar(0)) & ") COLLATE NOCASE) AND name = " & A(ar(1)) & " COLLATE NOCASE)"
                Case "DB_NAME" : Return Lit(Ctx.DbName)
                ' With no argument this is always 5; SQL Server returns the id of the current
                ' database.
                Case "DB_ID" : Return If(ar.Count = 0, "5", "tsql_dbid(" & all() & ")")
                ' All five give the same name and ignore any argument; SQL Server tells the login
                ' (SUSER_SNAME, SYSTEM_USER) from the database user (USER_NAME, CURRENT_USER),
                ' which can differ, as with dbo, and looks up an id or SID passed in.
                Case "USER_NAME", "SUSER_SNAME", "SUSER_NAME", "CURRENT_USER", "SYSTEM_USER" : Return Lit(Ctx.UserName)
                ' Gives the machine name of this process; SQL Server returns the workstation name
                ' the client sent at login.
                Case "HOST_NAME" : Return Lit(Environment.MachineName)
                Case "APP_NAME" : Return Lit(Ctx.AppName)
                Case "ERROR_MESSAGE" : Used.Add("@__errmsg") : Return "@__errmsg"
                Case "ERROR_NUMBER" : Used.Add("@__errnum") : Return "@__errnum"
                ' These four are fixed here; SQL Server reports the severity, state, line and
                ' procedure of the error being handled in the CATCH block.
                Case "ERROR_SEVERITY" : Return "16"
                Case "ERROR_STATE" : Return "1"
                Case "ERROR_LINE" : Return "0"
                Case "ERROR_PROCEDURE" : Return "NULL"
                Case "COUNT_BIG" : Return "count(" & all() & ")"
                ' SQLite's avg returns a real number, so AVG over int values keeps the fraction
                ' here (2 and 3 give 2.5), while SQL Server returns int and gives 2; FuncType
                ' still types the result as int.
                Case "COUNT", "SUM", "MIN", "MAX", "AVG"
                    If ar.Count = 1 AndAlso T(ar(0)(0)).IsWord("DISTINCT") Then Return fname.ToLowerInvariant() & "(DISTINCT " & Expr(ar(0)(0) + 1, ar(0)(1)) & ")" & OverClause(k)
                    Return fname.ToLowerInvariant() & "(" & all() & ")" & OverClause(k)
                Case "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "LAG", "LEAD", "FIRST_VALUE", "LAST_VALUE"
                    Return fname.ToLowerInvariant() & "(" & all() & ")" & OverClause(k)
                Case "ABS", "SIGN", "SQRT", "EXP", "LOG10", "PI", "SIN", "COS", "TAN", "COALESCE", "NULLIF"
                    Return fname.ToLowerInvariant() & "(" & all() & ")"
                Case "STRING_AGG" : Return "group_concat(" & all() & ")"
                Case "IDENTITY" : Throw New SqlError(40000, "The SQL Server stand-in cannot translate IDENTITY() in SELECT INTO.")
            End Select
            If CtxIsFunc(fname) Then Return "tsql_udf(" & Lit(parts(parts.Count - 1).Text) & If(ar.Count > 0, ", " & all(), "") & ")"
            Throw New SqlError(195, "'" & parts(parts.Count - 1).Text & "' is not a recognized built-in function name.")
        End Function

        ''' <summary>A datetime converted to a number is its days after 1900-01-01 (to int: rounded).</summary>
        Private Function DateAsNumber(typeText As String, a As Integer, b As Integer) As String
            Dim k = KindOf(SqlType.Parse(typeText))
            If Not IsNumKind(k) OrElse KindOf(InferType(a, b)) <> "d" Then Return Expr(a, b)
            If k = "i" Then Return "round(tsql_dtdays(" & Expr(a, b) & "))"
            Return "tsql_dtdays(" & Expr(a, b) & ")"
        End Function

        Private Function OverClause(k As Integer) As String
            ' the OVER (…) that follows a call closing at k is translated by One as a separate token run
            Return ""
        End Function

        ' ---------------- static types ----------------

        ''' <summary>The T-SQL type of the expression in [a,b), or Nothing when it can't be told.</summary>
        Public Function InferType(a As Integer, b As Integer) As SqlType
            If b <= a Then Return Nothing
            ' strip AS alias
            If b - a >= 3 AndAlso T(b - 2).IsWord("AS") Then b -= 2
            Dim terms As New List(Of Integer())
            Dim ops As New List(Of String)
            Dim e = ParseAdditive(a, b, terms, ops)
            If e <> b Then Return Nothing
            If ops.Count = 0 Then
                ' a multiplicative chain or one primary
                Dim prims As New List(Of Integer())
                Dim i = a
                Dim mulOps As New List(Of String)
                While i < b
                    Dim p = Primary(i, b)
                    If p = i Then Return Nothing
                    prims.Add({i, p})
                    i = p
                    If i < b Then mulOps.Add(T(i).Text) : i += 1
                End While
                If prims.Count = 1 Then Return PrimaryType(prims(0)(0), prims(0)(1))
                Dim res As SqlType = Nothing
                For Each pr In prims
                    res = Combine(res, PrimaryType(pr(0), pr(1)), "*")
                    If res Is Nothing Then Return Nothing
                Next
                If mulOps.Contains("/") AndAlso res.Kind = "n" AndAlso res.Name <> "money" Then res = New SqlType With {.Name = "decimal", .Precision = 38, .Scale = Math.Max(6, res.Scale)}
                Return res
            End If
            Dim types = terms.Select(Function(tr) InferType(tr(0), tr(1))).ToList()
            If ops.Contains("+") AndAlso types.Any(Function(x) x IsNot Nothing AndAlso x.IsString) Then Return New SqlType With {.Name = "nvarchar", .Length = 4000}
            Dim r As SqlType = Nothing
            For Each ty In types
                If ty Is Nothing Then Return Nothing
                r = Combine(r, ty, "+")
            Next
            Return r
        End Function

        Private Shared Function Combine(x As SqlType, y As SqlType, op As String) As SqlType
            If x Is Nothing Then Return y
            If y Is Nothing Then Return Nothing
            If x.Kind = "d" Then Return x
            If y.Kind = "d" Then Return y
            If x.Kind = "s" OrElse y.Kind = "s" Then Return Nothing
            If x.Kind = "f" Then Return x
            If y.Kind = "f" Then Return y
            If x.Kind = "n" AndAlso y.Kind = "n" Then
                If x.Name = "money" AndAlso y.Name = "money" Then Return x
                Return New SqlType With {.Name = "decimal", .Precision = 38, .Scale = Math.Min(38, If(op = "*", x.Scale + y.Scale, Math.Max(x.Scale, y.Scale)))}
            End If
            If x.Kind = "n" Then Return x
            If y.Kind = "n" Then Return y
            If x.Name = "bigint" OrElse y.Name = "bigint" Then Return New SqlType With {.Name = "bigint"}
            Return New SqlType With {.Name = "int"}
        End Function

        Private Function PrimaryType(a As Integer, b As Integer) As SqlType
            Dim tk = T(a)
            If tk.Kind = TT.Sym AndAlso (tk.Text = "-" OrElse tk.Text = "+") Then Return PrimaryType(a + 1, b)
            If tk.IsSym("(") Then
                If T(a + 1).IsWord("SELECT") Then
                    Dim le = FindTop(a + 2, b - 1, "FROM", "WHERE", "GROUP", "ORDER", "FOR")
                    If le < 0 Then le = b - 1
                    Dim its = SplitTop(a + 2, le)
                    If its.Count <> 1 Then Return Nothing
                    Dim x = its(0)(0)
                    If T(x).IsWord("TOP") Then
                        x += 1
                        If T(x).IsSym("(") Then x = Match(x) + 1 Else x += 1
                    End If
                    Return InferType(x, its(0)(1))
                End If
                Return InferType(a + 1, b - 1)
            End If
            Select Case tk.Kind
                Case TT.Str : Return New SqlType With {.Name = "varchar", .Length = Math.Max(1, tk.Text.Length)}
                Case TT.Num
                    If tk.Text.Contains(".") Then
                        Dim sc = tk.Text.Length - tk.Text.IndexOf("."c) - 1
                        Return New SqlType With {.Name = "numeric", .Precision = Math.Max(tk.Text.Length - 1, sc + 1), .Scale = sc}
                    End If
                    If tk.Text.Contains("e") OrElse tk.Text.Contains("E") Then Return New SqlType With {.Name = "float"}
                    Dim l As Long
                    If Long.TryParse(tk.Text, l) AndAlso l <= Integer.MaxValue Then Return New SqlType With {.Name = "int"}
                    Return New SqlType With {.Name = "bigint"}
                Case TT.Var
                    Dim up = tk.Up
                    If up = "@@IDENTITY" Then Return New SqlType With {.Name = "numeric", .Precision = 38, .Scale = 0}
                    If up.StartsWith("@@") Then Return New SqlType With {.Name = "int"}
                    Return If(Ctx Is Nothing, Nothing, Ctx.VarType(tk.Text))
                Case TT.Hex : Return New SqlType With {.Name = "varbinary", .Length = -1}
            End Select
            If tk.IsWord("NULL") Then Return Nothing
            If tk.IsWord("CASE") Then
                ' the first typed branch decides, except that text branches give the longest text,
                ' as SQL Server types a CASE by all its result expressions
                Dim res As SqlType = Nothing
                For i = a + 1 To b - 1
                    If T(i).IsWord("CASE") Then i = MatchEnd(i, b) - 1 : Continue For
                    If T(i).IsSym("(") Then i = Match(i) : Continue For
                    If T(i).IsWord("THEN") OrElse T(i).IsWord("ELSE") Then
                        Dim e = i + 1
                        While e < b AndAlso Not (T(e).IsWord("WHEN") OrElse T(e).IsWord("ELSE") OrElse T(e).IsWord("END"))
                            If T(e).IsSym("(") Then e = Match(e)
                            If T(e).IsWord("CASE") Then e = MatchEnd(e, b) - 1
                            e += 1
                        End While
                        Dim ty = InferType(i + 1, e)
                        If ty IsNot Nothing Then
                            If res Is Nothing Then
                                res = ty
                                If Not ty.IsString Then Return ty
                            ElseIf ty.IsString AndAlso res.Length <> -1 AndAlso (ty.Length = -1 OrElse ty.Length > res.Length) Then
                                res = New SqlType With {.Name = res.Name, .Length = ty.Length}
                            End If
                        End If
                    End If
                Next
                Return res
            End If
            If Not tk.IsName Then Return Nothing
            ' name [. name]* [( args )]
            Dim parts As New List(Of String) From {tk.Text}
            Dim j = a + 1
            While j + 1 < b AndAlso T(j).IsSym(".")
                parts.Add(T(j + 1).Text)
                j += 2
            End While
            If j < b AndAlso T(j).IsSym("(") Then
                Dim k = Match(j)
                Return FuncType(parts(parts.Count - 1).ToUpperInvariant(), j, k)
            End If
            Dim col = parts(parts.Count - 1)
            Dim qual = If(parts.Count >= 2, parts(parts.Count - 2), Nothing)
            Return ColumnType(qual, col)
        End Function

        Public Function ColumnType(qual As String, col As String) As SqlType
            If Ctx Is Nothing Then Return Nothing
            ' A column of a derived table, (SELECT ...) [AS] qual, has the type of that select's item.
            If qual IsNot Nothing AndAlso Not Aliases.ContainsKey(qual) AndAlso Not Ctx.IsTable(qual) AndAlso dubina < 16 Then
                Dim p = DerivedTable(qual)
                If p >= 0 Then
                    dubina += 1
                    Try
                        Return DerivedColumnType(p, col)
                    Finally
                        dubina -= 1
                    End Try
                End If
            End If
            If qual IsNot Nothing Then
                Dim tbl = If(Aliases.ContainsKey(qual), Aliases(qual), qual)
                Dim ty = Ctx.ColumnType(tbl, col)
                If ty IsNot Nothing Then Return ty
            End If
            For Each tb In Tables
                Dim ty = Ctx.ColumnType(tb, col)
                If ty IsNot Nothing Then Return ty
            Next
            Return Nothing
        End Function

        Private dubina As Integer

        ''' <summary>The position of the "(" of the derived table (SELECT ...) [AS] name in this statement, or -1.</summary>
        Private Function DerivedTable(name As String) As Integer
            For p = 0 To T.Count - 2
                If Not (T(p).IsSym("(") AndAlso T(p + 1).IsWord("SELECT")) Then Continue For
                Dim m = Match(p)
                Dim k = m + 1
                If At(k).IsWord("AS") Then k += 1
                If At(k).IsName AndAlso String.Equals(At(k).Text, name, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return -1
        End Function

        ''' <summary>The type of the item named col in the select list of the derived table opening at p (Nothing when unknown).</summary>
        Private Function DerivedColumnType(p As Integer, col As String) As SqlType
            Dim m = Match(p)
            Dim le = FindTop(p + 2, m, "FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "FOR", "OPTION", "UNION")
            If le < 0 Then le = m
            Dim i = p + 2
            If T(i).IsWord("DISTINCT") Then i += 1
            If T(i).IsWord("TOP") Then Return Nothing
            For Each r In SplitTop(i, le)
                Dim x = r(0), y = r(1)
                If y <= x OrElse Not T(y - 1).IsName OrElse Not String.Equals(T(y - 1).Text, col, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim e = y
                If y - x >= 3 AndAlso T(y - 2).IsWord("AS") Then
                    e = y - 2
                ElseIf y - x >= 2 AndAlso Not T(y - 2).IsSym(".") AndAlso EndsOperand(y - 2) Then
                    e = y - 1
                End If
                Return InferType(x, e)
            Next
            Return Nothing
        End Function

        Private Function FuncType(f As String, j As Integer, k As Integer) As SqlType
            Dim ar = Args(j, k)
            Dim argType = Function(n As Integer) If(ar.Count > n, InferType(ar(n)(0), ar(n)(1)), Nothing)
            Select Case f
                Case "CAST", "TRY_CAST"
                    For x = k - 1 To j + 1 Step -1
                        If T(x).IsWord("AS") Then Return SqlType.Parse(TypeText(x + 1, k))
                    Next
                Case "CONVERT", "TRY_CONVERT" : Return SqlType.Parse(TypeText(ar(0)(0), ar(0)(1)))
                Case "ISNULL", "COALESCE"
                    For n = 0 To ar.Count - 1
                        Dim ty = argType(n)
                        If ty IsNot Nothing Then Return ty
                    Next
                Case "NULLIF", "ABS", "FLOOR", "CEILING", "MIN", "MAX" : Return argType(0)
                Case "ROUND"
                    Dim ty = argType(0)
                    If ty IsNot Nothing AndAlso ty.Kind = "i" Then Return ty
                    Return ty
                Case "SUM"
                    Dim ty = argType(0)
                    If ty Is Nothing Then Return Nothing
                    If ty.Name = "decimal" OrElse ty.Name = "numeric" Then Return New SqlType With {.Name = "decimal", .Precision = 38, .Scale = ty.Scale}
                    If ty.Name = "smallint" OrElse ty.Name = "tinyint" OrElse ty.Name = "bit" Then Return New SqlType With {.Name = "int"}
                    If ty.Name = "smallmoney" Then Return New SqlType With {.Name = "money", .Precision = 19, .Scale = 4}
                    If ty.Name = "real" Then Return New SqlType With {.Name = "float"}
                    Return ty
                Case "AVG"
                    Dim ty = argType(0)
                    If ty Is Nothing Then Return Nothing
                    If ty.Name = "decimal" OrElse ty.Name = "numeric" Then Return New SqlType With {.Name = "decimal", .Precision = 38, .Scale = Math.Max(6, ty.Scale)}
                    Return ty
                Case "COUNT", "COL_LENGTH_", "LEN", "CHARINDEX", "PATINDEX", "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY", "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "ISNUMERIC", "ISDATE", "DATALENGTH", "OBJECT_ID", "ASCII", "UNICODE", "SIGN", "COL_LENGTH"
                    Return New SqlType With {.Name = "int"}
                Case "COUNT_BIG" : Return New SqlType With {.Name = "bigint"}
                Case "GETDATE", "DATEADD", "SYSDATETIME", "GETUTCDATE", "CURRENT_TIMESTAMP" : Return New SqlType With {.Name = "datetime"}
                Case "EOMONTH", "DATEFROMPARTS" : Return New SqlType With {.Name = "date"}
                Case "SCOPE_IDENTITY", "IDENT_CURRENT" : Return New SqlType With {.Name = "numeric", .Precision = 38, .Scale = 0}
                Case "NEWID" : Return New SqlType With {.Name = "uniqueidentifier"}
                ' POWER is typed float here, while SQL Server gives it the type of its first
                ' argument, so POWER(2, 3) is the int 8 there.
                Case "FLOAT", "RAND", "SQRT", "POWER", "LOG", "EXP", "PI" : Return New SqlType With {.Name = "float"}
                Case "SUBSTRING", "LEFT", "RIGHT", "UPPER", "LOWER", "REPLACE", "LTRIM", "RTRIM", "TRIM", "STR", "CHAR", "NCHAR", "SPACE", "REPLICATE", "REVERSE", "STUFF", "CONCAT", "FORMAT", "QUOTENAME", "DATENAME", "DB_NAME", "USER_NAME", "SUSER_SNAME", "HOST_NAME", "APP_NAME", "OBJECT_NAME", "COL_NAME", "ERROR_MESSAGE", "STRING_AGG"
                    Return New SqlType With {.Name = "nvarchar", .Length = 4000}
                Case "IIF"
                    Dim ty = argType(1)
                    Return If(ty, argType(2))
            End Select
            If Ctx IsNot Nothing Then Return Ctx.FunctionType(f)
            Return Nothing
        End Function
    End Class

End Namespace
