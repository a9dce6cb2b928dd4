' Brings an existing SQL Server database up to the schema the program needs, with one public Sub
' per change: new tables for issues, sub-bars, stock counts and floats, extra columns on existing
' tables, and a unique inventory index. Every Sub builds one SqlCommand on the connection passed
' in and on the shared mTransaction, then runs T-SQL through it. Failures are caught and dropped,
' so no Sub reports whether its change was applied. Column additions are guarded by
' INFORMATION_SCHEMA checks and can be rerun. Table and constraint creation instead relies on the
' error from an existing object being swallowed.
Imports System.Data.SqlClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Creates the header table ZaduzenjeSankaG with its defaults and lookup index, then the line
    ''' table ZaduzenjeSankaS with its defaults. S rows share an ID value and are numbered by
    ''' BrStavke, and no foreign key to the G table is declared.
    ''' </summary>
    Public Sub ZaduzenjeSanka(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        ' If myConnection is left as Nothing, the command has no connection and ExecuteNonQuery
        ' throws. Each Catch swallows that error, so the call changes nothing.
        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        ' Zero removes the command time limit, so a long DDL step on a large database waits
        ' instead of failing after the default 30 seconds.
        SQLcmd.CommandTimeout = 0

        ' Each step has its own Try, so when one step fails, for example because the table
        ' already exists, the steps after it are still attempted.
        Try


            ' ID is an IDENTITY starting at 1 with step 1, so the server numbers the headers.
            ' Every other column is NOT NULL and gets a default in the next step, so inserts may
            ' omit it.
            strSQL = " CREATE TABLE [dbo].[ZaduzenjeSankaG](" &
" [ID] [bigint] IDENTITY(1,1) NOT NULL," &
" [MT] [bigint] NOT NULL," &
" [Otpremno] [int] NOT NULL," &
" [Dopremno] [int] NOT NULL," &
" [Godina] [int] NOT NULL," &
" [Broj] [bigint] NOT NULL," &
" [Datum] [datetime] NOT NULL," &
" [Napomena] [nvarchar](255) NOT NULL," &
" [DatumZaklj] [datetime] NOT NULL," &
" [RealDatumZaklj] [datetime] NOT NULL," &
" [DatumStorno] [datetime] NOT NULL," &
" [RealDatumStorno] [datetime] NOT NULL," &
" [UserOrg] [nvarchar](255) NOT NULL," &
" [UserZaklj] [nvarchar](255) NOT NULL," &
" [UserStorno] [nvarchar](255) NOT NULL," &
" [Zakljuceno] [bit] NOT NULL," &
" [Storno] [bit] NOT NULL," &
" [SmartCommStatus] [int] NOT NULL," &
" CONSTRAINT [PK_ZaduzenjeSankaG] PRIMARY KEY CLUSTERED " &
" (" &
" [ID] ASC" &
" )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
" ) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        Try

            ' All seventeen default constraints go in one batch and one ExecuteNonQuery call, so a
            ' single Catch covers them together.
            strSQL = " ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_MT]  DEFAULT ((0)) FOR [MT];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Otpremno]  DEFAULT ((0)) FOR [Otpremno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Dopremno]  DEFAULT ((0)) FOR [Dopremno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Godina]  DEFAULT ((0)) FOR [Godina];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Broj]  DEFAULT ((0)) FOR [Broj];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Datum]  DEFAULT ((0)) FOR [Datum];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Napomena]  DEFAULT ('') FOR [Napomena];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_DatumZaklj]  DEFAULT ((0)) FOR [DatumZaklj];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_RealDatumZaklj]  DEFAULT ((0)) FOR [RealDatumZaklj];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_DatumStorno]  DEFAULT ((0)) FOR [DatumStorno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_RealDatumStorno]  DEFAULT ((0)) FOR [RealDatumStorno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_UserOrg]  DEFAULT ('') FOR [UserOrg];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_UserZaklj]  DEFAULT ('') FOR [UserZaklj];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_UserStorno]  DEFAULT ('') FOR [UserStorno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Zakljuceno]  DEFAULT ((0)) FOR [Zakljuceno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_Storno]  DEFAULT ((0)) FOR [Storno];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaG] ADD  CONSTRAINT [DF_ZaduzenjeSankaG_SmartCommStatus]  DEFAULT ((0)) FOR [SmartCommStatus]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        Try

            ' This is a non-unique lookup index over MT, Otpremno, Dopremno, Godina and Broj, so
            ' rows may repeat that combination, and ID stays the clustered key. If the index
            ' already exists, the create throws and the error is ignored.
            strSQL = " CREATE NONCLUSTERED INDEX [IX_ZaduzenjeSankaG] ON [dbo].[ZaduzenjeSankaG]" &
" (" &
" [MT] ASC," &
" [Otpremno] ASC," &
" [Dopremno] ASC," &
" [Godina] ASC," &
" [Broj] ASC" &
" )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        Try

            strSQL = " CREATE TABLE [dbo].[ZaduzenjeSankaS](" &
" [ID] [bigint] NOT NULL," &
" [BrStavke] [int] NOT NULL," &
" [IDArtikla] [bigint] NOT NULL," &
" [EAN] [nvarchar](80) NOT NULL," &
" [NazivArtikla] [nvarchar](100) NOT NULL," &
" [UnesenaKolicina] [numeric](18, 3) NOT NULL," &
" [Kolicina] [numeric](18, 3) NOT NULL," &
" [UdioJMJ] [numeric](18, 3) NOT NULL," &
" [Ambalaza] [numeric](18, 2) NOT NULL," &
" CONSTRAINT [PK_ZaduzenjeSankovaS] PRIMARY KEY CLUSTERED " &
"(" &
" [ID] ASC," &
" [BrStavke] ASC" &
" )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
" ) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        Try

            ' Only the non-key columns get defaults, so ID and BrStavke must always be supplied on
            ' insert. Constraint names here use both the ZaduzenjeSankovaS and the ZaduzenjeSankaS
            ' prefix, so search for both when looking them up by name.
            strSQL = " ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankovaS_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankaS_EAN]  DEFAULT ('') FOR [EAN];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankaS_NazivArtikla]  DEFAULT ('') FOR [NazivArtikla];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankovaS_UnesenaKolicina]  DEFAULT ((0)) FOR [UnesenaKolicina];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankovaS_Kolicina]  DEFAULT ((0)) FOR [Kolicina];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankovaS_UdioJMJ]  DEFAULT ((0)) FOR [UdioJMJ];" &
" ALTER TABLE [dbo].[ZaduzenjeSankaS] ADD  CONSTRAINT [DF_ZaduzenjeSankovaS_Ambalaza]  DEFAULT ((0)) FOR [Ambalaza]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Creates Podsankovi keyed on (ID, MT), so the same ID can recur under different MT values,
    ''' for example ID 1 under MT 1 and under MT 2.
    ''' </summary>
    Public Sub Podsankovi(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        ' The CREATE and its default share one Try. When the table already exists, the CREATE
        ' throws and the default step is skipped, so a rerun leaves an existing table untouched.
        Try

            strSQL = " CREATE TABLE [dbo].[Podsankovi](" &
" [MT] [int] NOT NULL," &
" [ID] [bigint] NOT NULL," &
" [Naziv] [nvarchar](50) NOT NULL," &
" CONSTRAINT [PK_Podsankovi] PRIMARY KEY CLUSTERED " &
" (" &
" [ID] ASC," &
" [MT] ASC" &
" )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
" ) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "ALTER TABLE [dbo].[Podsankovi] ADD  CONSTRAINT [DF_Podsankovi_Naziv]  DEFAULT ('') FOR [Naziv]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds NazivStola to RacuniG and to MPRGlava when the column is missing.
    ''' </summary>
    Public Sub RacuniNazivStola(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            ' The INFORMATION_SCHEMA check makes this statement a no-op on rerun, and it matches
            ' on table name only. Because the column is NOT NULL with DEFAULT '', existing rows
            ' are filled with an empty string when it is added.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'NazivStola')  ALTER TABLE RacuniG ADD NazivStola nvarchar(40) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            ' This runs after the RacuniG step inside the same Try, so if that step throws,
            ' MPRGlava is not altered on this call.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'NazivStola')  ALTER TABLE MPRGlava ADD NazivStola nvarchar(40) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds Porez2 to Artikli and, only when the column is new, fills it from Porez.
    ''' </summary>
    Public Sub ArtikliPorez2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            Dim dt As DataTable = Nothing
            Dim bolPorezTraziNaArtikliPostoji As Boolean = False
            ' The probe must run before the ALTER below. Run afterwards, it would always find the
            ' column and the copy would never happen.
            Try
                dt = SelectResult("Select TOP (1) Porez2 from Artikli", False, Nothing)
                ' Only whether a table comes back matters, not how many rows it has. A Nothing
                ' result and an exception both mean the column is taken as absent.
                If IsNothing(dt) = True Then
                    bolPorezTraziNaArtikliPostoji = False
                Else
                    bolPorezTraziNaArtikliPostoji = True
                End If
            Catch ex As Exception
                bolPorezTraziNaArtikliPostoji = False
            End Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'Porez2')  ALTER TABLE Artikli ADD Porez2 int NOT NULL DEFAULT 0"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            ' On the first run, a row with Porez 3 gets Porez2 3 in place of the default 0. On
            ' later runs the probe returns a table, so the copy is skipped and values set in
            ' Porez2 since then are kept. If the ALTER throws, the copy is skipped as well.
            If bolPorezTraziNaArtikliPostoji = False Then
                strSQL = "UPDATE Artikli SET Porez2 = Porez"
                SQLcmd.CommandText = strSQL
                SQLcmd.ExecuteNonQuery()
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds the integer columns SatiRada and SatiOdmora to Operateri, both filled with 0 for
    ''' existing rows.
    ''' </summary>
    Public Sub SatiRadaIOdmoraOperatera(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'SatiRada')  ALTER TABLE Operateri ADD SatiRada int NOT NULL DEFAULT 0"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'SatiOdmora')  ALTER TABLE Operateri ADD SatiOdmora int NOT NULL DEFAULT 0"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds five text columns to AdresarEvidencijski, each defaulting to an empty string. The steps
    ''' run in order in one Try, so a failure on one skips those after it, and a rerun adds only
    ''' what is still missing.
    ''' </summary>
    Public Sub AdresarEvidencijski_1(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'Tel')  ALTER TABLE AdresarEvidencijski ADD Tel nvarchar(50) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'Fax')  ALTER TABLE AdresarEvidencijski ADD Fax nvarchar(50) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'Email')  ALTER TABLE AdresarEvidencijski ADD Email nvarchar(50) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'IzdavateljKnjiziceVozila')  ALTER TABLE AdresarEvidencijski ADD IzdavateljKnjiziceVozila nvarchar(100) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'SerijskiBrojKnjiziceVozila')  ALTER TABLE AdresarEvidencijski ADD SerijskiBrojKnjiziceVozila nvarchar(100) NOT NULL DEFAULT ''"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds the bit flags PlaviDizel and LozUlje to Artikli_Dodatno, set to 0 for existing rows and
    ''' for inserts that omit them.
    ''' </summary>
    Public Sub ArtikliPlaviDizelLozUlje(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'PlaviDizel')  ALTER TABLE Artikli_Dodatno ADD PlaviDizel bit NOT NULL DEFAULT (0)"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'LozUlje')  ALTER TABLE Artikli_Dodatno ADD LozUlje bit NOT NULL DEFAULT (0)"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

    End Sub
    Public Sub ConfigVerzijaBaze(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            ' Existing Config rows receive the literal default text when the column is created.
            ' Once the column exists the guard skips this step, so a later run never resets a
            ' stored value.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'VerzijaDB')  ALTER TABLE Config ADD VerzijaDB nvarchar(50) NOT NULL DEFAULT ('7-35,9-9')"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds the bit flag DevizniRacDevize to Config, 0 by default, only if it is missing.
    ''' </summary>
    Public Sub ConfigDevizniRac_Devize(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'DevizniRacDevize')  ALTER TABLE Config ADD DevizniRacDevize bit NOT NULL DEFAULT 0"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates InventuraSkladistaZaliha with one row per (MT, IDArtikla) pair, and gives Zaliha a
    ''' default of 0.
    ''' </summary>
    Public Sub InventuraSkladistaZaliha(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            ' Zaliha is numeric(18, 3): up to 15 digits before the point and three after, for
            ' example 12.345.
            strSQL = " CREATE TABLE [dbo].[InventuraSkladistaZaliha](" &
" [MT] [int] NOT NULL," &
" [IDArtikla] [bigint] NOT NULL," &
" [Zaliha] [numeric](18, 3) NOT NULL," &
" CONSTRAINT [PK_InventuraSkladistaZaliha] PRIMARY KEY CLUSTERED" &
" (" &
" [MT] ASC," &
" [IDArtikla] ASC" &
" )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
" ) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


            ' This is reached only when the CREATE above succeeded, so the default is added once,
            ' together with a new table.
            strSQL = "ALTER TABLE [dbo].[InventuraSkladistaZaliha] ADD  CONSTRAINT [DF_InventuraSkladistaZaliha_Zaliha]  DEFAULT ((0)) FOR [Zaliha]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Creates Polog keyed on (MT, Kasa), holding one amount per pair.
    ''' </summary>
    Public Sub Polog(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            strSQL = " CREATE TABLE [dbo].[Polog](" &
" [MT] [int] NOT NULL," &
" [Kasa] [int] NOT NULL," &
" [Polog] [numeric](18, 2) NOT NULL," &
" CONSTRAINT [PK_Polog] PRIMARY KEY CLUSTERED " &
" (" &
" [MT] ASC," &
" [Kasa] ASC" &
" )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
" ) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()


            ' The three defaults are sent as one batch, only after the CREATE succeeded in this
            ' same Try. MT and Kasa are key columns, so an insert omitting both lands on (0, 0),
            ' and a second such insert violates the primary key.
            strSQL = " ALTER TABLE [dbo].[Polog] ADD  CONSTRAINT [DF_Polog_MT]  DEFAULT ((0)) FOR [MT];" &
" ALTER TABLE [dbo].[Polog] ADD  CONSTRAINT [DF_Polog_Kasa]  DEFAULT ((0)) FOR [Kasa];" &
" ALTER TABLE [dbo].[Polog] ADD  CONSTRAINT [DF_Polog_Polog]  DEFAULT ((0)) FOR [Polog]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Replaces IX_InventuraG with a unique index on the same five columns.
    ''' </summary>
    Public Sub InventuraUskl(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim SQLcmd As New SqlCommand("", myConnection, mTransaction)
        SQLcmd.CommandTimeout = 0


        Try

            ' The drop runs only when the index exists and no five-column group has more than one
            ' row. With no index, nothing is dropped and the create below builds it. With an index
            ' and distinct rows, it is dropped and rebuilt, and this repeats on every later run.
            strSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[InventuraG]') AND name = N'IX_InventuraG') AND NOT EXISTS (SELECT [MT] FROM [dbo].[InventuraG] GROUP BY [MT], [Godina], [BrInventure], [VrstaSkladista], [VrstaInventure] HAVING COUNT(*) > 1) DROP INDEX [IX_InventuraG] ON [dbo].[InventuraG] WITH ( ONLINE = OFF )"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' The index is rebuilt as UNIQUE over all five columns. If existing rows repeat the same
        ' MT, Godina, BrInventure, VrstaSkladista and VrstaInventure, the old index is not dropped,
        ' the create fails, the error is swallowed, and the old IX_InventuraG stays as it is.
        Try

            ' The vbTab characters only add whitespace to the statement text. With DROP_EXISTING =
            ' OFF, this create depends on the drop above having already removed any index of the
            ' same name.
            strSQL = " CREATE UNIQUE NONCLUSTERED INDEX [IX_InventuraG] ON [dbo].[InventuraG] " &
" (" &
vbTab & "[MT] ASC," &
vbTab & "[Godina] ASC," &
vbTab & "[BrInventure] ASC," &
vbTab & "[VrstaSkladista] ASC," &
vbTab & "[VrstaInventure] ASC" &
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"
            SQLcmd.CommandText = strSQL
            SQLcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

End Module
