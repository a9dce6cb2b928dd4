' Stands in for: SQL Server's system catalog and DDL (tables with their declared T-SQL
' types, identity, defaults and constraints; procedures, functions, views and triggers kept
' and run by the stand-in; INFORMATION_SCHEMA and sys.* views as far as the program reads them).
Imports System.Text
Imports Mono.Data.Sqlite

Namespace SqlServer

    Public Class ColDef
        Public Name As String
        Public Type As SqlType
        Public Nullable As Boolean = True
        Public DefaultText As String
        Public DefaultName As String
        Public Identity As Boolean
        Public Seed As Long = 1
        Public Incr As Long = 1
        Public Computed As String
        Public NewNull As Boolean   ' added by ALTER without WITH VALUES: old rows keep NULL
        Public Tag As Object
    End Class

    Public Class ConDef
        Public Name As String
        Public Kind As String   ' PK, UQ, F, C
        Public Cols As New List(Of String)
        Public Def As String
    End Class

    Public Class TableDef
        Public Name As String
        Public Columns As New List(Of ColDef)
        Public Cons As New List(Of ConDef)
        Public Function Col(name As String) As ColDef
            Return Columns.FirstOrDefault(Function(c) c.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
        End Function
        Public ReadOnly Property IsTemp As Boolean
            Get
                Return Name.StartsWith("#")
            End Get
        End Property
    End Class

    Public Class ModuleDef
        Public Name As String
        Public Type As String         ' P, FN, TF, IF, V, TR
        Public Params As New List(Of KeyValuePair(Of String, String))  ' name -> "type[=default][ OUTPUT]" text
        Public ParamToks As New List(Of List(Of Token))
        Public Returns As String
        Public ReturnTable As String  ' TF: @name
        Public ReturnTableToks As List(Of Token)
        Public Body As List(Of Stmt)
        Public BodyToks As List(Of Token)
        Public Parent As String
        Public Events As New List(Of String)
        Public Src As String
    End Class

    Public Class Catalog
        Private ReadOnly E As Engine
        Private Shared GlobalVersion As Integer = 0
        Private mVersion As Integer = -1
        Private mTables As HashSet(Of String)
        Private mFuncs As Dictionary(Of String, String)
        Private ReadOnly mCols As New Dictionary(Of String, Dictionary(Of String, SqlType))(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mTemp As New Dictionary(Of String, TableDef)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly ModCache As New Dictionary(Of String, ModuleDef)
        Private ReadOnly mRunningTriggers As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private mTvfSeq As Integer = 0

        Public Sub New(e As Engine)
            Me.E = e
        End Sub

        Public Shared Sub Changed()
            Threading.Interlocked.Increment(GlobalVersion)
        End Sub

        Private Sub Refresh()
            Dim v = GlobalVersion
            Dim sv = CLng(E.Scalar("PRAGMA schema_version")) * 1000 + CLng(E.Scalar("PRAGMA temp.schema_version"))
            Dim key = CInt(sv Mod 1000000000) Xor (v << 20)
            If mTables IsNot Nothing AndAlso key = mVersion Then Return
            mVersion = key
            mTables = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each n In E.QueryList("SELECT name FROM sqlite_master WHERE type IN ('table','view') UNION ALL SELECT name FROM sqlite_temp_master WHERE type IN ('table','view')")
                mTables.Add(CStr(n))
            Next
            mFuncs = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If mTables.Contains("__objs") Then
                For Each r In E.QueryRows("SELECT name, type FROM __objs WHERE type IN ('FN','TF','IF')")
                    mFuncs(CStr(r(0))) = CStr(r(1))
                Next
            End If
            mCols.Clear()
        End Sub

        Public Function IsTable(name As String) As Boolean
            Refresh()
            Return mTables.Contains(name)
        End Function

        Public Function IsFunction(name As String) As Boolean
            Refresh()
            Return mFuncs.ContainsKey(name)
        End Function

        Public Function FunctionKind(name As String) As String
            Refresh()
            Dim k As String = Nothing
            mFuncs.TryGetValue(name, k)
            Return k
        End Function

        Public Function FunctionType(name As String) As SqlType
            If Not IsFunction(name) Then Return Nothing
            Dim m = LoadModule(name)
            If m Is Nothing OrElse m.Returns Is Nothing Then Return Nothing
            Return SqlType.Parse(m.Returns)
        End Function

        Public Function ColumnType(table As String, col As String) As SqlType
            Refresh()
            Dim cols As Dictionary(Of String, SqlType) = Nothing
            If Not mCols.TryGetValue(table, cols) Then
                cols = New Dictionary(Of String, SqlType)(StringComparer.OrdinalIgnoreCase)
                If mTables.Contains(table) Then
                    Dim schema = If(table.StartsWith("#") OrElse IsTempName(table), "temp", "main")
                    Dim def = If(schema = "main", LoadDef(table), Nothing)
                    If def IsNot Nothing AndAlso def.Columns.Count > 0 Then
                        For Each c In def.Columns
                            cols(c.Name) = c.Type
                        Next
                    Else
                        For Each r In E.QueryRows("SELECT name, type FROM pragma_table_info(@p0, @p1)", table, schema)
                            Dim t = SqlType.FromDecl(TryCast(r(1), String))
                            If t IsNot Nothing Then cols(CStr(r(0))) = t
                        Next
                    End If
                End If
                mCols(table) = cols
            End If
            Dim res As SqlType = Nothing
            cols.TryGetValue(col, res)
            Return res
        End Function

        Private Function IsTempName(t As String) As Boolean
            Return CLng(E.Scalar("SELECT count(*) FROM sqlite_temp_master WHERE name = @p0 COLLATE NOCASE", t)) > 0
        End Function

        ' ---------------- catalog tables and views ----------------

        Public Sub CreateCatalog()
            E.Exec("CREATE TABLE IF NOT EXISTS __objs (object_id INTEGER PRIMARY KEY AUTOINCREMENT, name ""xtext nvarchar(128)"" COLLATE NOCASE, type ""xtext char(2)"", parent ""xtext nvarchar(128)"" COLLATE NOCASE, def ""xtext nvarchar(-1)"", created ""xtext datetime"")")
            E.Exec("CREATE TABLE IF NOT EXISTS __cols (tbl ""xtext nvarchar(128)"" COLLATE NOCASE, col ""xtext nvarchar(128)"" COLLATE NOCASE, ord ""xint int"", type ""xtext nvarchar(128)"", base ""xtext nvarchar(128)"", maxlen ""xint int"", prec ""xint tinyint"", scale ""xint int"", nullable ""xint int"", dflt ""xtext nvarchar(4000)"", dflt_name ""xtext nvarchar(128)"", ident ""xint int"", seed ""xint bigint"", incr ""xint bigint"", computed ""xtext nvarchar(4000)"")")
            E.Exec("CREATE TABLE IF NOT EXISTS __chglog (tbl TEXT, op TEXT, rid INTEGER)")
            E.Exec("INSERT INTO sqlite_sequence(name, seq) SELECT '__objs', 1000 WHERE NOT EXISTS (SELECT 1 FROM sqlite_sequence WHERE name='__objs')")
        End Sub

        Public Sub EnsureViews()
            If CLng(E.Scalar("SELECT count(*) FROM sqlite_master WHERE name='__objs'")) = 0 Then CreateCatalog()
            If CLng(E.Scalar("SELECT count(*) FROM sqlite_master WHERE name='__sys_sysdatabases'")) > 0 Then Return
            ' Only this database (dbid 5) and master appear in sysdatabases and sys.databases
            ' here, unlike SQL Server, which lists every database on the server with its own id.
            Dim db = Translator.Lit(E.DbName)
            ' These views give fixed values where SQL Server reports real ones: every object is in
            ' schema 1 (dbo) with principal_id 1, modify_date always equals create_date,
            ' is_ms_shipped and is_disabled are always 0, sys.servers is empty, every plain SQLite
            ' index has type 2 and index_id 2, decimal and numeric columns report max_length 9
            ' whatever their precision, and DATETIME_PRECISION is 3 for smalldatetime and date
            ' too, where SQL Server gives 0.
            Dim views As String() = {
                "CREATE VIEW __sys_objects AS SELECT name, object_id, 1 AS principal_id, 1 AS schema_id, ifnull((SELECT p.object_id FROM __objs p WHERE p.name = o.parent AND p.type IN ('U','V')), 0) AS parent_object_id, CAST(type AS ""xtext char(2)"") AS type, CAST(CASE type WHEN 'U' THEN 'USER_TABLE' WHEN 'V' THEN 'VIEW' WHEN 'P' THEN 'SQL_STORED_PROCEDURE' WHEN 'FN' THEN 'SQL_SCALAR_FUNCTION' WHEN 'TF' THEN 'SQL_TABLE_VALUED_FUNCTION' WHEN 'IF' THEN 'SQL_INLINE_TABLE_VALUED_FUNCTION' WHEN 'TR' THEN 'SQL_TRIGGER' WHEN 'PK' THEN 'PRIMARY_KEY_CONSTRAINT' WHEN 'UQ' THEN 'UNIQUE_CONSTRAINT' WHEN 'F' THEN 'FOREIGN_KEY_CONSTRAINT' WHEN 'D' THEN 'DEFAULT_CONSTRAINT' WHEN 'C' THEN 'CHECK_CONSTRAINT' ELSE type END AS ""xtext nvarchar(60)"") AS type_desc, created AS create_date, created AS modify_date, 0 AS is_ms_shipped FROM __objs o",
                "CREATE VIEW __sys_tables AS SELECT * FROM __sys_objects WHERE type = 'U'",
                "CREATE VIEW __sys_views AS SELECT * FROM __sys_objects WHERE type = 'V'",
                "CREATE VIEW __sys_procedures AS SELECT * FROM __sys_objects WHERE type = 'P'",
                "CREATE VIEW __sys_triggers AS SELECT name, object_id, parent_object_id, type, type_desc, create_date, modify_date, 0 AS is_disabled FROM __sys_objects WHERE type = 'TR'",
                "CREATE VIEW __sys_foreign_keys AS SELECT * FROM __sys_objects WHERE type = 'F'",
                "CREATE VIEW __sys_key_constraints AS SELECT * FROM __sys_objects WHERE type IN ('PK','UQ')",
                "CREATE VIEW __sys_check_constraints AS SELECT * FROM __sys_objects WHERE type = 'C'",
                "CREATE VIEW __sys_schemas AS SELECT 'dbo' AS name, 1 AS schema_id, 1 AS principal_id",
                "CREATE VIEW __sys_columns AS SELECT o.object_id, c.col AS name, c.ord AS column_id, CAST(CASE WHEN c.maxlen = -1 THEN -1 WHEN c.base IN ('nvarchar','nchar') THEN c.maxlen * 2 WHEN c.maxlen > 0 THEN c.maxlen WHEN c.base IN ('int','real','smalldatetime','smallmoney') THEN 4 WHEN c.base IN ('bigint','float','datetime','money') THEN 8 WHEN c.base = 'smallint' THEN 2 WHEN c.base IN ('tinyint','bit') THEN 1 WHEN c.base = 'uniqueidentifier' THEN 16 WHEN c.base IN ('decimal','numeric') THEN 9 ELSE 0 END AS ""xint smallint"") AS max_length, c.prec AS precision, c.scale AS scale, CAST(c.nullable AS ""xint bit"") AS is_nullable, CAST(c.ident AS ""xint bit"") AS is_identity, CAST(c.computed IS NOT NULL AS ""xint bit"") AS is_computed, ifnull((SELECT d.object_id FROM __objs d WHERE d.type = 'D' AND d.name = c.dflt_name AND d.parent = c.tbl), 0) AS default_object_id, c.base AS type_name FROM __cols c JOIN __objs o ON o.name = c.tbl AND o.type = 'U'",
                "CREATE VIEW __sys_all_columns AS SELECT * FROM __sys_columns",
                "CREATE VIEW __sys_identity_columns AS SELECT * FROM __sys_columns WHERE is_identity = 1",
                "CREATE VIEW __sys_default_constraints AS SELECT d.name, d.object_id, 1 AS schema_id, p.object_id AS parent_object_id, CAST((SELECT c.ord FROM __cols c WHERE c.tbl = d.parent AND c.col = d.def) AS ""xint int"") AS parent_column_id, CAST('(' || (SELECT c.dflt FROM __cols c WHERE c.tbl = d.parent AND c.col = d.def) || ')' AS ""xtext nvarchar(-1)"") AS definition, CAST('D' AS ""xtext char(2)"") AS type, CAST('DEFAULT_CONSTRAINT' AS ""xtext nvarchar(60)"") AS type_desc FROM __objs d JOIN __objs p ON p.name = d.parent AND p.type = 'U' WHERE d.type = 'D'",
                "CREATE VIEW __sys_indexes AS SELECT m.name AS name, o.object_id AS object_id, CAST(2 AS ""xint tinyint"") AS type, CAST(0 AS ""xint bit"") AS is_primary_key, CAST(m.sql LIKE 'CREATE UNIQUE%' AS ""xint bit"") AS is_unique, 2 AS index_id FROM sqlite_master m JOIN __objs o ON o.name = m.tbl_name AND o.type = 'U' WHERE m.type = 'index' AND m.sql IS NOT NULL UNION ALL SELECT k.name, p.object_id, 1, CAST(k.type = 'PK' AS ""xint bit""), 1, 1 FROM __objs k JOIN __objs p ON p.name = k.parent AND p.type = 'U' WHERE k.type IN ('PK','UQ')",
                "CREATE VIEW __sys_stats AS SELECT name, object_id, index_id AS stats_id FROM __sys_indexes",
                "CREATE VIEW __sys_servers AS SELECT CAST(NULL AS ""xtext nvarchar(128)"") AS name, 0 AS server_id WHERE 0",
                "CREATE VIEW __sys_sysobjects AS SELECT name, object_id AS id, CAST(type AS ""xtext char(2)"") AS xtype, CAST(type AS ""xtext char(2)"") AS type, parent_object_id AS parent_obj, create_date AS crdate, 1 AS uid FROM __sys_objects",
                "CREATE VIEW __sys_syscolumns AS SELECT name, object_id AS id, column_id AS colid, max_length AS length, is_nullable AS isnullable FROM __sys_columns",
                "CREATE VIEW __sys_sysdatabases AS SELECT CAST(" & db & " AS ""xtext nvarchar(128)"") AS name, 5 AS dbid UNION ALL SELECT 'master', 1",
                "CREATE VIEW __sys_databases AS SELECT name, dbid AS database_id FROM __sys_sysdatabases",
                "CREATE VIEW __is_tables AS SELECT CAST(" & db & " AS ""xtext nvarchar(128)"") AS TABLE_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS TABLE_SCHEMA, name AS TABLE_NAME, CAST(CASE type WHEN 'V' THEN 'VIEW' ELSE 'BASE TABLE' END AS ""xtext varchar(10)"") AS TABLE_TYPE FROM __objs WHERE type IN ('U','V')",
                "CREATE VIEW __is_views AS SELECT CAST(" & db & " AS ""xtext nvarchar(128)"") AS TABLE_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS TABLE_SCHEMA, name AS TABLE_NAME, def AS VIEW_DEFINITION FROM __objs WHERE type = 'V'",
                "CREATE VIEW __is_routines AS SELECT CAST(" & db & " AS ""xtext nvarchar(128)"") AS SPECIFIC_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS SPECIFIC_SCHEMA, name AS SPECIFIC_NAME, CAST(" & db & " AS ""xtext nvarchar(128)"") AS ROUTINE_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS ROUTINE_SCHEMA, name AS ROUTINE_NAME, CAST(CASE type WHEN 'P' THEN 'PROCEDURE' ELSE 'FUNCTION' END AS ""xtext nvarchar(20)"") AS ROUTINE_TYPE, def AS ROUTINE_DEFINITION, created AS CREATED, created AS LAST_ALTERED FROM __objs WHERE type IN ('P','FN','TF','IF')",
                "CREATE VIEW __is_columns AS SELECT CAST(" & db & " AS ""xtext nvarchar(128)"") AS TABLE_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS TABLE_SCHEMA, tbl AS TABLE_NAME, col AS COLUMN_NAME, ord AS ORDINAL_POSITION, CAST(CASE WHEN dflt IS NULL THEN NULL ELSE '(' || dflt || ')' END AS ""xtext nvarchar(4000)"") AS COLUMN_DEFAULT, CAST(CASE nullable WHEN 1 THEN 'YES' ELSE 'NO' END AS ""xtext varchar(3)"") AS IS_NULLABLE, base AS DATA_TYPE, CAST(CASE WHEN base IN ('char','varchar','nchar','nvarchar','binary','varbinary') THEN maxlen WHEN base IN ('text','ntext','image','xml') THEN -1 END AS ""xint int"") AS CHARACTER_MAXIMUM_LENGTH, CAST(CASE WHEN base IN ('char','varchar','nchar','nvarchar') THEN (CASE WHEN maxlen = -1 THEN -1 WHEN base LIKE 'n%' THEN maxlen * 2 ELSE maxlen END) END AS ""xint int"") AS CHARACTER_OCTET_LENGTH, CAST(CASE base WHEN 'int' THEN 10 WHEN 'bigint' THEN 19 WHEN 'smallint' THEN 5 WHEN 'tinyint' THEN 3 WHEN 'float' THEN 53 WHEN 'real' THEN 24 WHEN 'money' THEN 19 WHEN 'smallmoney' THEN 10 WHEN 'decimal' THEN prec WHEN 'numeric' THEN prec END AS ""xint tinyint"") AS NUMERIC_PRECISION, CAST(CASE WHEN base IN ('int','bigint','smallint','tinyint') THEN 0 WHEN base IN ('money','smallmoney') THEN 4 WHEN base IN ('decimal','numeric') THEN scale END AS ""xint int"") AS NUMERIC_SCALE, CAST(CASE WHEN base IN ('datetime','smalldatetime','date') THEN 3 END AS ""xint smallint"") AS DATETIME_PRECISION FROM __cols WHERE tbl NOT LIKE '#%'",
                "CREATE VIEW __is_table_constraints AS SELECT CAST(" & db & " AS ""xtext nvarchar(128)"") AS CONSTRAINT_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS CONSTRAINT_SCHEMA, name AS CONSTRAINT_NAME, CAST(" & db & " AS ""xtext nvarchar(128)"") AS TABLE_CATALOG, CAST('dbo' AS ""xtext nvarchar(128)"") AS TABLE_SCHEMA, parent AS TABLE_NAME, CAST(CASE type WHEN 'PK' THEN 'PRIMARY KEY' WHEN 'UQ' THEN 'UNIQUE' WHEN 'F' THEN 'FOREIGN KEY' WHEN 'C' THEN 'CHECK' END AS ""xtext varchar(11)"") AS CONSTRAINT_TYPE FROM __objs WHERE type IN ('PK','UQ','F','C')"
            }
            For Each v In views
                E.Exec(v)
            Next
            Changed()
        End Sub

        ' ---------------- table definitions ----------------

        Public Function LoadDef(name As String) As TableDef
            If name.StartsWith("#") Then
                Dim td As TableDef = Nothing
                mTemp.TryGetValue(name, td)
                Return td
            End If
            Dim rows = E.QueryRows("SELECT col, type, nullable, dflt, dflt_name, ident, seed, incr, computed, tbl FROM __cols WHERE tbl = @p0 ORDER BY ord", name)
            If rows.Count = 0 Then Return Nothing
            Dim def As New TableDef With {.Name = CStr(rows(0)(9))}
            For Each r In rows
                def.Columns.Add(New ColDef With {.Name = CStr(r(0)), .Type = SqlType.Parse(CStr(r(1))), .Nullable = Convert.ToInt64(r(2)) <> 0,
                                .DefaultText = TryCast(r(3), String), .DefaultName = TryCast(r(4), String), .Identity = Convert.ToInt64(r(5)) <> 0,
                                .Seed = Convert.ToInt64(If(TFuncs.IsNull(r(6)), 1L, r(6))), .Incr = Convert.ToInt64(If(TFuncs.IsNull(r(7)), 1L, r(7))), .Computed = TryCast(r(8), String)})
            Next
            For Each r In E.QueryRows("SELECT name, type, def FROM __objs WHERE parent = @p0 AND type IN ('PK','UQ','F','C') ORDER BY object_id", def.Name)
                Dim c As New ConDef With {.Name = CStr(r(0)), .Kind = CStr(r(1)).Trim(), .Def = TryCast(r(2), String)}
                If c.Kind = "PK" OrElse c.Kind = "UQ" Then c.Cols = c.Def.Split(","c).ToList()
                def.Cons.Add(c)
            Next
            Return def
        End Function

        Public Function HasIdentity(table As String) As Boolean
            Dim d = LoadDef(table)
            Return d IsNot Nothing AndAlso d.Columns.Any(Function(c) c.Identity)
        End Function

        Private Function SqliteDdl(def As TableDef, sqlName As String) As String
            Dim ident = def.Columns.FirstOrDefault(Function(c) c.Identity)
            Dim pk = def.Cons.FirstOrDefault(Function(c) c.Kind = "PK")
            Dim parts As New List(Of String)
            For Each c In def.Columns
                Dim sb As New StringBuilder(Translator.Q(c.Name))
                If c Is ident Then
                    ' The identity column becomes SQLite's AUTOINCREMENT key, which always counts
                    ' up by one, so the increment of IDENTITY(seed, increment) is only recorded in
                    ' __cols and never applied, unlike SQL Server. It also makes the identity
                    ' column the SQLite primary key, so a PRIMARY KEY declared on other columns is
                    ' built as a UNIQUE constraint instead.
                    sb.Append(" INTEGER PRIMARY KEY AUTOINCREMENT")
                    parts.Add(sb.ToString())
                    Continue For
                End If
                sb.Append(" " & Translator.Q(c.Type.SqliteDecl()))
                If c.Computed IsNot Nothing Then
                    sb.Append(" GENERATED ALWAYS AS (" & TranslateDefault(c.Computed) & ") VIRTUAL")
                    parts.Add(sb.ToString())
                    Continue For
                End If
                ' Every string column is made case-insensitive, whatever collation the T-SQL
                ' declared (a column's COLLATE clause is skipped while parsing), unlike SQL
                ' Server, where each column keeps its own collation.
                If c.Type.IsString Then sb.Append(" COLLATE NOCASE")
                If Not c.Nullable Then sb.Append(" NOT NULL")
                If c.DefaultText IsNot Nothing Then sb.Append(" DEFAULT (" & DefaultSql(c) & ")")
                parts.Add(sb.ToString())
            Next
            ' Only PRIMARY KEY and UNIQUE reach the SQLite table; FOREIGN KEY and CHECK
            ' constraints are kept in __objs for the catalog views but never enforced, unlike SQL
            ' Server, which rejects rows that break them and refuses to drop a table another table
            ' references.
            For Each k In def.Cons
                If k.Kind = "PK" OrElse k.Kind = "UQ" Then
                    If ident IsNot Nothing AndAlso k.Cols.Count = 1 AndAlso k.Cols(0).Equals(ident.Name, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim kw = If(k.Kind = "PK" AndAlso ident Is Nothing, "PRIMARY KEY", "UNIQUE")
                    parts.Add(kw & " (" & String.Join(", ", k.Cols.Select(Function(x) Translator.Q(x))) & ")")
                End If
            Next
            Return "CREATE TABLE " & sqlName & " (" & String.Join(", ", parts) & ")"
        End Function

        ''' <summary>A column's default as SQLite SQL; a number given to a date/time column is days after 1900-01-01.</summary>
        Private Function DefaultSql(c As ColDef) As String
            Dim n As Double
            If c.Type.Kind = "d" AndAlso TryNumber(StripParens(c.DefaultText), n) Then Return Translator.Lit(FormatDate(New DateTime(1900, 1, 1).AddDays(n)))
            Return TranslateDefault(c.DefaultText)
        End Function

        Private Function TranslateDefault(text As String) As String
            Dim toks = Lexer.Tokenize(text)
            Dim tr = New Translator(toks, Nothing)
            Return tr.Expr(0, toks.Count - 1)
        End Function

        Private Function SchemaPrefix(def As TableDef) As String
            Return If(def.IsTemp, "temp.", "")
        End Function

        ''' <summary>Creates the SQLite table for a definition and records it in the catalog.</summary>
        Public Sub CreateFromDef(def As TableDef)
            If E.QueryList("SELECT 1 FROM sqlite_master WHERE name = @p0 COLLATE NOCASE UNION ALL SELECT 1 FROM sqlite_temp_master WHERE name = @p0 COLLATE NOCASE", def.Name).Count > 0 AndAlso Not def.IsTemp OrElse def.IsTemp AndAlso E.QueryList("SELECT 1 FROM sqlite_temp_master WHERE name = @p0 COLLATE NOCASE", def.Name).Count > 0 Then
                Throw New SqlError(2714, "There is already an object named '" & def.Name & "' in the database.")
            End If
            Dim sqlName = If(def.IsTemp, "temp.", "") & Translator.Q(def.Name)
            E.Exec(SqliteDdl(def, sqlName).Replace("CREATE TABLE temp.", "CREATE TEMP TABLE "))
            Dim ident = def.Columns.FirstOrDefault(Function(c) c.Identity)
            If ident IsNot Nothing AndAlso ident.Seed <> 1 Then
                E.Exec("INSERT INTO " & If(def.IsTemp, "temp.", "") & "sqlite_sequence(name, seq) VALUES (" & Translator.Lit(def.Name) & ", " & (ident.Seed - 1) & ")")
            End If
            SaveDef(def, True)
            AddDateTriggers(def)
            Changed()
        End Sub

        Private Sub AddDateTriggers(def As TableDef)
            If def.IsTemp Then Return
            For Each c In def.Columns
                If c.Type.Kind <> "d" OrElse c.Computed IsNot Nothing OrElse c.Type.Name = "time" Then Continue For
                Dim q = Translator.Q(c.Name)
                Dim t = Translator.Q(def.Name)
                Dim fix = "BEGIN UPDATE " & t & " SET " & q & " = tsql_dtnorm(NEW." & q & ") WHERE rowid = NEW.rowid; END"
                E.Exec("CREATE TRIGGER " & Translator.Q("__dt_" & def.Name & "_" & c.Name & "_i") & " AFTER INSERT ON " & t & " WHEN NEW." & q & " IS NOT tsql_dtnorm(NEW." & q & ") " & fix)
                E.Exec("CREATE TRIGGER " & Translator.Q("__dt_" & def.Name & "_" & c.Name & "_u") & " AFTER UPDATE OF " & q & " ON " & t & " WHEN NEW." & q & " IS NOT tsql_dtnorm(NEW." & q & ") " & fix)
                ' rows that got the column's default (e.g. 0) when it was added hold the date it stands for
                E.Exec("UPDATE " & t & " SET " & q & " = tsql_dtnorm(" & q & ") WHERE " & q & " IS NOT tsql_dtnorm(" & q & ")")
            Next
        End Sub

        Private Sub SaveDef(def As TableDef, isNew As Boolean)
            If def.IsTemp Then
                mTemp(def.Name) = def
                Return
            End If
            Dim now = FormatDate(DateTime.Now)
            If isNew Then
                E.Exec("DELETE FROM __objs WHERE name = " & Translator.Lit(def.Name) & " AND type = 'U'")
                E.QueryList("INSERT INTO __objs(name, type, parent, def, created) VALUES (@p0, 'U', NULL, NULL, @p1) RETURNING object_id", def.Name, now)
            End If
            E.QueryList("DELETE FROM __cols WHERE tbl = @p0 RETURNING 1", def.Name)
            E.QueryList("DELETE FROM __objs WHERE parent = @p0 AND type IN ('PK','UQ','F','C','D') RETURNING 1", def.Name)
            Dim ord = 0
            For Each c In def.Columns
                ord += 1
                E.QueryList("INSERT INTO __cols(tbl, col, ord, type, base, maxlen, prec, scale, nullable, dflt, dflt_name, ident, seed, incr, computed) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14) RETURNING 1",
                            def.Name, c.Name, ord, c.Type.ToString(), c.Type.Name, c.Type.Length, If(c.Type.Kind = "n", c.Type.Precision, If(c.Type.Kind = "i", 10, 0)), c.Type.Scale, If(c.Nullable, 1, 0),
                            If(c.DefaultText, CObj(DBNull.Value)), If(c.DefaultName, CObj(DBNull.Value)), If(c.Identity, 1, 0), c.Seed, c.Incr, If(c.Computed, CObj(DBNull.Value)))
                If c.DefaultText IsNot Nothing Then
                    If c.DefaultName Is Nothing Then c.DefaultName = "DF__" & Left(def.Name, 9) & "__" & Left(c.Name, 9) & "__" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpperInvariant() : E.QueryList("UPDATE __cols SET dflt_name = @p0 WHERE tbl = @p1 AND col = @p2 RETURNING 1", c.DefaultName, def.Name, c.Name)
                    E.QueryList("INSERT INTO __objs(name, type, parent, def, created) VALUES (@p0, 'D', @p1, @p2, @p3) RETURNING 1", c.DefaultName, def.Name, c.Name, now)
                End If
            Next
            For Each k In def.Cons
                Dim d = If(k.Kind = "PK" OrElse k.Kind = "UQ", String.Join(",", k.Cols), k.Def)
                E.QueryList("INSERT INTO __objs(name, type, parent, def, created) VALUES (@p0, @p1, @p2, @p3, @p4) RETURNING 1", k.Name, k.Kind, def.Name, If(d, CObj(DBNull.Value)), now)
            Next
        End Sub

        Private Shared Function Left(s As String, n As Integer) As String
            Return If(s.Length > n, s.Substring(0, n), s)
        End Function

        ''' <summary>Rebuilds the SQLite table from a changed definition, keeping rows, indexes and triggers.</summary>
        Private Sub Rebuild(old As TableDef, def As TableDef)
            Dim t = SchemaPrefix(def) & Translator.Q(def.Name)
            Dim master = If(def.IsTemp, "sqlite_temp_master", "sqlite_master")
            Dim idx = E.QueryList("SELECT sql FROM " & master & " WHERE type='index' AND tbl_name = @p0 COLLATE NOCASE AND sql IS NOT NULL", def.Name).Select(Function(x) CStr(x)).ToList()
            Dim seq = E.Scalar("SELECT seq FROM " & If(def.IsTemp, "temp.", "") & "sqlite_sequence WHERE name = @p0 COLLATE NOCASE", def.Name)
            Dim tmpName = "__new_" & def.Name
            E.Exec("PRAGMA legacy_alter_table=ON")
            Try
                E.Exec(SqliteDdl(def, SchemaPrefix(def) & Translator.Q(tmpName)).Replace("CREATE TABLE temp.", "CREATE TEMP TABLE "))
                Dim common = def.Columns.Where(Function(c) c.Computed Is Nothing AndAlso old.Col(c.Name) IsNot Nothing AndAlso old.Col(c.Name).Computed Is Nothing).Select(Function(c) c.Name).ToList()
                Dim added = def.Columns.Where(Function(c) c.Computed Is Nothing AndAlso old.Col(c.Name) Is Nothing AndAlso c.NewNull).Select(Function(c) c.Name).ToList()
                Dim cols = common.Concat(added).Select(Function(c) Translator.Q(c)).ToList()
                Dim vals = common.Select(Function(c) Translator.Q(c)).Concat(added.Select(Function(c) "NULL")).ToList()
                If cols.Count > 0 Then
                    E.Exec("INSERT INTO " & SchemaPrefix(def) & Translator.Q(tmpName) & " (" & String.Join(", ", cols) & ") SELECT " & String.Join(", ", vals) & " FROM " & t)
                End If
                E.Exec("DROP TABLE " & t)
                E.Exec("ALTER TABLE " & SchemaPrefix(def) & Translator.Q(tmpName) & " RENAME TO " & Translator.Q(def.Name))
                If seq IsNot DBNull.Value Then E.QueryList("UPDATE " & If(def.IsTemp, "temp.", "") & "sqlite_sequence SET seq = max(seq, @p0) WHERE name = @p1 COLLATE NOCASE RETURNING 1", seq, def.Name)
            Finally
                E.Exec("PRAGMA legacy_alter_table=OFF")
            End Try
            For Each s In idx
                ' An index that no longer fits the rebuilt table, such as one on a dropped column,
                ' is left out without any error, unlike SQL Server, which refuses to drop or alter
                ' a column that an index uses.
                Try
                    E.Exec(s)
                Catch
                End Try
            Next
            SaveDef(def, False)
            AddDateTriggers(def)
            For Each trg In E.QueryRows("SELECT name, def FROM __objs WHERE type = 'TR' AND parent = @p0", def.Name)
                Dim m = LoadModule(CStr(trg(0)))
                If m IsNot Nothing Then AddLogTriggers(m)
            Next
            Changed()
        End Sub

        ' ---------------- DDL parsing ----------------

        Public Sub CreateTable(toks As List(Of Token), st As Stmt)
            Dim def = ParseCreateTable(toks)
            CreateFromDef(def)
        End Sub

        Private Function ParseCreateTable(t As List(Of Token)) As TableDef
            Dim tr = New Translator(t, Nothing)
            Dim i = 2
            Dim def As New TableDef With {.Name = tr.ReadObjectName(i)}
            If Not t(i).IsSym("(") Then Throw New SqlError(102, "Incorrect syntax near '" & t(i).Text & "'.")
            Dim j = tr.Match(i)
            For Each r In tr.SplitTop(i + 1, j)
                If r(1) > r(0) Then ParseTableItem(t, tr, r(0), r(1), def)
            Next
            Return def
        End Function

        Private Function TokText(t As List(Of Token), a As Integer, b As Integer) As String
            Dim sb As New StringBuilder()
            For k = a To b - 1
                If sb.Length > 0 AndAlso Not (t(k).IsSym(")") OrElse t(k).IsSym(",") OrElse t(k - 1).IsSym("(") OrElse t(k).IsSym("(") AndAlso t(k - 1).Kind = TT.Word) Then sb.Append(" ")
                sb.Append(t(k).ToString())
            Next
            Return sb.ToString()
        End Function

        Private Function ColList(t As List(Of Token), tr As Translator, ByRef i As Integer) As List(Of String)
            Dim res As New List(Of String)
            If Not t(i).IsSym("(") Then Return res
            Dim j = tr.Match(i)
            For Each r In tr.SplitTop(i + 1, j)
                If r(1) > r(0) Then res.Add(t(r(0)).Text)
            Next
            i = j + 1
            Return res
        End Function

        Private Sub SkipOptions(t As List(Of Token), tr As Translator, ByRef i As Integer, b As Integer)
            While i < b
                If t(i).IsWord("CLUSTERED") OrElse t(i).IsWord("NONCLUSTERED") OrElse t(i).IsWord("ASC") OrElse t(i).IsWord("DESC") Then
                    i += 1
                ElseIf t(i).IsWord("WITH") AndAlso t(i + 1).IsSym("(") Then
                    i = tr.Match(i + 1) + 1
                ElseIf t(i).IsWord("WITH") AndAlso (t(i + 1).IsWord("FILLFACTOR")) Then
                    i += 4
                ElseIf t(i).IsWord("ON") AndAlso (t(i + 1).IsName) AndAlso Not t(i + 1).IsWord("DELETE") AndAlso Not t(i + 1).IsWord("UPDATE") Then
                    i += 2
                    If i < b AndAlso t(i).IsSym("(") Then i = tr.Match(i) + 1
                Else
                    Exit While
                End If
            End While
        End Sub

        Private Sub ParseTableItem(t As List(Of Token), tr As Translator, a As Integer, b As Integer, def As TableDef)
            Dim i = a
            Dim conName As String = Nothing
            If t(i).IsWord("CONSTRAINT") Then conName = t(i + 1).Text : i += 2
            If t(i).IsWord("PRIMARY") OrElse t(i).IsWord("UNIQUE") Then
                Dim k As New ConDef With {.Name = conName, .Kind = If(t(i).IsWord("PRIMARY"), "PK", "UQ")}
                i += If(k.Kind = "PK", 2, 1)
                SkipOptions(t, tr, i, b)
                k.Cols = ColList(t, tr, i)
                If k.Name Is Nothing Then k.Name = If(k.Kind = "PK", "PK__", "UQ__") & Left(def.Name, 8) & "__" & Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant()
                ' Any earlier primary key is removed before this one is added, so a second
                ' table-level PRIMARY KEY, in CREATE TABLE or in ALTER TABLE ADD, replaces the
                ' first in this stub and the duplicate-key check in AlterTable never sees two,
                ' unlike SQL Server, which raises an error.
                def.Cons.RemoveAll(Function(x) x.Kind = "PK" AndAlso k.Kind = "PK")
                def.Cons.Add(k)
                Return
            End If
            If t(i).IsWord("FOREIGN") OrElse t(i).IsWord("CHECK") Then
                Dim k As New ConDef With {.Name = If(conName, If(t(i).IsWord("FOREIGN"), "FK__", "CK__") & Left(def.Name, 8) & "__" & Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant()), .Kind = If(t(i).IsWord("FOREIGN"), "F", "C"), .Def = TokText(t, i, b)}
                def.Cons.Add(k)
                Return
            End If
            ' column definition
            Dim c As New ColDef With {.Name = t(i).Text}
            i += 1
            If t(i).IsWord("AS") Then
                c.Computed = TokText(t, i + 1, b)
                If c.Computed.EndsWith(" PERSISTED", StringComparison.OrdinalIgnoreCase) Then c.Computed = c.Computed.Substring(0, c.Computed.Length - 10)
                Dim ty = New Translator(t, E).InferType(i + 1, b)
                c.Type = If(ty, New SqlType With {.Name = "sql_variant"})
                def.Columns.Add(c)
                Return
            End If
            Dim ts = i
            i += 1
            While i < b AndAlso t(i).IsSym(".")
                i += 2
            End While
            If i < b AndAlso t(i).IsSym("(") Then i = tr.Match(i) + 1
            c.Type = SqlType.Parse(TokText(t, ts, i).Replace(" ", ""))
            If c.Type.Name = "double" AndAlso i < b AndAlso t(i).IsWord("PRECISION") Then c.Type = New SqlType With {.Name = "float"} : i += 1
            While i < b
                Dim w = t(i)
                If w.IsWord("IDENTITY") Then
                    c.Identity = True
                    c.Nullable = False
                    i += 1
                    If i < b AndAlso t(i).IsSym("(") Then
                        Dim j = tr.Match(i)
                        Dim ar = tr.SplitTop(i + 1, j)
                        If ar.Count >= 1 AndAlso ar(0)(1) > ar(0)(0) Then c.Seed = CLng(Val(TokText(t, ar(0)(0), ar(0)(1)).Replace(" ", "")))
                        If ar.Count >= 2 Then c.Incr = CLng(Val(TokText(t, ar(1)(0), ar(1)(1)).Replace(" ", "")))
                        i = j + 1
                    End If
                ElseIf w.IsWord("NOT") AndAlso t(i + 1).IsWord("NULL") Then
                    c.Nullable = False : i += 2
                ElseIf w.IsWord("NULL") Then
                    c.Nullable = True : i += 1
                ElseIf w.IsWord("CONSTRAINT") Then
                    conName = t(i + 1).Text : i += 2
                ElseIf w.IsWord("DEFAULT") Then
                    i += 1
                    Dim s = i
                    If t(i).IsSym("(") Then
                        i = tr.Match(i) + 1
                    Else
                        If t(i).IsSym("-") Then i += 1
                        i += 1
                        If i < b AndAlso t(i).IsSym("(") Then i = tr.Match(i) + 1
                    End If
                    c.DefaultText = StripParens(TokText(t, s, i))
                    c.DefaultName = conName
                    conName = Nothing
                ElseIf w.IsWord("PRIMARY") Then
                    i += 2
                    SkipOptions(t, tr, i, b)
                    Dim pkCols = New List(Of String) From {c.Name}
                    If i < b AndAlso t(i).IsSym("(") Then pkCols = ColList(t, tr, i) : SkipOptions(t, tr, i, b)
                    def.Cons.Add(New ConDef With {.Name = If(conName, "PK__" & Left(def.Name, 8) & "__" & Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant()), .Kind = "PK", .Cols = pkCols})
                    c.Nullable = False
                    conName = Nothing
                ElseIf w.IsWord("UNIQUE") Then
                    i += 1
                    SkipOptions(t, tr, i, b)
                    def.Cons.Add(New ConDef With {.Name = If(conName, "UQ__" & Left(def.Name, 8) & "__" & Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant()), .Kind = "UQ", .Cols = New List(Of String) From {c.Name}})
                    conName = Nothing
                ElseIf w.IsWord("REFERENCES") OrElse w.IsWord("FOREIGN") OrElse w.IsWord("CHECK") Then
                    ' A column-level CHECK also gets a generated name starting with FK__ here,
                    ' unlike SQL Server, which names check constraints CK__.
                    def.Cons.Add(New ConDef With {.Name = If(conName, "FK__" & Left(def.Name, 8) & "__" & Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant()), .Kind = If(w.IsWord("CHECK"), "C", "F"), .Def = TokText(t, i, b)})
                    Exit While
                ElseIf w.IsWord("COLLATE") Then
                    ' The collation name is skipped and has no effect, since string columns are
                    ' always built case-insensitive.
                    i += 2
                ElseIf w.IsWord("ROWGUIDCOL") OrElse w.IsWord("SPARSE") OrElse w.IsWord("FILESTREAM") OrElse w.IsWord("CLUSTERED") OrElse w.IsWord("NONCLUSTERED") Then
                    i += 1
                ElseIf w.IsWord("WITH") AndAlso t(i + 1).IsWord("VALUES") Then
                    c.NewNull = False : i += 2
                    c.Tag = True
                Else
                    Throw New SqlError(102, "Incorrect syntax near '" & w.Text & "' in the definition of column '" & c.Name & "'.")
                End If
            End While
            def.Columns.Add(c)
        End Sub

        Private Shared Function StripParens(s As String) As String
            s = s.Trim()
            While s.StartsWith("(") AndAlso s.EndsWith(")") AndAlso Balanced(s.Substring(1, s.Length - 2))
                s = s.Substring(1, s.Length - 2).Trim()
            End While
            Return s
        End Function

        Private Shared Function Balanced(s As String) As Boolean
            Dim d = 0
            Dim inStr = False
            For Each ch In s
                If ch = "'"c Then inStr = Not inStr
                If inStr Then Continue For
                If ch = "("c Then d += 1
                If ch = ")"c Then d -= 1
                If d < 0 Then Return False
            Next
            Return d = 0
        End Function

        ' ---------------- DDL statements ----------------

        Public Sub ExecDdl(st As Stmt)
            Dim t = st.Toks
            If t(t.Count - 1).Kind <> TT.EOF Then
                t = New List(Of Token)(t)
                t.Add(New Token(TT.EOF, "", 0))
            End If
            Dim tr = New Translator(t, Nothing)
            Select Case t(0).Up
                Case "CREATE"
                    Dim i = 1
                    If t(i).IsWord("TABLE") Then
                        CreateTable(t, st)
                        Return
                    End If
                    Dim uniq = False
                    While t(i).IsWord("UNIQUE") OrElse t(i).IsWord("CLUSTERED") OrElse t(i).IsWord("NONCLUSTERED")
                        If t(i).IsWord("UNIQUE") Then uniq = True
                        i += 1
                    End While
                    If t(i).IsWord("INDEX") Then
                        Dim idxName = t(i + 1).Text
                        i += 3
                        Dim tbl = tr.ReadObjectName(i)
                        Dim j = tr.Match(i)
                        Dim cols = tr.SplitTop(i + 1, j).Select(Function(r) Translator.Q(t(r(0)).Text) & If(r(1) - r(0) > 1 AndAlso t(r(1) - 1).IsWord("DESC"), " DESC", "")).ToList()
                        If Not IsTable(tbl) Then Throw New SqlError(1088, "Cannot find the object """ & tbl & """ because it does not exist or you do not have permissions.")
                        Dim exists = E.QueryList("SELECT 1 FROM sqlite_master WHERE type='index' AND name = @p0 COLLATE NOCASE AND tbl_name = @p1 COLLATE NOCASE", idxName, tbl).Count > 0
                        If exists Then Throw New SqlError(1913, "The operation failed because an index or statistics with name '" & idxName & "' already exists on table 'dbo." & tbl & "'.")
                        Dim sqlName = idxName
                        ' SQLite index names are unique in the whole database, so a name already
                        ' taken by another table's index is stored as name$table, and sys.indexes
                        ' then shows that longer name, unlike SQL Server, where index names need
                        ' only be unique per table.
                        If E.QueryList("SELECT 1 FROM sqlite_master WHERE name = @p0 COLLATE NOCASE", idxName).Count > 0 Then sqlName = idxName & "$" & tbl
                        Dim whereAt = -1
                        For k = j + 1 To t.Count - 1
                            If t(k).IsWord("WHERE") Then whereAt = k : Exit For
                        Next
                        ' Only the key columns reach the SQLite index: the WHERE clause of a
                        ' filtered index, found just above, and any INCLUDE list are dropped, so
                        ' the index covers every row and a UNIQUE filtered index enforces
                        ' uniqueness over the whole table, unlike SQL Server.
                        E.Exec("CREATE " & If(uniq, "UNIQUE ", "") & "INDEX " & Translator.Q(sqlName) & " ON " & If(tbl.StartsWith("#"), "", "") & Translator.Q(tbl) & " (" & String.Join(", ", cols) & ")")
                        Changed()
                        Return
                    End If
                    ' CREATE STATISTICS is accepted and does nothing in this stub, unlike SQL
                    ' Server, which builds the statistics object.
                    If t(i).IsWord("STATISTICS") Then Return
                Case "ALTER"
                    If t(1).IsWord("TABLE") Then
                        AlterTable(t, tr, st)
                        Return
                    End If
                    If t(1).IsWord("INDEX") Then Return ' ALTER INDEX … REBUILD/REORGANIZE: nothing to do on SQLite
                Case "DROP"
                    Dim kind = t(1).Up
                    Dim i = 2
                    Dim ifExists = False
                    If t(i).IsWord("IF") AndAlso t(i + 1).IsWord("EXISTS") Then ifExists = True : i += 2
                    Do
                        Dim name = tr.ReadObjectName(i)
                        Select Case kind
                            Case "TABLE" : DropTable(name, ifExists)
                            Case "VIEW", "PROCEDURE", "PROC", "FUNCTION", "TRIGGER" : DropModule(name, kind, ifExists)
                            Case "INDEX"
                                Dim tbl As String = Nothing
                                If t(i).IsWord("ON") Then
                                    i += 1
                                    tbl = tr.ReadObjectName(i)
                                End If
                                Dim n = E.QueryList("SELECT name FROM sqlite_master WHERE type='index' AND (name = @p0 COLLATE NOCASE OR name = @p1 COLLATE NOCASE)", name, name & "$" & If(tbl, ""))
                                If n.Count = 0 Then
                                    If Not ifExists Then Throw New SqlError(3701, "Cannot drop the index '" & If(tbl, "") & "." & name & "', because it does not exist or you do not have permission.")
                                Else
                                    E.Exec("DROP INDEX " & Translator.Q(CStr(n(0))))
                                End If
                                If t(i).IsWord("WITH") AndAlso t(i + 1).IsSym("(") Then i = tr.Match(i + 1) + 1
                            ' DROP STATISTICS is likewise accepted with no effect.
                            Case "STATISTICS"
                            Case Else
                                Throw New SqlError(40000, "The SQL Server stand-in cannot translate this statement: " & st.Src)
                        End Select
                        If t(i).IsSym(",") Then i += 1 Else Exit Do
                    Loop
                    Changed()
                    Return
                Case "TRUNCATE"
                    Dim i = 2
                    Dim name = tr.ReadObjectName(i)
                    If Not IsTable(name) Then Throw New SqlError(4701, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
                    ' TRUNCATE runs as a plain DELETE, so the table's DELETE log triggers record
                    ' every removed row in __chglog, whereas SQL Server's TRUNCATE TABLE fires no
                    ' DELETE triggers.
                    E.Exec("DELETE FROM " & Translator.Q(name))
                    E.Exec("DELETE FROM sqlite_sequence WHERE name = " & Translator.Lit(name))
                    Dim def = LoadDef(name)
                    Dim id = def?.Columns.FirstOrDefault(Function(c) c.Identity)
                    If id IsNot Nothing AndAlso id.Seed <> 1 Then E.Exec("INSERT INTO sqlite_sequence(name, seq) VALUES (" & Translator.Lit(name) & ", " & (id.Seed - 1) & ")")
                    Return
            End Select
            Throw New SqlError(40000, "The SQL Server stand-in cannot translate this statement: " & st.Src)
        End Sub

        Private Sub DropTable(name As String, ifExists As Boolean)
            Dim isTemp = name.StartsWith("#")
            Dim master = If(isTemp, "sqlite_temp_master", "sqlite_master")
            If E.QueryList("SELECT 1 FROM " & master & " WHERE type='table' AND name = @p0 COLLATE NOCASE", name).Count = 0 Then
                If ifExists Then Return
                Throw New SqlError(3701, "Cannot drop the table '" & name & "', because it does not exist or you do not have permission.")
            End If
            E.Exec("DROP TABLE " & If(isTemp, "temp.", "") & Translator.Q(name))
            If isTemp Then
                mTemp.Remove(name)
            Else
                E.QueryList("DELETE FROM __cols WHERE tbl = @p0 RETURNING 1", name)
                E.QueryList("DELETE FROM __objs WHERE (name = @p0 AND type = 'U') OR (parent = @p0 AND type IN ('PK','UQ','F','C','D','TR')) RETURNING 1", name)
            End If
            Changed()
        End Sub

        Public Sub ForgetTemp(name As String)
            mTemp.Remove(name)
            Changed()
        End Sub

        Private Sub AlterTable(t As List(Of Token), tr As Translator, st As Stmt)
            Dim i = 2
            Dim name = tr.ReadObjectName(i)
            Dim def = LoadDef(name)
            If def Is Nothing Then
                If IsTable(name) AndAlso name.StartsWith("#") = False Then Throw New SqlError(40000, "The SQL Server stand-in has no definition of table '" & name & "'.")
                Throw New SqlError(4902, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
            End If
            Dim old = LoadDef(name)
            If name.StartsWith("#") Then old = CopyDef(def)
            Dim b = t.Count - 1
            If t(i).IsWord("WITH") AndAlso (t(i + 1).IsWord("CHECK") OrElse t(i + 1).IsWord("NOCHECK")) Then i += 2
            If t(i).IsWord("CHECK") OrElse t(i).IsWord("NOCHECK") Then Return ' (NO)CHECK CONSTRAINT: constraints are not enforced here
            If t(i).IsWord("ADD") Then
                i += 1
                Dim fast = True
                Dim added As New List(Of ColDef)
                Dim before = def.Columns.Count
                Dim beforeCons = def.Cons.Count
                For Each r In tr.SplitTop(i, b)
                    If r(1) <= r(0) Then Continue For
                    If t(r(0)).IsWord("CONSTRAINT") AndAlso r(1) - r(0) >= 4 AndAlso t(r(0) + 2).IsWord("DEFAULT") Then
                        ' ADD CONSTRAINT DF DEFAULT (x) FOR col
                        Dim forAt = -1
                        For k = r(0) To r(1) - 1
                            If t(k).IsWord("FOR") Then forAt = k
                        Next
                        If forAt < 0 Then Throw New SqlError(102, "Incorrect syntax near 'DEFAULT'.")
                        Dim col = def.Col(t(forAt + 1).Text)
                        If col Is Nothing Then Throw New SqlError(1752, "Column '" & t(forAt + 1).Text & "' in table '" & name & "' is invalid for creating a default constraint.")
                        If col.DefaultText IsNot Nothing Then Throw New SqlError(1781, "Column already has a DEFAULT bound to it.")
                        col.DefaultText = StripParens(TokText(t, r(0) + 3, forAt))
                        col.DefaultName = t(r(0) + 1).Text
                        fast = False
                        Continue For
                    End If
                    If t(r(0)).IsWord("DEFAULT") Then
                        Dim forAt = -1
                        For k = r(0) To r(1) - 1
                            If t(k).IsWord("FOR") Then forAt = k
                        Next
                        Dim col = def.Col(t(forAt + 1).Text)
                        If col Is Nothing Then Throw New SqlError(1752, "Column '" & t(forAt + 1).Text & "' in table '" & name & "' is invalid for creating a default constraint.")
                        col.DefaultText = StripParens(TokText(t, r(0) + 1, forAt))
                        fast = False
                        Continue For
                    End If
                    If t(r(0)).IsWord("CONSTRAINT") OrElse t(r(0)).IsWord("PRIMARY") OrElse t(r(0)).IsWord("UNIQUE") OrElse t(r(0)).IsWord("FOREIGN") OrElse t(r(0)).IsWord("CHECK") Then
                        Dim k0 = def.Cons.Count
                        ParseTableItem(t, tr, r(0), r(1), def)
                        Dim nk = def.Cons(def.Cons.Count - 1)
                        If def.Cons.Take(def.Cons.Count - 1).Any(Function(c) c.Name.Equals(nk.Name, StringComparison.OrdinalIgnoreCase)) Then Throw New SqlError(2714, "There is already an object named '" & nk.Name & "' in the database.")
                        If nk.Kind = "PK" AndAlso def.Cons.Where(Function(c) c.Kind = "PK").Count() > 1 Then Throw New SqlError(1779, "Table '" & name & "' already has a primary key defined on it.")
                        If nk.Kind = "PK" OrElse nk.Kind = "UQ" Then
                            fast = False
                            For Each kc In nk.Cols
                                If def.Col(kc) Is Nothing Then Throw New SqlError(1911, "Column name '" & kc & "' does not exist in the target table or view.")
                            Next
                        End If
                        Continue For
                    End If
                    Dim tmp As New TableDef With {.Name = name}
                    ParseTableItem(t, tr, r(0), r(1), tmp)
                    For Each c In tmp.Columns
                        If def.Col(c.Name) IsNot Nothing Then Throw New SqlError(2705, "Column names in each table must be unique. Column name '" & c.Name & "' in table '" & name & "' is specified more than once.")
                        If c.DefaultText IsNot Nothing AndAlso c.Nullable AndAlso c.Tag Is Nothing Then c.NewNull = True
                        def.Columns.Add(c)
                        added.Add(c)
                        If c.Identity OrElse c.Computed IsNot Nothing OrElse c.NewNull OrElse (Not c.Nullable AndAlso c.DefaultText Is Nothing) Then fast = False
                        If c.DefaultText IsNot Nothing AndAlso Not IsConstantDefault(c.DefaultText) Then fast = False
                    Next
                    For Each k In tmp.Cons
                        def.Cons.Add(k)
                        fast = False
                    Next
                Next
                If def.Cons.Count > beforeCons AndAlso def.Cons.Skip(beforeCons).All(Function(c) c.Kind = "F" OrElse c.Kind = "C") AndAlso added.Count = 0 Then
                    For Each k In def.Cons.Skip(beforeCons)
                        If ObjectExists(k.Name) Then Throw New SqlError(2714, "There is already an object named '" & k.Name & "' in the database.")
                    Next
                    SaveDef(def, False)
                    Changed()
                    Return
                End If
                For Each c In def.Columns
                    If c.DefaultName IsNot Nothing AndAlso old.Col(c.Name)?.DefaultName Is Nothing AndAlso ObjectExists(c.DefaultName) Then Throw New SqlError(2714, "There is already an object named '" & c.DefaultName & "' in the database.")
                Next
                If fast AndAlso added.Count > 0 AndAlso Not def.IsTemp Then
                    For Each c In added
                        Dim sb As New StringBuilder("ALTER TABLE " & Translator.Q(name) & " ADD COLUMN " & Translator.Q(c.Name) & " " & Translator.Q(c.Type.SqliteDecl()))
                        If c.Type.IsString Then sb.Append(" COLLATE NOCASE")
                        If Not c.Nullable Then sb.Append(" NOT NULL")
                        If c.DefaultText IsNot Nothing Then sb.Append(" DEFAULT (" & DefaultSql(c) & ")")
                        E.Exec(sb.ToString())
                    Next
                    SaveDef(def, False)
                    Dim tmpDef As New TableDef With {.Name = name, .Columns = added}
                    AddDateTriggers(tmpDef)
                    Changed()
                    Return
                End If
                Rebuild(old, def)
                Return
            End If
            If t(i).IsWord("DROP") Then
                i += 1
                Dim isCol = False
                If t(i).IsWord("COLUMN") Then isCol = True : i += 1
                If t(i).IsWord("CONSTRAINT") Then i += 1
                If t(i).IsWord("IF") AndAlso t(i + 1).IsWord("EXISTS") Then i += 2
                For Each r In tr.SplitTop(i, b)
                    Dim nm = t(r(0)).Text
                    If r(0) + 1 < r(1) AndAlso t(r(0)).IsWord("COLUMN") Then nm = t(r(0) + 1).Text : isCol = True
                    If r(0) + 1 < r(1) AndAlso t(r(0)).IsWord("CONSTRAINT") Then nm = t(r(0) + 1).Text : isCol = False
                    Dim col = def.Col(nm)
                    If col IsNot Nothing AndAlso (isCol OrElse def.Cons.All(Function(c) Not c.Name.Equals(nm, StringComparison.OrdinalIgnoreCase))) Then
                        If col.DefaultName IsNot Nothing Then Throw New SqlError(5074, "The object '" & col.DefaultName & "' is dependent on column '" & nm & "'.")
                        If def.Cons.Any(Function(c) c.Cols.Any(Function(x) x.Equals(nm, StringComparison.OrdinalIgnoreCase))) Then Throw New SqlError(5074, "An object is dependent on column '" & nm & "'.")
                        def.Columns.Remove(col)
                        Continue For
                    End If
                    If isCol Then Throw New SqlError(4924, "ALTER TABLE DROP COLUMN failed because column '" & nm & "' does not exist in table '" & name & "'.")
                    Dim con = def.Cons.FirstOrDefault(Function(c) c.Name.Equals(nm, StringComparison.OrdinalIgnoreCase))
                    If con IsNot Nothing Then
                        def.Cons.Remove(con)
                        If con.Kind = "F" OrElse con.Kind = "C" Then
                            SaveDef(def, False)
                            Changed()
                            Return
                        End If
                        Continue For
                    End If
                    Dim dc = def.Columns.FirstOrDefault(Function(c) c.DefaultName IsNot Nothing AndAlso c.DefaultName.Equals(nm, StringComparison.OrdinalIgnoreCase))
                    If dc IsNot Nothing Then
                        dc.DefaultText = Nothing
                        dc.DefaultName = Nothing
                        Continue For
                    End If
                    Throw New SqlError(3728, "'" & nm & "' is not a constraint.")
                Next
                Rebuild(old, def)
                Return
            End If
            If t(i).IsWord("ALTER") AndAlso t(i + 1).IsWord("COLUMN") Then
                i += 2
                Dim col = def.Col(t(i).Text)
                If col Is Nothing Then Throw New SqlError(4924, "ALTER TABLE ALTER COLUMN failed because column '" & t(i).Text & "' does not exist in table '" & name & "'.")
                Dim tmp As New TableDef With {.Name = name}
                ParseTableItem(t, tr, i, b, tmp)
                Dim nc = tmp.Columns(0)
                col.Type = nc.Type
                col.Nullable = nc.Nullable
                Rebuild(old, def)
                Return
            End If
            Throw New SqlError(40000, "The SQL Server stand-in cannot translate this ALTER TABLE: " & st.Src)
        End Sub

        Private Shared Function CopyDef(d As TableDef) As TableDef
            Dim n As New TableDef With {.Name = d.Name}
            For Each c In d.Columns
                n.Columns.Add(New ColDef With {.Name = c.Name, .Type = c.Type, .Nullable = c.Nullable, .DefaultText = c.DefaultText, .DefaultName = c.DefaultName, .Identity = c.Identity, .Seed = c.Seed, .Incr = c.Incr, .Computed = c.Computed})
            Next
            n.Cons.AddRange(d.Cons)
            Return n
        End Function

        Private Function ObjectExists(name As String) As Boolean
            Return E.QueryList("SELECT 1 FROM __objs WHERE name = @p0", name).Count > 0
        End Function

        Private Shared Function IsConstantDefault(text As String) As Boolean
            Dim toks = Lexer.Tokenize(text)
            Return toks.All(Function(x) x.Kind = TT.Str OrElse x.Kind = TT.Num OrElse x.Kind = TT.EOF OrElse x.IsSym("(") OrElse x.IsSym(")") OrElse x.IsSym("-") OrElse x.IsWord("NULL"))
        End Function

        Public Sub Rename(oldName As String, newName As String, kind As String)
            Dim toks = Lexer.Tokenize(oldName)
            Dim parts = New List(Of String)
            For Each tk In toks
                If tk.IsName Then parts.Add(tk.Text)
            Next
            If kind IsNot Nothing AndAlso kind.Equals("COLUMN", StringComparison.OrdinalIgnoreCase) Then
                Dim tbl = parts(parts.Count - 2)
                Dim colName = parts(parts.Count - 1)
                Dim def = LoadDef(tbl)
                Dim c = def?.Col(colName)
                If c Is Nothing Then Throw New SqlError(15248, "Either the parameter @objname is ambiguous or the claimed @objtype (COLUMN) is wrong.")
                E.Exec("ALTER TABLE " & Translator.Q(tbl) & " RENAME COLUMN " & Translator.Q(colName) & " TO " & Translator.Q(newName))
                c.Name = newName
                SaveDef(def, False)
                Changed()
                Return
            End If
            Dim tname = parts(parts.Count - 1)
            Dim d2 = LoadDef(tname)
            ' Only tables and columns can be renamed here; the name of a procedure, view,
            ' function, trigger or constraint gives error 15248, unlike SQL Server's sp_rename,
            ' which renames any of them.
            If d2 Is Nothing Then Throw New SqlError(15248, "Either the parameter @objname is ambiguous or the claimed @objtype (OBJECT) is wrong.")
            E.Exec("ALTER TABLE " & Translator.Q(tname) & " RENAME TO " & Translator.Q(newName))
            E.QueryList("UPDATE __objs SET name = @p0 WHERE name = @p1 AND type = 'U' RETURNING 1", newName, tname)
            E.QueryList("UPDATE __objs SET parent = @p0 WHERE parent = @p1 RETURNING 1", newName, tname)
            E.QueryList("UPDATE __cols SET tbl = @p0 WHERE tbl = @p1 RETURNING 1", newName, tname)
            Changed()
        End Sub

        Public Sub Backup(st As Stmt)
            Dim t = st.Toks
            Dim diskAt = t.FindIndex(Function(x) x.IsWord("DISK"))
            If Not t(0).IsWord("BACKUP") OrElse diskAt < 0 OrElse t.Count <= diskAt + 2 OrElse t(diskAt + 2).Kind <> TT.Str Then Throw New SqlError(40000, "The SQL Server stand-in cannot translate this statement: " & st.Src)
            Dim target = t(diskAt + 2).Text.Replace("\", "/")
            ' The backup is a SQLite copy of the main database made by VACUUM INTO, not a SQL
            ' Server backup set: all options after the file name are ignored, and SQLite fails on
            ' a target file that already exists and is not empty, where SQL Server by default
            ' appends a new backup set to it.
            E.Exec("VACUUM INTO " & Translator.Lit(target))
        End Sub

        ' ---------------- modules: procedures, functions, views, triggers ----------------

        Public Sub CreateModule(st As Stmt)
            Dim t = st.Toks
            Dim isAlter = t(0).IsWord("ALTER")
            Dim i = 1
            If t(i).IsWord("OR") Then i += 2 : isAlter = True
            Dim kindWord = t(i).Up
            i += 1
            Dim tr = New Translator(t, Nothing)
            Dim name = tr.ReadObjectName(i)
            Dim type = If(kindWord = "VIEW", "V", If(kindWord = "TRIGGER", "TR", If(kindWord = "FUNCTION", "FN", "P")))
            Dim m = ParseModule(st.Src, type)
            type = m.Type
            Dim exists = E.QueryList("SELECT type FROM __objs WHERE name = @p0 AND type NOT IN ('PK','UQ','F','C','D')", name)
            If exists.Count > 0 AndAlso Not isAlter Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
            If exists.Count = 0 AndAlso isAlter AndAlso Not t(1).IsWord("OR") Then Throw New SqlError(208, "Invalid object name '" & name & "'.")
            ' ALTER and CREATE OR ALTER drop the old object and insert a new __objs row, so the
            ' object gets a new object_id and create_date, unlike SQL Server, where ALTER keeps
            ' both and only modify_date changes.
            If exists.Count > 0 Then DropModule(name, kindWord, True)
            If type = "V" Then
                Dim asAt = m.BodyToks
                Dim vt = New Translator(asAt, E)
                Dim sql = vt.Statement(0, asAt.Count - 1)
                Dim cols = ""
                E.Exec("CREATE VIEW " & Translator.Q(name) & " AS " & sql)
            End If
            If type = "TR" AndAlso Not IsTable(m.Parent) Then Throw New SqlError(8197, "The object '" & m.Parent & "' does not exist or is invalid for this operation.")
            E.QueryList("INSERT INTO __objs(name, type, parent, def, created) VALUES (@p0, @p1, @p2, @p3, @p4) RETURNING 1", name, type, If(m.Parent, CObj(DBNull.Value)), st.Src, FormatDate(DateTime.Now))
            If type = "TR" Then AddLogTriggers(m)
            Changed()
        End Sub

        Private Sub AddLogTriggers(m As ModuleDef)
            For Each ev In m.Events
                Dim nm = "__log_" & m.Name & "_" & ev
                E.Exec("DROP TRIGGER IF EXISTS " & Translator.Q(nm))
                Dim rowRef = If(ev = "DELETE", "OLD.rowid", "NEW.rowid")
                E.Exec("CREATE TRIGGER " & Translator.Q(nm) & " AFTER " & ev & " ON " & Translator.Q(m.Parent) & " BEGIN INSERT INTO __chglog(tbl, op, rid) VALUES (" & Translator.Lit(m.Name) & ", " & Translator.Lit(ev) & ", " & rowRef & "); END")
            Next
        End Sub

        Private Sub DropModule(name As String, kind As String, ifExists As Boolean)
            Dim want = If(kind = "VIEW", "V", If(kind = "TRIGGER", "TR", If(kind = "FUNCTION", "FN", "P")))
            Dim rows = E.QueryRows("SELECT type FROM __objs WHERE name = @p0 AND type NOT IN ('U','PK','UQ','F','C','D')", name)
            Dim ok = rows.Any(Function(r) CStr(r(0)).Trim() = want OrElse (want = "FN" AndAlso (CStr(r(0)).Trim() = "TF" OrElse CStr(r(0)).Trim() = "IF")))
            If Not ok Then
                If ifExists Then Return
                Throw New SqlError(3701, "Cannot drop the " & kind.ToLowerInvariant().Replace("proc", "procedure").Replace("procedureedure", "procedure") & " '" & name & "', because it does not exist or you do not have permission.")
            End If
            If want = "V" Then E.Exec("DROP VIEW IF EXISTS " & Translator.Q(name))
            If want = "TR" Then
                For Each ev In {"INSERT", "UPDATE", "DELETE"}
                    E.Exec("DROP TRIGGER IF EXISTS " & Translator.Q("__log_" & name & "_" & ev))
                Next
            End If
            E.QueryList("DELETE FROM __objs WHERE name = @p0 AND type NOT IN ('U','PK','UQ','F','C','D') RETURNING 1", name)
            Changed()
        End Sub

        Public Function LoadModule(name As String) As ModuleDef
            Dim rows = E.QueryRows("SELECT def, type FROM __objs WHERE name = @p0 AND type IN ('P','FN','TF','IF','V','TR')", name)
            If rows.Count = 0 Then Return Nothing
            Dim src = CStr(rows(0)(0))
            SyncLock ModCache
                Dim m As ModuleDef = Nothing
                If ModCache.TryGetValue(src, m) Then Return m
                m = ParseModule(src, CStr(rows(0)(1)).Trim())
                ModCache(src) = m
                Return m
            End SyncLock
        End Function

        Private Function ParseModule(src As String, type As String) As ModuleDef
            Dim t = Lexer.Tokenize(src)
            Dim tr = New Translator(t, Nothing)
            Dim m As New ModuleDef With {.Type = type, .Src = src}
            Dim i = 1
            If t(i).IsWord("OR") Then i += 2
            i += 1
            m.Name = tr.ReadObjectName(i)
            If t(i).IsSym(";") Then i += 2
            If type = "TR" Then
                If t(i).IsWord("ON") Then i += 1 : m.Parent = tr.ReadObjectName(i)
                If t(i).IsWord("WITH") Then i += 2
                If t(i).IsWord("FOR") OrElse t(i).IsWord("AFTER") Then
                    i += 1
                ElseIf t(i).IsWord("INSTEAD") Then
                    Throw New SqlError(40000, "The SQL Server stand-in cannot translate INSTEAD OF triggers.")
                End If
                While t(i).IsWord("INSERT") OrElse t(i).IsWord("UPDATE") OrElse t(i).IsWord("DELETE") OrElse t(i).IsSym(",")
                    If Not t(i).IsSym(",") Then m.Events.Add(t(i).Up)
                    i += 1
                End While
                If t(i).IsWord("NOT") Then i += 3
            ElseIf type = "V" Then
                ' A column list after the view name is skipped, so the view's columns keep the
                ' names its SELECT gives them, unlike SQL Server, which uses the listed names.
                If t(i).IsSym("(") Then i = tr.Match(i) + 1
                If t(i).IsWord("WITH") Then i += 2
            Else
                Dim paren = t(i).IsSym("(")
                Dim pe As Integer
                If paren Then
                    pe = tr.Match(i)
                    i += 1
                Else
                    pe = i
                    While Not ((t(pe).IsWord("AS") AndAlso t(pe - 1).Kind <> TT.Var) OrElse t(pe).IsWord("WITH") OrElse t(pe).IsWord("RETURNS") OrElse t(pe).Kind = TT.EOF)
                        pe += 1
                    End While
                End If
                If pe > i Then
                    For Each r In tr.SplitTop(i, pe)
                        If r(1) > r(0) Then m.ParamToks.Add(t.GetRange(r(0), r(1) - r(0)))
                    Next
                End If
                i = If(paren, pe + 1, pe)
                If t(i).IsWord("RETURNS") Then
                    i += 1
                    If t(i).Kind = TT.Var Then
                        m.Type = "TF"
                        m.ReturnTable = t(i).Text
                        Dim s = i + 2
                        Dim j = tr.Match(s)
                        m.ReturnTableToks = t.GetRange(s, j - s + 1)
                        i = j + 1
                    ElseIf t(i).IsWord("TABLE") Then
                        m.Type = "IF"
                        i += 1
                    Else
                        Dim s = i
                        i += 1
                        If t(i).IsSym("(") Then i = tr.Match(i) + 1
                        m.Returns = TokText(t, s, i).Replace(" ", "")
                        m.Type = "FN"
                    End If
                End If
                While t(i).IsWord("WITH") OrElse t(i).IsWord("RECOMPILE") OrElse t(i).IsWord("ENCRYPTION") OrElse t(i).IsWord("SCHEMABINDING") OrElse t(i).IsSym(",")
                    i += 1
                End While
                ' EXECUTE AS and the WITH options are skipped, so no execution context is switched
                ' when the module runs, unlike SQL Server.
                If t(i).IsWord("EXECUTE") Then i += 3
            End If
            If Not t(i).IsWord("AS") Then Throw New SqlError(102, "Incorrect syntax near '" & t(i).Text & "'.")
            i += 1
            m.BodyToks = t.GetRange(i, t.Count - i)
            If type = "V" Then Return m
            If m.Type = "IF" Then Return m
            Dim p As New Parser(m.BodyToks, src)
            m.Body = p.ParseBatch()
            Return m
        End Function

        Private Function ParamSlots(m As ModuleDef) As List(Of KeyValuePair(Of String, VarSlot))
            Dim sb As New StringBuilder()
            For Each pt In m.ParamToks
                If sb.Length > 0 Then sb.Append(", ")
                sb.Append(String.Join(" ", pt.Where(Function(x) Not x.IsWord("READONLY") AndAlso Not x.IsWord("VARYING")).Select(Function(x) x.ToString())))
            Next
            Return E.ParamDecls(sb.ToString().Replace(" ( ", "(").Replace(" )", ")").Replace(" , ", ","))
        End Function

        Public Function RunProcedure(name As String, args As List(Of Engine.ExecArg)) As Object
            Dim m = LoadModule(name)
            If m Is Nothing OrElse m.Type <> "P" Then Throw New SqlError(2812, "Could not find stored procedure '" & name & "'.")
            Dim ps = ParamSlots(m)
            Dim given As New HashSet(Of String)
            Dim pos = 0
            For Each a In args
                Dim idx = If(a.Name IsNot Nothing, ps.FindIndex(Function(p) p.Key = a.Name.ToLowerInvariant()), pos)
                pos += 1
                If idx < 0 Then Throw New SqlError(8145, a.Name & " is not a parameter for procedure " & name & ".")
                If idx >= ps.Count Then Throw New SqlError(8144, "Procedure or function " & name & " has too many arguments specified.")
                If Not a.IsDefault Then ps(idx).Value.Value = Engine.Coerce(a.Value, ps(idx).Value.Type)
                given.Add(ps(idx).Key)
            Next
            For Each p In ps
                If Not given.Contains(p.Key) AndAlso Not HasDefault(m, p.Key) Then Throw New SqlError(201, "Procedure or function '" & name & "' expects parameter '" & p.Key & "', which was not supplied.")
            Next
            Dim frame = ps.ToDictionary(Function(p) p.Key, Function(p) p.Value)
            Dim rc = E.RunBody(m.Body, frame)
            For Each a In args
                If a.IsOutput Then
                    Dim idx = If(a.Name IsNot Nothing, ps.FindIndex(Function(p) p.Key = a.Name.ToLowerInvariant()), args.IndexOf(a))
                    If idx >= 0 Then a.Value = ps(idx).Value.Value : a.Type = ps(idx).Value.Type
                End If
            Next
            If TFuncs.IsNull(rc) Then rc = 0L
            Return rc
        End Function

        Private Shared Function HasDefault(m As ModuleDef, key As String) As Boolean
            For Each pt In m.ParamToks
                If pt(0).Text.ToLowerInvariant() = key Then Return pt.Any(Function(x) x.IsSym("="))
            Next
            Return False
        End Function

        Public Function RunFunction(name As String, args As Object()) As Object
            Dim m = LoadModule(name)
            If m Is Nothing OrElse m.Type <> "FN" Then Throw New SqlError(4121, "Cannot find either column ""dbo"" or the user-defined function or aggregate ""dbo." & name & """, or the name is ambiguous.")
            Dim ps = ParamSlots(m)
            ' Extra arguments are ignored and missing ones leave their parameters at their
            ' declared initial value, unlike SQL Server, which raises an error when a function
            ' call has the wrong number of arguments.
            For k = 0 To Math.Min(args.Length, ps.Count) - 1
                ps(k).Value.Value = Engine.Coerce(args(k), ps(k).Value.Type)
            Next
            Dim frame = ps.ToDictionary(Function(p) p.Key, Function(p) p.Value)
            Dim saved = E.Sink
            Dim rc = E.RunBody(m.Body, frame)
            Return Engine.Coerce(rc, SqlType.Parse(m.Returns))
        End Function

        ''' <summary>Runs a table-valued function into a temp table and returns its name.</summary>
        Public Function MaterializeTvf(name As String, args As Object()) As String
            Dim m = LoadModule(name)
            Dim ps = ParamSlots(m)
            For k = 0 To Math.Min(args.Length, ps.Count) - 1
                ps(k).Value.Value = Engine.Coerce(args(k), ps(k).Value.Type)
            Next
            mTvfSeq += 1
            Dim tname = "#tvf_" & name & "_" & mTvfSeq
            If m.Type = "TF" Then
                Dim defToks = New List(Of Token) From {New Token(TT.Word, "CREATE", 0), New Token(TT.Word, "TABLE", 0), New Token(TT.QName, tname, 0)}
                defToks.AddRange(m.ReturnTableToks)
                defToks.Add(New Token(TT.EOF, "", 0))
                CreateTable(defToks, Nothing)
                Dim frame = ps.ToDictionary(Function(p) p.Key, Function(p) p.Value)
                frame(m.ReturnTable.ToLowerInvariant()) = New VarSlot With {.TableName = tname}
                E.RunBody(m.Body, frame)
            Else
                ' inline: RETURN (SELECT …)
                Dim bt = m.BodyToks
                Dim a = 0
                If bt(a).IsWord("RETURN") Then a += 1
                Dim b = bt.Count - 1
                If bt(a).IsSym("(") Then a += 1 : b = New Translator(bt, Nothing).Match(a - 1)
                Dim q = bt.GetRange(a, b - a)
                q.Add(New Token(TT.EOF, "", 0))
                Dim frame = ps.ToDictionary(Function(p) p.Key, Function(p) p.Value)
                Dim into = New List(Of Token)
                Dim selectToks = q
                E.RunBody(New List(Of Stmt) From {New Stmt With {.Kind = "sql", .Toks = InsertInto(q, tname)}}, frame)
            End If
            Return tname
        End Function

        Private Shared Function InsertInto(q As List(Of Token), tname As String) As List(Of Token)
            ' SELECT … INTO tname FROM …: put INTO before the first top-level FROM
            Dim res As New List(Of Token)
            Dim d = 0
            Dim done = False
            For Each tk In q
                If tk.IsSym("(") Then d += 1
                If tk.IsSym(")") Then d -= 1
                If Not done AndAlso d = 0 AndAlso tk.IsWord("FROM") Then
                    res.Add(New Token(TT.Word, "INTO", 0))
                    res.Add(New Token(TT.QName, tname, 0))
                    done = True
                End If
                If tk.Kind <> TT.EOF Then res.Add(tk)
            Next
            If Not done Then
                res.Add(New Token(TT.Word, "INTO", 0))
                res.Add(New Token(TT.QName, tname, 0))
            End If
            res.Add(New Token(TT.EOF, "", 0))
            Return res
        End Function

        ''' <summary>Runs the T-SQL AFTER triggers of a table for the rows the last statement touched.</summary>
        Public Sub FireTriggers(table As String, lead As String, n As Long, Optional setCols As List(Of String) = Nothing)
            If table Is Nothing OrElse table.StartsWith("#") Then Return
            Dim trigs = E.QueryRows("SELECT name FROM __objs WHERE type = 'TR' AND parent = @p0", table)
            If trigs.Count = 0 Then Return
            For Each tg In trigs
                Dim tname = CStr(tg(0))
                Dim rids = E.QueryList("DELETE FROM __chglog WHERE tbl = @p0 AND op = @p1 RETURNING rid", tname, lead).Select(Function(x) Convert.ToInt64(x)).ToList()
                ' A trigger runs only when its log holds rows for this operation, so a statement
                ' that touches no rows fires nothing, unlike SQL Server, whose AFTER triggers run
                ' once per statement even when no row is affected. A trigger is also never started
                ' again while it is already running, whereas SQL Server's nested triggers allow
                ' indirect recursion.
                If rids.Count = 0 OrElse mRunningTriggers.Contains(tname) Then Continue For
                Dim m = LoadModule(tname)
                If m Is Nothing Then Continue For
                ' The test is a word search over the whole source, so the word deleted in a
                ' comment or a string literal is enough for the trigger to be refused.
                If m.Src.IndexOf("deleted", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso System.Text.RegularExpressions.Regex.IsMatch(m.Src, "\bdeleted\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    Throw New SqlError(40000, "The SQL Server stand-in cannot run trigger '" & tname & "': it reads the deleted table.")
                End If
                mRunningTriggers.Add(tname)
                Try
                    E.Exec("DROP TABLE IF EXISTS temp.inserted")
                    ' inserted has the table's declared column types (CREATE TABLE AS would declare a bigint as INT).
                    Dim cols = E.QueryRows("SELECT name, type FROM pragma_table_info(@p0)", table)
                    E.Exec("CREATE TEMP TABLE inserted (" & String.Join(", ", cols.Select(Function(c) Translator.Q(CStr(c(0))) & " " & CStr(c(1)))) & ")")
                    E.Exec("INSERT INTO inserted SELECT * FROM " & Translator.Q(table) & " WHERE rowid IN (" & String.Join(",", rids) & ")")
                    Changed()
                    E.UpdatedColumns = setCols
                    E.RunBody(m.Body, New Dictionary(Of String, VarSlot))
                Finally
                    mRunningTriggers.Remove(tname)
                    E.Exec("DROP TABLE IF EXISTS temp.inserted")
                    Changed()
                End Try
            Next
        End Sub
    End Class

End Namespace
