Partial Module modUpdateBaze

    Public Sub OtvorenaCijena(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Cjenik' AND COLUMN_NAME = 'OtvorenaCijena')  ALTER TABLE Cjenik ADD OtvorenaCijena bit NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'CjenikPriprema' AND COLUMN_NAME = 'OtvorenaCijena')  ALTER TABLE CjenikPriprema ADD OtvorenaCijena bit NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'CjenikArhiva' AND COLUMN_NAME = 'OtvorenaCijena')  ALTER TABLE CjenikArhiva ADD OtvorenaCijena bit NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub GastroDat(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = "IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[H_AktivneSobe]') AND name = N'PK_H_AktivneSobe') ALTER TABLE [dbo].[H_AktivneSobe] DROP CONSTRAINT [PK_H_AktivneSobe]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_AktivneSobe' AND COLUMN_NAME = 'BrojGosta')  ALTER TABLE H_AktivneSobe ADD BrojGosta bigint NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_AktivneSobe' AND COLUMN_NAME = 'DatumDolaska')  ALTER TABLE H_AktivneSobe ADD DatumDolaska datetime NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_AktivneSobe' AND COLUMN_NAME = 'DatumOdlaska')  ALTER TABLE H_AktivneSobe ADD DatumOdlaska datetime NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'H_Glava' AND COLUMN_NAME = 'BrojGosta')  ALTER TABLE H_Glava ADD BrojGosta bigint NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub UdaljeneKonekcije(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = " CREATE TABLE [dbo].[UdaljeneKonekcije](" &
                     " [ID] [bigint] IDENTITY(1,1) NOT NULL," &
                     " [Server] [nvarchar](100) NOT NULL," &
                     " [Baza] [nvarchar](100) NOT NULL," &
                     " [KorisnickoIme] [nvarchar](100) NOT NULL," &
                     " [Lozinka] [nvarchar](100) NOT NULL," &
                     " [Port] [int] NOT NULL," &
                     " [AzurirajMaticnePodatke] [bit] NOT NULL," &
                     " [CitajZalihu] [bit] NOT NULL" &
                     " CONSTRAINT [PK_UdaljeneKonekcije] PRIMARY KEY CLUSTERED " &
                     "( " &
                     vbTab & "[ID] ASC" &
                     " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
                     " ) ON [PRIMARY]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_Table_1_Server1]  DEFAULT ('') FOR [Server];" &
                     " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_UdaljeneKonekcije_Baza]  DEFAULT ('') FOR [Baza];" &
                     " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_UdaljeneKonekcije_KorisnickoIme]  DEFAULT ('') FOR [KorisnickoIme];" &
                     " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_UdaljeneKonekcije_Lozinka]  DEFAULT ('') FOR [Lozinka];" &
                     " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_UdaljeneKonekcije_Port]  DEFAULT ((0)) FOR [Port];" &
                     " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_UdaljeneKonekcije_AzurirajMaticnePodatke]  DEFAULT ((0)) FOR [AzurirajMaticnePodatke];" &
                     " ALTER TABLE [dbo].[UdaljeneKonekcije] ADD  CONSTRAINT [DF_UdaljeneKonekcije_CitajZalihu]  DEFAULT ((0)) FOR [CitajZalihu]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub RacuniIdentifikatori(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = " CREATE TABLE [dbo].[RacuniIdent](" &
                     " [ID] [bigint] NOT NULL," &
                     " [BrStavke] [bigint] NOT NULL," &
                     " [IDArtikla] [bigint] NOT NULL," &
                     " [IDGrupe] [int] NOT NULL," &
                     " [NazivGrupe] [nvarchar](50) NOT NULL," &
                     " [IdentID] [int] NOT NULL," &
                     " [NazivIdent] [nvarchar](255) NOT NULL" &
                     " ) ON [PRIMARY]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = " CREATE NONCLUSTERED INDEX [IX_RacuniIdent] ON [dbo].[RacuniIdent]" &
                     " (" &
                     " [ID] ASC" &
                     " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = " CREATE TABLE [dbo].[MPRIdent](" &
                     " [ID] [bigint] NOT NULL," &
                     " [BrStavke] [bigint] NOT NULL," &
                     " [IDArtikla] [bigint] NOT NULL," &
                     " [IDGrupe] [int] NOT NULL," &
                     " [NazivGrupe] [nvarchar](50) NOT NULL," &
                     " [IdentID] [int] NOT NULL," &
                     " [NazivIdent] [nvarchar](255) NOT NULL" &
                     " ) ON [PRIMARY]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = " CREATE NONCLUSTERED INDEX [IX_MPRIdent] ON [dbo].[MPRIdent]" &
                     " (" &
                     " [ID] ASC" &
                     " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Artikli_Napomena(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'Napomena')  ALTER TABLE Artikli_Dodatno ADD Napomena nvarchar (255) NOT NULL DEFAULT ('')"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'NapomenaPlacanje')  ALTER TABLE Artikli_Dodatno ADD NapomenaPlacanje nvarchar (255) NOT NULL DEFAULT ('')"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli_Dodatno' AND COLUMN_NAME = 'NapomenaPlacanje2')  ALTER TABLE Artikli_Dodatno ADD NapomenaPlacanje2 nvarchar (255) NOT NULL DEFAULT ('')"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Artikli_NoviPorez(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'NoviPorez')  ALTER TABLE Artikli ADD NoviPorez int NOT NULL DEFAULT (-1)"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = "IF  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'NoviPorezVrijediOd')  ALTER TABLE Artikli ADD NoviPorezVrijediOd datetime NOT NULL DEFAULT ((0))"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Artikli_Identifikatori(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = " CREATE TABLE [dbo].[Artikli_Identifikatori](" &
                     " [IDArtikla] [bigint] NOT NULL," &
                     " [IDGrupe] [int] NOT NULL," &
                     " [IdentID] [int] NOT NULL," &
                     " CONSTRAINT [PK_Artikli_Identifikatori] PRIMARY KEY CLUSTERED " &
                     " (" &
                     " [IDArtikla] ASC," &
                     " [IDGrupe] ASC," &
                     " [IdentID] ASC" &
                     " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
                     " ) ON [PRIMARY]"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try

            strSQL = " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Identifikatori' AND COLUMN_NAME = 'NazivIdent') " &
                     " ALTER TABLE Identifikatori DROP CONSTRAINT DF_Identifikatori_NazivIdent " &
                     " IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Identifikatori' AND COLUMN_NAME = 'NazivIdent') " &
                     " ALTER TABLE Identifikatori ALTER COLUMN NazivIdent nvarchar(255) NOT NULL " &
                     " ALTER TABLE Identifikatori WITH NOCHECK ADD CONSTRAINT DF_Identifikatori_NazivIdent DEFAULT ('') FOR NazivIdent "
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub VPRacuniOslobodjenja(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRGlava' AND COLUMN_NAME = 'PDVOslID') ALTER TABLE VPRGlava ADD PDVOslID INT NOT NULL DEFAULT 0"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub VPRacuniIsporuke(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try
            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRGlava' AND COLUMN_NAME = 'IDIsporuke') ALTER TABLE VPRGlava ADD IDIsporuke INT NOT NULL DEFAULT 0"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PovezanaPoduzecaConn2(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovezanaPoduzeca' AND COLUMN_NAME = 'Server2') ALTER TABLE PovezanaPoduzeca ADD Server2 nvarchar(100) NOT NULL DEFAULT ''"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PovezanaPoduzeca' AND COLUMN_NAME = 'Port2') ALTER TABLE PovezanaPoduzeca ADD Port2 INT NOT NULL DEFAULT 0"
            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Artikli_DobavljaciMAP(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            'Creating table  Artikli_DobavljaciMAP 
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Artikli_DobavljaciMAP' ) " &
                     "CREATE TABLE [dbo].[Artikli_DobavljaciMAP]( " & vbLf &
                     "[idartikla_mapiranje] [int] IDENTITY(1,1) NOT NULL, " & vbLf &
                     "[idartikla] [bigint] NOT NULL, " & vbLf &
                     "[iddobavljac] [bigint] NOT NULL, " & vbLf &
                     "[id_artikladob] [nvarchar](50) NOT NULL, " & vbLf &
                     "[naziv_artikladob] [nvarchar](250) NOT NULL, " & vbLf &
                     "[udio_jmj] [decimal](18, 5) NOT NULL, " & vbLf &
                     "[jmj_artikla_dob] [nvarchar](5) NOT NULL, " & vbLf &
                     "CONSTRAINT [PK_Artikli_DobavljaciMAP] PRIMARY KEY CLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[idartikla_mapiranje] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY], " & vbLf &
                     "CONSTRAINT [IX_Artikli_DobavljaciMAP] UNIQUE NONCLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[idartikla] ASC, " & vbLf &
                     "[iddobavljac] ASC, " & vbLf &
                     "[id_artikladob] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf &
                     ") ON [PRIMARY] "

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE [dbo].[Artikli_DobavljaciMAP] ADD  CONSTRAINT [DF_Artikli_DobavljaciMAP_naziv_artikladob]  DEFAULT ('') FOR [naziv_artikladob] ; " & vbLf &
                     "ALTER TABLE [dbo].[Artikli_DobavljaciMAP] ADD  CONSTRAINT [DF_Artikli_DobavljaciMAP_udio_jmj]  DEFAULT ((0)) FOR [udio_jmj]; " & vbLf &
                     "ALTER TABLE [dbo].[Artikli_DobavljaciMAP] ADD  CONSTRAINT [DF_Artikli_DobavljaciMAP_jmj_artikla_dob]  DEFAULT ('') FOR [jmj_artikla_dob] "

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MT_DobavljacMAP(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            'Creating table  MT_DobavljacMAP 
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MT_DobavljacMAP' ) " &
                     "CREATE TABLE [dbo].[MT_DobavljacMAP]( " & vbLf &
                     "[idmt_map] [int] IDENTITY(1,1) NOT NULL, " & vbLf &
                     "[MT] [bigint] NOT NULL, " & vbLf &
                     "[iddobavljac] [bigint] NOT NULL, " & vbLf &
                     "[id_MTDobavljac] [nvarchar](50) NOT NULL, " & vbLf &
                     "[naziv_MTDobavljac] [nvarchar](250) NULL, " & vbLf &
                     "CONSTRAINT [PK_MT_DobavljacMAP] PRIMARY KEY CLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[idmt_map] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY], " & vbLf &
                     "CONSTRAINT [IX_MT_DobavljacMAP] UNIQUE NONCLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[MT] ASC, " & vbLf &
                     "[iddobavljac] ASC, " & vbLf &
                     "[id_MTDobavljac] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf &
                     ") ON [PRIMARY] "

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE [dbo].[MT_DobavljacMAP] ADD  CONSTRAINT [DF_MT_DobavljacMAP_naziv_MTDobavljac]  DEFAULT ('') FOR [naziv_MTDobavljac]"

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub VanjskiInterface_Templ(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            'Creating table  VanjskiInterface_Templ
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VanjskiInterface_Templ' ) " &
                     "CREATE TABLE [dbo].[VanjskiInterface_Templ]( " & vbLf &
                     "[id_vi_templ] [int] IDENTITY(1,1) NOT NULL, " & vbLf &
                     "[naziv_vi_templ] [nvarchar](50) NOT NULL, " & vbLf &
                     "[vrsta] [int] NOT NULL, " & vbLf &
                     "[smjer] [int] NOT NULL, " & vbLf &
                     "[file_tip] [int] NOT NULL, " & vbLf &
                     "CONSTRAINT [PK_VanjskiInterface_Templ] PRIMARY KEY CLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[id_vi_templ] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf &
                     ") ON [PRIMARY] "

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub MT_VanjskiInterface(Optional ByVal myConnection As SqlClient.SqlConnection = Nothing)
        Dim MyUpdateCommand As SqlClient.SqlCommand
        Dim strSQL As String = ""

        MyUpdateCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        MyUpdateCommand.CommandTimeout = 0

        Try

            'Creating table  MT_VanjskiInterface
            strSQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'MT_VanjskiInterface' ) " &
                     "CREATE TABLE [dbo].[MT_VanjskiInterface]( " & vbLf &
                     "[id_config_vi] [int] IDENTITY(1,1) NOT NULL, " & vbLf &
                     "[MT] [bigint] NOT NULL, " & vbLf &
                     "[idpartner] [bigint] NOT NULL, " & vbLf &
                     "[id_vi_templ] [int] NOT NULL, " & vbLf &
                     "[server] [nvarchar](50) NOT NULL, " & vbLf &
                     "[korisnik] [nvarchar](50) NOT NULL, " & vbLf &
                     "[password] [nvarchar](50) NOT NULL, " & vbLf &
                     "[baza] [nvarchar](50) NOT NULL, " & vbLf &
                     "[putanja] [nvarchar](50) NOT NULL, " & vbLf &
                     "[port] [nvarchar](50) NOT NULL, " & vbLf &
                     "[url] [nvarchar](50) NOT NULL, " & vbLf &
                     "[metoda] [nvarchar](50) NOT NULL, " & vbLf &
                     "CONSTRAINT [PK_Config_VanjskiInterface] PRIMARY KEY CLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[id_config_vi] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY], " & vbLf &
                     "CONSTRAINT [IX_Config_VanjskiInterface] UNIQUE NONCLUSTERED " & vbLf &
                     "( " & vbLf &
                     "[idpartner] ASC, " & vbLf &
                     "[id_vi_templ] ASC, " & vbLf &
                     "[MT] ASC " & vbLf &
                     ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & vbLf &
                     ") ON [PRIMARY] "

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_server]  DEFAULT ('') FOR [server] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Table_1_usr]  DEFAULT ('') FOR [korisnik] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_password]  DEFAULT ('') FOR [password] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_baza]  DEFAULT ('') FOR [baza] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_putanja]  DEFAULT ('') FOR [putanja] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_port]  DEFAULT ('') FOR [port] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_url]  DEFAULT ('') FOR [url] ; " & vbLf &
                     "ALTER TABLE [dbo].[MT_VanjskiInterface] ADD  CONSTRAINT [DF_Config_VanjskiInterface_metoda]  DEFAULT ('') FOR [metoda] ;"

            MyUpdateCommand.CommandText = strSQL
            MyUpdateCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

End Module
