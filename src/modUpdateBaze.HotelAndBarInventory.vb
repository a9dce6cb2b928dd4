' Brings a SQL Server database up to a fixed schema by adding missing columns to existing tables
' and by creating the Rezervacije, InventuraSankG and InventuraSankS tables. Each Sub builds one
' SqlCommand on the caller's connection and the module's shared mTransaction, then runs its DDL
' statements one after another, reusing the command by swapping CommandText. Column additions
' first check INFORMATION_SCHEMA.COLUMNS, and table creations simply fail when the table already
' exists, so each Sub can run again without changing anything. Every error is caught and
' discarded, so a caller gets no signal of a skipped step. StanjeSankovaKnjigStanje extends
' InventuraSankS, which InventuraSanka creates, so it only takes effect after that table exists.
Imports System.Data.SqlClient

Partial Module modUpdateBaze
    ''' <summary>
    ''' Adds four columns to H_Glava and eight to H_Stavke inside a single Try, so the statements
    ''' run strictly in order and the first failure ends the Sub. For example, if H_Glava is absent,
    ''' its first ALTER throws and none of the H_Stavke columns are added either. When no connection
    ''' is passed, myConnection is Nothing, ExecuteNonQuery throws because the command has no
    ''' connection, the empty Catch absorbs it, and the database is left unchanged.
    ''' </summary>
    Sub Hotel_1(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        ' The command joins the shared mTransaction, so every ALTER below commits or rolls back
        ' together with the caller's other work. SqlClient requires that transaction to belong to
        ' myConnection; otherwise each execute throws and the Catch swallows it.
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 removes the time limit. Adding a NOT NULL column to a large table, or
        ' waiting for locks held by other sessions, can take long, and a timeout would otherwise
        ' abort the step silently.
        myCommand.CommandTimeout = 0

        ' ###############################################################
        ' ###############################################################
        ' OSTALO

        Try
            ' The IF NOT EXISTS guard turns the ALTER into a no-op when the column is already
            ' there, and the check matches on TABLE_NAME alone with no schema name. Adding a NOT
            ' NULL column with a DEFAULT fills every existing row with that default. Old H_Glava
            ' rows therefore get Tecaj 1, stored as 1.000000 because numeric(18,6) keeps six
            ' decimals and up to twelve digits before the point.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'Tecaj')  " & _
                            "ALTER TABLE H_Glava ADD Tecaj numeric(18,6) NOT NULL DEFAULT (1)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'DrugaValuta')  " & _
                            "ALTER TABLE H_Glava ADD DrugaValuta nvarchar(25) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'NazivStola')  " & _
                            "ALTER TABLE H_Glava ADD NazivStola nvarchar(40) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            ' USusPDV defaults to 1 here, while Racuni_USUSPDV gives RacuniG and MPRGlava the same
            ' column with default 0. Existing rows in those tables therefore start with opposite
            ' values.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'USusPDV')  " & _
                            "ALTER TABLE H_Glava ADD USusPDV bit NOT NULL DEFAULT (1)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            ' From here the columns go to H_Stavke. Because they share the Try with the H_Glava
            ' steps above, they only run if all four H_Glava statements succeeded.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'VrstaCijene')  " & _
                            "ALTER TABLE H_Stavke ADD VrstaCijene int NOT NULL DEFAULT (1)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'ID_HH')  " & _
                            "ALTER TABLE H_Stavke ADD ID_HH int NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'NazivAkcije')  " & _
                            "ALTER TABLE H_Stavke ADD NazivAkcije nvarchar(200) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            ' Opis1 through Opis5 are five identical nvarchar(255) columns with an empty-string
            ' default. OtvoreniOpisArtikla adds the same five columns to Narudzbe, RacuniS and
            ' MPRStavke, so changing their size in one place leaves the four tables unlike each
            ' other.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Opis1')  " & _
                            "ALTER TABLE H_Stavke ADD Opis1 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Opis2')  " & _
                            "ALTER TABLE H_Stavke ADD Opis2 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Opis3')  " & _
                            "ALTER TABLE H_Stavke ADD Opis3 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Opis4')  " & _
                            "ALTER TABLE H_Stavke ADD Opis4 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'Opis5')  " & _
                            "ALTER TABLE H_Stavke ADD Opis5 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds one nvarchar(1000) text column to MT. Every existing row gets an empty string, so
    ''' readers of MT never see NULL in it.
    ''' </summary>
    Sub PrijavaMTOpisRadnoVrijeme(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        ' ###############################################################
        ' ###############################################################
        ' OSTALO

        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'OpisRadnoVrijeme')  " & _
                           "ALTER TABLE MT ADD OpisRadnoVrijeme nvarchar(1000) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the column steps, this Sub creates Rezervacije with no existence test. On a database
    ''' that already has the table, CREATE TABLE fails, the Catch discards the error, and the
    ''' existing table and its data stay untouched. Columns added to this CREATE later would
    ''' therefore never reach databases that already have Rezervacije.
    ''' </summary>
    Sub RezervacijeFrizeri(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        ' ###############################################################
        ' ###############################################################
        ' OSTALO

        Try
            ' ID is IDENTITY(1,1), so the server numbers rows 1, 2, 3 and so on, and inserts
            ' normally leave it out. Datum's DEFAULT (0) converts to the datetime 1900-01-01
            ' 00:00, which is used when an insert gives no date. Stranka defaults to 0 and
            ' Zavrseno to 0, meaning false.
            SQLCount = " CREATE TABLE [dbo].[Rezervacije]( " & _
                       "      [ID] [int] IDENTITY(1,1) NOT NULL, " & _
                       "      [Datum] [datetime] NOT NULL DEFAULT (0), " & _
                       "      [Naziv] [nvarchar](50) NOT NULL DEFAULT (''), " & _
                       "      [Napomena] [nvarchar](255) NOT NULL DEFAULT (''), " & _
                       "      [Stranka] [int] NOT NULL DEFAULT (0), " & _
                       "      [Zavrseno] [bit] NOT NULL DEFAULT (0), " & _
                       "CONSTRAINT [PK_Rezervacije] PRIMARY KEY CLUSTERED " & _
                       "( " & _
                       "      [ID] ASC " & _
                       ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                       ") ON [PRIMARY]"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds two columns to InventuraSankS, a table that InventuraSanka creates. If this runs before
    ''' that table exists, the first ALTER fails, the Catch hides the error, and KnjigRazlika is
    ''' skipped as well. The guards let a later call add both columns once the table is there.
    ''' </summary>
    Sub StanjeSankovaKnjigStanje(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' numeric(18,3) keeps three decimals and up to fifteen digits before the point, the
            ' same precision as the Stanje, Popis and Razlika quantities in InventuraSankS.
            ' Existing rows start at 0.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraSankS' AND COLUMN_NAME = 'KnjigStanje')  " & _
                            "ALTER TABLE InventuraSankS ADD KnjigStanje numeric(18,3) NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraSankS' AND COLUMN_NAME = 'KnjigRazlika')  " & _
                           "ALTER TABLE InventuraSankS ADD KnjigRazlika numeric(18,3) NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds an amount column to both RacuniS and MPRStavke in one Try, so a missing RacuniS also
    ''' stops MPRStavke from getting its column.
    ''' </summary>
    Sub Racuni_UkIznos(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            ' numeric(18,2) stores two decimal places, so a value of 1234.5 is kept as 1234.50.
            ' Existing rows get 0.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'UkIznos')  " & _
                            "ALTER TABLE RacuniS ADD UkIznos numeric(18,2) NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'UKIznos')  " & _
                           "ALTER TABLE MPRStavke ADD UkIznos numeric(18,2) NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Follows the same two-step pattern for RacuniG and MPRGlava. Both tables get a bit column
    ''' that defaults to 0 (false), the opposite of H_Glava's default in Hotel_1.
    ''' </summary>
    Sub Racuni_USUSPDV(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'USusPDV')  " & _
                            "ALTER TABLE RacuniG ADD USusPDV bit NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'USusPDV')  " & _
                           "ALTER TABLE MPRGlava ADD USusPDV bit NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Splits its work into two Try blocks, so a failure while adding SlanjeUPU does not stop
    ''' DatumLast and UserLast from being added.
    ''' </summary>
    Sub VrstePlacanja_SlanjeUPU(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'SlanjeUPU')  " & _
                            "ALTER TABLE VrstePlacanja ADD SlanjeUPU bit NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' This second block is independent of the first, but within it the order still matters: if
        ' DatumLast fails, UserLast is not attempted until the next run.
        Try
            ' DEFAULT (0) on a datetime column converts to 1900-01-01 00:00. Rows that existed
            ' before this step therefore carry that date in DatumLast rather than NULL.
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'DatumLast')  " & _
                           "ALTER TABLE VrstePlacanja ADD DatumLast datetime NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'UserLast')  " & _
                           "ALTER TABLE VrstePlacanja ADD UserLast nvarchar(200) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds a date column and a user-name column to MT in one Try, and existing rows get 1900-01-01
    ''' and an empty string. PrijavaMTOpisRadnoVrijeme and MT_OstaliTipovi also extend MT, each with
    ''' its own guard, so these three Subs can run in any order.
    ''' </summary>
    Sub ZatvaranjePoslovnogProstora(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'DatumZatvaranjaPP')  " & _
                            "ALTER TABLE MT ADD DatumZatvaranjaPP datetime NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'UserZatvaranjaPP')  " & _
                           "ALTER TABLE MT ADD UserZatvaranjaPP nvarchar(200) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates the header table InventuraSankG and the item table InventuraSankS, each followed by
    ''' named default constraints. Those defaults are added only right after a CREATE that
    ''' succeeded. A rerun therefore never tries to add a DF_ constraint name that already exists,
    ''' because the failing CREATE jumps straight to Catch.
    ''' </summary>
    Sub InventuraSanka(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' If InventuraSankG already exists, this CREATE fails and the jump to Catch skips its
            ' defaults below. InventuraSankS is created in its own Try, so a database that has
            ' InventuraSankG but lacks InventuraSankS still gets InventuraSankS from this step.
            SQLCount = " CREATE TABLE [dbo].[InventuraSankG](" & _
                       " 	[ID] [bigint] NOT NULL," & _
                       " 	[MT] [int] NOT NULL," & _
                       " 	[Sank] [int] NOT NULL," & _
                       " 	[Broj] [int] NOT NULL," & _
                       " 	[Godina] [int] NOT NULL," & _
                       " 	[DatumZaklj] [datetime] NOT NULL," & _
                       " 	[UserZaklj] [nvarchar](255) NOT NULL," & _
                       " 	[Napomena] [nvarchar](255) NOT NULL," & _
                       " CONSTRAINT [PK_InventuraSankG] PRIMARY KEY CLUSTERED " & _
                       " (" & _
                       " 	[ID] ASC," & _
                       " 	[MT] ASC," & _
                       " 	[Sank] ASC," & _
                       " 	[Broj] ASC," & _
                       " 	[Godina] ASC" & _
                       " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                       " ) ON [PRIMARY]"
            ' The primary key spans ID, MT, Sank, Broj and Godina together, so the same ID may
            ' repeat with a different MT, Sank, Broj or Godina. ID is a plain bigint with no
            ' IDENTITY, so the code that inserts rows must supply it.
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            ' The three defaults run as one batch separated by semicolons. They cover only
            ' DatumZaklj, UserZaklj and Napomena, so inserts must still give ID, MT, Sank, Broj
            ' and Godina. The default 0 for DatumZaklj becomes 1900-01-01.
            SQLCount = "ALTER TABLE [dbo].[InventuraSankG] ADD  CONSTRAINT [DF_InventuraSankG_DatumZaklj]  DEFAULT ((0)) FOR [DatumZaklj];" & _
                            " ALTER TABLE [dbo].[InventuraSankG] ADD  CONSTRAINT [DF_InventuraSankG_UserZaklj]  DEFAULT ('') FOR [UserZaklj];" & _
                            " ALTER TABLE [dbo].[InventuraSankG] ADD  CONSTRAINT [DF_InventuraSankG_Napomena]  DEFAULT ('') FOR [Napomena]"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' The key is ID, BrStavke and IDArtikla, so one ID groups many item rows and the same
            ' article can appear under different BrStavke values. No foreign key to InventuraSankG
            ' is declared here, so the link between the two tables rests on the code that inserts
            ' the rows.
            SQLCount = " CREATE TABLE [dbo].[InventuraSankS](" & _
                      " 	[ID] [bigint] NOT NULL," & _
                      " 	[BrStavke] [int] NOT NULL," & _
                      " 	[IDArtikla] [bigint] NOT NULL," & _
                      " 	[Kolicina] [numeric](18, 3) NOT NULL," & _
                      " 	[Ulaz] [numeric](18, 3) NOT NULL," & _
                      " 	[Izlaz] [numeric](18, 3) NOT NULL," & _
                      " 	[Prodano] [numeric](18, 3) NOT NULL," & _
                      " 	[Stanje] [numeric](18, 3) NOT NULL," & _
                      " 	[Popis] [numeric](18, 3) NOT NULL," & _
                      " 	[Razlika] [numeric](18, 3) NOT NULL," & _
                      " CONSTRAINT [PK_InventuraSankS] PRIMARY KEY CLUSTERED" & _
                      " (" & _
                      " 	[ID] ASC," & _
                      " 	[BrStavke] ASC," & _
                      " 	[IDArtikla] ASC" & _
                      " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" & _
                      " ) ON [PRIMARY]"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            ' The seven ALTER statements form one batch without semicolons, which T-SQL accepts.
            ' Each gives one quantity column a default of 0, so an insert may supply only ID,
            ' BrStavke and IDArtikla. The KnjigStanje and KnjigRazlika columns added later by
            ' StanjeSankovaKnjigStanje carry their own inline defaults.
            SQLCount = " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Kolicina]  DEFAULT ((0)) FOR [Kolicina]" & _
                       " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Ulaz]  DEFAULT ((0)) FOR [Ulaz]" & _
                       " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Izlaz]  DEFAULT ((0)) FOR [Izlaz]" & _
                       " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Prodano]  DEFAULT ((0)) FOR [Prodano]" & _
                       " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Stanje]  DEFAULT ((0)) FOR [Stanje]" & _
                       " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Popis]  DEFAULT ((0)) FOR [Popis]" & _
                       " ALTER TABLE [dbo].[InventuraSankS] ADD  CONSTRAINT [DF_InventuraSankS_Razlika]  DEFAULT ((0)) FOR [Razlika]"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds one bit flag to MT, and every existing row starts at 0 (false).
    ''' </summary>
    Sub MT_OstaliTipovi(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)

        myCommand.CommandTimeout = 0
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'OstaliTipovi')  " & _
                           "ALTER TABLE MT ADD OstaliTipovi bit NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a flag to Artikli_Dodatno, then the five Opis columns to Narudzbe, RacuniS and
    ''' MPRStavke. Each table has its own Try, so a missing table only skips its own columns and the
    ''' remaining tables are still processed.
    ''' </summary>
    Sub OtvoreniOpisArtikla(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim SQLCount As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)

        myCommand.CommandTimeout = 0
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'OtvoreniOpis')  " & _
                          "ALTER TABLE Artikli_Dodatno ADD OtvoreniOpis bit NOT NULL DEFAULT (0)"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' This block runs even if the Artikli_Dodatno step failed, because that step ended in its
        ' own Catch.
        Try
            ' Narudžbe, računi i stavke odnosno na sve tablice vezane za otvoreni opis što 5 opisnih polja
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Opis1')  " & _
                            "ALTER TABLE Narudzbe ADD Opis1 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Opis2')  " & _
                            "ALTER TABLE Narudzbe ADD Opis2 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Opis3')  " & _
                            "ALTER TABLE Narudzbe ADD Opis3 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Opis4')  " & _
                            "ALTER TABLE Narudzbe ADD Opis4 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'Opis5')  " & _
                            "ALTER TABLE Narudzbe ADD Opis5 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' Within a table the columns are added in order from Opis1 to Opis5. If Opis3 fails, Opis4
        ' and Opis5 are skipped; on the next run the guards pass over Opis1 and Opis2 and retry
        ' the rest.
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Opis1')  " & _
                      "ALTER TABLE RacuniS ADD Opis1 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Opis2')  " & _
                            "ALTER TABLE RacuniS ADD Opis2 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Opis3')  " & _
                            "ALTER TABLE RacuniS ADD Opis3 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Opis4')  " & _
                            "ALTER TABLE RacuniS ADD Opis4 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Opis5')  " & _
                            "ALTER TABLE RacuniS ADD Opis5 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' MPRStavke is handled last and on its own, so its five columns are added even when the
        ' Narudzbe or RacuniS blocks stopped early.
        Try
            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Opis1')  " & _
                        "ALTER TABLE MPRStavke ADD Opis1 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Opis2')  " & _
                            "ALTER TABLE MPRStavke ADD Opis2 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Opis3')  " & _
                            "ALTER TABLE MPRStavke ADD Opis3 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Opis4')  " & _
                            "ALTER TABLE MPRStavke ADD Opis4 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()

            SQLCount = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRStavke' AND COLUMN_NAME = 'Opis5')  " & _
                            "ALTER TABLE MPRStavke ADD Opis5 nvarchar(255) NOT NULL DEFAULT ('')"
            myCommand.CommandText = SQLCount
            myCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

End Module
