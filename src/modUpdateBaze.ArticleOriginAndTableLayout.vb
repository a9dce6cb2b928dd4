' Applies schema upgrades to a SQL Server database. Each public Sub builds one SqlCommand on the
' given connection and the module's mTransaction, then reuses it for a series of batches run with
' no time limit. Most steps check INFORMATION_SCHEMA before adding a table or column, so running
' them again changes nothing; the unguarded CREATE TABLE steps throw when the table already
' exists. Every Sub catches and discards exceptions, so a failing step ends the rest of its Try
' block and the caller sees a normal return. The article routine also moves free-text values into
' new lookup tables and then drops the old text columns.
Imports System.Data.SqlClient

Partial Module modUpdateBaze
    ''' <summary>
    ''' Turns four free-text columns of Artikli_Dodatno into ID links to new lookup tables. It runs
    ''' in three phases that must keep this order: create the lookup tables and the ID columns, fill
    ''' both, and only then drop the text columns, which the fill step still reads. Any exception
    ''' stops the remaining phases, and the database keeps whatever the earlier statements already
    ''' did within mTransaction.
    ''' </summary>
    Public Sub ArtikliTrgovina_proizvodjacitd(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sqlCommand_Update As String = ""
        Dim cmndUpdate As SqlCommand
        ' One command object carries every statement below. CommandText and Parameters are reset
        ' before each use so that nothing from the previous step leaks into the next.
        cmndUpdate = New SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 lets a statement run without limit, which the row-by-row copy loops
        ' further down may need on large article tables.
        cmndUpdate.CommandTimeout = 0
        Try

            ' This CREATE has no existence check. If Proizvodjac already exists it throws, and the
            ' Catch skips the entire migration, so the data copy only happens on a database that
            ' does not yet have this table.
            sqlCommand_Update = " CREATE TABLE [dbo].[Proizvodjac](" & _
            " [ID] [bigint] IDENTITY(1,1) NOT NULL," & _
            " [Naziv] [nvarchar](100) NOT NULL," & _
            " CONSTRAINT [PK_Proizvodjac] PRIMARY KEY CLUSTERED  " & _
            "( " & _
            "[ID] ASC " & _
            ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
            ") ON [PRIMARY]"

            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            ' The empty-string default applies to inserts that omit Naziv; the copy loops below
            ' always supply it explicitly.
            sqlCommand_Update = "ALTER TABLE [dbo].[Proizvodjac] ADD  CONSTRAINT [DF_Proizvodjac_Naziv]  DEFAULT ('') FOR [Naziv]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


            ' Same layout as Proizvodjac. A failure here leaves Proizvodjac created but stops
            ' every later step.
            sqlCommand_Update = " CREATE TABLE [dbo].[ZemljaPodrijetla](" & _
            " [ID] [bigint] IDENTITY(1,1) NOT NULL," & _
            " [Naziv] [nvarchar](100) NOT NULL," & _
            " CONSTRAINT [PK_ZemljaPodrijetla] PRIMARY KEY CLUSTERED " & _
            "( " & _
            "[ID] ASC " & _
            ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
            ") ON [PRIMARY]"

            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "ALTER TABLE [dbo].[ZemljaPodrijetla] ADD  CONSTRAINT [DF_ZemljaPodrijetla_Naziv]  DEFAULT ('') FOR [Naziv]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


            ' Same layout again, for the Uvoznik lookup.
            sqlCommand_Update = " CREATE TABLE [dbo].[Uvoznik](" & _
            " [ID] [bigint] IDENTITY(1,1) NOT NULL," & _
            " [Naziv] [nvarchar](100) NOT NULL," & _
            " CONSTRAINT [PK_Uvoznik] PRIMARY KEY CLUSTERED " & _
            "( " & _
            "[ID] ASC " & _
            ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
            ") ON [PRIMARY]"

            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "ALTER TABLE [dbo].[Uvoznik] ADD  CONSTRAINT [DF_Uvoznik_Naziv]  DEFAULT ('') FOR [Naziv]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


            ' Sastav allows 255 characters for Naziv instead of 100, because it receives the
            ' Napomena text below.
            sqlCommand_Update = " CREATE TABLE [dbo].[Sastav](" & _
            " [ID] [bigint] IDENTITY(1,1) NOT NULL," & _
            " [Naziv] [nvarchar](255) NOT NULL," & _
            " CONSTRAINT [PK_Sastav] PRIMARY KEY CLUSTERED " & _
            "( " & _
            "[ID] ASC " & _
            ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
            ") ON [PRIMARY]"

            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "ALTER TABLE [dbo].[Sastav] ADD  CONSTRAINT [DF_Sastav_Naziv]  DEFAULT ('') FOR [Naziv]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


            ' Adding a NOT NULL column with a DEFAULT fills existing rows with 0. Any article
            ' whose text finds no match in the lookup table keeps this 0 as its link value.
            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'ProizvodjacID') " & _
    " ALTER TABLE Artikli_dodatno ADD ProizvodjacID bigint NOT NULL DEFAULT 0"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'ZemljaPodrijetlaID') " & _
    " ALTER TABLE Artikli_dodatno ADD ZemljaPodrijetlaID bigint NOT NULL DEFAULT 0"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'UvoznikID') " & _
    " ALTER TABLE Artikli_dodatno ADD UvoznikID bigint NOT NULL DEFAULT 0"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'SastavID') " & _
    " ALTER TABLE Artikli_dodatno ADD SastavID bigint NOT NULL DEFAULT 0"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            Dim resTable As DataTable = Nothing
            Dim i As Integer
            ' GROUP BY yields one row per distinct text, so each value gets exactly one lookup
            ' row. For example, articles with 'A', 'A', 'B' produce two inserts; on a freshly
            ' created table the identity gives 'A' ID 1 and 'B' ID 2.
            resTable = SelectResult(" Select Proizvodjac from Artikli_Dodatno group by Proizvodjac order by Proizvodjac ", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " INSERT INTO Proizvodjac (Naziv) values (@Naziv)"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    ' CStr on a DBNull value throws, so a NULL Proizvodjac in any article aborts
                    ' the remaining migration through the Catch.
                    cmndUpdate.Parameters.AddWithValue("@Naziv", CStr(resTable.Rows(i)("Proizvodjac")))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' The new IDs are joined back to the articles on the exact text. In the example above,
            ' both 'A' articles get ID 1 and the 'B' article gets ID 2. Rows whose text matched
            ' nothing are not returned and keep 0.
            resTable = SelectResult(" Select Artikli_Dodatno.IDArtikla, Proizvodjac.ID from Artikli_Dodatno inner join Proizvodjac on Artikli_Dodatno.Proizvodjac = Proizvodjac.Naziv" & _
                      " group by Artikli_Dodatno.IDArtikla, Proizvodjac.ID order by Artikli_Dodatno.IDArtikla", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    ' Each update is keyed by IDArtikla alone, so every Artikli_Dodatno row with
                    ' that article ID receives the same lookup ID.
                    sqlCommand_Update = " UPDATE Artikli_Dodatno SET ProizvodjacID=@ID where Artikli_Dodatno.IDArtikla=@IDArtikla"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@ID", resTable.Rows(i)("ID"))
                    cmndUpdate.Parameters.AddWithValue("@IDArtikla", resTable.Rows(i)("IDArtikla"))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' The source column is ZemljaPorijekla, while the target table and ID column are
            ' spelled ZemljaPodrijetla. Both spellings must stay exactly as written here.
            resTable = SelectResult(" Select ZemljaPorijekla from Artikli_Dodatno group by ZemljaPorijekla order by ZemljaPorijekla ", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " INSERT INTO ZemljaPodrijetla (Naziv) values (@Naziv)"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@Naziv", CStr(resTable.Rows(i)("ZemljaPorijekla")))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' This follows the same join-back pattern, matching the ZemljaPorijekla text to
            ' ZemljaPodrijetla.Naziv.
            resTable = SelectResult(" Select Artikli_Dodatno.IDArtikla, ZemljaPodrijetla.ID from Artikli_Dodatno inner join ZemljaPodrijetla on Artikli_Dodatno.ZemljaPorijekla = ZemljaPodrijetla.Naziv" & _
                      " group by Artikli_Dodatno.IDArtikla, ZemljaPodrijetla.ID order by Artikli_Dodatno.IDArtikla", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " UPDATE Artikli_Dodatno SET ZemljaPodrijetlaID=@ID where Artikli_Dodatno.IDArtikla=@IDArtikla"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@ID", resTable.Rows(i)("ID"))
                    cmndUpdate.Parameters.AddWithValue("@IDArtikla", resTable.Rows(i)("IDArtikla"))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' This repeats the distinct-name copy for the Uvoznik column.
            resTable = SelectResult(" Select Uvoznik from Artikli_Dodatno group by Uvoznik order by Uvoznik ", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " INSERT INTO Uvoznik (Naziv) values (@Naziv)"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@Naziv", CStr(resTable.Rows(i)("Uvoznik")))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' The Uvoznik text is matched to the Uvoznik lookup to fill UvoznikID.
            resTable = SelectResult(" Select Artikli_Dodatno.IDArtikla, Uvoznik.ID from Artikli_Dodatno inner join Uvoznik on Artikli_Dodatno.Uvoznik = Uvoznik.Naziv" & _
                      " group by Artikli_Dodatno.IDArtikla, Uvoznik.ID order by Artikli_Dodatno.IDArtikla", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " UPDATE Artikli_Dodatno SET UvoznikID=@ID where Artikli_Dodatno.IDArtikla=@IDArtikla"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@ID", resTable.Rows(i)("ID"))
                    cmndUpdate.Parameters.AddWithValue("@IDArtikla", resTable.Rows(i)("IDArtikla"))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If


            ' The Sastav lookup is filled from the Napomena column, not from a column named
            ' Sastav.
            resTable = SelectResult(" Select Napomena from Artikli_Dodatno group by Napomena order by Napomena ", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " INSERT INTO Sastav (Naziv) values (@Naziv)"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@Naziv", CStr(resTable.Rows(i)("Napomena")))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' Articles are linked to Sastav by matching their Napomena text.
            resTable = SelectResult(" Select Artikli_Dodatno.IDArtikla, Sastav.ID from Artikli_Dodatno inner join Sastav on Artikli_Dodatno.Napomena = Sastav.Naziv" & _
                      " group by Artikli_Dodatno.IDArtikla, Sastav.ID order by Artikli_Dodatno.IDArtikla", False, Nothing)
            If resTable.Rows.Count > 0 Then
                For i = 0 To resTable.Rows.Count - 1
                    sqlCommand_Update = " UPDATE Artikli_Dodatno SET SastavID=@ID where Artikli_Dodatno.IDArtikla=@IDArtikla"
                    cmndUpdate.CommandText = sqlCommand_Update
                    cmndUpdate.Parameters.Clear()
                    cmndUpdate.Parameters.AddWithValue("@ID", resTable.Rows(i)("ID"))
                    cmndUpdate.Parameters.AddWithValue("@IDArtikla", resTable.Rows(i)("IDArtikla"))
                    cmndUpdate.ExecuteNonQuery()
                Next
            End If

            ' The update loops leave @ID and @IDArtikla on the command; clearing them makes the
            ' drop batches below run with no parameters.
            cmndUpdate.Parameters.Clear()

            ''Drop Default Constraints
            sqlCommand_Update = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Proizvodjac') " & _
            " declare @default_name varchar(256) " & _
            "(select @default_name = [name] from sys.default_constraints  where parent_object_id = object_id('Artikli_Dodatno') " & _
            " and col_name(parent_object_id, parent_column_id) = 'Proizvodjac') " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Proizvodjac') " & _
            " exec('alter table Artikli_Dodatno drop constraint ' + @default_name) " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Proizvodjac') " & _
            " ALTER TABLE Artikli_Dodatno DROP COLUMN Proizvodjac "
            ' Within this batch the name of the default constraint on Proizvodjac is read from
            ' sys.default_constraints and dropped through dynamic SQL before the column is
            ' dropped. SQL Server refuses to drop a column that a default constraint still depends
            ' on. Each step repeats the column-exists check, so the batch does nothing on a
            ' database where the column is already gone.
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'ZemljaPorijekla') " & _
            " declare @default_name varchar(256) " & _
            "(select @default_name = [name] from sys.default_constraints  where parent_object_id = object_id('Artikli_Dodatno') " & _
            " and col_name(parent_object_id, parent_column_id) = 'ZemljaPorijekla') " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'ZemljaPorijekla') " & _
            " exec('alter table Artikli_Dodatno drop constraint ' + @default_name) " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'ZemljaPorijekla') " & _
            " ALTER TABLE Artikli_Dodatno DROP COLUMN ZemljaPorijekla "
            ' The same drop sequence for ZemljaPorijekla. It must run only after
            ' ZemljaPodrijetlaID has been filled, because the join above reads this column.
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Uvoznik') " & _
            " declare @default_name varchar(256) " & _
            "(select @default_name = [name] from sys.default_constraints  where parent_object_id = object_id('Artikli_Dodatno') " & _
            " and col_name(parent_object_id, parent_column_id) = 'Uvoznik') " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Uvoznik') " & _
            " exec('alter table Artikli_Dodatno drop constraint ' + @default_name) " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Uvoznik') " & _
            " ALTER TABLE Artikli_Dodatno DROP COLUMN Uvoznik "
            ' This batch runs the same default-then-column drop for Uvoznik.
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena') " & _
            " declare @default_name varchar(256) " & _
            "(select @default_name = [name] from sys.default_constraints  where parent_object_id = object_id('Artikli_Dodatno') " & _
            " and col_name(parent_object_id, parent_column_id) = 'Napomena') " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena') " & _
            " exec('alter table Artikli_Dodatno drop constraint ' + @default_name) " & _
            " IF  EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena') " & _
            " ALTER TABLE Artikli_Dodatno DROP COLUMN Napomena "
            ' The Napomena column is dropped last, after its text has been copied into Sastav.
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Adds the VanjskiID text column to AdresarEvidencijski if it is missing. Any error is
    ''' discarded.
    ''' </summary>
    Public Sub AdresarEvidencijskiVanjskiID(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sqlCommand_Update As String = ""
        Dim cmndUpdate As SqlCommand
        cmndUpdate = New SqlCommand("", myConnection, mTransaction)
        cmndUpdate.CommandTimeout = 0
        Try


            ' Because of NOT NULL with DEFAULT '', existing rows receive an empty string rather
            ' than NULL. The existence check makes repeated calls harmless.
            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'VanjskiID') " & _
            " ALTER TABLE AdresarEvidencijski ADD VanjskiID nvarchar(50) NOT NULL DEFAULT ''"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates the StoloviNaziv table and its defaults. It has no existence check, so on a database
    ''' that already has the table, the CREATE throws and the default constraints are skipped.
    ''' </summary>
    Public Sub StoloviNaziv(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sqlCommand_Update As String = ""
        Dim cmndUpdate As SqlCommand
        cmndUpdate = New SqlCommand("", myConnection, mTransaction)
        cmndUpdate.CommandTimeout = 0
        Try
            ' The composite key allows one row per combination of MT, Kasa and Stol. A second row
            ' with the same three values is rejected.
            sqlCommand_Update = " CREATE TABLE [dbo].[StoloviNaziv]( " &
            " [MT] [bigint] NOT NULL, " &
            " [Kasa] [bigint] NOT NULL, " &
            " [Stol] [int] NOT NULL, " &
            " [Naziv] [nvarchar](50) NOT NULL, " &
            " [KupacID] [bigint] NOT NULL, " &
            " [OperID] [bigint] NOT NULL, " &
            " CONSTRAINT [PK_StoloviNaziv] PRIMARY KEY CLUSTERED  " &
            " ( " &
            " [MT] ASC, " &
            " [Kasa] ASC, " &
            " [Stol] ASC " &
            " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " &
            " ) ON [PRIMARY]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            ' All three constraints go in one batch separated by semicolons. If any of them fails,
            ' for example because a constraint name already exists, the exception ends the Sub.
            ' KupacID and OperID default to -1, not 0.
            sqlCommand_Update = " ALTER TABLE [dbo].[StoloviNaziv] ADD  CONSTRAINT [DF_StoloviNaziv_Naziv]  DEFAULT ('') FOR [Naziv]; " &
            " ALTER TABLE [dbo].[StoloviNaziv] ADD  CONSTRAINT [DF_StoloviNaziv_KupacID]  DEFAULT ((-1)) FOR [KupacID]; " &
            " ALTER TABLE [dbo].[StoloviNaziv] ADD  CONSTRAINT [DF_StoloviNaziv_OperID]  DEFAULT ((-1)) FOR [OperID]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates the three PlanStolova tables and extends PlanStolovaG. Each table creation has its
    ''' own Try, so one failure does not stop the others.
    ''' </summary>
    Public Sub PrikazStolova(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sqlCommand_Update As String = ""
        Dim cmndUpdate As SqlCommand
        cmndUpdate = New SqlCommand("", myConnection, mTransaction)
        cmndUpdate.CommandTimeout = 0

        Try
            ' Filtering INFORMATION_SCHEMA.COLUMNS by table name alone is true when the table has
            ' any column, so this acts as a table-exists check. TEXTIMAGE_ON is needed because
            ' Tlocrt is an image column.
            sqlCommand_Update = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaG') " &
        "CREATE TABLE [dbo].[PlanStolovaG](" &
        "[ID] [int] IDENTITY(1,1) NOT NULL," &
        "[Naziv] [nvarchar](100) NULL," &
        "[Tlocrt] [image] NULL," &
        "[DatumOrg] [nvarchar](50) NULL," &
        "[UserOrg] [nvarchar](50) NULL," &
        "CONSTRAINT [PK_PlanStolovaG] PRIMARY KEY CLUSTERED " &
        "([ID] Asc" &
        ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
        ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The key is the pair IDGlave and BrojStola, so each BrojStola can appear once per
            ' IDGlave value.
            sqlCommand_Update = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaS') " &
        "CREATE TABLE [dbo].[PlanStolovaS](" &
        "[IDGlave] [int] NOT NULL," &
        "[BrojStola] [int] NOT NULL," &
        "[idSlike] [int] NULL," &
        "[PosX] [int] NULL," &
        "[PosY] [int] NULL," &
        "[Height] [int] NULL," &
        "[Width] [int] NULL," &
        "CONSTRAINT [PK_PlanStolovaS] PRIMARY KEY CLUSTERED " &
        "([IDGlave] ASC,[BrojStola] Asc" &
        " " &
        ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY])" &
        " ON [PRIMARY]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' This table holds two image columns and has its own identity key; it uses the same
            ' table-exists guard.
            sqlCommand_Update = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaSlike') " &
        "CREATE TABLE [dbo].[PlanStolovaSlike]([ID] [int] IDENTITY(1,1) NOT NULL," &
        "[SlikaPrazan] [image] NULL," &
        "[SlikaPun] [image] NULL," &
        "CONSTRAINT [PK_PlanStolovaSlike] PRIMARY KEY CLUSTERED " &
        "([ID] Asc" &
        " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' The three column additions share one Try, so a failure on MT skips BrKase and
            ' PodBrKase. Existing PlanStolovaG rows receive 0 in each new column.
            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaG' AND COLUMN_NAME = 'MT') " &
    " ALTER TABLE PlanStolovaG ADD MT bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaG' AND COLUMN_NAME = 'BrKase') " &
    " ALTER TABLE PlanStolovaG ADD BrKase bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PlanStolovaG' AND COLUMN_NAME = 'PodBrKase') " &
    " ALTER TABLE PlanStolovaG ADD PodBrKase bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the HotelRezervacijaID and HotelRacunID link columns to the H_ tables, each only if it
    ''' is missing.
    ''' </summary>
    Public Sub Hotel_TuristSoft(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sqlCommand_Update As String = ""
        Dim cmndUpdate As SqlCommand
        cmndUpdate = New SqlCommand("", myConnection, mTransaction)
        cmndUpdate.CommandTimeout = 0
        Try

            ' H_Glava and H_Stavke both receive HotelRezervacijaID, and existing rows start at 0.
            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'HotelRezervacijaID') " &
            " ALTER TABLE H_Glava ADD HotelRezervacijaID bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Stavke' AND COLUMN_NAME = 'HotelRezervacijaID') " &
            " ALTER TABLE H_Stavke ADD HotelRezervacijaID bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            ' HotelRacunID goes on H_Glava and H_Placanja, again defaulting to 0. A failure here
            ' leaves the earlier columns added and skips the last one.
            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'HotelRacunID') " &
            " ALTER TABLE H_Glava ADD HotelRacunID bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Placanja' AND COLUMN_NAME = 'HotelRacunID') " &
            " ALTER TABLE H_Placanja ADD HotelRacunID bigint NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the RucnoKreiran flag to ZapisnikG if it is missing.
    ''' </summary>
    Public Sub ZapisnikRucnoKreiran(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim sqlCommand_Update As String = ""
        Dim cmndUpdate As SqlCommand
        cmndUpdate = New SqlCommand("", myConnection, mTransaction)
        cmndUpdate.CommandTimeout = 0
        Try

            ' As a NOT NULL bit with default 0, every existing ZapisnikG row reads as false after
            ' the column is added.
            sqlCommand_Update = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ZapisnikG' AND COLUMN_NAME = 'RucnoKreiran') " &
            " ALTER TABLE ZapisnikG ADD RucnoKreiran bit NOT NULL DEFAULT (0)"
            cmndUpdate.CommandText = sqlCommand_Update
            cmndUpdate.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
End Module
