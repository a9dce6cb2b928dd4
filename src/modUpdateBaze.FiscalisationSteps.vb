' Applies idempotent schema changes to a SQL Server database, one routine per change set. Each
' routine builds T-SQL text and runs it through one SqlCommand bound to the given connection and
' the module-level mTransaction, so all statements join whatever transaction the caller opened.
' Routines that add columns check INFORMATION_SCHEMA.COLUMNS first so a repeat run skips them.
' Routines that drop columns first look up and drop the column's default constraint. Every routine
' swallows exceptions, so a failing statement silently ends its Try block, and call order matters:
' BrisiNaselje removes MT.Naselje, which Fiskal_1 adds.
Imports System.Data.SqlClient
Imports System.Math
Partial Module modUpdateBaze
    ''' <summary>
    ''' Adds ParagonBrRacun to both RacuniG and MPRGlava. Both statements share one Try, so if the
    ''' RacuniG statement throws, the MPRGlava column is not added on this run; a later run adds it
    ''' because the RacuniG column is then skipped.
    ''' </summary>
    Sub Fiskal_5(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        ' The command is created once and reused, with mTransaction attached so each statement
        ' belongs to the caller's transaction. With the default Nothing connection,
        ' ExecuteNonQuery throws, the Catch swallows it, and the routine does nothing.
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        ' Zero means no timeout, so an ALTER on a large table is never cut off by the client.
        myCommand.CommandTimeout = 0
        Try
            ' NOT NULL together with DEFAULT '' lets SQL Server fill existing rows with an empty
            ' string, so the ALTER succeeds on a populated table. On a second run the EXISTS check
            ' finds the column and skips the ALTER, avoiding a duplicate-column error.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'ParagonBrRacun') " &
            " ALTER TABLE RacuniG ADD ParagonBrRacun nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'ParagonBrRacun') " &
           " ALTER TABLE MPRGlava ADD ParagonBrRacun nvarchar(100) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds CertPwdDemo to Fiskalizacija, which Fiskal_2 creates. If the table does not exist yet,
    ''' NOT EXISTS is true, the ALTER fails, and the error is swallowed.
    ''' </summary>
    Sub Fiskal_4(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Fiskalizacija' AND COLUMN_NAME = 'CertPwdDemo') " &
           " ALTER TABLE Fiskalizacija ADD CertPwdDemo nvarchar(200) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes MT.Naselje, undoing the column Fiskal_1 adds. Running Fiskal_1 again afterwards
    ''' recreates it.
    ''' </summary>
    Sub BrisiNaselje(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' Columns added with an unnamed DEFAULT get a system-generated constraint name, and
            ' SQL Server refuses to drop a column that a default constraint depends on. The batch
            ' therefore reads the constraint name from sys.default_constraints by table and
            ' column. It drops the constraint through dynamic exec, because DROP CONSTRAINT needs
            ' the name as a literal, and only then drops the column. Each step repeats the
            ' existence test, so running it after the column is gone changes nothing.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Naselje') " &
            " declare @default_name varchar(256) (select @default_name = [name] from sys.default_constraints " &
            " where parent_object_id = object_id('MT') " &
            " and col_name(parent_object_id, parent_column_id) = 'Naselje') " &
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Naselje') " &
            " exec('alter table MT drop constraint ' + @default_name) " &
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Naselje') " &
            " ALTER TABLE MT DROP COLUMN Naselje "
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Adds five nvarchar(50) columns Hea1 to Hea5 to Fiskalizacija in order. If, say, Hea2 fails,
    ''' Hea3 to Hea5 are skipped this run. The next run resumes at the first missing column, since
    ''' existing ones fail the NOT EXISTS test.
    ''' </summary>
    Sub Fiskal_3(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Fiskalizacija' AND COLUMN_NAME = 'Hea1') " &
                " ALTER TABLE Fiskalizacija ADD Hea1 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Fiskalizacija' AND COLUMN_NAME = 'Hea2') " &
                " ALTER TABLE Fiskalizacija ADD Hea2 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Fiskalizacija' AND COLUMN_NAME = 'Hea3') " &
             " ALTER TABLE Fiskalizacija ADD Hea3 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Fiskalizacija' AND COLUMN_NAME = 'Hea4') " &
             " ALTER TABLE Fiskalizacija ADD Hea4 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Fiskalizacija' AND COLUMN_NAME = 'Hea5') " &
             " ALTER TABLE Fiskalizacija ADD Hea5 nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates Fiskalizacija with a composite primary key on OIB, MT and BrKase, allowing one row
    ''' per combination. There is no existence check. On a repeat run CREATE TABLE throws because
    ''' the table exists, the Catch swallows it, and the default-constraint batch is skipped too.
    ''' That is what keeps this routine repeatable.
    ''' </summary>
    Sub Fiskal_2(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            sSQL = " CREATE TABLE [dbo].[Fiskalizacija](" &
            " [OIB] [nvarchar](50) NOT NULL," &
            " [MT] [int] NOT NULL," &
            " [BrKase] [int] NOT NULL," &
            " [CertPwd] [nvarchar](200) NOT NULL," &
            " [DatumPripreme] [datetime] NOT NULL," &
            " [Pripremljeno] [bit] NOT NULL," &
            " [DatumFiskalizacije] [datetime] NOT NULL," &
            " [Fiskalizirano] [bit] NOT NULL," &
            " CONSTRAINT [PK_Fiskalizacija] PRIMARY KEY CLUSTERED " &
            "( [OIB] ASC, [MT] ASC, [BrKase] ASC )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ) ON [PRIMARY]"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            ' Named defaults are attached after the table exists, in one batch of eight ALTERs. On
            ' the datetime columns, DEFAULT 0 converts to the SQL Server datetime base value
            ' 1900-01-01 00:00. On the bit columns it means false. If any ALTER in the batch
            ' fails, the exception is swallowed and later constraints may be missing.
            sSQL = " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_OIB]  DEFAULT ('') FOR [OIB];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_MT]  DEFAULT ((0)) FOR [MT];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_BrKase]  DEFAULT ((0)) FOR [BrKase];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_CertPwd]  DEFAULT ('') FOR [CertPwd];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_DatumPripreme]  DEFAULT ((0)) FOR [DatumPripreme];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_Pripremljeno]  DEFAULT ((0)) FOR [Pripremljeno];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_DatumFiskalizacije]  DEFAULT ((0)) FOR [DatumFiskalizacije];" &
               " ALTER TABLE [dbo].[Fiskalizacija] ADD  CONSTRAINT [DF_Fiskalizacija_Fiskalizirano]  DEFAULT ((0)) FOR [Fiskalizirano]"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes Config.OdlazakUMinus using the same three-step pattern as BrisiNaselje. The steps
    ''' look up the generated default-constraint name, drop the constraint with dynamic exec, then
    ''' drop the column, each guarded by an existence test.
    ''' </summary>
    Sub BrisiOdlazakUMInus(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' The constraint must be dropped before the column. Reversing the order makes DROP
            ' COLUMN fail on the dependent default, and the Catch would hide that failure.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'OdlazakUMinus') " &
            " declare @default_name varchar(256) (select @default_name = [name] from sys.default_constraints " &
            " where parent_object_id = object_id('Config') " &
            " and col_name(parent_object_id, parent_column_id) = 'OdlazakUMinus') " &
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'OdlazakUMinus') " &
            " exec('alter table Config drop constraint ' + @default_name) " &
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'OdlazakUMinus') " &
            " ALTER TABLE Config DROP COLUMN OdlazakUMinus "
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Adds columns to three tables in three separate Try blocks. A failure in the Operateri group
    ''' does not stop the MT or header-table groups. Within a group, a failure skips the remaining
    ''' columns until the next run.
    ''' </summary>
    Sub Fiskal_1(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' Operateri gains ImeOper, PrezimeOper and OIB as non-null nvarchar(50) with an
            ' empty-string default, so existing operator rows stay valid.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'ImeOper') " &
                " ALTER TABLE Operateri ADD ImeOper nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'PrezimeOper') " &
                " ALTER TABLE Operateri ADD PrezimeOper nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'OIB') " &
               " ALTER TABLE Operateri ADD OIB nvarchar(50) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' Fourteen datetime columns are added to MT, one Od and one Do for each weekday from
            ' Pon to Ned. DEFAULT 0 fills existing rows with 1900-01-01 00:00, so every row has a
            ' value despite NOT NULL.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'PonOd') " &
                " ALTER TABLE MT ADD PonOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'UtoOd') " &
                " ALTER TABLE MT ADD UtoOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'SriOd') " &
                " ALTER TABLE MT ADD SriOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'CetOd') " &
                " ALTER TABLE MT ADD CetOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'PetOd') " &
               " ALTER TABLE MT ADD PetOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'SubOd') " &
              " ALTER TABLE MT ADD SubOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'NedOd') " &
              " ALTER TABLE MT ADD NedOd datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'PonDo') " &
             " ALTER TABLE MT ADD PonDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'UtoDo') " &
             " ALTER TABLE MT ADD UtoDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'SriDo') " &
            " ALTER TABLE MT ADD SriDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'CetDo') " &
             " ALTER TABLE MT ADD CetDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'PetDo') " &
            " ALTER TABLE MT ADD PetDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'SubDo') " &
             " ALTER TABLE MT ADD SubDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'NedDo') " &
            " ALTER TABLE MT ADD NedDo datetime NOT NULL DEFAULT 0"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            ' KucniBroj and DodatakKucniBroj are limited to nvarchar(4). Inserting a longer value
            ' raises a truncation error rather than storing it.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'KucniBroj') " &
            " ALTER TABLE MT ADD KucniBroj nvarchar(4) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'DodatakKucniBroj') " &
            " ALTER TABLE MT ADD DodatakKucniBroj nvarchar(4) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            ' BrisiNaselje later drops this column, so the relative order of these two routines in
            ' the caller decides whether MT keeps Naselje.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Naselje') " &
            " ALTER TABLE MT ADD Naselje nvarchar(35) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            ' Opcina uses the same nvarchar(35) width and empty default as Naselje. It is not
            ' touched by BrisiNaselje.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'Opcina') " &
            " ALTER TABLE MT ADD Opcina nvarchar(35) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' ZKI (nvarchar(32)) and JIR (nvarchar(36)) are added to both RacuniG and MPRGlava, so
            ' both header tables carry the same pair of fields. Statements alternate tables, so a
            ' failure on one table can leave the other table with only part of the pair.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'ZKI') " &
              " ALTER TABLE RacuniG ADD ZKI nvarchar(32) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'ZKI') " &
              " ALTER TABLE MPRGlava ADD ZKI nvarchar(32) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'JIR') " &
              " ALTER TABLE RacuniG ADD JIR nvarchar(36) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'JIR') " &
              " ALTER TABLE MPRGlava ADD JIR nvarchar(36) NOT NULL DEFAULT ''"
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Removes Artikli_Dodatno.Napomena with the same constraint-then-column pattern. Any existing
    ''' values in that column are lost when the DROP COLUMN commits.
    ''' </summary>
    Sub BrisiArtikliNapomena(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = "" 'upit za stvaranje tablica ili alter
        Dim myCommand As New SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' Every IF repeats the full existence check. A T-SQL IF governs only the single
            ' statement after it, so each of the three steps needs its own guard to be skipped
            ' when the column is absent.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena') " &
            " declare @default_name varchar(256) (select @default_name = [name] from sys.default_constraints " &
            " where parent_object_id = object_id('Artikli_Dodatno') " &
            " and col_name(parent_object_id, parent_column_id) = 'Napomena') " &
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena') " &
            " exec('alter table Artikli_Dodatno drop constraint ' + @default_name) " &
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena') " &
            " ALTER TABLE Artikli_Dodatno DROP COLUMN Napomena "
            myCommand.CommandText = sSQL : myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

End Module
