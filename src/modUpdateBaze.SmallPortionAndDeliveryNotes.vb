' Runs idempotent schema-upgrade steps against SQL Server, one private Sub per feature, each
' adding columns, a table, an index or named default constraints. Every Sub builds one SqlCommand
' on the passed connection and the shared module-level mTransaction, then reuses it for each
' statement by swapping CommandText. Most statements are guarded by an INFORMATION_SCHEMA
' existence check, so running the same step twice changes nothing. Failures are absorbed by empty
' Catch blocks: the Sub always returns normally, but any later statements inside the same Try are
' skipped.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Image
Imports System.Security.Cryptography

Partial Module modUpdateBaze

    ''' <summary>
    ''' Indexes MPRGlava on (MT, BrojFakture, GodinaFakture) so lookups that filter by location and
    ''' then invoice number and year can seek; a query that omits MT cannot seek on it because MT is
    ''' the leading key. There is no existence check here: on a second run CREATE INDEX fails
    ''' because the name already exists, and the empty Catch turns that into a no-op.
    ''' </summary>
    Private Sub MPRGLAVA_MTGFAK(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        ' Passing mTransaction enlists the command in the caller's transaction; if myConnection
        ' has an open local transaction, SqlClient refuses to execute a command that does not
        ' carry it. If myConnection is left as Nothing, ExecuteNonQuery throws, the Catch absorbs
        ' it, and the step does nothing. CommandTimeout 0 removes the client-side time limit,
        ' since schema changes on large tables can outlast the default 30 seconds.
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = " CREATE NONCLUSTERED INDEX [MPRGLAVA_MTGFAK] ON [dbo].[MPRGlava]  " &
                  "(   " &
                  "    [MT] ASC,   " &
                  "    [BrojFakture] ASC,   " &
                  "    [GodinaFakture] ASC " &
                  ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Adds the MalaPorcija BIT flag to four order and receipt tables. Because the column is NOT
    ''' NULL with DEFAULT 0, SQL Server fills existing rows with 0 when adding it, so old orders
    ''' read as false. Narudzbe and NarudzbeCook each get their own Try, so either can fail alone.
    ''' RacuniS and MPRStavke share one Try, so if the RacuniS change throws, MPRStavke is not
    ''' touched.
    ''' </summary>
    Private Sub NarudzbeMalaPorcija(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            ' The IF NOT EXISTS guard makes the ALTER run only when the column is absent, so a
            ' repeated run sends a statement that does nothing instead of raising a
            ' duplicate-column error.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'MalaPorcija') ALTER TABLE Narudzbe ADD MalaPorcija BIT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '******************************************
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'MalaPorcija') ALTER TABLE NarudzbeCook ADD MalaPorcija BIT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '******************************************
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'MalaPorcija') ALTER TABLE RacuniS ADD MalaPorcija BIT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'MalaPorcija') ALTER TABLE MPRStavke ADD MalaPorcija BIT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds two Artikli columns: the MalaPorcija flag and MalaPorcija_MPC_udio, a decimal(18,2)
    ''' that holds up to 16 integer digits and exactly two decimals. For example, 12.345 is stored
    ''' as 12.35. Both sit in one Try, so if the first ALTER throws, the second is never attempted.
    ''' </summary>
    Private Sub MalaPorcija(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'MalaPorcija') ALTER TABLE Artikli ADD MalaPorcija BIT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'MalaPorcija_MPC_udio') ALTER TABLE Artikli ADD MalaPorcija_MPC_udio decimal(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds a BIGINT BrStavkeVeza to RacuniS and MPRStavke, with 0 in all existing rows. BIGINT
    ''' gives the same range as the BrStavke columns declared bigint elsewhere in this module. A
    ''' failure on RacuniS skips MPRStavke.
    ''' </summary>
    Private Sub RacuniBrStavkeVeza(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'BrStavkeVeza') ALTER TABLE RacuniS ADD BrStavkeVeza BIGINT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'BrStavkeVeza') ALTER TABLE MPRStavke ADD BrStavkeVeza BIGINT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds an int Boja to Sortiranje. It is NOT NULL DEFAULT 0, so existing rows read 0 and
    ''' inserts that omit it also get 0.
    ''' </summary>
    Private Sub Sortiranje_Boja(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Sortiranje' AND COLUMN_NAME = 'Boja') ALTER TABLE Sortiranje ADD Boja int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds an int Predracun to PlanStolovaS, defaulting to 0 in existing and new rows.
    ''' </summary>
    Private Sub PlanStolovaS_Predracun(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaS' AND COLUMN_NAME = 'Predracun') ALTER TABLE PlanStolovaS ADD Predracun int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds two nullable image columns to PlanStolovaSlike with no default, so every existing row
    ''' holds NULL and readers must handle DBNull. Both ALTERs share one Try, so SlikaPonuda is
    ''' skipped if the SlikaLock change fails.
    ''' </summary>
    Private Sub PlanStolovaSlike_Lock_Ponuda(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaSlike' AND COLUMN_NAME = 'SlikaLock') ALTER TABLE PlanStolovaSlike ADD SlikaLock image NULL"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaSlike' AND COLUMN_NAME = 'SlikaPonuda') ALTER TABLE PlanStolovaSlike ADD SlikaPonuda image NULL"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds a bit AzurirajPripremu to InventuraG. It is NOT NULL DEFAULT 0, so existing inventory
    ''' headers read as false.
    ''' </summary>
    Private Sub InventuraG_AzurirajPripremu(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraG' AND COLUMN_NAME = 'AzurirajPripremu') ALTER TABLE InventuraG ADD AzurirajPripremu bit NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds text columns Mjesto (max 50 characters) and KucniBroj (max 10 characters) to Config.
    ''' Both are NOT NULL with a default, so existing rows are filled and readers need no DBNull
    ''' check. Under default ANSI_WARNINGS, writing longer text raises a truncation error rather
    ''' than storing a cut-down value.
    ''' </summary>
    Private Sub Config_Mjesto_KucniBroj(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Mjesto') ALTER TABLE Config ADD Mjesto nvarchar(50) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'KucniBroj') ALTER TABLE Config ADD KucniBroj nvarchar(10) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates StoloviNaziv_Def with a clustered primary key on (MT, Kasa, Stol), so each
    ''' combination of those three values can hold at most one row and one optional Naziv. A second
    ''' insert for the same triple fails with a key violation.
    ''' </summary>
    Private Sub StoloviNaziv_DEF(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            ' The guard reads INFORMATION_SCHEMA.COLUMNS rather than TABLES. Any existing table
            ' with that name has at least one column row, so the check still detects the table.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'StoloviNaziv_DEF') " &
                   "CREATE TABLE [dbo].[StoloviNaziv_Def](" &
                   "[MT] [int] NOT NULL,[Kasa] [int] NOT NULL,[Stol] [int] NOT NULL,[Naziv] [nvarchar](50) NULL, " &
                   "CONSTRAINT [PK_StoloviNaziv_Def] PRIMARY KEY CLUSTERED " &
                   "( " &
                      "[MT] ASC,[Kasa] ASC,[Stol] ASC " &
                   ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                   ") ON [PRIMARY]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds an int IDKonobar to Narudzbe and NarudzbeCook, defaulting to 0 for existing rows. If
    ''' the Narudzbe change throws, NarudzbeCook is skipped.
    ''' </summary>
    Private Sub Narudzbe_NarudzbeCook(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'IDKonobar') ALTER TABLE Narudzbe ADD IDKonobar int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'IDKonobar') ALTER TABLE NarudzbeCook ADD IDKonobar int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds an int IDOper to RacuniS and MPRStavke, defaulting to 0. The two statements run in that
    ''' order inside one Try.
    ''' </summary>
    Private Sub RacuniS_MPRStavke(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'IDOper') ALTER TABLE RacuniS ADD IDOper int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'IDOper') ALTER TABLE MPRStavke ADD IDOper int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Extends delivery-note item tables in four Try blocks, so a failure in one block does not
    ''' stop the others. The first block adds DodanSas to VPRStavke and OtpremnicaS. The remaining
    ''' blocks each add PPID, PPStopa and PPIznos to one table.
    ''' </summary>
    Private Sub VPRStavke_OtpremnicaS_DodanSas(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavke' AND COLUMN_NAME = 'DodanSas') ALTER TABLE VPRStavke ADD DodanSas int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaS' AND COLUMN_NAME = 'DodanSas') ALTER TABLE OtpremnicaS ADD DodanSas int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Adds the PP columns to VPRStavke. PPStopa is numeric(18,2) and keeps two decimals (25.5
        ' is stored as 25.50). PPIznos is numeric(18,5) and keeps five decimals (3.141592 rounds
        ' to 3.14159). All three default to 0, so existing rows read zero.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavke' AND COLUMN_NAME = 'PPID') ALTER TABLE VPRStavke ADD PPID int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavke' AND COLUMN_NAME = 'PPStopa') ALTER TABLE VPRStavke ADD PPStopa numeric(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavke' AND COLUMN_NAME = 'PPIznos') ALTER TABLE VPRStavke ADD PPIznos numeric(18,5) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Adds the same three PP columns, with the same types, to OtpremnicaS. This is a separate
        ' Try so that a missing or locked VPRStavke does not block this table.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaS' AND COLUMN_NAME = 'PPID') ALTER TABLE OtpremnicaS ADD PPID int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaS' AND COLUMN_NAME = 'PPStopa') ALTER TABLE OtpremnicaS ADD PPStopa numeric(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaS' AND COLUMN_NAME = 'PPIznos') ALTER TABLE OtpremnicaS ADD PPIznos numeric(18,5) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Adds the same three PP columns to VPRStavkeValuta. A failure here affects only this
        ' block.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavkeValuta' AND COLUMN_NAME = 'PPID') ALTER TABLE VPRStavkeValuta ADD PPID int NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavkeValuta' AND COLUMN_NAME = 'PPStopa') ALTER TABLE VPRStavkeValuta ADD PPStopa numeric(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRStavkeValuta' AND COLUMN_NAME = 'PPIznos') ALTER TABLE VPRStavkeValuta ADD PPIznos numeric(18,5) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the VPRNorm table, with no primary key, and then attaches named zero or empty
    ''' defaults to all nine columns. The CREATE is guarded by a check on INFORMATION_SCHEMA.TABLES,
    ''' but the constraint batch runs every time.
    ''' </summary>
    Private Sub VPRNorm(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        Try
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VPRNorm' )  " &
                   "CREATE TABLE [dbo].[VPRNorm]( " &
                   "	[ID] [bigint] NOT NULL, " &
                   "	[BrStavke] [bigint] NOT NULL, " &
                   "	[Kolicina] [numeric](18, 2) NOT NULL, " &
                   "	[IDArtikla] [bigint] NOT NULL, " &
                   "	[IDSastojka] [bigint] NOT NULL, " &
                   "	[NormativNetto] [numeric](18, 5) NOT NULL, " &
                   "	[NormativBrutto] [numeric](18, 5) NOT NULL, " &
                   "	[NC] [numeric](18, 5) NOT NULL, " &
                   "	[NazivSastojka] [nvarchar](100) NOT NULL, " &
                   ") ON [PRIMARY]"


            ' After this CREATE alone, every column is NOT NULL without a default, so an INSERT
            ' that omits any column fails until the next batch has added the defaults.
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' On the first run this adds nine defaults. For example, an INSERT giving only ID and
            ' BrStavke then gets 0 for Kolicina, IDArtikla, IDSastojka, both normatives and NC,
            ' and the column's default text for NazivSastojka. On later runs DF_VPRNorm_ID already
            ' exists, SQL Server raises an error, and the Catch absorbs it. Because this shares a
            ' Try with the CREATE, a failed CREATE also skips the defaults.
            sSQL = " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_ID]  DEFAULT ((0)) FOR [ID];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_BrStavke]  DEFAULT ((0)) FOR [BrStavke];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_Kolicina]  DEFAULT ((0)) FOR [Kolicina];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_IDSastojka]  DEFAULT ((0)) FOR [IDSastojka];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_NormativNetto]  DEFAULT ((0)) FOR [NormativNetto];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_NormativBrutto]  DEFAULT ((0)) FOR [NormativBrutto];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_NC]  DEFAULT ((0)) FOR [NC];" &
                   " ALTER TABLE [dbo].[VPRNorm] ADD  CONSTRAINT [DF_VPRNorm_NazivSastojka]  DEFAULT ('') FOR [NazivSastojka]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates OtpremnicaN with the same nine columns, types and defaults as VPRNorm, using the
    ''' same CREATE-then-constraints sequence. As there, repeated runs end in an absorbed
    ''' duplicate-constraint error.
    ''' </summary>
    Private Sub OtpremnicaN(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        Try
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'OtpremnicaN' )  " &
                   "CREATE TABLE [dbo].[OtpremnicaN]( " &
                   "	[ID] [bigint] NOT NULL, " &
                   "	[BrStavke] [bigint] NOT NULL, " &
                   "	[Kolicina] [numeric](18, 2) NOT NULL, " &
                   "	[IDArtikla] [bigint] NOT NULL, " &
                   "	[IDSastojka] [bigint] NOT NULL, " &
                   "	[NormativNetto] [numeric](18, 5) NOT NULL, " &
                   "	[NormativBrutto] [numeric](18, 5) NOT NULL, " &
                   "	[NC] [numeric](18, 5) NOT NULL, " &
                   "	[NazivSastojka] [nvarchar](100) NOT NULL, " &
                   ") ON [PRIMARY]"


            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Constraint names belong to the schema, not to one table. The defaults therefore
            ' carry an OtpremnicaN prefix, because reusing the DF_VPRNorm names would collide with
            ' those already created.
            sSQL = " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_ID]  DEFAULT ((0)) FOR [ID];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_BrStavke]  DEFAULT ((0)) FOR [BrStavke];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_Kolicina]  DEFAULT ((0)) FOR [Kolicina];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_IDSastojka]  DEFAULT ((0)) FOR [IDSastojka];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_NormativNetto]  DEFAULT ((0)) FOR [NormativNetto];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_NormativBrutto]  DEFAULT ((0)) FOR [NormativBrutto];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_NC]  DEFAULT ((0)) FOR [NC];" &
                   " ALTER TABLE [dbo].[OtpremnicaN] ADD  CONSTRAINT [DF_OtpremnicaN_NazivSastojka]  DEFAULT ('') FOR [NazivSastojka]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds SifraOpcinaGrad to MT as NOT NULL text of at most 50 characters with a default, so
    ''' existing location rows get a value without a separate update.
    ''' </summary>
    Private Sub MT_SifraOpcinaGrad(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'SifraOpcinaGrad') ALTER TABLE MT ADD SifraOpcinaGrad nvarchar(50) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds NadleznaPU to Config as NOT NULL text of at most 100 characters with a default. It
    ''' follows the same guarded pattern as the other Config columns.
    ''' </summary>
    Private Sub Config_NaleznaPU(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        '******************************************
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'NadleznaPU') ALTER TABLE Config ADD NadleznaPU nvarchar(100) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub


End Module
