' Schema-upgrade steps for an SQL Server database, written as private routines of a partial module
' that run one after another on a caller-supplied connection and the module-level transaction
' mTransaction. Each routine builds its own SqlCommand and runs guarded DDL: INFORMATION_SCHEMA
' checks skip a table or column that already exists, so the steps can be rerun. New tables are
' created first, and their named default constraints are added by a second batch. Most failures
' are caught and ignored. The PTT column changes instead report errors in an XtraMessageBox. One
' routine changes data rather than schema, and Adresar2_DatumIzmjene only works once the Adresar2
' table exists.
Imports System.Data.SqlClient

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars

Partial Module modUpdateBaze
    ''' <summary>
    ''' Creates the RacuniK and MPRK tables, which have the same columns: an identity ID with a
    ''' clustered primary key, two bigint references and a datetime. The two tables sit in separate
    ''' Try blocks, so a failure on RacuniK, including the expected failure when its defaults
    ''' already exist, does not stop MPRK from being created.
    ''' </summary>
    Private Sub RacuniK(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        ' The command is enlisted in mTransaction, so these statements commit or roll back with
        ' the caller's other upgrade steps. CommandTimeout 0 lets a long table alteration run
        ' without the client giving up.
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try

            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'RacuniK' )  " _
            + "CREATE TABLE [dbo].[RacuniK]( " _
            + "	[ID] [bigint] IDENTITY(1,1) NOT NULL, " _
            + "	[IDRacuna] [bigint] NOT NULL, " _
            + "	[IDOper] [bigint] NOT NULL, " _
            + "	[Vrijeme] [datetime] NOT NULL, " _
            + " CONSTRAINT [PK_RacuniK] PRIMARY KEY CLUSTERED " _
            + " ( " _
            + "	[ID] ASC " _
            + ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' A DEFAULT of 0 on a datetime column converts to SQL Server's base date 1900-01-01.
            ' When the table already existed, these adds fail and the empty Catch hides the error.
            SQL = " ALTER TABLE [dbo].[RacuniK] ADD  CONSTRAINT [DF_RacuniK_IDRacuna]  DEFAULT ((0)) FOR [IDRacuna];" _
            + " ALTER TABLE [dbo].[RacuniK] ADD  CONSTRAINT [DF_RacuniK_IDOper]  DEFAULT ((0)) FOR [IDOper];" _
            + " ALTER TABLE [dbo].[RacuniK] ADD  CONSTRAINT [DF_RacuniK_Vrijeme]  DEFAULT ((0)) FOR [Vrijeme]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex1 As Exception

        End Try
        Try

            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MPRK' )  " _
            + "CREATE TABLE [dbo].[MPRK]( " _
            + "	[ID] [bigint] IDENTITY(1,1) NOT NULL, " _
            + "	[IDRacuna] [bigint] NOT NULL, " _
            + "	[IDOper] [bigint] NOT NULL, " _
            + "	[Vrijeme] [datetime] NOT NULL, " _
            + " CONSTRAINT [PK_MPRK] PRIMARY KEY CLUSTERED " _
            + " ( " _
            + "	[ID] ASC " _
            + ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            SQL = " ALTER TABLE [dbo].[MPRK] ADD  CONSTRAINT [DF_MPRK_IDRacuna]  DEFAULT ((0)) FOR [IDRacuna];" _
            + " ALTER TABLE [dbo].[MPRK] ADD  CONSTRAINT [DF_MPRK_IDOper]  DEFAULT ((0)) FOR [IDOper];" _
            + " ALTER TABLE [dbo].[MPRK] ADD  CONSTRAINT [DF_MPRK_Vrijeme]  DEFAULT ((0)) FOR [Vrijeme]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex1 As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds an Opcija column to Kase. Because the column is NOT NULL with a default, SQL Server
    ''' fills every existing till row with the string '0;0;0;0', which is four zero fields separated
    ''' by semicolons.
    ''' </summary>
    Private Sub KasaOpcije(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Kase' AND COLUMN_NAME = 'Opcija') ALTER TABLE Kase ADD Opcija nvarchar(100) NOT NULL DEFAULT '0;0;0;0'"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Extends AdresarEvidencijski with country columns, then converts the PTT column of both
    ''' Adresar and AdresarEvidencijski to NVARCHAR(50) NOT NULL. Each table's conversion has its
    ''' own Try block, so a failure on Adresar still lets AdresarEvidencijski be converted. Unlike
    ''' the other routines, a failed conversion is reported to the user instead of being ignored.
    ''' </summary>
    Private Sub Adresar_AdresarEvidencijski_PTT(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            ' If adding Drzava throws, the id_drzave add below is skipped as well, because both
            ' statements share this Try. Existing rows get '' and 1 respectively.
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'Drzava') ALTER TABLE AdresarEvidencijski ADD Drzava nvarchar(50) NOT NULL DEFAULT ''"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'id_drzave') ALTER TABLE AdresarEvidencijski ADD id_drzave int NOT NULL DEFAULT 1"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The default constraint is dropped first because SQL Server refuses ALTER COLUMN
            ' while a default constraint depends on the column. The sysobjects check with type 'D'
            ' makes the drop a no-op when the constraint is absent.
            SQL = " IF  EXISTS (SELECT * FROM dbo.sysobjects WHERE id = OBJECT_ID(N'[DF_Adresar_PTT]') AND type = 'D') BEGIN ALTER TABLE [dbo].[Adresar] DROP CONSTRAINT [DF_Adresar_PTT] END"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' This fails if any existing PTT value is NULL or is longer than 50 characters. The
            ' failure goes to the message box below, and the default is then not re-created.
            SQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'PTT') BEGIN ALTER TABLE Adresar ALTER COLUMN PTT NVARCHAR(50) NOT NULL END"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' This re-creates the default dropped above under the same name, so rerunning the
            ' routine repeats the same drop, alter and add cycle without conflict.
            SQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'PTT') BEGIN ALTER TABLE Adresar ADD  CONSTRAINT [DF_Adresar_PTT]  DEFAULT ('') FOR [PTT] END"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Shows a DevExpress error dialog with the SQL error text appended. Execution then
            ' continues with the AdresarEvidencijski conversion, and no exception is rethrown to
            ' the caller.
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI PTT - TABLICA Adresar" & vbCrLf & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message, "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' This is the same drop, alter and re-add sequence as for Adresar, applied to
        ' AdresarEvidencijski with its own constraint name.
        Try
            SQL = " IF  EXISTS (SELECT * FROM dbo.sysobjects WHERE id = OBJECT_ID(N'[DF_AdresarEvidencijski_PTT]') AND type = 'D') BEGIN ALTER TABLE [dbo].AdresarEvidencijski DROP CONSTRAINT [DF_AdresarEvidencijski_PTT] END"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            SQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'PTT') BEGIN ALTER TABLE AdresarEvidencijski ALTER COLUMN PTT NVARCHAR(50) NOT NULL END"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            SQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'PTT') BEGIN ALTER TABLE AdresarEvidencijski ADD  CONSTRAINT [DF_AdresarEvidencijski_PTT]  DEFAULT ('') FOR [PTT] END"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI PTT - TABLICA AdresarEvidencijski" & vbCrLf & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message, "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds IDOperStorno to RacuniG and MPRGlava, with 0 filled into existing rows. Both adds share
    ''' one Try, so if the RacuniG add throws, MPRGlava is not altered.
    ''' </summary>
    Private Sub Racuni_IDOperStorno(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'IDOperStorno') ALTER TABLE RacuniG ADD IDOperStorno bigint NOT NULL DEFAULT 0"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'IDOperStorno') ALTER TABLE MPRGlava ADD IDOperStorno bigint NOT NULL DEFAULT 0"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds a bit flag to Config. The NOT NULL DEFAULT 1 sets it to true on every existing
    ''' configuration row.
    ''' </summary>
    Private Sub Config_HHJaciOdAkcije(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'HHJaciOdAkcije') ALTER TABLE Config ADD HHJaciOdAkcije bit NOT NULL DEFAULT 1"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates the LOG table. Its ID is a plain bigint primary key with no IDENTITY, so inserting
    ''' code must supply a unique ID; a repeated ID is rejected by PK_LOG. Akcija is varchar(max),
    ''' not nvarchar like the other text columns.
    ''' </summary>
    Private Sub LOG_gluposti(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'LOG' )  " _
            + "CREATE TABLE [dbo].[LOG]( " _
            + "	[ID] [bigint] NOT NULL, " _
            + "	[Centrala] [bit] NOT NULL, " _
            + "	[MT] [int] NOT NULL, " _
            + "	[Kasa] [int] NOT NULL, " _
            + "	[Godina] [int] NOT NULL, " _
            + "	[Datum] [datetime] NOT NULL, " _
            + "	[Operater] [nvarchar](100) NOT NULL, " _
            + "	[Aplikacija] [nvarchar](100) NOT NULL, " _
            + "	[Akcija] [varchar](max) NOT NULL, " _
            + "	[PC] [nvarchar](100) NOT NULL, " _
            + "	[SmartCommStatus] [int] NOT NULL, " _
            + " CONSTRAINT [PK_LOG] PRIMARY KEY CLUSTERED " _
            + " ( " _
            + "	[ID] ASC " _
            + ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' These defaults let an insert omit columns. Omitted numeric fields become 0, text
            ' fields become '', and Datum becomes 1900-01-01 because 0 converts to the base date.
            ' On a rerun the adds throw and the error is ignored.
            SQL = " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_ID]  DEFAULT ((0)) FOR [ID];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Centrala]  DEFAULT ((0)) FOR [Centrala];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_MT]  DEFAULT ((0)) FOR [MT];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Kasa]  DEFAULT ((0)) FOR [Kasa];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Godina]  DEFAULT ((0)) FOR [Godina];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Datum]  DEFAULT ((0)) FOR [Datum];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Operater]  DEFAULT ('') FOR [Operater];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Aplikacija]  DEFAULT ('') FOR [Aplikacija];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_Akcija]  DEFAULT ('') FOR [Akcija];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_PC]  DEFAULT ('') FOR [PC];" _
            + " ALTER TABLE [dbo].[LOG] ADD  CONSTRAINT [DF_LOG_SmartCommStatus]  DEFAULT ((0)) FOR [SmartCommStatus]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds change-tracking columns to Adresar2. This requires the Adresar2 table to exist. If it
    ''' does not exist yet, the ALTER throws, the empty Catch hides it, and the columns are not
    ''' added on that run.
    ''' </summary>
    Private Sub Adresar2_DatumIzmjene(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            ' With DEFAULT 0, existing rows receive 1900-01-01 as DATUM_IZMJENE. PROMJENA is
            ' filled with 1 for existing rows, and its add is skipped if this first add throws.
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar2' AND COLUMN_NAME = 'DATUM_IZMJENE') ALTER TABLE Adresar2 ADD DATUM_IZMJENE DateTime NOT NULL DEFAULT 0"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar2' AND COLUMN_NAME = 'PROMJENA') ALTER TABLE Adresar2 ADD PROMJENA int NOT NULL DEFAULT 1"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds an int setting StanjeArtikala to Config, with existing rows set to 1. The
    ''' INFORMATION_SCHEMA check makes reruns a no-op.
    ''' </summary>
    Private Sub Config_StanjeArtikala(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'StanjeArtikala') ALTER TABLE Config ADD StanjeArtikala int NOT NULL DEFAULT 1"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds an int setting VrstaNC to Config, with existing rows set to 1, following the same
    ''' guarded pattern as the other Config columns.
    ''' </summary>
    Private Sub Config_VrstaNC(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'VrstaNC') ALTER TABLE Config ADD VrstaNC int NOT NULL DEFAULT 1"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates a header table, UskladjenjeSankaG, and an item table, UskladjenjeSankaS. Neither ID
    ''' column is an identity, so callers assign IDs. The header ID is a primary key, but the item
    ''' table has no key, so duplicate item rows are accepted.
    ''' </summary>
    Private Sub UskladjenjeSankova_tbl(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        ' UskladjenjeSankaG and UskladjenjeSankaS are created in separate Try blocks, in that order.
        Try
            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'UskladjenjeSankaG' )  " _
            + "CREATE TABLE [dbo].[UskladjenjeSankaG]( " _
            + "	[ID] [bigint] NOT NULL, " _
            + "	[MT] [int] NOT NULL, " _
            + "	[Broj] [int] NOT NULL, " _
            + "	[Godina] [int] NOT NULL, " _
            + "	[Datum] [datetime] NOT NULL, " _
            + "	[UserZaklj] [nvarchar](255) NOT NULL, " _
            + " CONSTRAINT [PK_UskladjenjeSankaG] PRIMARY KEY CLUSTERED " _
            + " ( " _
            + "	[ID] ASC " _
            + ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' On reruns these adds throw because the defaults already exist, and the error is
            ' ignored.
            SQL = " ALTER TABLE [dbo].[UskladjenjeSankaG] ADD  CONSTRAINT [DF_UskladjenjeSankaG_ID]  DEFAULT ((0)) FOR [ID];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaG] ADD  CONSTRAINT [DF_UskladjenjeSankaG_MT]  DEFAULT ((0)) FOR [MT];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaG] ADD  CONSTRAINT [DF_UskladjenjeSankaG_Broj]  DEFAULT ((0)) FOR [Broj];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaG] ADD  CONSTRAINT [DF_UskladjenjeSankaG_Godina]  DEFAULT ((0)) FOR [Godina];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaG] ADD  CONSTRAINT [DF_UskladjenjeSankaG_Datum]  DEFAULT ((0)) FOR [Datum];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaG] ADD  CONSTRAINT [DF_UskladjenjeSankaG_UserZaklj]  DEFAULT ('') FOR [UserZaklj]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try
            ' Kolicina is numeric(18, 3), which keeps three decimals. For example, 1.2345 is
            ' stored rounded to 1.235.
            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'UskladjenjeSankaS' )  " _
            + "CREATE TABLE [dbo].[UskladjenjeSankaS]( " _
            + "	[ID] [bigint] NOT NULL, " _
            + "	[SaSanka] [bigint] NOT NULL, " _
            + "	[NaSank] [bigint] NOT NULL, " _
            + "	[IDArtikla] [bigint] NOT NULL, " _
            + "	[Kolicina] [numeric](18, 3) NOT NULL " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' As with the header table, these adds succeed only on the run that creates the table.
            SQL = " ALTER TABLE [dbo].[UskladjenjeSankaS] ADD  CONSTRAINT [DF_UskladjenjeSankaS_ID]  DEFAULT ((0)) FOR [ID];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaS] ADD  CONSTRAINT [DF_UskladjenjeSankaS_SaSanka]  DEFAULT ((0)) FOR [SaSanka];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaS] ADD  CONSTRAINT [DF_UskladjenjeSankaS_NaSank]  DEFAULT ((0)) FOR [NaSank];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaS] ADD  CONSTRAINT [DF_UskladjenjeSankaS_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" _
            + " ALTER TABLE [dbo].[UskladjenjeSankaS] ADD  CONSTRAINT [DF_UskladjenjeSankaS_Kolicina]  DEFAULT ((0)) FOR [Kolicina]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds two bit flags with different starting values. Existing ZaduzenjeSankaG rows get
    ''' Uskladjenje 0, and existing InventuraSankG rows get Uskladjeno 1. Separate Try blocks let
    ''' the second column be added even if the first add fails.
    ''' </summary>
    Private Sub ZaduzenjeSanka_Uskladjenje(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ZaduzenjeSankaG' AND COLUMN_NAME = 'Uskladjenje') ALTER TABLE ZaduzenjeSankaG ADD Uskladjenje bit NOT NULL DEFAULT 0"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraSankG' AND COLUMN_NAME = 'Uskladjeno') ALTER TABLE InventuraSankG ADD Uskladjeno bit NOT NULL DEFAULT 1"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates PodsankoviArtikli with a composite clustered key on MT, IDSanka and IDArtikla, so
    ''' each article appears at most once per MT and IDSanka pair. Inserting the same triple again
    ''' is rejected.
    ''' </summary>
    Private Sub PodsankoviArtikli(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try
            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PodsankoviArtikli' )  " _
            + "CREATE TABLE [dbo].[PodsankoviArtikli]( " _
            + "	[MT] [int] NOT NULL, " _
            + "	[IDSanka] [int] NOT NULL, " _
            + "	[IDArtikla] [bigint] NOT NULL, " _
            + "CONSTRAINT [PK_PodsankoviArtikli] PRIMARY KEY CLUSTERED " _
            + "( " _
            + "	[MT] ASC, " _
            + "	[IDSanka] ASC, " _
            + "	[IDArtikla] ASC " _
            + ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' These defaults fill key columns, so an insert that omits all three writes the triple
            ' (0, 0, 0), and only one such row can exist.
            SQL = " ALTER TABLE [dbo].[PodsankoviArtikli] ADD  CONSTRAINT [DF_PodsankoviArtikli_MT]  DEFAULT ((0)) FOR [MT];" _
            + " ALTER TABLE [dbo].[PodsankoviArtikli] ADD  CONSTRAINT [DF_PodsankoviArtikli_IDSanka]  DEFAULT ((0)) FOR [IDSanka];" _
            + " ALTER TABLE [dbo].[PodsankoviArtikli] ADD  CONSTRAINT [DF_PodsankoviArtikli_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changes data rather than schema. It looks up every Adresar and AdresarEvidencijski row whose
    ''' PB equals a fixed value and sets that row's name column to a fixed company name. This
    ''' routine leaves CommandTimeout at the ADO.NET default of 30 seconds.
    ''' </summary>
    Private Sub PostaviRALTERIX(Optional myConnection As SqlConnection = Nothing)
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        Dim dt As DataTable = Nothing
        Dim SQL As String = ""

        Try

            ' The lookup goes through SelectResult rather than oCmd. Each returned ID is then
            ' updated one row at a time. If the lookup throws, the Catch skips both updates.
            dt = SelectResult("Select ID from Adresar where PB='26658721006'", False, Nothing)
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' Adresar stores the name in NazivTvrtke, while AdresarEvidencijski uses
                    ' Naziv, as in the second loop below.
                    SQL = "UPDATE Adresar SET NazivTvrtke = 'RALTERIX d.o.o' where ID=@ID"
                    oCmd.CommandText = SQL
                    ' Clearing the parameters before each AddWithValue is needed because the same
                    ' command is reused on every pass. Without the clear, a second @ID would be
                    ' added on the next pass, and the SQL command would carry the same parameter
                    ' name twice.
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@ID", dt.Rows(i)("ID"))
                    oCmd.ExecuteNonQuery()
                Next
            End If

            ' This runs only if the Adresar pass finished without an exception, since both passes
            ' share one Try.
            dt = SelectResult("Select ID from AdresarEvidencijski where PB='26658721006'", False, Nothing)
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    SQL = "UPDATE AdresarEvidencijski SET Naziv = 'RALTERIX d.o.o' where ID=@ID"
                    oCmd.CommandText = SQL
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@ID", dt.Rows(i)("ID"))
                    oCmd.ExecuteNonQuery()
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates the Adresar2 table, keyed by the text column SIFRA. Every column is NOT NULL
    ''' nvarchar, and the named defaults below give each column an empty string.
    ''' </summary>
    Private Sub Adresar2(Optional myConnection As SqlConnection = Nothing)
        Dim SQL As String = ""
        Dim oCmd As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        oCmd.CommandTimeout = 0

        Try

            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Adresar2' )  " _
            + "CREATE TABLE [dbo].[Adresar2]( " _
            + "	[SIFRA] [nvarchar](50) NOT NULL, " _
            + "	[NAZIV] [nvarchar](255) NOT NULL, " _
            + "	[ADRESA] [nvarchar](255) NOT NULL, " _
            + "	[POSTA] [nvarchar](255) NOT NULL, " _
            + "	[OIB] [nvarchar](255) NOT NULL, " _
            + "	[KONTAKT] [nvarchar](255) NOT NULL, " _
            + " CONSTRAINT [PK_Adresar2] PRIMARY KEY CLUSTERED " _
            + " ( " _
            + "	[SIFRA] ASC " _
            + ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " _
            + ") ON [PRIMARY]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

            ' The '' default also covers the key SIFRA, so an insert without SIFRA stores an empty
            ' key, and a second such insert violates PK_Adresar2.
            SQL = " ALTER TABLE [dbo].[Adresar2] ADD  CONSTRAINT [DF_Adresar2_SIFRA]  DEFAULT ('') FOR [SIFRA];" _
            + " ALTER TABLE [dbo].[Adresar2] ADD  CONSTRAINT [DF_Adresar2_NAZIV]  DEFAULT ('') FOR [NAZIV];" _
            + " ALTER TABLE [dbo].[Adresar2] ADD  CONSTRAINT [DF_Adresar2_ADRESA]  DEFAULT ('') FOR [ADRESA];" _
            + " ALTER TABLE [dbo].[Adresar2] ADD  CONSTRAINT [DF_Adresar2_POSTA]  DEFAULT ('') FOR [POSTA];" _
            + " ALTER TABLE [dbo].[Adresar2] ADD  CONSTRAINT [DF_Adresar2_OIB]  DEFAULT ('') FOR [OIB];" _
            + " ALTER TABLE [dbo].[Adresar2] ADD  CONSTRAINT [DF_Adresar2_KONTAKT]  DEFAULT ('') FOR [KONTAKT]"
            oCmd.CommandText = SQL
            oCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

End Module
