' Brings a SQL Server database up to the schema the program expects by creating missing tables and
' adding missing columns. Each routine builds one SqlCommand on the connection it is given and the
' module-level mTransaction, then runs DDL guarded by INFORMATION_SCHEMA checks, so calling it
' again leaves existing objects alone. None of these routines depends on another's result, so they
' can run in any order. The tables they alter (Kase, Config, PrimkeG, LoyalityCard and others)
' must already exist. Errors are mostly discarded by empty Catch blocks; only the LoyalityRucnoID
' column additions report failures to the user.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Module modUpdateBaze

    ''' <summary>
    ''' Creates StolLock keyed on the (MT, Kasa, Stol) triple, so at most one row can exist per
    ''' combination and inserting the same triple again fails with a primary key violation.
    ''' </summary>
    Private Sub StolLock(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        ' mTransaction must belong to myConnection, or be Nothing when that connection has no
        ' pending local transaction; otherwise ADO.NET throws on execute. If myConnection is left
        ' as Nothing, ExecuteNonQuery throws, the Catch swallows it, and nothing is created.
        myCommand = New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 makes ADO.NET wait indefinitely, so DDL on a large or locked table is
        ' never cut off by the client.
        myCommand.CommandTimeout = 0


        'StolLock
        Try
            ' The existence check matches only TABLE_NAME, so a table of that name in any schema
            ' counts as present and dbo.StolLock is not created.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'StolLock' ) " &
                    " CREATE TABLE [dbo].[StolLock]( " & _
                    "	[MT] [bigint] NOT NULL, " & _
                    "	[Kasa] [bigint] NOT NULL, " & _
                    "	[Stol] [bigint] NOT NULL, " & _
                     " CONSTRAINT [PK_StolLock] PRIMARY KEY CLUSTERED " &
                    " ( " &
                    "	[MT] ASC, " &
                    "	[Kasa] ASC, " &
                    "	[Stol] ASC " &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
                      ") ON [PRIMARY]"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' This batch runs whether or not the table was just created. On a later call the
            ' constraint names already exist, so SQL Server raises an error, which the empty Catch
            ' discards. Because it is the last step in the Try, nothing after it is skipped.
            sSQL = " ALTER TABLE [dbo].[StolLock] ADD  CONSTRAINT [DF_StolLock_MT]  DEFAULT ((0)) FOR [MT];" &
                    " ALTER TABLE [dbo].[StolLock] ADD  CONSTRAINT [DF_StolLock_Kasa]  DEFAULT ((0)) FOR [Kasa];" &
                    " ALTER TABLE [dbo].[StolLock] ADD  CONSTRAINT [DF_StolLock_Stol]  DEFAULT ((0)) FOR [Stol]"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates MTPopusti with an identity ID, so callers insert rows without supplying ID. The
    ''' amounts are numeric(18,2), so SQL Server rounds stored values to two decimals, e.g. 12.345
    ''' becomes 12.35.
    ''' </summary>
    Private Sub MTPopusti(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0


        'MTPopusti
        Try
            ' IDENTITY(1,1) starts at 1 and adds 1 per insert; values consumed by failed inserts
            ' are not reused.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MTPopusti' ) " &
                    " CREATE TABLE [dbo].[MTPopusti]( " & _
                    "	[ID] [bigint] IDENTITY(1,1) NOT NULL, " & _
                    "	[MT] [bigint] NOT NULL, " & _
                    "	[MinIznos] [numeric](18, 2) NOT NULL, " & _
                    "	[MaxIznos] [numeric](18, 2) NOT NULL, " & _
                    "	[Popust] [numeric](18, 2) NOT NULL, " & _
                    "	[Aktivno] [bit] NOT NULL, " & _
                    " CONSTRAINT [PK_MTPopusti_1] PRIMARY KEY CLUSTERED " &
                    " ( " &
                    "	[ID] ASC " &
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
                     ") ON [PRIMARY]"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' The default batch runs on every call. After the first successful run it fails on the
            ' existing DF_MTPopusti_MT name, and that error is discarded.
            sSQL = " ALTER TABLE [dbo].[MTPopusti] ADD  CONSTRAINT [DF_MTPopusti_MT]  DEFAULT ((0)) FOR [MT];" &
                    " ALTER TABLE [dbo].[MTPopusti] ADD  CONSTRAINT [DF_MTPopusti_MinIznos]  DEFAULT ((0)) FOR [MinIznos];" &
                    " ALTER TABLE [dbo].[MTPopusti] ADD  CONSTRAINT [DF_MTPopusti_MaxIznos]  DEFAULT ((0)) FOR [MaxIznos];" &
                    " ALTER TABLE [dbo].[MTPopusti] ADD  CONSTRAINT [DF_MTPopusti_Popust]  DEFAULT ((0)) FOR [Popust];" &
                    " ALTER TABLE [dbo].[MTPopusti] ADD  CONSTRAINT [DF_MTPopusti_Aktivno]  DEFAULT ((0)) FOR [Aktivno]"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates IPoruke. Unlike MTPopusti, ID here is a plain bigint with no identity, so whoever
    ''' inserts must supply a unique ID or the primary key rejects the row.
    ''' </summary>
    Private Sub IPoruke(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        'Tabela IPoruke
        Try

            ' Every column is NOT NULL, so an insert must supply each value or rely on the
            ' defaults added below.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'IPoruke' ) " &
                    " CREATE TABLE [dbo].[IPoruke]( " & _
                    "	[ID] [bigint] NOT NULL, " & _
                    "	[Godina] [int] NOT NULL, " & _
                    "	[MTSalje] [int] NOT NULL, " & _
                    "	[MTPrima] [int] NOT NULL, " & _
                    "	[MTSaljeNaziv] [nvarchar] (100) NOT NULL, " & _
                    "	[MTPrimaNaziv] [nvarchar] (100) NOT NULL, " & _
                    "	[DatumKreiranja] [datetime] NOT NULL, " & _
                    "	[DatumSlanja] [datetime] NOT NULL, " & _
                    "	[DatumCitanja] [datetime] NOT NULL, " & _
                    "	[Kreirao] [nvarchar] (200) NOT NULL, " & _
                    "	[Procitao] [nvarchar] (200) NOT NULL, " & _
                    "	[PredmetPoruke] [nvarchar](100) NOT NULL, " & _
                    "	[Poruka] [nvarchar](max) NOT NULL, " & _
                    "	[DaniUTjednu] [int] NOT NULL, " & _
                    "	[SmartCommStatus] [int] NOT NULL, " & _
                    " CONSTRAINT [PK_IPoruke] PRIMARY KEY CLUSTERED " &
                    " ( " &
                    "	[ID] ASC " &
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
                     ") ON [PRIMARY]"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' A datetime default of 0 converts to 1900-01-01 00:00 in SQL Server, so DatumSlanja
            ' and DatumCitanja hold that date until they are set. As with the other tables, this
            ' batch errors on repeat calls because the constraints already exist.
            sSQL = " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_ID]  DEFAULT ((0)) FOR [ID];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_Godina]  DEFAULT ((0)) FOR [Godina];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_MTSalje]  DEFAULT ((0)) FOR [MTSalje];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_MTPrima]  DEFAULT ((0)) FOR [MTPrima];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_MTSaljeNaziv]  DEFAULT ('') FOR [MTSaljeNaziv];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_MTPrimaNaziv]  DEFAULT ('') FOR [MTPrimaNaziv];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_DatumKreiranja]  DEFAULT ((0)) FOR [DatumKreiranja];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_DatumSlanja]  DEFAULT ((0)) FOR [DatumSlanja];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_DatumCitanja]  DEFAULT ((0)) FOR [DatumCitanja];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_Kreirao]  DEFAULT ('') FOR [Kreirao];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_Procitao]  DEFAULT ('') FOR [Procitao];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_PredmetPoruke]  DEFAULT ('') FOR [PredmetPoruke]" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_Poruka]  DEFAULT ('') FOR [Poruka];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_DaniUTjednu]  DEFAULT ((0)) FOR [DaniUTjednu];" &
                    " ALTER TABLE [dbo].[IPoruke] ADD  CONSTRAINT [DF_IPoruke_SmartCommStatus]  DEFAULT ((0)) FOR [SmartCommStatus]"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Adds two columns to NarucivanjeG, each guarded by its own INFORMATION_SCHEMA.COLUMNS check.
    ''' Both share one Try, so if the first ALTER fails the second is not attempted.
    ''' </summary>
    Private Sub NarucivanjeInfokom(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Adding a NOT NULL column with a DEFAULT fills every existing row with that default,
            ' here an empty string, so the ALTER succeeds on a populated table.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarucivanjeG' AND COLUMN_NAME = 'Dokument')" &
                                " ALTER TABLE NarucivanjeG" &
                                " ADD Dokument nvarchar(10) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()


            ' Existing and future rows that omit SmartCommStatus get 2, not 0 as in
            ' IPoruke.SmartCommStatus.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarucivanjeG' AND COLUMN_NAME = 'SmartCommStatus')" &
                                " ALTER TABLE NarucivanjeG" &
                                " ADD SmartCommStatus int NOT NULL DEFAULT 2"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds FiscalPhone to Kase and GoogleDiskPath to UdaljeneKonekcije in one Try. A failure on
    ''' Kase, for example if that table is missing, skips the UdaljeneKonekcije change.
    ''' </summary>
    Private Sub KasaFiscalPhone(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Existing Kase rows receive 0 (false) for the new bit column.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Kase' AND COLUMN_NAME = 'FiscalPhone')" &
                     " ALTER TABLE Kase ADD FiscalPhone bit NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' Existing rows get an empty path string, since the column is NOT NULL.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'GoogleDiskPath')" &
                     " ALTER TABLE UdaljeneKonekcije ADD GoogleDiskPath nvarchar(200) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds Iban2, Swift2, Iban3 and Swift3 to Config, each only if missing. They run in sequence
    ''' inside one Try, so an error on one column leaves the later ones unadded until the next call,
    ''' when the earlier ones are skipped by their checks.
    ''' </summary>
    Private Sub Config_iban_swift(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Iban2')" &
                     " ALTER TABLE Config ADD Iban2 nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Swift2')" &
                     " ALTER TABLE Config ADD Swift2 nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Iban3')" &
                     " ALTER TABLE Config ADD Iban3 nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Swift3')" &
                     " ALTER TABLE Config ADD Swift3 nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Adds DatumDospijecaRacuna to PrimkeG if it is absent.
    ''' </summary>
    Private Sub PrimkeG_DatumDospijecaRacuna(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""


        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        'DatumDospijecaRacuna

        Try
            ' DEFAULT (0) on a datetime column gives existing rows 1900-01-01 00:00 rather than
            ' NULL.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeG' AND COLUMN_NAME = 'DatumDospijecaRacuna')" &
                    " ALTER TABLE PrimkeG" &
                    " ADD DatumDospijecaRacuna datetime NOT NULL DEFAULT (0)"


            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Creates OtvaranjeStolaG and OtvaranjeStolaS in separate Try blocks, so a failure on the
    ''' first table does not stop the second from being created.
    ''' </summary>
    Private Sub OtvaranjeStolova(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""


        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' ID is an int identity here. OtvaranjeStolaS.ID uses the same int type, but no
            ' foreign key links the two tables.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'OtvaranjeStolaG' ) " &
                    " CREATE TABLE [dbo].[OtvaranjeStolaG]( " & _
                    "	[ID] [int] IDENTITY(1,1) NOT NULL, " & _
                    "	[MT] [bigint] NOT NULL, " & _
                    "	[Naziv] [nvarchar](100) NOT NULL, " & _
                    " CONSTRAINT [PK_OtvaranjeStolaG] PRIMARY KEY CLUSTERED " &
                    " ( " &
                    "	[ID] ASC " &
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
                     ") ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' Naziv is nvarchar, so the numeric default 0 is stored as the text '0'. An insert
            ' that omits Naziv therefore gets '0', not an empty string.
            sSQL = " ALTER TABLE [dbo].[OtvaranjeStolaG] ADD  CONSTRAINT [DF_OtvaranjeStolaG_Naziv]  DEFAULT ((0)) FOR [Naziv];" &
                    " ALTER TABLE [dbo].[OtvaranjeStolaG] ADD  CONSTRAINT [DF_OtvaranjeStolaG_MT]  DEFAULT ((0)) FOR [MT]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' Separate Try, so OtvaranjeStolaS is attempted even if the previous block threw.
        Try
            ' The composite key (ID, BrStavke) lets one ID own several rows, one per BrStavke
            ' value. Repeating a pair is rejected. ID has no identity, so the caller supplies it.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'OtvaranjeStolaS' ) " &
                          " CREATE TABLE [dbo].[OtvaranjeStolaS]( " & _
                          "	[ID] [int] NOT NULL, " & _
                          "	[BrStavke] [int] NOT NULL, " & _
                          "	[IDArtikla] [bigint] NOT NULL, " & _
                          "	[Vrsta] [int] NOT NULL, " & _
                          "	[Printer] [nvarchar](50) NOT NULL, " & _
                           " CONSTRAINT [PK_OtvaranjeStolaS] PRIMARY KEY CLUSTERED " &
                          " ( " &
                          "	[ID] ASC, " &
                          "	[BrStavke] ASC " &
                           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
                            ") ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' Printer also receives the text '0' as its default. On repeat calls this batch fails
            ' on the existing constraint names, and the error is discarded.
            sSQL = " ALTER TABLE [dbo].[OtvaranjeStolaS] ADD  CONSTRAINT [DF_OtvaranjeStolaS_ID]  DEFAULT ((0)) FOR [ID];" &
                   " ALTER TABLE [dbo].[OtvaranjeStolaS] ADD  CONSTRAINT [DF_OtvaranjeStolaS_BrStavke]  DEFAULT ((0)) FOR [BrStavke];" &
                   " ALTER TABLE [dbo].[OtvaranjeStolaS] ADD  CONSTRAINT [DF_OtvaranjeStolaS_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" &
                   " ALTER TABLE [dbo].[OtvaranjeStolaS] ADD  CONSTRAINT [DF_OtvaranjeStolaS_Vrsta]  DEFAULT ((0)) FOR [Vrsta];" &
                   " ALTER TABLE [dbo].[OtvaranjeStolaS] ADD  CONSTRAINT [DF_OtvaranjeStolaS_Printer]  DEFAULT ((0)) FOR [Printer]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds flag columns to LoyalityCard, creates LoyalityRucno, and adds LoyalityRucnoID to
    ''' H_Glava, RacuniG and MPRGlava. Each step has its own Try, so one failing change does not
    ''' prevent the others.
    ''' </summary>
    Private Sub LoyalityRucniOdabir(Optional myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0


        ' Each bit flag defaults to 0, so existing LoyalityCard rows start with the option off.
        Try

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'RucniOdabir')" &
                   " ALTER TABLE LoyalityCard" &
                   " ADD RucniOdabir bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try


            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'UnosBrojKartice')" &
                   " ALTER TABLE LoyalityCard" &
                   " ADD UnosBrojKartice bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try


            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'UnosIme')" &
                   " ALTER TABLE LoyalityCard" &
                   " ADD UnosIme bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'UnosOsobniBroj')" &
                   " ALTER TABLE LoyalityCard" &
                   " ADD UnosOsobniBroj bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'UnosDrzava')" &
                   " ALTER TABLE LoyalityCard" &
                   " ADD UnosDrzava bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        Try
            ' LoyalityRucno.ID is a plain bigint without identity; inserts must provide a unique
            ' ID.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'LoyalityRucno' ) " &
                          " CREATE TABLE [dbo].[LoyalityRucno]( " & _
                          "	[ID] [bigint] NOT NULL, " & _
                          "	[MT] [bigint] NOT NULL, " & _
                          "	[LoyalityKartica] [nvarchar](100) NOT NULL, " & _
                          "	[BrojKartice] [nvarchar](200) NOT NULL, " & _
                          "	[Ime] [nvarchar](200) NOT NULL, " & _
                          "	[OsobniBroj] [nvarchar](200) NOT NULL, " & _
                          "	[Drzava] [nvarchar](200) NOT NULL, " & _
                          "	[UserOrg] [nvarchar](200) NOT NULL, " & _
                          "	[DatumOrg] [datetime] NOT NULL, " & _
                          "	[UserLast] [nvarchar](200) NOT NULL, " & _
                          "	[DatumLast] [datetime] NOT NULL, " & _
                           " CONSTRAINT [PK_LoyalityRucno] PRIMARY KEY CLUSTERED " &
                          " ( " &
                          "	[ID] ASC " &
                           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
                            ") ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' Timestamps default to 1900-01-01 via 0 and text columns to empty strings. The batch
            ' fails silently once the constraints exist.
            sSQL = " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_ID]  DEFAULT ((0)) FOR [ID];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_MT]  DEFAULT ((0)) FOR [MT];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_LoyalityKartica]  DEFAULT ('') FOR [LoyalityKartica];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_BrojKartice]  DEFAULT ('') FOR [BrojKartice];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_Ime]  DEFAULT ('') FOR [Ime];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_OsobniBroj]  DEFAULT ('') FOR [OsobniBroj];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_Drzava]  DEFAULT ('') FOR [Drzava];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_UserOrg]  DEFAULT ('') FOR [UserOrg];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_DatumOrg]  DEFAULT ((0)) FOR [DatumOrg];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_UserLast]  DEFAULT ('') FOR [UserLast];" &
                   " ALTER TABLE [dbo].[LoyalityRucno] ADD  CONSTRAINT [DF_LoyalityRucno_DatumLast]  DEFAULT ((0)) FOR [DatumLast]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' This block and the next two report failures in a DevExpress message box instead of
        ' discarding them. Each existing row gets LoyalityRucnoID 0.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'LoyalityRucnoID')" &
                  " ALTER TABLE H_Glava" &
                  " ADD LoyalityRucnoID bigint NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' The dialog is modal, so the update waits for the user to press OK before moving on
            ' to RacuniG.
            XtraMessageBox.Show("GREŠKA PRI DODAVANJU POLJA LoyalityRucnoID U TABLICU H_Glava" & vbCrLf & vbCrLf &
                                ex.Message, "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' Same column added to RacuniG; an error here is shown and does not stop the MPRGlava
        ' step.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'LoyalityRucnoID')" &
                 " ALTER TABLE RacuniG" &
                 " ADD LoyalityRucnoID bigint NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI DODAVANJU POLJA LoyalityRucnoID U TABLICU RacuniG" & vbCrLf & vbCrLf &
                               ex.Message, "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' Last step; after its message box, if any, the routine returns normally, so the caller
        ' does not learn that a step failed.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'LoyalityRucnoID')" &
                  " ALTER TABLE MPRGlava" &
                  " ADD LoyalityRucnoID bigint NOT NULL DEFAULT ((0))"

            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
            XtraMessageBox.Show("GREŠKA PRI DODAVANJU POLJA LoyalityRucnoID U TABLICU MPRGlava" & vbCrLf & vbCrLf &
                              ex.Message, "UPDATE DB", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


End Module
