' Brings an existing SQL Server database up to a newer schema. It adds missing columns and tables,
' retypes two quantity columns and back-fills one text column. Each routine builds one SqlCommand
' on the caller's connection inside the shared module-level transaction mTransaction, and reuses
' that command for every statement it sends. Every DDL statement is wrapped in an IF NOT EXISTS or
' IF EXISTS test against INFORMATION_SCHEMA, so a routine can run again on a database it has
' already updated. Errors are caught and discarded, so the caller gets no signal that a step
' failed.
Imports System.Data.SqlClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds the decimal(18,5) column multiplikator_kolicine to Artikli_Dodatno; with five decimal
    ''' places a value such as 2.5 is held as 2.50000.
    ''' </summary>
    Private Sub artikli_dodatno_multiplikator_kolicine(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        ' The command must carry mTransaction as well as the connection, because ADO.NET rejects a
        ' command that runs without the pending transaction on a connection that has one, and
        ' rejects a transaction that belongs to another connection. If myConnection is left as
        ' Nothing, ExecuteNonQuery throws, the Catch below swallows it, and nothing is changed.
        cmd = New SqlCommand("", myConnection, mTransaction)

        ' A timeout of 0 lets the statement run without limit, since ALTER TABLE on a large table
        ' can take longer than the default 30 seconds.
        cmd.CommandTimeout = 0

        Try
            ' The guard looks the column up in INFORMATION_SCHEMA.COLUMNS, so a second run skips
            ' the ALTER. Adding a NOT NULL column to a table that already has rows works only
            ' because DEFAULT 0 supplies the value for every existing row.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'multiplikator_kolicine') " & _
                                " ALTER TABLE Artikli_Dodatno ADD multiplikator_kolicine decimal(18,5) NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            ' The returned row count is ignored; for DDL statements ADO.NET reports -1 rather than
            ' a count.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the int column ZnakovaUReduSlip to POSPrinteri, with 0 in every existing row.
    ''' </summary>
    Private Sub POSPrinteri_ZnakovaUreduSlip(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'POSPrinteri' AND COLUMN_NAME = 'ZnakovaUReduSlip') " & _
                                " ALTER TABLE POSPrinteri ADD ZnakovaUReduSlip int NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the int column FeedSlipHeader_AddExtraRowsOn_n_Page to POSPrinteri, defaulting to 0 for
    ''' existing rows and for later inserts that omit it.
    ''' </summary>
    Private Sub POSPrinteri_FeedSlipHeader_AddExtraRowsOn_n_Page(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'POSPrinteri' AND COLUMN_NAME = 'FeedSlipHeader_AddExtraRowsOn_n_Page') " & _
                                " ALTER TABLE POSPrinteri ADD FeedSlipHeader_AddExtraRowsOn_n_Page int NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds PrepaidAuthCode nvarchar(50) to both RacuniG and MPRGlava, with existing rows set to an
    ''' empty string.
    ''' </summary>
    Private Sub Prepaid_AuthCode(Optional myConnection As SqlConnection = Nothing)


        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PrepaidAuthCode')" & _
                                " ALTER TABLE RacuniG ADD PrepaidAuthCode nvarchar(50) NOT NULL DEFAULT '' "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Both statements share one Try, so if the RacuniG step throws, the MPRGlava column is
            ' not attempted on this run; its guard lets a later run add it.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PrepaidAuthCode')" & _
                                " ALTER TABLE MPRGlava ADD PrepaidAuthCode nvarchar(50) NOT NULL DEFAULT '' "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds gantner_id to Narudzbe, RacuniS and MprStavke, each in its own Try, so a failure on one
    ''' table does not stop the other two.
    ''' </summary>
    Public Sub narudzbe_racuni_gantner_id(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        ' One command object serves all three tables; only CommandText changes between statements.
        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        'Narudzbe
        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'gantner_id') " & _
                                                " ALTER TABLE Narudzbe ADD gantner_id int NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        'RacuniS
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'gantner_id') " & _
                                " ALTER TABLE RacuniS ADD gantner_id int NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Runs with no guard, so it also applies when gantner_id existed before this routine.
            ' It forces that column to int NOT NULL and throws, swallowed below, if any row holds
            ' NULL or a value that cannot convert to int.
            sSQL = " ALTER TABLE RacuniS ALTER COLUMN gantner_id int NOT NULL "
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        'MprStavke
        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MprStavke' AND COLUMN_NAME = 'gantner_id') " & _
                                " ALTER TABLE MprStavke ADD gantner_id int NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Same unguarded forcing step for MprStavke, with the same failure cases.
            sSQL = " ALTER TABLE MprStavke ALTER COLUMN gantner_id int NOT NULL "
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds six nvarchar(100) text columns to Config, each starting as an empty string in existing
    ''' rows.
    ''' </summary>
    Private Sub Config_Servisi(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            ' All six additions share one Try, so they run in this order and a throw from any one
            ' skips the rest; each guard lets a rerun add only the columns still missing.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'EndPLoyalty')" & _
                                " ALTER TABLE Config ADD EndPLoyalty nvarchar(100) NOT NULL DEFAULT ''"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'EndPComm')" & _
                                " ALTER TABLE Config ADD EndPComm nvarchar(100) NOT NULL DEFAULT ''"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'LoySRVUser')" & _
                                " ALTER TABLE Config ADD LoySRVUser nvarchar(100) NOT NULL DEFAULT ''"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()


            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'LoySRVPwd')" & _
                                " ALTER TABLE Config ADD LoySRVPwd nvarchar(100) NOT NULL DEFAULT ''"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()


            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'CommSRVUser')" & _
                                " ALTER TABLE Config ADD CommSRVUser nvarchar(100) NOT NULL DEFAULT ''"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'CommSRVPwd')" & _
                                " ALTER TABLE Config ADD CommSRVPwd nvarchar(100) NOT NULL DEFAULT ''"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the bit flag donacija to OtpisG, 0 for every existing row.
    ''' </summary>
    Private Sub OtpisG_donacija(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpisG' AND COLUMN_NAME = 'donacija') " & _
                                " ALTER TABLE OtpisG ADD donacija bit NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds id_fintrosak int to Artikli_Dodatno with 0 in existing rows; the name matches the
    ''' identity key of FinTroskovi, but no foreign key constraint is declared between them.
    ''' </summary>
    Public Sub artikli_dodatno_fintrosak(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'id_fintrosak') " & _
                                " ALTER TABLE Artikli_Dodatno ADD id_fintrosak int NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the FinTroskovi table, whose identity key starts at 1.
    ''' </summary>
    Private Sub FinTroskovi(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            ' Testing INFORMATION_SCHEMA.COLUMNS by table name alone is true as soon as the table
            ' has any column, so it acts as a table-exists check. vbLf only breaks the script into
            ' lines and has no effect on the SQL.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'FinTroskovi')" & _
                " CREATE TABLE [dbo].[FinTroskovi]( " & vbLf & _
                "[id_fintrosak] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
                "[opis_fintrosak] [nvarchar](100) NOT NULL, " & vbLf & _
                "[konto_fintrosak] [nvarchar](50) NOT NULL, " & vbLf & _
                "CONSTRAINT [PK_FinTroskovi] PRIMARY KEY CLUSTERED " & vbLf & _
                "( " & vbLf & _
                "[id_fintrosak] ASC " & vbLf & _
                ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf & _
                ") ON [PRIMARY] "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the bit flag obavezna_registracija_medija to Artikli_Dodatno, 0 for existing rows.
    ''' </summary>
    Public Sub artikli_dodatno_obavezna_registracija_medija(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'obavezna_registracija_medija') " & _
                                " ALTER TABLE Artikli_Dodatno ADD obavezna_registracija_medija bit NOT NULL DEFAULT 0 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the bit column naknadno_fakturiranje to VrstePlacanja.
    ''' </summary>
    Public Sub vrste_placanja_naknadno_fakturiranje(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            ' Unlike the other bit columns here, the default is 1, so every existing VrstePlacanja
            ' row starts with the flag set, as does any later insert that omits the column.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'naknadno_fakturiranje') " & _
                                " ALTER TABLE VrstePlacanja ADD naknadno_fakturiranje bit NOT NULL DEFAULT 1 "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates VrstePlacanja_KontaMT, which stores a konto string for a pair of MT and IDPlacanja
    ''' values.
    ''' </summary>
    Private Sub VrstePlacanja_KontaMT(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            ' The key is only the identity column, so nothing in the table stops two rows for the
            ' same MT and IDPlacanja pair.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja_KontaMT')" & _
                " CREATE TABLE [dbo].[VrstePlacanja_KontaMT]( " & vbLf & _
                "[id_konto_vrp_mt] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
                "[MT] [bigint] NOT NULL, " & vbLf & _
                "[IDPlacanja] [int] NOT NULL, " & vbLf & _
                "[konto] [nvarchar](50) NOT NULL, " & vbLf & _
                "CONSTRAINT [PK_VrstePlacanja_KontaMT] PRIMARY KEY CLUSTERED " & vbLf & _
                "( " & vbLf & _
                "[id_konto_vrp_mt] ASC " & vbLf & _
                ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf & _
                ") ON [PRIMARY] "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the ErrorLog table.
    ''' </summary>
    Private Sub THOR_errorlog(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            ' TEXTIMAGE_ON [PRIMARY] sets the filegroup for the nvarchar(max) columns stored
            ' outside the row. The PRIMARY KEY has no explicit name, so SQL Server generates one.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ErrorLog')" & _
                " CREATE TABLE [dbo].[ErrorLog]( " & vbLf & _
                "[IDSQL] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
                "[Aplikacija] [nvarchar](50) NOT NULL, " & vbLf & _
                "[Funkcija] [nvarchar](max) NOT NULL, " & vbLf & _
                "[Poruka] [nvarchar](max) NOT NULL, " & vbLf & _
                "[Vrijeme] [datetime] NOT NULL, " & vbLf & _
                "PRIMARY KEY CLUSTERED " & vbLf & _
                "( " & vbLf & _
                "[IDSQL] ASC " & vbLf & _
                ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds BrojDozvole nvarchar(50) to Operateri, empty in existing rows.
    ''' </summary>
    Public Sub OperateriBrojDozvole(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'BrojDozvole') " & _
                                " ALTER TABLE Operateri ADD BrojDozvole nvarchar(50) NOT NULL DEFAULT '' "

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds OpasnaTvar to Artikli_Dodatno; DEFAULT (0) gives the same default as the
    ''' unparenthesised 0 used elsewhere.
    ''' </summary>
    Public Sub ArtikliOpasnaTvar(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0


        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'OpasnaTvar') " & _
                                " ALTER TABLE Artikli_Dodatno ADD OpasnaTvar bit NOT NULL DEFAULT (0)"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds boja_teksta int to Favoriti; every existing row receives -16777216 as its value.
    ''' </summary>
    Private Sub boja_teksta_brze_tipke(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Favoriti' AND COLUMN_NAME = 'boja_teksta')" & _
                                " ALTER TABLE Favoriti ADD boja_teksta int NOT NULL DEFAULT -16777216"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the broj_osoba table.
    ''' </summary>
    Private Sub broj_osoba(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            ' Every column except id is nullable and no primary key or index is declared, so the
            ' table is a heap, and code reading it has to cope with NULL in any of those columns.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'broj_osoba') " & _
                                                "CREATE TABLE [dbo].[broj_osoba](" & _
                    "[id] [int] IDENTITY(1,1) NOT NULL, " & _
                    "[z] [int] NULL, " & _
                    "[mt] [int] NULL, " & _
                    "[brkase] [int] NULL, " & _
                    "[stol] [int] NULL, " & _
                    "[broj_osoba] [int] NULL, " & _
                    "[prva_narudzba] [datetime] NULL, " & _
                    "[zadnja_narudzba] [datetime] NULL, " & _
                    "[zavrseno] [bit] NULL " & _
                ") ON [PRIMARY]"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the bit flag Dostava to PlanStolovaG, 0 for existing rows.
    ''' </summary>
    Public Sub Dostava_PlanStolovaG(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaG' AND COLUMN_NAME = 'Dostava')" & _
                                " ALTER TABLE PlanStolovaG ADD Dostava bit NOT NULL DEFAULT 0"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the OdjeliBrzeTipke table.
    ''' </summary>
    Private Sub OdjeliBrzeTipke(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try

            ' Unlike the other table checks, this one reads INFORMATION_SCHEMA.TABLES. The key
            ' combines ID, MT, Kasa and Tipka, so a Tipka number can appear once per ID, MT and
            ' Kasa. ID defaults to 0, so rows inserted without it share ID 0 and must then differ
            ' in MT, Kasa or Tipka.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'OdjeliBrzeTipke' ) " &
            " CREATE TABLE [dbo].[OdjeliBrzeTipke]( " &
                vbTab & "[ID] [bigint] NOT NULL CONSTRAINT [DF_OdjeliBrzeTipke_ID]  DEFAULT ((0)), " &
                vbTab & "[MT] [int] NOT NULL, " &
                vbTab & "[Kasa] [int] NOT NULL, " &
                vbTab & "[Tipka] [int] NOT NULL CONSTRAINT [DF_OdjeliBrzeTipke_Tipka]  DEFAULT ((0)), " &
                vbTab & "[TipkaTekst] [nvarchar](30) NOT NULL CONSTRAINT [DF_OdjeliBrzeTipke_TipkaTekst]  DEFAULT (''), " &
                vbTab & "[TipkaBoja] [int] NOT NULL CONSTRAINT [DF_OdjeliBrzeTipke_TipkaBoja]  DEFAULT ((0)), " &
                " CONSTRAINT [PK_OdjeliBrzeTipke] PRIMARY KEY CLUSTERED " &
            " ( " &
            vbTab & "[ID] ASC, " &
            vbTab & "[MT] ASC, " &
            vbTab & "[Kasa] ASC, " &
            vbTab & "[Tipka] ASC " &
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " &
            ") ON [PRIMARY]"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives OtpremnicaN and VPRNorm an identity column IDStavke, then retypes their Kolicina
    ''' column to numeric(18,5) NOT NULL while keeping a default of 0.
    ''' </summary>
    Private Sub VPRNorm_OtpremnicaN_Kolicina(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try

            ' Adding an IDENTITY column to a table with rows numbers the existing rows 1, 2, 3 and
            ' so on. A table can hold only one identity column, so this throws if OtpremnicaN
            ' already has another one, and the VPRNorm step in the same Try is then skipped.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaN' AND COLUMN_NAME = 'IDStavke')" & _
             " ALTER TABLE OtpremnicaN ADD IDStavke bigint IDENTITY(1,1) NOT NULL"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRNorm' AND COLUMN_NAME = 'IDStavke')" & _
             " ALTER TABLE VPRNorm ADD IDStavke bigint IDENTITY(1,1) NOT NULL"

            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Each table's retyping sits in its own Try, so a failure on OtpremnicaN does not stop
        ' VPRNorm.
        Try
            ' SQL Server will not change the type of a column that a default constraint depends
            ' on, and that constraint's name may be system-generated. The batch therefore reads
            ' the current name from sys.default_constraints and drops it through dynamic exec
            ' before retyping. The change throws if any row holds NULL or a value needing more
            ' than 13 digits before the decimal point.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaN' AND COLUMN_NAME = 'Kolicina') " & _
                       " declare @default_name varchar(256) " & _
                       "(select @default_name = [name] from sys.default_constraints " & _
                       " where parent_object_id = object_id('OtpremnicaN') " & _
                       " and col_name(parent_object_id, parent_column_id) = 'Kolicina') " & _
                       " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaN' AND COLUMN_NAME = 'Kolicina') " & _
                       " exec('alter table OtpremnicaN drop constraint ' + @default_name) " & _
                       " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaN' AND COLUMN_NAME = 'Kolicina') " & _
                       " ALTER TABLE OtpremnicaN ALTER COLUMN Kolicina numeric(18,5) NOT NULL "
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Re-adds the default under a fixed name, so a later run's lookup finds
            ' DF_OtpremnicaN_Kolicina10 and drops it before retyping again, which keeps the
            ' routine repeatable. It runs only if the first batch did not throw, since both share
            ' one Try.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OtpremnicaN' AND COLUMN_NAME = 'Kolicina') " & _
                       "BEGIN ALTER TABLE OtpremnicaN ADD  CONSTRAINT [DF_OtpremnicaN_Kolicina10]  DEFAULT (0) FOR [Kolicina] END"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' Same lookup, drop and retype sequence for VPRNorm.Kolicina, with the same NULL and
            ' size limits.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRNorm' AND COLUMN_NAME = 'Kolicina') " & _
                       " declare @default_name varchar(256) " & _
                       "(select @default_name = [name] from sys.default_constraints " & _
                       " where parent_object_id = object_id('VPRNorm') " & _
                       " and col_name(parent_object_id, parent_column_id) = 'Kolicina') " & _
                       " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRNorm' AND COLUMN_NAME = 'Kolicina') " & _
                       " exec('alter table VPRNorm drop constraint ' + @default_name) " & _
                       " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRNorm' AND COLUMN_NAME = 'Kolicina') " & _
                       " ALTER TABLE VPRNorm ALTER COLUMN Kolicina numeric(18,5) NOT NULL "
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Restores the default as DF_VPRNorm_Kolicina10, which the lookup above finds and
            ' drops again on any later run.
            sSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRNorm' AND COLUMN_NAME = 'Kolicina') " & _
                       "BEGIN ALTER TABLE VPRNorm ADD  CONSTRAINT [DF_VPRNorm_Kolicina10]  DEFAULT (0) FOR [Kolicina] END"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Back-fills MTFiskalnaOznaka in table MT from each row's own MT number.
    ''' </summary>
    Private Sub Update_MT_FiskalnaOznaka(Optional myConnection As SqlConnection = Nothing)
        Dim cmd As SqlCommand
        Dim sSQL As String = ""

        cmd = New SqlCommand("", myConnection, mTransaction)

        cmd.CommandTimeout = 0

        Try

            ' Only rows holding an empty string change: a row with MT 12 and MTFiskalnaOznaka ''
            ' gets '12'. Filled rows are left alone, and NULL values are not matched by = '', so a
            ' rerun touches only rows that are empty at that time.
            sSQL = "UPDATE MT SET MTFiskalnaOznaka=cast(MT as nvarchar(20)) WHERE MTFiskalnaOznaka='' "
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
    End Sub

End Module
