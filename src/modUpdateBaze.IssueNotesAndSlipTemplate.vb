' Brings a SQL Server database up to the schema the program expects, with one repeatable step per
' private Sub of modUpdateBaze. Each Sub builds a SqlCommand on the passed connection with
' mTransaction and turns off its timeout. It then sends T-SQL that checks INFORMATION_SCHEMA first
' and only creates a table or adds a column when it is missing, so running a step again on an
' upgraded database changes nothing. Each statement sits in a Try with an empty Catch, so a
' failing step returns silently and later statements and Subs still run. An ALTER step only takes
' effect once its target table exists; for example, IzdatniceG must be created by izdatnice before
' _izdatnice can add columns to it.
Imports System.Data.SqlClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Creates slip_template and seeds it in the same batch. BEGIN...END wraps both the CREATE and
    ''' the INSERT, so the eleven seed rows are inserted only when the table is created, and a rerun
    ''' never duplicates them.
    ''' </summary>
    Private Sub _slip_template(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        ' The command is built with mTransaction, so when that transaction is set the statement
        ' runs inside it together with the other steps that use it.
        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        ' A timeout of 0 lets the command wait without limit, since creating or altering tables
        ' can take long on a large database.
        MycomSif.CommandTimeout = 0

        Try
            ' Existence is tested through INFORMATION_SCHEMA.COLUMNS: any column row carrying the
            ' table name means the table exists. Every seed row starts at red 1, kolona 60,
            ' broj_redova 1, bold 0. Only TOTAL and NASTAVAK get a non-empty tekst_ispred; for
            ' example, TOTAL carries 'UKUPNO: '.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'slip_template' ) BEGIN CREATE TABLE [dbo].[slip_template]( " & vbLf & _
            "[id] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
            "[oznaka] [nvarchar](50) NOT NULL, " & vbLf & _
            "[opis] [nvarchar](50) NOT NULL, " & vbLf & _
            "[red] [int] NOT NULL, " & vbLf & _
            "[kolona] [int] NOT NULL, " & vbLf & _
            "[tekst_ispred] [nvarchar](50) NOT NULL, " & vbLf & _
            "[broj_redova] [int] NOT NULL, " & vbLf & _
            "[bold] [int] NOT NULL, " & vbLf & _
            "CONSTRAINT [PK_slip_template] PRIMARY KEY CLUSTERED " & vbLf & _
            "( " & vbLf & _
            "[id] ASC " & vbLf & _
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
            ") ON [PRIMARY] " & _
            ";Insert into slip_template (oznaka, opis, red, kolona, tekst_ispred, broj_redova, bold) " &
            "select 'NAZ_KUP', 'Naziv kupca',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'ADR_KUP', 'Adresa kupca',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'OIB_KUP', 'OIB kupca',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'KONOBAR', 'Naziv konobara',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'STOL', 'Stol',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'DATUM', 'Datum računa',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'Racun', 'Broj računa',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'TOTAL', 'Iznos računa',1,60,'UKUPNO: ',1,0 " &
            "UNION ALL " &
            "select 'NAPOMENA', 'Napomena',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'STAVKE', 'Početak stavaka',1,60,'',1,0 " &
            "UNION ALL " &
            "select 'NASTAVAK', 'Tekst nastavka',1,60,'--Nastavak na slijedećoj stranici--',1,0 END "

            MycomSif.CommandText = strSQL
            ' Any SQL error from this batch is discarded by the empty Catch, so the caller gets no
            ' sign of whether the table was created or seeded.
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates spajanje_artikala, keyed on all three columns together. Rows (5, 7, 1) and (5, 7, 2)
    ''' can coexist, but a second (5, 7, 1) is rejected. Without BEGIN...END, the IF guards only the
    ''' CREATE TABLE right after it.
    ''' </summary>
    Private Sub _spajanje_artikala(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'spajanje_artikala' ) CREATE TABLE [dbo].[spajanje_artikala]( " & vbLf &
            "[id_ok] [bigint] NOT NULL, " & vbLf &
            "[id_nok] [bigint] NOT NULL, " & vbLf &
            "[mt_norm] [int] NOT NULL, " & vbLf &
            "CONSTRAINT [PK_spajanje_artikala] PRIMARY KEY CLUSTERED " & vbLf &
            "( " & vbLf &
            "[id_ok] ASC, " & vbLf &
            "[id_nok] ASC, " & vbLf &
            "[mt_norm] ASC " & vbLf &
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf &
            ") ON [PRIMARY] "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds gg_uid and gg_status to each base table that lacks them. It reads the table list
    ''' through SelectResult, then issues two guarded ALTERs per table on the one reused MycomSif.
    ''' </summary>
    Private Sub _add_unique_id(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)
        MycomSif.CommandTimeout = 0
        Dim strSQL As String = ""
        Dim dtTmp As DataTable = Nothing

        ' Each table has its own Try, so an exception on one table does not stop the later
        ' tables.
        Try
            ' Filtering on TABLE_TYPE = 'BASE TABLE' keeps views out of the list, so they are
            ' never altered.
            strSQL = "SELECT tbl.TABLE_NAME FROM INFORMATION_SCHEMA.TABLES tbl where tbl.TABLE_TYPE = 'BASE TABLE' "
            ' If SelectResult returns Nothing, reading Rows throws and the outer Catch ends the
            ' Sub. An empty table just makes the loop run zero times.
            dtTmp = SelectResult(strSQL, False, Nothing)
            For i As Integer = 0 To dtTmp.Rows.Count - 1
                Try
                ' The name is put in brackets with every ']' doubled, so a table called a]b
                ' becomes [a]]b]. The existence test instead compares the raw name through
                ' @table_name. NEWSEQUENTIALID() is allowed only as a column default, and adding a
                ' NOT NULL column with a default fills existing rows with generated values.
                strSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = @table_name AND COLUMN_NAME = 'gg_uid' ) " & " ALTER TABLE [" & dtTmp.Rows(i)("TABLE_NAME").ToString().Replace("]", "]]") & "] add gg_uid uniqueidentifier not null DEFAULT NEWSEQUENTIALID()"
                ' The command object is reused for every table, so its parameters are cleared
                ' first. Otherwise a second @table_name would be added on the next pass.
                MycomSif.Parameters.Clear()
                MycomSif.Parameters.AddWithValue("@table_name", dtTmp.Rows(i)("TABLE_NAME"))
                MycomSif.CommandText = strSQL
                MycomSif.ExecuteNonQuery()
                ' This statement reuses the @table_name value already set for the current table.
                ' Existing rows receive gg_status 0 from the default.
                strSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = @table_name AND COLUMN_NAME = 'gg_status' ) " & " ALTER TABLE [" & dtTmp.Rows(i)("TABLE_NAME").ToString().Replace("]", "]]") & "] add gg_status int not null DEFAULT 0"
                MycomSif.CommandText = strSQL
                MycomSif.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates podstolovi_naziv keyed on mt, kasa, podbroj, stol and podstol together. Each such
    ''' combination holds at most one naziv, which may also be NULL.
    ''' </summary>
    Private Sub _podstolovi_naziv(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'podstolovi_naziv' ) CREATE TABLE [dbo].[podstolovi_naziv]( " & vbLf &
            "[mt] [int] NOT NULL, " & vbLf &
            "[kasa] [int] NOT NULL, " & vbLf &
            "[podbroj] [int] NOT NULL, " & vbLf &
            "[stol] [int] NOT NULL, " & vbLf &
            "[podstol] [int] NOT NULL, " & vbLf &
            "[naziv] [nvarchar](100) NULL, " & vbLf &
            "CONSTRAINT [PK_podstolovi_naziv] PRIMARY KEY CLUSTERED " & vbLf &
            "( " & vbLf &
            "[mt] ASC, " & vbLf &
            "[kasa] ASC, " & vbLf &
            "[podbroj] ASC, " & vbLf &
            "[stol] ASC, " & vbLf &
            "[podstol] ASC " & vbLf &
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf &
            ") ON [PRIMARY] "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates ambalaza_inventar with an IDENTITY id as its only key. All other columns are
    ''' nullable, so a row can be inserted with any subset of them filled.
    ''' </summary>
    Private Sub _ambalaza_inventar(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ambalaza_inventar' ) CREATE TABLE [dbo].[ambalaza_inventar]( " & vbLf & _
            "[id] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
            "[vrsta_dokumenta] [int] NULL, " & vbLf & _
            "[id_dokumenta] [bigint] NULL, " & vbLf & _
            "[id_artikla] [bigint] NULL, " & vbLf & _
            "[vrsta_artikla] [int] NULL, " & vbLf & _
            "[ulaz] [decimal](18, 2) NULL, " & vbLf & _
            "[izlaz] [decimal](18, 2) NULL, " & vbLf & _
            "[nc] [decimal](18, 2) NULL, " & vbLf & _
            "[pdv_id] [int] NULL, " & vbLf & _
            "[pdv_stopa] [decimal](18, 2) NULL, " & vbLf & _
            "[mpc] [decimal](18, 2) NULL, " & vbLf & _
            "CONSTRAINT [PK_ambalaza] PRIMARY KEY CLUSTERED " & vbLf & _
            "( " & vbLf & _
            "[id] ASC " & vbLf & _
            ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
            ") ON [PRIMARY] "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds Ambalaza to Artikli_dodatno, with existing rows getting 0. If Artikli_dodatno does not
    ''' exist, the ALTER fails and the error is discarded.
    ''' </summary>
    Private Sub _artikli_dodatno_ambalaza(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'Ambalaza') " & _
                " ALTER TABLE Artikli_dodatno ADD Ambalaza int NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the six columns Funk9 through Funk14 to Kase. For i = 9 the built name is 'Funk9', used
    ''' both in the existence test and in the ALTER.
    ''' </summary>
    Private Sub _funkTipke_9_14(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        For i As Integer = 9 To 14
            ' The Try is inside the loop, so a failure on one column does not stop the columns
            ' after it.
            Try
                strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Kase' AND COLUMN_NAME = 'Funk" & i.ToString & "') " & _
                    " ALTER TABLE Kase ADD Funk" & i.ToString & " int NOT NULL DEFAULT 0 "

                MycomSif.CommandText = strSQL
                MycomSif.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Adds realdatumzaklj and realdatumstorno to IzdatniceG with default '1900-01-01', so existing
    ''' rows get that date instead of NULL. izdatnice runs the same two statements, and the guards
    ''' turn whichever runs second into a no-op.
    ''' </summary>
    Private Sub _izdatnice(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceG' AND COLUMN_NAME = 'realdatumzaklj') " &
                "ALTER TABLE IzdatniceG ADD realdatumzaklj datetime NOT NULL DEFAULT '1900-01-01' "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' A separate Try means realdatumstorno is still attempted when the first ALTER fails.
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceG' AND COLUMN_NAME = 'realdatumstorno') " &
                "ALTER TABLE IzdatniceG ADD realdatumstorno datetime NOT NULL DEFAULT '1900-01-01' "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds msg_helpdesk to Config with a fixed default text, which every existing Config row
    ''' receives.
    ''' </summary>
    Private Sub config_msg_helpdesk(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'msg_helpdesk') " & _
                " ALTER TABLE Config ADD msg_helpdesk nvarchar(255) NOT NULL DEFAULT 'HELPDESK: 01/555-0100' "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds aktivno to PoreziPDV with default 1, so every existing row starts with aktivno = 1.
    ''' </summary>
    Private Sub porezi_pdv_aktivno(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PoreziPDV' AND COLUMN_NAME = 'aktivno') " & _
                " ALTER TABLE PoreziPDV ADD aktivno bit NOT NULL DEFAULT 1 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates narudzbe_popusti and Racuni_popusti, then adds CardMonthSum and CardMonthBeforeSum
    ''' to Racuni_popusti as separate guarded steps. Each step has its own Try.
    ''' </summary>
    Private Sub narudzbe_popusti(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try

            ' The key (id, vrsta_popusta) allows one vrijednost_popusta per pair. For example, id
            ' 3 can hold one value for each discount type.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'narudzbe_popusti')" & _
                   " CREATE TABLE [dbo].[narudzbe_popusti]( " & vbLf & _
                   "[id] [int] NOT NULL, " & vbLf & _
                   "[vrsta_popusta] [int] NOT NULL, " & vbLf & _
                   "[vrijednost_popusta] [decimal](18, 2) NULL, " & vbLf & _
                   "CONSTRAINT [PK_narudzbe_popusti] PRIMARY KEY CLUSTERED " & vbLf & _
                   "( " & vbLf & _
                   "[id] ASC, " & vbLf & _
                   "[vrsta_popusta] ASC " & vbLf & _
                   ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                   ") ON [PRIMARY] "
            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try

            ' Holds one row per id_racuna. A newly created table already has both Card columns, so
            ' the two ALTERs below only change tables created without them.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Racuni_popusti')" & _
                   " CREATE TABLE [dbo].[racuni_popusti]( " & vbLf & _
                   "[id_racuna] [bigint] NOT NULL, " & vbLf & _
                   "[ime_tvrtke] [nvarchar](50) NULL, " & vbLf & _
                   "[ime_osobe] [nvarchar](50) NULL, " & vbLf & _
                   "[prepaid_popust] [decimal](18, 2) NULL, " & vbLf & _
                   "[loyalty_popust] [decimal](18, 2) NULL, " & vbLf & _
                   "[poseban_popust] [decimal](18, 2) NULL, " & vbLf & _
                   "[poseban_popust_naziv] [nvarchar](50) NULL, " & vbLf & _
                   "[poseban_popust_period] [nvarchar](50) NULL, " & vbLf & _
                   "[id_partnera] [nvarchar](50) NULL, " & vbLf & _
                   "[SaldoOld] [decimal](18, 2) NULL, " & vbLf & _
                   "[SaldoNew] [decimal](18, 2) NULL, " & vbLf & _
                   "[CardMonthSum] [decimal](18, 2) NOT NULL, " & vbLf & _
                   "[CardMonthBeforeSum] [decimal](18, 2) NOT NULL, " & vbLf & _
                   "CONSTRAINT [PK_racuni_popusti] PRIMARY KEY CLUSTERED " & vbLf & _
                   "( " & vbLf & _
                   "[id_racuna] ASC " & vbLf & _
                   ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                   ") ON [PRIMARY] "
            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' The column is NOT NULL with DEFAULT 0, so existing rows are filled with 0; without
            ' the default the ALTER would fail on a non-empty table.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Racuni_popusti' AND COLUMN_NAME = 'CardMonthSum') " & _
                    " ALTER TABLE Racuni_popusti ADD CardMonthSum decimal(18,2) NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' Same pattern as CardMonthSum: skipped when the column exists, otherwise existing
            ' rows get 0.
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Racuni_popusti' AND COLUMN_NAME = 'CardMonthBeforeSum') " & _
                    " ALTER TABLE Racuni_popusti ADD CardMonthBeforeSum decimal(18,2) NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates uplate_utrska with an IDENTITY id but no primary key constraint, so nothing at table
    ''' level rejects two rows with the same mt, datum and uplaceno. The vbLf after the IF only
    ''' separates text; the IF still guards just the CREATE.
    ''' </summary>
    Private Sub uplate_utrska(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'uplate_utrska')" & vbLf & _
                   "CREATE TABLE [dbo].[uplate_utrska]( " & vbLf & _
                   "[id] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
                   "[mt] [int] NULL, " & vbLf & _
                   "[datum] [datetime] NULL, " & vbLf & _
                   "[uplaceno] [decimal](18, 2) NULL, " & vbLf & _
                   "[user_unosa] [int] NULL, " & vbLf & _
                   "[datum_unosa] [datetime] NULL, " & vbLf & _
                   "[deleted] [bit] NULL " & vbLf & _
                   ") ON [PRIMARY] "
            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds user_brisanja to NarudzbeCook, with existing rows getting 0.
    ''' </summary>
    Private Sub user_brisanja_narudzbecook(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try
            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'user_brisanja') " & _
                " ALTER TABLE NarudzbeCook ADD user_brisanja int NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates IzdatniceG and IzdatniceS if absent, then brings them up to date column by column.
    ''' Each statement has its own Try, so an early failure does not block later columns.
    ''' </summary>
    Private Sub izdatnice(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try

            ' Existence here is tested through INFORMATION_SCHEMA.TABLES. The key is (mt, godina,
            ' broj), so the same broj can repeat in another godina or mt, and id is not part of
            ' the key. TEXTIMAGE_ON applies because napomena is nvarchar(max).
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'IzdatniceG') " & vbLf & _
                   "CREATE TABLE [dbo].[IzdatniceG]( " & vbLf & _
                   "[id] [bigint] NOT NULL, " & vbLf & _
                   "[mt] [int] NOT NULL, " & vbLf & _
                   "[godina] [int] NOT NULL, " & vbLf & _
                   "[broj] [int] NOT NULL, " & vbLf & _
                   "[datum] [datetime] NULL, " & vbLf & _
                   "[napomena] [nvarchar](max) NULL, " & vbLf & _
                   "[zakljuceno] [bit] NULL, " & vbLf & _
                   "[storno] [bit] NULL, " & vbLf & _
                   "[userorg] [nvarchar](100) NULL, " & vbLf & _
                   "[datumorg] [datetime] NULL, " & vbLf & _
                   "[userlast] [nvarchar](100) NULL, " & vbLf & _
                   "[datumlast] [datetime] NULL, " & vbLf & _
                   "[userzaklj] [nvarchar](100) NULL, " & vbLf & _
                   "[datumzaklj] [datetime] NULL, " & vbLf & _
                   "[userstorno] [nvarchar](100) NULL, " & vbLf & _
                   "[datumstorno] [datetime] NULL, " & vbLf & _
                   "CONSTRAINT [PK_izdatnicaG] PRIMARY KEY CLUSTERED " & vbLf & _
                   "( " & vbLf & _
                   "[mt] ASC, " & vbLf & _
                   "[godina] ASC, " & vbLf & _
                   "[broj] ASC " & vbLf & _
                   ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                   ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try

            ' IzdatniceS is keyed on (id, rb), allowing one row per rb within an id.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'IzdatniceS') " & vbLf & _
                     "CREATE TABLE [dbo].[IzdatniceS]( " & vbLf & _
                     "[id] [bigint] NOT NULL, " & vbLf & _
                     "[rb] [int] NOT NULL, " & vbLf & _
                     "[idartikla] [bigint] NULL, " & vbLf & _
                     "[naziv_artikla] [nvarchar](50) NULL, " & vbLf & _
                     "[kolicina] [decimal](18, 2) NULL, " & vbLf & _
                     "[jmj] [nvarchar](10) NULL, " & vbLf & _
                     "[nc] [decimal](18, 2) NULL, " & vbLf & _
                     "CONSTRAINT [PK_IzdatniceS] PRIMARY KEY CLUSTERED " & vbLf & _
                     "( " & vbLf & _
                     "[id] ASC, " & vbLf & _
                     "[rb] ASC " & vbLf & _
                     ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                     ") ON [PRIMARY] "
            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' smartcommstatus is NOT NULL with default 0, so existing rows start at 0.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceG' AND COLUMN_NAME = 'smartcommstatus') " & _
                    "ALTER TABLE IzdatniceG ADD smartcommstatus INT NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try

            ' kolicina_pak is added nullable with no default, so existing rows hold NULL. It uses
            ' three decimals, while kolicina has two.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceS' AND COLUMN_NAME = 'kolicina_pak') " & _
                    "ALTER TABLE IzdatniceS ADD kolicina_pak decimal(18,3) "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            ' udio_jmj follows the same rule as kolicina_pak: nullable, no default, three
            ' decimals, NULL on existing rows.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceS' AND COLUMN_NAME = 'udio_jmj') " & _
                    "ALTER TABLE IzdatniceS ADD udio_jmj decimal(18,3) "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            ' These are the same two columns _izdatnice adds; whichever Sub runs second finds them
            ' present and skips the ALTER.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceG' AND COLUMN_NAME = 'realdatumzaklj') " &
                "ALTER TABLE IzdatniceG ADD realdatumzaklj datetime NOT NULL DEFAULT '1900-01-01' "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'IzdatniceG' AND COLUMN_NAME = 'realdatumstorno') " &
                    "ALTER TABLE IzdatniceG ADD realdatumstorno datetime NOT NULL DEFAULT '1900-01-01' "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds MM to Narudzbe, with existing rows getting 0.
    ''' </summary>
    Private Sub Narudzbe_mm(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'MM') " & _
                    " ALTER TABLE Narudzbe ADD MM int NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds MOL_BrojTransakcije to MPRGlava, with existing rows getting 0. If MPRGlava is missing,
    ''' the error is discarded like every other step.
    ''' </summary>
    Private Sub MPRGlava_Nadogradnja_za_MOL(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim strSQL As String = ""

        Dim MycomSif As New SqlClient.SqlCommand("", myConnection, mTransaction)

        MycomSif.CommandTimeout = 0

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'MOL_BrojTransakcije') " & _
                    " ALTER TABLE MPRGlava ADD MOL_BrojTransakcije int NOT NULL DEFAULT 0 "

            MycomSif.CommandText = strSQL
            MycomSif.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

End Module
