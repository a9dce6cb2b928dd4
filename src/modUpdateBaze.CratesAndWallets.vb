' Brings an existing SQL Server database up to the schema the program expects, with one private
' routine per change: adding columns, creating header and item tables with named defaults, filling
' new columns from old ones, and adding nonclustered indexes. Each routine builds one SqlCommand
' on the connection it is given, enlists it in mTransaction, and reuses that command for each
' statement in turn. Most steps first check INFORMATION_SCHEMA so they can be rerun. The index and
' constraint steps have no check and raise an error on a rerun, which the empty Catch absorbs.
' Within a routine, a column is always added before any UPDATE that fills it, and no error ever
' reaches the caller.
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System.Drawing
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Win32
Imports System.Net.Security

Partial Module modUpdateBaze

    ''' <summary>
    ''' The three columns are added in one Try in the order Artikli, RacuniG, MPRGlava. If the
    ''' Artikli step throws, the two Kupac2 columns are not attempted on that run. Passing no
    ''' connection makes the first ExecuteNonQuery throw, and the Catch turns the whole call into a
    ''' no-op.
    ''' </summary>
    Private Sub Kupac2_ObavezanOdabirKupcaKodProdajeArtikla(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        ' Creating the command with mTransaction enlists every statement in the transaction that
        ' field holds. CommandTimeout 0 removes the client time limit, so a long ALTER or UPDATE
        ' on a large table is not cut off.
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' Because the column is NOT NULL with a DEFAULT, SQL Server fills existing rows with
            ' the default, here 0, and gives the constraint a generated name. The guard matches on
            ' table name only, so a table of that name in any schema counts.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'ObavezanKupac') ALTER TABLE Artikli ADD ObavezanKupac bit NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Kupac2') ALTER TABLE RacuniG ADD Kupac2 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Kupac2') ALTER TABLE MPRGlava ADD Kupac2 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Narudzbe_RBNar(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' RBNar is bigint with default 0, so every Narudzbe row present when the column is
            ' added starts at 0. A repeat call finds the column and does nothing.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'RBNar') ALTER TABLE Narudzbe ADD RBNar bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates the AmbalazaG header table and the AmbalazaS item table, each with named default
    ''' constraints. Each table has its own Try, so the first error ends the steps of that table.
    ''' </summary>
    Private Sub Gajbe(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' The columns are created NOT NULL with no defaults. The named defaults are added by
            ' the next batch, so inserts that omit columns rely on that batch having succeeded.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'AmbalazaG' ) " _
             & " CREATE TABLE [dbo].[AmbalazaG](" _
             & " 	[ID] [bigint] NOT NULL," _
             & " 	[MT] [bigint] NOT NULL," _
             & " 	[Godina] [int] NOT NULL," _
             & " 	[Broj] [bigint] NOT NULL," _
             & " 	[Datum] [datetime] NOT NULL," _
             & " 	[IDPartnera] [bigint] NOT NULL," _
             & " 	[Napomena] [nvarchar](255) NOT NULL," _
             & " 	[Zakljuceno] [bit] NOT NULL," _
             & " 	[Storno] [bit] NOT NULL," _
             & " 	[DatumZaklj] [datetime] NOT NULL," _
             & " 	[UserZaklj] [nvarchar](100) NOT NULL," _
             & " 	[DatumStorno] [datetime] NOT NULL," _
             & " 	[UserStorno] [nvarchar](100) NOT NULL," _
             & " 	[DatumOtklj] [datetime] NOT NULL," _
             & " 	[UserOtklj] [nvarchar](100) NOT NULL," _
             & " 	[SmartCommStatus] [int] NOT NULL, " _
             & " CONSTRAINT [PK_AmbalazaG] PRIMARY KEY CLUSTERED " _
             & " (" _
             & " 	[ID] ASC" _
             & " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" _
             & " ) ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' This batch has no existence check. It succeeds only while the named constraints do
            ' not yet exist. On a later run it raises an error, which the Catch ignores; the
            ' AmbalazaS steps below have their own Try. On datetime columns, DEFAULT 0 stores SQL
            ' Server's base datetime value, not the current time.
            sSQL = " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_MT]  DEFAULT ((0)) FOR [MT];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_Godina]  DEFAULT ((0)) FOR [Godina];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_Broj]  DEFAULT ((0)) FOR [Broj];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_Datum]  DEFAULT ((0)) FOR [Datum];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_IDPartnera]  DEFAULT ((0)) FOR [IDPartnera];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_Napomena]  DEFAULT ('') FOR [Napomena];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_Zakljuceno]  DEFAULT ((0)) FOR [Zakljuceno];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_Storno]  DEFAULT ((0)) FOR [Storno];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_DatumZaklj]  DEFAULT ((0)) FOR [DatumZaklj];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_UserZaklj]  DEFAULT ('') FOR [UserZaklj];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_DatumStorno]  DEFAULT ((0)) FOR [DatumStorno];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_UserStorno]  DEFAULT ('') FOR [UserStorno];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_DatumOtklj]  DEFAULT ((0)) FOR [DatumOtklj];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_UserOtklj]  DEFAULT ('') FOR [UserOtklj];" _
                & " ALTER TABLE [dbo].[AmbalazaG] ADD  CONSTRAINT [DF_AmbalazaG_SmartCommStatus]  DEFAULT ((0)) FOR [SmartCommStatus]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' AmbalazaS is keyed on (ID, BrStavke), so each item number can appear once per ID. A
            ' second row with ID 5 and BrStavke 2 fails with a key violation. Quantities keep
            ' three decimals, NC five and MPC two, so a quantity of 1.2345 is stored rounded to
            ' 1.235.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'AmbalazaS' ) " _
                 & " CREATE TABLE [dbo].[AmbalazaS](" _
                 & " 	[ID] [bigint] NOT NULL," _
                 & " 	[BrStavke] [int] NOT NULL," _
                 & " 	[IDArtikla] [bigint] NOT NULL," _
                 & " 	[JMJ] [nvarchar](50) NOT NULL," _
                 & " 	[EAN] [nvarchar](80) NOT NULL," _
                 & " 	[NazivArtikla] [nvarchar](50) NOT NULL," _
                 & " 	[KolicinaUlaz] [numeric](18, 3) NOT NULL," _
                 & " 	[KolicinaIzlaz] [numeric](18, 3) NOT NULL," _
                 & " 	[NC] [numeric](18, 5) NOT NULL," _
                 & " 	[MPC] [numeric](18, 2) NOT NULL," _
                 & " 	[Napomena] [nvarchar](255) NOT NULL, " _
                 & " CONSTRAINT [PK_AmbalazaS] PRIMARY KEY CLUSTERED " _
                 & " (" _
                 & " 	[ID] ASC," _
                 & " 	[BrStavke] ASC" _
                 & " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" _
                 & " ) ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' This batch is also unguarded and throws on any run after DF_AmbalazaS_ID exists. The
            ' defaults on ID and BrStavke mean an insert that omits both gets key (0, 0), so only
            ' one such row can exist.
            sSQL = " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_ID]  DEFAULT ((0)) FOR [ID];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_BrStavke]  DEFAULT ((0)) FOR [BrStavke];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_JMJ]  DEFAULT ('') FOR [JMJ];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_EAN]  DEFAULT ('') FOR [EAN];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_NazivArtikla]  DEFAULT ('') FOR [NazivArtikla];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_KolicinaUlaz]  DEFAULT ((0)) FOR [KolicinaUlaz];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_KolicinaIzlaz]  DEFAULT ((0)) FOR [KolicinaIzlaz];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_NC]  DEFAULT ((0)) FOR [NC];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_MPC]  DEFAULT ((0)) FOR [MPC];" _
             & " ALTER TABLE [dbo].[AmbalazaS] ADD  CONSTRAINT [DF_AmbalazaS_Napomena]  DEFAULT ('') FOR [Napomena]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Config_grad_ispostava_podrucniured(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' Both MT columns share one Try, so Ispostava is added only on a run where the
            ' PodrucniUred step does not throw. Since each step is guarded, a later run retries
            ' whichever is still missing.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'PodrucniUred') ALTER TABLE MT ADD PodrucniUred nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Ispostava') ALTER TABLE MT ADD Ispostava nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ArtikliSlika2ndDisplay(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' This is a single guarded step. Once Picture2ndDisplay appears in
            ' INFORMATION_SCHEMA.COLUMNS, repeat calls change nothing.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'Picture2ndDisplay') ALTER TABLE Artikli ADD Picture2ndDisplay image NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub StopaPDV_PP_Racuni(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' All four rate columns share one Try, so a missing RacuniS also stops the MPRStavke
            ' columns. numeric(18,2) keeps two decimals: a rate of 25 is stored as 25.00, and
            ' 13.125 is stored as 13.13.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'PDVStopa') ALTER TABLE RacuniS ADD PDVStopa numeric(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'PPStopa') ALTER TABLE RacuniS ADD PPStopa numeric(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'PDVStopa') ALTER TABLE MPRStavke ADD PDVStopa numeric(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'PPStopa') ALTER TABLE MPRStavke ADD PPStopa numeric(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Racuni_OperaterFakturirao(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' The ALTERs run as separate commands before the UPDATEs, so each UPDATE batch is
            ' compiled only after OperaterFakturirao exists. A single batch holding both would
            ' fail to compile on a database that lacked the column.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'OperaterFakturirao') ALTER TABLE RacuniG ADD OperaterFakturirao bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'OperaterFakturirao') ALTER TABLE MPRGlava ADD OperaterFakturirao bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' This UPDATE has no guard and runs on every call. It copies Operater into
            ' OperaterFakturirao for each row with Kupac<>0, BrojR1<>0 and Fakturirano=1,
            ' overwriting whatever those rows held. Example: Operater 7, Kupac 12, BrojR1 3,
            ' Fakturirano 1 gives OperaterFakturirao 7, while a row with BrojR1 0 keeps its 0.
            sSQL = "UPDATE MPRGlava SET OperaterFakturirao = Operater where Kupac<>0 and BrojR1<>0 and Fakturirano=1"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' The same copy is applied to RacuniG. Because it sits after the MPRGlava update in
            ' one Try, it is skipped on a run where any earlier step threw.
            sSQL = "UPDATE RacuniG SET OperaterFakturirao = Operater where Kupac<>0 and BrojR1<>0 and Fakturirano=1"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MT_CjenikLokalno(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' bit NOT NULL DEFAULT 0 gives every existing MT row CjenikLokalno = 0 (false) when
            ' the column is added.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'CjenikLokalno') ALTER TABLE MT ADD CjenikLokalno bit NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub MPRPorezi_Index(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' This statement has no existence check, so only the first successful run creates the
            ' index on (ID, Stopa). Later runs raise a duplicate-name error that the empty Catch
            ' discards.
            sSQL = "CREATE NONCLUSTERED INDEX [<Name of Missing Index, sysname,>] ON [dbo].[MPRPorezi] ([ID],[Stopa])"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub UdaljeneKonekcije_Config_IDDB(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' The three UdaljeneKonekcije columns share one Try. The copy step below has its own
            ' Try, so it is still attempted when only a later ALTER here failed.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'Server2') ALTER TABLE UdaljeneKonekcije ADD Server2 nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'Port2') ALTER TABLE UdaljeneKonekcije ADD Port2 int NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'IDDB') ALTER TABLE UdaljeneKonekcije ADD IDDB nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try

            ' Copies Server and Port into the new columns only for rows whose Server2 is still
            ' empty, which right after the ALTER is every existing row. Example: a row with Port
            ' 1433 and empty Server2 gets Port2 1433. A row already holding a Server2 is left
            ' alone, so reruns touch only rows not yet filled.
            sSQL = "UPDATE UdaljeneKonekcije SET Server2=Server, Port2=Port where Server2=''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try

            ' Config.IDDB has its own Try, so it is added even when UdaljeneKonekcije is absent
            ' and the steps above threw.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'IDDB') ALTER TABLE Config ADD IDDB nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Novcanik(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' NovcanikG is keyed on (ID, MT, Kasa, RB), so the same ID may repeat with different
            ' MT, Kasa or RB values. Only the full four-part combination must be unique.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NovcanikG' ) " _
                & " CREATE TABLE [dbo].[NovcanikG](" _
                & " 	[ID] [bigint] NOT NULL," _
                & " 	[MT] [bigint] NOT NULL," _
                & " 	[Kasa] [bigint] NOT NULL," _
                & " 	[RB] [int] NOT NULL," _
                & " 	[DatumZaklj] [datetime] NOT NULL," _
                & " 	[UserZaklj] [nvarchar](100) NOT NULL," _
                & " 	[DatumOtklj] [datetime] NOT NULL," _
                & " 	[UserOtklj] [nvarchar](100) NOT NULL," _
                & " 	[SmartCommStatus] [int] NOT NULL," _
                & " 	[Operater] [int] NOT NULL, " _
                & " CONSTRAINT [PK_NovcanikG] PRIMARY KEY CLUSTERED " _
                & " (" _
                & " 	[ID] ASC," _
                & " 	[MT] ASC," _
                & " 	[Kasa] ASC," _
                & " 	[RB] ASC" _
                & " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' This batch is unguarded, so after the first run it throws; the NovcanikS steps
            ' below have their own Try. SmartCommStatus defaults to 1 here, unlike the 0 used for
            ' AmbalazaG.
            sSQL = " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_ID]  DEFAULT ((0)) FOR [ID];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_MT]  DEFAULT ((0)) FOR [MT];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_Kasa]  DEFAULT ((0)) FOR [Kasa];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_RB]  DEFAULT ((0)) FOR [RB];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_DatumZaklj]  DEFAULT ((0)) FOR [DatumZaklj];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_UserZaklj]  DEFAULT ('') FOR [UserZaklj];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_DatumOtklj]  DEFAULT ((0)) FOR [DatumOtklj];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_UserOtklj]  DEFAULT ('') FOR [UserOtklj];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_SmartCommStatus]  DEFAULT ((1)) FOR [SmartCommStatus];" _
                & " ALTER TABLE [dbo].[NovcanikG] ADD  CONSTRAINT [DF_NovcanikG_Operater]  DEFAULT ((0)) FOR [Operater]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' NovcanikS is keyed on (ID, IDPlacanja), allowing one Iznos row per IDPlacanja under
            ' each ID. Iznos keeps two decimals.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NovcanikS' ) " _
                 & " CREATE TABLE [dbo].[NovcanikS](" _
                 & " 	[ID] [bigint] NOT NULL," _
                 & " 	[IDPlacanja] [int] NOT NULL," _
                 & " 	[NazivPlacanja] [nvarchar](100) NOT NULL," _
                 & " 	[Iznos] [numeric](18, 2) NOT NULL, " _
                 & " CONSTRAINT [PK_NovcanikS] PRIMARY KEY CLUSTERED " _
                 & " (" _
                 & " 	[ID] ASC," _
                 & " 	[IDPlacanja] ASC" _
                 & " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" _
                 & " ) ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' This batch is unguarded, like the NovcanikG defaults. IDPlacanja defaults to -1
            ' rather than 0, so a row inserted without it gets -1, and a second such row under the
            ' same ID collides on the key.
            sSQL = " ALTER TABLE [dbo].[NovcanikS] ADD  CONSTRAINT [DF_NovcanikS_ID]  DEFAULT ((0)) FOR [ID];" _
                 & " ALTER TABLE [dbo].[NovcanikS] ADD  CONSTRAINT [DF_NovcanikS_IDPlacanja]  DEFAULT ((-1)) FOR [IDPlacanja];" _
                 & " ALTER TABLE [dbo].[NovcanikS] ADD  CONSTRAINT [DF_NovcanikS_NazivPlacanja]  DEFAULT ('') FOR [NazivPlacanja];" _
                 & " ALTER TABLE [dbo].[NovcanikS] ADD  CONSTRAINT [DF_NovcanikS_Iznos]  DEFAULT ((0)) FOR [Iznos]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' The IDNovcanika columns on RacuniG and MPRGlava each sit in their own Try, so a
            ' failure on one table does not block the other. Existing rows get 0.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'IDNovcanika') ALTER TABLE RacuniG ADD IDNovcanika bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'IDNovcanika') ALTER TABLE MPRGlava ADD IDNovcanika bigint NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoyalityPrometG_SmartCommStatus(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try

            ' Default 1 means every LoyalityPrometG row present when the column is added gets
            ' SmartCommStatus 1, and so do new rows that omit it.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityPrometG' AND COLUMN_NAME = 'SmartCommStatus') ALTER TABLE LoyalityPrometG ADD SmartCommStatus int NOT NULL DEFAULT 1"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub PeriodicniIzv_KreiranjeIndexa(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' MPRGlava_PeriodIzv keys on MT, Kasa and Datum and includes ID and Operater. A query
            ' that filters on those keys and reads only those columns can be answered from the
            ' index alone. Each index has its own Try, so an existing first index does not stop
            ' the second from being created.
            sSQL = " CREATE NONCLUSTERED INDEX [MPRGlava_PeriodIzv] ON [dbo].[MPRGlava] ([MT],[Kasa],[Datum]) INCLUDE ([ID],[Operater])"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' This index is unguarded like the one above. Once it exists, reruns throw and the
            ' Catch discards the error.
            sSQL = " CREATE NONCLUSTERED INDEX [MPRPlacanja_PeriodIzv] ON [dbo].[MPRPlacanja] ([ID]) INCLUDE ([Iznos])"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub KalkulacijaS_MPC2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim myCommand As SqlCommand
        Dim sSQL As String = ""
        myCommand = New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' decimal and numeric are the same type in SQL Server, so MPC2 stores two decimals
            ' like the numeric(18,2) price columns. Existing KalkulacijeS rows get 0.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'KalkulacijeS' AND COLUMN_NAME = 'MPC2') ALTER TABLE KalkulacijeS ADD MPC2 decimal(18,2) NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

End Module
