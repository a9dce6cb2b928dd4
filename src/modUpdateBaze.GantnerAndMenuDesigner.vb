' Brings an existing SQL Server database up to the schema this program expects, one repeatable
' step per method: each step checks INFORMATION_SCHEMA or a seed row, and only then creates a
' table, adds a column, inserts a lookup row or drops a retired column. Every method builds one
' SqlCommand on the caller's connection, enlisted in the module-level mTransaction, and reuses it
' for each statement by swapping CommandText. Empty Catch blocks swallow failures, so a failing
' statement silently skips the rest of its method and the caller gets no signal. Some steps need
' others first: NormG and NormS must exist before UpdNormGS fills them, and MenuDesignerPriprema
' must exist before its aktivirano column can be added.
Imports System.Data.SqlClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds an int MOL_BrojTransakcije column to RacuniG. Because the column is NOT NULL with a
    ''' default, SQL Server gives every existing row the value 0.
    ''' </summary>
    Private Sub RacuniG_Nadogradnja_za_MOL(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        ' The command is bound to mTransaction, so its work commits or rolls back with everything
        ' else in that shared transaction. If myConnection is left at Nothing, ExecuteNonQuery
        ' throws, and the empty Catch makes the whole call do nothing.
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 lets the statement wait without limit, so a long ALTER or INSERT on a
        ' large table is not cut off by the default 30-second limit.
        myCommand1.CommandTimeout = 0

        Try
            ' The guard matches both the table name and the column name, so once the column exists
            ' a repeat run executes the IF and changes nothing.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'MOL_BrojTransakcije')  " _
                     & "ALTER TABLE RacuniG ADD MOL_BrojTransakcije int NOT NULL DEFAULT 0 "


            myCommand1.CommandText = sSQL
            ' The affected-row count is ignored; the only sign of success is that no exception was
            ' thrown.
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates MolNeuspjesnoPoslaniBrRN, a table of two int columns with no key, so the same
    ''' BrojTransakcije and BrojRN pair can be stored more than once.
    ''' </summary>
    Public Sub MOL_Neuspjesno_Poslani_Br_RN(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try
            ' Table existence is tested through INFORMATION_SCHEMA.COLUMNS: any column row for
            ' this table name means the table is there, so after the first run the CREATE is
            ' skipped.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MolNeuspjesnoPoslaniBrRN' )" _
                & " CREATE TABLE [dbo].[MolNeuspjesnoPoslaniBrRN]( " & vbLf _
                & "[BrojTransakcije] [int] NOT NULL, " & vbLf _
                & "[BrojRN] [int] NOT NULL )"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates the FiskalniPrinteri lookup table and seeds IDs 0 through 7. Each insert is guarded
    ''' by its own ID, so a row already stored under that ID is left as it is, even if its Naziv
    ''' differs.
    ''' </summary>
    Private Sub FiskalniPrinteri(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try
            ' The table has no primary key, so only the per-row NOT EXISTS guards below keep each
            ' seeded ID to a single row.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'FiskalniPrinteri')" _
                & " CREATE TABLE [dbo].[FiskalniPrinteri]( " & vbLf _
                & "[ID] [int] NOT NULL, " & vbLf _
                & "[Naziv] [nvarchar](50) NOT NULL, " & vbLf _
                & "[Drzava_ID] [int] NOT NULL )"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            ' No space separates the closing parenthesis from INSERT; T-SQL accepts this because
            ' the parenthesis already ends the condition. The VALUES clause is appended on the
            ' next line, giving one IF NOT EXISTS ... INSERT statement per printer.
            sSQL = "IF  NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 0)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (0,'DATECS MP - 55LD',1)"
            myCommand1.CommandText = sSQL
            ' Each seed runs as its own statement on the reused command. If one throws, control
            ' jumps to the Catch and every later ID is skipped, while the earlier inserts stay
            ' pending in mTransaction.
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 1)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (1,'STAR SP700R',1)"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 2)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (2,'Me P1000 CMD',1)"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


            sSQL = "IF  NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 3)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (3,'Me P1000 ON-LINE',1)"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 4)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (4,'KIMTEC TREMOL T260F',1)"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 5)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            ' ID 5 is the only seed with Drzava_ID 5; all the others use 1.
            sSQL = sSQL + "VALUES (5,'DATECS FP - 550',5)"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 6)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (6,'TRING',1)"
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM FiskalniPrinteri WHERE ID = 7)" _
                   & "INSERT INTO FiskalniPrinteri (ID,Naziv,Drzava_ID) "
            sSQL = sSQL + "VALUES (7,'NSC',1)"
            myCommand1.CommandText = sSQL
            ' On a repeat run all eight guards find their row, so nothing is inserted.
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds podstol to Narudzbe as a NOT NULL int with default 0, so every order row that existed
    ''' before the upgrade gets 0.
    ''' </summary>
    Private Sub narudzbe_podstol(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'podstol') " _
                       & "ALTER TABLE Narudzbe ADD podstol INT NOT NULL DEFAULT 0 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds the oib_ctrl flag to Operateri with default 1, so every operator row already in the
    ''' table starts with the flag set, not cleared.
    ''' </summary>
    Private Sub operateri_oib_ctrl(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'oib_ctrl') " _
                       & "ALTER TABLE Operateri ADD oib_ctrl bit NOT NULL DEFAULT 1 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates cjenik_podbroj with a four-column clustered key, which makes each (mt, kasa,
    ''' podbroj, idartikla) combination unique. Because IGNORE_DUP_KEY is OFF, inserting the same
    ''' combination twice raises an error instead of being silently dropped.
    ''' </summary>
    Private Sub Cjenik_podbroj(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try
            ' The COLUMNS lookup again stands in for a table check, so an existing cjenik_podbroj
            ' is never altered to match this definition.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'cjenik_podbroj')" _
                & " CREATE TABLE [dbo].[cjenik_podbroj]( " & vbLf _
                & "[mt] [int] NOT NULL, " & vbLf _
                & "[kasa] [int] NOT NULL, " & vbLf _
                & "[podbroj] [int] NOT NULL, " & vbLf _
                & "[idartikla] [int] NOT NULL, " & vbLf _
                & "CONSTRAINT [PK_cjenik_podbroj] PRIMARY KEY CLUSTERED " & vbLf _
                & "( " & vbLf _
                & "[mt] ASC, " & vbLf _
                & "[kasa] ASC, " & vbLf _
                & "[podbroj] ASC, " & vbLf _
                & "[idartikla] ASC " & vbLf _
                & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf _
                & ") ON [PRIMARY] "

            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Adds the same PrepaidAuthCode nvarchar(50) column to both RacuniG and MPRGlava, each behind
    ''' its own guard. Existing rows receive an empty string, not NULL.
    ''' </summary>
    Private Sub Racuni_AuthCode(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PrepaidAuthCode') " _
                 & " ALTER TABLE RacuniG ADD PrepaidAuthCode nvarchar(50) NOT NULL DEFAULT '' "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


            ' This step runs only if the RacuniG ALTER did not throw, because both steps share one
            ' Try block.
            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PrepaidAuthCode') " _
                     & " ALTER TABLE MPRGlava ADD PrepaidAuthCode nvarchar(50) NOT NULL DEFAULT '' "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates gantner_narudzbe keyed by the bigint IDnarudzbe, so each IDnarudzbe holds at most
    ''' one gantner_medij and postpaid pair. Both of those columns allow NULL.
    ''' </summary>
    Private Sub gantner_narudzbe(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            ' This guard uses INFORMATION_SCHEMA.TABLES, which lists views as well as tables, so a
            ' view with this name also suppresses the CREATE.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'gantner_narudzbe' ) " & vbLf _
            & "CREATE TABLE [dbo].[gantner_narudzbe]( " & vbLf _
            & "[IDnarudzbe] [bigint] NOT NULL, " & vbLf _
            & "[gantner_medij] [nvarchar](50) NULL, " & vbLf _
            & "[postpaid] [bit] NULL, " & vbLf _
            & "CONSTRAINT [PK_gantner_narudzbe_1] PRIMARY KEY CLUSTERED " & vbLf _
            & "( " & vbLf _
            & "[IDnarudzbe] ASC " & vbLf _
            & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf _
            & ") ON [PRIMARY] "

            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Adds five gantner_ columns to Artikli_Dodatno, then removes gantner_mpc_prekoracenja.
    ''' Existing rows get gantner_id 0, gantner_id_prekoracenja 0, gantner_postpaid 0, and
    ''' gantner_min_kol and gantner_max_kol both 1.
    ''' </summary>
    Private Sub artikli_dodatno_gantner(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0
        Try


            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'gantner_id') " _
                 & " ALTER TABLE Artikli_Dodatno ADD gantner_id int NOT NULL DEFAULT 0 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'gantner_id_prekoracenja') " _
                 & " ALTER TABLE Artikli_Dodatno ADD gantner_id_prekoracenja decimal(18,2) NOT NULL DEFAULT 0 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'gantner_postpaid') " _
                & " ALTER TABLE Artikli_Dodatno ADD gantner_postpaid bit NOT NULL DEFAULT 0 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'gantner_min_kol') " _
               & " ALTER TABLE Artikli_Dodatno ADD gantner_min_kol INT NOT NULL DEFAULT 1 "

            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'gantner_max_kol') " _
               & " ALTER TABLE Artikli_Dodatno ADD gantner_max_kol INT NOT NULL DEFAULT 1 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            ' A default bound to a column can carry a system-generated name, so the name is read
            ' from sys.default_constraints, joined to sys.tables and sys.columns, instead of being
            ' written into the code. SQL Server refuses to drop a column while a default is bound
            ' to it, which is why the constraint has to go first.
            Dim table_mpc As DataTable = SelectResult("SELECT df.name naziv_const, t.name naziv_tbl, c.NAME naziv_col FROM sys.default_constraints df INNER JOIN sys.tables t ON df.parent_object_id = t.object_id INNER JOIN sys.columns c ON df.parent_object_id = c.object_id AND df.parent_column_id = c.column_id where t.name = 'Artikli_Dodatno' and c.name = 'gantner_mpc_prekoracenja' ", False, Nothing)

            ' The match is on the column, not the constraint name, so only the default bound to
            ' gantner_mpc_prekoracenja is dropped. With no match the loop does
            ' nothing and the column drop below still runs.
            For i As Integer = 0 To table_mpc.Rows.Count - 1
                ' A column can have at most one default constraint, so this statement runs either
                ' zero times or once.
                sSQL = " ALTER TABLE Artikli_Dodatno DROP CONSTRAINT " & table_mpc.Rows(i)("naziv_const")
                myCommand1.CommandText = sSQL
                myCommand1.ExecuteNonQuery()
            Next

            ' Guarded by IF EXISTS, so once the column is gone this does nothing. On the run that
            ' removes it, the drop succeeds only because the loop has already removed its default.
            sSQL = "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'gantner_mpc_prekoracenja')  " _
               & "ALTER TABLE Artikli_Dodatno DROP COLUMN gantner_mpc_prekoracenja  "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Creates an images table that stores picture data in the legacy image type, with a clustered
    ''' key of id_slike, mjesto_primjene and id_primjene.
    ''' </summary>
    Private Sub images(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            ' id_slike is an IDENTITY column, so the server numbers every row and the three-column
            ' key can never repeat. The other two columns affect only the clustered order.
            ' TEXTIMAGE_ON puts the large image data on the PRIMARY filegroup as well.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'images' )" _
            & " CREATE TABLE [dbo].[images]( " & vbLf _
            & "[id_slike] [int] IDENTITY(1,1) NOT NULL, " & vbLf _
            & "[mjesto_primjene] [int] NOT NULL, " & vbLf _
            & "[id_primjene] [int] NOT NULL, " & vbLf _
            & "[image] [image] NULL, " & vbLf _
            & "CONSTRAINT [PK_images] PRIMARY KEY CLUSTERED " & vbLf _
            & "( " & vbLf _
            & "[id_slike] ASC, " & vbLf _
            & "[mjesto_primjene] ASC, " & vbLf _
            & "[id_primjene] ASC " & vbLf _
            & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf _
            & ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "

            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates app_opcije, where every column has a named default, so an insert that names only
    ''' some columns still produces a complete row.
    ''' </summary>
    Private Sub app_opcije(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            ' The key is Aplikacija, MT, Kasa, Podbr and BrOpcije, so each BrOpcije number is
            ' stored once per combination of the first four. Opcija is nvarchar but its default is
            ' the number 0, which SQL Server stores as the string '0'.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'app_opcije' )" _
                & " CREATE TABLE [dbo].[app_opcije]( " & vbLf _
                & "[Aplikacija] [int] NOT NULL CONSTRAINT [DF_app_opcije_Aplikacija]  DEFAULT ((0)), " & vbLf _
                & "[MT] [int] NOT NULL CONSTRAINT [DF_app_opcije_MT]  DEFAULT ((0)), " & vbLf _
                & "[Kasa] [int] NOT NULL CONSTRAINT [DF_app_opcije_Kasa]  DEFAULT ((0)), " & vbLf _
                & "[Podbr] [int] NOT NULL CONSTRAINT [DF_app_opcije_Podbr]  DEFAULT ((0)), " & vbLf _
                & "[BrOpcije] [int] NOT NULL CONSTRAINT [DF_app_opcije_BrOpcije]  DEFAULT ((1)), " & vbLf _
                & "[GrupaOpcije] [int] NOT NULL CONSTRAINT [DF_app_opcije_GrupaOpcije]  DEFAULT ((0)), " & vbLf _
                & "[Naziv] [nvarchar](50) NOT NULL CONSTRAINT [DF_app_opcije_Naziv]  DEFAULT (N'--no name--'), " & vbLf _
                & "[Opcija] [nvarchar](50) NOT NULL CONSTRAINT [DF_app_opcije_Opcija]  DEFAULT ((0)), " & vbLf _
                & "CONSTRAINT [PK_app_opcije_1] PRIMARY KEY CLUSTERED " & vbLf _
                & "( " & vbLf _
                & "[Aplikacija] ASC, " & vbLf _
                & "[MT] ASC, " & vbLf _
                & "[Kasa] ASC, " & vbLf _
                & "[Podbr] ASC, " & vbLf _
                & "[BrOpcije] ASC " & vbLf _
                & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf _
                & ") ON [PRIMARY] "


            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the aktivirano bit, default 0, to MenuDesignerPriprema. If that table does not exist
    ''' yet, the column guard still passes, the ALTER throws, and the empty Catch swallows the
    ''' error.
    ''' </summary>
    Private Sub MenuDesignerPriprema_aktivirano(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try


            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MenuDesignerPriprema' AND COLUMN_NAME = 'aktivirano')  " _
                 & "ALTER TABLE MenuDesignerPriprema ADD aktivirano bit NOT NULL DEFAULT 0 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Adds moj_caffe_voucher to VrstePlacanja as decimal(18,5), so values keep five decimal places
    ''' (for example 2.50000); existing rows are set to 0.
    ''' </summary>
    Private Sub vrste_placanja_moj_caffe_voucher(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try


            sSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'moj_caffe_voucher')  " _
                 & "ALTER TABLE VrstePlacanja ADD moj_caffe_voucher decimal(18,5) NOT NULL DEFAULT 0 "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Creates MenuDesignerPriprema, then attaches a named default to each of its columns in a
    ''' second batch.
    ''' </summary>
    Private Sub MenuDesignerPriprema(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            ' VrijediOd is part of the five-column key, so the same MT, Kasa, IDMenu and IDArtikla
            ' combination can appear once for each distinct VrijediOd value. Kolicina is the only
            ' column that allows NULL.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MenuDesignerPriprema' )" _
                & " CREATE TABLE [dbo].[MenuDesignerPriprema]( " & vbLf _
                & "[MT] [bigint] NOT NULL, " & vbLf _
                & "[Kasa] [int] NOT NULL, " & vbLf _
                & "[IDMenu] [bigint] NOT NULL, " & vbLf _
                & "[IDArtikla] [bigint] NOT NULL, " & vbLf _
                & "[Kolicina] [numeric](18, 3) NULL, " & vbLf _
                & "[Grupa] [int] NOT NULL, " & vbLf _
                & "[NazivGrupe] [nvarchar](50) NOT NULL, " & vbLf _
                & "[Promjena] [bit] NOT NULL, " & vbLf _
                & "[Min] [int] NOT NULL, " & vbLf _
                & "[Max] [int] NOT NULL, " & vbLf _
                & "[VrijediOd] [datetime] NOT NULL, " & vbLf _
                & "CONSTRAINT [PK_MenuDesignerPriprema] PRIMARY KEY CLUSTERED " & vbLf _
                & "( " & vbLf _
                & "[MT] ASC, " & vbLf _
                & "[Kasa] ASC, " & vbLf _
                & "[IDMenu] ASC, " & vbLf _
                & "[IDArtikla] ASC, " & vbLf _
                & "[VrijediOd] ASC " & vbLf _
                & ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf _
                & ") ON [PRIMARY] "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            ' These defaults are added without an existence check. On the first run they attach to
            ' the new table. On later runs a constraint such as DF_MenuDesignerPriprema_MT already
            ' exists, the batch reports an error, and the empty Catch swallows it. Once attached,
            ' an insert may omit any column; for example, VrijediOd becomes 2010-01-01 and Max
            ' becomes 1.
            sSQL = "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_MT]  DEFAULT ((0)) FOR [MT] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_Kasa]  DEFAULT ((0)) FOR [Kasa] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_IDMenu]  DEFAULT ((0)) FOR [IDMenu] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_Kolicina]  DEFAULT ((0)) FOR [Kolicina] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_Grupa]  DEFAULT ((0)) FOR [Grupa] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_NazivGrupe]  DEFAULT ('') FOR [NazivGrupe] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_Promjena]  DEFAULT ((0)) FOR [Promjena] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_Min]  DEFAULT ((0)) FOR [Min] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_Max]  DEFAULT ((1)) FOR [Max] ; " & vbLf _
                    & "ALTER TABLE [dbo].[MenuDesignerPriprema] ADD  CONSTRAINT [DF_MenuDesignerPriprema_VrijediOd]  DEFAULT ('2010-01-01') FOR [VrijediOd] "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Copies the rows of Normativi and NormativiS into NormG headers and NormS lines. Every header
    ''' copied this way is marked with MT -1 and UserOrg 'update'.
    ''' </summary>
    Private Sub UpdNormGS(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            ' The guard makes the copy one-shot: once any NormG row has MT -1, the whole
            ' BEGIN...END block is skipped. If both source tables are empty, no MT -1 row is
            ' written, so the copy is attempted again on the next run. Each NormS insert runs
            ' right after its headers, and every grouped article has just received a header, so
            ' the LEFT JOIN finds an idNorm for each line.
            sSQL = "IF NOT EXISTS (SELECT * FROM dbo.NormG WHERE mt=-1) " & vbLf _
                & "BEGIN " & vbLf _
                & "INSERT INTO dbo.NormG( idartikla ,MT ,vrsta ,aktivan , " & vbLf _
                    & "UserOrg ,DatumOrg) " & vbLf _
                & "SELECT IDArtikla,-1,'U',1,'update',GETDATE() " & vbLf _
                & "FROM dbo.Normativi " & vbLf _
                & "GROUP BY IDArtikla " & vbLf _
                & "INSERT INTO dbo.NormS( idNorm ,idsastojka ,NormativNeto ,NormativBruto) " & vbLf _
                & "SELECT ng.idNorm,n.IDSastojka,n.NormativNeto,n.NormativBruto " & vbLf _
                & "FROM dbo.Normativi n " & vbLf _
                & "LEFT JOIN dbo.NormG ng ON n.IDArtikla=ng.idartikla " & vbLf _
                & "INSERT INTO dbo.NormG( idartikla ,MT ,vrsta ,aktivan , " & vbLf _
                    & "UserOrg ,DatumOrg) " & vbLf _
                & "SELECT IDArtikla,-1,'P',1,'update',GETDATE() " & vbLf _
                & "FROM dbo.NormativiS " & vbLf _
                & "GROUP BY IDArtikla " & vbLf _
                & "INSERT INTO dbo.NormS( idNorm ,idsastojka ,NormativNeto ,NormativBruto) " & vbLf _
                & "SELECT ng.idNorm,n.IDSastojka,n.NormativNeto,n.NormativBruto " & vbLf _
                & "FROM dbo.NormativiS n " & vbLf _
                & "LEFT JOIN dbo.NormG ng ON n.IDArtikla=ng.idartikla AND ng.vrsta='P' " & vbLf _
                & "END "

            ' Worked example: Normativi holds article 10 with ingredients 3 and 4, and article 11
            ' with ingredient 5. The first INSERT writes 'U' headers, say idNorm 1 for article 10
            ' and 2 for article 11, and the next writes NormS lines (1,3), (1,4) and (2,5). The
            ' NormativiS pass adds 'P' headers. Its join is limited to vrsta 'P', so its lines
            ' never attach to the 'U' headers of the same articles. The first join has no such
            ' filter and pairs each line with every NormG row for that article.
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Creates the NormG header table and the NormS line table that UpdNormGS fills. Both use
    ''' IDENTITY keys, so the server assigns idNorm and idNormS.
    ''' </summary>
    Private Sub NormGS(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQL As String = ""
        Dim myCommand1 As New SqlCommand("", myConnection, mTransaction)
        myCommand1.CommandTimeout = 0

        Try

            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NormG' )" _
                & " CREATE TABLE [dbo].[NormG]( " & vbLf _
                & "[idNorm] [int] IDENTITY(1,1) NOT NULL, " & vbLf _
                & "[idartikla] [bigint] NOT NULL, " & vbLf _
                & "[MT] [bigint] NOT NULL, " & vbLf _
                & "[vrsta] [nvarchar](1) NOT NULL, " & vbLf _
                & "[aktivan] [bit] NOT NULL, " & vbLf _
                & "[UserOrg] [nvarchar](255) NULL, " & vbLf _
                & "[DatumOrg] [datetime] NULL, " & vbLf _
                & "[UserLast] [nvarchar](255) NULL, " & vbLf _
                & "[DatumLast] [datetime] NULL, " & vbLf _
                & "CONSTRAINT [PK_NormG] PRIMARY KEY CLUSTERED " & vbLf _
                & "( " & vbLf _
                & "[idNorm] ASC " & vbLf _
                & ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf _
                & ") ON [PRIMARY] "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            ' These defaults have no existence check either, so they succeed only on the run that
            ' attaches them. DEFAULT ((0)) on a datetime column stores 1900-01-01 00:00. On later
            ' runs this batch throws, and the Catch skips the NormS step below. NormS is therefore
            ' created only on a run where this batch succeeds.
            sSQL = "ALTER TABLE [dbo].[NormG] ADD  CONSTRAINT [DF_NormG_UserOrg]  DEFAULT ('') FOR [UserOrg] ; " & vbLf _
                    & "ALTER TABLE [dbo].[NormG] ADD  CONSTRAINT [DF_NormG_DatumOrg]  DEFAULT ((0)) FOR [DatumOrg] ; " & vbLf _
                    & "ALTER TABLE [dbo].[NormG] ADD  CONSTRAINT [DF_NormG_UserLast]  DEFAULT ('') FOR [UserLast]; " & vbLf _
                    & "ALTER TABLE [dbo].[NormG] ADD  CONSTRAINT [DF_NormG_DatumLast]  DEFAULT ((0)) FOR [DatumLast] "
            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()

            ' NormS.idNorm refers to NormG.idNorm only through how UpdNormGS fills it; no foreign
            ' key is declared, so NormS lines are not removed when their header is deleted.
            sSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'NormS' )" _
                & " CREATE TABLE [dbo].[NormS]( " & vbLf _
                & "[idNormS] [int] IDENTITY(1,1) NOT NULL, " & vbLf _
                & "[idNorm] [int] NOT NULL, " & vbLf _
                & "[idsastojka] [bigint] NOT NULL, " & vbLf _
                & "[NormativNeto] [decimal](18, 5) NULL, " & vbLf _
                & "[NormativBruto] [decimal](18, 5) NULL, " & vbLf _
                & "CONSTRAINT [PK_NormS] PRIMARY KEY CLUSTERED " & vbLf _
                & "( " & vbLf _
                & "[idNormS] ASC " & vbLf _
                & ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf _
                & ") ON [PRIMARY] "

            myCommand1.CommandText = sSQL
            myCommand1.ExecuteNonQuery()


        Catch ex As Exception

        End Try

    End Sub


End Module
