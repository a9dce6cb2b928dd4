' Brings an SQL Server database schema up to date in place. Each public sub creates one fresh
' SqlCommand on the caller's connection, enlisted in the module-level mTransaction, and runs a
' series of DDL statements through it. Most statements check INFORMATION_SCHEMA or sys.indexes
' first, so running a sub again does nothing for parts already applied. Each statement is wrapped
' in its own Try with an empty Catch, so a failing step is skipped and the next one still runs,
' and the caller never sees an error. The subs do not depend on each other's results and can be
' called in any order.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraGrid.Columns

Imports System.Data.SqlClient
Imports System.Data.Common
Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds a Promjena bit flag to a fixed list of tables, then four columns to UdaljeneKonekcije.
    ''' Because every new column is NOT NULL with a default of 0, SQL Server fills existing rows
    ''' with 0 when the column is added. Callers do not need to backfill data. If no connection is
    ''' passed, the Nothing default reaches SqlCommand, every ExecuteNonQuery throws, and each empty
    ''' Catch absorbs the error, so the schema is left unchanged.
    ''' </summary>
    Public Sub DirektnaKomunikacija(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sSQL As String = ""
        ' One command object is reused for every step, and only CommandText changes between them.
        ' Passing mTransaction makes every ALTER part of the caller's transaction. If mTransaction
        ' is Nothing, each statement commits on its own.
        Dim myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' Zero removes the command timeout. Adding a defaulted NOT NULL column to a large table
        ' can take a long time, and this call will wait for it rather than abort.
        myCommand.CommandTimeout = 0
        ' The IF runs the ALTER only when the column is absent. For example, the first call adds
        ' Artikli_Dobavljaci.Promjena, and on a second call the EXISTS finds the row, so nothing
        ' runs. The check matches on table name only, not schema, so a same-named table in another
        ' schema also counts as having the column.
        Try
            ' The default is declared without a constraint name, so SQL Server generates one.
            ' Later scripts therefore cannot drop it by a fixed name.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dobavljaci' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Artikli_Dobavljaci ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Each table gets its own Try. A failure on one table, such as a missing table where the
        ' IF passes and the ALTER then errors, does not stop the remaining tables from being
        ' processed.
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Artikli_Dodatno ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Identifikatori' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Artikli_Identifikatori ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The same guarded pattern repeats for each table. The order of these blocks has no
        ' effect, because no step reads what an earlier one added.
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Adresar ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'EAN' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE EAN ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'EANZbirni' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE EANZbirni ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Favoriti' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Favoriti ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'GrupeGastroArtikala' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE GrupeGastroArtikala ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OpcijeArtiklaGastro' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE OpcijeArtiklaGastro ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Table names such as HH are used exactly as they stand in the database. The
        ' INFORMATION_SCHEMA lookup must match the real name for the guard to work.
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'HH' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE HH ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL

            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'HHGlava' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE HHGlava ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'HHStavke' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE HHStavke ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Identifikatori' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Identifikatori ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IdentifikatoriGrupe' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE IdentifikatoriGrupe ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'JMJ' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE JMJ ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Kase' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Kase ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE LoyalityCard ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'CjenikLoyality' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE CjenikLoyality ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MenuDesigner' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE MenuDesigner ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE MT ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MTOper' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE MTOper ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Normativi' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Normativi ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NormativiS' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE NormativiS ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Odjeli' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Odjeli ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Adding a table to this list means copying a whole block. The table name must be changed
        ' in both the TABLE_NAME check and the ALTER, or the guard tests one table while altering
        ' another.
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Operateri ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OperateriOpcije' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE OperateriOpcije ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL

            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PoreziPDV' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE PoreziPDV ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PoreziPP' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE PoreziPP ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'POSPrinteri' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE POSPrinteri ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PredefPoruke' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE PredefPoruke ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RepkaKartice' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE RepkaKartice ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Sortiranje' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Sortiranje ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Tecaj' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE Tecaj ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE VrstePlacanja ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Last table in the Promjena list. The following blocks add differently named and
            ' typed columns, all to UdaljeneKonekcije.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'CjenikPriprema' AND COLUMN_NAME = 'Promjena') " & _
                    " ALTER TABLE CjenikPriprema ADD " & _
                    "Promjena bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' ----------------- UdaljeneKonekcije 
        Try
            ' Adds a SlanjeDirektnaKomunikacija bit flag to UdaljeneKonekcije, defaulting to 0 for
            ' existing rows.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'SlanjeDirektnaKomunikacija') " & _
                    " ALTER TABLE UdaljeneKonekcije ADD " & _
                    "SlanjeDirektnaKomunikacija bit NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' MT and BrKase are bigint, not bit. Existing UdaljeneKonekcije rows get 0 for both.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'MT') " & _
                    " ALTER TABLE UdaljeneKonekcije ADD " & _
                    "MT bigint NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'BrKase') " & _
                    " ALTER TABLE UdaljeneKonekcije ADD " & _
                    "BrKase bigint NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Unlike the other defaults in this sub, this one is given the fixed constraint name
            ' DF_UdaljeneKonekcije_Centrala, so it can later be located or dropped by that name.
            ' There is no space between the closing parenthesis and ALTER, and this still parses
            ' because the parenthesis ends the token.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'Centrala') " & _
                    "ALTER TABLE UdaljeneKonekcije ADD " & _
                    "Centrala bit NOT NULL CONSTRAINT DF_UdaljeneKonekcije_Centrala  DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the UreIre primary key as (MT, Godina, Ura, Broj, VrstaDokumenta), then adds
    ''' VrstaDokumenta to Placanja. This sub does not add VrstaDokumenta to UreIre, so that column
    ''' must already exist and be NOT NULL for the new key to be created.
    ''' </summary>
    Public Sub UreIrePlacanja_VrstaDokumenta(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' A primary key constraint is backed by an index of the same name, so sys.indexes is
            ' queried by name within dbo.UreIre. The old key must be dropped first because a table
            ' can have only one primary key, and adding PK_UreIre while it exists would fail.
            sSQL = "IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[UreIre]') AND name = N'PK_UreIre') ALTER TABLE [dbo].[UreIre] DROP CONSTRAINT [PK_UreIre]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This step has no existence check. Because the drop above runs on every call, every
            ' call drops and recreates the clustered key, which rebuilds the table's clustered
            ' index. With this key, rows (MT=1, Godina=1, Ura=1, Broj=7, VrstaDokumenta=0) and (1,
            ' 1, 1, 7, VrstaDokumenta=1) can coexist. If any rows share all five values, the ADD
            ' errors and the empty Catch absorbs it, while the drop above has already run.
            sSQL = "ALTER TABLE [dbo].[UreIre] ADD  CONSTRAINT [PK_UreIre] PRIMARY KEY CLUSTERED  " & _
              "( " & _
              "[MT] ASC, " & _
              "[Godina] ASC, " & _
              "[Ura] ASC, " & _
              "[Broj] ASC, " & _
              "[VrstaDokumenta] Asc " & _
              ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"

            ' The options include IGNORE_DUP_KEY = OFF, so duplicate key values raise an error
            ' instead of being discarded. They also include ONLINE = OFF, so the table is locked
            ' while the index is built.
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Existing Placanja rows receive VrstaDokumenta = 0 through the default, so code
            ' reading the column never sees NULL.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Placanja' AND COLUMN_NAME = 'VrstaDokumenta') " & _
                    " ALTER TABLE Placanja ADD " & _
                    "VrstaDokumenta int NOT NULL DEFAULT ((0))"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds three nvarchar(255) footer columns to MT, each defaulting to an empty string for
    ''' existing rows. All three ALTERs share one Try. For example, if Footer2 fails, Footer3 is not
    ''' attempted on this call, while Footer1 stays added. A later call retries only the missing
    ''' ones, because each has its own IF NOT EXISTS.
    ''' </summary>
    Public Sub MT_Footer(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' Because the default is an empty string rather than NULL, code that concatenates or
            ' prints footers needs no null check.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Footer1') " & _
                    " ALTER TABLE MT ADD " & _
                    "Footer1 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Footer2') " & _
                     " ALTER TABLE MT ADD " & _
                     "Footer2 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Footer3') " & _
                     " ALTER TABLE MT ADD " & _
                     "Footer3 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates the SmartVerzije table and then attaches empty-string defaults to its four columns.
    ''' There is no existence check. When the table already exists, CREATE TABLE throws and the
    ''' Catch skips the constraint step as well. As a result, the defaults are added only on the
    ''' call that actually creates the table, and reruns do not collide on the constraint names.
    ''' </summary>
    Public Sub SmartVerzije(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' The columns are NOT NULL with no default at creation time. Until the next step
            ' succeeds, an INSERT that omits any of them fails.
            sSQL = "CREATE TABLE [dbo].[SmartVerzije](" & _
                    " [SO] [nvarchar](50) NOT NULL," & _
                    " [SP] [nvarchar](50) NOT NULL," & _
                    " [SC] [nvarchar](50) NOT NULL," & _
                    " [SR] [nvarchar](50) NOT NULL " & _
                    ") ON [PRIMARY]"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            ' The four ALTER statements are sent as one batch, separated by semicolons. If one of
            ' them errors, the Catch swallows the error and the remaining defaults are not
            ' guaranteed to be added.
            sSQL = "ALTER TABLE [dbo].[SmartVerzije] ADD  CONSTRAINT [DF_SmartVerzije_SO]  DEFAULT ('') FOR [SO]; " & _
                   "ALTER TABLE [dbo].[SmartVerzije] ADD  CONSTRAINT [DF_SmartVerzije_SP]  DEFAULT ('') FOR [SP]; " & _
                   "ALTER TABLE [dbo].[SmartVerzije] ADD  CONSTRAINT [DF_SmartVerzije_SC]  DEFAULT ('') FOR [SC]; " & _
                   "ALTER TABLE [dbo].[SmartVerzije] ADD  CONSTRAINT [DF_SmartVerzije_SR]  DEFAULT ('') FOR [SR]"
            ' This reuses the same command and transaction as the CREATE TABLE. When mTransaction
            ' is set, the table and its defaults commit or roll back together with the caller's
            ' other work.
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

End Module
