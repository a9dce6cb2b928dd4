' Brings an existing SQL Server database up to the schema the program expects by adding columns
' and tables only when they are not already there. Each routine builds one SqlCommand on the given
' connection and the module's shared mTransaction, then reuses it by swapping CommandText before
' each ExecuteNonQuery. The IF NOT EXISTS checks against INFORMATION_SCHEMA turn most statements
' into no-ops on a second run. Because each Try swallows exceptions, a failing statement silently
' skips the remaining statements in its block while the routine returns normally.
' InventuraSankSKase2 alters a table that InventuraSankSKase creates, so it has effect only once
' that table exists.
Imports System.Data.SqlClient
Partial Module modUpdateBaze

#Region "Baza"
    ''' <summary>
    ''' Adds exchange-rate and currency columns to PrimkeG and a currency-price column to PrimkeS.
    ''' Adding a NOT NULL column with a DEFAULT makes SQL Server fill existing rows, so every
    ''' existing PrimkeG row ends up with Tecaj 1 and Valuta 'KN'.
    ''' </summary>
    Private Sub DeviznaUGOPrimka(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        ' The command is enlisted in mTransaction. ADO.NET rejects a command whose Transaction
        ' does not match a pending transaction on its connection, so these ALTERs run inside that
        ' transaction. If myConnection is left as Nothing, ExecuteNonQuery throws, the Catch
        ' absorbs it and nothing changes.
        myCommand = New SqlCommand("", myConnection, mTransaction)
        ' Zero removes the command time limit, because an ALTER TABLE on a large table can outlast
        ' the 30-second default.
        myCommand.CommandTimeout = 0

        'PrimkeG
        Try
            ' numeric(18,5) holds up to 13 digits before the point and 5 after, for example a rate
            ' of 7.53450.
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeG' AND COLUMN_NAME = 'Tecaj') ALTER TABLE PrimkeG ADD Tecaj numeric(18,5) NOT NULL DEFAULT 1"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeG' AND COLUMN_NAME = 'Valuta') ALTER TABLE PrimkeG ADD Valuta nvarchar(3) NOT NULL DEFAULT 'KN' "
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

            'PrimkeS
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeS' AND COLUMN_NAME = 'nc_valuta') ALTER TABLE PrimkeS ADD nc_valuta numeric(18,5) NOT NULL DEFAULT 0 "
            ' Runs only if both PrimkeG statements succeeded. An error in either one skips this
            ' PrimkeS column until the next run.
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds bigint article-reference columns to Artikli_dodatno, ProizvodnjaS and ProizvodnjaN,
    ''' each set to 0 for existing rows. The three statements run in that order inside one Try, so a
    ''' failure leaves the later tables unchanged.
    ''' </summary>
    Private Sub IDArtiklaStvarniProizvodnja(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            'Artikli_dodatno
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'IDArtiklaZaliha') ALTER TABLE Artikli_dodatno ADD IDArtiklaZaliha bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
            'ProizvodnjaS
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ProizvodnjaS' AND COLUMN_NAME = 'IDArtiklaStvarni') ALTER TABLE ProizvodnjaS ADD IDArtiklaStvarni bigint NOT NULL DEFAULT 0 "
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
            'ProizvodnjaN
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ProizvodnjaN' AND COLUMN_NAME = 'IDArtiklaZaliha') ALTER TABLE ProizvodnjaN ADD IDArtiklaZaliha bigint NOT NULL DEFAULT 0 "
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Extends Adresar with a country id that defaults to 1 and a 100-character note that defaults
    ''' to an empty string.
    ''' </summary>
    Private Sub AdresarHotel_5(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0


        'Adresar
        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'id_drzave') ALTER TABLE Adresar ADD id_drzave int NOT NULL DEFAULT 1"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

            ' Existing rows receive '' here, and NOT NULL keeps later inserts from storing NULL in
            ' napomena.
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'napomena') ALTER TABLE Adresar ADD napomena nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Single-column upgrade: Artikli gains PCode as nvarchar(50), empty for existing rows.
    ''' </summary>
    Private Sub Artikli_RadarPCode(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0


        'Artikli
        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'PCode') ALTER TABLE Artikli ADD PCode nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds R12 to Config and sets existing rows to 1. The column check makes repeated calls do
    ''' nothing once the column exists.
    ''' </summary>
    Private Sub ConfigR12(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0


        'Config
        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'R12') ALTER TABLE Config ADD R12 int NOT NULL DEFAULT 1"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds MPC to KalkulacijeProizvS as numeric(18,2). With two decimals, a value such as 12.345
    ''' is stored rounded to 12.35.
    ''' </summary>
    Private Sub KalkulacijaProizvodnaMPC(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0


        'KalkulacijeProizvS
        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'KalkulacijeProizvS' AND COLUMN_NAME = 'MPC') ALTER TABLE KalkulacijeProizvS ADD MPC numeric(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub MT_PodaciORegi(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Adds PodaciORegi to MT as nvarchar(255), empty for existing rows.
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'PodaciORegi') ALTER TABLE MT ADD PodaciORegi nvarchar(255) NOT NULL DEFAULT ''"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the same bit flag Orderman to both RacuniG and MPRGlava, set to 0 for existing rows. If
    ''' the RacuniG statement fails, MPRGlava is left without the column.
    ''' </summary>
    Private Sub RacuniGMPRGlava_Orderman(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        'RacuniG
        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Orderman') ALTER TABLE RacuniG ADD Orderman bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

            'MPRGlava
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Orderman') ALTER TABLE MPRGlava ADD Orderman bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds SmartCommStatus to InventuraSankSKaseG, a table created by InventuraSankSKase. If that
    ''' table does not exist yet, the ALTER fails and the Catch hides the error, so this routine has
    ''' effect only after InventuraSankSKase has run.
    ''' </summary>
    Private Sub InventuraSankSKase2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraSankSKaseG' AND COLUMN_NAME = 'SmartCommStatus') ALTER TABLE InventuraSankSKaseG ADD SmartCommStatus int NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates InventuraSankSKaseG and InventuraSankSKaseS in separate Try blocks, so a failure on
    ''' the G table does not stop creation of the S table.
    ''' </summary>
    Private Sub InventuraSankSKase(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        'Inventura sanka s kase
        Try
            ' The clustered key combines ID, MT, BrKase, Sank, Broj and Godina, so two rows may
            ' share an ID as long as any of the other five differ. The WITH options spell out SQL
            ' Server's defaults, and ON [PRIMARY] puts the table and its index on the primary
            ' filegroup.
            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'InventuraSankSKaseG' )  CREATE TABLE [dbo].[InventuraSankSKaseG]( " & vbTab & "[ID] [bigint] NOT NULL, " & vbTab & "[MT] [int] NOT NULL, " & vbTab & "[BrKase] [int] NOT NULL, " & vbTab & "[Sank] [int] NOT NULL, " & vbTab & "[Broj] [int] NOT NULL, " & vbTab & "[Godina] [int] NOT NULL, " & vbTab & "[Napomena] [nvarchar](255) NOT NULL, " & vbTab & "[Zakljuceno] [bit] NOT NULL, " & vbTab & "[DatumZaklj] [datetime] NOT NULL, " & vbTab & "[UserZaklj] [nvarchar](255) NOT NULL, " & vbTab & "[DatumOperatera] [datetime] NOT NULL, " & vbTab & "[DatumPrveStavke] [datetime] NOT NULL, " & vbTab & "[DatumZadnjeStavke] [datetime] NOT NULL,  CONSTRAINT [PK_InventuraSankSKaseG] PRIMARY KEY CLUSTERED  ( " & vbTab & "[ID] ASC, " & vbTab & "[MT] ASC, " & vbTab & "[BrKase] ASC, " & vbTab & "[Sank] ASC, " & vbTab & "[Broj] ASC, " & vbTab & "[Godina] ASC )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ) ON [PRIMARY]"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
            ' The seven default constraints are added in one batch with no existence check. On a
            ' later run the first ADD CONSTRAINT finds its name already taken and raises an error,
            ' the Catch absorbs it, and the existing defaults stay in place. A datetime default of
            ' 0 converts to 1900-01-01, so an unset DatumZaklj reads as that date.
            SQL = " ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_Napomena]  DEFAULT ('') FOR [Napomena]; ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_Zakljuceno]  DEFAULT ((0)) FOR [Zakljuceno]; ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_DatumZaklj]  DEFAULT ((0)) FOR [DatumZaklj]; ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_UserZaklj]  DEFAULT ('') FOR [UserZaklj]; ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_DatumOperatera]  DEFAULT ((0)) FOR [DatumOperatera]; ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_DatumPrveStavke]  DEFAULT ((0)) FOR [DatumPrveStavke]; ALTER TABLE [dbo].[InventuraSankSKaseG] ADD  CONSTRAINT [DF_InventuraSankSKaseG_DatumZadnjeStavke]  DEFAULT ((0)) FOR [DatumZadnjeStavke]"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Separate Try, so the S table is still attempted when the G block throws, including on
        ' reruns where the G constraints already exist.
        Try
            ' The key is (ID, IDArtikla), which allows one row per article per ID. Popis is
            ' numeric(18,3) and can hold quantities such as 1.250.
            SQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'InventuraSankSKaseS' )  CREATE TABLE [dbo].[InventuraSankSKaseS]( " & vbTab & "[ID] [bigint] NOT NULL, " & vbTab & "[IDArtikla] [bigint] NOT NULL, " & vbTab & "[Popis] [numeric](18, 3) NOT NULL,  CONSTRAINT [PK_InventuraSankSKaseS] PRIMARY KEY CLUSTERED  ( " & vbTab & "[ID] ASC, " & vbTab & "[IDArtikla] ASC )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ) ON [PRIMARY]"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
            ' Follows the same pattern as the G table: the statement has no check, so it succeeds
            ' only while the constraint is still missing.
            SQL = "ALTER TABLE [dbo].[InventuraSankSKaseS] ADD  CONSTRAINT [DF_InventuraSankSKaseS_Popis]  DEFAULT ((0)) FOR [Popis]"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the bez_kupca bit to VanjskaKnjizenja, set to 0 for existing rows.
    ''' </summary>
    Private Sub VanjskaKnjizenja2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VanjskaKnjizenja' AND COLUMN_NAME = 'bez_kupca') ALTER TABLE VanjskaKnjizenja ADD bez_kupca bit NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds MT to VanjskaKnjizenja as bigint, set to 0 for existing rows. It is kept apart from
    ''' VanjskaKnjizenja2, so each column is checked and retried on its own.
    ''' </summary>
    Private Sub VanjskaKnjizenja3(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim SQL As String = ""

        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            SQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VanjskaKnjizenja' AND COLUMN_NAME = 'MT') ALTER TABLE VanjskaKnjizenja ADD MT bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Module
