' Stands in for: one SQL Server client connection (SPID): the TDS dialog of prelogin,
' login7, SQL batches, RPC requests, transaction manager requests and attention.
Imports System.Net.Sockets
Imports System.Text

Namespace SqlServer

    Public Class Session
        Implements IResultSink

        Private ReadOnly mClient As TcpClient
        Private ReadOnly W As TdsStream
        Private mEngine As Engine
        Private mRpc As Boolean
        Private mTranId As Long = 0
        Private Shared mNextTran As Long = 1
        Private ReadOnly mPrepared As New Dictionary(Of Integer, String())
        Private mNextHandle As Integer = 1
        Private ReadOnly mLog As Boolean = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_LOG") >= "1"
        Private Shared mLastSpid As Integer = 50
        Private ReadOnly mSpid As Integer = Threading.Interlocked.Increment(mLastSpid)

        Public Sub New(c As TcpClient)
            mClient = c
            c.NoDelay = True
            W = New TdsStream(c.GetStream())
        End Sub

        Public Sub Run()
            Try
                Do
                    Dim type As Byte, status As Byte
                    Dim msg = W.ReadMessage(type, status)
                    Select Case type
                        Case &H12 : Prelogin(msg)
                        Case &H10 : Login(msg)
                        Case &H1 : Batch(msg, status)
                        Case &H3 : Rpc(msg, status)
                        Case &HE : TransMgr(msg, status)
                        Case &H7 : BulkLoad(msg)
                        ' An attention message is only read after the preceding request has run to
                        ' completion, because this loop handles one message at a time, so nothing
                        ' is cancelled here; SQL Server instead stops the running batch when
                        ' attention arrives.
                        Case &H6
                            Done(&HFD, &H20, 0, 0)
                            W.Flush()
                        Case Else
                            SendError(New SqlError(4014, "The stand-in received an unsupported TDS packet type " & type & "."))
                            Done(&HFD, 2, 0, 0)
                            W.Flush()
                    End Select
                Loop
            Catch ex As IO.EndOfStreamException
            Catch ex As IO.IOException
            Catch ex As Exception
                Console.Error.WriteLine("session error: " & ex.ToString())
            Finally
                If mEngine IsNot Nothing Then mEngine.Close()
                mClient.Close()
            End Try
        End Sub

        ' ---------------- login ----------------

        Private Sub Prelogin(msg As Byte())
            ' answer: version, no encryption, instance ok, thread id, no MARS
            Dim opts As New List(Of Tuple(Of Byte, Byte()))
            opts.Add(Tuple.Create(CByte(0), New Byte() {15, 0, &H7, &HD0, 0, 0}))
            ' The encryption option is always answered with 2 (not supported), so every connection
            ' in this stub stays unencrypted, whereas SQL Server can negotiate TLS.
            opts.Add(Tuple.Create(CByte(1), New Byte() {2}))
            opts.Add(Tuple.Create(CByte(2), New Byte() {0}))
            opts.Add(Tuple.Create(CByte(3), New Byte() {0, 0, 0, 0}))
            opts.Add(Tuple.Create(CByte(4), New Byte() {0}))
            Dim off = opts.Count * 5 + 1
            For Each o In opts
                W.B(o.Item1)
                W.B(CByte(off >> 8)) : W.B(CByte(off And &HFF))
                W.B(0) : W.B(CByte(o.Item2.Length))
                off += o.Item2.Length
            Next
            W.B(&HFF)
            For Each o In opts
                W.Bytes(o.Item2)
            Next
            W.Flush(4)
        End Sub

        Private Sub Login(msg As Byte())
            Dim r As New TdsReader(msg)
            Dim pktSize = BitConverter.ToInt32(msg, 8)
            Dim getStr = Function(offPos As Integer) As String
                             Dim o = msg(offPos) Or (CInt(msg(offPos + 1)) << 8)
                             Dim l = msg(offPos + 2) Or (CInt(msg(offPos + 3)) << 8)
                             If l = 0 Then Return ""
                             Return Encoding.Unicode.GetString(msg, o, l * 2)
                         End Function
            ' Only the user name, application name and database are read from the login record,
            ' and the password is never checked, so this stub accepts any credentials, unlike SQL
            ' Server, which rejects a login that fails authentication.
            Dim user = getStr(40)
            Dim app = getStr(48)
            Dim db = getStr(68)
            If mLog Then Console.Error.WriteLine(mSpid & " LOGIN " & db & " app=" & app)
            Try
                mEngine = New Engine(db)
                mEngine.UserName = If(user = "", "sa", user)
                mEngine.AppName = app
                mEngine.Sink = Me
            Catch ex As SqlError
                SendError(New SqlError(4060, "Cannot open database """ & db & """ requested by the login. The login failed. " & ex.Message, 11))
                Done(&HFD, 2, 0, 0)
                W.Flush()
                Throw New IO.EndOfStreamException()
            End Try
            If pktSize >= 512 AndAlso pktSize <= 32767 Then W.PacketSize = pktSize
            EnvChange(1, mEngine.DbName, "master")
            ' collation
            W.B(&HE3) : W.U16(3 + 5) : W.B(7) : W.B(5) : W.Bytes(Collation) : W.B(0)
            EnvChange(2, "us_english", "")
            EnvChange(4, W.PacketSize.ToString(), "4096")
            ' LOGINACK
            Dim prog = "Microsoft SQL Server"
            W.B(&HAD)
            W.U16(1 + 4 + 1 + prog.Length * 2 + 4)
            W.B(1)
            W.Bytes(New Byte() {&H74, 0, 0, 4})
            W.BVarchar(prog)
            W.Bytes(New Byte() {15, 0, &H7, &HD0})
            Done(&HFD, 0, 0, 0)
            W.Flush()
        End Sub

        Private Sub EnvChange(type As Byte, newV As String, oldV As String)
            W.B(&HE3)
            W.U16(1 + 1 + newV.Length * 2 + 1 + oldV.Length * 2)
            W.B(type)
            W.BVarchar(newV)
            W.BVarchar(oldV)
        End Sub

        Private Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
            W.B(token)
            W.U16(status)
            W.U16(curCmd)
            W.I64(count)
        End Sub

        Private Sub SendError(e As SqlError)
            Dim msgText = e.Message
            If msgText.Length > 4000 Then msgText = msgText.Substring(0, 4000)
            Dim server = "SQLSTANDIN"
            W.B(&HAA)
            W.U16(4 + 1 + 1 + 2 + msgText.Length * 2 + 1 + server.Length * 2 + 1 + 4)
            W.I32(e.Number)
            W.B(CByte(e.State))
            W.B(CByte(e.Severity))
            W.USVarchar(msgText)
            W.BVarchar(server)
            W.BVarchar("")
            ' The procedure name is always empty and the line number always 1, unlike SQL Server,
            ' which reports where the error arose.
            W.I32(1)
            If mLog Then Console.Error.WriteLine(mSpid & " " & "ERROR " & e.Number & ": " & msgText)
        End Sub

        Private Sub CheckReset(status As Byte)
            If (status And &H18) <> 0 AndAlso mEngine IsNot Nothing Then
                If mLog Then Console.Error.WriteLine(mSpid & " RESET" & If((status And &H10) <> 0, " (transaction kept)", "") & If(mEngine.TranCount > 0, ", open transaction " & mEngine.TranCount, ""))
                mEngine.ResetSession((status And &H10) <> 0)
                If (status And &H10) = 0 Then mTranId = 0
                W.B(&HE3) : W.U16(3) : W.B(18) : W.B(0) : W.B(0)
            End If
        End Sub

        ' ---------------- requests ----------------

        Private Sub Batch(msg As Byte(), status As Byte)
            CheckReset(status)
            Dim r As New TdsReader(msg)
            r.SkipAllHeaders()
            Dim sql = Encoding.Unicode.GetString(msg, r.Pos, msg.Length - r.Pos)
            If mLog Then Console.Error.WriteLine(mSpid & " " & "BATCH: " & sql)
            If BulkTarget(sql) Then
                Done(&HFD, 0, 0, 0)
                W.Flush()
                Return
            End If
            mRpc = False
            mFailed = False
            Dim failed = False
            Try
                mEngine.ExecuteBatch(sql, Nothing)
                failed = mFailed
            Catch ex As SqlError
                SendError(ex)
                failed = True
            Catch ex As Exception
                SendError(New SqlError(50000, "SQL Server stand-in internal error: " & ex.Message))
                If mLog Then Console.Error.WriteLine(ex.ToString())
                failed = True
            End Try
            Done(&HFD, If(failed, 2, 0), 0, 0)
            W.Flush()
        End Sub

        Private Class RpcParam
            Public Name As String
            Public Value As Object
            Public Type As SqlType
            Public IsOutput As Boolean
            Public IsDefault As Boolean
        End Class

        Private Sub Rpc(msg As Byte(), status As Byte)
            CheckReset(status)
            Dim r As New TdsReader(msg)
            r.SkipAllHeaders()
            Do
                Dim nameLen = r.U16()
                Dim procName As String = Nothing
                Dim procId = 0
                If nameLen = &HFFFF Then procId = r.U16() Else procName = r.UnicodeChars(nameLen)
                r.U16() ' option flags
                Dim ps As New List(Of RpcParam)
                Dim failed = False
                Try
                    While Not r.AtEnd AndAlso r.Data(r.Pos) <> &H80 AndAlso r.Data(r.Pos) <> &HFF AndAlso r.Data(r.Pos) <> &HFE
                        Dim p As New RpcParam()
                        p.Name = r.BVarchar()
                        Dim flags = r.U8()
                        p.IsOutput = (flags And 1) <> 0
                        p.IsDefault = (flags And 2) <> 0
                        Dim t As SqlType = Nothing
                        p.Value = ReadParam(r, t)
                        p.Type = t
                        ps.Add(p)
                    End While
                Catch ex As SqlError
                    SendError(ex)
                    Done(&HFE, 2, 0, 0)
                    W.Flush()
                    Return
                End Try
                mRpc = True
                If mLog Then Console.Error.WriteLine(mSpid & " " & "RPC " & If(procName, "#" & procId) & ": " & String.Join(" | ", ps.Select(Function(p) p.Name & "=" & ToText(p.Value))))
                Dim retStatus As Object = Nothing
                Dim outs As New List(Of Tuple(Of Integer, RpcParam))
                mFailed = False
                Try
                    RunRpc(procName, procId, ps, retStatus, outs)
                    failed = mFailed
                Catch ex As SqlError
                    SendError(ex)
                    failed = True
                Catch ex As Exception
                    SendError(New SqlError(50000, "SQL Server stand-in internal error: " & ex.Message))
                    If mLog Then Console.Error.WriteLine(ex.ToString())
                    failed = True
                End Try
                If Not failed AndAlso retStatus IsNot Nothing Then
                    W.B(&H79) : W.I32(CInt(Convert.ToInt64(If(TFuncs.IsNull(retStatus), 0L, retStatus))))
                End If
                If Not failed Then
                    For Each o In outs
                        ReturnValue(o.Item1, o.Item2)
                    Next
                End If
                Dim more = Not r.AtEnd AndAlso (r.Data(r.Pos) = &H80 OrElse r.Data(r.Pos) = &HFF)
                Done(&HFE, If(failed, 2, 0) Or If(more, 1, 0), 0, 0)
                If Not more Then Exit Do
                r.U8()
            Loop
            mRpc = False
            W.Flush()
        End Sub

        Private Sub ReturnValue(ordinal As Integer, p As RpcParam)
            Dim t = If(p.Type, New SqlType With {.Name = "int"})
            ' Character output parameters are sent back as nvarchar (length 4000 when none is
            ' known), whereas SQL Server returns them with their declared type.
            If t.Name = "varchar" OrElse t.Name = "char" OrElse t.Name = "nchar" OrElse t.Name = "text" OrElse t.Name = "ntext" Then t = New SqlType With {.Name = "nvarchar", .Length = If(t.Length = 0, 4000, t.Length)}
            W.B(&HAC)
            W.U16(ordinal)
            W.BVarchar(p.Name)
            W.B(1)
            W.I32(0)
            W.U16(0)
            WriteTypeInfo(W, t)
            Try
                WriteValue(W, t, p.Value)
            Catch ex As SqlError
                WriteValue(W, t, DBNull.Value)
            End Try
        End Sub

        Private Sub RunRpc(procName As String, procId As Integer, ps As List(Of RpcParam), ByRef retStatus As Object, outs As List(Of Tuple(Of Integer, RpcParam)))
            If procName IsNot Nothing Then
                Dim lower = procName.ToLowerInvariant()
                If lower = "sp_executesql" OrElse lower.EndsWith(".sp_executesql") Then procId = 10
                If lower = "sp_prepexec" Then procId = 13
                If lower = "sp_execute" Then procId = 12
                If lower = "sp_unprepare" Then procId = 15
                If lower = "sp_prepare" Then procId = 11
            End If
            Select Case procId
                Case 10, 13, 12, 11
                    Dim stmt As String, decl As String
                    Dim first As Integer
                    Dim handleParam As RpcParam = Nothing
                    If procId = 10 Then
                        stmt = ToText(ps(0).Value)
                        decl = If(ps.Count > 1, ToText(ps(1).Value), Nothing)
                        first = 2
                    ElseIf procId = 12 Then
                        Dim h = CInt(Convert.ToInt64(ps(0).Value))
                        If Not mPrepared.ContainsKey(h) Then Throw New SqlError(8179, "Could not find prepared statement with handle " & h & ".")
                        stmt = mPrepared(h)(0)
                        decl = mPrepared(h)(1)
                        first = 1
                    Else
                        handleParam = ps(0)
                        decl = ToText(ps(1).Value)
                        stmt = ToText(ps(2).Value)
                        first = 3
                        Dim h = mNextHandle
                        mNextHandle += 1
                        mPrepared(h) = {stmt, decl}
                        handleParam.Value = CLng(h)
                        handleParam.Type = New SqlType With {.Name = "int"}
                        outs.Add(Tuple.Create(0, handleParam))
                        If procId = 11 Then Return
                    End If
                    If mLog Then Console.Error.WriteLine(mSpid & " " & "  SQL: " & stmt)
                    Dim slots = mEngine.ParamDecls(decl)
                    Dim frame As New Dictionary(Of String, VarSlot)
                    For Each kv In slots
                        frame(kv.Key) = kv.Value
                    Next
                    Dim pos = 0
                    For k = first To ps.Count - 1
                        Dim p = ps(k)
                        Dim key = If(String.IsNullOrEmpty(p.Name), If(pos < slots.Count, slots(pos).Key, Nothing), p.Name.ToLowerInvariant())
                        pos += 1
                        If key Is Nothing Then Continue For
                        Dim slot As VarSlot = Nothing
                        If Not frame.TryGetValue(key, slot) Then
                            slot = New VarSlot With {.Type = p.Type}
                            frame(key) = slot
                        End If
                        If Not p.IsDefault Then slot.Value = Engine.Coerce(ToStored(p.Value), If(slot.Type, p.Type))
                    Next
                    mEngine.ExecuteBatch(stmt, frame)
                    For k = first To ps.Count - 1
                        Dim p = ps(k)
                        If p.IsOutput AndAlso Not String.IsNullOrEmpty(p.Name) AndAlso frame.ContainsKey(p.Name.ToLowerInvariant()) Then
                            p.Value = frame(p.Name.ToLowerInvariant()).Value
                            outs.Add(Tuple.Create(k, p))
                        End If
                    Next
                    Return
                Case 15
                    mPrepared.Remove(CInt(Convert.ToInt64(ps(0).Value)))
                    Return
                Case 0
                ' Only the five prepare and execute system procedures are recognised by name or
                ' id, and any other numeric id fails with 2812, although SQL Server also accepts
                ' further system ids such as its cursor procedures.
                Case Else
                    Throw New SqlError(2812, "Could not find stored procedure with id " & procId & ".")
            End Select
            ' a stored procedure call
            Dim args As New List(Of Engine.ExecArg)
            For Each p In ps
                args.Add(New Engine.ExecArg With {.Name = If(String.IsNullOrEmpty(p.Name), Nothing, p.Name), .Value = ToStored(p.Value), .Type = p.Type, .IsOutput = p.IsOutput, .IsDefault = p.IsDefault})
            Next
            Dim nameToks = Lexer.Tokenize(procName)
            Dim i = 0
            Dim bare = New Translator(nameToks, Nothing).ReadObjectName(i)
            retStatus = mEngine.CallProcedure(bare, args)
            For k = 0 To ps.Count - 1
                If ps(k).IsOutput Then
                    ps(k).Value = args(k).Value
                    outs.Add(Tuple.Create(k, ps(k)))
                End If
            Next
        End Sub

        Private Sub TransMgr(msg As Byte(), status As Byte)
            CheckReset(status)
            Dim r As New TdsReader(msg)
            r.SkipAllHeaders()
            Dim req = r.U16()
            If mLog Then Console.Error.WriteLine(mSpid & " TRAN request " & req)
            Try
                Select Case req
                    Case 5 ' begin
                        mEngine.BeginTran()
                        Tran(8)
                    Case 7 ' commit
                        mEngine.CommitTran()
                        Tran(9)
                    Case 8 ' rollback
                        mEngine.RollbackTran()
                        Tran(10)
                    ' A save-transaction request is acknowledged but does nothing in this stub,
                    ' whereas SQL Server would create a savepoint.
                    Case 9 ' save
                    Case Else
                        Throw New SqlError(40000, "The SQL Server stand-in does not support transaction request " & req & ".")
                End Select
                Done(&HFD, 0, 0, 0)
            Catch ex As SqlError
                SendError(ex)
                Done(&HFD, 2, 0, 0)
            Catch ex As Exception
                SendError(New SqlError(50000, "SQL Server stand-in internal error: " & ex.Message))
                Done(&HFD, 2, 0, 0)
            End Try
            W.Flush()
        End Sub

        ' ---------------- bulk load (SqlBulkCopy) ----------------

        Private mBulkTable As String
        Private mBulkCols As List(Of String)

        ''' <summary>INSERT BULK table (column type, …) [WITH (…)]: names the target of the next bulk load message.</summary>
        Private Function BulkTarget(sql As String) As Boolean
            Dim head = sql.TrimStart()
            If Not head.StartsWith("insert bulk", StringComparison.OrdinalIgnoreCase) Then Return False
            Dim toks = Lexer.Tokenize(head)
            Dim tr = New Translator(toks, Nothing)
            Dim i = 2
            mBulkTable = tr.ReadObjectName(i)
            mBulkCols = New List(Of String)
            If toks(i).IsSym("(") Then
                Dim j = tr.Match(i)
                ' Only the column names are taken from INSERT BULK, and the listed types and any
                ' WITH options such as constraint checks or triggers are ignored; SQL Server would
                ' apply them to the load.
                For Each r In tr.SplitTop(i + 1, j)
                    If r(1) > r(0) Then mBulkCols.Add(toks(r(0)).Text)
                Next
            End If
            Return True
        End Function

        ''' <summary>A bulk load message: column metadata, rows and DONE; the rows go into the INSERT BULK target.</summary>
        Private Sub BulkLoad(msg As Byte())
            Dim n As Long = 0
            Dim failed = False
            Try
                If mBulkTable Is Nothing OrElse mEngine Is Nothing Then Throw New SqlError(4807, "The bulk load data came without an INSERT BULK statement.")
                Dim r As New TdsReader(msg)
                If r.U8() <> &H81 Then Throw New SqlError(4804, "The bulk load data has no column metadata.")
                Dim nc = r.U16()
                Dim infos As New List(Of Byte())
                For k = 0 To nc - 1
                    r.U32()
                    r.U16()
                    Dim ti = r.Take(TypeInfoLength(msg, r.Pos))
                    infos.Add(ti)
                    r.BVarchar()
                Next
                Dim def = mEngine.Cat.LoadDef(mBulkTable)
                If def Is Nothing Then Throw New SqlError(4701, "Cannot find the object """ & mBulkTable & """ because it does not exist or you do not have permissions.")
                Dim cols = If(mBulkCols.Count = nc, mBulkCols, def.Columns.Take(nc).Select(Function(c) c.Name).ToList())
                Dim rows As New List(Of Object())
                While Not r.AtEnd AndAlso msg(r.Pos) = &HD1
                    r.U8()
                    Dim row(nc - 1) As Object
                    For k = 0 To nc - 1
                        Dim vlen = ValueLength(infos(k), msg, r.Pos)
                        Dim one(infos(k).Length + vlen - 1) As Byte
                        Buffer.BlockCopy(infos(k), 0, one, 0, infos(k).Length)
                        Buffer.BlockCopy(msg, r.Pos, one, infos(k).Length, vlen)
                        r.Pos += vlen
                        Dim t As SqlType = Nothing
                        Dim c = def.Col(cols(k))
                        If c Is Nothing Then Throw New SqlError(207, "Invalid column name '" & cols(k) & "'.")
                        row(k) = Engine.Coerce(ToStored(ReadParam(New TdsReader(one), t)), c.Type)
                    Next
                    rows.Add(row)
                End While
                Dim ins = "INSERT INTO " & Translator.Q(def.Name) & " (" & String.Join(", ", cols.Select(Function(c) Translator.Q(c))) & ") VALUES (" & String.Join(", ", Enumerable.Range(0, nc).Select(Function(k) "@p" & k)) & ")"
                If mLog Then Console.Error.WriteLine(mSpid & " BULK LOAD " & rows.Count & " rows: " & ins)
                mEngine.WithSavepoint(Sub()
                                          For Each row In rows
                                              Using cmd As New Mono.Data.Sqlite.SqliteCommand(ins, mEngine.Conn)
                                                  For k = 0 To nc - 1
                                                      cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@p" & k, If(row(k), DBNull.Value)))
                                                  Next
                                                  Try
                                                      cmd.ExecuteNonQuery()
                                                  Catch ex As Mono.Data.Sqlite.SqliteException
                                                      Throw mEngine.MapError(ex, ins)
                                                  End Try
                                              End Using
                                              n += 1
                                          Next
                                      End Sub)
            Catch ex As SqlError
                SendError(ex)
                failed = True
            Catch ex As Exception
                SendError(New SqlError(50000, "SQL Server stand-in internal error: " & ex.Message))
                failed = True
            End Try
            mBulkTable = Nothing
            Done(&HFD, If(failed, 2, &H10), 0, n)
            W.Flush()
        End Sub

        ' ---------------- IResultSink ----------------

        Public Sub Result(rs As ResultSet) Implements IResultSink.Result
            ' encode into a buffer first so a value that can't convert leaves no half row
            Dim W As New TdsStream(Nothing)
            W.B(&H81)
            W.U16(rs.Columns.Count)
            For Each c In rs.Columns
                W.I32(0)
                ' Every result column is flagged nullable with unknown updatability, whatever the
                ' column actually allows, while SQL Server reports each column's real nullability.
                W.U16(&H9) ' nullable, updatable unknown
                WriteTypeInfo(W, c.Type)
                W.BVarchar(If(c.Name, ""))
            Next
            For Each row In rs.Rows
                W.B(&HD1)
                For k = 0 To rs.Columns.Count - 1
                    WriteValue(W, rs.Columns(k).Type, row(k))
                Next
            Next
            Me.W.Bytes(W.TakeBuffer())
        End Sub

        Public Sub DoneStmt(curCmd As Integer, count As Long, hasCount As Boolean) Implements IResultSink.Done
            Done(If(mRpc OrElse mEngine.InProc > 0, &HFF, &HFD), &H1 Or If(hasCount, &H10, 0), curCmd, count)
        End Sub

        Public Sub Tran(kind As Integer) Implements IResultSink.Tran
            W.B(&HE3)
            If kind = 8 Then
                mTranId = Threading.Interlocked.Increment(mNextTran)
                W.U16(1 + 1 + 8 + 1)
                W.B(8) : W.B(8) : W.I64(mTranId) : W.B(0)
            Else
                W.U16(1 + 1 + 1 + 8)
                W.B(CByte(kind)) : W.B(0) : W.B(8) : W.I64(mTranId)
                mTranId = 0
            End If
        End Sub

        Private mFailed As Boolean

        Public Sub Fail(e As SqlError) Implements IResultSink.Fail
            SendError(e)
            Done(If(mRpc OrElse mEngine.InProc > 0, &HFF, &HFD), &H1 Or &H2, 0, 0)
            mFailed = True
        End Sub

        Public Sub Info(msg As String) Implements IResultSink.Info
            Dim server = "SQLSTANDIN"
            W.B(&HAB)
            W.U16(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 4)
            W.I32(0)
            W.B(1)
            W.B(0)
            W.USVarchar(msg)
            W.BVarchar(server)
            W.BVarchar("")
            W.I32(1)
        End Sub
    End Class

End Namespace
