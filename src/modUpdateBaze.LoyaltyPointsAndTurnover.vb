' Brings a SQL Server database up to the schema and data this program expects. Each public Sub is
' one change set: it adds columns, creates tables, rebuilds a primary key or corrects data. Every
' Sub builds one SqlCommand on the given connection, enlisted in mTransaction, and reuses it by
' swapping CommandText before each ExecuteNonQuery. Column additions check INFORMATION_SCHEMA
' first, so reruns do nothing, while bare CREATE TABLE statements rely on the error raised when
' the table exists, which the empty Catch discards. No Sub depends on another's output, and only
' PPDA_NE reports a failure to the user.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports DevExpress.LookAndFeel
Imports System.Data.OracleClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds DatumOtklj and UserOtklj to ProizvodnjaG in separate Try blocks, so a failure on the
    ''' first column does not stop the second. Existing rows get the defaults: datetime 0 converts
    ''' to 1900-01-01, and the user name becomes an empty string.
    ''' </summary>
    Public Sub DatumOtkljUserOtkljProizvodnja(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        ' The command starts with empty text and is repointed before each run. The connection must
        ' already be open, because ExecuteNonQuery on a closed or Nothing connection throws, and
        ' that error lands silently in the Catch.
        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        ' Zero means no time limit, so adding a NOT NULL column to a large table is not cut off
        ' partway through.
        cmdInsert.CommandTimeout = 0

        Try
            ' The existence check turns the ALTER into a no-op on later runs. Because the column
            ' is NOT NULL, SQL Server needs the DEFAULT to fill rows already in the table.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ProizvodnjaG' AND COLUMN_NAME = 'DatumOtklj') " & _
                    " ALTER TABLE ProizvodnjaG ADD DatumOtklj datetime NOT NULL DEFAULT (0)"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ProizvodnjaG' AND COLUMN_NAME = 'UserOtklj') " & _
                    " ALTER TABLE ProizvodnjaG ADD UserOtklj nvarchar(255) NOT NULL DEFAULT ('')"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Adds a flag and a from/to date pair to PovratG, each in its own Try. Existing rows get 0 for
    ''' the flag and 1900-01-01 for both dates, so an unset period reads as that date rather than
    ''' NULL.
    ''' </summary>
    Public Sub OdjavaKonsignacijeProdaja(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovratG' AND COLUMN_NAME = 'OdjavaProdaje') " & _
                    " ALTER TABLE PovratG ADD OdjavaProdaje bit NOT NULL DEFAULT (0)"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovratG' AND COLUMN_NAME = 'PeriodOdjaveProdajeOd') " & _
                    " ALTER TABLE PovratG ADD PeriodOdjaveProdajeOd datetime NOT NULL DEFAULT (0)"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovratG' AND COLUMN_NAME = 'PeriodOdjaveProdajeDo') " & _
                    " ALTER TABLE PovratG ADD PeriodOdjaveProdajeDo datetime NOT NULL DEFAULT (0)"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' A data correction rather than a schema change: it clears ppda on artikli rows whose pp is 0.
    ''' After one successful run no row matches, so repeated calls update nothing. A failure is
    ''' shown in a DevExpress message box but is not rethrown.
    ''' </summary>
    Public Sub PPDA_NE(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0


        Try
            cmdInsert.CommandText = "update artikli set ppda=0 where ppda=1 and pp=0"
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show("GREŠKA PRI ( update artikli set ppda=0 where ppda=1 and pp=0 ).", "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Creates LoyalityGratis, then adds Gratis and nGratis to CjenikLoyality, which this code does
    ''' not create and so must already exist.
    ''' </summary>
    Public Sub LoyalityGratis(Optional ByVal myConnection As SqlConnection = Nothing)


        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            ' There is no existence guard here, so after the first run this CREATE fails because
            ' the table exists, and the empty Catch absorbs the error. The table has no primary
            ' key, so duplicate rows are accepted.
            sSQL = " CREATE TABLE [dbo].[LoyalityGratis](" & _
                    " [Kartica] [nvarchar](100) NOT NULL," & _
                    " [MT] [bigint] NOT NULL," & _
                    " [Datum] [datetime] NOT NULL," & _
                    " [Operater] [int] NOT NULL," & _
                    " [IDArtikla] [bigint] NOT NULL," & _
                    " [Gratis] [bit] NOT NULL," & _
                    " [nGratis] [int] NOT NULL" & _
                    " ) ON [PRIMARY]"
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        Try
            ' Both columns share one Try, so if this ALTER throws, for example because
            ' CjenikLoyality is missing, nGratis is not attempted.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'CjenikLoyality' AND COLUMN_NAME = 'Gratis') " & _
                    " ALTER TABLE CjenikLoyality ADD Gratis bit NOT NULL DEFAULT 0"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()


            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'CjenikLoyality' AND COLUMN_NAME = 'nGratis') " & _
                    " ALTER TABLE CjenikLoyality ADD nGratis int NOT NULL DEFAULT 0"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds Iban and Swift text columns to Config, empty by default. They share one Try, so Swift
    ''' is added only when the Iban step does not throw.
    ''' </summary>
    Public Sub IbanSwift(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Iban') " & _
                    " ALTER TABLE Config ADD Iban nvarchar(100) NOT NULL DEFAULT ('')"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Swift') " & _
                    " ALTER TABLE Config ADD Swift nvarchar(100) NOT NULL DEFAULT ('')"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub PovratPoreza(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            ' Checking INFORMATION_SCHEMA.COLUMNS on the table name alone works as a table-exists
            ' test, since an existing table has at least one column. The key on MT plus IDRacuna
            ' allows one row per receipt ID per MT, so a second insert for the same pair fails.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovratPoreza')" & _
                   " CREATE TABLE [dbo].[PovratPoreza](" & _
                    "[MT] [int] NOT NULL," & _
                    "[Kasa] [int] NULL," & _
                    "[IDRacuna] [bigint] NOT NULL," & _
                    "[Godina] [int] NULL," & _
                    "[RBPovrata] [int] NULL," & _
                    "[Z] [int] NULL," & _
                    "[Datum] [datetime] NULL," & _
                    "[IznosPovrata] [numeric](18, 2) NULL," & _
                    "[Operater] [int] NULL," & _
                    "[Napomena] [nvarchar](100) NULL," & _
                    "CONSTRAINT [PK_PovratPoreza] PRIMARY KEY CLUSTERED " & _
                    " ([MT] ASC, " & _
                    "[IDRacuna] Asc " & _
                    " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY]"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the SkupljaBodove flag to LoyalityCard, set to 0 for existing cards, and creates
    ''' LoyalityPostavkeBodovi. The two steps have separate Try blocks, so either can succeed on its
    ''' own.
    ''' </summary>
    Public Sub LoyalityCardBodovi(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'SkupljaBodove') " & _
                    " ALTER TABLE LoyalityCard ADD SkupljaBodove bit NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try

            ' ID is an IDENTITY, so the server numbers rows from 1 in steps of 1, and inserts must
            ' leave ID out. Without a guard, this CREATE throws on reruns and the error is
            ' ignored.
            sSQL = " CREATE TABLE [dbo].[LoyalityPostavkeBodovi](" & _
                    " [ID] [bigint] IDENTITY(1,1) NOT NULL," & _
                    " [Kartica] [nvarchar](100) NOT NULL," & _
                    " [BodUlaz] [int] NOT NULL," & _
                    " [BodIzlaz] [int] NOT NULL," & _
                    " [MinPotrosnja] [int] NOT NULL," & _
                    " [VrijediOd] [datetime] NOT NULL," & _
                    " [VrijediDo] [datetime] NOT NULL," & _
                    " CONSTRAINT [PK_LoyalityPostavkeBodovi] PRIMARY KEY CLUSTERED " & _
                    " (" & _
                    " [ID] ASC" & _
                    " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                    " ) ON [PRIMARY]"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the primary key of Placanja with a clustered key over MT, Godina, Ura, Broj, RB and
    ''' VrstaDokumenta. It drops and re-adds the key on every call, even when the key already has
    ''' this shape, so each run rebuilds the table's clustered index.
    ''' </summary>
    Public Sub PlacanjaIndexi(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            ' The sys.indexes check lets a database without PK_Placanja skip straight to the add.
            ' The drop must come first, because a table can hold only one primary key.
            sSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[Placanja]') AND name = N'PK_Placanja')" & _
                    " ALTER TABLE [dbo].[Placanja] DROP CONSTRAINT [PK_Placanja]"
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            ' The drop and the add share one Try. If the add throws, for example when two rows
            ' repeat all six values or a key column allows NULL, the error is discarded after the
            ' drop has already run inside mTransaction.
            sSQL = " ALTER TABLE [dbo].[Placanja] ADD  CONSTRAINT [PK_Placanja] PRIMARY KEY CLUSTERED" & _
                    " (" & _
                    " [MT] ASC," & _
                    " [Godina] ASC," & _
                    " [Ura] ASC," & _
                    " [Broj] ASC," & _
                    " [RB] ASC," & _
                    " [VrstaDokumenta] ASC" & _
                    " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates LoyalityPrometG, LoyalityPrometS, LoyalityBodovi and LoyalityIskoristeniBodovi, then
    ''' adds the later columns of the two Promet tables under existence guards.
    ''' </summary>
    Public Sub Loyality_Promet(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""

        Dim cmdInsert As SqlCommand = New SqlCommand(sSQL, myConnection, mTransaction)
        cmdInsert.CommandTimeout = 0

        Try
            ' ID is a plain bigint, not an IDENTITY, so the inserting code must supply it, and the
            ' key rejects a repeated ID. The vbTab only adds whitespace to the statement.
            sSQL = " CREATE TABLE [dbo].[LoyalityPrometG](" & _
                   " [ID] [bigint] NOT NULL," & _
                   " [Kartica] [nvarchar](100) NOT NULL," & _
                   " [MT] [bigint] NOT NULL," & _
                   " [Datum] [datetime] NOT NULL," & _
                   " [Operater] [int] NOT NULL," & _
                   " CONSTRAINT [PK_LoyalityPrometG] PRIMARY KEY CLUSTERED " & _
                   " ( " & vbTab & _
                   "[ID] ASC" & _
                   " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                   " ) ON [PRIMARY]"
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' This has its own Try, so LoyalityPrometS is created even when LoyalityPrometG
            ' already exists and its CREATE throws.
            sSQL = " CREATE TABLE [dbo].[LoyalityPrometS](" & _
                   " [ID] [bigint] NOT NULL," & _
                   " [IDArtikla] [bigint] NOT NULL," & _
                   " [Kolicina] [numeric](18, 3) NOT NULL," & _
                   " [MPC] [numeric](18, 2) NOT NULL," & _
                   " [Popust] [numeric](18, 2) NOT NULL" & _
                   " ) ON [PRIMARY]"

            ' LoyalityPrometS carries an ID as LoyalityPrometG does, but it has no key, so one ID
            ' may appear on many rows.
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()


        Catch ex As Exception

        End Try


        Try
            sSQL = " CREATE TABLE [dbo].[LoyalityBodovi](" & _
                   " [Kartica] [nvarchar](100) NOT NULL," & _
                   " [MT] [bigint] NOT NULL," & _
                   " [UkupnoBodova] [bigint] NOT NULL" & _
                   " ) ON [PRIMARY]"
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            ' The two default constraints are sent in one batch, separated by a semicolon. On
            ' reruns the CREATE above throws first, so this ALTER is skipped instead of failing on
            ' the already named constraints.
            sSQL = " ALTER TABLE [dbo].[LoyalityBodovi] ADD  CONSTRAINT [DF_LoyalityBodovi_Kartica]  DEFAULT ('') FOR [Kartica] ;" & _
                   " ALTER TABLE [dbo].[LoyalityBodovi] ADD  CONSTRAINT [DF_LoyalityBodovi_UkupnoBodova]  DEFAULT ((0)) FOR [UkupnoBodova]"
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' Like LoyalityBodovi and LoyalityPrometS, this table has no primary key, and its
            ' CREATE relies on the Catch when the table already exists.
            sSQL = " CREATE TABLE [dbo].[LoyalityIskoristeniBodovi](" & _
                   " [Kartica] [nvarchar](100) NOT NULL," & _
                   " [MT] [bigint] NOT NULL," & _
                   " [DatumKoristenjaBodova] [datetime] NOT NULL," & _
                   " [IskoristenoBodova] [int] NOT NULL," & _
                   " [OperaterKoristenja] [int] NOT NULL" & _
                   " ) ON [PRIMARY]"
            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' Every remaining column is added in this single Try, in the order listed. A throw at
            ' any step leaves all later columns missing until a call in which the earlier steps
            ' succeed. Each NOT NULL column gets a zero default, which fills existing rows.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometG' AND COLUMN_NAME = 'Popust') " & _
                   " ALTER TABLE LoyalityPrometG ADD Popust numeric(18,2) NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            ' The five OpcijaIDGrupeN and OpcijaIDN pairs repeat one pattern. Adding another
            ' column means adding one guarded ALTER, with the table and column names in the check
            ' matching the ones altered.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaIDGrupe1') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaIDGrupe1 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaID1') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaID1 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()


            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaIDGrupe2') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaIDGrupe2 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaID2') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaID2 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaIDGrupe3') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaIDGrupe3 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaID3') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaID3 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaIDGrupe4') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaIDGrupe4 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaID4') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaID4 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaIDGrupe5') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaIDGrupe5 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'OpcijaID5') " & _
                   " ALTER TABLE LoyalityPrometS ADD OpcijaID5 int NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            ' Ambalaza and Iznos are numeric(18,2), the same scale as MPC and Popust, while the
            ' Opcija columns are int.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'Ambalaza') " & _
                   " ALTER TABLE LoyalityPrometS ADD Ambalaza numeric(18,2) NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometS' AND COLUMN_NAME = 'Iznos') " & _
                   " ALTER TABLE LoyalityPrometS ADD Iznos numeric(18,2) NOT NULL DEFAULT ((0))"

            cmdInsert.CommandText = sSQL
            cmdInsert.ExecuteNonQuery()


        Catch ex As Exception

        End Try
    End Sub


End Module
