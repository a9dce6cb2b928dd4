' Brings an existing SQL Server database up to the schema the rest of the program reads and
' writes, with one private routine per feature that adds missing columns or tables and, for
' Kalo_Vrste, rewrites its fixed rows. Every routine follows the same pattern: it builds one
' SqlCommand bound to the caller's connection and the module's shared mTransaction, then reuses
' that command by swapping CommandText for each statement. Each DDL statement first checks
' INFORMATION_SCHEMA, so running a routine again leaves an already updated table as it was. A
' failure inside a Try block is swallowed, which skips only the remaining statements of that
' block, so the grouping of statements into blocks decides what still runs after an error.
Imports System.Data.SqlClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds the Prepaid flag to Artikli; because the column is NOT NULL with DEFAULT 0, SQL Server
    ''' fills every existing article row with 0 at the moment the column is created.
    ''' </summary>
    Private Sub Artikli_Prepaid(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        ' Connection and transaction are fixed here and shared by every statement this routine
        ' runs. mTransaction must be the transaction pending on myConnection, or Nothing when none
        ' is pending, because ADO.NET rejects a mismatch when the command executes. If
        ' myConnection is left as Nothing, ExecuteNonQuery throws and the Catch absorbs it, so the
        ' routine changes nothing.
        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 lets a statement run without a time limit, which matters when an ALTER on
        ' a large table has to fill the new column in every existing row.
        cmUpdate.CommandTimeout = 0

        Try

            'Artikli
            '-------------------------------------------------------------------------------------------
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                "WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'Prepaid') " & _
                "ALTER TABLE Artikli ADD Prepaid bit NOT NULL DEFAULT 0"
            ' The IF NOT EXISTS guard lets the ALTER run only while the column is absent. Each
            ' string fragment ends in a space so the concatenated keywords stay apart, giving
            ' "...'Prepaid') ALTER TABLE..." rather than running the words together.
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates the ADCentSlike image table keyed by Guid, then adds LicenceGUID in a separate
    ''' block. That second block also runs right after a fresh create, because the CREATE statement
    ''' has no LicenceGUID column, so an old table and a new one end up with the same columns.
    ''' </summary>
    Private Sub ADCent_Slike(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try
            ' Every column is NOT NULL with a named default, so an INSERT that omits a column
            ' still succeeds. The datetime default of 0 converts to 1900-01-01 00:00:00 in SQL
            ' Server. The clustered primary key on Guid rejects a second row with the same Guid.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES " & _
               "WHERE TABLE_NAME = 'ADCentSlike') " & _
               " CREATE TABLE [dbo].[ADCentSlike]( " & _
               "	[Guid] [nvarchar](100) NOT NULL CONSTRAINT [DF_1Klik_Guid]  DEFAULT (''), " & _
               "	[ImageType] [nvarchar](50) NOT NULL CONSTRAINT [DF_1Klik_ImageType]  DEFAULT (''), " & _
               "	[CampaignId] [int] NOT NULL CONSTRAINT [DF_1Klik_CampaignId]  DEFAULT ((0)), " & _
               "	[CampaignName] [nvarchar](100) NOT NULL CONSTRAINT [DF_1Klik_CampaignName]  DEFAULT (''), " & _
               "	[LicenceId] [int] NOT NULL CONSTRAINT [DF_1Klik_LicenceId]  DEFAULT ((0)), " & _
               "	[ImageWidth] [int] NOT NULL CONSTRAINT [DF_1Klik_ImageWidth]  DEFAULT ((0)), " & _
               "	[Slika] [varbinary](max) NOT NULL CONSTRAINT [DF_1Klik_Slika]  DEFAULT ((0)), " & _
               "	[Datum] [datetime] NOT NULL CONSTRAINT [DF_ADCentSlike_Datum]  DEFAULT ((0)), " & _
               "CONSTRAINT [PK_1Klik] PRIMARY KEY CLUSTERED  " & _
               "( " & _
               "	[Guid] ASC " & _
               ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
               ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Kept in its own Try so that a failed CREATE above does not stop this column from being
        ' added to a table that already exists.
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                "WHERE TABLE_NAME = 'ADCentSlike' AND COLUMN_NAME = 'LicenceGUID') " & _
                "ALTER TABLE ADCentSlike ADD LicenceGUID nvarchar(50) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates MinKolicine, which holds one MinKolicina value per MT and IDArtikla pair. The
    ''' composite primary key rejects a second row for the same pair.
    ''' </summary>
    Private Sub MinKolicine(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try
            ' numeric(18, 3) keeps three decimal places and up to 15 integer digits, so 2.5 is
            ' stored as 2.500, and a value of 10^15 or more cannot be stored.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES " & _
               "WHERE TABLE_NAME = 'MinKolicine') " & _
               " CREATE TABLE [dbo].[MinKolicine]( " & _
               "	[MT] [int] NOT NULL CONSTRAINT [DF_MinKolicine_MT]  DEFAULT ((0)), " & _
               "	[IDArtikla] [bigint] NOT NULL CONSTRAINT [DF_MinKolicine_IDArtikla]  DEFAULT ((0)), " & _
               "	[MinKolicina] [numeric](18, 3) NOT NULL CONSTRAINT [DF_MinKolicine_MinKolicina]  DEFAULT ((0)), " & _
               " CONSTRAINT [PK_MinKolicine] PRIMARY KEY CLUSTERED  ( " & _
               "	[MT] ASC, " & _
               "	[IDArtikla] ASC " & _
               ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
               ") ON [PRIMARY]"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds PDV and PP to both VPRGlava and OtpremnicaG, and existing rows get PDV = 1 and PP = 0
    ''' from the defaults. All four statements share one Try, so an exception from any of them skips
    ''' the ones after it. For example, if VPRGlava did not exist, the column check would find
    ''' nothing, the ALTER would fail, and OtpremnicaG would be left unchanged as well.
    ''' </summary>
    Private Sub VPRGlava_OtpremnicaG(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'VPRGlava' AND COLUMN_NAME = 'PDV') " & _
                        "ALTER TABLE VPRGlava ADD PDV int NOT NULL DEFAULT 1"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'VPRGlava' AND COLUMN_NAME = 'PP') " & _
                        "ALTER TABLE VPRGlava ADD PP bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                       "WHERE TABLE_NAME = 'OtpremnicaG' AND COLUMN_NAME = 'PDV') " & _
                       "ALTER TABLE OtpremnicaG ADD PDV int NOT NULL DEFAULT 1"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'OtpremnicaG' AND COLUMN_NAME = 'PP') " & _
                        "ALTER TABLE OtpremnicaG ADD PP bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds Neoporezivo and NeoporNapomena to PoreziPDV, RacuniPorezi and MPRPorezi. The two
    ''' PoreziPDV columns each have their own Try, while each other table's pair shares one. In
    ''' those shared blocks, a failure on Neoporezivo also leaves NeoporNapomena unadded. A failure
    ''' in one table does not block the next table, because each table has at least one block of its
    ''' own.
    ''' </summary>
    Private Sub PoreziPDV_Neoporezivo(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'PoreziPDV' AND COLUMN_NAME = 'Neoporezivo') " & _
                        "ALTER TABLE PoreziPDV ADD Neoporezivo bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' NeoporNapomena is created with the default '', so rows that predate it read as an
            ' empty string rather than NULL.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'PoreziPDV' AND COLUMN_NAME = 'NeoporNapomena') " & _
                        "ALTER TABLE PoreziPDV ADD NeoporNapomena nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'RacuniPorezi' AND COLUMN_NAME = 'Neoporezivo') " & _
                        "ALTER TABLE RacuniPorezi ADD Neoporezivo bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                       "WHERE TABLE_NAME = 'RacuniPorezi' AND COLUMN_NAME = 'NeoporNapomena') " & _
                       "ALTER TABLE RacuniPorezi ADD NeoporNapomena nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'MPRPorezi' AND COLUMN_NAME = 'Neoporezivo') " & _
                        "ALTER TABLE MPRPorezi ADD Neoporezivo bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                       "WHERE TABLE_NAME = 'MPRPorezi' AND COLUMN_NAME = 'NeoporNapomena') " & _
                       "ALTER TABLE MPRPorezi ADD NeoporNapomena nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Adds prepaid columns to RacuniG and MPRGlava, keeping both tables in step. PrepaidStatus
    ''' comes in the first block and the Kartica, IDPartnera and PravniSub columns in the second.
    ''' Inside each block RacuniG comes before MPRGlava, so an error on a RacuniG statement also
    ''' leaves that block's MPRGlava columns missing.
    ''' </summary>
    Private Sub Prepaid_Uplata_Naplata(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0


        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PrepaidStatus') " & _
                        "ALTER TABLE RacuniG ADD PrepaidStatus int NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                     "WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PrepaidStatus') " & _
                     "ALTER TABLE MPRGlava ADD PrepaidStatus int NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try
            ' PrepaidKartica and PrepaidIDPartnera are text columns with the default '', so older
            ' bills read as empty strings. PrepaidStatus and PrepaidPravniSub read as 0.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PrepaidKartica') " & _
                        "ALTER TABLE RacuniG ADD PrepaidKartica nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PrepaidIDPartnera') " & _
                        "ALTER TABLE RacuniG ADD PrepaidIDPartnera nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                      "WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PrepaidPravniSub') " & _
                      "ALTER TABLE RacuniG ADD PrepaidPravniSub int NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()


            ' The MPRGlava columns repeat the RacuniG ones with identical names, types and
            ' defaults, so both tables end with the same shape.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PrepaidKartica') " & _
                        "ALTER TABLE MPRGlava ADD PrepaidKartica nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PrepaidIDPartnera') " & _
                        "ALTER TABLE MPRGlava ADD PrepaidIDPartnera nvarchar(100) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                      "WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PrepaidPravniSub') " & _
                      "ALTER TABLE MPRGlava ADD PrepaidPravniSub int NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the InternaBlagajna bit to Kase, and every existing Kase row receives 0.
    ''' </summary>
    Private Sub Kase_InternaBlagajna(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0


        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'Kase' AND COLUMN_NAME = 'InternaBlagajna') " & _
                        "ALTER TABLE Kase ADD InternaBlagajna bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The only change is the UgovorPUPP bit column on MT, which gives every existing MT row the
    ''' value 0.
    ''' </summary>
    Private Sub MT_UgovorSPU_PP_XML(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0


        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                        "WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'UgovorPUPP') " & _
                        "ALTER TABLE MT ADD UgovorPUPP bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the Kalo tables in dependency order: first the Kalo_Vrste lookup with its fixed
    ''' categories, then the per-article Kalo_Artikli percentages, then the KaloG header and KaloS
    ''' line tables. KaloS declares a foreign key to KaloG, so the KaloG block has to run first, and
    ''' the blocks here are ordered that way.
    ''' </summary>
    Private Sub Kalo(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try
            ' IDKala is an IDENTITY column, so a row inserted later without an explicit IDKala is
            ' numbered by the server.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Kalo_Vrste') " & _
            "CREATE TABLE [dbo].[Kalo_Vrste](" & _
                "[IDKala] [int] IDENTITY(1,1) NOT NULL, " & _
                "[NazivKala] [nvarchar](100) NULL, " & _
             "CONSTRAINT [PK_Kalo_Vrste] PRIMARY KEY CLUSTERED " & _
            "(" & _
                "[IDKala] ASC " & _
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
            ") ON [PRIMARY]"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            ' Runs on every call, not only after a create. It empties Kalo_Vrste and reinserts IDs
            ' 1 to 5, so the table ends with exactly these five rows, and any other row is
            ' removed. IDENTITY_INSERT must be ON to write explicit IDKala values, and it is
            ' turned OFF again at the end. Because the largest inserted value is 5, the next
            ' server-generated IDKala is at least 6. Kalo_Artikli declares no foreign key to this
            ' table, so its rows do not block the DELETE.
            cmUpdate.CommandText = " DELETE FROM Kalo_Vrste;" & _
                " SET IDENTITY_INSERT Kalo_Vrste ON;" & _
                " INSERT INTO Kalo_Vrste (IDKala,NazivKala) Values (1,'Kalo pri fizičkoj obradi');" & _
                " INSERT INTO Kalo_Vrste (IDKala,NazivKala) Values (2,'Kalo pri skladištenju - isušenje, isparivanje, odmrzavanje (prirodni kalo)');" & _
                " INSERT INTO Kalo_Vrste (IDKala,NazivKala) Values (3,'Kalo pri termičkoj obradi (kuhanje, pirjanje, prženje, pečenje i sl.)');" & _
                " INSERT INTO Kalo_Vrste (IDKala,NazivKala) Values (4,'Rastep(rastepanje, iscurenje, topljenje, razlijevanje)');" & _
                " INSERT INTO Kalo_Vrste (IDKala,NazivKala) Values (5,'Kvar (truljenje, klijanje, užegnuće i sl)');" & _
                " SET IDENTITY_INSERT Kalo_Vrste OFF"
            ' If this batch fails, the Kalo_Artikli creation below is skipped as well, since it
            ' sits in the same Try.
            cmUpdate.ExecuteNonQuery()

            ' The composite key on IDArtikla and IDKala allows one Postotak per article per
            ' category. Postotak is a nullable decimal(18, 2), so an article can be linked to a
            ' category with no percentage.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Kalo_Artikli') " & _
            "CREATE TABLE [dbo].[Kalo_Artikli]( " & _
               "[IDArtikla] [bigint] NOT NULL, " & _
               "[IDKala] [int] NOT NULL, " & _
               "[Postotak] [decimal](18, 2) NULL, " & _
            " CONSTRAINT [PK_Kalo_Artikli] PRIMARY KEY CLUSTERED " & _
            "( " & _
               "[IDArtikla] ASC, " & _
               "[IDKala] ASC " & _
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
            ") ON [PRIMARY]"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' KaloG.ID has no IDENTITY, so whoever inserts a header must supply the ID. Most
            ' columns are nullable, and their defaults apply only when an INSERT omits them: the
            ' datetime defaults of 0 become 1900-01-01, and SmartCommStatus starts at 1. The vbLf
            ' separators act only as whitespace between the fragments.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'KaloG') " & _
"CREATE TABLE [dbo].[KaloG]( " & vbLf & _
"[ID] [bigint] NOT NULL, " & vbLf & _
"[Godina] [int] NULL CONSTRAINT [DF_KaloG_Godina]  DEFAULT ((0)), " & vbLf & _
"[MT] [bigint] NULL CONSTRAINT [DF_KaloG_MT]  DEFAULT ((0)), " & vbLf & _
"[BrojKala] [bigint] NULL CONSTRAINT [DF_Table_1_BrojOtpisa]  DEFAULT ((0)), " & vbLf & _
"[Datum] [datetime] NULL CONSTRAINT [DF_KaloG_Datum]  DEFAULT ((0)), " & vbLf & _
"[PeriodOd] [datetime] NULL, " & vbLf & _
"[PeriodDo] [datetime] NULL, " & vbLf & _
"[Napomena] [nvarchar](255) NULL CONSTRAINT [DF_KaloG_Napomena]  DEFAULT (''), " & vbLf & _
"[Zakljuceno] [bit] NULL CONSTRAINT [DF_KaloG_Zakljuceno]  DEFAULT ((0)), " & vbLf & _
"[Storno] [bit] NULL CONSTRAINT [DF_KaloG_Storno]  DEFAULT ((0)), " & vbLf & _
"[VrstaSkladista] [char](10) NULL CONSTRAINT [DF_KaloG_VrstaSkladista]  DEFAULT (''), " & vbLf & _
"[UserOrg] [nvarchar](255) NULL CONSTRAINT [DF_KaloG_UserOrg]  DEFAULT (''), " & vbLf & _
"[DatumOrg] [datetime] NULL CONSTRAINT [DF_KaloG_DatumOrg]  DEFAULT ((0)), " & vbLf & _
"[UserLast] [nvarchar](255) NULL CONSTRAINT [DF_KaloG_UserLast]  DEFAULT (''), " & vbLf & _
"[DatumLast] [datetime] NULL CONSTRAINT [DF_KaloG_DatumLast]  DEFAULT ((0)), " & vbLf & _
"[UserZaklj] [nvarchar](255) NULL CONSTRAINT [DF_KaloG_UserZaklj]  DEFAULT (''), " & vbLf & _
"[DatumZaklj] [datetime] NULL CONSTRAINT [DF_KaloG_DatumZaklj]  DEFAULT ((0)), " & vbLf & _
"[UserStorno] [nvarchar](255) NULL CONSTRAINT [DF_KaloG_UserStorno]  DEFAULT (''), " & vbLf & _
"[DatumStorno] [datetime] NULL CONSTRAINT [DF_KaloG_DatumStorno]  DEFAULT ((0)), " & vbLf & _
"[ExportZaklj] [bit] NULL CONSTRAINT [DF_KaloG_ExportZaklj]  DEFAULT ((0)), " & vbLf & _
"[ExportStorno] [bit] NULL CONSTRAINT [DF_KaloG_ExportStorno]  DEFAULT ((0)), " & vbLf & _
"[RealDatumZaklj] [datetime] NOT NULL CONSTRAINT [DF_KaloG_RealDatumZaklj]  DEFAULT ((0)), " & vbLf & _
"[RealDatumStorno] [datetime] NOT NULL CONSTRAINT [DF_KaloG_RealDatumStorno]  DEFAULT ((0)), " & vbLf & _
"[SmartCommStatus] [int] NOT NULL CONSTRAINT [DF_KaloG_SmartCommStatus]  DEFAULT ((1)), " & vbLf & _
"CONSTRAINT [PK_KaloG] PRIMARY KEY CLUSTERED " & vbLf & _
"( " & vbLf & _
"[ID] ASC " & vbLf & _
")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
") ON [PRIMARY] "
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The IF governs only the CREATE TABLE, so the two ALTER TABLE statements that follow
            ' in the same batch are issued on every call, and any error the server returns for
            ' them on a later call is absorbed by the Catch. WITH CHECK makes the server validate
            ' existing KaloS rows against KaloG.ID when the foreign key is added.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'KaloS') " & _
            "CREATE TABLE [dbo].[KaloS]( " & vbLf & _
            "[IDGlave] [bigint] NOT NULL CONSTRAINT [DF_KaloS_IDGlave]  DEFAULT ((0)), " & vbLf & _
            "[BrStavke] [int] NOT NULL CONSTRAINT [DF_KaloS_BrStavke]  DEFAULT ((0)), " & vbLf & _
            "[IDArtikla] [bigint] NULL CONSTRAINT [DF_KaloS_IDArtikla]  DEFAULT ((0)), " & vbLf & _
            "[VrstaKala] [int] NULL CONSTRAINT [DF_Table_1_UnesenaKolicina]  DEFAULT ((0)), " & vbLf & _
            "[utrosak] [decimal](18, 5) NULL, " & vbLf & _
            "[postotakKala] [decimal](18, 5) NULL, " & vbLf & _
            "[Kolicina] [numeric](18, 5) NULL CONSTRAINT [DF_KaloS_Kolicina]  DEFAULT ((0)), " & vbLf & _
            "[NC] [numeric](18, 5) NULL CONSTRAINT [DF_KaloS_NC]  DEFAULT ((0)), " & vbLf & _
            "[PDVID] [int] NULL CONSTRAINT [DF_KaloS_PDVID]  DEFAULT ((0)), " & vbLf & _
            "[PDVStopa] [numeric](18, 2) NULL CONSTRAINT [DF_KaloS_PDVStopa]  DEFAULT ((0)), " & vbLf & _
            "CONSTRAINT [PK_KaloS] PRIMARY KEY CLUSTERED " & vbLf & _
            "( " & vbLf & _
            "[IDGlave] ASC, " & vbLf & _
            "[BrStavke] ASC " & vbLf & _
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
            ") ON [PRIMARY] " & vbLf & _
            "ALTER TABLE [dbo].[KaloS]  WITH CHECK ADD  CONSTRAINT [FK_KaloS_KaloG] FOREIGN KEY([IDGlave]) " & vbLf & _
            "REFERENCES [dbo].[KaloG] ([ID]) " & vbLf & _
            "ALTER TABLE [dbo].[KaloS] CHECK CONSTRAINT [FK_KaloS_KaloG] "
            ' IDGlave together with BrStavke forms the primary key, so line numbers must be
            ' distinct within one header, while the same BrStavke may repeat under different
            ' headers.
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds UdioJMJTRGPrimka to Config as a NOT NULL bit, so every existing Config row receives the
    ''' value 0.
    ''' </summary>
    Private Sub Opcija_UdioJMJNaTRGPrimci(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                    "WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'UdioJMJTRGPrimka') " & _
                    "ALTER TABLE Config ADD UdioJMJTRGPrimka bit NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds IDArtikla22, Kolicina22, Naziv22 and MPC22 to both RacuniS and MPRStavke, with
    ''' identical types and defaults in each table. The first three columns of both tables share one
    ''' Try, and MPC22 has its own, so MPC22 is still attempted when an earlier column fails.
    ''' </summary>
    Private Sub Racuni_MPR_BIH_TrgArtikl(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmUpdate As SqlCommand
        Dim strSQL As String = ""

        cmUpdate = New SqlCommand("", myConnection, mTransaction)
        cmUpdate.CommandTimeout = 0

        Try

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                    "WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'IDArtikla22') " & _
                                    "ALTER TABLE RacuniS ADD IDArtikla22 bigint NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            ' Kolicina22 uses numeric(18,3), so quantities keep three decimal places; existing
            ' rows get 0.000.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                    "WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Kolicina22') " & _
                                    "ALTER TABLE RacuniS ADD Kolicina22 numeric(18,3) NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                    "WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Naziv22') " & _
                                    "ALTER TABLE RacuniS ADD Naziv22 nvarchar(50) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()
            '---------------
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                    "WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'IDArtikla22') " & _
                                    "ALTER TABLE MPRStavke ADD IDArtikla22 bigint NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                    "WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Kolicina22') " & _
                                    "ALTER TABLE MPRStavke ADD Kolicina22 numeric(18,3) NOT NULL DEFAULT 0"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                    "WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Naziv22') " & _
                                    "ALTER TABLE MPRStavke ADD Naziv22 nvarchar(50) NOT NULL DEFAULT ''"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try
            ' The default is written as the string '0', which SQL Server converts to the numeric
            ' value 0.00 when it fills existing rows.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                                  "WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'MPC22') " & _
                                  "ALTER TABLE RacuniS ADD MPC22 numeric(18,2) NOT NULL DEFAULT '0'"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & _
                              "WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'MPC22') " & _
                              "ALTER TABLE MPRStavke ADD MPC22 numeric(18,2) NOT NULL DEFAULT '0'"
            cmUpdate.CommandText = strSQL
            cmUpdate.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

End Module
