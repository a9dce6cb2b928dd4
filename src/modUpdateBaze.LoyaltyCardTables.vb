' Brings an existing SQL Server database up to the current schema, one step per method, by
' creating missing tables, adding missing columns and reseeding two lookup tables. Each method
' builds T-SQL text and runs it with ExecuteNonQuery on the caller's connection inside the
' module-level mTransaction. Creation is guarded by INFORMATION_SCHEMA checks, so a repeat call
' leaves existing tables and columns alone. Every method catches and discards exceptions, so a
' step that fails returns without telling the caller. AzurirajLoyKorisnici reads LoyalityCardOwner
' and writes LoyalityCard.KorisnikID, so it needs LoyKorisnici and Loy_card_dodatci to have run
' first.
Imports System.Data.SqlClient

Partial Module modUpdateBaze
    ''' <summary>
    ''' Creates the card history table only when no table of that name exists, and the TABLE_NAME
    ''' check does not look at TABLE_SCHEMA, so a table of that name in any schema counts. Besides
    ''' the snapshot columns it has LoyCardHistoryID, DatumHistory and UserHistory. It also carries
    ''' KorisnikID, GrupaID, LimitIznos, LimitIznosM and LimitTip, the columns Loy_card_dodatci adds
    ''' to LoyalityCard, but not IsGrupa.
    ''' </summary>
    Private Sub LoyCardHistory(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        ' If myConnection is Nothing, ExecuteNonQuery throws and the empty Catch absorbs it, so
        ' the call changes nothing. mTransaction has to belong to the same connection, or the
        ' command refuses to run; every method in the module builds its command this way.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        ' Zero turns off the command timeout, so a long schema change on a large database waits
        ' instead of being cut off.
        cmd.CommandTimeout = 0
        Try
            ' The IF governs only the CREATE TABLE statement before the first semicolon, so every
            ' ALTER TABLE ... ADD DEFAULT after it runs on each call, whether or not the table was
            ' just created. DEFAULT ((0)) on the datetime columns KorisnikOd, VrijediDo and
            ' DatumHistory converts to 1900-01-01 00:00. The defaults from DopustenaPlacanja
            ' onward get system-generated constraint names.
            mySQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'LoyalityCardHistory' ) " & _
                    "CREATE TABLE [dbo].[LoyalityCardHistory]( " & _
                    "	[Kartica] [nvarchar](100) NOT NULL, " & _
                    "	[NazivKorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[PTT] [int] NOT NULL, " & _
                    "	[Grad] [nvarchar](50) NOT NULL, " & _
                    "	[AdresaKorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[EmailKorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[OIBKorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[KorisnikOd] [datetime] NOT NULL, " & _
                    "	[VrijediDo] [datetime] NOT NULL, " & _
                    "	[Aktivan] [bit] NOT NULL, " & _
                    "	[RazlogNeaktivnosti] [nvarchar](255) NOT NULL, " & _
                    "	[Napomena] [nvarchar](255) NOT NULL, " & _
                    "	[DopustenaPlacanja] [nvarchar](200) NOT NULL, " & _
                    "	[Cjenik] [bit] NOT NULL, " & _
                    "	[Popust] [bit] NOT NULL, " & _
                    "	[BrojCjenika] [int] NOT NULL, " & _
                    "	[IznosPopusta] [numeric](18, 2) NOT NULL, " & _
                    "	[SviArtikli] [bit] NOT NULL, " & _
                    "	[SkupljaBodove] [bit] NOT NULL, " & _
                    "	[RucniOdabir] [bit] NOT NULL, " & _
                    "	[UnosBrojKartice] [bit] NOT NULL, " & _
                    "	[UnosIme] [bit] NOT NULL, " & _
                    "	[UnosOsobniBroj] [bit] NOT NULL, " & _
                    "	[UnosDrzava] [bit] NOT NULL, " & _
                    "	[DodatniPopustDana] [int] NOT NULL, " & _
                    "	[LoyCardHistoryID] [int] IDENTITY(1,1) NOT NULL, " & _
                    "	[KorisnikID] [int] NOT NULL, " & _
                    "	[GrupaID] [int] NOT NULL, " & _
                    "	[LimitIznos] [decimal](18, 2) NOT NULL, " & _
                    "	[LimitIznosM] [decimal](18, 2) NOT NULL, " & _
                    "	[LimitTip] [int] NOT NULL, " & _
                    "	[DatumHistory] [datetime] NOT NULL, " & _
                    "	[UserHistory] [nvarchar](100) NOT NULL, " & _
                    " CONSTRAINT [PK_LoyalityCardHistory_1] PRIMARY KEY CLUSTERED " & _
                    "( " & _
                    "            [LoyCardHistoryID] Asc " & _
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_NazivKorisnika]  DEFAULT ('') FOR [NazivKorisnika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_PTT]  DEFAULT ((0)) FOR [PTT] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_Grad]  DEFAULT ('') FOR [Grad] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_AdresaKorisnika]  DEFAULT ('') FOR [AdresaKorisnika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_EmailKorisnika]  DEFAULT ('') FOR [EmailKorisnika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_OIBKorisnika]  DEFAULT ('') FOR [OIBKorisnika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_KorisnikOd]  DEFAULT ((0)) FOR [KorisnikOd] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_VrijediDo]  DEFAULT ((0)) FOR [VrijediDo] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_Aktivan]  DEFAULT ((1)) FOR [Aktivan] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_RazlogNeaktivnosti]  DEFAULT ('') FOR [RazlogNeaktivnosti] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_Napomena]  DEFAULT ('') FOR [Napomena] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ('0') FOR [DopustenaPlacanja] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [Cjenik] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [Popust] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((2)) FOR [BrojCjenika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [IznosPopusta] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [SviArtikli] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [SkupljaBodove] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [RucniOdabir] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [UnosBrojKartice] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [UnosIme] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [UnosOsobniBroj] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [UnosDrzava] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [DodatniPopustDana] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [KorisnikID] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [GrupaID] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [LimitIznos] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [LimitIznosM] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  DEFAULT ((0)) FOR [LimitTip] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_DatumOrg]  DEFAULT ((0)) FOR [DatumHistory] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardHistory] ADD  CONSTRAINT [DF_LoyalityCardHistory_UserOrg]  DEFAULT ('') FOR [UserHistory]  ; "


            ' The script is sent as one batch, so the table created at its start is already there
            ' for the ALTER statements that follow.
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds the same ArtikliBON bit flag to Artikli, Narudzbe and NarudzbeCook. Each ALTER has its
    ''' own Try, so an error on one table still lets the other tables be tried. Existing rows get 0
    ''' because the column is NOT NULL with a default.
    ''' </summary>
    Private Sub ArtikliBON(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'ArtikliBON') ALTER TABLE Artikli ADD ArtikliBON bit NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'ArtikliBON') ALTER TABLE Narudzbe ADD ArtikliBON bit NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'ArtikliBON') ALTER TABLE NarudzbeCook ADD ArtikliBON bit NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Links each loyalty card to an owner row, filling LoyalityCardOwner from LoyalityCard on
    ''' first use. For example, a card with Aktivan 1 takes the LoyKorisnikID of the owner seeded
    ''' from its OIB, name and Aktivan group. If that card's Aktivan later differs from every owner
    ''' with its OIB and name, the join finds no row and the card keeps its old KorisnikID.
    ''' </summary>
    Private Sub AzurirajLoyKorisnici(Optional ByVal myConnection As SqlConnection = Nothing)
        Try
            Dim mySQL As String = ""
            Dim cmd As New SqlCommand("", myConnection, mTransaction)
            cmd.CommandTimeout = 0
            ' Owners are seeded only while LoyalityCardOwner is empty, one row per distinct
            ' OIBKorisnika, NazivKorisnika and Aktivan. Other fields take the group MAX, so two
            ' cards of one person with cities 'Alpha' and 'Beta' give an owner in 'Beta'. PTT is
            ' cast to text because the owner column is nvarchar(50). The UPDATE is not guarded and
            ' relinks every card that has an owner on each call, matching on the same three fields.
            mySQL = "if not exists (Select * from LoyalityCardOwner) INSERT INTO dbo.LoyalityCardOwner( NazivLoyKorisnik ,PTT ,Grad ,Adresakorisnika ,EmailKorisnika ,OIBKorisnika ,Aktivan ,RazlogNeaktivnosti ,Napomena ,VlasnikID) SELECT NazivKorisnika,CAST(MAX(ptt) AS VARCHAR(50)) ptt,MAX(grad) grad,MAX(AdresaKorisnika) AdresaKorisnika,MAX(EmailKorisnika)EmailKorisnika,OIBKorisnika,aktivan,MAX(RazlogNeaktivnosti),MAX(Napomena),0 FROM dbo.LoyalityCard GROUP BY OIBKorisnika,NazivKorisnika,Aktivan ; UPDATE dbo.LoyalityCard SET KorisnikID=lco.LoyKorisnikID FROM dbo.LoyalityCard lc INNER JOIN dbo.LoyalityCardOwner lco ON lc.OIBKorisnika=lco.OIBKorisnika AND lc.NazivKorisnika=lco.NazivLoyKorisnik AND lc.Aktivan=lco.Aktivan "

            ' The INSERT and the UPDATE go as one batch, so the UPDATE already sees the owners the
            ' INSERT has just created.
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates the owner table that AzurirajLoyKorisnici seeds and joins against. Its identity
    ''' LoyKorisnikID is the value copied into LoyalityCard.KorisnikID.
    ''' </summary>
    Private Sub LoyKorisnici(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            ' As in LoyCardHistory, only the CREATE TABLE is conditional, and the named default
            ' constraints after the first semicolon are issued on every call. Seeded rows get
            ' VlasnikID 0 from the INSERT itself, and the same value is the column default.
            mySQL = " IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'LoyalityCardOwner' ) " & _
                    "CREATE TABLE [dbo].[LoyalityCardOwner]( " & _
                    "	[LoyKorisnikID] [int] IDENTITY(1,1) NOT NULL, " & _
                    "	[NazivLoyKorisnik] [nvarchar](100) NOT NULL, " & _
                    "	[PTT] [nvarchar](50) NOT NULL, " & _
                    "	[Grad] [nvarchar](50) NOT NULL, " & _
                    "	[Adresakorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[EmailKorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[OIBKorisnika] [nvarchar](100) NOT NULL, " & _
                    "	[Aktivan] [bit] NOT NULL, " & _
                    "	[RazlogNeaktivnosti] [nvarchar](255) NOT NULL, " & _
                    "	[Napomena] [nvarchar](255) NOT NULL, " & _
                    "	[VlasnikID] [bigint] NOT NULL, " & _
                    " CONSTRAINT [PK_LoyalityCardOwner] PRIMARY KEY CLUSTERED " & _
                    "( " & _
                    "            [LoyKorisnikID] Asc " & _
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_NazivLoyKorisnik]  DEFAULT ('') FOR [NazivLoyKorisnik] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_PTT]  DEFAULT ('') FOR [PTT] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_Grad]  DEFAULT ('') FOR [Grad] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_Adresakorisnika]  DEFAULT ('') FOR [Adresakorisnika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_EmailKorisnika]  DEFAULT ('') FOR [EmailKorisnika] " & _
                    " ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_OIBKorisnika]  DEFAULT ('') FOR [OIBKorisnika] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_Aktivan]  DEFAULT ((1)) FOR [Aktivan] " & _
                    " ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_RazlogNeaktivnosti]  DEFAULT ('') FOR [RazlogNeaktivnosti] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_Napomena]  DEFAULT ('') FOR [Napomena] ; " & _
                    "ALTER TABLE [dbo].[LoyalityCardOwner] ADD  CONSTRAINT [DF_LoyalityCardOwner_VlasnikID]  DEFAULT ((0)) FOR [VlasnikID] ; "


            ' If the CREATE fails, the Catch hides it, and AzurirajLoyKorisnici then fails in turn
            ' because its batch names this table.
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds seven columns to LoyalityCard in order inside one Try, so the first statement that
    ''' throws leaves the remaining columns unadded. Each check runs again on the next call, so a
    ''' later call picks up from the columns that are still missing.
    ''' </summary>
    Private Sub Loy_card_dodatci(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            ' LoyCardID is added as an identity, so existing cards are numbered as soon as it is
            ' added, and the column is non-nullable even without NOT NULL.
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'LoyCardID') ALTER TABLE LoyalityCard ADD LoyCardID int IDENTITY(1, 1) "
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            ' KorisnikID starts at 0 on every existing card. AzurirajLoyKorisnici later overwrites
            ' it with an owner's LoyKorisnikID wherever the owner match succeeds.
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'KorisnikID') ALTER TABLE LoyalityCard ADD KorisnikID int NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'GrupaID') ALTER TABLE LoyalityCard ADD GrupaID int NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            ' LimitIznos and LimitIznosM use decimal(18,2), the same type as the matching columns
            ' in LoyalityCardHistory, so values copy across without rounding.
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'LimitIznos') ALTER TABLE LoyalityCard ADD LimitIznos decimal(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'LimitIznosM') ALTER TABLE LoyalityCard ADD LimitIznosM decimal(18,2) NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'LimitTip') ALTER TABLE LoyalityCard ADD LimitTip int NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'LoyalityCard' AND COLUMN_NAME = 'IsGrupa') ALTER TABLE LoyalityCard ADD IsGrupa bit NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the country and language lookups from fixed lists on every call. DELETE without a
    ''' WHERE also removes any rows added by other means. The IDs 0 to 5 line up across both tables;
    ''' for example, ID 2 is Slovenia in Drzave and Slovenian in Jezici.
    ''' </summary>
    Private Sub UpdateDrzaveJezici(Optional ByVal myConnection As SqlConnection = Nothing)
        Try
            Dim mySQL As String = ""
            Dim cmd As New SqlCommand("", myConnection, mTransaction)
            cmd.CommandTimeout = 0
            ' ID is given explicitly, so these INSERTs depend on Drzave.ID not being an identity
            ' column. Each ID appears once, so a primary key on ID would not be violated after the
            ' DELETE.
            mySQL = " DELETE FROM Drzave; " & _
                      " INSERT INTO Drzave (ID, Drzava, Moneta) Values (0,'Hrvatska - Croatia','kn');" & _
                      " INSERT INTO Drzave (ID, Drzava, Moneta) Values (1,'Bosna i Hercegovina - Bosnia and Herzegovina','KM');" & _
                      " INSERT INTO Drzave (ID, Drzava, Moneta) Values (2,'Slovenija - Slovenia','EUR');" & _
                      " INSERT INTO Drzave (ID, Drzava, Moneta) Values (3,'Srbija - Serbia','Din');" & _
                      " INSERT INTO Drzave (ID, Drzava, Moneta) Values (4,'US - United States','USD');" & _
                      " INSERT INTO Drzave (ID, Drzava, Moneta) Values (5,'Rumunjska - Romania','leu')"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
            ' Same rebuild for Jezici. It runs only if the Drzave command succeeded, because a
            ' throw there jumps straight to the Catch.
            mySQL = " DELETE FROM Jezici; " & _
                      " INSERT INTO Jezici (ID, Jezik) Values (0,'Hrvatski - Croatian');" & _
                      " INSERT INTO Jezici (ID, Jezik) Values (1,'Bosanski - Bosnian');" & _
                      " INSERT INTO Jezici (ID, Jezik) Values (2,'Slovenski - Slovenian');" & _
                      " INSERT INTO Jezici (ID, Jezik) Values (3,'Srpski - Serbian');" & _
                      " INSERT INTO Jezici (ID, Jezik) Values (4,'Engleski - English');" & _
                      " INSERT INTO Jezici (ID, Jezik) Values (5,'Rumunjski - Romanian')"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds ZadnjiPromet to MedjusklG. The column is NOT NULL with a literal default, so every
    ''' pre-existing row shows 1900-01-01.
    ''' </summary>
    Private Sub MSGlava_zadnjiPromet(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MedjusklG' AND COLUMN_NAME = 'ZadnjiPromet') ALTER TABLE MedjusklG ADD ZadnjiPromet datetime NOT NULL DEFAULT '1900-01-01'"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds ADCentCampaignID to RacuniG and then to MPRGlava inside one Try, and existing rows of
    ''' both tables get 0.
    ''' </summary>
    Private Sub Racuni_ADCent(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'RacuniG' AND COLUMN_NAME = 'ADCentCampaignID') ALTER TABLE RacuniG ADD ADCentCampaignID int NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

            ' This runs only if the RacuniG step did not throw, so on a failed call MPRGlava waits
            ' for a later call.
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MPRGlava' AND COLUMN_NAME = 'ADCentCampaignID') ALTER TABLE MPRGlava ADD ADCentCampaignID int NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Adds AndroidStatus to Narudzbe, NarudzbeCook and OrdermanPoruke, and orderman_snr to
    ''' Narudzbe. All are INT NOT NULL DEFAULT 0. The four steps share one Try, so they stop at the
    ''' first failure.
    ''' </summary>
    Private Sub NarudzbeDashef(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'AndroidStatus') ALTER TABLE Narudzbe ADD AndroidStatus INT NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'orderman_snr') ALTER TABLE Narudzbe ADD orderman_snr INT NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'NarudzbeCook' AND COLUMN_NAME = 'AndroidStatus') ALTER TABLE NarudzbeCook ADD AndroidStatus INT NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

            ' OrdermanPoruke is reached only after both Narudzbe columns and the NarudzbeCook
            ' column have been handled without error.
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OrdermanPoruke' AND COLUMN_NAME = 'AndroidStatus') ALTER TABLE OrdermanPoruke ADD AndroidStatus INT NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates SmartPrint with an identity ID and all other columns nullable, so a row can be
    ''' inserted with only some fields set. TEXTIMAGE_ON places the nvarchar(max) print_text data in
    ''' the PRIMARY filegroup.
    ''' </summary>
    Private Sub SmartPrint_tablica(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'SmartPrint') " & _
                    " CREATE TABLE [dbo].[SmartPrint](" & _
                    "      [ID] [int] IDENTITY(1,1) NOT NULL," & _
                    "      [TimeStamp] [datetime] NULL," & _
                    "      [sender] [nvarchar](100) NULL," & _
                    "      [printer_name] [nvarchar](50) NULL," & _
                    "      [print_text] [nvarchar](max) NULL," & _
                    "      [deleted] [bit] NULL," & _
                    "      [printed] [datetime] NULL" & _
                    " ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates SmartPrimke with a single non-null int column MT, only when no table of that name
    ''' exists.
    ''' </summary>
    Private Sub SmartPrimke_tablica(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            ' These lines continue after & without the _ used elsewhere in the module; Visual
            ' Basic accepts this as implicit line continuation.
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'SmartPrimke') " & _
                    " CREATE TABLE [dbo].[SmartPrimke](" &
                    " [MT] [int] NOT NULL" &
                    " ) ON [PRIMARY]"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the Auto flag to VPRGLAVA, and existing rows get 0.
    ''' </summary>
    Private Sub VPRGLAVA_Auto(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRGLAVA' AND COLUMN_NAME = 'Auto') ALTER TABLE VPRGLAVA ADD Auto BIT NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds IDStornoRacuna to VPRGLAVA as bigint, and existing rows get 0.
    ''' </summary>
    Private Sub VPRGLAVA_IDStornoRacuna(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'VPRGLAVA' AND COLUMN_NAME = 'IDStornoRacuna') ALTER TABLE VPRGLAVA ADD IDStornoRacuna bigint NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds ZendalioCombo to Artikli and Narudzbe. Unlike ArtikliBON, the two steps share one Try,
    ''' so a failure on Artikli skips Narudzbe for this call.
    ''' </summary>
    Private Sub Artikli_Narudzbe_ZendalioCombo(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim mySQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Artikli' AND COLUMN_NAME = 'ZendalioCombo') ALTER TABLE Artikli ADD ZendalioCombo bit NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

            mySQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Narudzbe' AND COLUMN_NAME = 'ZendalioCombo') ALTER TABLE Narudzbe ADD ZendalioCombo bit NOT NULL DEFAULT 0"
            cmd.CommandText = mySQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

End Module
