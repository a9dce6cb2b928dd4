' Brings a SQL Server database up to the shape the rest of the program expects. It creates the
' order tables NarGlava and NarStavke, the tables VrsteUplataIsplata, UplateIsplate and SyncStatus
' when they are missing, and attaches named default constraints to them. It also adds columns to
' MPRGlava, mt_dobavljacmap, SyncStatus and Config when those columns are absent. Every Sub builds
' one SqlCommand on the caller's connection, enlisted in the shared mTransaction, and runs T-SQL
' batches through it, swallowing exceptions per Try block so a failed step never reaches the
' caller. The column additions need their tables to exist first, so SyncStatus must run before
' SyncStatus_MT.
Imports DevExpress
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Partial Module modUpdateBaze
#Region "Supplemental Subs"
    ''' <summary>
    ''' Creates NarGlava, keyed by ID alone, and NarStavke, whose key of ID plus BrStavke lets many
    ''' rows share one ID, then gives each table its column defaults.
    ''' </summary>
    Private Sub Narudzbe(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        ' Binding the command to mTransaction makes every statement here part of whatever the
        ' owner of that transaction later commits or rolls back; SqlCommand refuses to execute
        ' when the transaction belongs to a different connection than myConnection.
        myCommand = New SqlCommand("", myConnection, mTransaction)
        ' Zero removes the time limit, so a batch waits as long as the server needs, for example
        ' while adding a NOT NULL column to a large table.
        myCommand.CommandTimeout = 0

        ' Any exception from either NarGlava batch lands in the empty Catch, so the caller is
        ' never told whether the table or its defaults were created.
        Try
            ' The existence check compares TABLE_NAME only, so a NarGlava in any schema causes the
            ' CREATE to be skipped; the IF governs just the single CREATE TABLE statement that
            ' follows it.
            SqlQery = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NarGlava' ) " & _
                      " CREATE TABLE [dbo].[NarGlava](" & _
                      "       [ID] [bigint] NOT NULL," & _
                      "       [MT] [bigint] NOT NULL," & _
                      "       [Godina] [int] NOT NULL," & _
                      "       [Broj] [bigint] NOT NULL," & _
                      "       [Datum] [datetime] NOT NULL," & _
                      "       [DatumIsporuke] [datetime] NOT NULL," & _
                      "       [MT_interno] [bigint] NOT NULL," & _
                      "       [PartnerID] [bigint] NOT NULL," & _
                      "       [Zakljuceno] [bit] NOT NULL," & _
                      "       [Storno] [bit] NOT NULL," & _
                      "       [UserOrg] [nvarchar](255) NOT NULL," & _
                      "       [DatumOrg] [datetime] NOT NULL," & _
                      "       [UserLast] [nvarchar](255) NOT NULL," & _
                      "       [DatumLast] [datetime] NOT NULL," & _
                      "       [UserZaklj] [nvarchar](255) NOT NULL," & _
                      "       [DatumZaklj] [datetime] NOT NULL," & _
                      "       [UserStorno] [nvarchar](255) NOT NULL," & _
                      "       [DatumStorno] [datetime] NOT NULL," & _
                      "       [Napomena] [nvarchar](255) NOT NULL," & _
                      "       [SmartCommStatus] [int] NOT NULL," & _
                      "       [SmartIFaceStatus] [int] NOT NULL," & _
                      "       [SmartIFaceID] [int] NOT NULL," & _
                      " CONSTRAINT [PK_NarGlava] PRIMARY KEY CLUSTERED " & _
                      " (" & _
                      "       [ID] ASC" & _
                      " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                      " ) ON [PRIMARY]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            ' These ALTER statements have no existence check, so they only work while the named
            ' constraints are absent. The NarStavke steps below have their own Try block, so they
            ' are still attempted when this batch throws. A datetime default
            ' of 0 converts to 1900-01-01 00:00:00, which is what rows inserted without Datum,
            ' DatumIsporuke, DatumOrg, DatumLast, DatumZaklj or DatumStorno will hold.
            SqlQery = " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_Godina]  DEFAULT ((0)) FOR [Godina];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_Broj]  DEFAULT ((0)) FOR [Broj];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_Datum]  DEFAULT ((0)) FOR [Datum];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_DatumIsporuke]  DEFAULT ((0)) FOR [DatumIsporuke];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_MT_interno]  DEFAULT ((0)) FOR [MT_interno];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_PartnerID]  DEFAULT ((0)) FOR [PartnerID];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_Zakljuceno]  DEFAULT ((0)) FOR [Zakljuceno];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_Storno]  DEFAULT ((0)) FOR [Storno];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_UserOrg]  DEFAULT ('') FOR [UserOrg];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_DatumOrg]  DEFAULT ((0)) FOR [DatumOrg];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_UserLast]  DEFAULT ('') FOR [UserLast];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_DatumLast]  DEFAULT ((0)) FOR [DatumLast];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_UserZaklj]  DEFAULT ('') FOR [UserZaklj];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_DatumZaklj]  DEFAULT ((0)) FOR [DatumZaklj];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_UserStorno]  DEFAULT ('') FOR [UserStorno];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_DatumStorno]  DEFAULT ((0)) FOR [DatumStorno];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_Napomena]  DEFAULT ('') FOR [Napomena];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_SmartCommStatus]  DEFAULT ((1)) FOR [SmartCommStatus];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_SmartIFaceStatus]  DEFAULT ((0)) FOR [SmartIFaceStatus];" & _
                      " ALTER TABLE [dbo].[NarGlava] ADD  CONSTRAINT [DF_NarGlava_SmartIFaceID]  DEFAULT ((0)) FOR [SmartIFaceID]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' No foreign key is declared from NarStavke to NarGlava, so the schema itself does not
            ' require a NarStavke.ID value to match an existing NarGlava row.
            SqlQery = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NarStavke' ) " & _
                      " CREATE TABLE [dbo].[NarStavke](" & _
                      "       [ID] [bigint] NOT NULL," & _
                      "       [BrStavke] [int] NOT NULL," & _
                      "       [IDArtikla] [bigint] NOT NULL," & _
                      "       [Kolicina] [numeric](18, 3) NOT NULL," & _
                      "       [EAN] [nvarchar](80) NOT NULL," & _
                      "       [NazivArtikla] [nvarchar](50) NOT NULL," & _
                      "       [Napomena] [nvarchar](255) NOT NULL," & _
                      "       [JMJ] [nvarchar](50) NOT NULL," & _
                      "       [UdioJMJ] [decimal](18, 5) NOT NULL," & _
                      "       [IDArtikla_DOB] [nvarchar](50) NOT NULL," & _
                      "       [NazivArtikla_DOB] [nvarchar](255) NOT NULL," & _
                      "       [JMJ_DOB] [nvarchar](50) NOT NULL," & _
                      "       [UdioJMJ_DOB] [decimal](18, 5) NOT NULL," & _
                      "       [kolicina_DOB] [numeric](18, 3) NOT NULL," & _
                      " CONSTRAINT [PK_NarStavke] PRIMARY KEY CLUSTERED " & _
                      " (" & _
                      "       [ID] ASC," & _
                      "       [BrStavke] ASC" & _
                      " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                      " ) ON [PRIMARY]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            ' Unlike NarGlava, the key columns ID and BrStavke get defaults of 0 too: two inserts
            ' that omit both would each become (0, 0), and the second is rejected by PK_NarStavke.
            ' The IDArtikla_DOB default is named DF_Table_1_IDArtikla_dobavljac rather than with
            ' the DF_NarStavke_ prefix, so a later drop or change must use that exact name.
            ' UdioJMJ and UdioJMJ_DOB default to 1, not 0.
            SqlQery = " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_ID]  DEFAULT ((0)) FOR [ID];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_BrStavke]  DEFAULT ((0)) FOR [BrStavke];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_Kolicina]  DEFAULT ((0)) FOR [Kolicina];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_EAN]  DEFAULT ('') FOR [EAN];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_NazivArtikla]  DEFAULT ('') FOR [NazivArtikla];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_Napomena]  DEFAULT ('') FOR [Napomena];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_JMJ]  DEFAULT ('') FOR [JMJ];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_Table_1_IDArtikla_dobavljac]  DEFAULT ('') FOR [IDArtikla_DOB];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_NazivArtikla_DOB]  DEFAULT ('') FOR [NazivArtikla_DOB];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_JMJ_DOB]  DEFAULT ('') FOR [JMJ_DOB];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_UdioJMJ_DOB]  DEFAULT ((1)) FOR [UdioJMJ_DOB];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_UdioJMJ]  DEFAULT ((1)) FOR [UdioJMJ];" & _
                      " ALTER TABLE [dbo].[NarStavke] ADD  CONSTRAINT [DF_NarStavke_kolicina_DOB]  DEFAULT ((0)) FOR [kolicina_DOB]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds MTFakture to MPRGlava once; the COLUMNS lookup turns every later call into a no-op.
    ''' </summary>
    Private Sub mprglava_MTFakture(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Because the column is NOT NULL with DEFAULT 0, SQL Server writes 0 into every
            ' existing row while adding it, and gives the unnamed default constraint a
            ' server-generated name. If MPRGlava itself is missing, the lookup finds no column,
            ' the ALTER fails and the Catch hides the error.
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'MTFakture') ALTER TABLE MPRGlava ADD MTFakture bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds five int columns to mt_dobavljacmap in the first Try and Rabat in a second. The first
    ''' block stops at its first failing statement, so the columns after it are skipped on that call
    ''' while Rabat is still tried; each statement has its own existence check, so a later call adds
    ''' whatever was skipped.
    ''' </summary>
    Private Sub mt_dobavljacmap_2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Existing rows receive the DEFAULT value while each column is added, and new rows
            ' that omit it get the same value: KasaFaktura 99, KasaCjenika 1, Stol 1000, Porez 2,
            ' Operater 1.
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'mt_dobavljacmap' AND COLUMN_NAME = 'KasaFaktura') ALTER TABLE mt_dobavljacmap ADD KasaFaktura int NOT NULL DEFAULT 99"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'mt_dobavljacmap' AND COLUMN_NAME = 'KasaCjenika') ALTER TABLE mt_dobavljacmap ADD KasaCjenika int NOT NULL DEFAULT 1"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'mt_dobavljacmap' AND COLUMN_NAME = 'Stol') ALTER TABLE mt_dobavljacmap ADD Stol int NOT NULL DEFAULT 1000"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'mt_dobavljacmap' AND COLUMN_NAME = 'Porez') ALTER TABLE mt_dobavljacmap ADD Porez int NOT NULL DEFAULT 2"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'mt_dobavljacmap' AND COLUMN_NAME = 'Operater') ALTER TABLE mt_dobavljacmap ADD Operater int NOT NULL DEFAULT 1"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' numeric(18,2) keeps two decimals, so for example 12.345 is stored as 12.35; existing
            ' rows start at 0.
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'mt_dobavljacmap' AND COLUMN_NAME = 'Rabat') ALTER TABLE mt_dobavljacmap ADD Rabat numeric(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds MT and IDLic to SyncStatus, each in its own Try so one failing does not stop the other.
    ''' Both ALTERs need the table that SyncStatus creates; run against a database without it, both
    ''' fail silently and the columns appear only on a call made after the table exists.
    ''' </summary>
    Private Sub SyncStatus_MT(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'SyncStatus' AND COLUMN_NAME = 'MT') ALTER TABLE SyncStatus ADD MT bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'SyncStatus' AND COLUMN_NAME = 'IDLic') ALTER TABLE SyncStatus ADD IDLic bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates SyncStatus with the int columns SmartComm and SO and no primary key, so the schema
    ''' neither limits it to one row nor rejects duplicate rows.
    ''' </summary>
    Private Sub SyncStatus(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try
            SqlQery = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'SyncStatus' ) " & _
                      " CREATE TABLE [dbo].[SyncStatus](" & _
                      " 	[SmartComm] [int] NOT NULL," & _
                      " 	[SO] [int] NOT NULL" & _
                      " ) ON [PRIMARY]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            ' This batch has no existence check and shares the Try with the CREATE: once
            ' DF_SyncStatus_SmartComm exists, every later call raises an error here, which the
            ' Catch absorbs while leaving the table as it was.
            SqlQery = " ALTER TABLE [dbo].[SyncStatus] ADD  CONSTRAINT [DF_SyncStatus_SmartComm]  DEFAULT ((0)) FOR [SmartComm];" & _
                      " ALTER TABLE [dbo].[SyncStatus] ADD  CONSTRAINT [DF_SyncStatus_SO]  DEFAULT ((0)) FOR [SO]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds three bit flags to Config in the first Try and NovaUplataIsplata in the second. All
    ''' default to 0, so existing Config rows read as false until changed, and a failure among the
    ''' first three skips the rest of that block but not NovaUplataIsplata.
    ''' </summary>
    Private Sub Config_UplateIsplate(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'UplateIsplate') ALTER TABLE Config ADD UplateIsplate bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'FiskUplate') ALTER TABLE Config ADD FiskUplate bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'FiskIsplate') ALTER TABLE Config ADD FiskIsplate bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            SqlQery = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'NovaUplataIsplata') ALTER TABLE Config ADD NovaUplataIsplata bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates VrsteUplataIsplata and UplateIsplate, each followed by its defaults, in two
    ''' independent Try blocks, so trouble with the first table does not stop the second. No foreign
    ''' key is declared between the two tables.
    ''' </summary>
    Private Sub UplataIsplata(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SqlQery As String = ""

        myCommand = New SqlCommand("", myConnection, modPCKasa.mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Uplata and Isplata are separate bit columns, so the schema allows a row with both
            ' set, or neither.
            SqlQery = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VrsteUplataIsplata' ) " & _
                      " CREATE TABLE [dbo].[VrsteUplataIsplata](" & _
                      " 	[ID] [bigint] NOT NULL," & _
                      " 	[MT] [bigint] NOT NULL," & _
                      " 	[Kasa] [int] NOT NULL," & _
                      " 	[Broj] [int] NOT NULL," & _
                      " 	[Opis] [nvarchar](100) NOT NULL," & _
                      " 	[Uplata] [bit] NOT NULL," & _
                      " 	[Isplata] [bit] NOT NULL," & _
                      " 	[ObaveznaIdentifikacija] [bit] NOT NULL," & _
                      " 	[Aktivno] [bit] NOT NULL," & _
                      " 	[Loyality] [bit] NOT NULL," & _
                      " 	[IDLoyalityConn] [bigint] NOT NULL," & _
                      " 	[DatumOrg] [datetime] NOT NULL," & _
                      " 	[UserOrg] [nvarchar](200) NOT NULL," & _
                      " 	[DatumLast] [datetime] NOT NULL," & _
                      " 	[UserLast] [nvarchar](200) NOT NULL, " & _
                      " CONSTRAINT [PK_VrsteUplataIsplata_1] PRIMARY KEY CLUSTERED " & _
                      " (" & _
                      " 	[ID] ASC" & _
                      " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                      " ) ON [PRIMARY]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            ' The primary key column ID also defaults to 0, so only one row can be inserted
            ' without an explicit ID; a second such insert collides on PK_VrsteUplataIsplata_1.
            SqlQery = " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_ID]  DEFAULT ((0)) FOR [ID];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_MT]  DEFAULT ((0)) FOR [MT];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Kasa]  DEFAULT ((0)) FOR [Kasa];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Broj]  DEFAULT ((0)) FOR [Broj];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Opis]  DEFAULT ('') FOR [Opis];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Uplata]  DEFAULT ((0)) FOR [Uplata];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Isplata]  DEFAULT ((0)) FOR [Isplata];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_ObaveznaIdentifikacija]  DEFAULT ((0)) FOR [ObaveznaIdentifikacija];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Aktivno]  DEFAULT ((0)) FOR [Aktivno];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_Loyality]  DEFAULT ((0)) FOR [Loyality];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_IDLoyalityConn]  DEFAULT ((0)) FOR [IDLoyalityConn];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_DatumOrg]  DEFAULT ('') FOR [DatumOrg];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_UserOrg]  DEFAULT ('') FOR [UserOrg];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_DatumLast]  DEFAULT ('') FOR [DatumLast];" & _
                      " ALTER TABLE [dbo].[VrsteUplataIsplata] ADD  CONSTRAINT [DF_VrsteUplataIsplata_UserLast]  DEFAULT ('') FOR [UserLast]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' Kasa is nvarchar(50) here, whereas VrsteUplataIsplata.Kasa is int, and amounts are
            ' held in two numeric(18,2) columns, IznosUplata and IznosIsplata, next to the Uplata
            ' bit.
            SqlQery = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'UplateIsplate' ) " & _
                      " CREATE TABLE [dbo].[UplateIsplate](" & _
                      " 	[ID] [bigint] NOT NULL," & _
                      " 	[MT] [bigint] NOT NULL," & _
                      " 	[Kasa] [nvarchar](50) NOT NULL," & _
                      " 	[Z] [int] NOT NULL," & _
                      " 	[Datum] [datetime] NOT NULL," & _
                      " 	[Godina] [int] NOT NULL," & _
                      " 	[Broj] [bigint] NOT NULL," & _
                      " 	[Operater] [int] NOT NULL," & _
                      " 	[Uplata] [bit] NOT NULL," & _
                      " 	[IDUplateIsplate] [bigint] NOT NULL," & _
                      " 	[Napomena] [nvarchar](200) NOT NULL," & _
                      " 	[IDKartice] [nvarchar](200) NOT NULL," & _
                      " 	[ImeOsobe] [nvarchar](200) NOT NULL," & _
                      " 	[IDVrstePlacanja] [int] NOT NULL," & _
                      " 	[IznosUplata] [numeric](18, 2) NOT NULL," & _
                      " 	[IznosIsplata] [numeric](18, 2) NOT NULL," & _
                      " 	[ZKI] [nvarchar](100) NOT NULL," & _
                      " 	[JIR] [nvarchar](100) NOT NULL," & _
                      " 	[Storno] [bit] NOT NULL," & _
                      " 	[StornoVezaID] [bigint] NOT NULL," & _
                      " 	[OperaterStorno] [int] NOT NULL," & _
                      " 	[RazlogStorna] [nvarchar](200) NOT NULL," & _
                      " 	[SmartCommStatus] [int] NOT NULL," & _
                      " 	[PoslanoVanjskomSustavu] [int] NOT NULL," & _
                      " 	[InfokomStatus] [int] NOT NULL, " & _
                      " CONSTRAINT [PK_UplateIsplate] PRIMARY KEY CLUSTERED " & _
                      " (" & _
                      " 	[ID] ASC" & _
                      " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                      " ) ON [PRIMARY]"

            ' When UplateIsplate already exists the CREATE is skipped, yet the constraint batch
            ' below still runs and raises an error on a default that is already present, which the
            ' Catch absorbs.
            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()

            ' The numeric default 0 on the nvarchar Kasa column is converted, so rows inserted
            ' without Kasa hold the string '0'. IDVrstePlacanja defaults to -1 rather than 0, and
            ' the key column ID defaults to 0, so at most one row can rely on that default before
            ' PK_UplateIsplate rejects the next.
            SqlQery = " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_ID]  DEFAULT ((0)) FOR [ID];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_MT]  DEFAULT ((0)) FOR [MT];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Kasa]  DEFAULT ((0)) FOR [Kasa];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Z]  DEFAULT ((0)) FOR [Z];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Datum]  DEFAULT ('') FOR [Datum];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Godina]  DEFAULT ((0)) FOR [Godina];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Broj]  DEFAULT ((0)) FOR [Broj];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Operater]  DEFAULT ((0)) FOR [Operater];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Uplata]  DEFAULT ((0)) FOR [Uplata];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_IDUplateIsplate]  DEFAULT ((0)) FOR [IDUplateIsplate];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Napomena]  DEFAULT ('') FOR [Napomena];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_IDKartice]  DEFAULT ('') FOR [IDKartice];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_ImeOsobe]  DEFAULT ('') FOR [ImeOsobe];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_IDVrstePlacanja]  DEFAULT ((-1)) FOR [IDVrstePlacanja];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_IznosUplata]  DEFAULT ((0)) FOR [IznosUplata];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_IznosIsplata]  DEFAULT ((0)) FOR [IznosIsplata];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_ZKI]  DEFAULT ('') FOR [ZKI];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_JIR]  DEFAULT ('') FOR [JIR];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_Storno]  DEFAULT ((0)) FOR [Storno];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_StornoVezaID]  DEFAULT ((0)) FOR [StornoVezaID];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_OperaterStorno]  DEFAULT ((0)) FOR [OperaterStorno];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_RazlogStorna]  DEFAULT ('') FOR [RazlogStorna];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_SmartCommStatus]  DEFAULT ((0)) FOR [SmartCommStatus];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_PoslanoVanjskom]  DEFAULT ((0)) FOR [PoslanoVanjskomSustavu];" & _
                      " ALTER TABLE [dbo].[UplateIsplate] ADD  CONSTRAINT [DF_UplateIsplate_InfokomStatus]  DEFAULT ((0)) FOR [InfokomStatus]"

            myCommand.CommandText = SqlQery
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Module
