' Upgrades an existing SQL Server database in place through private procedures. Each one creates
' missing tables or adds missing columns, and three of them also fill lookup tables with default
' rows. Every procedure builds one SqlCommand on the passed connection and the module-level
' mTransaction, with no client time limit, and reuses it by replacing CommandText before each
' statement. Tables and columns are guarded by IF NOT EXISTS checks against INFORMATION_SCHEMA, so
' those steps can be repeated. Errors land in empty Catch blocks and never reach the caller, so
' the way statements are grouped into Try blocks decides which later steps still run after one
' fails.
Imports SmartPOS.modPCKasa
Imports System.Data.SqlClient
Partial Module modUpdateBaze




    ''' <summary>
    ''' Handles three tables in three sibling Try blocks, so a failure while setting up one table
    ''' does not stop the next from being attempted; the outer Try only catches what escapes them.
    ''' </summary>
    Private Sub PreglediVK(Optional ByVal myConnection As SqlConnection = Nothing)

        ' SQLCmd holds the text about to be given to scmd; it is reassigned before every execution
        ' in this procedure.
        Dim SQLCmd As String = ""
        ' The command is built once with the caller's connection and the shared mTransaction, so
        ' every statement below runs under that transaction; only CommandText changes between
        ' executions.
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        ' A CommandTimeout of 0 means the client waits without limit, so a long CREATE or ALTER on
        ' a big table is never cut off by a timeout.
        scmd.CommandTimeout = 0

        Try
            Try
                ' The probe must run before the CREATE TABLE below, because it records whether the
                ' table existed before this call, and that decides whether seed rows are inserted.
                Dim bVKvrijednosti As Boolean = False
                Dim dVKvrijednosti As DataTable
                Try
                    ' bVKvrijednosti becomes True only when SelectResult returns a table without
                    ' throwing; if it throws or returns Nothing the flag stays False and the ten
                    ' default rows are inserted further down. The probe is passed Nothing rather
                    ' than myConnection.
                    dVKvrijednosti = SelectResult("Select ID from VKvrijednosti", False, Nothing)
                    If Not IsNothing(dVKvrijednosti) Then
                        bVKvrijednosti = True
                    End If
                Catch ex As Exception

                End Try

                ' The existence check matches TABLE_NAME only, with no schema filter; when the
                ' table is already there the whole batch does nothing, so this step can be
                ' repeated.
                SQLCmd = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VKvrijednosti' ) " & _
                        " CREATE TABLE [dbo].[VKvrijednosti]( " & _
                        "	[id] [int] IDENTITY(1,1) NOT NULL, " & _
                        "	[vk_vrijednost_polja] [nvarchar](50) NOT NULL, " & _
                        "	[vk_opis_vrijednosti] [nvarchar](50) NOT NULL, " & _
                        " CONSTRAINT [PK_vk_vrijednosti] PRIMARY KEY CLUSTERED ( " & _
                        "	[id] ASC " & _
                        ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                        ") ON [PRIMARY]"
                ' The table must exist before the constraint batch that follows, which refers to
                ' it by name.
                scmd.CommandText = SQLCmd
                scmd.ExecuteNonQuery()

                ' These ALTER statements have no existence check. Once the constraints exist,
                ' running them again raises a SQL Server error, ExecuteNonQuery throws, and
                ' control jumps to the Catch below, so the seed inserts are not reached.
                SQLCmd = " ALTER TABLE [dbo].[VKvrijednosti] ADD  CONSTRAINT [DF_VKvrijednosti_vk_vrijednost_polja]  DEFAULT ('') FOR [vk_vrijednost_polja];" & _
                        " ALTER TABLE [dbo].[VKvrijednosti] ADD  CONSTRAINT [DF_VKvrijednosti_vk_opis_vrijednosti]  DEFAULT ('') FOR [vk_opis_vrijednosti]"
                scmd.CommandText = SQLCmd
                scmd.ExecuteNonQuery()

                ' Seeding depends only on the probe result. The id column is filled by
                ' IDENTITY(1,1), so on a newly created table NBVVR gets id 1 and DOBAVLJ gets id
                ' 10. A failing insert skips every insert after it.
                If Not bVKvrijednosti Then
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('NBVVR','Nabavna vrijednost')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('PRDVR','Prodajna vrijednost (MPC)')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('POROSN','Osnovica PDV-a')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('PORIZN','Iznos poreza')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('PPTOSN','Osnovica poreza na potrošnju')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('PPTIZN','Iznos poreza na potrošnju')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('PRETPOSN','Osnovica predporeza (ulazni račun)')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('PRETPIZN','Iznos predporeza (ulazni račun)')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('MARZA','Ukalkulirana marža')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrijednosti (vk_vrijednost_polja,vk_opis_vrijednosti) Values ('DOBAVLJ','Ukupni iznos ulaznog računa')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                End If

            Catch ex As Exception

            End Try

            Try
                ' Same probe, create, default and seed sequence as for VKvrijednosti, applied to
                ' VKvrstedok; bVKvrsredok is read only by the If further down.
                Dim bVKvrsredok As Boolean = False
                Dim dVKvrsredok As DataTable
                Try
                    dVKvrsredok = SelectResult("Select ID from VKvrstedok", False, Nothing)
                    If Not IsNothing(dVKvrsredok) Then
                        bVKvrsredok = True
                    End If
                Catch ex As Exception

                End Try

                ' All three text columns are NOT NULL; naziv_datoteke gets an empty-string default
                ' below, and the seed rows also pass '' for it explicitly.
                SQLCmd = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VKvrstedok' ) " & _
                        " CREATE TABLE [dbo].[VKvrstedok]( " & _
                        "	[id] [int] IDENTITY(1,1) NOT NULL, " & _
                        "	[vk_vrste_dok] [nvarchar](50) NOT NULL, " & _
                        "	[vk_opis_vd] [nvarchar](50) NOT NULL, " & _
                        "	[naziv_datoteke] [nvarchar](50) NOT NULL, " & _
                        " CONSTRAINT [PK_vk_vrstedok] PRIMARY KEY CLUSTERED  ( " & _
                        "	[id] ASC " & _
                        ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                        ") ON [PRIMARY]"
                scmd.CommandText = SQLCmd
                scmd.ExecuteNonQuery()

                ' Three default constraints in one batch. As with VKvrijednosti, a repeat call
                ' fails here once the constraints exist, and the inserts below are then skipped.
                SQLCmd = " ALTER TABLE [dbo].[VKvrstedok] ADD  CONSTRAINT [DF_VKvrstedok_vk_vrste_dok]  DEFAULT ('') FOR [vk_vrste_dok];" & _
                        " ALTER TABLE [dbo].[VKvrstedok] ADD  CONSTRAINT [DF_VKvrstedok_vk_opis_vd]  DEFAULT ('') FOR [vk_opis_vd];" & _
                        " ALTER TABLE [dbo].[VKvrstedok] ADD  CONSTRAINT [DF_VKvrstedok_naziv_datoteke]  DEFAULT ('') FOR [naziv_datoteke]"
                scmd.CommandText = SQLCmd
                scmd.ExecuteNonQuery()

                ' Fifteen document-type rows are added, each with an empty naziv_datoteke. Ids
                ' come from IDENTITY in insertion order, so on a newly created table MSI is 1 and
                ' KAL is 15.
                If Not bVKvrsredok Then
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('MSI','Međuskladišni izlaz','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('MSU','Međuskladišni ulaz','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('POV','Povrat dobavljaču','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('OTPIS','Zapisnik o otpisu','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('INV','Inventurne razlike','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('OTPRAC','Veleprodajni račun','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('PROMETR1V','Račun kupcu sa kase virmanski','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('PROMETR1','Račun kupcu sa kase osim virmanskih ','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('PROMET','Gotovinski promet kase','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('PROMETROBA','Razduženje robe u maloprodaji','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('VRSTEPLAC','Promet kase po vrstama plaćanja','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('ZPC','Zapisnik o promjeni cijene u MP','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('ZPOP','Zapisnik o danim popustima na kasi','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('PRM','Primka-kalkulacija','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                    SQLCmd = "INSERT INTO VKvrstedok (vk_vrste_dok,vk_opis_vd,naziv_datoteke) Values ('KAL','Kalkulacija','')"
                    scmd.CommandText = SQLCmd
                    scmd.ExecuteNonQuery()
                End If

            Catch ex As Exception

            End Try


            ' VanjskaKnjizenja is created but never seeded here, so no probe flag is needed for
            ' it.
            Try
                ' Only id_knjizenje, tip_vanjskog_knjizenja, vrsta_dok and konto are NOT NULL;
                ' every other column is nullable but still receives a default below.
                SQLCmd = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VanjskaKnjizenja' ) " & _
                        " CREATE TABLE [dbo].[VanjskaKnjizenja]( " & _
                        "      [id_knjizenje] [int] IDENTITY(1,1) NOT NULL, " & _
                        "      [tip_vanjskog_knjizenja] [nvarchar](50) NOT NULL, " & _
                        "      [vrsta_dok] [nvarchar](50) NOT NULL, " & _
                        "      [konto] [nvarchar](50) NOT NULL, " & _
                        "      [duguje] [nvarchar](50) NULL, " & _
                        "      [potrazuje] [nvarchar](50) NULL, " & _
                        "      [vrsta_temeljnice] [nvarchar](50) NULL, " & _
                        "      [sifra_knjige] [nvarchar](50) NULL, " & _
                        "      [opis_knjizenja] [nvarchar](50) NULL, " & _
                        "      [vrsta_poreza] [int] NULL, " & _
                        "      [stopa_poreza] [decimal](18, 2) NULL, " & _
                        "      [predznak] [nvarchar](50) NULL, " & _
                        "      [porez_id] [int] NULL, " & _
                        "      [vrsta_placanja] [int] NULL, " & _
                        "      [vrsta_obveznika] [int] NULL, " & _
                        "      [vrsta_robe] [nvarchar](10) NULL," & _
                        " CONSTRAINT [PK_vanjska_knjizenja] PRIMARY KEY CLUSTERED  ( " & _
                        "      [id_knjizenje] ASC " & _
                        ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                        ") ON [PRIMARY]"
                scmd.CommandText = SQLCmd
                scmd.ExecuteNonQuery()

                ' Fifteen defaults in one batch: text columns default to '', the int and decimal
                ' columns to 0, and predznak to '+'. A default applies only when an INSERT omits
                ' the column, so an explicit NULL is still stored in the nullable ones.
                SQLCmd = " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_vanjska_knjizenja_tip_vanjskog_knjizenja]  DEFAULT ('') FOR [tip_vanjskog_knjizenja];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_vanjska_knjizenja_vrsta_dok]  DEFAULT ('') FOR [vrsta_dok];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_vanjska_knjizenja_konto]  DEFAULT ('') FOR [konto];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_vanjska_knjizenja_duguje]  DEFAULT ('') FOR [duguje];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_vanjska_knjizenja_potrazuje]  DEFAULT ('') FOR [potrazuje];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_vanjska_knjizenja_vrsta_temeljnice]  DEFAULT ('') FOR [vrsta_temeljnice];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_sifra_knjige]  DEFAULT ('') FOR [sifra_knjige];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_opis_knjizenja]  DEFAULT ('') FOR [opis_knjizenja];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_vrsta_poreza]  DEFAULT ((0)) FOR [vrsta_poreza];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_stopa_poreza]  DEFAULT ((0)) FOR [stopa_poreza];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_predznak]  DEFAULT ('+') FOR [predznak];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_porez_id]  DEFAULT ((0)) FOR [porez_id];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_vrsta_placanja]  DEFAULT ((0)) FOR [vrsta_placanja];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_vrsta_obveznika]  DEFAULT ((0)) FOR [vrsta_obveznika];" & _
                        " ALTER TABLE [dbo].[VanjskaKnjizenja] ADD  CONSTRAINT [DF_VanjskaKnjizenja_vrsta_robe]  DEFAULT ('') FOR [vrsta_robe]"
                scmd.CommandText = SQLCmd
                scmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try



        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Adds one column to InventuraSankS when it is missing; any error is discarded.
    ''' </summary>
    Private Sub InventuraSankova_1(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQLCmd As String = ""
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        scmd.CommandTimeout = 0

        Try

            ' Because the new column is NOT NULL with DEFAULT 0, SQL Server fills every existing
            ' row with 0. numeric(18,3) keeps three decimals, so a stored 2.5 reads back as 2.500.
            ' The default constraint gets a system-generated name because none is given.
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'InventuraSankS' AND COLUMN_NAME = 'DonosNaInv') ALTER TABLE InventuraSankS ADD DonosNaInv numeric(18,3) NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works in two independent Try blocks. The first creates and seeds PDVOslobodjenja, and the
    ''' second adds PDVOslID to RacuniG and MPRGlava, so the columns are still attempted when the
    ''' table setup fails.
    ''' </summary>
    Private Sub PDVOslobodjenja(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQLCmd As String = ""
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        scmd.CommandTimeout = 0

        Try

            ' The flag is True only when SelectResult returns a table without throwing, and it
            ' alone decides whether the ten rows below are inserted.
            Dim bPDVOslobodjenja As Boolean = False
            Dim dPDVOslobodjenja As DataTable
            Try
                dPDVOslobodjenja = SelectResult("Select ID from PDVOslobodjenja", False, Nothing)
                If Not IsNothing(dPDVOslobodjenja) Then
                    bPDVOslobodjenja = True
                End If
            Catch ex As Exception

            End Try

            ' Naziv and Opis allow 255 characters, where the VK lookup tables allow 50; the ID
            ' column starts at 1 through IDENTITY(1,1).
            sSQLCmd = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PDVOslobodjenja' ) " & _
                       " CREATE TABLE [dbo].[PDVOslobodjenja]( " & _
                       "	[ID] [int] IDENTITY(1,1) NOT NULL, " & _
                       "	[Naziv] [nvarchar](255) NOT NULL, " & _
                       "	[Opis] [nvarchar](255) NOT NULL, " & _
                       " CONSTRAINT [PK_PDVOslobodjenja] PRIMARY KEY CLUSTERED  ( " & _
                       "	[ID] ASC " & _
                       ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                       ") ON [PRIMARY]"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            ' Unconditional like the other default constraints; on a repeat call the error here
            ' skips the inserts that follow.
            sSQLCmd = " ALTER TABLE [dbo].[PDVOslobodjenja] ADD  CONSTRAINT [DF_PDVOslobodjenja_Naziv]  DEFAULT ('') FOR [Naziv];" & _
                      " ALTER TABLE [dbo].[PDVOslobodjenja] ADD  CONSTRAINT [DF_PDVOslobodjenja_Opis]  DEFAULT ('') FOR [Opis]"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            ' Ten rows are seeded, each with the same text in Naziv and Opis. On a newly created
            ' table they get IDs 1 to 10 in this order, so the last row inserted has ID 10.
            If Not bPDVOslobodjenja Then

                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Isporuke u RH za koje PDV plaća primatelj','Isporuke u RH za koje PDV plaća primatelj')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Isporuke dobara obavljene u drugim DČ','Isporuke dobara obavljene u drugim DČ')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Isporuke dobara unutar EU','Isporuke dobara unutar EU')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Obavljene usluge unutar EU','Obavljene usluge unutar EU')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Obavljene usluge osobama bez sjedišta u RH','Obavljene usluge osobama bez sjedišta u RH')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Sastavljanje i postavljanje dobara u drugoj DČ','Sastavljanje i postavljanje dobara u drugoj DČ')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Isporuke novih prijevoznih sredstava u EU','Isporuke novih prijevoznih sredstava u EU')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Tuzemne isporuke','Tuzemne isporuke')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Izvozne isporuke','Izvozne isporuke')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()
                sSQLCmd = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values ('Ostala oslobođenja','Ostala oslobođenja')"
                scmd.CommandText = sSQLCmd
                scmd.ExecuteNonQuery()

            End If

        Catch ex As Exception

        End Try

        Try

            ' PDVOslID is NOT NULL with default 0, so existing RacuniG rows get 0. Since
            ' PDVOslobodjenja IDs start at 1, 0 never equals a seeded ID. If this statement
            ' throws, the MPRGlava column below is not attempted in this call.
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'PDVOslID') ALTER TABLE RacuniG ADD PDVOslID int NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            ' Adds the same column with the same default of 0 to MPRGlava, so both tables carry
            ' PDVOslID.
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'PDVOslID') ALTER TABLE MPRGlava ADD PDVOslID int NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Adds a Logo column to Config when it is missing; any error is discarded.
    ''' </summary>
    Private Sub LogoNaDokumentima(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQLCmd As String = ""
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        scmd.CommandTimeout = 0

        Try

            ' The column is NOT NULL, so existing Config rows receive the default. The integer 0
            ' in DEFAULT is implicitly converted to varbinary, so those rows hold the binary form
            ' of that integer, not an empty value.
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'Logo') ALTER TABLE Config ADD Logo varbinary(MAX) NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds seven columns across Adresar, AdresarEvidencijski, RacuniG, MPRGlava and PonudaG inside
    ''' one Try, so a failing statement skips all the ones after it. Each statement is guarded, so a
    ''' later call adds only what is still missing.
    ''' </summary>
    Private Sub SmartHotel(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQLCmd As String = ""
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        scmd.CommandTimeout = 0

        Try

            ' PTT2 is NOT NULL with an empty-string default, so every existing Adresar row gets ''
            ' and AdresarEvidencijski is treated the same way next.
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'PTT2') ALTER TABLE Adresar ADD PTT2 nvarchar(50) NOT NULL DEFAULT ''"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'AdresarEvidencijski' AND COLUMN_NAME = 'PTT2') ALTER TABLE AdresarEvidencijski ADD PTT2 nvarchar(50) NOT NULL DEFAULT ''"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            ' IDRezervacije is bigint and Predujam is bit, and existing rows get 0 for both.
            ' MPRGlava receives the same pair next, while PonudaG gets only IDRezervacije.
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'IDRezervacije') ALTER TABLE RacuniG ADD IDRezervacije bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'Predujam') ALTER TABLE RacuniG ADD Predujam bit NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'IDRezervacije') ALTER TABLE MPRGlava ADD IDRezervacije bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()
            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'Predujam') ALTER TABLE MPRGlava ADD Predujam bit NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PonudaG' AND COLUMN_NAME = 'IDRezervacije') ALTER TABLE PonudaG ADD IDRezervacije bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds a bigint FiskalPhoneID column, default 0, to Adresar, Operateri, VrstePlacanja and
    ''' Artikli in that order. All four share one Try, so the first failure leaves the remaining
    ''' tables unchanged until the next call.
    ''' </summary>
    Private Sub FiskalPhoneID(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQLCmd As String = ""
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        scmd.CommandTimeout = 0

        Try

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Adresar' AND COLUMN_NAME = 'FiskalPhoneID') ALTER TABLE Adresar ADD FiskalPhoneID bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'FiskalPhoneID') ALTER TABLE Operateri ADD FiskalPhoneID bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VrstePlacanja' AND COLUMN_NAME = 'FiskalPhoneID') ALTER TABLE VrstePlacanja ADD FiskalPhoneID bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

            sSQLCmd = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'FiskalPhoneID') ALTER TABLE Artikli ADD FiskalPhoneID bigint NOT NULL DEFAULT 0"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates FunkTipkeGrupe when it is missing; unlike the lookup tables it has no IDENTITY
    ''' column and no seed rows.
    ''' </summary>
    Private Sub FunkTipkeGrupe(Optional ByVal myConnection As SqlConnection = Nothing)

        Dim sSQLCmd As String = ""
        Dim scmd As New SqlCommand("", myConnection, mTransaction)
        scmd.CommandTimeout = 0

        Try

            ' The primary key spans MT, Kasa and FunkGrupaID, so each combination holds one Funk
            ' value. Inserting the key (1, 2, 3) twice fails on the second insert, while (1, 2, 4)
            ' is accepted.
            sSQLCmd = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'FunkTipkeGrupe' ) " & _
                      " CREATE TABLE [dbo].[FunkTipkeGrupe]( " & _
                      "	[MT] [int] NOT NULL, " & _
                      "	[Kasa] [int] NOT NULL, " & _
                      "	[FunkGrupaID] [int] NOT NULL, " & _
                      "	[Funk] [nvarchar](100) NOT NULL, " & _
                      " CONSTRAINT [PK_FunkTipkeGrupe] PRIMARY KEY CLUSTERED  ( " & _
                      "	[MT] ASC, " & _
                      "	[Kasa] ASC, " & _
                      "	[FunkGrupaID] ASC " & _
                      ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                      ") ON [PRIMARY]"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()
            ' Defaults on the key columns apply only when an INSERT omits them, so a row given
            ' none of MT, Kasa and FunkGrupaID gets the key (0, 0, 0), and a second such row is
            ' rejected. As elsewhere, a repeat call fails here once the constraints exist, and the
            ' Catch discards that error.
            sSQLCmd = " ALTER TABLE [dbo].[FunkTipkeGrupe] ADD  CONSTRAINT [DF_FunkTipkeGrupe_MT]  DEFAULT ((0)) FOR [MT];" & _
                      " ALTER TABLE [dbo].[FunkTipkeGrupe] ADD  CONSTRAINT [DF_FunkTipkeGrupe_Kasa]  DEFAULT ((0)) FOR [Kasa];" & _
                      " ALTER TABLE [dbo].[FunkTipkeGrupe] ADD  CONSTRAINT [DF_FunkTipkeGrupe_FunkGrupaID]  DEFAULT ((0)) FOR [FunkGrupaID];" & _
                      " ALTER TABLE [dbo].[FunkTipkeGrupe] ADD  CONSTRAINT [DF_FunkTipkeGrupe_Funk]  DEFAULT ('') FOR [Funk]"
            scmd.CommandText = sSQLCmd
            scmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub



End Module
