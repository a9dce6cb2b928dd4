' Brings an existing SQL Server database up to a newer schema, with each private routine applying
' one group of changes through its own SqlCommand on the connection it is given and inside the
' module-level mTransaction. Most statements first check INFORMATION_SCHEMA, so a routine can run
' again on a database that already has the change; the checks match on table and column name only.
' Popust widens one column in six tables to numeric(18,8) by dropping its default, changing the
' type and adding a zero default back. The other routines add columns or create tables. Errors
' from Popust's type changes are shown in a message box, while every other failure is caught and
' ignored, so a run carries on past any single failed step.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Partial Module modUpdateBaze

    ''' <summary>
    ''' Runs the same two batches for Narudzbe, RacuniS, MPRStavke, H_Stavke, RacuniG and MPRGlava,
    ''' in that order. The first drops the column's default and changes Popust to numeric(18,8) NOT
    ''' NULL; the second adds DF_&lt;table&gt;_Popust with DEFAULT (0). SQL Server refuses to change
    ''' the type of a column that a default constraint is bound to, so the drop must come before the
    ''' ALTER COLUMN. Each step has its own Try, so a failure on one table does not stop the others.
    ''' </summary>
    Private Sub Popust(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        ' One command is reused for every batch below, and only CommandText changes between them.
        ' It runs inside mTransaction. If myConnection is left as Nothing, ExecuteNonQuery throws
        ' and the surrounding Catch handles it like any other failure.
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 lets a statement run without limit, because changing a column's type on a
        ' large table can take a long time.
        SQLcommand.CommandTimeout = 0

        Try
            ' The default's name is looked up in sys.default_constraints because the existing
            ' default may carry any name, including one SQL Server generated, so the drop is built
            ' as a string and run through exec. The NOT NULL conversion fails if any row holds
            ' NULL in Popust. numeric(18,8) leaves 10 digits before the point, so 12.5 becomes
            ' 12.50000000 while a value of 12345678901 overflows and the whole ALTER fails.
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Popust') " _
                         & " declare @default_name varchar(256)" _
                         & " (select @default_name = [name] from sys.default_constraints " _
                         & " where parent_object_id = object_id('Narudzbe') " _
                         & " and col_name(parent_object_id, parent_column_id) = 'Popust') " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Popust') " _
                         & " exec('alter table Narudzbe drop constraint ' + @default_name) " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Popust') " _
                         & " ALTER TABLE Narudzbe ALTER COLUMN Popust numeric(18,8) NOT NULL "
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
            ' The message is in Croatian, names the table and appends the SQL Server error text.
            ' The user only gets an OK button, and the routine then goes on to the next batch.
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI Popust - TABLICA Narudzbe" & vbCrLf _
                & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message,
                "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            ' This has its own Try, so the default dropped above is put back even when the alter
            ' failed. The first batch drops whatever default is present, so a re-run does not
            ' collide with this constraint name.
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Popust') " & _
                       "BEGIN " & _
                       "ALTER TABLE Narudzbe ADD  CONSTRAINT [DF_Narudzbe_Popust]  DEFAULT (0) FOR [Popust] " & _
                       "END"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Same drop-then-alter sequence, applied to RacuniS. @default_name is declared again here,
        ' which works because each ExecuteNonQuery sends its own batch and a T-SQL variable lives
        ' only for one batch.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Popust') " _
                         & " declare @default_name varchar(256)" _
                         & " (select @default_name = [name] from sys.default_constraints " _
                         & " where parent_object_id = object_id('RacuniS') " _
                         & " and col_name(parent_object_id, parent_column_id) = 'Popust') " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Popust') " _
                         & " exec('alter table RacuniS drop constraint ' + @default_name) " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Popust') " _
                         & " ALTER TABLE RacuniS ALTER COLUMN Popust numeric(18,8) NOT NULL "
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI Popust - TABLICA RacuniS" & vbCrLf _
                & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message,
                "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Re-adds a zero default for RacuniS.Popust. If a default is still bound to the column
        ' because the drop above did not run, this ADD fails and the empty Catch hides the error.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Popust') " & _
                       "BEGIN " & _
                       "ALTER TABLE RacuniS ADD  CONSTRAINT [DF_RacuniS_Popust]  DEFAULT (0) FOR [Popust] " & _
                       "END"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Same sequence for MPRStavke. The column check is repeated before each statement instead
        ' of wrapping them in BEGIN...END, because a T-SQL IF governs only the one statement that
        ' follows it.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Popust') " _
                         & " declare @default_name varchar(256)" _
                         & " (select @default_name = [name] from sys.default_constraints " _
                         & " where parent_object_id = object_id('MPRStavke') " _
                         & " and col_name(parent_object_id, parent_column_id) = 'Popust') " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Popust') " _
                         & " exec('alter table MPRStavke drop constraint ' + @default_name) " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Popust') " _
                         & " ALTER TABLE MPRStavke ALTER COLUMN Popust numeric(18,8) NOT NULL "
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI Popust - TABLICA MPRStavke" & vbCrLf _
                & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message,
                "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Popust') " & _
                      "BEGIN " & _
                      "ALTER TABLE MPRStavke ADD  CONSTRAINT [DF_MPRStavke_Popust]  DEFAULT (0) FOR [Popust] " & _
                      "END"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Same sequence for H_Stavke. If the table has no Popust column, every IF is false and the
        ' batch does nothing, so no message appears and no change is made; the later ADD
        ' CONSTRAINT is skipped by its own check.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Popust') " _
                         & " declare @default_name varchar(256)" _
                         & " (select @default_name = [name] from sys.default_constraints " _
                         & " where parent_object_id = object_id('H_Stavke') " _
                         & " and col_name(parent_object_id, parent_column_id) = 'Popust') " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Popust') " _
                         & " exec('alter table H_Stavke drop constraint ' + @default_name) " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Popust') " _
                         & " ALTER TABLE H_Stavke ALTER COLUMN Popust numeric(18,8) NOT NULL "
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI Popust - TABLICA H_Stavke" & vbCrLf _
                & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message,
                "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Popust') " & _
                         "BEGIN " & _
                         "ALTER TABLE H_Stavke ADD  CONSTRAINT [DF_H_Stavke_Popust]  DEFAULT (0) FOR [Popust] " & _
                         "END"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Same sequence for RacuniG. When no default is bound to the column, the lookup leaves
        ' @default_name NULL, and concatenating it into the drop command yields NULL as well.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Popust') " _
                         & " declare @default_name varchar(256)" _
                         & " (select @default_name = [name] from sys.default_constraints " _
                         & " where parent_object_id = object_id('RacuniG') " _
                         & " and col_name(parent_object_id, parent_column_id) = 'Popust') " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Popust') " _
                         & " exec('alter table RacuniG drop constraint ' + @default_name) " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Popust') " _
                         & " ALTER TABLE RacuniG ALTER COLUMN Popust numeric(18,8) NOT NULL "
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI Popust - TABLICA RacuniG" & vbCrLf _
                & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message,
                "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Popust') " & _
                         "BEGIN " & _
                         "ALTER TABLE RacuniG ADD  CONSTRAINT [DF_RacuniG_Popust]  DEFAULT (0) FOR [Popust] " & _
                         "END"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Unlike the five tables above, MPRGlava's batch guards the drop with @default_name <> ''.
        ' When no default is found the variable stays NULL, the comparison is not true, and only
        ' the ALTER COLUMN runs.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Popust') " _
                         & " declare @default_name varchar(256)" _
                         & " (select @default_name = [name] from sys.default_constraints " _
                         & " where parent_object_id = object_id('MPRGlava') " _
                         & " and col_name(parent_object_id, parent_column_id) = 'Popust') " _
                         & "  if @default_name <> '' " _
                         & " begin " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Popust') " _
                         & " exec('alter table MPRGlava drop constraint ' + @default_name) " _
                         & " end " _
                         & " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Popust') " _
                         & " ALTER TABLE MPRGlava ALTER COLUMN Popust numeric(18,8) NOT NULL "
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI PROMJENI TIPA PODATKA NA KOLONI Popust - TABLICA MPRGlava" & vbCrLf _
                & vbCrLf & "ZOVITE SERVIS !!!" & vbCrLf & vbCrLf & ex.Message,
                "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Added last. After a run in which every re-add succeeded, each of the six tables that has
        ' a Popust column ends up with a zero default under a fixed DF_<table>_Popust name,
        ' whatever its previous default was called.
        Try
            TekstUpita = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Popust') " & _
                         "BEGIN " & _
                         "ALTER TABLE MPRGlava ADD  CONSTRAINT [DF_MPRGlava_Popust]  DEFAULT (0) FOR [Popust] " & _
                         "END"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds integer Min and Max columns to MenuDesigner when they are missing. Because they are NOT
    ''' NULL with a DEFAULT, SQL Server fills existing rows with the default, so each existing row
    ''' gets Min 0 and Max 1.
    ''' </summary>
    Private Sub MenuMinMax(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        ' The DEFAULT is what lets a NOT NULL column be added to a table that already has rows;
        ' without it SQL Server rejects the ALTER. Both statements share one Try, so if this one
        ' throws, Max is not attempted and no message appears.
        Try
            TekstUpita = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MenuDesigner' AND COLUMN_NAME = 'Min') " _
                & "ALTER TABLE MenuDesigner ADD Min INT NOT NULL DEFAULT 0"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

            ' Checked separately from Min, so a database that already has Min but lacks Max still
            ' gets Max on a later run.
            TekstUpita = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MenuDesigner' AND COLUMN_NAME = 'Max') " _
                & "ALTER TABLE MenuDesigner ADD Max INT NOT NULL DEFAULT 1"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds a bit column MultiPlusCard to VrstePlacanja, set to 0 for all existing rows. A second
    ''' run finds the column and does nothing.
    ''' </summary>
    Private Sub VrstePlacanja_MultiPlusCard(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        Try
            TekstUpita = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'MultiPlusCard') " _
                & "ALTER TABLE VrstePlacanja ADD MultiPlusCard bit NOT NULL DEFAULT 0"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates Sastav_drzave only when no table of that name exists. The key is the pair (ID,
    ''' IDDRZAVE) and ID has no IDENTITY, so callers must supply both values. The same ID can appear
    ''' once per IDDRZAVE, for example ID 5 with IDDRZAVE 1 and ID 5 with IDDRZAVE 2.
    ''' </summary>
    Private Sub SastavDrzave(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        Try
            ' The WITH options spell out SQL Server's index defaults. IGNORE_DUP_KEY = OFF makes
            ' an insert of an existing (ID, IDDRZAVE) pair fail with an error rather than being
            ' skipped.
            TekstUpita = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Sastav_drzave' ) " & _
                          "CREATE TABLE [dbo].[Sastav_drzave]( " & _
                          "  [ID] [bigint] NOT NULL,  " & _
                          "  [IDDRZAVE] [int] NOT NULL,  " & _
                          "  [naziv] [nvarchar](255) NOT NULL, " & _
                          "CONSTRAINT [PK_Sastav_drzave] PRIMARY KEY CLUSTERED " & _
                          " ( " & _
                          "	[ID] ASC, " & _
                          "   [IDDRZAVE] ASC " & _
                          ") WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                          ") ON [PRIMARY]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates Artikli_naziv_templ with an IDENTITY ID starting at 1 and stepping by 1. Unlike the
    ''' per-country tables, the server assigns ID on insert and naziv is the only value a caller
    ''' supplies.
    ''' </summary>
    Private Sub ArtikliTemplate(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        Try
            TekstUpita = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Artikli_naziv_templ' ) " & _
                          "CREATE TABLE [dbo].[Artikli_naziv_templ]( " & _
                          "  [ID] [bigint] IDENTITY(1,1) NOT NULL,  " & _
                          "  [naziv] [nvarchar](255) NOT NULL, " & _
                          "CONSTRAINT [PK_Artikli_naziv_templ] PRIMARY KEY CLUSTERED " & _
                          " ( " & _
                          "	[ID] ASC " & _
                          ") WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                          ") ON [PRIMARY]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Sastav_drzave: rows keyed by (ID, IDDRZAVE), each holding a naziv, with ID
    ''' supplied by the caller.
    ''' </summary>
    Private Sub ArtikliTemplate_drzave(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        Try
            ' No foreign key is declared to Artikli_naziv_templ, so the database does not check
            ' that an ID inserted here exists there.
            TekstUpita = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Artikli_naziv_templ_drzave' ) " & _
                          "CREATE TABLE [dbo].[Artikli_naziv_templ_drzave]( " & _
                          "  [ID] [bigint] NOT NULL,  " & _
                          "  [IDDRZAVE] [int] NOT NULL,  " & _
                          "  [naziv] [nvarchar](255) NOT NULL, " & _
                          "CONSTRAINT [PK_Artikli_naziv_templ_drzave] PRIMARY KEY CLUSTERED " & _
                          " ( " & _
                          "	[ID] ASC, " & _
                          "   [IDDRZAVE] ASC " & _
                          ") WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                          ") ON [PRIMARY]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Creates PoreziPDV_Mapiranje keyed by (ID, IDDRZAVE), each row holding one PDVID, so a given
    ''' ID maps to at most one PDVID per IDDRZAVE. All three columns are int here, whereas the other
    ''' keyed tables use bigint for ID.
    ''' </summary>
    Private Sub PoreziPDV_Mapiranje(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        Try
            TekstUpita = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PoreziPDV_Mapiranje' ) " & _
                          "CREATE TABLE [dbo].[PoreziPDV_Mapiranje]( " & _
                          "  [ID] [int] NOT NULL,  " & _
                          "  [IDDRZAVE] [int] NOT NULL,  " & _
                          "  [PDVID] [int] NOT NULL, " & _
                          "CONSTRAINT [PK_PoreziPDV_Mapiranje] PRIMARY KEY CLUSTERED " & _
                          " ( " & _
                          "	[ID] ASC, " & _
                          "   [IDDRZAVE] ASC " & _
                          ") WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                          ") ON [PRIMARY]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the Isporuke table and its document link table, then adds three bigint columns to
    ''' OtpremnicaG. The three Try blocks are independent, so a failure creating Isporuke does not
    ''' keep the OtpremnicaG columns from being added.
    ''' </summary>
    Private Sub Isporuke(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim SQLcommand As SqlCommand
        Dim TekstUpita As String = ""
        SQLcommand = New SqlCommand("", myConnection, mTransaction)
        SQLcommand.CommandTimeout = 0

        Try
            ' Every column is NOT NULL. Only ID gets its value from the server, through
            ' IDENTITY(1,1); the defaults added next cover the rest.
            TekstUpita = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Isporuke' ) " & _
                          " CREATE TABLE [dbo].[Isporuke]( " & _
                          "	[ID] [bigint] IDENTITY(1,1) NOT NULL, " & _
                          "	[Godina] [int] NOT NULL, " & _
                          "	[Broj] [int] NOT NULL, " & _
                          "	[Datum] [datetime] NOT NULL, " & _
                          "	[IDDrzave] [int] NOT NULL, " & _
                          "	[Registracija] [nvarchar](50) NOT NULL, " & _
                          "	[ZavisniTrosak] [numeric](18, 2) NOT NULL, " & _
                          "	[TecajHRK] [numeric](18, 6) NOT NULL, " & _
                          "	[BrojKoleta] [int] NOT NULL, " & _
                          "	[Tezina] [numeric](18, 3) NOT NULL, " & _
                          "	[Status] [int] NOT NULL, " & _
                          "	[Opis] [nvarchar](200) NOT NULL, " & _
                          "	[UserOrg] [nvarchar](255) NOT NULL, " & _
                          "	[DatumOrg] [datetime] NOT NULL, " & _
                          "	[UserLast] [nvarchar](255) NOT NULL, " & _
                          "	[DatumLast] [datetime] NOT NULL, " & _
                          "	[UserZaklj] [nvarchar](255) NOT NULL, " & _
                          "	[DatumZaklj] [datetime] NOT NULL, " & _
                          "	[UserStorno] [nvarchar](255) NOT NULL, " & _
                          "	[DatumStorno] [datetime] NOT NULL, " & _
                          " CONSTRAINT [PK_Isporuke] PRIMARY KEY CLUSTERED " & _
                          " ( " & _
                          "	[ID] ASC " & _
                          ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                          ") ON [PRIMARY]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

            ' Unlike the other statements, these ALTERs have no existence check and run whether or
            ' not the CREATE above did anything; if the CREATE throws, they are skipped with it. A
            ' '' default on a datetime column converts to 1900-01-01 00:00, so a row inserted
            ' without Datum or DatumStorno gets that date. Status defaults to 1 and the numeric
            ' columns to 0.
            TekstUpita = " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Godina]  DEFAULT ((0)) FOR [Godina];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Broj]  DEFAULT ((0)) FOR [Broj];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Datum]  DEFAULT ('') FOR [Datum];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_IDDrzave]  DEFAULT ((0)) FOR [IDDrzave];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Registracija]  DEFAULT ('') FOR [Registracija];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_ZavisniTrosak]  DEFAULT ((0)) FOR [ZavisniTrosak];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_TecajHRK]  DEFAULT ((0)) FOR [TecajHRK];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_BrojKoleta]  DEFAULT ((0)) FOR [BrojKoleta];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Tezina]  DEFAULT ((0)) FOR [Tezina];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Status]  DEFAULT ((1)) FOR [Status];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_Opis]  DEFAULT ('') FOR [Opis];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_UserOrg]  DEFAULT ('') FOR [UserOrg];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_DatumOrg]  DEFAULT ('') FOR [DatumOrg];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_UserLast]  DEFAULT ('') FOR [UserLast];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_DatumLast]  DEFAULT ('') FOR [DatumLast];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_UserZaklj]  DEFAULT ('') FOR [UserZaklj];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_DatumZaklj]  DEFAULT ('') FOR [DatumZaklj];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_UserStorno]  DEFAULT ('') FOR [UserStorno];" & _
                          " ALTER TABLE [dbo].[Isporuke] ADD  CONSTRAINT [DF_Isporuke_DatumStorno]  DEFAULT ('') FOR [DatumStorno]"
            ' On a database where these constraint names already exist, this batch raises an error
            ' that the empty Catch swallows.
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try
            ' The link table has no primary key or unique constraint, so the same (IDIsporuke,
            ' MTDok, VrstaDok, IDDok) row can be inserted more than once.
            TekstUpita = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Isporuke_Kreirani_Dokumenti' ) " & _
                          " CREATE TABLE [dbo].[Isporuke_Kreirani_Dokumenti]( " & _
                          "	[IDIsporuke] [bigint] NOT NULL, " & _
                          "	[MTDok] [bigint] NOT NULL, " & _
                          "	[VrstaDok] [nvarchar](50) NOT NULL, " & _
                          "	[IDDok] [bigint] NOT NULL " & _
                          ") ON [PRIMARY]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

            ' Same unconditional pattern as for Isporuke. On a second run the constraint names are
            ' already taken, and the resulting error is swallowed.
            TekstUpita = " ALTER TABLE [dbo].[Isporuke_Kreirani_Dokumenti] ADD  CONSTRAINT [DF_Isporuke_Kreirani_Dokumenti_IDIsporuke]  DEFAULT ((0)) FOR [IDIsporuke];" & _
                          " ALTER TABLE [dbo].[Isporuke_Kreirani_Dokumenti] ADD  CONSTRAINT [DF_Isporuke_Kreirani_Dokumenti_MTDok]  DEFAULT ((0)) FOR [MTDok];" & _
                          " ALTER TABLE [dbo].[Isporuke_Kreirani_Dokumenti] ADD  CONSTRAINT [DF_Isporuke_Kreirani_Dokumenti_VrstaDok]  DEFAULT ('') FOR [VrstaDok];" & _
                          " ALTER TABLE [dbo].[Isporuke_Kreirani_Dokumenti] ADD  CONSTRAINT [DF_Isporuke_Kreirani_Dokumenti_IDDok]  DEFAULT ((0)) FOR [IDDok]"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' Each ALTER adds one bigint column with default 0, so existing OtpremnicaG rows get 0 in
        ' IDIsporuke, CentralnoMTIsporuke and MTIsporuke. They share one Try in this order, so if
        ' one fails the later ones are not attempted on this run; the per-column checks let a
        ' later run add them.
        Try
            TekstUpita = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaG' AND COLUMN_NAME = 'IDIsporuke') " _
                & "ALTER TABLE OtpremnicaG ADD IDIsporuke bigint NOT NULL DEFAULT 0"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

            TekstUpita = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaG' AND COLUMN_NAME = 'CentralnoMTIsporuke') " _
                & "ALTER TABLE OtpremnicaG ADD CentralnoMTIsporuke bigint NOT NULL DEFAULT 0"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

            TekstUpita = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaG' AND COLUMN_NAME = 'MTIsporuke') " _
                & "ALTER TABLE OtpremnicaG ADD MTIsporuke bigint NOT NULL DEFAULT 0"
            SQLcommand.CommandText = TekstUpita
            SQLcommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

End Module
