' Brings an existing SQL Server database up to a newer schema one small step at a time: each
' private routine adds columns, tables, defaults, a function or seed rows, or drops or widens
' objects, by sending T-SQL through a SqlCommand on the connection it is given. Most steps first
' look in INFORMATION_SCHEMA or the sys catalog views, so running a routine again leaves objects
' that already exist alone. Most commands are created with the mTransaction field as their
' transaction, and catalog lookups go through the SelectResult helper; the routines do not call
' each other. Errors inside Try blocks are swallowed by empty Catch blocks, so a failed step
' leaves its change undone without stopping the caller.
Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds stol_old (default -1) and vip_time (default 1900-01-01) to Narudzbe and NarudzbeCook;
    ''' NOT NULL with a DEFAULT makes SQL Server fill every existing row with that value. Each table
    ''' has its own inner Try, so a failure on Narudzbe still lets NarudzbeCook be attempted.
    ''' </summary>
    Private Sub _narudzbe_stol_old(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' Zero means no timeout in ADO.NET; an ALTER TABLE on a large table can run long and would
        ' otherwise be cancelled after the default 30 seconds.
        myCommand.CommandTimeout = 0

        Try

            Try
                cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'stol_old') " & _
                    " ALTER TABLE narudzbe ADD stol_old INT NOT NULL DEFAULT -1 " & _
                    " ALTER TABLE narudzbe ADD vip_time datetime NOT NULL DEFAULT '1900-01-01'"
                myCommand.CommandText = cmdSQL
                myCommand.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'stol_old') " & _
                    " ALTER TABLE NarudzbeCook ADD stol_old INT NOT NULL DEFAULT -1 " & _
                    " ALTER TABLE NarudzbeCook ADD vip_time datetime NOT NULL DEFAULT '1900-01-01'"
                myCommand.CommandText = cmdSQL
                myCommand.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Drops every base table that the catalog query returns for the HOT_% pattern, one DROP per
    ''' table in name order. The list is read once before any drop, so dropping does not disturb the
    ''' loop; when nothing matches, the loop body never runs.
    ''' </summary>
    Private Sub _obrisi_HOT_tablice(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' Each DROP has its own Try, so a DROP that fails does not stop the later tables.
            Dim dt As DataTable = SelectResult("SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE' and TABLE_NAME like 'HOT_%' order by TABLE_NAME ", False, Nothing)
            For i As Integer = 0 To dt.Rows.Count - 1
                Try
                ' Closing brackets in the name are doubled so the bracketed identifier stays a
                ' single name; for example, a table named HOT_a]b is written as [HOT_a]]b].
                cmdSQL = "DROP TABLE [" & dt.Rows(i)("TABLE_NAME").ToString().Replace("]", "]]") & "]"
                myCommand.CommandText = cmdSQL
                myCommand.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Adds izn_racuna as numeric(18,2) to MPRGlava and RacuniG, each with its own existence check
    ''' and Try, and existing rows get 0. With two decimal places, a value such as 12.345 is stored
    ''' rounded to 12.35.
    ''' </summary>
    Private Sub _iznos_racuna_mprglava_i_racuniG(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'izn_racuna') " & _
                    " ALTER TABLE MPRGlava ADD izn_racuna numeric(18,2) NOT NULL DEFAULT 0 "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'izn_racuna') " & _
                    " ALTER TABLE RacuniG ADD izn_racuna numeric(18,2) NOT NULL DEFAULT 0 "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the amount columns, adding an int broj_osoba that defaults to 0
    ''' to both tables. Each table is checked and altered on its own, so an error on one does not
    ''' block the other.
    ''' </summary>
    Private Sub _broj_osoba_u_racunima(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'broj_osoba') " & _
                    " ALTER TABLE MPRGlava ADD broj_osoba int NOT NULL DEFAULT 0 "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'broj_osoba') " & _
                    " ALTER TABLE RacuniG ADD broj_osoba int NOT NULL DEFAULT 0 "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the int column Statistika to MPRGlava only, and existing rows get 0.
    ''' </summary>
    Private Sub _MPRGlava_Nadogradnja_za_statistiku(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            cmdSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Statistika') " & _
                    " ALTER TABLE MPRGlava ADD Statistika int NOT NULL DEFAULT 0 "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds upozori_na_promjenu_nc to Config with default 0. Because of the IF NOT EXISTS guard, a
    ''' second call does nothing instead of raising a duplicate-column error.
    ''' </summary>
    Private Sub _upozori_na_promjenu_nc(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            cmdSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'Config' AND COLUMN_NAME = 'upozori_na_promjenu_nc' )  ALTER TABLE [Config] add upozori_na_promjenu_nc int not null DEFAULT 0"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds dozvoljena_pansionska_prehrana to Artikli_dodatno as a NOT NULL int, and existing rows
    ''' get 0.
    ''' </summary>
    Private Sub _pansionska_prehrana_na_artiklu(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            cmdSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'Artikli_dodatno' AND COLUMN_NAME = 'dozvoljena_pansionska_prehrana' )  ALTER TABLE [Artikli_dodatno] add dozvoljena_pansionska_prehrana int not null DEFAULT 0"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turns OmanFax in Narudzbe and NarudzbeCook into NVARCHAR(MAX) with a named default of ''.
    ''' SQL Server refuses ALTER COLUMN while a default constraint is bound to the column, so any
    ''' default found on OmanFax is dropped first, whatever its name, then the column is altered and
    ''' a named default is added back. On a repeat run, the lookup finds the constraint this routine
    ''' added, drops it and adds it again.
    ''' </summary>
    Private Sub _omanfax_u_nvarchar(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection)
        myCommand.CommandTimeout = 0

        ' The join goes through default_object_id, and a column can carry at most one default, so
        ' this returns zero or one row. An empty result means OmanFax has no default and nothing
        ' is dropped.
        Dim dt As DataTable = SelectResult("SELECT default_constraints.name FROM sys.all_columns INNER Join sys.tables ON all_columns.object_id = tables.object_id INNER Join sys.schemas  ON tables.schema_id = schemas.schema_id INNER Join sys.default_constraints ON all_columns.default_object_id = default_constraints.object_id WHERE schemas.name = 'dbo' AND tables.name = 'Narudzbe' AND all_columns.name = 'OmanFax'", False, Nothing)
        For i = 0 To dt.Rows.Count - 1
            Try
                cmdSQL = "alter table Narudzbe drop constraint [" & dt.Rows(i)("name").ToString().Replace("]", "]]") & "]"
                myCommand.CommandText = cmdSQL
                myCommand.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        Next

        Try
            ' ALTER COLUMN keeps the existing values and converts them to NVARCHAR(MAX). The new
            ' default '' then applies to rows inserted without an OmanFax value.
            cmdSQL = "BEGIN ALTER TABLE Narudzbe ALTER COLUMN OmanFax NVARCHAR(MAX); ALTER TABLE dbo.narudzbe ADD CONSTRAINT DF_Narudzbe_omanfax DEFAULT '' FOR OmanFax END"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' Repeats the drop, alter and re-add sequence for NarudzbeCook, using its own constraint
        ' name DF_Narudzbecook_omanfax.
        Dim dt2 As DataTable = SelectResult("SELECT default_constraints.name FROM sys.all_columns INNER Join sys.tables ON all_columns.object_id = tables.object_id INNER Join sys.schemas  ON tables.schema_id = schemas.schema_id INNER Join sys.default_constraints ON all_columns.default_object_id = default_constraints.object_id WHERE schemas.name = 'dbo' AND tables.name = 'NarudzbeCook' AND all_columns.name = 'OmanFax'", False, Nothing)
        For i = 0 To dt2.Rows.Count - 1
            Try
                cmdSQL = "alter table NarudzbeCook drop constraint [" & dt2.Rows(0)("name").ToString().Replace("]", "]]") & "]"
                myCommand.CommandText = cmdSQL
                myCommand.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        Next

        Try
            cmdSQL = "BEGIN ALTER TABLE NarudzbeCook ALTER COLUMN OmanFax NVARCHAR(MAX); ALTER TABLE dbo.narudzbecook ADD CONSTRAINT DF_Narudzbecook_omanfax DEFAULT '' FOR OmanFax END"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates grupe_konta, adds thorfin_grupa to Artikli_dodatno with default -1, and seeds two
    ''' rows, all sent as one batch. IDENTITY_INSERT is switched on only around the two inserts so
    ''' that ids 1 and 2 can be given explicitly, and the update statements further down depend on
    ''' exactly those ids.
    ''' </summary>
    Private Sub _grupe_konta_thorfin(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            ' Row 1 has vrsta 0 and fills konto_mp and konto_vp. Row 2 has vrsta 1 and fills
            ' konto_trosak and konto_zaliha. In each row the other pair of columns is left NULL.
            cmdSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'grupe_konta') " & _
                    "BEGIN TRANSACTION [gk] " & _
                    "CREATE TABLE [dbo].[grupe_konta]( " & vbLf & _
                    "[id] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
                    "[vrsta] [int] NOT NULL, " & vbLf & _
                    "[naziv] [nvarchar](100) NULL, " & vbLf & _
                    "[konto_mp] [nvarchar](10) NULL, " & vbLf & _
                    "[konto_vp] [nvarchar](10) NULL, " & vbLf & _
                    "[konto_trosak] [nvarchar](10) NULL, " & vbLf & _
                    "[konto_zaliha] [nvarchar](10) NULL, " & vbLf & _
                    "CONSTRAINT [PK_grupe_konta] PRIMARY KEY CLUSTERED " & vbLf & _
                    "( " & vbLf & _
                    "[id] ASC " & vbLf & _
                    ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                    ") ON [PRIMARY] " & _
                    "Alter TABLE Artikli_dodatno add thorfin_grupa int not null DEFAULT -1 " & _
                    "SET IDENTITY_INSERT Grupe_konta ON " & _
                    "Insert into grupe_konta (id, naziv, vrsta, konto_mp, konto_vp) values (1,'STANDARDNI KONTO',0,'7511','7511') " & _
                    "Insert into grupe_konta (id, naziv, vrsta, konto_trosak, konto_zaliha) values (2,'STANDARDNI KONTO',1,'4000','3100') " & _
                    "SET IDENTITY_INSERT Grupe_konta OFF " & _
                    "COMMIT TRANSACTION [gk]"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

            ' Seeding runs only while no row in artikli_dodatno has a thorfin_grupa other than -1,
            ' which is the state right after the column was added with its default. Once any row
            ' carries a group, both updates are skipped, so assignments made later are not
            ' overwritten.
            Dim dt As DataTable = SelectResult("select * from artikli_dodatno where thorfin_grupa <> -1", False, Nothing)
            If dt.Rows.Count = 0 Then
                Dim cmnd As New SqlClient.SqlCommand("", myConnection)
                ' Articles with vrsta 0 or 4 get group 1 and articles with vrsta 2 get group 2;
                ' any other vrsta keeps -1. For example, an article with vrsta 3 is still -1 after
                ' both updates.
                cmnd.CommandText = "update artikli_dodatno set thorfin_grupa=1 where idArtikla in (select id from artikli where vrsta in (0,4)) "
                cmnd.ExecuteNonQuery()
                cmnd.CommandText = "update artikli_dodatno set thorfin_grupa=2 where idArtikla in (select id from artikli where vrsta = 2) "
                cmnd.ExecuteNonQuery()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates racuni_nenaplaceni keyed on id_racuna, then in a separate Try gives gg_uid a
    ''' newsequentialid() default and gg_status a 0 default.
    ''' </summary>
    Private Sub _nenaplaceni_racuni(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            cmdSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'racuni_nenaplaceni') " & _
                    "CREATE TABLE [dbo].[racuni_nenaplaceni]( " & vbLf & _
                    "[id_racuna] [bigint] NOT NULL, " & vbLf & _
                    "[gg_uid] [uniqueidentifier] NOT NULL, " & vbLf & _
                    "[gg_status] [int] NOT NULL, " & vbLf & _
                    "CONSTRAINT [PK_racuni_nenaplaceni] PRIMARY KEY CLUSTERED " & vbLf & _
                    "( " & vbLf & _
                    "[id_racuna] ASC " & vbLf & _
                    ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                    ") ON [PRIMARY] "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' newsequentialid() can be used only in a DEFAULT on a uniqueidentifier column. These
            ' defaults are unnamed, so SQL Server generates their names. On a later call gg_uid
            ' already has a default, so the first ALTER fails, and because both statements share
            ' this Try the second is skipped too. The defaults from the first successful run
            ' remain.
            cmdSQL = "ALTER TABLE [dbo].[racuni_nenaplaceni] ADD  DEFAULT (newsequentialid()) FOR [gg_uid] "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

            cmdSQL = "ALTER TABLE [dbo].[racuni_nenaplaceni] ADD  DEFAULT ((0)) FOR [gg_status] "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the int column sifra_vidljiva_samo_operateru to operateri, and existing rows get 0.
    ''' </summary>
    Private Sub _sifra_vidljiva_samo_operateru(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            cmdSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'operateri' AND COLUMN_NAME = 'sifra_vidljiva_samo_operateru' )  ALTER TABLE [operateri] add sifra_vidljiva_samo_operateru int not null DEFAULT 0"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds thorfin_blagajna_poslano to table Z with default 0, guarded by an existence check so
    ''' repeat calls do nothing.
    ''' </summary>
    Private Sub _poslano_u_thorfin_blagajnu(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            cmdSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'Z' AND COLUMN_NAME = 'thorfin_blagajna_poslano' )  ALTER TABLE [Z] add thorfin_blagajna_poslano int not null DEFAULT 0"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates konzumacije_personal with the composite key (id_grupe, id_artikla), so an article
    ''' can appear at most once per group, and then konzumacije_personal_grupe, whose id_grupe is an
    ''' identity. On a repeat call the CREATEs are skipped by their IF guards, and each ADD
    ''' CONSTRAINT fails on its existing name and is swallowed.
    ''' </summary>
    Private Sub _konzumacija_personala(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            cmdSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'konzumacije_personal') " & _
                     "CREATE TABLE [dbo].[konzumacije_personal]( " & vbLf & _
                     "[id_grupe] [int] NOT NULL, " & vbLf & _
                     "[id_artikla] [bigint] NOT NULL, " & vbLf & _
                     "[dnevna_kolicina] [int] NOT NULL, " & vbLf & _
                     "[cijena] [decimal](18, 2) NOT NULL, " & vbLf & _
                     "[potroseno] [int] NOT NULL, " & vbLf & _
                     "CONSTRAINT [PK_konzumacija_personal] PRIMARY KEY CLUSTERED " & vbLf & _
                     "( " & vbLf & _
                     "[id_grupe] ASC, " & vbLf & _
                     "[id_artikla] ASC " & vbLf & _
                     ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                     ") ON [PRIMARY] "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' cijena and potroseno are already NOT NULL; these defaults let inserts omit them and
            ' store 0 instead.
            cmdSQL = "ALTER TABLE [dbo].[konzumacije_personal] ADD  CONSTRAINT [DF_konzumacije_personal_cijena]  DEFAULT ((0)) FOR [cijena]"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

            cmdSQL = "ALTER TABLE [dbo].[konzumacije_personal] ADD  CONSTRAINT [DF_konzumacije_personal_potroseno]  DEFAULT ((0)) FOR [potroseno]"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            ' In the groups table, kolicina and potroseno accept NULL, but only potroseno gets a
            ' default. An insert that omits both therefore stores NULL in kolicina and 0 in
            ' potroseno.
            cmdSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'konzumacije_personal_grupe') " & _
                    "CREATE TABLE [dbo].[konzumacije_personal_grupe]( " & vbLf & _
                    "[id_grupe] [int] IDENTITY(1,1) NOT NULL, " & vbLf & _
                    "[naziv_grupe] [nvarchar](100) NULL, " & vbLf & _
                    "[kolicina] [int] NULL, " & vbLf & _
                    "[potroseno] [int] NULL, " & vbLf & _
                    "CONSTRAINT [PK_konzumacije_personal_grupe] PRIMARY KEY CLUSTERED " & vbLf & _
                    "( " & vbLf & _
                    "[id_grupe] ASC " & vbLf & _
                    ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbLf & _
                    ") ON [PRIMARY] "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

            ' This ALTER shares its Try with the CREATE, so if the CREATE throws, the default is
            ' not attempted.
            cmdSQL = "ALTER TABLE [dbo].[konzumacije_personal_grupe] ADD  CONSTRAINT [DF_konzumacije_personal_grupe_potroseno]  DEFAULT ((0)) FOR [potroseno] "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates dbo.CSVToTable, a table-valued function that splits a comma-separated string into
    ''' int rows. There is no existence check: if the function already exists, CREATE FUNCTION
    ''' raises an error that the empty catch ignores, and the existing body is kept.
    ''' </summary>
    Private Sub _funkcija_csv2table(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0

        Try
            ' CREATE FUNCTION must be the first statement in its batch, so this text contains
            ' nothing else. The lines are joined with vbLf, which ends the -- comment inside the
            ' body. For example, '5,7,,9' becomes '5,7,9,' after a comma is appended and ',,' is
            ' collapsed. The loop then cuts the text before each comma and inserts 5, 7 and 9. A
            ' piece that is not numeric fails the int conversion on insert.
            cmdSQL = "CREATE FUNCTION [dbo].[CSVToTable] (@InStr VARCHAR(MAX)) " & vbLf & _
                    "RETURNS @TempTab TABLE " & vbLf & _
                    "(id int not null) " & vbLf & _
                    "AS " & vbLf & _
                    "BEGIN " & vbLf & _
                        ";-- Ensure input ends with comma " & vbLf & _
                        "SET @InStr = REPLACE(@InStr + ',', ',,', ',') " & vbLf & _
                        "DECLARE @SP INT " & vbLf & _
                        "DECLARE @VALUE VARCHAR(1000) " & vbLf & _
                        "WHILE PATINDEX('%,%', @INSTR ) <> 0 " & vbLf & _
                        "BEGIN " & vbLf & _
                        "SELECT  @SP = PATINDEX('%,%',@INSTR) " & vbLf & _
                        "SELECT  @VALUE = LEFT(@INSTR , @SP - 1) " & vbLf & _
                        "SELECT  @INSTR = STUFF(@INSTR, 1, @SP, '') " & vbLf & _
                        "INSERT INTO @TempTab(id) VALUES (@VALUE) " & vbLf & _
                        "END " & vbLf & _
                    "RETURN " & vbLf & _
                    "END "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds za_naplatu to Narudzbe as numeric(18,3) with default 0, keeping three decimal places
    ''' where the izn_racuna columns keep two.
    ''' </summary>
    Private Sub _narudzbe_fld_za_naplatu(Optional myConnection As SqlClient.SqlConnection = Nothing)
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Dim cmdSQL As String = ""

        Try
            cmdSQL = "if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'za_naplatu' )  ALTER TABLE [Narudzbe] add za_naplatu numeric(18,3) not null DEFAULT 0"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates Mpr_kopije if it is absent. The table has no primary key and every column is
    ''' nullable, so duplicate rows and rows with missing values are both accepted.
    ''' </summary>
    Private Sub MPR_Kopije(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection)
        myCommand.CommandTimeout = 0

        Try
            cmdSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Mpr_kopije') " & _
                     " CREATE TABLE [dbo].[Mpr_kopije]( " & _
                     vbTab & "[ID] [bigint]  NULL , " & _
                     vbTab & "[fiskalni_dan] [date] NULL, " & _
                     vbTab & "[datum] [DateTime] NULL, " & _
                     vbTab & "[operater] [Int] NULL)"

            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds Narudzbe_iz_servisa when it exists without an ID column, creates it if it is
    ''' missing, adds Popust where it is absent, and widens app_opcije.Opcija to nvarchar(100). All
    ''' steps share one Try, so a failure in any step skips the steps after it.
    ''' </summary>
    Private Sub Lunch_Nadogradnja(Optional myConnection As SqlClient.SqlConnection = Nothing)

        Dim cmdSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection)
        myCommand.CommandTimeout = 0

        Try

            ' The drop runs only when the table exists and has no ID column; a table that already
            ' has ID is kept with its rows. The drop must run before the CREATE below, whose IF
            ' NOT EXISTS would otherwise find the old table and skip the CREATE.
            cmdSQL = "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Narudzbe_iz_servisa') " & _
                     "AND NOT EXISTS (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'Narudzbe_iz_servisa' AND COLUMN_NAME = 'ID') " & _
                     "DROP TABLE Narudzbe_iz_servisa"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()


            cmdSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Narudzbe_iz_servisa') " & _
                        " CREATE TABLE [dbo].[Narudzbe_iz_servisa]( " & _
                        vbTab & "[ID] [bigint] NOT NULL IDENTITY(1,1) PRIMARY KEY, " & _
                        vbTab & "[BrojNarudzbe] [int] NOT NULL  DEFAULT ((0)), " & _
                        vbTab & "[IDPlacanja] [int] NOT NULL  DEFAULT ((0)), " & _
                        vbTab & "[Popust] [decimal](18, 5) NOT NULL DEFAULT ((0)), " & _
                        vbTab & "[Racun_ID] [bigint] NOT NULL DEFAULT ((0)), " & _
                        vbTab & "[Racun_IDOrg] [bigint] NOT NULL DEFAULT ((0)), " & _
                        vbTab & "[Kupac_ID] [bigint] NOT NULL DEFAULT ((0)))"

            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

            ' A table created by the statement above already has Popust. This check only affects
            ' an existing table with an ID column but no Popust, and it fills that table's current
            ' rows with 0.
            cmdSQL = "IF NOT EXISTS (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'Narudzbe_iz_servisa' AND COLUMN_NAME = 'Popust') " & _
                      "alter table Narudzbe_iz_servisa add Popust decimal(18, 5) NOT NULL DEFAULT ((0)) "
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

            ' Runs on every call with no existence check. If app_opcije is missing, or Opcija
            ' holds values longer than 100 characters, the statement fails and the catch hides the
            ' error.
            cmdSQL = "alter table app_opcije alter column Opcija nvarchar(100)"
            myCommand.CommandText = cmdSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub


End Module
