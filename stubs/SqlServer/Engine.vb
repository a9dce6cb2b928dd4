' Stands in for: SQL Server's query processor for one session: it runs T-SQL batches,
' procedures and functions on a SQLite database (one file per database) through
' Mono.Data.Sqlite, keeping variables, transactions, cursors and @@IDENTITY per session.
Imports System.IO
Imports System.Threading
Imports Mono.Data.Sqlite

Namespace SqlServer

    Public Class ColInfo
        Public Name As String
        Public Type As SqlType
    End Class

    Public Class ResultSet
        Public Columns As New List(Of ColInfo)
        Public Rows As New List(Of Object())
    End Class

    Public Interface IResultSink
        Sub Result(rs As ResultSet)
        Sub Done(curCmd As Integer, count As Long, hasCount As Boolean)
        Sub Tran(kind As Integer)
        Sub Info(msg As String)
        Sub Fail(e As SqlError)
    End Interface

    Public Class VarSlot
        Public Type As SqlType
        Public Value As Object = DBNull.Value
        Public TableName As String     ' table variable
        Public IsOutput As Boolean
    End Class

    Friend Class ReturnSignal : Inherits Exception
        Public Value As Object
    End Class
    Friend Class BreakSignal : Inherits Exception
    End Class
    Friend Class ContinueSignal : Inherits Exception
    End Class

    Public Class Engine
        Public Shared DataDir As String
        Public Shared SchemaFile As String
        Private Shared ReadOnly CreateLock As New Object()
        Private Shared mRegistered As Boolean

        <ThreadStatic> Public Shared Current As Engine
        <ThreadStatic> Private Shared PendingError As Exception

        Public Conn As SqliteConnection
        Public DbName As String
        Public UserName As String = "sa"
        Public AppName As String = ""
        Public Sink As IResultSink
        Public InProc As Integer = 0
        ' SQLSERVER_STANDIN_LOG=2: the statements run inside procedures are logged too
        Private Shared ReadOnly LogProc As Boolean = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_LOG") = "2"

        Private ReadOnly Frames As New List(Of Dictionary(Of String, VarSlot))
        Private ReadOnly Cursors As New Dictionary(Of String, CursorState)(StringComparer.OrdinalIgnoreCase)
        Public TranCount As Integer = 0
        Public Identity As Object = DBNull.Value
        Public RowCount As Long = 0
        Public FetchStatus As Long = -1
        Public ErrNum As Object = DBNull.Value
        Public ErrMsg As Object = DBNull.Value
        ' @@ERROR: the error of the statement just run, 0 once one has run without error (as SQL Server resets it)
        Public LastErr As Long = 0
        Public NoCount As Boolean = False
        Public FmtOnly As Boolean = False
        Public UpdatedColumns As List(Of String)
        Private mTempSeq As Integer = 0
        Public Cat As Catalog

        Private Class CursorState
            Public Query As List(Of Token)
            Public Src As String
            Public Rows As List(Of Object())
            Public Pos As Integer
        End Class

        Public Shared Function Guard(f As Func(Of Object)) As Object
            Try
                Return f()
            Catch ex As Exception
                If PendingError Is Nothing Then PendingError = ex
                Return DBNull.Value
            End Try
        End Function

        Private Shared Sub CheckPending()
            If PendingError IsNot Nothing Then
                Dim e = PendingError
                PendingError = Nothing
                If TypeOf e Is SqlError Then Throw e
                Throw New SqlError(50000, e.Message)
            End If
        End Sub

        Public Sub New(db As String)
            If Not mRegistered Then
                TFuncs.Register()
                mRegistered = True
            End If
            If String.IsNullOrEmpty(db) Then db = "master"
            DbName = db
            Dim file = Path.Combine(DataDir, db & ".sqlite")
            Dim isNew As Boolean
            SyncLock CreateLock
                isNew = Not System.IO.File.Exists(file)
                Open(file)
                Cat = New Catalog(Me)
                If isNew Then
                    Try
                        Cat.CreateCatalog()
                        If Not db.Equals("master", StringComparison.OrdinalIgnoreCase) AndAlso SchemaFile IsNot Nothing AndAlso System.IO.File.Exists(SchemaFile) Then
                            RunScript(System.IO.File.ReadAllText(SchemaFile))
                        End If
                    Catch ex As Exception
                        Conn.Close()
                        For Each f In {file, file & "-wal", file & "-shm"}
                            System.IO.File.Delete(f)
                        Next
                        Throw
                    End Try
                End If
                Cat.EnsureViews()
            End SyncLock
        End Sub

        Private Sub Open(file As String)
            Conn = New SqliteConnection("Data Source=" & file & ";Version=3;Default Timeout=30;Journal Mode=WAL")
            Conn.Open()
            Exec("PRAGMA journal_mode=WAL")
            Exec("PRAGMA busy_timeout=30000")
            ' Foreign key checking is switched off on every connection, so FOREIGN KEY constraints
            ' are never enforced and no change fails with error 547 from SQLite. SQL Server
            ' enforces these constraints by default.
            Exec("PRAGMA foreign_keys=OFF")
            Exec("PRAGMA recursive_triggers=OFF")
        End Sub

        ''' <summary>Runs a script of batches separated by GO lines in one transaction (a new database's schema).</summary>
        Public Sub RunScript(text As String)
            Dim batches = System.Text.RegularExpressions.Regex.Split(text, "^\s*GO\s*$", System.Text.RegularExpressions.RegexOptions.Multiline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim saved = Sink
            Sink = New NullSink()
            Exec("BEGIN IMMEDIATE")
            mTxOpen = True
            Try
                For Each b In batches
                    If b.Trim().Length = 0 Then Continue For
                    ExecuteBatch(b, Nothing)
                Next
                Exec("COMMIT")
            Catch
                Exec("ROLLBACK")
                Throw
            Finally
                mTxOpen = False
                Sink = saved
            End Try
        End Sub

        Private Class NullSink : Implements IResultSink
            Public Sub Result(rs As ResultSet) Implements IResultSink.Result
            End Sub
            Public Sub Done(curCmd As Integer, count As Long, hasCount As Boolean) Implements IResultSink.Done
            End Sub
            Public Sub Tran(kind As Integer) Implements IResultSink.Tran
            End Sub
            Public Sub Info(msg As String) Implements IResultSink.Info
            End Sub
            Public Sub Fail(e As SqlError) Implements IResultSink.Fail
                Throw e
            End Sub
        End Class

        Public Sub Close()
            RollbackTran()
            Conn.Close()
        End Sub

        ''' <summary>Resets the session for a pooled connection's reuse.</summary>
        Public Sub ResetSession(keepTran As Boolean)
            If Not keepTran Then RollbackTran()
            Cursors.Clear()
            For Each t In QueryList("SELECT name FROM sqlite_temp_master WHERE type='table'")
                Try
                    Exec("DROP TABLE temp." & Translator.Q(CStr(t)))
                Catch
                End Try
            Next
            NoCount = False
            Identity = DBNull.Value
        End Sub

        ' ---------------- low level SQLite ----------------

        Public Sub Exec(sql As String)
            Using cmd As New SqliteCommand(sql, Conn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Function QueryList(sql As String, ParamArray args As Object()) As List(Of Object)
            Dim res As New List(Of Object)
            Using cmd As New SqliteCommand(sql, Conn)
                For i = 0 To args.Length - 1
                    cmd.Parameters.Add(New SqliteParameter("@p" & i, args(i)))
                Next
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        res.Add(r.GetValue(0))
                    End While
                End Using
            End Using
            Return res
        End Function

        Public Function QueryRows(sql As String, ParamArray args As Object()) As List(Of Object())
            Dim res As New List(Of Object())
            Using cmd As New SqliteCommand(sql, Conn)
                For i = 0 To args.Length - 1
                    cmd.Parameters.Add(New SqliteParameter("@p" & i, args(i)))
                Next
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For c = 0 To r.FieldCount - 1
                            row(c) = r.GetValue(c)
                        Next
                        res.Add(row)
                    End While
                End Using
            End Using
            Return res
        End Function

        Public Function Scalar(sql As String, ParamArray args As Object()) As Object
            Dim l = QueryList(sql, args)
            Return If(l.Count > 0, l(0), DBNull.Value)
        End Function

        Private Sub Bind(cmd As SqliteCommand, used As IEnumerable(Of String))
            For Each nm In used
                Dim v As Object
                Select Case nm
                    Case "@__ident" : v = Identity
                    Case "@__rowcount" : v = RowCount
                    Case "@__error" : v = LastErr
                    Case "@__trancount" : v = CLng(TranCount)
                    Case "@__fetch" : v = FetchStatus
                    Case "@__errmsg" : v = ErrMsg
                    Case "@__errnum" : v = ErrNum
                    Case Else
                        Dim slot = FindVar(nm)
                        If slot Is Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & nm & """.", 15)
                        If slot.TableName IsNot Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & nm & """.", 15)
                        v = slot.Value
                End Select
                cmd.Parameters.Add(New SqliteParameter(nm, If(v, DBNull.Value)))
            Next
        End Sub

        ''' <summary>Runs a translated query and returns its rows with SQL Server column types.</summary>
        Public Function RunQuery(sql As String, used As IEnumerable(Of String), hints As List(Of SqlType)) As ResultSet
            Dim rs As New ResultSet()
            Using cmd As New SqliteCommand(sql, Conn)
                Bind(cmd, used)
                Dim decl As New List(Of SqlType)
                Try
                    Using r = cmd.ExecuteReader()
                        For c = 0 To r.FieldCount - 1
                            rs.Columns.Add(New ColInfo With {.Name = r.GetName(c)})
                            Dim dt As String = Nothing
                            Try
                                dt = r.GetDataTypeName(c)
                            Catch
                            End Try
                            decl.Add(SqlType.FromDecl(dt))
                            If dt IsNot Nothing AndAlso dt.Equals("INTEGER", StringComparison.OrdinalIgnoreCase) Then
                                ' an identity column (rowid alias): its declared type is in the catalog
                                Try
                                    Dim st = r.GetSchemaTable()
                                    Dim bt = TryCast(st.Rows(c)("BaseTableName"), String)
                                    Dim bc = TryCast(st.Rows(c)("BaseColumnName"), String)
                                    If bt IsNot Nothing AndAlso bc IsNot Nothing Then
                                        Dim ct = Cat.ColumnType(bt, bc)
                                        If ct IsNot Nothing Then decl(c) = ct
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                        While r.Read()
                            Dim row(r.FieldCount - 1) As Object
                            For c = 0 To r.FieldCount - 1
                                Try
                                    row(c) = r.GetValue(c)
                                Catch ex As OverflowException
                                    ' a column declared INT (a CREATE TABLE AS copy, e.g. a trigger's
                                    ' inserted/deleted) holding a bigint value: read as SQLite keeps it
                                    row(c) = r.GetInt64(c)
                                End Try
                            Next
                            rs.Rows.Add(row)
                        End While
                    End Using
                Catch ex As SqliteException
                    CheckPending()
                    Throw MapError(ex, sql)
                End Try
                CheckPending()
                For c = 0 To rs.Columns.Count - 1
                    Dim t = decl(c)
                    If (t Is Nothing OrElse IsGeneric(t)) AndAlso hints IsNot Nothing AndAlso hints.Count = rs.Columns.Count AndAlso hints(c) IsNot Nothing Then t = hints(c)
                    If t Is Nothing Then t = InferFromValues(rs, c)
                    rs.Columns(c).Type = t
                Next
            End Using
            Return rs
        End Function

        Private Shared Function IsGeneric(t As SqlType) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' SQL Server types a result column from its expression. Here, a column whose type neither
        ''' SQLite nor the hints give is guessed from its values. An empty result gives int, and any
        ''' text gives nvarchar(4000), or nvarchar(max) past 4000 characters, whatever the
        ''' expression was.
        ''' </summary>
        Private Shared Function InferFromValues(rs As ResultSet, c As Integer) As SqlType
            Dim hasText = False, hasReal = False, hasInt = False, hasBlob = False, big = False, maxLen = 0
            For Each row In rs.Rows
                Dim v = row(c)
                If TypeOf v Is String Then
                    hasText = True : maxLen = Math.Max(maxLen, CStr(v).Length)
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                    hasReal = True
                ElseIf TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Boolean Then
                    hasInt = True
                    Dim l = Convert.ToInt64(v)
                    If l > Integer.MaxValue OrElse l < Integer.MinValue Then big = True
                ElseIf TypeOf v Is Byte() Then
                    hasBlob = True
                ElseIf TypeOf v Is DateTime Then
                    Return New SqlType With {.Name = "datetime"}
                End If
            Next
            If hasBlob Then Return New SqlType With {.Name = "varbinary", .Length = -1}
            If hasText Then Return New SqlType With {.Name = "nvarchar", .Length = If(maxLen > 4000, -1, 4000)}
            If hasReal Then Return New SqlType With {.Name = "float"}
            If big Then Return New SqlType With {.Name = "bigint"}
            Return New SqlType With {.Name = "int"}
        End Function

        ''' <summary>Runs a translated data-changing statement; returns the rows it changed.</summary>
        Public Function RunNonQuery(sql As String, used As IEnumerable(Of String)) As Long
            Using cmd As New SqliteCommand(sql, Conn)
                Bind(cmd, used)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    CheckPending()
                    Throw MapError(ex, sql)
                End Try
                CheckPending()
            End Using
            Return CLng(Scalar("SELECT changes()"))
        End Function

        Public Function MapError(ex As SqliteException, sql As String) As SqlError
            Dim m = ex.Message
            If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_LOG") >= "1" Then Console.Error.WriteLine("SQLITE: " & m.Replace(vbLf, " ") & " IN: " & sql)
            Dim nl = m.IndexOf(vbLf)
            If nl >= 0 Then m = m.Substring(nl + 1).Trim()
            Dim rx = System.Text.RegularExpressions.Regex.Match(m, "no such table: (?:\w+\.)?(.+)$")
            If rx.Success Then Return New SqlError(208, "Invalid object name '" & rx.Groups(1).Value & "'.")
            rx = System.Text.RegularExpressions.Regex.Match(m, "no such column: (.+)$")
            If rx.Success Then Return New SqlError(207, "Invalid column name '" & rx.Groups(1).Value.Split("."c).Last() & "'.")
            ' Every unique violation, whether from a key or a unique index, is reported as 2627
            ' without the constraint's name. SQL Server uses 2601 for unique indexes and names the
            ' constraint or index.
            rx = System.Text.RegularExpressions.Regex.Match(m, "UNIQUE constraint failed: (\S+?)\.")
            If rx.Success Then Return New SqlError(2627, "Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key in object 'dbo." & rx.Groups(1).Value & "'. " & m)
            rx = System.Text.RegularExpressions.Regex.Match(m, "NOT NULL constraint failed: (\S+?)\.(\S+)")
            If rx.Success Then Return New SqlError(515, "Cannot insert the value NULL into column '" & rx.Groups(2).Value & "', table '" & DbName & ".dbo." & rx.Groups(1).Value & "'; column does not allow nulls. INSERT fails.")
            rx = System.Text.RegularExpressions.Regex.Match(m, "no such function: (.+)$")
            If rx.Success Then Return New SqlError(195, "'" & rx.Groups(1).Value & "' is not a recognized built-in function name.")
            rx = System.Text.RegularExpressions.Regex.Match(m, "(?:table|view|index) ""?([^""]+)""? already exists")
            If rx.Success Then Return New SqlError(2714, "There is already an object named '" & rx.Groups(1).Value & "' in the database.")
            If m.Contains("ambiguous column name") Then Return New SqlError(209, "Ambiguous column name '" & m.Split(":"c).Last().Trim() & "'.")
            ' Any SQLite message not matched above becomes error 102, which is SQL Server's
            ' syntax-error number, whatever the real cause was.
            Return New SqlError(102, m & " (statement as run on SQLite: " & sql & ")")
        End Function

        ' ---------------- variables ----------------

        Public Function FindVar(name As String) As VarSlot
            If Frames.Count = 0 Then Return Nothing
            Dim f = Frames(Frames.Count - 1)
            Dim s As VarSlot = Nothing
            If f.TryGetValue(name.ToLowerInvariant(), s) Then Return s
            Return Nothing
        End Function

        Public Function VarType(name As String) As SqlType
            Dim s = FindVar(name)
            Return If(s Is Nothing, Nothing, s.Type)
        End Function

        Public Function IsTableVar(name As String) As Boolean
            Dim s = FindVar(name)
            Return s IsNot Nothing AndAlso s.TableName IsNot Nothing
        End Function

        Public Function TableVarName(name As String) As String
            Dim s = FindVar(name)
            If s Is Nothing OrElse s.TableName Is Nothing Then Throw New SqlError(1087, "Must declare the table variable """ & name & """.")
            Return s.TableName
        End Function

        Public Shared Function Coerce(v As Object, t As SqlType) As Object
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            If t Is Nothing Then Return v
            v = ToStored(v)
            Return TFuncs.ConvertCore(t, v, -1, True)
        End Function

        ' ---------------- catalog pass-throughs ----------------

        Public Function IsTable(name As String) As Boolean
            Return Cat.IsTable(name)
        End Function
        Public Function ColumnType(table As String, col As String) As SqlType
            Return Cat.ColumnType(table, col)
        End Function
        Public Function IsFunction(name As String) As Boolean
            Return Cat.IsFunction(name)
        End Function
        Public Function FunctionType(name As String) As SqlType
            Return Cat.FunctionType(name)
        End Function

        ' ---------------- batches ----------------

        ''' <summary>Runs a batch; params are the sp_executesql parameters (or Nothing).</summary>
        Public Sub ExecuteBatch(sql As String, params As Dictionary(Of String, VarSlot))
            Dim prev = Current
            Current = Me
            Try
                Dim stmts = New Parser(sql).ParseBatch()
                Dim frame As New Dictionary(Of String, VarSlot)
                If params IsNot Nothing Then
                    For Each kv In params
                        frame(kv.Key.ToLowerInvariant()) = kv.Value
                    Next
                End If
                Frames.Add(frame)
                Try
                    ExecList(stmts)
                Catch r As ReturnSignal
                Finally
                    Frames.RemoveAt(Frames.Count - 1)
                End Try
            Finally
                Current = prev
            End Try
        End Sub

        Private mInTry As Integer = 0
        ' errors that end only their statement in SQL Server; the batch goes on
        Private Shared ReadOnly StatementErrors As New HashSet(Of Integer)({2627, 2601, 515, 547, 3728, 4902, 1913, 5074, 4924, 2705, 1911, 1779, 1781, 3701, 8115, 50000, 2714, 4901, 1088, 3902, 3903, 8134, 1752})

        Private Sub ExecList(stmts As List(Of Stmt))
            For Each st In stmts
                Try
                    ExecStmt(st)
                    LastErr = 0
                Catch ex As SqlError When mInTry = 0 AndAlso StatementErrors.Contains(ex.Number)
                    ErrNum = CLng(ex.Number)
                    LastErr = ex.Number
                    Sink.Fail(ex)
                End Try
            Next
        End Sub

        Private Function TrFor(toks As List(Of Token)) As Translator
            Return New Translator(toks, Me)
        End Function

        ''' <summary>Evaluates a T-SQL expression to a stored value.</summary>
        Public Function Eval(toks As List(Of Token)) As Object
            If toks.Count = 0 Then Return DBNull.Value
            Dim tr = TrFor(toks)
            Dim e = tr.Expr(0, toks.Count)
            Dim rs = RunQuery("SELECT " & e, tr.Used, Nothing)
            If rs.Rows.Count = 0 Then Return DBNull.Value
            Return rs.Rows(0)(0)
        End Function

        Public Function EvalRange(tr As Translator, a As Integer, b As Integer) As Object
            Return Eval(tr.T.GetRange(a, b - a))
        End Function

        Public Function EvalTyped(toks As List(Of Token), ByRef t As SqlType) As Object
            Dim tr = TrFor(toks)
            Dim e = tr.Expr(0, toks.Count)
            t = tr.InferType(0, toks.Count)
            Dim rs = RunQuery("SELECT " & e, tr.Used, Nothing)
            If rs.Rows.Count = 0 Then Return DBNull.Value
            Return rs.Rows(0)(0)
        End Function

        Private Function EvalBool(toks As List(Of Token)) As Boolean
            Dim tr = TrFor(toks)
            Dim e = tr.Expr(0, toks.Count)
            Dim rs = RunQuery("SELECT CASE WHEN " & e & " THEN 1 ELSE 0 END", tr.Used, Nothing)
            Return rs.Rows.Count > 0 AndAlso Convert.ToInt64(rs.Rows(0)(0)) = 1
        End Function

        Private Sub ExecStmt(st As Stmt)
            Select Case st.Kind
                Case "nop"
                Case "block" : ExecList(st.Items)
                Case "if"
                    If EvalBool(st.Cond) Then
                        ExecStmt(st.A)
                    ElseIf st.B IsNot Nothing Then
                        ExecStmt(st.B)
                    End If
                Case "while"
                    Dim guardCount = 0
                    While EvalBool(st.Cond)
                        guardCount += 1
                        Try
                            ExecStmt(st.A)
                        Catch b As BreakSignal
                            Exit While
                        Catch c As ContinueSignal
                        End Try
                    End While
                Case "break" : Throw New BreakSignal()
                Case "continue" : Throw New ContinueSignal()
                Case "declare" : ExecDeclare(st)
                Case "setvar" : ExecSetVar(st)
                Case "option" : ExecOption(st)
                Case "sql" : ExecSql(st)
                Case "exec" : ExecExec(st)
                Case "module" : WithSavepoint(Sub() Cat.CreateModule(st))
                Case "begintran"
                    If TranCount = 0 Then Sink.Tran(8)
                    BeginTran()
                Case "commit"
                    If TranCount = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                    TranCount -= 1
                    If TranCount = 0 Then CommitTran() : Sink.Tran(9)
                Case "rollback"
                    If st.Cond IsNot Nothing AndAlso TranCount > 0 AndAlso SavepointExists(st.Cond(0).Text) Then
                        Exec("ROLLBACK TO " & Translator.Q("sp_" & st.Cond(0).Text))
                        Return
                    End If
                    If TranCount = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                    RollbackTran()
                    Sink.Tran(10)
                Case "save"
                    If st.Cond IsNot Nothing AndAlso TranCount > 0 Then
                        If Not mTxOpen Then Exec("BEGIN IMMEDIATE") : mTxOpen = True
                        Exec("SAVEPOINT " & Translator.Q("sp_" & st.Cond(0).Text))
                        mSavepoints.Add(st.Cond(0).Text.ToLowerInvariant())
                    End If
                Case "return"
                    Dim r As New ReturnSignal()
                    r.Value = If(st.Cond Is Nothing, DBNull.Value, Eval(st.Cond))
                    Throw r
                Case "print"
                    Sink.Info(If(ToText(Eval(st.Cond)), ""))
                Case "raiserror" : ExecRaiserror(st)
                Case "try"
                    Try
                        mInTry += 1
                        Try
                            ExecStmt(st.A)
                        Finally
                            mInTry -= 1
                        End Try
                    Catch ex As SqlError
                        ErrNum = CLng(ex.Number)
                        LastErr = ex.Number
                        ErrMsg = ex.Message
                        If st.B IsNot Nothing Then ExecStmt(st.B)
                    End Try
                Case "open"
                    Dim c = GetCursor(st.Cond(0).Text)
                    Dim tr = TrFor(c.Query)
                    Dim sql = tr.Statement(0, c.Query.Count)
                    ' OPEN reads every row at once and FETCH walks that copy. Every cursor
                    ' therefore behaves as STATIC whatever options it was declared with, and later
                    ' changes to the tables are not seen.
                    c.Rows = RunQuery(sql, tr.Used, Nothing).Rows
                    c.Pos = 0
                Case "fetch" : ExecFetch(st)
                Case "close"
                    GetCursor(st.Cond(0).Text).Rows = Nothing
                Case "deallocate"
                    Cursors.Remove(st.Cond(0).Text)
                Case Else
                    Throw New SqlError(40000, "The SQL Server stand-in cannot run this statement: " & st.Src)
            End Select
        End Sub

        Private ReadOnly mSavepoints As New HashSet(Of String)
        Private Function SavepointExists(name As String) As Boolean
            Return mSavepoints.Contains(name.ToLowerInvariant())
        End Function

        Private Function GetCursor(name As String) As CursorState
            Dim c As CursorState = Nothing
            If Not Cursors.TryGetValue(name, c) Then Throw New SqlError(16916, "A cursor with the name '" & name & "' does not exist.")
            Return c
        End Function

        Private Sub ExecFetch(st As Stmt)
            Dim t = st.Cond
            Dim i = 0
            ' FIRST, PRIOR and LAST are skipped, so every fetch moves forward one row. In SQL
            ' Server these words reposition a scroll cursor. ABSOLUTE and RELATIVE are not handled
            ' at all.
            If t(i).IsWord("NEXT") OrElse t(i).IsWord("FIRST") OrElse t(i).IsWord("PRIOR") OrElse t(i).IsWord("LAST") Then i += 1
            If t(i).IsWord("FROM") Then i += 1
            If t(i).IsWord("GLOBAL") Then i += 1
            Dim c = GetCursor(t(i).Text)
            i += 1
            Dim targets As New List(Of String)
            If i < t.Count AndAlso t(i).IsWord("INTO") Then
                i += 1
                While i < t.Count
                    If t(i).Kind = TT.Var Then targets.Add(t(i).Text)
                    i += 1
                End While
            End If
            If c.Rows Is Nothing Then Throw New SqlError(16917, "Cursor is not open.")
            If c.Pos >= c.Rows.Count Then
                FetchStatus = -1
                Return
            End If
            Dim row = c.Rows(c.Pos)
            c.Pos += 1
            ' When the INTO list and the row differ in length, only as many values as the shorter
            ' of the two are assigned. SQL Server raises error 16924 for such a mismatch.
            For k = 0 To Math.Min(targets.Count, row.Length) - 1
                SetVar(targets(k), row(k))
            Next
            FetchStatus = 0
        End Sub

        Public Sub SetVar(name As String, v As Object)
            Dim slot = FindVar(name)
            If slot Is Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & name & """.", 15)
            slot.Value = Coerce(v, slot.Type)
        End Sub

        Private Sub ExecDeclare(st As Stmt)
            Dim f = Frames(Frames.Count - 1)
            For Each d In st.Decls
                If d.IsCursor Then
                    Cursors(d.Name) = New CursorState With {.Query = d.CursorQuery}
                    Continue For
                End If
                Dim key = d.Name.ToLowerInvariant()
                If d.TypeToks.Count > 0 AndAlso d.TypeToks(0).IsWord("TABLE") Then
                    mTempSeq += 1
                    ' Table variables become #tv_ temp tables in the session, and a batch does not
                    ' drop them when it ends; only RunBody and ResetSession remove them. They are
                    ' also covered by an open SQLite transaction, so ROLLBACK can undo their rows.
                    ' In SQL Server a table variable ends with its batch and is untouched by
                    ' rollback.
                    Dim tname = "#tv_" & d.Name.TrimStart("@"c) & "_" & mTempSeq
                    Dim defToks = New List(Of Token) From {New Token(TT.Word, "CREATE", 0), New Token(TT.Word, "TABLE", 0), New Token(TT.QName, tname, 0)}
                    defToks.AddRange(d.TypeToks.Skip(1))
                    Cat.CreateTable(defToks, New Stmt With {.Src = "DECLARE " & d.Name})
                    f(key) = New VarSlot With {.TableName = tname}
                    Continue For
                End If
                Dim ty = SqlType.Parse(String.Join(" ", d.TypeToks.Select(Function(x) x.Text)).Replace(" (", "(").Replace("( ", "(").Replace(" )", ")").Replace(" ,", ","))
                Dim slot As New VarSlot With {.Type = ty}
                f(key) = slot
                If d.Init IsNot Nothing Then slot.Value = Coerce(Eval(d.Init), ty)
            Next
        End Sub

        Private Sub ExecSetVar(st As Stmt)
            Dim t = st.Cond
            Dim name = t(0).Text
            Dim op = t(1).Text
            Dim slot = FindVar(name)
            If slot Is Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & name & """.", 15)
            If op = "=" Then
                slot.Value = Coerce(Eval(t.GetRange(2, t.Count - 2)), slot.Type)
            ElseIf op.Length = 2 AndAlso op(1) = "="c Then
                Dim v = Eval(t.GetRange(2, t.Count - 2))
                Dim cur = slot.Value
                Dim r As Object
                Select Case op(0)
                    Case "+"c : r = TFuncs.Add(cur, v)
                    Case "-"c : r = TFuncs.Subtract(cur, v)
                    Case Else
                        r = Scalar("SELECT @p0 " & op(0) & " @p1", cur, v)
                End Select
                slot.Value = Coerce(r, slot.Type)
            Else
                Throw New SqlError(102, "Incorrect syntax near '" & op & "'.")
            End If
        End Sub

        Private Sub ExecOption(st As Stmt)
            Dim t = st.Toks
            If t.Count < 2 Then Return
            Select Case t(1).Up
                Case "NOCOUNT" : NoCount = t.Count > 2 AndAlso t(2).IsWord("ON")
                Case "FMTONLY" : FmtOnly = t.Count > 2 AndAlso t(2).IsWord("ON")
                ' Each option listed here is accepted and has no effect. SET ROWCOUNT does not
                ' limit rows, XACT_ABORT does not end the transaction on an error, NOEXEC and
                ' PARSEONLY still run statements, and IMPLICIT_TRANSACTIONS opens no transaction.
                ' In SQL Server each of these changes behaviour.
                Case "IDENTITY_INSERT", "ANSI_NULLS", "QUOTED_IDENTIFIER", "ANSI_PADDING", "ANSI_WARNINGS", "ARITHABORT", "CONCAT_NULL_YIELDS_NULL", "NUMERIC_ROUNDABORT", "XACT_ABORT", "TRANSACTION", "DATEFORMAT", "LANGUAGE", "DATEFIRST", "LOCK_TIMEOUT", "DEADLOCK_PRIORITY", "TEXTSIZE", "IMPLICIT_TRANSACTIONS", "CURSOR_CLOSE_ON_COMMIT", "ANSI_NULL_DFLT_ON", "ANSI_DEFAULTS", "NO_BROWSETABLE", "STATISTICS", "ROWCOUNT", "QUERY_GOVERNOR_COST_LIMIT", "CONTEXT_INFO", "ARITHIGNORE", "SHOWPLAN_ALL", "SHOWPLAN_TEXT", "SHOWPLAN_XML", "NOEXEC", "PARSEONLY", "FORCEPLAN"
                    ' accepted; SQLite has no equivalent setting to change
                Case Else
                    Throw New SqlError(40000, "The SQL Server stand-in cannot translate this SET option: " & st.Src)
            End Select
        End Sub

        Private Sub ExecRaiserror(st As Stmt)
            Dim t = st.Cond
            Dim b = t.Count
            ' Only the parenthesised form is handled; any other RAISERROR does nothing. The first
            ' argument is always taken as message text, so a message number is not looked up in
            ' sys.messages, and the state argument is skipped.
            If t.Count > 0 AndAlso t(0).IsSym("(") Then
                Dim tr = TrFor(t)
                Dim j = tr.Match(0)
                Dim args = tr.SplitTop(1, j)
                Dim vals = args.Select(Function(r) Eval(t.GetRange(r(0), r(1) - r(0)))).ToList()
                Dim msg = If(ToText(vals(0)), "")
                Dim sev = If(vals.Count > 1, CInt(Convert.ToInt64(vals(1))), 16)
                Dim k = 3
                ' A placeholder is replaced by the argument's plain text. Width, precision and
                ' flags are not applied, though SQL Server honours them.
                msg = System.Text.RegularExpressions.Regex.Replace(msg, "%[-+ 0#]*\d*(\.\d+)?[hl]?[sdiuxXo]", Function(m)
                                                                                                                  If k < vals.Count Then
                                                                                                                      k += 1
                                                                                                                      Return If(ToText(vals(k - 1)), "(null)")
                                                                                                                  End If
                                                                                                                  Return m.Value
                                                                                                              End Function)
                ' Severities above 16 are reported as 16, while SQL Server keeps the severity
                ' given. Severity 10 or lower goes out as an informational message.
                If sev > 10 Then Throw New SqlError(50000, msg, Math.Min(sev, 16))
                Sink.Info(msg)
            End If
        End Sub

        ' ---------------- SQL statements ----------------

        Private Sub ExecSql(st As Stmt)
            Dim t = st.Toks
            Dim lead = t(0).Up
            Select Case lead
                Case "CREATE", "ALTER", "DROP", "TRUNCATE"
                    Dim k = 2
                    If t.Count > 3 AndAlso t(2).IsWord("IF") AndAlso t(3).IsWord("EXISTS") Then k = 4
                    WithSavepoint(Sub() Cat.ExecDdl(st), t.Count > k AndAlso (t(1).IsWord("TABLE") OrElse t(1).IsWord("INDEX")) AndAlso t(k).Text.StartsWith("#"))
                    Return
                Case "SELECT", "WITH", "(", "INSERT", "UPDATE", "DELETE"
                Case "BACKUP"
                    Cat.Backup(st)
                    Return
                Case Else
                    ' Statements that do not start with one of the words listed above, MERGE for
                    ' example, fail with error 40000 here, where SQL Server would run them.
                    Throw New SqlError(40000, "The SQL Server stand-in cannot translate this statement: " & st.Src)
            End Select
            If lead = "INSERT" Then
                Dim execAt = -1, d0 = 0
                For k = 1 To t.Count - 1
                    If t(k).IsSym("(") Then d0 += 1
                    If t(k).IsSym(")") Then d0 -= 1
                    If d0 = 0 AndAlso (t(k).IsWord("EXEC") OrElse t(k).IsWord("EXECUTE")) Then execAt = k : Exit For
                Next
                If execAt > 0 Then
                    InsertExec(t.GetRange(0, execAt), t.GetRange(execAt, t.Count - execAt), st)
                    Return
                End If
            End If
            If lead = "(" Then
                ' a statement in parentheses, e.g. (SELECT @v = x FROM t)
                Dim d = 0, closeAt = -1
                For k = 0 To t.Count - 1
                    If t(k).IsSym("(") Then d += 1
                    If t(k).IsSym(")") Then d -= 1 : If d = 0 Then closeAt = k : Exit For
                Next
                If closeAt = t.Count - 1 OrElse (closeAt = t.Count - 2 AndAlso t(t.Count - 1).Kind = TT.EOF) Then
                    ExecSql(New Stmt With {.Kind = "sql", .Toks = t.GetRange(1, closeAt - 1), .Src = st.Src})
                    Return
                End If
            End If
            Dim tr = TrFor(t)
            Dim sql As String
            Try
                sql = tr.Statement(0, t.Count)
            Catch ex As SqlError
                If ex.Number = 40000 OrElse ex.Number = 102 Then Throw New SqlError(ex.Number, ex.Message & If(ex.Message.Contains(st.Src), "", " Statement: " & st.Src))
                Throw
            End Try
            If LogProc AndAlso InProc > 0 Then Console.Error.WriteLine("  proc SQL: " & sql)
            If lead = "SELECT" OrElse lead = "(" OrElse (lead = "WITH" AndAlso tr.IntoTable Is Nothing AndAlso IsSelectMain(t)) Then
                If tr.IntoTable IsNot Nothing Then
                    WithSavepoint(Sub() SelectInto(tr, sql), tr.IntoTable.StartsWith("#"))
                    Return
                End If
                Dim rs = RunQuery(sql, tr.Used, tr.ItemTypes)
                RowCount = rs.Rows.Count
                If tr.Assign.Count > 0 Then
                    If rs.Rows.Count > 0 Then
                        For Each row In rs.Rows
                            For k = 0 To tr.Assign.Count - 1
                                Dim a = tr.Assign(k)
                                If a.EndsWith("+") Then
                                    SetVar(a.TrimEnd("+"c), TFuncs.Add(FindVar(a.TrimEnd("+"c)).Value, row(k)))
                                ElseIf a.EndsWith("-") Then
                                    SetVar(a.TrimEnd("-"c), TFuncs.Subtract(FindVar(a.TrimEnd("-"c)).Value, row(k)))
                                Else
                                    SetVar(a, row(k))
                                End If
                            Next
                        Next
                    End If
                    Return
                End If
                ' SET FMTONLY ON: the result's columns without its rows
                If FmtOnly Then rs.Rows.Clear()
                ' Under FMTONLY the SELECT has already run in full before its rows are dropped,
                ' and INSERT, UPDATE and DELETE still change data. SQL Server executes nothing
                ' while FMTONLY is ON.
                Sink.Result(rs)
                Sink.Done(&HC1, rs.Rows.Count, Not NoCount)
                Return
            End If
            ' INSERT / UPDATE / DELETE
            Dim target = DmlTarget(t)
            Dim n As Long = 0
            WithSavepoint(Sub()
                              n = RunNonQuery(sql, tr.Used)
                              If lead = "INSERT" OrElse (lead = "WITH" AndAlso t.Any(Function(x) x.IsWord("INSERT"))) Then
                                  If n > 0 AndAlso target IsNot Nothing AndAlso Cat.HasIdentity(target) Then Identity = CDec(CLng(Scalar("SELECT last_insert_rowid()")))
                              End If
                              If target IsNot Nothing Then Cat.FireTriggers(target, If(lead = "WITH", "UPDATE", lead), n, tr.SetColumns)
                          End Sub, target IsNot Nothing AndAlso target.StartsWith("#"))
            RowCount = n
            Sink.Done(If(lead = "INSERT", &HC3, If(lead = "UPDATE", &HC5, &HC4)), n, Not NoCount)
        End Sub

        Private Class CaptureSink : Implements IResultSink
            Public Sets As New List(Of ResultSet)
            Public Sub Result(rs As ResultSet) Implements IResultSink.Result
                Sets.Add(rs)
            End Sub
            Public Sub Done(curCmd As Integer, count As Long, hasCount As Boolean) Implements IResultSink.Done
            End Sub
            Public Sub Tran(kind As Integer) Implements IResultSink.Tran
            End Sub
            Public Sub Info(msg As String) Implements IResultSink.Info
            End Sub
            Public Sub Fail(e As SqlError) Implements IResultSink.Fail
                Throw e
            End Sub
        End Class

        ' INSERT INTO t [(cols)] EXEC proc: the procedure's result rows go into t.
        Private Sub InsertExec(head As List(Of Token), execToks As List(Of Token), st As Stmt)
            Dim saved = Sink
            Dim cap As New CaptureSink()
            Sink = cap
            Try
                ExecExec(New Stmt With {.Kind = "exec", .Toks = execToks, .Src = st.Src})
            Finally
                Sink = saved
            End Try
            Dim h = New List(Of Token)(head)
            h.Add(New Token(TT.EOF, "", 0))
            Dim tr = New Translator(h, Me)
            Dim i = 1
            If h(i).IsWord("INTO") Then i += 1
            Dim name = tr.ReadObjectName(i)
            If name.StartsWith("@") Then name = TableVarName(name)
            Dim cols As New List(Of String)
            If h(i).IsSym("(") Then
                Dim j = tr.Match(i)
                For Each r In tr.SplitTop(i + 1, j)
                    Dim k = r(0)
                    cols.Add(Translator.Q(tr.ReadObjectName(k)))
                Next
            End If
            Dim n As Long = 0
            WithSavepoint(Sub()
                              For Each rs In cap.Sets
                                  Dim nc = rs.Columns.Count
                                  If cols.Count > 0 AndAlso cols.Count <> nc Then Throw New SqlError(213, "Column name or number of supplied values does not match table definition.")
                                  Dim ins = "INSERT INTO " & Translator.Q(name) & If(cols.Count > 0, " (" & String.Join(", ", cols) & ")", "") & " VALUES (" & String.Join(", ", Enumerable.Range(0, nc).Select(Function(k) "@p" & k)) & ")"
                                  Using cmd As New SqliteCommand(ins, Conn)
                                      Dim ps = Enumerable.Range(0, nc).Select(Function(k) New SqliteParameter("@p" & k)).ToList()
                                      For Each p In ps
                                          cmd.Parameters.Add(p)
                                      Next
                                      For Each row In rs.Rows
                                          For k = 0 To nc - 1
                                              ps(k).ResetDbType() : ps(k).Value = If(row(k), DBNull.Value)
                                          Next
                                          Try
                                              cmd.ExecuteNonQuery()
                                          Catch ex As SqliteException
                                              Throw MapError(ex, ins)
                                          End Try
                                          n += 1
                                      Next
                                  End Using
                              Next
                          End Sub, name.StartsWith("#"))
            RowCount = n
            Sink.Done(&HC3, n, Not NoCount)
        End Sub

        Private Shared Function IsSelectMain(t As List(Of Token)) As Boolean
            Dim d = 0
            For i = 1 To t.Count - 1
                If t(i).IsSym("(") Then d += 1
                If t(i).IsSym(")") Then d -= 1
                If d = 0 AndAlso t(i).Kind = TT.Word Then
                    If t(i).Up = "SELECT" Then Return True
                    If t(i).Up = "INSERT" OrElse t(i).Up = "UPDATE" OrElse t(i).Up = "DELETE" Then Return False
                End If
            Next
            Return True
        End Function

        Private Function DmlTarget(t As List(Of Token)) As String
            Dim i = 0
            While i < t.Count AndAlso Not (t(i).IsWord("INSERT") OrElse t(i).IsWord("UPDATE") OrElse t(i).IsWord("DELETE"))
                i += 1
            End While
            If i >= t.Count Then Return Nothing
            i += 1
            If i < t.Count AndAlso t(i).IsWord("TOP") Then
                i += 1
                If t(i).IsSym("(") Then
                    While Not t(i).IsSym(")")
                        i += 1
                    End While
                End If
                i += 1
            End If
            If i < t.Count AndAlso (t(i).IsWord("INTO") OrElse t(i).IsWord("FROM")) Then i += 1
            If i >= t.Count Then Return Nothing
            Dim tr = New Translator(t, Nothing)
            Dim nm = tr.ReadObjectName(i)
            If nm.StartsWith("@") Then
                Dim s = FindVar(nm)
                Return If(s Is Nothing, Nothing, s.TableName)
            End If
            Return nm
        End Function

        ''' <summary>Runs a data-changing step as one unit: in the open SQLite transaction as a savepoint,
        ''' else in its own write transaction (BEGIN IMMEDIATE waits for another session's writer instead of
        ''' failing on a stale read snapshot).</summary>
        Public Sub WithSavepoint(a As Action, Optional tempOnly As Boolean = False)
            ' Take a #temp change made after BEGIN TRANSACTION but before the first change to a
            ' real table. It runs here outside any SQLite transaction and is kept when RELEASE
            ' runs. A later ROLLBACK TRANSACTION therefore does not undo it, unlike in SQL Server.
            If tempOnly AndAlso Not mTxOpen Then
                ' a change to #temp tables only (tempdb): no write lock on the database
                Exec("SAVEPOINT st")
                Try
                    a()
                Catch
                    Try
                        Exec("ROLLBACK TO st")
                        Exec("RELEASE st")
                    Catch
                    End Try
                    Throw
                End Try
                Exec("RELEASE st")
                Return
            End If
            If Not mTxOpen AndAlso TranCount > 0 Then
                ' the client's transaction takes the write lock at its first change
                BeginImmediate()
                mTxOpen = True
            End If
            If Not mTxOpen Then
                BeginImmediate()
                mTxOpen = True
                Try
                    a()
                    Exec("COMMIT")
                Catch
                    Try
                        Exec("ROLLBACK")
                    Catch
                    End Try
                    Throw
                Finally
                    mTxOpen = False
                End Try
                Return
            End If
            Exec("SAVEPOINT st")
            Try
                a()
            Catch
                Try
                    Exec("ROLLBACK TO st")
                    Exec("RELEASE st")
                Catch
                End Try
                Throw
            End Try
            Exec("RELEASE st")
        End Sub

        ''' <summary>Takes the database's write lock, waiting (busy timeout) while another session holds it.</summary>
        Private Sub BeginImmediate()
            Try
                Exec("BEGIN IMMEDIATE")
            Catch ex As SqliteException When ex.ErrorCode = SQLiteErrorCode.Busy OrElse ex.ErrorCode = SQLiteErrorCode.Locked
                ' The busy timeout set in Open limits this wait to 30 seconds. SQL Server's
                ' default LOCK_TIMEOUT of -1 waits without limit, and SET LOCK_TIMEOUT is ignored
                ' by this engine.
                Throw New SqlError(1222, "Lock request time out period exceeded: another session's open transaction holds the changes of this database.")
            End Try
        End Sub

        ' SQLite transaction state: the client's transaction (TranCount) opens one at its first change
        Private mTxOpen As Boolean

        Public Sub BeginTran()
            TranCount += 1
        End Sub

        Public Sub CommitTran()
            TranCount = 0
            mSavepoints.Clear()
            If mTxOpen Then
                mTxOpen = False
                Exec("COMMIT")
            End If
        End Sub

        Public Sub RollbackTran()
            TranCount = 0
            mSavepoints.Clear()
            If mTxOpen Then
                mTxOpen = False
                Try
                    Exec("ROLLBACK")
                Catch
                End Try
                Catalog.Changed()
            End If
        End Sub

        Private Sub SelectInto(tr As Translator, sql As String)
            Dim rs = RunQuery(sql, tr.Used, tr.ItemTypes)
            Dim name = tr.IntoTable
            If Cat.IsTable(name) Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
            ' Every new column is nullable and none is an identity column. SQL Server's SELECT
            ' INTO keeps each source column's nullability and IDENTITY property.
            Dim cols = rs.Columns.Select(Function(c) New ColDef With {.Name = c.Name, .Type = c.Type, .Nullable = True}).ToList()
            For k = 0 To cols.Count - 1
                If String.IsNullOrEmpty(cols(k).Name) Then Throw New SqlError(1038, "An object or column name is missing or empty. For SELECT INTO statements, verify each column has a name.")
            Next
            Dim def As New TableDef With {.Name = name, .Columns = cols}
            Cat.CreateFromDef(def)
            If rs.Rows.Count > 0 Then
                Dim ins = "INSERT INTO " & Translator.Q(name) & " VALUES (" & String.Join(", ", Enumerable.Range(0, cols.Count).Select(Function(k) "@p" & k)) & ")"
                Using cmd As New SqliteCommand(ins, Conn)
                    Dim ps = Enumerable.Range(0, cols.Count).Select(Function(k) New SqliteParameter("@p" & k)).ToList()
                    For Each p In ps
                        cmd.Parameters.Add(p)
                    Next
                    For Each row In rs.Rows
                        For k = 0 To cols.Count - 1
                            ps(k).ResetDbType() : ps(k).Value = If(row(k), DBNull.Value)
                        Next
                        cmd.ExecuteNonQuery()
                    Next
                End Using
            End If
            RowCount = rs.Rows.Count
            Sink.Done(&HC1, rs.Rows.Count, Not NoCount)
        End Sub

        ' ---------------- EXEC ----------------

        Public Class ExecArg
            Public Name As String
            Public Value As Object = DBNull.Value
            Public Type As SqlType
            Public IsOutput As Boolean
            Public IsDefault As Boolean
            Public VarName As String
        End Class

        Private Sub ExecExec(st As Stmt)
            Dim t = st.Toks
            Dim i = 1
            If i < t.Count AndAlso t(i).IsSym("(") Then
                ' EXEC ('dynamic sql')
                Dim tr = TrFor(t)
                Dim j = tr.Match(i)
                Dim sqlText = ToText(Eval(t.GetRange(i + 1, j - i - 1)))
                If String.IsNullOrEmpty(sqlText) Then Return
                RunNested(sqlText, Nothing)
                Return
            End If
            Dim rcVar As String = Nothing
            If t(i).Kind = TT.Var AndAlso i + 1 < t.Count AndAlso t(i + 1).IsSym("=") Then
                rcVar = t(i).Text
                i += 2
            End If
            Dim procName As String
            ' db..proc with the database left out
            While t(i).IsSym(".")
                i += 1
            End While
            If t(i).Kind = TT.Var Then
                procName = ToText(FindVar(t(i).Text)?.Value)
                i += 1
            Else
                Dim tr0 = New Translator(t, Nothing)
                procName = tr0.ReadObjectName(i)
            End If
            ' arguments
            Dim args As New List(Of ExecArg)
            Dim trA = TrFor(t)
            If i < t.Count AndAlso t(i).Kind <> TT.EOF Then
                For Each r In trA.SplitTop(i, t.Count)
                    If r(1) <= r(0) Then Continue For
                    Dim a As New ExecArg()
                    Dim x = r(0), y = r(1)
                    If t(y - 1).IsWord("OUTPUT") OrElse t(y - 1).IsWord("OUT") Then a.IsOutput = True : y -= 1
                    If t(x).Kind = TT.Var AndAlso x + 1 < y AndAlso t(x + 1).IsSym("=") Then
                        a.Name = t(x).Text
                        x += 2
                    End If
                    If y - x = 1 AndAlso t(x).IsWord("DEFAULT") Then
                        a.IsDefault = True
                    Else
                        If y - x = 1 AndAlso t(x).Kind = TT.Var AndAlso Not t(x).Text.StartsWith("@@") Then a.VarName = t(x).Text
                        Dim ty As SqlType = Nothing
                        a.Value = EvalTyped(t.GetRange(x, y - x), ty)
                        a.Type = ty
                    End If
                    args.Add(a)
                Next
            End If
            Dim rc = CallProcedure(procName, args)
            For Each a In args
                If a.IsOutput AndAlso a.VarName IsNot Nothing Then SetVar(a.VarName, a.Value)
            Next
            If rcVar IsNot Nothing Then SetVar(rcVar, rc)
        End Sub

        ''' <summary>Runs dynamic SQL in its own variable scope.</summary>
        Public Sub RunNested(sqlText As String, params As Dictionary(Of String, VarSlot))
            ExecuteBatch(sqlText, params)
        End Sub

        ''' <summary>Calls a stored procedure (or a system procedure the stand-in knows).</summary>
        Public Function CallProcedure(procName As String, args As List(Of ExecArg)) As Object
            Select Case procName.ToLowerInvariant()
                Case "sp_executesql"
                    If args.Count = 0 Then Throw New SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.")
                    Dim stmt = ToText(args(0).Value)
                    Dim decl = If(args.Count > 1, ToText(args(1).Value), Nothing)
                    Dim ps = ParamDecls(decl)
                    Dim rest = args.Skip(2).ToList()
                    BindArgs("sp_executesql", ps, rest)
                    Dim frame = ps.ToDictionary(Function(p) p.Key, Function(p) p.Value)
                    RunNested(stmt, frame)
                    For Each a In rest
                        If a.IsOutput Then
                            Dim s = frame(If(a.Name, ps(rest.IndexOf(a)).Key).ToLowerInvariant())
                            a.Value = s.Value
                        End If
                    Next
                    Return 0L
                Case "sp_tablecollations_100", "sp_tablecollations_90", "sp_tablecollations"
                    ' SqlBulkCopy asks for the target's columns and their collations
                    Dim nt = Lexer.Tokenize(ToText(args(0).Value).TrimStart("."c))
                    Dim k0 = 0
                    Dim def = Cat.LoadDef(New Translator(nt, Nothing).ReadObjectName(k0))
                    Dim rs As New ResultSet()
                    rs.Columns.Add(New ColInfo With {.Name = "colid", .Type = New SqlType With {.Name = "int"}})
                    rs.Columns.Add(New ColInfo With {.Name = "name", .Type = New SqlType With {.Name = "nvarchar", .Length = 128}})
                    rs.Columns.Add(New ColInfo With {.Name = "tds_collation_100", .Type = New SqlType With {.Name = "varbinary", .Length = 5}})
                    rs.Columns.Add(New ColInfo With {.Name = "collation_name", .Type = New SqlType With {.Name = "nvarchar", .Length = 128}})
                    If def IsNot Nothing Then
                        For k = 0 To def.Columns.Count - 1
                            Dim c = def.Columns(k)
                            rs.Rows.Add(New Object() {CLng(k + 1), c.Name, If(c.Type.IsString, CObj(Collation), DBNull.Value), DBNull.Value})
                        Next
                    End If
                    Sink.Result(rs)
                    Sink.Done(&HC1, rs.Rows.Count, Not NoCount)
                    Return 0L
                Case "sp_rename"
                    Cat.Rename(ToText(args(0).Value), ToText(args(1).Value), If(args.Count > 2, ToText(args(2).Value), Nothing))
                    Return 0L
            End Select
            Return Cat.RunProcedure(procName, args)
        End Function

        ''' <summary>Parses "@a int, @b nvarchar(50) OUTPUT" into variable slots.</summary>
        Public Function ParamDecls(decl As String) As List(Of KeyValuePair(Of String, VarSlot))
            Dim res As New List(Of KeyValuePair(Of String, VarSlot))
            If String.IsNullOrWhiteSpace(decl) Then Return res
            Dim toks = Lexer.Tokenize(decl)
            Dim tr = New Translator(toks, Nothing)
            For Each r In tr.SplitTop(0, toks.Count - 1)
                If r(1) <= r(0) Then Continue For
                Dim name = toks(r(0)).Text
                Dim y = r(1)
                Dim isOut = False
                If toks(y - 1).IsWord("OUTPUT") OrElse toks(y - 1).IsWord("OUT") Then isOut = True : y -= 1
                Dim x = r(0) + 1
                If toks(x).IsWord("AS") Then x += 1
                Dim eqAt = -1
                For k = x To y - 1
                    If toks(k).IsSym("=") Then eqAt = k : Exit For
                Next
                Dim typeEnd = If(eqAt >= 0, eqAt, y)
                Dim ty = SqlType.Parse(String.Concat(toks.GetRange(x, typeEnd - x).Select(Function(z) z.Text & If(z.Kind = TT.Word, " ", ""))).Replace(" (", "(").Trim())
                Dim slot As New VarSlot With {.Type = ty, .IsOutput = isOut}
                If eqAt >= 0 Then slot.Value = Coerce(Eval(toks.GetRange(eqAt + 1, y - eqAt - 1)), ty)
                res.Add(New KeyValuePair(Of String, VarSlot)(name.ToLowerInvariant(), slot))
            Next
            Return res
        End Function

        ''' <summary>Puts argument values into declared parameter slots (by name or position).</summary>
        Public Sub BindArgs(procName As String, ps As List(Of KeyValuePair(Of String, VarSlot)), args As List(Of ExecArg))
            Dim pos = 0
            For Each a In args
                Dim idx As Integer
                If a.Name IsNot Nothing Then
                    idx = ps.FindIndex(Function(p) p.Key = a.Name.ToLowerInvariant())
                    If idx < 0 Then Throw New SqlError(8145, a.Name & " is not a parameter for procedure " & procName & ".")
                Else
                    idx = pos
                    If idx >= ps.Count Then Throw New SqlError(8144, "Procedure or function " & procName & " has too many arguments specified.")
                End If
                pos += 1
                If Not a.IsDefault Then ps(idx).Value.Value = Coerce(a.Value, ps(idx).Value.Type)
            Next
        End Sub

        ' ---------------- procedures / functions run ----------------

        Public Function RunBody(body As List(Of Stmt), frame As Dictionary(Of String, VarSlot)) As Object
            Frames.Add(frame)
            Dim createdTemps = QueryList("SELECT name FROM sqlite_temp_master WHERE type='table'").Select(Function(x) CStr(x)).ToList()
            Dim savedNoCount = NoCount
            InProc += 1
            Try
                ExecList(body)
                Return 0L
            Catch r As ReturnSignal
                Return r.Value
            Finally
                InProc -= 1
                NoCount = savedNoCount
                Frames.RemoveAt(Frames.Count - 1)
                ' temp tables made inside a procedure end with it
                For Each nm In QueryList("SELECT name FROM sqlite_temp_master WHERE type='table'").Select(Function(x) CStr(x)).ToList()
                    If Not createdTemps.Contains(nm) AndAlso nm.StartsWith("#") Then
                        Try
                            Exec("DROP TABLE temp." & Translator.Q(nm))
                            Cat.ForgetTemp(nm)
                        Catch
                        End Try
                    End If
                Next
            End Try
        End Function

        Public Function CallScalarFunction(name As String, args As Object()) As Object
            Return Quiet(Function() Cat.RunFunction(name, args))
        End Function

        ''' <summary>Runs function bodies without sending their statements' row counts to the client.</summary>
        Public Function Quiet(f As Func(Of Object)) As Object
            Dim saved = Sink
            Sink = New CaptureSink()
            Try
                Return f()
            Finally
                Sink = saved
            End Try
        End Function
    End Class

End Namespace
