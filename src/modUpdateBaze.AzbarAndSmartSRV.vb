' Brings an SQL Server database schema up to date by adding missing columns, tables and default
' constraints. Each private Sub builds one SqlCommand on the given connection and the module's
' shared mTransaction, then reuses it for several DDL batches by swapping CommandText. Every batch
' first checks INFORMATION_SCHEMA, so running a routine again on an upgraded database changes
' nothing. Each Try has an empty Catch, so a failing statement ends only that block and never
' reaches the caller. Order matters within a routine: AzbarSN creates its table before adding
' defaults, and Racuni_SmartSRVStatus adds its columns before replacing their default constraints.
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports System.Math
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds five text columns to MT. All five ALTERs share one Try, so if one throws, the later
    ''' ones are skipped for this run. Because each checks for its own column first, the next run
    ''' adds only the ones still missing. NOT NULL with DEFAULT '' lets SQL Server add the column to
    ''' a table that already has rows, filling each existing row with ''.
    ''' </summary>
    Private Sub MT_FiskalizacijaSLO(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        ' The command is built outside the Try and reused for every statement. If myConnection is
        ' left at its default of Nothing, the constructor still succeeds. The first
        ' ExecuteNonQuery then throws inside the Try, the exception is swallowed, and no column is
        ' added.
        mycmd = New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 means no limit, so an ALTER on a large table is not cut off while it
        ' rewrites rows.
        mycmd.CommandTimeout = 0

        Try
            ' The existence test matches on table and column name only, not on schema. The
            ' nvarchar lengths (20, 4, 5, 4, 1) cap what later code can store in each column.
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'MTFiskalnaOznaka') ALTER TABLE MT ADD MTFiskalnaOznaka nvarchar(20) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'BrojKatOpcine') ALTER TABLE MT ADD BrojKatOpcine nvarchar(4) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'BrojCestice') ALTER TABLE MT ADD BrojCestice nvarchar(5) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'BrojPodCestice') ALTER TABLE MT ADD BrojPodCestice nvarchar(4) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'TipPokretne') ALTER TABLE MT ADD TipPokretne nvarchar(1) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds three columns to Odjeli. The two int columns default to 0 and the text column defaults
    ''' to '', so existing rows get those values. One shared Try means a failure on Tipka skips
    ''' TipkaTekst and TipkaBoja until the next run.
    ''' </summary>
    Private Sub Odjeli_BrzeTipke(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'Tipka') ALTER TABLE Odjeli ADD Tipka int NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'TipkaTekst') ALTER TABLE Odjeli ADD TipkaTekst nvarchar(30) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'TipkaBoja') ALTER TABLE Odjeli ADD TipkaBoja int NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates AzbarSZ only when no table of that name exists, so an existing table keeps its old
    ''' layout even if this definition changes. The clustered primary key spans nine columns,
    ''' including Kolicina and DatumFisk, but not Istoceno. Two rows that differ only in Istoceno
    ''' therefore collide, and the second insert is rejected.
    ''' </summary>
    Private Sub AzbarSZ(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            ' Constraint names such as DF_Azbar_Z are unique across the schema, so they must not
            ' clash with the DF_Azbar_* names used for AzbarSN. A clash makes the whole CREATE
            ' fail, and the empty Catch hides it. A datetime default of 0 is converted by SQL
            ' Server to its base datetime value.
            MySQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'AzbarSZ' ) " & _
                             " CREATE TABLE [dbo].[AzbarSZ](" & _
                             " 	[MT] [int] NOT NULL CONSTRAINT [DF_AzbarSZ_MT]  DEFAULT ((0))," & _
                             " 	[Kasa] [int] NOT NULL CONSTRAINT [DF_AzbarSZ_Kasa]  DEFAULT ((0))," & _
                             " 	[Port] [int] NOT NULL CONSTRAINT [DF_AzbarSZ_Port]  DEFAULT ((0))," & _
                             " 	[IDArtikla] [bigint] NOT NULL CONSTRAINT [DF_AzbarSZ_IDArtikla]  DEFAULT ((0))," & _
                             " 	[Kolicina] [numeric](18, 3) NOT NULL CONSTRAINT [DF_AzbarSZ_Kolicina]  DEFAULT ((0))," & _
                             " 	[azNlu] [int] NOT NULL CONSTRAINT [DF_AzbarSZ_azNlu]  DEFAULT ((-1))," & _
                             " 	[azSize] [int] NOT NULL CONSTRAINT [DF_AzbarSZ_azSize]  DEFAULT ((-1))," & _
                             " 	[Z] [int] NOT NULL CONSTRAINT [DF_Azbar_Z]  DEFAULT ((0))," & _
                             " 	[DatumFisk] [datetime] NOT NULL CONSTRAINT [DF_AzbarSZ_DatumFisk]  DEFAULT ((0))," & _
                             " 	[Istoceno] [bit] NOT NULL CONSTRAINT [DF_AzbarSZ_Istoceno]  DEFAULT ((0))," & _
                             " CONSTRAINT [PK_AzbarSZ_1] PRIMARY KEY CLUSTERED " & _
                             " (" & _
                             " 	[MT] ASC," & _
                             " 	[Kasa] ASC," & _
                             " 	[Port] ASC," & _
                             " 	[IDArtikla] ASC," & _
                             " 	[Kolicina] ASC," & _
                             " 	[azNlu] ASC," & _
                             " 	[azSize] ASC," & _
                             " 	[Z] ASC," & _
                             " 	[DatumFisk] ASC" & _
                             " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" & _
                             " ) ON [PRIMARY]"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates AzbarSN with an IDENTITY(1,1) key, so each inserted row gets the next ID and other
    ''' columns may repeat freely. Column defaults are not declared inline. They are attached by the
    ''' second batch, which only works after the CREATE has run.
    ''' </summary>
    Private Sub AzbarSN(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'AzbarSN' ) " & _
                                         " CREATE TABLE [dbo].[AzbarSN](" & _
                                         " 	[ID] [bigint] IDENTITY(1,1) NOT NULL," & _
                                         " 	[MT] [int] NOT NULL," & _
                                         " 	[Kasa] [int] NOT NULL," & _
                                         " 	[Port] [int] NOT NULL," & _
                                         " 	[Datum] [datetime] NOT NULL," & _
                                         " 	[IDArtikla] [bigint] NOT NULL," & _
                                         " 	[azNlu] [int] NOT NULL," & _
                                         " 	[azSize] [int] NOT NULL," & _
                                         " 	[Status] [nvarchar](255) NOT NULL," & _
                                         " 	[Istoceno] [bit] NOT NULL," & _
                                         "  CONSTRAINT [PK_Azbar] PRIMARY KEY CLUSTERED " & _
                                         " (" & _
                                         " 	[ID] ASC" & _
                                         " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" & _
                                         " ) ON [PRIMARY]"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            ' This batch has no existence guard. On a database where AzbarSN and its defaults
            ' already exist, the first ALTER fails because the column already has a default, and
            ' the Catch swallows the error. Each default mirrors the other Azbar tables: 0 for ids
            ' and counters, -1 for azNlu and azSize, '' for Status.
            MySQL = " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_MT]  DEFAULT ((0)) FOR [MT];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_Kasa]  DEFAULT ((0)) FOR [Kasa];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_AzbarS_Port]  DEFAULT ((0)) FOR [Port];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_Datum]  DEFAULT ((0)) FOR [Datum];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_azNlu]  DEFAULT ((-1)) FOR [azNlu];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_azSize]  DEFAULT ((-1)) FOR [azSize];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_Azbar_Status]  DEFAULT ('') FOR [Status];" & _
                    " ALTER TABLE [dbo].[AzbarSN] ADD  CONSTRAINT [DF_AzbarSN_Istoceno]  DEFAULT ((0)) FOR [Istoceno]"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates Artikli_Azbar, which links an article to an azNlu/azSize pair per MT, Kasa and Port.
    ''' The primary key allows one row per article per MT/Kasa/Port. The unique index allows each
    ''' azNlu/azSize pair to belong to at most one article there. Example: two articles on MT 1,
    ''' Kasa 1, Port 1 both left at azNlu -1 and azSize -1 break the unique index, so the second
    ''' insert fails.
    ''' </summary>
    Private Sub Artikli_Azbar(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Artikli_Azbar' ) " & _
                  " CREATE TABLE [dbo].[Artikli_Azbar](" & _
                  " 	[MT] [int] NOT NULL CONSTRAINT [DF_Artikli_Azbar_MT]  DEFAULT ((0))," & _
                  " 	[Kasa] [int] NOT NULL CONSTRAINT [DF_Artikli_Azbar_Kasa]  DEFAULT ((0))," & _
                  " 	[Port] [int] NOT NULL CONSTRAINT [DF_Artikli_Azbar_Port]  DEFAULT ((0))," & _
                  " 	[IDArtikla] [bigint] NOT NULL CONSTRAINT [DF_Artikli_Azbar_IDArtikla]  DEFAULT ((0))," & _
                  " 	[azNlu] [int] NOT NULL CONSTRAINT [DF_Artikli_Azbar_azNlu]  DEFAULT ((-1))," & _
                  " 	[azSize] [int] NOT NULL CONSTRAINT [DF_Artikli_Azbar_azSize]  DEFAULT ((-1))," & _
                  "  CONSTRAINT [PK_Artikli_Azbar] PRIMARY KEY CLUSTERED " & _
                  " (" & _
                  " 	[MT] ASC," & _
                  " 	[Kasa] ASC," & _
                  " 	[Port] ASC," & _
                  " 	[IDArtikla] ASC" & _
                  " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY], " & _
                  " CONSTRAINT [IX_Artikli_Azbar] UNIQUE NONCLUSTERED " & _
                  " (" & _
                  " 	[MT] ASC," & _
                  " 	[Kasa] ASC," & _
                  " 	[Port] ASC," & _
                  " 	[azNlu] ASC," & _
                  " 	[azSize] ASC" & _
                  " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" & _
                  " ) ON [PRIMARY]"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds LoyAuthorCode to LoyalityPrometG with '' as the value for existing rows. It is guarded
    ''' like the other column additions, so repeated runs do nothing.
    ''' </summary>
    Private Sub LoyPromet_LoyAuthorCode(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometG' AND COLUMN_NAME = 'LoyAuthorCode') ALTER TABLE LoyalityPrometG ADD LoyAuthorCode nvarchar(255) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds an int SmartSRVStatus to LoyalityPrometG, starting at 0 for every existing row. This
    ''' routine does not replace the default with a named constraint the way Racuni_SmartSRVStatus
    ''' does for RacuniG and MPRGlava.
    ''' </summary>
    Private Sub LoyPromet_SmartSRVStatus(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometG' AND COLUMN_NAME = 'SmartSRVStatus') ALTER TABLE LoyalityPrometG ADD SmartSRVStatus INT NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' DEFAULT 1 means every row already in AdresarEvidencijski becomes Aktivno = 1 when the column
    ''' is added. New rows inserted without a value also get 1.
    ''' </summary>
    Private Sub AdresarEvidencijski_Aktivno(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'Aktivno') ALTER TABLE AdresarEvidencijski ADD Aktivno bit NOT NULL DEFAULT 1"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds two bit flags to Config, both 0 for existing rows. One shared Try means a failure on
    ''' SmartLoySRV also skips SmartCommSRV.
    ''' </summary>
    Private Sub Config_SmartSRV(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'SmartLoySRV') ALTER TABLE Config ADD SmartLoySRV bit NOT NULL DEFAULT 0 "
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'SmartCommSRV') ALTER TABLE Config ADD SmartCommSRV bit NOT NULL DEFAULT 0 "
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Unlike MT_FiskalizacijaSLO, each column here has its own Try. A failure adding IspisBonova
    ''' does not stop TekstIspisBonova from being added.
    ''' </summary>
    Private Sub Artikli_IspisBonova(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'IspisBonova') ALTER TABLE Artikli ADD IspisBonova bit NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'TekstIspisBonova') ALTER TABLE Artikli ADD TekstIspisBonova nvarchar(255) NOT NULL DEFAULT ''"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the same ArtikliPOVRAT bit, default 0, to Artikli, Narudzbe and NarudzbeCook. Each
    ''' table has its own Try, so a missing table (for example Narudzbe) only skips that one ALTER.
    ''' </summary>
    Private Sub ArtikliPOVRAT(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0
        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'ArtikliPOVRAT') ALTER TABLE Artikli ADD ArtikliPOVRAT bit NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'ArtikliPOVRAT') ALTER TABLE Narudzbe ADD ArtikliPOVRAT bit NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'ArtikliPOVRAT') ALTER TABLE NarudzbeCook ADD ArtikliPOVRAT bit NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' First adds SmartSRVStatus to RacuniG and MPRGlava. Then, for each table, it drops whatever
    ''' default constraint the column has and re-adds a default of 0 under a fixed name. Because the
    ''' drop removes any default, including that fixed-name one, a rerun recreates the same
    ''' constraint instead of failing on a duplicate name.
    ''' </summary>
    Private Sub Racuni_SmartSRVStatus(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mycmd As SqlCommand
        Dim MySQL As String = ""
        mycmd = New SqlCommand("", myConnection, mTransaction)
        mycmd.CommandTimeout = 0

        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'SmartSRVStatus') ALTER TABLE RacuniG ADD SmartSRVStatus int NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' This Try is separate from the RacuniG one, so a failure there does not stop MPRGlava
        ' from getting its column.
        Try
            MySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'SmartSRVStatus') ALTER TABLE MPRGlava ADD SmartSRVStatus int NOT NULL DEFAULT 0"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' Each IF guards only the single statement after it. The DECLARE runs unconditionally,
            ' and the SELECT reads the column's current default constraint name from
            ' sys.default_constraints. The DROP goes through exec because T-SQL cannot take a
            ' constraint name from a variable directly. The default is dropped before ALTER COLUMN
            ' because SQL Server rejects altering a column that a default constraint depends on.
            MySQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                     " declare @default_name varchar(256)" & _
                     " (select @default_name = [name] from sys.default_constraints " & _
                     " where parent_object_id = object_id('RacuniG') " & _
                     " and col_name(parent_object_id, parent_column_id) = 'SmartSRVStatus') " & _
                     " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                     " exec('alter table RacuniG drop constraint ' + @default_name) " & _
                     " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                     " ALTER TABLE RacuniG ALTER COLUMN SmartSRVStatus int NOT NULL "
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            ' This runs as a separate batch after the drop and ALTER COLUMN, so the column has no
            ' default when the fixed-name constraint DF_RacuniG_SmartSRVStatus10 is added. If the
            ' first batch threw, this batch is skipped, since both are in the same Try.
            MySQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'SmartSRVStatus')" & _
                    " BEGIN ALTER TABLE RacuniG ADD  CONSTRAINT [DF_RacuniG_SmartSRVStatus10]  DEFAULT (0) FOR [SmartSRVStatus] END"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' This block repeats the RacuniG sequence for MPRGlava: read the current default name,
        ' drop it, run ALTER COLUMN, then add DF_MPRGlava_SmartSRVStatus10. It has its own Try, so
        ' an error on RacuniG does not prevent this table from being handled.
        Try
            MySQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                     " declare @default_name varchar(256)" & _
                     " (select @default_name = [name] from sys.default_constraints " & _
                     " where parent_object_id = object_id('MPRGlava') " & _
                     " and col_name(parent_object_id, parent_column_id) = 'SmartSRVStatus') " & _
                     " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                     " exec('alter table MPRGlava drop constraint ' + @default_name) " & _
                     " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                     " ALTER TABLE MPRGlava ALTER COLUMN SmartSRVStatus int NOT NULL "
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()

            ' The re-added default of 0 is what inserts into MPRGlava get when SmartSRVStatus is
            ' left out. The fixed name is what lets the previous batch find and drop this
            ' constraint on a later run.
            MySQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'SmartSRVStatus')" & _
                     " BEGIN ALTER TABLE MPRGlava ADD  CONSTRAINT [DF_MPRGlava_SmartSRVStatus10]  DEFAULT (0) FOR [SmartSRVStatus] END"
            mycmd.CommandText = MySQL
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

End Module
