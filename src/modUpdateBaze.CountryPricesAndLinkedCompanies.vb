' Brings an existing SQL Server database up to the schema needed for per-country prices, exchange
' rates, taxes and articles, for linked companies, and for several feature flags. It does this by
' creating missing tables and adding missing columns. Each procedure builds one SqlCommand on the
' connection it receives, enlisted in the module's shared mTransaction field, and runs T-SQL whose
' IF NOT EXISTS checks against INFORMATION_SCHEMA let a repeated run skip objects already present.
' Each table created here with named defaults gets those defaults from a second, unguarded batch
' that runs after the CREATE. Every error lands in an empty Catch, so callers never see a failure;
' it only cuts short the rest of that Try block.
Partial Module modUpdateBaze

    ''' <summary>
    ''' Creates the table of per-country retail prices, keyed by ID, RB, article and country, then
    ''' attaches a zero default to each of its five columns.
    ''' </summary>
    Private Sub KalkulacijeS_Drzave(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        ' The command takes both the given connection and mTransaction. If myConnection is
        ' Nothing, the command is still built, but ExecuteNonQuery throws. The empty Catch below
        ' discards that exception, so the procedure does nothing.
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' Zero means ExecuteNonQuery waits with no time limit, so a slow ALTER on a large table is
        ' not cut off.
        Komanda.CommandTimeout = 0
        Try
            ' The existence check matches on table name alone, so a table of this name in any
            ' schema skips creation. MPC is part of the primary key. For example, (ID 1, RB 1,
            ' article 100, country 2) can hold both 9.99 and 10.50 as separate rows.
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'KalkulacijeS_Drzave' ) " & _
" CREATE TABLE [dbo].[KalkulacijeS_Drzave]( " & _
"	[ID] [bigint] NOT NULL, " & _
"	[RB] [int] NOT NULL, " & _
"	[IDArtikla] [bigint] NOT NULL, " & _
"	[IDDrzave] [int] NOT NULL, " & _
"	[MPC] [numeric](18, 2) NOT NULL, " & _
" CONSTRAINT [PK_KalkulacijeS_Drzave] PRIMARY KEY CLUSTERED " & _
" ( " & _
"	[ID] ASC, " & _
"	[RB] ASC, " & _
"	[IDArtikla] ASC, " & _
"	[IDDrzave] ASC, " & _
"	[MPC] ASC " & _
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
") ON [PRIMARY]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()

            ' This batch has no existence guard, so it runs on every call. Once the named
            ' constraints exist, re-adding them raises an error that the empty Catch swallows.
            ' Because this is the last statement in the Try, nothing else is skipped.
            strSQL = " ALTER TABLE [dbo].[KalkulacijeS_Drzave] ADD  CONSTRAINT [DF_KalkulacijeS_Drzave_ID]  DEFAULT ((0)) FOR [ID];" & _
" ALTER TABLE [dbo].[KalkulacijeS_Drzave] ADD  CONSTRAINT [DF_KalkulacijeS_Drzave_RB]  DEFAULT ((0)) FOR [RB];" & _
" ALTER TABLE [dbo].[KalkulacijeS_Drzave] ADD  CONSTRAINT [DF_KalkulacijeS_Drzave_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" & _
" ALTER TABLE [dbo].[KalkulacijeS_Drzave] ADD  CONSTRAINT [DF_KalkulacijeS_Drzave_IDDrzave]  DEFAULT ((0)) FOR [IDDrzave];" & _
" ALTER TABLE [dbo].[KalkulacijeS_Drzave] ADD  CONSTRAINT [DF_KalkulacijeS_Drzave_MPC]  DEFAULT ((0)) FOR [MPC]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates a table of exchange rates per ID and country. It is the only table here created
    ''' without any default constraints.
    ''' </summary>
    Private Sub KalkulacijeG_Tecaj(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0

        Try
            ' The key (ID, IDDRZAVE) allows one rate per pair. decimal(18,7) keeps seven
            ' fractional digits, e.g. 1.9558300. With no defaults, every insert must supply all
            ' three columns.
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'KalkulacijeG_Tecaj' )" & _
                     " CREATE TABLE [dbo].[KalkulacijeG_Tecaj](  " & _
                     " [ID] [bigint] NOT NULL,   " & _
                     " [IDDRZAVE] [int] NOT NULL,   " & _
                     " [tecaj] [decimal](18, 7) NOT NULL," & _
                     " CONSTRAINT [PK_KalkulacijeG_Tecaj] PRIMARY KEY CLUSTERED " & _
                     " ( " & _
                     "	[ID] ASC,   " & _
                     " [IDDRZAVE] ASC " & _
                     ") WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                     ") ON [PRIMARY]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds two bit flags to Config, both in one Try block.
    ''' </summary>
    Private Sub Config_PovezanaPoduzeca(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            ' Adding a NOT NULL column with DEFAULT 0 fills existing Config rows with 0. SQL
            ' Server names that default constraint itself.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'PovezivanjePoduzeca') ALTER TABLE Config ADD PovezivanjePoduzeca bit NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
            ' If the first ALTER throws, this second column is not added on that run. The next
            ' call adds it, because the first check then finds its column present.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'AzurirajMaticneDrugeDrzave') ALTER TABLE Config ADD AzurirajMaticneDrugeDrzave bit NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a country column to Sastav. Existing rows get 0 through the column default.
    ''' </summary>
    Private Sub Sastav_Drzava(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Sastav' AND COLUMN_NAME = 'IDDrzave') ALTER TABLE Sastav ADD IDDrzave int NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates the per-country VAT rate table. Its key is the generated PDVID alone, not the
    ''' country.
    ''' </summary>
    Private Sub PoreziPDV_Drzave(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            ' IDENTITY(1,1) numbers rows 1, 2, 3 in insert order across all countries. Nothing in
            ' the key stops two countries from sharing the same Kategorija or Naziv.
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PoreziPDV_Drzave' ) " & _
" CREATE TABLE [dbo].[PoreziPDV_Drzave]( " & _
"	[IDDrzave] [int] NOT NULL, " & _
"	[PDVID] [int] IDENTITY(1,1) NOT NULL, " & _
"	[Stopa] [numeric](18, 2) NOT NULL, " & _
"	[Kategorija] [nvarchar](10) NOT NULL, " & _
"	[Naziv] [nvarchar](50) NOT NULL, " & _
"	[NazivRacun] [nvarchar](50) NOT NULL, " & _
"	[VanjskiID] [nvarchar](255) NOT NULL, " & _
" CONSTRAINT [PK_PoreziPDV_Drzave] PRIMARY KEY CLUSTERED " & _
" ( " & _
"	[PDVID] ASC " & _
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
") ON [PRIMARY]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()

            ' PDVID gets no default because the identity already supplies its value. The other six
            ' columns default to 0 or an empty string.
            strSQL = " ALTER TABLE [dbo].[PoreziPDV_Drzave] ADD  CONSTRAINT [DF_PoreziPDV_Drzave_IDDrzave]  DEFAULT ((0)) FOR [IDDrzave];" & _
" ALTER TABLE [dbo].[PoreziPDV_Drzave] ADD  CONSTRAINT [DF_PoreziPDV_Drzave_Stopa]  DEFAULT ((0)) FOR [Stopa];" & _
" ALTER TABLE [dbo].[PoreziPDV_Drzave] ADD  CONSTRAINT [DF_PoreziPDV_Drzave_Kategorija]  DEFAULT ('') FOR [Kategorija];" & _
" ALTER TABLE [dbo].[PoreziPDV_Drzave] ADD  CONSTRAINT [DF_PoreziPDV_Drzave_Naziv]  DEFAULT ('') FOR [Naziv];" & _
" ALTER TABLE [dbo].[PoreziPDV_Drzave] ADD  CONSTRAINT [DF_PoreziPDV_Drzave_NazivRacun]  DEFAULT ('') FOR [NazivRacun];" & _
" ALTER TABLE [dbo].[PoreziPDV_Drzave] ADD  CONSTRAINT [DF_PoreziPDV_Drzave_VanjskiID]  DEFAULT ('') FOR [VanjskiID]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates the per-country article table, which ties an article to a tax row and a
    ''' country-specific name, register name, external ID and Sastav reference.
    ''' </summary>
    Private Sub Artikli_Drzave(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            ' PDVID is part of the key. For example, article 100 in country 2 can have two rows,
            ' one with PDVID 3 and one with PDVID 5.
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Artikli_Drzave' ) " & _
" CREATE TABLE [dbo].[Artikli_Drzave]( " & _
"	[IDDrzave] [int] NOT NULL, " & _
"	[IDArtikla] [bigint] NOT NULL, " & _
"	[PDVID] [int] NOT NULL, " & _
"	[Naziv] [nvarchar](50) NOT NULL, " & _
"	[NazivKasa] [nvarchar](30) NOT NULL, " & _
"	[VanjskiID] [nvarchar](255) NOT NULL, " & _
"	[SastavID] [bigint] NOT NULL, " & _
" CONSTRAINT [PK_ArtikliDrzave] PRIMARY KEY CLUSTERED " & _
" ( " & _
"	[IDDrzave] ASC, " & _
"	[IDArtikla] ASC, " & _
"	[PDVID] ASC " & _
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
") ON [PRIMARY]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()

            ' The constraint names mix the prefixes DF_ArtikliDrzave_ and DF_Artikli_Drzave_. A
            ' new default must use a name not taken by any of these, or it fails like the rest of
            ' this unguarded batch.
            strSQL = " ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_ArtikliDrzave_IDDrzave]  DEFAULT ((0)) FOR [IDDrzave];" & _
" ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_ArtikliDrzave_IDArtikla]  DEFAULT ((0)) FOR [IDArtikla];" & _
" ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_ArtikliDrzave_PDVID]  DEFAULT ((0)) FOR [PDVID];" & _
" ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_ArtikliDrzave_Naziv]  DEFAULT ('') FOR [Naziv];" & _
" ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_ArtikliDrzave_NazivKasa]  DEFAULT ('') FOR [NazivKasa];" & _
" ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_Artikli_Drzave_VanjskiID]  DEFAULT ('') FOR [VanjskiID];" & _
" ALTER TABLE [dbo].[Artikli_Drzave] ADD  CONSTRAINT [DF_Artikli_Drzave_SastavID]  DEFAULT ((0)) FOR [SastavID]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a 50-character Naziv column to UdaljeneKonekcije. Existing rows get an empty string.
    ''' </summary>
    Private Sub UdaljeneKonekcije_Naziv(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'Naziv') ALTER TABLE UdaljeneKonekcije ADD Naziv nvarchar(50) NOT NULL DEFAULT ''"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates the table of linked companies. Each row holds a customer ID, a supplier ID, a
    ''' country, the server, database, user name, password and port used to reach that company, and
    ''' margin and discount figures.
    ''' </summary>
    Private Sub PovezanaPoduzeca(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            ' id is an identity and the only key column, so several rows may repeat the same
            ' server and database.
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PovezanaPoduzeca' ) " & _
" CREATE TABLE [dbo].[PovezanaPoduzeca]( " & _
"	[id] [int] IDENTITY(1,1) NOT NULL, " & _
"	[naziv] [nvarchar](50) NOT NULL, " & _
"	[idKupac] [bigint] NOT NULL, " & _
"	[idDobavljac] [bigint] NOT NULL, " & _
"	[drzava] [int] NOT NULL, " & _
"	[server] [nvarchar](100) NOT NULL, " & _
"	[baza] [nvarchar](100) NOT NULL, " & _
"	[korisnickoime] [nvarchar](100) NOT NULL, " & _
"	[lozinka] [nvarchar](100) NOT NULL, " & _
"	[port] [int] NOT NULL, " & _
"	[centralnomt] [bigint] NOT NULL, " & _
"	[iddb] [nvarchar](100) NOT NULL, " & _
"	[marza] [decimal](18,2) NOT NULL, " & _
"	[popustg] [decimal](18,2) NOT NULL, " & _
" CONSTRAINT [PK_PovezanaPoduzeca] PRIMARY KEY CLUSTERED " & _
" ( " & _
"	[id] ASC " & _
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
") ON [PRIMARY]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()

            ' marza and popustg get no default here, so any insert that omits them fails on the
            ' NOT NULL rule.
            strSQL = " ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_naziv]  DEFAULT ('') FOR [naziv];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_idKupac]  DEFAULT ((0)) FOR [idKupac];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_idDobavljac]  DEFAULT ((0)) FOR [idDobavljac];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_drzava]  DEFAULT ((0)) FOR [drzava];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_server]  DEFAULT ('') FOR [server];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_baza]  DEFAULT ('') FOR [baza];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_korisnickoime]  DEFAULT ('') FOR [korisnickoime];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_lozinka]  DEFAULT ('') FOR [lozinka];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_port]  DEFAULT ((0)) FOR [port];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_centralnomt]  DEFAULT ((0)) FOR [centralnomt];" & _
" ALTER TABLE [dbo].[PovezanaPoduzeca] ADD  CONSTRAINT [DF_PovezanaPoduzeca_iddb]  DEFAULT ('') FOR [iddb]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a NazivRacun column to two tax tables, each in its own Try so that a failure on
    ''' PoreziPDV does not stop the PoreziPP change.
    ''' </summary>
    Private Sub PoreziPDV_PP(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            ' Existing PoreziPDV rows receive the literal text 'PDV%' from the default.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PoreziPDV' AND COLUMN_NAME = 'NazivRacun') ALTER TABLE PoreziPDV ADD NazivRacun nvarchar(50) NOT NULL DEFAULT 'PDV%'"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Existing PoreziPP rows receive 'PP %', which includes a space before the percent
            ' sign.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PoreziPP' AND COLUMN_NAME = 'NazivRacun') ALTER TABLE PoreziPP ADD NazivRacun nvarchar(50) NOT NULL DEFAULT 'PP %'"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a CentralnaDB flag to Config and two text ID columns to MT. The Config step and the MT
    ''' steps sit in separate Try blocks.
    ''' </summary>
    Private Sub GUIDDB(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Config' AND COLUMN_NAME = 'CentralnaDB') ALTER TABLE Config ADD CentralnaDB bit NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Existing MT rows get an empty string. If this ALTER fails, IDDBC is skipped on this
            ' run because it shares the Try.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'IDDBL') ALTER TABLE MT ADD IDDBL nvarchar(100) NOT NULL DEFAULT ''"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MT' AND COLUMN_NAME = 'IDDBC') ALTER TABLE MT ADD IDDBC nvarchar(100) NOT NULL DEFAULT ''"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a day count to LoyalityCard and creates a table of extra loyalty discount bands. The
    ''' two steps are in separate Try blocks, so either can succeed alone.
    ''' </summary>
    Private Sub LoyalityDodatniPopust(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            ' Existing cards get 0 in DodatniPopustDana.
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'DodatniPopustDana') ALTER TABLE LoyalityCard ADD DodatniPopustDana int NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Rows are keyed by the identity ID only. Kartica is plain text, so many bands can
            ' share one card value.
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'LoyalityDodatniPopust' ) " & _
" CREATE TABLE [dbo].[LoyalityDodatniPopust]( " & _
"	[Kartica] [nvarchar](100) NOT NULL, " & _
"	[ID] [bigint] IDENTITY(1,1) NOT NULL, " & _
"	[MinIznos] [numeric](18, 2) NOT NULL, " & _
"	[MaxIznos] [numeric](18, 2) NOT NULL, " & _
"	[Popust] [numeric](18, 2) NOT NULL, " & _
"	[Aktivno] [bit] NOT NULL, " & _
"	[VrstaPopusta] [int] NOT NULL, " & _
" CONSTRAINT [PK_LoyalityDodatniPopust] PRIMARY KEY CLUSTERED " & _
" ( " & _
"	[ID] ASC " & _
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
") ON [PRIMARY]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()


            ' Kartica and ID get no default: ID comes from the identity, and Kartica must be given
            ' on every insert. Aktivno defaults to 0, so a band inserted without it is stored as
            ' inactive.
            strSQL = " ALTER TABLE [dbo].[LoyalityDodatniPopust] ADD  CONSTRAINT [DF_LoyalityDodatniPopust_MinIznos]  DEFAULT ((0)) FOR [MinIznos];" & _
" ALTER TABLE [dbo].[LoyalityDodatniPopust] ADD  CONSTRAINT [DF_LoyalityDodatniPopust_MaxIznos]  DEFAULT ((0)) FOR [MaxIznos];" & _
" ALTER TABLE [dbo].[LoyalityDodatniPopust] ADD  CONSTRAINT [DF_LoyalityDodatniPopust_Popust]  DEFAULT ((0)) FOR [Popust];" & _
" ALTER TABLE [dbo].[LoyalityDodatniPopust] ADD  CONSTRAINT [DF_LoyalityDodatniPopust_Aktivno]  DEFAULT ((0)) FOR [Aktivno];" & _
" ALTER TABLE [dbo].[LoyalityDodatniPopust] ADD  CONSTRAINT [DF_LoyalityDodatniPopust_VrstaPopusta]  DEFAULT ((0)) FOR [VrstaPopusta]"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a Gratis flag to RacuniS. Every existing row is set to 0.
    ''' </summary>
    Private Sub RacuniS_11Gratis(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniS' AND COLUMN_NAME = 'Gratis') ALTER TABLE RacuniS ADD Gratis bit NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds an OtvaranjeStola flag to PredefPoruke. Existing messages get 0.
    ''' </summary>
    Private Sub PredefiniranePoruke_OtvStola(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PredefPoruke' AND COLUMN_NAME = 'OtvaranjeStola') ALTER TABLE PredefPoruke ADD OtvaranjeStola bit NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a MiniBar flag to Artikli. Every existing article starts at 0.
    ''' </summary>
    Private Sub Artikli_MiniBar(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'MiniBar') ALTER TABLE Artikli ADD MiniBar bit NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds an integer VIPStol column to Operateri. Existing operators get 0 through the column
    ''' default.
    ''' </summary>
    Private Sub Operateri_VIPStol(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim strSQL As String = ""
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Komanda.CommandTimeout = 0
        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Operateri' AND COLUMN_NAME = 'VIPStol') ALTER TABLE Operateri ADD VIPStol int NOT NULL DEFAULT 0"
            Komanda.CommandText = strSQL : Komanda.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

End Module
