' Schema-update routines that move a SQL Server database to a newer layout by adding columns,
' creating tables with default constraints and widening the Kupac column of RacuniG and MPRGlava
' to bigint. Each routine builds one SqlCommand on the given connection and the module-level
' mTransaction, and reuses that command by swapping CommandText between steps. Every column
' addition checks INFORMATION_SCHEMA first and does nothing on a rerun, while most CREATE TABLE
' statements are unguarded and rely on the resulting error being caught. Within one Try a failing
' step skips every later step of that Try; some handlers show an XtraMessageBox, others discard
' the error. NarudzbeTel must run before NarudzbeTel_IDPoziva, since the IDPoziva column can only
' be added once that table exists.
Imports DevExpress.XtraEditors

Partial Module modUpdateBaze

    ''' <summary>
    ''' Widens Kupac in RacuniG and MPRGlava to bigint NOT NULL. Tuning-advisor statistics are
    ''' dropped first, and the DF_..._Kupac default is dropped and re-created around the ALTER
    ''' COLUMN, because SQL Server refuses to change a column's type while a default constraint or
    ''' user statistics depend on it. All four steps share one Try, so an error in any of them skips
    ''' the rest and shows a single message.
    ''' </summary>
    Private Sub AdresarEvidencijski_Kupac(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)

        Dim s As String = ""
        ' Bound to mTransaction, so these statements run inside whatever transaction the caller
        ' holds there.
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' Zero removes the command time limit, so a long ALTER COLUMN on a large table is not cut
        ' off.
        cmd.CommandTimeout = 0
        Dim dtStats As DataTable = Nothing


        Try


            ' Lists every statistics object on RacuniG; the name column is matched below to pick
            ' the ones to drop. This read goes through SelectResult, not through cmd.
            dtStats = SelectResult("SELECT name, OBJECT_NAME(OBJECT_ID) FROM sys.stats WHERE OBJECT_NAME(OBJECT_ID)='RacuniG'", False, Nothing)
            If dtStats.Rows.Count > 0 Then
                For i As Integer = 0 To dtStats.Rows.Count - 1
                    ' Only names beginning with the ten characters "_dta_stat_", the prefix
                    ' Database Engine Tuning Advisor gives its statistics, are dropped; a name
                    ' such as "_dta_stat_X_1_2" matches, while index statistics such as PK_RacuniG
                    ' are kept.
                    If Microsoft.VisualBasic.Left(dtStats.Rows(i).Item("name"), 10) = "_dta_stat_" Then
                        ' Each drop runs at once on the shared cmd; an error here jumps to the
                        ' Catch before MPRGlava is touched.
                        s = "DROP STATISTICS RacuniG." & dtStats.Rows(i).Item("name")
                        cmd.CommandText = s
                        cmd.ExecuteNonQuery()
                    End If
                Next
            End If


            ' Same cleanup for MPRGlava, reached only after every RacuniG drop succeeded.
            dtStats = SelectResult("SELECT name, OBJECT_NAME(OBJECT_ID) FROM sys.stats WHERE OBJECT_NAME(OBJECT_ID)='MPRGlava'", False, Nothing)
            If dtStats.Rows.Count > 0 Then
                For i As Integer = 0 To dtStats.Rows.Count - 1
                    If Microsoft.VisualBasic.Left(dtStats.Rows(i).Item("name"), 10) = "_dta_stat_" Then
                        s = "DROP STATISTICS MPRGlava." & dtStats.Rows(i).Item("name")
                        cmd.CommandText = s
                        cmd.ExecuteNonQuery()
                    End If
                Next
            End If


            ' A T-SQL IF governs only the next statement, so each guarded ALTER repeats the column
            ' check, while the final ADD CONSTRAINT runs unconditionally and restores a default of
            ' 0. If Kupac is absent, both ALTERs are skipped and the ADD fails for lack of a
            ' column to bind to; existing NULLs in Kupac make the NOT NULL change fail. Either
            ' error lands in the Catch.
            s = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Kupac')  " & _
                "ALTER TABLE RacuniG DROP CONSTRAINT DF_RacuniG_Kupac  " & _
                "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Kupac')  " & _
                "ALTER TABLE RacuniG ALTER COLUMN Kupac bigint NOT NULL  " & _
                "ALTER TABLE RacuniG WITH NOCHECK ADD CONSTRAINT DF_RacuniG_Kupac DEFAULT (0) FOR Kupac "

            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            ' Same sequence for MPRGlava, reached only when the RacuniG batch completed without
            ' error.
            s = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Kupac')  " & _
                "ALTER TABLE MPRGlava DROP CONSTRAINT DF_MPRGlava_Kupac  " & _
                "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Kupac')  " & _
                "ALTER TABLE MPRGlava ALTER COLUMN Kupac bigint NOT NULL  " & _
                "ALTER TABLE MPRGlava WITH NOCHECK ADD CONSTRAINT DF_MPRGlava_Kupac DEFAULT (0) FOR Kupac "

            cmd.CommandText = s
            cmd.ExecuteNonQuery()


        Catch ex As Exception
            ' One message covers every step above, so it does not say which table or statement
            ' failed; ex.Message carries the server's text.
            XtraMessageBox.Show("GREŠKA PRI UPDATE DB - ADRESAR EVIDENCIJSKI - Polje Kupac - PROMJENA IZ int U bigint" & vbCrLf & vbCrLf & ex.Message, "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the bit column POSRAW to Orderman once; the INFORMATION_SCHEMA check makes later calls
    ''' do nothing.
    ''' </summary>
    Private Sub RAWIspis(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            ' Existing rows get POSRAW = 1 from the default. The unnamed default constraint
            ' receives a system-generated name. Errors are shown in a message.
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Orderman' AND COLUMN_NAME = 'POSRAW') " & _
                "ALTER TABLE Orderman ADD POSRAW bit NOT NULL DEFAULT ((1))"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI AŽURIRANJU BAZE." & vbCrLf & _
                                "Dodavanje novog polja ( POSRAW ) u tablicu Orderman" & vbCrLf & _
                                ex.Message, "UPDATE BAZE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds IDPoziva nvarchar(200) to StoloviNaziv, RacuniG and MPRGlava, each in its own Try so a
    ''' failure on one table does not stop the others. Existing rows receive '' from the default,
    ''' which NOT NULL requires when a table already holds data. A StoloviNaziv failure is discarded
    ''' silently, while RacuniG and MPRGlava failures are reported.
    ''' </summary>
    Private Sub StoloviNazivIDPoziva(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            ' If StoloviNaziv itself does not exist, the check finds no column, the ALTER fails
            ' and the empty Catch hides it.
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'StoloviNaziv' AND COLUMN_NAME = 'IDPoziva') " & _
                " ALTER TABLE StoloviNaziv ADD IDPoziva nvarchar(200) NOT NULL DEFAULT ('')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try


        Try
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'IDPoziva') " & _
                " ALTER TABLE RacuniG ADD IDPoziva nvarchar(200) NOT NULL DEFAULT ('')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' Each reported error names its table, so the user can tell which of the two ALTERs
            ' failed.
            XtraMessageBox.Show("GREŠKA PRI AŽURIRANJU BAZE." & vbCrLf & _
                                "Dodavanje novog polja ( IDPoziva ) u tablicu RacuniG" & vbCrLf & _
                                ex.Message, "UPDATE BAZE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'IDPoziva') " & _
                " ALTER TABLE MPRGlava ADD IDPoziva nvarchar(200) NOT NULL DEFAULT ('')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI AŽURIRANJU BAZE." & vbCrLf & _
                                "Dodavanje novog polja ( IDPoziva ) u tablicu MPRGlava" & vbCrLf & _
                                ex.Message, "UPDATE BAZE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Adds IDPoziva to NarudzbeTel. The table comes from the NarudzbeTel routine; if that has not
    ''' run yet, the ALTER fails against a missing table and the empty Catch discards the error,
    ''' leaving the column to a later call.
    ''' </summary>
    Private Sub NarudzbeTel_IDPoziva(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeTel' AND COLUMN_NAME = 'IDPoziva') " & _
                " ALTER TABLE NarudzbeTel ADD IDPoziva nvarchar(200) NOT NULL DEFAULT ('')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Creates Brojcanik with one row per MT and Kasa pair, enforced by the clustered primary key
    ''' on both. The CREATE is unguarded: on a database that already has the table it throws, and
    ''' the Catch also skips the default batch, so the constraints are never added twice.
    ''' </summary>
    Private Sub Brojcanik(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            s = " CREATE TABLE [dbo].[Brojcanik]( " & _
                "	[MT] [int] NOT NULL, " & _
                "	[Kasa] [int] NOT NULL, " & _
                "	[UkNarudzbi] [bigint] NOT NULL, " & _
                "	[UkOtvaranjaLadice] [bigint] NOT NULL, " & _
                "	[UkKopijaRacuna] [bigint] NOT NULL, " & _
                " CONSTRAINT [PK_Brojcanik] PRIMARY KEY CLUSTERED " & _
                " ( " & _
                "	[MT] ASC, " & _
                "	[Kasa] ASC " & _
                ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                ") ON [PRIMARY]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            ' Semicolons send all five defaults in one batch; each is 0, so an insert naming only
            ' MT and Kasa starts every counter at zero. If this batch fails after the CREATE
            ' succeeded, the table stays without defaults, and later calls never retry because
            ' their CREATE throws first.
            s = " ALTER TABLE [dbo].[Brojcanik] ADD  CONSTRAINT [DF_Brojcanik_MT]  DEFAULT ((0)) FOR [MT];" & _
                " ALTER TABLE [dbo].[Brojcanik] ADD  CONSTRAINT [DF_Brojcanik_Kasa]  DEFAULT ((0)) FOR [Kasa];" & _
                " ALTER TABLE [dbo].[Brojcanik] ADD  CONSTRAINT [DF_Table_1_RBNarudzbe]  DEFAULT ((0)) FOR [UkNarudzbi];" & _
                " ALTER TABLE [dbo].[Brojcanik] ADD  CONSTRAINT [DF_Table_1_RBLadica]  DEFAULT ((0)) FOR [UkOtvaranjaLadice];" & _
                " ALTER TABLE [dbo].[Brojcanik] ADD  CONSTRAINT [DF_Table_1_RBKopijaRacuna]  DEFAULT ((0)) FOR [UkKopijaRacuna]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds AdresarDostava to StoloviNaziv; existing rows receive the literal string '0,0' from the
    ''' default, and any error is discarded.
    ''' </summary>
    Public Sub StoloviNazivAdresarDostava(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'StoloviNaziv' AND COLUMN_NAME = 'AdresarDostava') " & _
                " ALTER TABLE StoloviNaziv ADD AdresarDostava nvarchar(50) NOT NULL DEFAULT ('0,0')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try


    End Sub

    Public Sub AdresarDostava(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            ' If this CREATE fails, for example because the table already exists,
            ' AdresarDostavaDodatno is still created, since it has its own Try.
            s = " CREATE TABLE [dbo].[AdresarDostava]( " & _
                "	[ID] [bigint] IDENTITY(1,1) NOT NULL, " & _
                "	[MT] [int] NOT NULL, " & _
                "	[Kasa] [int] NOT NULL, " & _
                "	[BrojTelefona] [nvarchar](50) NOT NULL, " & _
                " CONSTRAINT [PK_AdresarDostava] PRIMARY KEY CLUSTERED " & _
                " ( " & _
                "	[ID] ASC, " & _
                "	[MT] ASC, " & _
                "	[Kasa] ASC, " & _
                "	[BrojTelefona] ASC " & _
                ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                ") ON [PRIMARY]"
            ' The key includes the identity ID, which grows 1, 2, 3 with each insert, so two rows
            ' with the same MT, Kasa and BrojTelefona still differ in ID and both satisfy the key.
            ' No defaults are added here, so every insert must supply MT, Kasa and BrojTelefona.
            cmd.CommandText = s
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' ID here is not an identity and must be supplied by the writer; the key (ID, ID2, MT,
            ' Kasa) allows several ID2 rows per ID. The default batch shares this Try, so it runs
            ' only when the CREATE succeeds, that is on the first call.
            s = " CREATE TABLE [dbo].[AdresarDostavaDodatno]( " & _
            "	[ID] [bigint] NOT NULL, " & _
            "	[ID2] [bigint] NOT NULL, " & _
            "	[MT] [int] NOT NULL, " & _
            "	[Kasa] [int] NOT NULL, " & _
            "	[Naziv] [nvarchar](200) NOT NULL, " & _
            "	[Adresa] [nvarchar](200) NOT NULL, " & _
            "	[Grad] [nvarchar](200) NOT NULL, " & _
            "	[KontaktOsoba] [nvarchar](200) NOT NULL, " & _
            "	[OIB] [nvarchar](200) NOT NULL, " & _
            "	[Email] [nvarchar](200) NOT NULL, " & _
            "	[Odjel] [nvarchar](200) NOT NULL, " & _
            "	[Kat] [nvarchar](200) NOT NULL, " & _
            "	[Napomena1] [nvarchar](200) NOT NULL, " & _
            "	[Napomena2] [nvarchar](200) NOT NULL," & _
            " CONSTRAINT [PK_AdresarDostavaDodatno] PRIMARY KEY CLUSTERED(	[ID] ASC,	[ID2] ASC,	[MT] ASC,	[Kasa] ASC)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            ' Every text column defaults to '', so an insert giving only the four key columns
            ' stores empty strings instead of failing the NOT NULL rules.
            s = " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Naziv]  DEFAULT ('') FOR [Naziv];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Adresa]  DEFAULT ('') FOR [Adresa];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Grad]  DEFAULT ('') FOR [Grad];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_KontaktOsoba]  DEFAULT ('') FOR [KontaktOsoba];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_OIB]  DEFAULT ('') FOR [OIB];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Email]  DEFAULT ('') FOR [Email];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Odjel]  DEFAULT ('') FOR [Odjel];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Kat]  DEFAULT ('') FOR [Kat];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Napomena1]  DEFAULT ('') FOR [Napomena1];" & _
                " ALTER TABLE [dbo].[AdresarDostavaDodatno] ADD  CONSTRAINT [DF_AdresarDostavaDodatno_Napomena2]  DEFAULT ('') FOR [Napomena2]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates NarudzbeTel without a primary key, so duplicate rows are accepted. As in Brojcanik,
    ''' the unguarded CREATE throws on later calls and the default batch is skipped with it.
    ''' </summary>
    Public Sub NarudzbeTel(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            s = " CREATE TABLE [dbo].[NarudzbeTel]( " & _
                "	[MT] [int] NOT NULL, " & _
                "	[Kasa] [int] NOT NULL, " & _
                "	[BrojTelefona] [nvarchar](50) NOT NULL, " & _
                "	[VrijemePoziva] [datetime] NOT NULL, " & _
                "	[Status] [int] NOT NULL " & _
                ") ON [PRIMARY]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            ' Status defaults to -1 and VrijemePoziva to 0, which SQL Server converts to its base
            ' datetime value.
            s = " ALTER TABLE [dbo].[NarudzbeTel] ADD  CONSTRAINT [DF_NarudzbeTel_MT]  DEFAULT (0) FOR [MT];" & _
                " ALTER TABLE [dbo].[NarudzbeTel] ADD  CONSTRAINT [DF_NarudzbeTel_Kasa]  DEFAULT (0) FOR [Kasa];" & _
                " ALTER TABLE [dbo].[NarudzbeTel] ADD  CONSTRAINT [DF_NarudzbeTel_BrojTelefona]  DEFAULT ('') FOR [BrojTelefona];" & _
                " ALTER TABLE [dbo].[NarudzbeTel] ADD  CONSTRAINT [DF_NarudzbeTel_VrijemePoziva]  DEFAULT ((0)) FOR [VrijemePoziva];" & _
                " ALTER TABLE [dbo].[NarudzbeTel] ADD  CONSTRAINT [DF_NarudzbeTel_Status]  DEFAULT ((-1)) FOR [Status]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the other table creators, this one checks INFORMATION_SCHEMA.TABLES first, so every
    ''' step is skipped on rerun, and any error is reported rather than hidden. The CREATE and both
    ''' PrimkeG columns share one Try, so if the CREATE fails the columns are not added either.
    ''' </summary>
    Public Sub PrimkePretPorez(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            ' The key (ID, Stopa) holds one row per ID and Stopa value; numeric(18, 2) keeps two
            ' decimal places, so 25 is stored as 25.00.
            s = " IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PrimkePretPorez' ) " & _
                " CREATE TABLE [dbo].[PrimkePretPorez](" & _
                " [ID] [bigint] NOT NULL," & _
                " [Stopa] [numeric](18, 2) NOT NULL," & _
                " [Osnovica] [numeric](18, 2) NOT NULL," & _
                " [Porez] [numeric](18, 2) NOT NULL," & _
                " CONSTRAINT [PK_PrimkePretPorez] PRIMARY KEY CLUSTERED " & _
                " (" & _
                " [ID] ASC," & _
                " [Stopa] ASC" & _
                " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                " ) ON [PRIMARY]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            ' Existing PrimkeG rows get 0 in both new amount columns from their defaults.
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeG' AND COLUMN_NAME = 'BruttoIznos') " & _
                " ALTER TABLE PrimkeG ADD BruttoIznos numeric(18,2) NOT NULL DEFAULT (0)"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeG' AND COLUMN_NAME = 'NettoIznos') " & _
                " ALTER TABLE PrimkeG ADD NettoIznos numeric(18,2) NOT NULL DEFAULT (0)"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()


        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI AŽURIRANJU BAZE." & vbCrLf & _
                                "Tablica PrimkePretPorez / polja BruttoIznos, NettoIznos u tablici PrimkeG" & vbCrLf & _
                                ex.Message, "UPDATE BAZE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Creates PrijavaOdjavaDjelatnika and adds SmartSRVStatus in separate Trys: on an existing
    ''' database the CREATE throws and its defaults are skipped, but the second Try still adds the
    ''' column.
    ''' </summary>
    Private Sub PrijavaOdjavaDjelatnika(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            ' Unlike Brojcanik and NarudzbeTel, MT and Kasa are bigint here, and the key is ID
            ' alone with no identity, so each writer must choose unique IDs; with the ID default
            ' of 0, only one row that omits ID can be stored.
            s = " CREATE TABLE [dbo].[PrijavaOdjavaDjelatnika]( " & _
                "	[ID] [bigint] NOT NULL, " & _
                "	[MT] [bigint] NOT NULL, " & _
                "	[Kasa] [bigint] NOT NULL, " & _
                "	[IDOper] [bigint] NOT NULL, " & _
                "	[FiskalniDatum] [datetime] NOT NULL, " & _
                "	[Prijava] [datetime] NOT NULL, " & _
                "	[Odjava] [datetime] NOT NULL, " & _
                " CONSTRAINT [PK_PrijavaOdjavaDjelatnika] PRIMARY KEY CLUSTERED " & _
                " ( " & _
                "	[ID] ASC " & _
                ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                ") ON [PRIMARY]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

            ' The three datetime columns default to 0, the base datetime value, the same
            ' convention as VrijemePoziva in NarudzbeTel.
            s = " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_ID]  DEFAULT ((0)) FOR [ID];" & _
                " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_MT]  DEFAULT ((0)) FOR [MT];" & _
                " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_Kasa]  DEFAULT ((0)) FOR [Kasa];" & _
                " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_IDOper]  DEFAULT ((0)) FOR [IDOper];" & _
                " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_FiskalniDatum]  DEFAULT ((0)) FOR [FiskalniDatum];" & _
                " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_Prijava]  DEFAULT ((0)) FOR [Prijava];" & _
                " ALTER TABLE [dbo].[PrijavaOdjavaDjelatnika] ADD  CONSTRAINT [DF_PrijavaOdjavaDjelatnika_Odjava]  DEFAULT ((0)) FOR [Odjava]"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()


        Catch ex As Exception
        End Try


        Try
            ' Existing rows receive SmartSRVStatus 0 from the default.
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrijavaOdjavaDjelatnika' AND COLUMN_NAME = 'SmartSRVStatus') " & _
                " ALTER TABLE PrijavaOdjavaDjelatnika ADD SmartSRVStatus INT NOT NULL DEFAULT (0)"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Adds NazivMTCjenik nvarchar(150) to MT, giving existing rows ''; errors are discarded.
    ''' </summary>
    Public Sub NazivMTCjenici(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'NazivMTCjenik') " & _
                " ALTER TABLE MT ADD NazivMTCjenik nvarchar(150) NOT NULL DEFAULT ('')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds Konto nvarchar(20) to VrstePlacanja with '' for existing rows; the guard makes reruns
    ''' do nothing and errors are discarded.
    ''' </summary>
    Public Sub VrstePlacanja_Konto(Optional ByVal myConnection As System.Data.SqlClient.SqlConnection = Nothing)
        Dim s As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            s = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'Konto') " & _
                " ALTER TABLE VrstePlacanja ADD Konto nvarchar(20) NOT NULL DEFAULT ('')"
            cmd.CommandText = s
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub


End Module
