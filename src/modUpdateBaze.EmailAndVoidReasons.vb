' Brings an existing SQL Server database up to a newer schema by dropping old tables, adding
' columns to existing tables, creating new tables with named default constraints, and adding one
' index. Every routine builds one SqlCommand on the caller's connection and the module-level
' mTransaction, so its changes join whatever transaction the caller opened and are committed or
' rolled back with it. Each statement is guarded by an existence check against sys.objects,
' sys.indexes or INFORMATION_SCHEMA, so a routine can be rerun on a database at any stage. Errors
' are absorbed by empty Catch blocks, and how statements are grouped into Try blocks decides which
' later statements are skipped when one fails.
Option Explicit On

Imports System.Data.SqlClient


Partial Module modUpdateBaze
#Region "Modul za Update Baze SQL"

    ''' <summary>
    ''' Removes three tables if they exist. Each DROP has its own Try, so a failure on one table
    ''' (for example a dependency that blocks the drop) does not stop the attempt on the others.
    ''' </summary>
    Private Sub BrisiGlavnaDB_MTDozvole(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        ' The caller must pass an open connection that belongs to mTransaction; ADO.NET refuses to
        ' execute a command whose transaction is on another connection, and with the default
        ' Nothing every statement raises and is swallowed.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 lets schema changes on large tables run as long as they need instead of
        ' failing after the default limit.
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            ' type 'U' limits the check to user tables, so a view or other object with the same
            ' name is never dropped.
            sSQL = " IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MTDozvole]') AND type in (N'U')) DROP TABLE [dbo].[MTDozvole]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        '----------------------------------------------------------
        Try
            sSQL = " IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MT_Dozvole]') AND type in (N'U')) DROP TABLE [dbo].[MT_Dozvole]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        '----------------------------------------------------------
        Try
            sSQL = " IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[GlavnaDB]') AND type in (N'U')) DROP TABLE [dbo].[GlavnaDB]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        '-----------------------------------------------------

    End Sub

    ''' <summary>
    ''' Adds e-mail address columns to Config and Operateri and an SMTP port column to Config, each
    ''' in its own Try so one failure does not skip the rest.
    ''' </summary>
    Private Sub Email_Config_MT(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            ' Adding a NOT NULL column needs a DEFAULT; SQL Server fills every existing row with
            ' that value, here an empty string. The existence check matches on table name only, in
            ' any schema.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'EmailAdresa') " +
               "ALTER TABLE Config ADD EmailAdresa nvarchar(50) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'EmailAdresa') " +
               "ALTER TABLE Operateri ADD EmailAdresa nvarchar(50) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            ' Existing Config rows get 587 as their port value when the column is created.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'SMTPServerPORT') " +
               "ALTER TABLE Config ADD SMTPServerPORT int NOT NULL DEFAULT 587"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a quantity column to MPRFaktura_Tekst, where existing text lines get a quantity of 1
    ''' rather than 0.
    ''' </summary>
    Private Sub MPRFakturaTekst_Kolicina(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRFaktura_Tekst' AND COLUMN_NAME = 'Kolicina') " +
               "ALTER TABLE MPRFaktura_Tekst ADD Kolicina int NOT NULL DEFAULT 1"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds an EORI column to Config and to Adresar inside one Try: if the Config statement raises,
    ''' the Adresar column is not attempted on this run and is only added on a later one.
    ''' </summary>
    Private Sub EORI_Adresar_Config(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'EORI') " +
               "ALTER TABLE Config ADD EORI nvarchar(200) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'EORI') " +
               "ALTER TABLE Adresar ADD EORI nvarchar(200) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the same bit flag to RacuniG, MPRGlava and H_Glava, defaulting to 0 for existing rows.
    ''' All three share one Try, so a failure on RacuniG leaves the other two tables unchanged until
    ''' the next run.
    ''' </summary>
    Private Sub RacuniPDV2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PDV2Dostava') " +
               "ALTER TABLE RacuniG ADD PDV2Dostava bit NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PDV2Dostava') " +
               "ALTER TABLE MPRGlava ADD PDV2Dostava bit NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'PDV2Dostava') " +
               "ALTER TABLE H_Glava ADD PDV2Dostava bit NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds three printer settings to Config (a bit flag, an integer id and a printer name), all
    ''' defaulting to 0 or an empty string for the existing row or rows.
    ''' </summary>
    Private Sub SO_PosPrinter(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'RAWPOSIspis') " +
               "ALTER TABLE Config ADD RAWPOSIspis bit NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'POSPrinterID') " +
               "ALTER TABLE Config ADD POSPrinterID INT NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'WINNazivPrintera') " +
               "ALTER TABLE Config ADD WINNazivPrintera nvarchar(100) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a lookup table of cancellation reasons and adds a text column for the chosen reason
    ''' to RacuniG and MPRGlava.
    ''' </summary>
    Private Sub RazloziStornoRacuna(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            ' The ID column is an identity starting at 1 and stepping by 1, so inserts leave it
            ' out and the server numbers rows 1, 2, 3 and so on.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'RazloziStornoRacuna' ) " & _
                   " CREATE TABLE [dbo].[RazloziStornoRacuna]( " & _
                   "	[ID] [bigint] IDENTITY(1,1) NOT NULL, " & _
                   "	[Opis] [nvarchar](200) NOT NULL, " & _
                   "	[Aktivno] [bit] NOT NULL, " & _
                   " CONSTRAINT [PK_RazloziStornoRacuna] PRIMARY KEY CLUSTERED " & _
                   "( " & _
                   "	[ID] ASC " & _
                   ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                   ") ON [PRIMARY]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' These ALTERs carry no existence check. On a later run the named constraints already
            ' exist, the batch raises, and the empty Catch absorbs it; since this is the last
            ' statement in the Try, nothing after it inside the block is skipped.
            sSQL = " ALTER TABLE [dbo].[RazloziStornoRacuna] ADD  CONSTRAINT [DF_RazloziStornoRacuna_Opis]  DEFAULT ('') FOR [Opis]" & _
                   "; ALTER TABLE [dbo].[RazloziStornoRacuna] ADD  CONSTRAINT [DF_RazloziStornoRacuna_Aktivno]  DEFAULT ((0)) FOR [Aktivno]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' A separate Try, so the two RazlogStorna columns are still added even when the constraint
        ' batch above raised on a rerun.
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'RazlogStorna') " +
               "ALTER TABLE RacuniG ADD RazlogStorna nvarchar(200) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'RazlogStorna') " +
               "ALTER TABLE MPRGlava ADD RazlogStorna nvarchar(200) NOT NULL DEFAULT ''"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds a second nonclustered index on MPRNorm unless one with that name already exists on that
    ''' table.
    ''' </summary>
    Private Sub KreirajIndexMprnorm(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            ' Keying on IDSastojka and including Id, Kolicina, Normativ and NC lets a query that
            ' filters by IDSastojka and reads only those columns be answered from the index
            ' without touching the table rows.
            sSQL = "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name='IX_MPRNorm_2' AND object_id = OBJECT_ID('MPRNorm')) " & _
                 "CREATE NONCLUSTERED INDEX [IX_MPRNorm_2] ON [dbo].[MPRNorm] " & _
                 "([IDSastojka] Asc ) INCLUDE ( [Id], [Kolicina], [Normativ], [NC]) WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] "
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates a two-column table whose composite primary key allows any number of RB values per
    ''' IDOdjela but never the same pair twice.
    ''' </summary>
    Private Sub CjenikOdjeliSortiranje(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            ' Both columns are part of the clustered key, so rows are stored ordered by IDOdjela
            ' and then RB.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'CjenikOdjeliSortiranje' ) " & _
                   " CREATE TABLE [dbo].[CjenikOdjeliSortiranje]( " & _
                   "	[IDOdjela] [int] NOT NULL, " & _
                   "	[RB] [int] NOT NULL, " & _
                   " CONSTRAINT [PK_CjenikOdjeliSortiranje_1] PRIMARY KEY CLUSTERED " & _
                   "( " & _
                   "	[IDOdjela] ASC, " & _
                   "	[RB] ASC " & _
                   ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                   ") ON [PRIMARY]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Both defaults are 0, so an insert that omits a column stores 0; two such inserts for
            ' the same IDOdjela would collide on the key (IDOdjela, 0).
            sSQL = " ALTER TABLE [dbo].[CjenikOdjeliSortiranje] ADD  CONSTRAINT [DF_CjenikOdjeliSortiranje_IDOdjela]  DEFAULT ((0)) FOR [IDOdjela]" & _
                   "; ALTER TABLE [dbo].[CjenikOdjeliSortiranje] ADD  CONSTRAINT [DF_CjenikOdjeliSortiranje_RB]  DEFAULT ((0)) FOR [RB]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds two decimal(18,2) columns to PovezanaPoduzeca in one Try, each set to 0 on existing
    ''' rows; a failure on the first skips the second until the next run.
    ''' </summary>
    Private Sub PovezanaPoduzeca2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovezanaPoduzeca' AND COLUMN_NAME = 'marza') " +
               "ALTER TABLE PovezanaPoduzeca ADD marza decimal(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovezanaPoduzeca' AND COLUMN_NAME = 'popustg') " +
               "ALTER TABLE PovezanaPoduzeca ADD popustg decimal(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a table linking an MT value to e-mail addresses, with user and timestamp columns for
    ''' the creating and the last-changing entry, then adds a default for every column.
    ''' </summary>
    Private Sub MT_Email(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        '-----------------------------------------------------
        Try

            ' The primary key is (MT, EmailAdresa), so an address can appear only once per MT
            ' whatever its VrstaDokumenta; storing it for a second document kind needs another row
            ' value, not another row.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MT_Email' ) " & _
                   " CREATE TABLE [dbo].[MT_Email]( " + _
                   "	[MT] [bigint] NOT NULL, " + _
                   "	[EmailAdresa] [nvarchar](100) NOT NULL, " + _
                   "	[VrstaDokumenta] [nvarchar](100) NOT NULL" & _
                   ", " & _
                   "	[UserOrg] [nvarchar](255) NOT NULL, " + _
                   "	[DatumOrg] [datetime] NOT NULL, " + _
                   "	[UserLast] [nvarchar](255) NOT NULL, " + _
                   "	[DatumLast] [datetime] NOT NULL, " + _
                   " CONSTRAINT [PK_MT_Email] PRIMARY KEY CLUSTERED " + _
                   "( " + _
                   "	[MT] ASC, " + _
                   "	[EmailAdresa] ASC " + _
                   ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " + _
                   ") ON [PRIMARY]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' VrstaDokumenta is nvarchar, so the numeric default 1 is stored as the text '1'; the
            ' datetime defaults of 0 become the datetime that 0 converts to. As with the other
            ' tables, this batch raises on reruns once the constraints exist, and the Catch
            ' absorbs it.
            sSQL = " ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_MT]  DEFAULT ((0)) FOR [MT]" & _
                   "; ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_EmailAdresa]  DEFAULT ('') FOR [EmailAdresa]" & _
                   "; ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_VrstaDokumenta]  DEFAULT ((1)) FOR [VrstaDokumenta]" & _
                   "; ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_UserOrg]  DEFAULT ('') FOR [UserOrg]" & _
                   "; ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_DatumOrg]  DEFAULT ((0)) FOR [DatumOrg]" & _
                   "; ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_UserLast]  DEFAULT ('') FOR [UserLast]" & _
                   "; ALTER TABLE [dbo].[MT_Email] ADD  CONSTRAINT [DF_MT_Email_DatumLast]  DEFAULT ((0)) FOR [DatumLast]"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Module
