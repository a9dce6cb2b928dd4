-- Schema of a new, empty SmartPOS database: the base tables that the program reads and
-- writes but never creates itself. Its own upgrade code (ProvjeriVerziju, modUpdateBaze,
-- modSQLProcedure) adds the other tables, the later columns, the procedures, functions,
-- views and triggers when the program starts. The SQL Server stand-in (stubs/SqlServer)
-- runs this file when it creates a new database. Columns are taken from the program's
-- INSERT/UPDATE/SELECT statements; batches are separated by GO.

CREATE TABLE [dbo].[SmartVerzije](
    [SO] [nvarchar](50) NOT NULL CONSTRAINT [DF_SmartVerzije_SO] DEFAULT (''),
    [SP] [nvarchar](50) NOT NULL CONSTRAINT [DF_SmartVerzije_SP] DEFAULT (''),
    [SC] [nvarchar](50) NOT NULL CONSTRAINT [DF_SmartVerzije_SC] DEFAULT (''),
    [SR] [nvarchar](50) NOT NULL CONSTRAINT [DF_SmartVerzije_SR] DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Adresar](
    [PB] [nvarchar](100) NULL,
    [Adresa] [nvarchar](500) NULL,
    [PTT] [nvarchar](50) NULL CONSTRAINT [DF_Adresar_PTT] DEFAULT (''),
    [Grad] [nvarchar](100) NULL,
    [Drzava] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL CONSTRAINT [DF_Adresar_VanjskiID] DEFAULT ((0)),
    [MB] [nvarchar](100) NULL,
    [NazivTvrtke] [nvarchar](100) NULL,
    [Tel1] [nvarchar](100) NULL,
    [Fax] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [BrojUgovora] [int] NULL CONSTRAINT [DF_Adresar_BrojUgovora] DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL CONSTRAINT [DF_Adresar_Rabat] DEFAULT ((0)),
    [Kupac] [int] NULL CONSTRAINT [DF_Adresar_Kupac] DEFAULT ((0)),
    [Aktivan] [int] NULL CONSTRAINT [DF_Adresar_Aktivan] DEFAULT ((0)),
    [Dobavljac] [int] NULL CONSTRAINT [DF_Adresar_Dobavljac] DEFAULT ((0)),
    [VrstaObveznika] [nvarchar](100) NULL,
    [Odgoda] [nvarchar](100) NULL,
    [gg_uid] [int] NULL CONSTRAINT [DF_Adresar_gg_uid] DEFAULT ((0)),
    [KontaktOsoba] [nvarchar](100) NULL,
    [Tel2] [nvarchar](100) NULL,
    [Tel3] [nvarchar](100) NULL,
    [Email] [nvarchar](100) NULL,
    [URL] [nvarchar](100) NULL,
    [Ziro1] [nvarchar](100) NULL,
    [Ziro2] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [IDPartneraVanjski] [int] NULL CONSTRAINT [DF_Adresar_IDPartneraVanjski] DEFAULT ((0)),
    [RazlogNeaktivnosti] [nvarchar](100) NULL,
    [IDPartneraVanjski2] [int] NULL CONSTRAINT [DF_Adresar_IDPartneraVanjski2] DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[AdresarEvidencijski](
    [Naziv] [nvarchar](100) NULL,
    [PB] [nvarchar](100) NULL,
    [Adresa] [nvarchar](500) NULL,
    [Grad] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [PTT] [nvarchar](50) NULL CONSTRAINT [DF_AdresarEvidencijski_PTT] DEFAULT (''),
    [MT] [int] NULL CONSTRAINT [DF_AdresarEvidencijski_MT] DEFAULT ((0)),
    [MB] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli](
    [Hrana] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [PP] [int] NULL CONSTRAINT [DF_Artikli_PP] DEFAULT ((0)),
    [StraniNaziv] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_StraniNaziv] DEFAULT (''),
    [Sifra] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_Sifra] DEFAULT (''),
    [PPDa] [int] NULL CONSTRAINT [DF_Artikli_PPDa] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_Naziv] DEFAULT (''),
    [Vrsta] [int] NULL CONSTRAINT [DF_Artikli_Vrsta] DEFAULT ((0)),
    [NAzivKasa] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_NAzivKasa] DEFAULT (''),
    [Porez] [int] NULL CONSTRAINT [DF_Artikli_Porez] DEFAULT ((0)),
    [Aktivan] [int] NULL CONSTRAINT [DF_Artikli_Aktivan] DEFAULT ((0)),
    [Slika] [int] NULL CONSTRAINT [DF_Artikli_Slika] DEFAULT ((0)),
    [Odjel] [int] NULL CONSTRAINT [DF_Artikli_Odjel] DEFAULT ((0)),
    [Picture] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_Picture] DEFAULT (''),
    [Opcija1] [nvarchar](100) NULL,
    [Opcija2] [nvarchar](100) NULL,
    [Opcija3] [nvarchar](100) NULL,
    [Opcija4] [nvarchar](100) NULL,
    [Opcija5] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL CONSTRAINT [DF_Artikli_VanjskiID] DEFAULT ((0)),
    [Promjena] [int] NULL CONSTRAINT [DF_Artikli_Promjena] DEFAULT ((0)),
    [Opis] [nvarchar](500) NULL CONSTRAINT [DF_Artikli_Opis] DEFAULT (''),
    [Printer] [int] NULL CONSTRAINT [DF_Artikli_Printer] DEFAULT ((0)),
    [Iden1] [int] NULL CONSTRAINT [DF_Artikli_Iden1] DEFAULT ((0)),
    [Iden2] [int] NULL CONSTRAINT [DF_Artikli_Iden2] DEFAULT ((0)),
    [Iden3] [int] NULL CONSTRAINT [DF_Artikli_Iden3] DEFAULT ((0)),
    [Iden4] [int] NULL CONSTRAINT [DF_Artikli_Iden4] DEFAULT ((0)),
    [Iden5] [int] NULL CONSTRAINT [DF_Artikli_Iden5] DEFAULT ((0)),
    [Orderman] [nvarchar](100) NULL,
    [Oman_ID] [int] NULL CONSTRAINT [DF_Artikli_Oman_ID] DEFAULT ((0)),
    [Kalo] [int] NULL CONSTRAINT [DF_Artikli_Kalo] DEFAULT ((0)),
    [OpisJela] [nvarchar](500) NULL CONSTRAINT [DF_Artikli_OpisJela] DEFAULT (''),
    [UserOrg] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_UserOrg] DEFAULT (''),
    [DatumOrg] [datetime] NULL,
    [Uskladjenje] [nvarchar](100) NULL,
    [RokUpotrebe] [nvarchar](100) NULL,
    [JMJ] [int] NULL CONSTRAINT [DF_Artikli_JMJ] DEFAULT ((0)),
    [IDOdjelVanjski] [int] NULL CONSTRAINT [DF_Artikli_IDOdjelVanjski] DEFAULT ((0)),
    [Skladistenje] [nvarchar](100) NULL,
    [ObvezneOpcije] [bit] NOT NULL CONSTRAINT [DF_Artikli_ObvezneOpcije] DEFAULT ((0)),
    [JMJDodatno] [nvarchar](100) NULL,
    [KoefJMJDodatno] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_KoefJMJDodatno] DEFAULT ((1)),
    [PredefPoruka] [nvarchar](500) NULL,
    [IDArtiklaVanjski] [int] NULL CONSTRAINT [DF_Artikli_IDArtiklaVanjski] DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_UserLast] DEFAULT (''),
    [DatumLast] [datetime] NULL,
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_Ambalaza] DEFAULT ((0)),
    [NazivTvrtke] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_NazivTvrtke] DEFAULT (''),
    [PB] [nvarchar](100) NULL CONSTRAINT [DF_Artikli_PB] DEFAULT (''),
    CONSTRAINT [PK_Artikli] PRIMARY KEY CLUSTERED ([ID] ASC),
    [DubravicaCombo] [bit] NOT NULL CONSTRAINT [DF_Artikli_DubravicaCombo] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Akcija](
    [MPC1] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_Akcija_MPC1] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [PopustP] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_Akcija_PopustP] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Artikli_Akcija_MT] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Artikli_Akcija_IDArtikla] DEFAULT ((0)),
    [DatumOd] [datetime] NULL,
    [DatumDo] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Dobavljaci](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Artikli_Dobavljaci_IDArtikla] DEFAULT ((0)),
    [IDDobavljaca] [int] NULL CONSTRAINT [DF_Artikli_Dobavljaci_IDDobavljaca] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Dodatno](
    [PolaPola] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_PolaPola] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Artikli_Dodatno_IDArtikla] DEFAULT ((0)),
    [Hotel] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_Hotel] DEFAULT ((0)),
    [UnosMase] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_UnosMase] DEFAULT ((0)),
    [DnevnaPonuda] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_DnevnaPonuda] DEFAULT ((0)),
    [Keub] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_Keub] DEFAULT ((0)),
    [GrupaKeub] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_GrupaKeub] DEFAULT ((0)),
    [PodgrupaKeub] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_PodgrupaKeub] DEFAULT ((0)),
    [DozvoljenPopustHAK] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_Dodatno_DozvoljenPopustHAK] DEFAULT ((0)),
    [DozvoljenPopust] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_Dodatno_DozvoljenPopust] DEFAULT ((0)),
    [MTCent] [nvarchar](100) NULL,
    [Proizvodjac] [nvarchar](100) NULL,
    [ZemljaPorijekla] [nvarchar](100) NULL,
    [Uvoznik] [nvarchar](100) NULL,
    [SifraNaVagi] [nvarchar](50) NULL,
    [IdeNaVagu] [int] NULL CONSTRAINT [DF_Artikli_Dodatno_IdeNaVagu] DEFAULT ((0)),
    [DirTipkaVaga] [nvarchar](100) NULL,
    [DozvoljenUnosCijeneUsluga] [decimal](18, 4) NULL CONSTRAINT [DF_Artikli_Dodatno_DozvoljenUnosCijeneUsluga] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Cjenik](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Cjenik_IDArtikla] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Cjenik_MT] DEFAULT ((0)),
    [Aktivan] [int] NULL CONSTRAINT [DF_Cjenik_Aktivan] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_Cjenik_Kasa] DEFAULT ((0)),
    [MPC1] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_MPC1] DEFAULT ((0)),
    [MPC2] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_MPC2] DEFAULT ((0)),
    [MPC3] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_MPC3] DEFAULT ((0)),
    [MPC4] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_MPC4] DEFAULT ((0)),
    [MPC5] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_MPC5] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_NC] DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL CONSTRAINT [DF_Cjenik_Rabat] DEFAULT ((0)),
    [UserKreiranja] [nvarchar](100) NULL,
    [DatumKreiranja] [datetime] NULL,
    [UserAktiviranja] [nvarchar](100) NULL,
    [DatumAktiviranja] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Cjenikarhiva](
    [ID] [bigint] NULL CONSTRAINT [DF_Cjenikarhiva_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[CjenikLoyality](
    [LoyalityKartica] [nvarchar](100) NULL,
    [MT] [int] NULL CONSTRAINT [DF_CjenikLoyality_MT] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_CjenikLoyality_IDArtikla] DEFAULT ((0)),
    [Odjel] [int] NULL CONSTRAINT [DF_CjenikLoyality_Odjel] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[CjenikPriprema](
    [MT] [int] NULL CONSTRAINT [DF_CjenikPriprema_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_CjenikPriprema_Kasa] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_CjenikPriprema_IDArtikla] DEFAULT ((0)),
    [MPC1] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_MPC1] DEFAULT ((0)),
    [MPC2] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_MPC2] DEFAULT ((0)),
    [MPC3] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_MPC3] DEFAULT ((0)),
    [MPC4] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_MPC4] DEFAULT ((0)),
    [MPC5] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_MPC5] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_NC] DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL CONSTRAINT [DF_CjenikPriprema_Rabat] DEFAULT ((0)),
    [UserKreiranja] [nvarchar](100) NULL,
    [DatumKreiranja] [datetime] NULL,
    [Poslano] [int] NULL CONSTRAINT [DF_CjenikPriprema_Poslano] DEFAULT ((0)),
    [DatumOd] [datetime] NULL CONSTRAINT [DF_CjenikPriprema_DatumOd] DEFAULT (getdate())
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Config](
    [MB] [nvarchar](50) NULL,
    [pb] [nvarchar](100) NULL,
    [NazivKorisnika] [nvarchar](100) NULL,
    [IDDB] [nvarchar](100) NOT NULL CONSTRAINT [DF_Config_IDDB] DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[DnevnaPonuda](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_DnevnaPonuda_IDArtikla] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_DnevnaPonuda_MT] DEFAULT ((0)),
    [datum] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Dostavljaci](
    [Ime] [nvarchar](100) NULL,
    [ID] [bigint] NULL CONSTRAINT [DF_Dostavljaci_ID] DEFAULT ((0)),
    [aktivan] [int] NULL CONSTRAINT [DF_Dostavljaci_aktivan] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Drzave](
    [ID] [bigint] NULL CONSTRAINT [DF_Drzave_ID] DEFAULT ((0)),
    [Drzava] [nvarchar](100) NULL,
    [Moneta] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[EAN](
    [EAN] [nvarchar](100) NULL,
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_EAN_IDArtikla] DEFAULT ((0)),
    [GlavniEAN] [int] NULL CONSTRAINT [DF_EAN_GlavniEAN] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[EANZbirni](
    [ZbirniEAN] [nvarchar](100) NULL,
    [EAN] [nvarchar](100) NULL,
    [Kolicina] [decimal](18, 3) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Favoriti](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Favoriti_IDArtikla] DEFAULT ((0)),
    [Mali] [int] NULL CONSTRAINT [DF_Favoriti_Mali] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Favoriti_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_Favoriti_Kasa] DEFAULT ((0)),
    [Slika] [varbinary](max) NULL,
    [Pozicija] [int] NULL CONSTRAINT [DF_Favoriti_Pozicija] DEFAULT ((0)),
    [Layer] [int] NULL CONSTRAINT [DF_Favoriti_Layer] DEFAULT ((0)),
    [Tekst] [nvarchar](500) NULL,
    [Boja] [int] NULL CONSTRAINT [DF_Favoriti_Boja] DEFAULT ((0)),
    [SlikaDA] [bit] NOT NULL CONSTRAINT [DF_Favoriti_SlikaDA] DEFAULT ((0)),
    [Font] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Gosti](
    [ImeGosta] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MB] [nvarchar](100) NULL,
    [PB] [nvarchar](100) NULL,
    [Adresa] [nvarchar](500) NULL,
    [PTT] [nvarchar](100) NULL,
    [Grad] [nvarchar](100) NULL,
    [Drzava] [nvarchar](100) NULL,
    [Tel1] [nvarchar](100) NULL,
    [Tel2] [nvarchar](100) NULL,
    [Tel3] [nvarchar](100) NULL,
    [Email] [nvarchar](100) NULL,
    CONSTRAINT [PK_Gosti] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[GostiPartneri](
    [IDGosta] [int] NULL CONSTRAINT [DF_GostiPartneri_IDGosta] DEFAULT ((0)),
    [IDPartnera] [int] NULL CONSTRAINT [DF_GostiPartneri_IDPartnera] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_GostiPartneri_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_GostiPartneri_Kasa] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_GostiPartneri_Stol] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[GrupeGastroArtikala](
    [NazivGrupe] [nvarchar](100) NULL,
    [IDGrupe] [int] NULL CONSTRAINT [DF_GrupeGastroArtikala_IDGrupe] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [VrstaArtikala] [nvarchar](100) NULL,
    [VrstaOpcije] [nvarchar](100) NULL,
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[GrupeOpcija](
    [IDGrupe] [int] IDENTITY(1,1) NOT NULL,
    [NazivGrupe] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_AktivneSobe](
    [IDSobe] [int] NULL CONSTRAINT [DF_H_AktivneSobe_IDSobe] DEFAULT ((0)),
    [IDRezervacije] [int] NULL CONSTRAINT [DF_H_AktivneSobe_IDRezervacije] DEFAULT ((0)),
    [NazivSobe] [nvarchar](100) NULL,
    [ImeGosta] [nvarchar](100) NULL,
    [IDTag] [int] NULL CONSTRAINT [DF_H_AktivneSobe_IDTag] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Glava](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Datum] [datetime] NULL,
    [MT] [int] NULL CONSTRAINT [DF_H_Glava_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_H_Glava_Kasa] DEFAULT ((0)),
    [BrojR1] [int] NULL CONSTRAINT [DF_H_Glava_BrojR1] DEFAULT ((0)),
    [DatumRacuna] [datetime] NULL,
    [Sat] [nvarchar](8) NULL,
    [Godina] [int] NULL CONSTRAINT [DF_H_Glava_Godina] DEFAULT ((0)),
    [BrRacuna] [int] NULL CONSTRAINT [DF_H_Glava_BrRacuna] DEFAULT ((0)),
    [DatumPlacanja] [datetime] NULL,
    [Operater] [int] NULL CONSTRAINT [DF_H_Glava_Operater] DEFAULT ((0)),
    [Kupac] [nvarchar](100) NULL,
    [Popust] [decimal](18, 4) NULL CONSTRAINT [DF_H_Glava_Popust] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_H_Glava_Stol] DEFAULT ((0)),
    [Vrstareprez] [nvarchar](100) NULL,
    [VrstaCijene] [int] NULL CONSTRAINT [DF_H_Glava_VrstaCijene] DEFAULT ((0)),
    [ZBO] [nvarchar](100) NULL CONSTRAINT [DF_H_Glava_ZBO] DEFAULT (''),
    [Sank] [int] NULL CONSTRAINT [DF_H_Glava_Sank] DEFAULT ((0)),
    [Prebaceno] [int] NULL CONSTRAINT [DF_H_Glava_Prebaceno] DEFAULT ((0)),
    [BrRacunaRecepcije] [int] NULL CONSTRAINT [DF_H_Glava_BrRacunaRecepcije] DEFAULT ((0)),
    [IDMPRGlave] [int] NULL CONSTRAINT [DF_H_Glava_IDMPRGlave] DEFAULT ((0)),
    [Loyalty] [int] NULL CONSTRAINT [DF_H_Glava_Loyalty] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_H_Glava_Z] DEFAULT ((0)),
    [Konobar] [int] NULL CONSTRAINT [DF_H_Glava_Konobar] DEFAULT ((0)),
    [IDRezervacije] [int] NULL CONSTRAINT [DF_H_Glava_IDRezervacije] DEFAULT ((0)),
    [IDSobe] [int] NULL CONSTRAINT [DF_H_Glava_IDSobe] DEFAULT ((0)),
    [NazivSobe] [nvarchar](100) NULL CONSTRAINT [DF_H_Glava_NazivSobe] DEFAULT (''),
    [IDOrg] [bigint] NULL CONSTRAINT [DF_H_Glava_IDOrg] DEFAULT ((0)),
    [BezPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_H_Glava_BezPoreza] DEFAULT ((0)),
    CONSTRAINT [PK_H_Glava] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Menu](
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_H_Menu_Kolicina] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_H_Menu_ID] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_H_Menu_IDArtikla] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_H_Menu_BrStavke] DEFAULT ((0)),
    [RBMenu] [int] NULL CONSTRAINT [DF_H_Menu_RBMenu] DEFAULT ((0)),
    [MenuGrupa] [nvarchar](100) NULL,
    [IDMenu] [int] NULL CONSTRAINT [DF_H_Menu_IDMenu] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_H_Menu_PDVID] DEFAULT ((0)),
    [PPID] [int] NULL CONSTRAINT [DF_H_Menu_PPID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Norm](
    [ID] [bigint] NULL CONSTRAINT [DF_H_Norm_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_H_Norm_BrStavke] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_H_Norm_Kolicina] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_H_Norm_IDArtikla] DEFAULT ((0)),
    [IDSastojka] [int] NULL CONSTRAINT [DF_H_Norm_IDSastojka] DEFAULT ((0)),
    [Normativ] [decimal](18, 4) NULL CONSTRAINT [DF_H_Norm_Normativ] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_H_Norm_NC] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Placanja](
    [IDPlacanja] [int] NULL CONSTRAINT [DF_H_Placanja_IDPlacanja] DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL CONSTRAINT [DF_H_Placanja_Iznos] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_H_Placanja_ID] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sifra] [int] NULL CONSTRAINT [DF_H_Placanja_Sifra] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Porezi](
    [PorezID] [int] NULL CONSTRAINT [DF_H_Porezi_PorezID] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_H_Porezi_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_H_Porezi_BrStavke] DEFAULT ((0)),
    [VrstaPoreza] [int] NULL CONSTRAINT [DF_H_Porezi_VrstaPoreza] DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL CONSTRAINT [DF_H_Porezi_Osnovica] DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL CONSTRAINT [DF_H_Porezi_Stopa] DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_H_Porezi_IznosPoreza] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Stavke](
    [ID] [bigint] NULL CONSTRAINT [DF_H_Stavke_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_H_Stavke_BrStavke] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_H_Stavke_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_Kolicina] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_NC] DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_Iznos] DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_IznosPoreza] DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_Osnovica] DEFAULT ((0)),
    [VrstaPoreza] [int] NULL CONSTRAINT [DF_H_Stavke_VrstaPoreza] DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_Stopa] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_MPC] DEFAULT ((0)),
    [Vrsta] [int] NULL CONSTRAINT [DF_H_Stavke_Vrsta] DEFAULT ((0)),
    [Popust] [numeric](18,8) NULL CONSTRAINT [DF_H_Stavke_Popust] DEFAULT ((0)),
    [NazivArtikla] [nvarchar](100) NULL CONSTRAINT [DF_H_Stavke_NazivArtikla] DEFAULT (''),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_H_Stavke_Ambalaza] DEFAULT ((0)),
    [ImeGosta] [nvarchar](100) NULL CONSTRAINT [DF_H_Stavke_ImeGosta] DEFAULT (''),
    [IDTag] [int] NULL CONSTRAINT [DF_H_Stavke_IDTag] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[HH](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_HH_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_HH_Kasa] DEFAULT ((0)),
    [Aktivan] [int] NULL CONSTRAINT [DF_HH_Aktivan] DEFAULT ((0)),
    [Automatski] [int] NULL CONSTRAINT [DF_HH_Automatski] DEFAULT ((0)),
    [DatumOd] [datetime] NULL,
    [DatumDo] [datetime] NULL,
    [DaniUTjednu] [int] NULL CONSTRAINT [DF_HH_DaniUTjednu] DEFAULT ((0)),
    [PonSatOd] [datetime] NULL,
    [PonSatDo] [datetime] NULL,
    [UtoSatOd] [datetime] NULL,
    [UtoSatDo] [datetime] NULL,
    [SriSatOd] [datetime] NULL,
    [SriSatDo] [datetime] NULL,
    [CetSatOd] [datetime] NULL,
    [CetSatDo] [datetime] NULL,
    [PetSatOd] [datetime] NULL,
    [PetSatDo] [datetime] NULL,
    [SubSatOd] [datetime] NULL,
    [SubSatDo] [datetime] NULL,
    [NedSatOd] [datetime] NULL,
    [NedSatDo] [datetime] NULL,
    [PrikaziOstaleArtikle] [int] NULL CONSTRAINT [DF_HH_PrikaziOstaleArtikle] DEFAULT ((0)),
    [DatumOrg] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[HHGlava](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Naziv] [nvarchar](100) NULL,
    [Vrsta] [int] NULL CONSTRAINT [DF_HHGlava_Vrsta] DEFAULT ((0)),
    [Postotak] [decimal](18, 2) NULL CONSTRAINT [DF_HHGlava_Postotak] DEFAULT ((0)),
    [VrstaCijene] [int] NULL CONSTRAINT [DF_HHGlava_VrstaCijene] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[HHStavke](
    [ID] [bigint] NULL CONSTRAINT [DF_HHStavke_ID] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_HHStavke_IDArtikla] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Identifikatori](
    [IdentID] [int] NULL CONSTRAINT [DF_Identifikatori_IdentID] DEFAULT ((0)),
    [NazivIdent] [nvarchar](255) NULL CONSTRAINT [DF_Identifikatori_NazivIdent] DEFAULT (''),
    [IDGrupe] [int] NULL CONSTRAINT [DF_Identifikatori_IDGrupe] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[IdentifikatoriGrupe](
    [IDGrupe] [int] NULL CONSTRAINT [DF_IdentifikatoriGrupe_IDGrupe] DEFAULT ((0)),
    [NazivGrupe] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[InventuraG](
    [DatumZaklj] [datetime] NULL,
    [MT] [int] NULL CONSTRAINT [DF_InventuraG_MT] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_InventuraG_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_InventuraG_Storno] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [BrInventure] [int] NULL CONSTRAINT [DF_InventuraG_BrInventure] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_InventuraG_Godina] DEFAULT ((0)),
    [VrstaInventure] [int] NULL CONSTRAINT [DF_InventuraG_VrstaInventure] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [Datum] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [IznosPrije] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraG_IznosPrije] DEFAULT ((0)),
    [IznosPoslije] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraG_IznosPoslije] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [ExportZaklj] [int] NULL CONSTRAINT [DF_InventuraG_ExportZaklj] DEFAULT ((0)),
    [ExportStorno] [int] NULL CONSTRAINT [DF_InventuraG_ExportStorno] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_InventuraG_Z] DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [InfokomStatus] [nvarchar](100) NULL,
    [DatumOtklj] [datetime] NULL,
    [UserOtklj] [nvarchar](100) NULL,
    [VrijediOd] [nvarchar](100) NULL,
    [RucnoKreiran] [nvarchar](100) NULL,
    [BrojZapisnika] [int] NULL CONSTRAINT [DF_InventuraG_BrojZapisnika] DEFAULT ((0)),
    [Broj] [int] NULL CONSTRAINT [DF_InventuraG_Broj] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[InventuraS](
    [ID] [bigint] NULL CONSTRAINT [DF_InventuraS_ID] DEFAULT ((0)),
    [KolicinaPoslije] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_KolicinaPoslije] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_InventuraS_IDArtikla] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_NC] DEFAULT ((0)),
    [KolicinaPrije] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_KolicinaPrije] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_MPC] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_InventuraS_BrStavke] DEFAULT ((0)),
    [Marza] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_Marza] DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_MarzaIznos] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_InventuraS_PDVID] DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_PDVStopa] DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_PDVIznos] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_Ambalaza] DEFAULT ((0)),
    [NovaMPC] [decimal](18, 4) NULL CONSTRAINT [DF_InventuraS_NovaMPC] DEFAULT ((0)),
    [IDZapisnika] [int] NULL CONSTRAINT [DF_InventuraS_IDZapisnika] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Jezici](
    [ID] [bigint] NULL CONSTRAINT [DF_Jezici_ID] DEFAULT ((0)),
    [Jezik] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[JMJ](
    [IDJMJ] [int] IDENTITY(1,1) NOT NULL,
    [NazivJMJ] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_KalkulacijeG_MT] DEFAULT ((0)),
    [Dobavljac] [int] NULL CONSTRAINT [DF_KalkulacijeG_Dobavljac] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Broj] [int] NULL CONSTRAINT [DF_KalkulacijeG_Broj] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_KalkulacijeG_Godina] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_KalkulacijeG_Zakljuceno] DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [DatumZaklj] [datetime] NULL,
    [Storno] [int] NULL CONSTRAINT [DF_KalkulacijeG_Storno] DEFAULT ((0)),
    [DeviznaKalk] [nvarchar](100) NULL,
    [VrijediOd] [datetime] NULL,
    [VrijediDo] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Aktivna] [int] NULL CONSTRAINT [DF_KalkulacijeG_Aktivna] DEFAULT ((0)),
    [UserAktiviranja] [nvarchar](100) NULL,
    [DatumAktiviranja] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [Valuta] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeG_Tecaj] DEFAULT ((0)),
    [IznosRn] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeG_IznosRn] DEFAULT ((0)),
    [IDPrimke] [int] NULL CONSTRAINT [DF_KalkulacijeG_IDPrimke] DEFAULT ((0)),
    [VanjskiID] [int] NULL CONSTRAINT [DF_KalkulacijeG_VanjskiID] DEFAULT ((0)),
    [InfokomStatus] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeProizvG](
    [ID] [bigint] NULL CONSTRAINT [DF_KalkulacijeProizvG_ID] DEFAULT ((0)),
    [DatumZaklj] [datetime] NULL,
    [RealDatumZaklj] [datetime] NULL,
    [Broj] [int] NULL CONSTRAINT [DF_KalkulacijeProizvG_Broj] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [VrstaSkladista] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [Zakljuceno] [int] NULL CONSTRAINT [DF_KalkulacijeProizvG_Zakljuceno] DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [Storno] [int] NULL CONSTRAINT [DF_KalkulacijeProizvG_Storno] DEFAULT ((0)),
    [UserStorno] [nvarchar](100) NULL,
    [RealDatumStorno] [datetime] NULL,
    [MT] [int] NULL CONSTRAINT [DF_KalkulacijeProizvG_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_KalkulacijeProizvG_Godina] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeProizvS](
    [ID] [bigint] NULL CONSTRAINT [DF_KalkulacijeProizvS_ID] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_KalkulacijeProizvS_IDArtikla] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeProizvS_NC] DEFAULT ((0)),
    [VPCInterna] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeProizvS_VPCInterna] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeS](
    [ID] [bigint] NULL CONSTRAINT [DF_KalkulacijeS_ID] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_KalkulacijeS_IDArtikla] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_NC] DEFAULT ((0)),
    [Marza_kn] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_Marza_kn] DEFAULT ((0)),
    [PDV_ID] [int] NULL CONSTRAINT [DF_KalkulacijeS_PDV_ID] DEFAULT ((0)),
    [PDV_P] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_PDV_P] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_Ambalaza] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_MPC] DEFAULT ((0)),
    [RB] [int] NULL CONSTRAINT [DF_KalkulacijeS_RB] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [PDV_kn] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_PDV_kn] DEFAULT ((0)),
    [ZadnjaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_ZadnjaCijena] DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_FakturnaCijena] DEFAULT ((0)),
    [RbtOsnovni_P] [int] NULL CONSTRAINT [DF_KalkulacijeS_RbtOsnovni_P] DEFAULT ((0)),
    [RbtOsnovni_KN] [int] NULL CONSTRAINT [DF_KalkulacijeS_RbtOsnovni_KN] DEFAULT ((0)),
    [Marza_P] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_Marza_P] DEFAULT ((0)),
    [UkupniRabat_P] [decimal](18, 4) NULL CONSTRAINT [DF_KalkulacijeS_UkupniRabat_P] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeT](
    [ID] [bigint] NULL CONSTRAINT [DF_KalkulacijeT_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Kase](
    [BrKase] [int] NULL CONSTRAINT [DF_Kase_BrKase] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Kase_MT] DEFAULT ((0)),
    [Tra1] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Tra1] DEFAULT (''),
    [Tra2] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Tra2] DEFAULT (''),
    [Tra3] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Tra3] DEFAULT (''),
    [Tra4] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Tra4] DEFAULT (''),
    [KategorijaCijene] [decimal](18, 4) NULL CONSTRAINT [DF_Kase_KategorijaCijene] DEFAULT ((0)),
    [NazivKase] [nvarchar](100) NULL CONSTRAINT [DF_Kase_NazivKase] DEFAULT (''),
    [Tra5] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Tra5] DEFAULT (''),
    [Funk1] [int] NULL CONSTRAINT [DF_Kase_Funk1] DEFAULT ((0)),
    [funk2] [int] NULL CONSTRAINT [DF_Kase_funk2] DEFAULT ((0)),
    [funk3] [int] NULL CONSTRAINT [DF_Kase_funk3] DEFAULT ((0)),
    [funk4] [int] NULL CONSTRAINT [DF_Kase_funk4] DEFAULT ((0)),
    [funk5] [int] NULL CONSTRAINT [DF_Kase_funk5] DEFAULT ((0)),
    [funk6] [int] NULL CONSTRAINT [DF_Kase_funk6] DEFAULT ((0)),
    [funk7] [int] NULL CONSTRAINT [DF_Kase_funk7] DEFAULT ((0)),
    [Funk8] [int] NULL CONSTRAINT [DF_Kase_Funk8] DEFAULT ((0)),
    [VanjskiID] [int] NULL CONSTRAINT [DF_Kase_VanjskiID] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL CONSTRAINT [DF_Kase_UserOrg] DEFAULT (''),
    [DatumOrg] [datetime] NULL,
    [POSPrinterID] [int] NULL CONSTRAINT [DF_Kase_POSPrinterID] DEFAULT ((0)),
    [Aktivno] [int] NULL CONSTRAINT [DF_Kase_Aktivno] DEFAULT ((0)),
    [Hea1] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Hea1] DEFAULT (''),
    [Hea2] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Hea2] DEFAULT (''),
    [Hea3] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Hea3] DEFAULT (''),
    [Hea4] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Hea4] DEFAULT (''),
    [Hea5] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Hea5] DEFAULT (''),
    [BoldHea1] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldHea1] DEFAULT ((0)),
    [BoldHea2] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldHea2] DEFAULT ((0)),
    [BoldHea3] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldHea3] DEFAULT ((0)),
    [BoldHea4] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldHea4] DEFAULT ((0)),
    [BoldHea5] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldHea5] DEFAULT ((0)),
    [BoldTra1] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldTra1] DEFAULT ((0)),
    [BoldTra2] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldTra2] DEFAULT ((0)),
    [BoldTra3] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldTra3] DEFAULT ((0)),
    [BoldTra4] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldTra4] DEFAULT ((0)),
    [BoldTra5] [bit] NOT NULL CONSTRAINT [DF_Kase_BoldTra5] DEFAULT ((0)),
    [Userlast] [nvarchar](100) NULL CONSTRAINT [DF_Kase_Userlast] DEFAULT (''),
    [DatumLast] [datetime] NULL,
    [hotel] [nvarchar](100) NULL,
    [funk9] [int] NULL CONSTRAINT [DF_Kase_funk9] DEFAULT ((0)),
    [funk10] [int] NULL CONSTRAINT [DF_Kase_funk10] DEFAULT ((0)),
    [funk11] [int] NULL CONSTRAINT [DF_Kase_funk11] DEFAULT ((0)),
    [funk12] [int] NULL CONSTRAINT [DF_Kase_funk12] DEFAULT ((0)),
    [funk13] [int] NULL CONSTRAINT [DF_Kase_funk13] DEFAULT ((0)),
    [funk14] [int] NULL CONSTRAINT [DF_Kase_funk14] DEFAULT ((0)),
    [infokomstatus] [nvarchar](100) NULL,
    [POSPrinterID2] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Knjigapopisa](
    [Godina] [int] NULL CONSTRAINT [DF_Knjigapopisa_Godina] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Knjigapopisa_MT] DEFAULT ((0)),
    [RB] [int] NULL CONSTRAINT [DF_Knjigapopisa_RB] DEFAULT ((0)),
    [Saldo] [decimal](18, 4) NULL CONSTRAINT [DF_Knjigapopisa_Saldo] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [NazivDokumenta] [nvarchar](100) NULL,
    [BrojDokumenta] [int] NULL CONSTRAINT [DF_Knjigapopisa_BrojDokumenta] DEFAULT ((0)),
    [Zaduzenje] [decimal](18, 4) NULL CONSTRAINT [DF_Knjigapopisa_Zaduzenje] DEFAULT ((0)),
    [Razduzenje] [decimal](18, 4) NULL CONSTRAINT [DF_Knjigapopisa_Razduzenje] DEFAULT ((0)),
    [VrstaDok] [nvarchar](100) NULL,
    [IDDok] [int] NULL CONSTRAINT [DF_Knjigapopisa_IDDok] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[limit_log](
    [kartica] [nvarchar](100) NULL,
    [datum] [datetime] NULL,
    [timestamp] [datetime] NULL,
    [iznos] [decimal](18, 4) NULL CONSTRAINT [DF_limit_log_iznos] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Lock](
    [LockDatum] [datetime] NULL,
    [MT] [int] NULL CONSTRAINT [DF_Lock_MT] DEFAULT ((0)),
    [RB] [int] NULL CONSTRAINT [DF_Lock_RB] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[LoyalityCard](
    [Kartica] [nvarchar](100) NULL,
    [Aktivan] [int] NULL CONSTRAINT [DF_LoyalityCard_Aktivan] DEFAULT ((0)),
    [NazivKorisnika] [nvarchar](100) NULL,
    [KorisnikOd] [datetime] NULL,
    [VrijediDo] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [SviArtikli] [nvarchar](100) NULL,
    [OIBKorisnika] [nvarchar](50) NULL,
    [AdresaKorisnika] [nvarchar](500) NULL,
    [PTT] [nvarchar](100) NULL,
    [Grad] [nvarchar](100) NULL,
    [EmailKorisnika] [nvarchar](100) NULL,
    [iznospopusta] [decimal](18, 4) NULL CONSTRAINT [DF_LoyalityCard_iznospopusta] DEFAULT ((0)),
    [RazlogNeaktivnosti] [nvarchar](100) NULL,
    [DopustenaPlacanja] [nvarchar](200) NULL CONSTRAINT [DF_LoyalityCard_DopustenaPlacanja] DEFAULT ('0'),
    [Cjenik] [bit] NULL CONSTRAINT [DF_LoyalityCard_Cjenik] DEFAULT ((0)),
    [Popust] [bit] NULL CONSTRAINT [DF_LoyalityCard_Popust] DEFAULT ((0)),
    [BrojCjenika] [int] NULL CONSTRAINT [DF_LoyalityCard_BrojCjenika] DEFAULT ((2))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MedjusklG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Godina] [int] NULL CONSTRAINT [DF_MedjusklG_Godina] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [RbMedjuskl] [int] NULL CONSTRAINT [DF_MedjusklG_RbMedjuskl] DEFAULT ((0)),
    [Dopremno] [int] NULL CONSTRAINT [DF_MedjusklG_Dopremno] DEFAULT ((0)),
    [Otpremno] [int] NULL CONSTRAINT [DF_MedjusklG_Otpremno] DEFAULT ((0)),
    [Ulaz] [int] NULL CONSTRAINT [DF_MedjusklG_Ulaz] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_MedjusklG_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_MedjusklG_Storno] DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL CONSTRAINT [DF_MedjusklG_Z] DEFAULT ((0)),
    [IDOrg] [bigint] NULL CONSTRAINT [DF_MedjusklG_IDOrg] DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MedjusklS](
    [IDGlave] [bigint] NULL CONSTRAINT [DF_MedjusklS_IDGlave] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_MedjusklS_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_Kolicina] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_NC] DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_MarzaIznos] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_MedjusklS_PDVID] DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_PDVStopa] DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_PDVIznos] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_MPC] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_Ambalaza] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [BrStavke] [int] NULL CONSTRAINT [DF_MedjusklS_BrStavke] DEFAULT ((0)),
    [UnesenaKolicina] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_UnesenaKolicina] DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_UnesenaCijena] DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_UdioJMJ] DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_FakturnaCijena] DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_Rabat] DEFAULT ((0)),
    [RabatIznos] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_RabatIznos] DEFAULT ((0)),
    [Marza] [decimal](18, 4) NULL CONSTRAINT [DF_MedjusklS_Marza] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MenuDesigner](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_MenuDesigner_IDArtikla] DEFAULT ((0)),
    [IDMenu] [int] NULL CONSTRAINT [DF_MenuDesigner_IDMenu] DEFAULT ((0)),
    [Grupa] [int] NULL CONSTRAINT [DF_MenuDesigner_Grupa] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_MenuDesigner_Kolicina] DEFAULT ((0)),
    [NazivGrupe] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Mprfaktura_tekst](
    [ID] [bigint] NULL CONSTRAINT [DF_Mprfaktura_tekst_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRGlava](
    [Popust] [numeric](18,8) NULL CONSTRAINT [DF_MPRGlava_Popust] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_MPRGlava_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_MPRGlava_Kasa] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_MPRGlava_Godina] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_MPRGlava_Z] DEFAULT ((0)),
    [BrRacuna] [int] NULL CONSTRAINT [DF_MPRGlava_BrRacuna] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sat] [nvarchar](8) NULL,
    [DatumRacuna] [datetime] NULL,
    [Operater] [int] NULL CONSTRAINT [DF_MPRGlava_Operater] DEFAULT ((0)),
    [Konobar] [int] NULL CONSTRAINT [DF_MPRGlava_Konobar] DEFAULT ((0)),
    [Kupac] [int] NULL CONSTRAINT [DF_MPRGlava_Kupac] DEFAULT ((0)),
    [BrojR1] [int] NULL CONSTRAINT [DF_MPRGlava_BrojR1] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_MPRGlava_Stol] DEFAULT ((0)),
    [Vrstareprez] [nvarchar](100) NULL,
    [Loyalty] [nvarchar](100) NULL CONSTRAINT [DF_MPRGlava_Loyalty] DEFAULT (''),
    [VrstaCijene] [int] NULL CONSTRAINT [DF_MPRGlava_VrstaCijene] DEFAULT ((0)),
    [ZBO] [nvarchar](100) NULL CONSTRAINT [DF_MPRGlava_ZBO] DEFAULT (''),
    [Fakturirano] [int] NULL CONSTRAINT [DF_MPRGlava_Fakturirano] DEFAULT ((0)),
    [BrojFakture] [int] NULL CONSTRAINT [DF_MPRGlava_BrojFakture] DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL CONSTRAINT [DF_MPRGlava_UserFakture] DEFAULT (''),
    [Napomena] [nvarchar](500) NULL CONSTRAINT [DF_MPRGlava_Napomena] DEFAULT (''),
    [Tekst] [nvarchar](500) NULL CONSTRAINT [DF_MPRGlava_Tekst] DEFAULT (''),
    [Dostava] [bit] NULL CONSTRAINT [DF_MPRGlava_Dostava] DEFAULT ((0)),
    [Dostavljac] [int] NULL CONSTRAINT [DF_MPRGlava_Dostavljac] DEFAULT ((0)),
    [BezPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_MPRGlava_BezPoreza] DEFAULT ((0)),
    [Tecaj] [decimal](18, 4) NULL CONSTRAINT [DF_MPRGlava_Tecaj] DEFAULT ((0)),
    [DrugaValuta] [nvarchar](100) NULL,
    [Smjena] [int] NULL CONSTRAINT [DF_MPRGlava_Smjena] DEFAULT ((0)),
    [KonobarZakljucen] [nvarchar](100) NULL,
    [Storno] [decimal](18, 2) NULL CONSTRAINT [DF_MPRGlava_Storno] DEFAULT ((0)),
    [TipGosta] [nvarchar](100) NULL,
    [Sank] [int] NULL CONSTRAINT [DF_MPRGlava_Sank] DEFAULT ((0)),
    [StornoVezaID] [bigint] NULL CONSTRAINT [DF_MPRGlava_StornoVezaID] DEFAULT ((0)),
    [ExportZaklj] [nvarchar](100) NULL,
    [Export] [nvarchar](100) NULL,
    [InfokomStatus] [nvarchar](100) NULL,
    [BrojPrimke] [int] NULL CONSTRAINT [DF_MPRGlava_BrojPrimke] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_MPRGlava_Zakljuceno] DEFAULT ((0)),
    [BrojPovrata] [decimal](18, 4) NULL CONSTRAINT [DF_MPRGlava_BrojPovrata] DEFAULT ((0)),
    [BrojOtpisa] [int] NULL CONSTRAINT [DF_MPRGlava_BrojOtpisa] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRMenu](
    [ID] [bigint] NULL CONSTRAINT [DF_MPRMenu_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_MPRMenu_BrStavke] DEFAULT ((0)),
    [RBMenu] [int] NULL CONSTRAINT [DF_MPRMenu_RBMenu] DEFAULT ((0)),
    [MenuGrupa] [nvarchar](100) NULL,
    [IDMenu] [int] NULL CONSTRAINT [DF_MPRMenu_IDMenu] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_MPRMenu_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_MPRMenu_Kolicina] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_MPRMenu_PDVID] DEFAULT ((0)),
    [PPID] [int] NULL CONSTRAINT [DF_MPRMenu_PPID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MprNorm](
    [ID] [bigint] NULL CONSTRAINT [DF_MprNorm_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_MprNorm_BrStavke] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_MprNorm_Kolicina] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_MprNorm_IDArtikla] DEFAULT ((0)),
    [IDSastojka] [int] NULL CONSTRAINT [DF_MprNorm_IDSastojka] DEFAULT ((0)),
    [Normativ] [decimal](18, 4) NULL CONSTRAINT [DF_MprNorm_Normativ] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_MprNorm_NC] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRPlacanja](
    [ID] [bigint] NULL CONSTRAINT [DF_MPRPlacanja_ID] DEFAULT ((0)),
    [IDPlacanja] [int] NULL CONSTRAINT [DF_MPRPlacanja_IDPlacanja] DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL CONSTRAINT [DF_MPRPlacanja_Iznos] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sifra] [nvarchar](50) NULL CONSTRAINT [DF_MPRPlacanja_Sifra] DEFAULT (''),
    [BrojKartice] [nvarchar](100) NULL CONSTRAINT [DF_MPRPlacanja_BrojKartice] DEFAULT (''),
    [BrojPotvrde] [nvarchar](100) NULL CONSTRAINT [DF_MPRPlacanja_BrojPotvrde] DEFAULT (''),
    [BrojOdobrenja] [nvarchar](100) NULL CONSTRAINT [DF_MPRPlacanja_BrojOdobrenja] DEFAULT (''),
    [BrojRata] [nvarchar](50) NULL CONSTRAINT [DF_MPRPlacanja_BrojRata] DEFAULT (''),
    [Odgoda] [nvarchar](100) NULL CONSTRAINT [DF_MPRPlacanja_Odgoda] DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRPorezi](
    [ID] [bigint] NULL CONSTRAINT [DF_MPRPorezi_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_MPRPorezi_BrStavke] DEFAULT ((0)),
    [VrstaPoreza] [int] NULL CONSTRAINT [DF_MPRPorezi_VrstaPoreza] DEFAULT ((0)),
    [PorezID] [int] NULL CONSTRAINT [DF_MPRPorezi_PorezID] DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL CONSTRAINT [DF_MPRPorezi_Stopa] DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL CONSTRAINT [DF_MPRPorezi_Osnovica] DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_MPRPorezi_IznosPoreza] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MprStavke](
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_MprStavke_Ambalaza] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_MprStavke_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_MprStavke_BrStavke] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_MprStavke_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_MprStavke_Kolicina] DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL CONSTRAINT [DF_MprStavke_Iznos] DEFAULT ((0)),
    [NazivArtikla] [nvarchar](100) NULL CONSTRAINT [DF_MprStavke_NazivArtikla] DEFAULT (''),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_MprStavke_MPC] DEFAULT ((0)),
    [Popust] [numeric](18,8) NULL CONSTRAINT [DF_MprStavke_Popust] DEFAULT ((0)),
    [VrstaCijene] [int] NULL CONSTRAINT [DF_MprStavke_VrstaCijene] DEFAULT ((0)),
    [NazivAkcije] [nvarchar](100) NULL CONSTRAINT [DF_MprStavke_NazivAkcije] DEFAULT (''),
    [Vrsta] [int] NULL CONSTRAINT [DF_MprStavke_Vrsta] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_MprStavke_NC] DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL CONSTRAINT [DF_MprStavke_Napomena] DEFAULT (''),
    [ID_HH] [int] NULL CONSTRAINT [DF_MprStavke_ID_HH] DEFAULT ((0)),
    [OpcijaIDGrupe1] [nvarchar](100) NULL,
    [OpcijaID1] [nvarchar](100) NULL,
    [OpcijaIDGrupe2] [nvarchar](100) NULL,
    [OpcijaID2] [nvarchar](100) NULL,
    [OpcijaIDGrupe3] [nvarchar](100) NULL,
    [OpcijaID3] [nvarchar](100) NULL,
    [OpcijaIDGrupe4] [nvarchar](100) NULL,
    [OpcijaID4] [nvarchar](100) NULL,
    [OpcijaIDGrupe5] [nvarchar](100) NULL,
    [OpcijaID5] [nvarchar](100) NULL,
    [IDGlave] [bigint] NULL CONSTRAINT [DF_MprStavke_IDGlave] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MT](
    [NoCook] [int] NULL CONSTRAINT [DF_MT_NoCook] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_MT_MT] DEFAULT ((0)),
    [VanjskiID] [int] NULL CONSTRAINT [DF_MT_VanjskiID] DEFAULT ((0)),
    [NazivMT] [nvarchar](100) NULL,
    [PTT] [nvarchar](100) NULL,
    [Grad] [nvarchar](100) NULL,
    [Centrala] [nvarchar](100) NULL,
    [KreiranjeDok] [nvarchar](100) NULL,
    [IDMTVanjski] [int] NULL CONSTRAINT [DF_MT_IDMTVanjski] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [Adresa] [nvarchar](500) NULL,
    [Drzava] [nvarchar](100) NULL,
    [Tel1] [nvarchar](100) NULL,
    [Tel2] [nvarchar](100) NULL,
    [Fax] [nvarchar](100) NULL,
    [Vrsta] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [Aktivan] [int] NULL CONSTRAINT [DF_MT_Aktivan] DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MTOper](
    [MT] [int] NULL CONSTRAINT [DF_MTOper_MT] DEFAULT ((0)),
    [IDOper] [int] NULL CONSTRAINT [DF_MTOper_IDOper] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MTPP](
    [Stopa] [decimal](18, 4) NULL CONSTRAINT [DF_MTPP_Stopa] DEFAULT ((0)),
    [PPID] [int] NULL CONSTRAINT [DF_MTPP_PPID] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_MTPP_MT] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarucivanjeG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Broj] [int] NULL CONSTRAINT [DF_NarucivanjeG_Broj] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_NarucivanjeG_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_NarucivanjeG_Godina] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_NarucivanjeG_Zakljuceno] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [InfokomBroj] [nvarchar](50) NULL CONSTRAINT [DF_NarucivanjeG_InfokomBroj] DEFAULT (''),
    CONSTRAINT [PK_NarucivanjeG] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarucivanjeS](
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_NarucivanjeS_Kolicina] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_NarucivanjeS_IDArtikla] DEFAULT ((0)),
    [IDGlave] [bigint] NULL CONSTRAINT [DF_NarucivanjeS_IDGlave] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_NarucivanjeS_BrStavke] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Narudzbe](
    [IDVeza] [int] NULL CONSTRAINT [DF_Narudzbe_IDVeza] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_Narudzbe_Kolicina] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_Narudzbe_Stol] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Narudzbe_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_Narudzbe_Kasa] DEFAULT ((0)),
    [Tanjur] [nvarchar](100) NULL,
    [BrojNarudzbe] [int] NULL CONSTRAINT [DF_Narudzbe_BrojNarudzbe] DEFAULT ((0)),
    [Printer] [int] NULL CONSTRAINT [DF_Narudzbe_Printer] DEFAULT ((0)),
    [Ispisano] [int] NOT NULL CONSTRAINT [DF_Narudzbe_Ispisano] DEFAULT ((0)),
    [Vrijeme] [datetime] NULL,
    [Status] [int] NULL CONSTRAINT [DF_Narudzbe_Status] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_Narudzbe_BrStavke] DEFAULT ((0)),
    [Operater] [int] NULL CONSTRAINT [DF_Narudzbe_Operater] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Narudzbe_IDArtikla] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL CONSTRAINT [DF_Narudzbe_Naziv] DEFAULT (''),
    [Cijena] [decimal](18, 4) NULL CONSTRAINT [DF_Narudzbe_Cijena] DEFAULT ((0)),
    [Vrsta] [int] NULL CONSTRAINT [DF_Narudzbe_Vrsta] DEFAULT ((0)),
    [PDV] [decimal](18, 4) NULL CONSTRAINT [DF_Narudzbe_PDV] DEFAULT ((0)),
    [PP] [nvarchar](100) NULL,
    [OmanFax] [nvarchar](max) NULL,
    [Fax_J] [nvarchar](100) NULL CONSTRAINT [DF_Narudzbe_Fax_J] DEFAULT (''),
    [OpcijaIDGrupe1] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaIDGrupe1] DEFAULT ((0)),
    [OpcijaID1] [nvarchar](100) NULL,
    [OpcijaIDGrupe2] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaIDGrupe2] DEFAULT ((0)),
    [OpcijaID2] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaID2] DEFAULT ((0)),
    [OpcijaIDGrupe3] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaIDGrupe3] DEFAULT ((0)),
    [OpcijaID3] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaID3] DEFAULT ((0)),
    [OpcijaIDGrupe4] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaIDGrupe4] DEFAULT ((0)),
    [OpcijaID4] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaID4] DEFAULT ((0)),
    [OpcijaIDGrupe5] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaIDGrupe5] DEFAULT ((0)),
    [OpcijaID5] [int] NULL CONSTRAINT [DF_Narudzbe_OpcijaID5] DEFAULT ((0)),
    [IDRacuna] [int] NULL CONSTRAINT [DF_Narudzbe_IDRacuna] DEFAULT ((0)),
    [UpdateID] [int] NULL CONSTRAINT [DF_Narudzbe_UpdateID] DEFAULT ((0)),
    [Stolica] [int] NULL CONSTRAINT [DF_Narudzbe_Stolica] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_Narudzbe_Ambalaza] DEFAULT ((0)),
    [Fax] [image] NULL CONSTRAINT [DF_Narudzbe_Fax] DEFAULT (''),
    [Dostava] [nvarchar](100) NULL,
    [VrstaCijene] [int] NULL CONSTRAINT [DF_Narudzbe_VrstaCijene] DEFAULT ((0)),
    [NazivAkcije] [nvarchar](100) NULL CONSTRAINT [DF_Narudzbe_NazivAkcije] DEFAULT (''),
    [ID_HH] [int] NULL CONSTRAINT [DF_Narudzbe_ID_HH] DEFAULT ((0)),
    [Popust] [numeric](18,8) NULL CONSTRAINT [DF_Narudzbe_Popust] DEFAULT ((0)),
    [VrijemeKucanja] [datetime] NULL,
    [Predracun] [int] NOT NULL CONSTRAINT [DF_Narudzbe_Predracun] DEFAULT ((0)),
    [DubravicaCombo] [nvarchar](100) NULL,
    [MenuPrilozi] [nvarchar](100) NULL,
    CONSTRAINT [PK_Narudzbe] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeCook](
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeCook_Kolicina] DEFAULT ((0)),
    [Ispisano] [int] NULL CONSTRAINT [DF_NarudzbeCook_Ispisano] DEFAULT ((0)),
    [Vrijeme] [datetime] NULL,
    [Status] [int] NULL CONSTRAINT [DF_NarudzbeCook_Status] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_NarudzbeCook_ID] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_NarudzbeCook_Stol] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_NarudzbeCook_BrStavke] DEFAULT ((0)),
    [Stolica] [int] NULL CONSTRAINT [DF_NarudzbeCook_Stolica] DEFAULT ((0)),
    [BrojNarudzbe] [int] NULL CONSTRAINT [DF_NarudzbeCook_BrojNarudzbe] DEFAULT ((0)),
    [Operater] [int] NULL CONSTRAINT [DF_NarudzbeCook_Operater] DEFAULT ((0)),
    [Tanjur] [nvarchar](100) NULL,
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_NarudzbeCook_IDArtikla] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [Cijena] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeCook_Cijena] DEFAULT ((0)),
    [Vrsta] [int] NULL CONSTRAINT [DF_NarudzbeCook_Vrsta] DEFAULT ((0)),
    [Printer] [nvarchar](100) NULL,
    [PDV] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeCook_PDV] DEFAULT ((0)),
    [PP] [nvarchar](100) NULL,
    [OmanFax] [nvarchar](max) NULL,
    [Fax_J] [nvarchar](100) NULL CONSTRAINT [DF_NarudzbeCook_Fax_J] DEFAULT (''),
    [OpcijaIDGrupe1] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaIDGrupe1] DEFAULT ((0)),
    [OpcijaID1] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaID1] DEFAULT ((0)),
    [OpcijaIDGrupe2] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaIDGrupe2] DEFAULT ((0)),
    [OpcijaID2] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaID2] DEFAULT ((0)),
    [OpcijaIDGrupe3] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaIDGrupe3] DEFAULT ((0)),
    [OpcijaID3] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaID3] DEFAULT ((0)),
    [OpcijaIDGrupe4] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaIDGrupe4] DEFAULT ((0)),
    [OpcijaID4] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaID4] DEFAULT ((0)),
    [OpcijaIDGrupe5] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaIDGrupe5] DEFAULT ((0)),
    [OpcijaID5] [int] NULL CONSTRAINT [DF_NarudzbeCook_OpcijaID5] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_NarudzbeCook_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_NarudzbeCook_Kasa] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeCook_Ambalaza] DEFAULT ((0)),
    [Dostava] [nvarchar](100) NULL,
    [VrijemeKucanja] [datetime] NULL,
    [Fax] [image] NULL,
    [VrijemeBrisanja] [datetime] NULL,
    [IDRacuna] [int] NULL CONSTRAINT [DF_NarudzbeCook_IDRacuna] DEFAULT ((0)),
    [UpdateID] [int] NULL CONSTRAINT [DF_NarudzbeCook_UpdateID] DEFAULT ((0)),
    [IDVeza] [int] NULL CONSTRAINT [DF_NarudzbeCook_IDVeza] DEFAULT ((0)),
    [VrijemePripreme] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeKolicinaCook](
    [ID] [bigint] NULL CONSTRAINT [DF_NarudzbeKolicinaCook_ID] DEFAULT ((0)),
    [StaraKolicina] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeKolicinaCook_StaraKolicina] DEFAULT ((0)),
    [NovaKolicina] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeKolicinaCook_NovaKolicina] DEFAULT ((0)),
    [Vrijeme] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeMenu](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_NarudzbeMenu_IDArtikla] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_NarudzbeMenu_ID] DEFAULT ((0)),
    [Grupa] [int] NULL CONSTRAINT [DF_NarudzbeMenu_Grupa] DEFAULT ((0)),
    [BrojNarudzbe] [int] NULL CONSTRAINT [DF_NarudzbeMenu_BrojNarudzbe] DEFAULT ((0)),
    [BrStavkeNarudzbe] [int] NULL CONSTRAINT [DF_NarudzbeMenu_BrStavkeNarudzbe] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_NarudzbeMenu_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_NarudzbeMenu_Kasa] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_NarudzbeMenu_Stol] DEFAULT ((0)),
    [BrStavkeMenu] [int] NULL CONSTRAINT [DF_NarudzbeMenu_BrStavkeMenu] DEFAULT ((0)),
    [IDMenu] [int] NULL CONSTRAINT [DF_NarudzbeMenu_IDMenu] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeMenu_Kolicina] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_NarudzbeMenu_PDVID] DEFAULT ((0)),
    [PPID] [int] NULL CONSTRAINT [DF_NarudzbeMenu_PPID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeMenuCook](
    [BrojNarudzbe] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_BrojNarudzbe] DEFAULT ((0)),
    [BrStavkeNarudzbe] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_BrStavkeNarudzbe] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_Kasa] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_Stol] DEFAULT ((0)),
    [BrStavkeMenu] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_BrStavkeMenu] DEFAULT ((0)),
    [IDMenu] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_IDMenu] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_NarudzbeMenuCook_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_NarudzbeMenuCook_Kolicina] DEFAULT ((0)),
    [Grupa] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_Grupa] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_PDVID] DEFAULT ((0)),
    [PPID] [int] NULL CONSTRAINT [DF_NarudzbeMenuCook_PPID] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_NarudzbeMenuCook_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Normativi](
    [IDSastojka] [int] NULL CONSTRAINT [DF_Normativi_IDSastojka] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Normativi_IDArtikla] DEFAULT ((0)),
    [NormativNeto] [decimal](18, 4) NULL CONSTRAINT [DF_Normativi_NormativNeto] DEFAULT ((0)),
    [NormativBruto] [decimal](18, 4) NULL CONSTRAINT [DF_Normativi_NormativBruto] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NormativiS](
    [IDSastojka] [int] NULL CONSTRAINT [DF_NormativiS_IDSastojka] DEFAULT ((0)),
    [NormativNeto] [decimal](18, 4) NULL CONSTRAINT [DF_NormativiS_NormativNeto] DEFAULT ((0)),
    [NormativBruto] [decimal](18, 4) NULL CONSTRAINT [DF_NormativiS_NormativBruto] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_NormativiS_IDArtikla] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Odjeli](
    [ID] [int] NULL CONSTRAINT [DF_Odjeli_ID] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [Sort] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL CONSTRAINT [DF_Odjeli_VanjskiID] DEFAULT ((0)),
    [StraniNaziv] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [Aktivan] [int] NOT NULL CONSTRAINT [DF_Odjeli_Aktivan] DEFAULT ((1))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OpcijeArtiklaGastro](
    [NazivOpcije] [nvarchar](100) NULL,
    [IDGrupe] [int] NULL CONSTRAINT [DF_OpcijeArtiklaGastro_IDGrupe] DEFAULT ((0)),
    [IDOpcije] [int] NULL CONSTRAINT [DF_OpcijeArtiklaGastro_IDOpcije] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OpcijeSOSP](
    [IDOpcije] [int] NULL CONSTRAINT [DF_OpcijeSOSP_IDOpcije] DEFAULT ((0)),
    [NazivOpcijeOper] [nvarchar](100) NULL,
    [IDGrupeOpcija] [int] NULL CONSTRAINT [DF_OpcijeSOSP_IDGrupeOpcija] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Operateri](
    [Aktivno] [int] NULL CONSTRAINT [DF_Operateri_Aktivno] DEFAULT ((0)),
    [KratkaSifra] [nvarchar](100) NULL CONSTRAINT [DF_Operateri_KratkaSifra] DEFAULT (''),
    [Sifra] [nvarchar](100) NULL CONSTRAINT [DF_Operateri_Sifra] DEFAULT (''),
    [UserName] [nvarchar](100) NULL CONSTRAINT [DF_Operateri_UserName] DEFAULT (''),
    [Pwd] [nvarchar](100) NULL,
    [MT] [int] NULL CONSTRAINT [DF_Operateri_MT] DEFAULT ((0)),
    [BrKase] [int] NULL CONSTRAINT [DF_Operateri_BrKase] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [PrebaciMTKasa] [bit] NOT NULL CONSTRAINT [DF_Operateri_PrebaciMTKasa] DEFAULT ((0)),
    [ImeOperatera] [nvarchar](100) NULL CONSTRAINT [DF_Operateri_ImeOperatera] DEFAULT (''),
    [vanjskiID] [int] NULL CONSTRAINT [DF_Operateri_vanjskiID] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL CONSTRAINT [DF_Operateri_UserOrg] DEFAULT (''),
    [DatumOrg] [datetime] NULL,
    [AD] [int] NULL CONSTRAINT [DF_Operateri_AD] DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL CONSTRAINT [DF_Operateri_UserLast] DEFAULT (''),
    [DatumLast] [datetime] NULL,
    CONSTRAINT [PK_Operateri] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OperateriOpcije](
    [IDOper] [int] NULL CONSTRAINT [DF_OperateriOpcije_IDOper] DEFAULT ((0)),
    [IDOpcijeOper] [int] NULL CONSTRAINT [DF_OperateriOpcije_IDOpcijeOper] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Orderman](
    [PotrebanInit] [int] NULL CONSTRAINT [DF_Orderman_PotrebanInit] DEFAULT ((0)),
    [printer1] [nvarchar](100) NULL,
    [printer2] [nvarchar](100) NULL,
    [printer3] [nvarchar](100) NULL,
    [printer4] [nvarchar](100) NULL,
    [printer5] [nvarchar](100) NULL,
    [samopor1] [bit] NULL,
    [samopor2] [bit] NULL,
    [samopor3] [bit] NULL,
    [samopor4] [bit] NULL,
    [samopor5] [bit] NULL,
    [slijediprn1] [nvarchar](100) NULL,
    [slijediprn2] [nvarchar](100) NULL,
    [slijediprn3] [nvarchar](100) NULL,
    [slijediprn4] [nvarchar](100) NULL,
    [slijediprn5] [nvarchar](100) NULL,
    [prefixstolprn1] [nvarchar](100) NULL,
    [prefixstolprn2] [nvarchar](100) NULL,
    [prefixstolprn3] [nvarchar](100) NULL,
    [prefixstolprn4] [nvarchar](100) NULL,
    [prefixstolprn5] [nvarchar](100) NULL,
    [POSprinter] [nvarchar](100) NULL,
    [MT] [int] NULL CONSTRAINT [DF_Orderman_MT] DEFAULT ((0)),
    [BrKase] [int] NULL CONSTRAINT [DF_Orderman_BrKase] DEFAULT ((0)),
    [RnPOS] [bit] NULL,
    [NarRn] [bit] NULL,
    [HardInit] [bit] NULL,
    [BeltPrinter] [bit] NULL,
    [PONPrinter] [nvarchar](100) NULL,
    [kopijaPOS1] [bit] NULL,
    [kopijaPOS2] [bit] NULL,
    [kopijaPOS3] [bit] NULL,
    [kopijaPOS4] [bit] NULL,
    [kopijaPOS5] [bit] NULL,
    [PratiALL1] [bit] NULL,
    [PratiALL2] [bit] NULL,
    [PratiALL3] [bit] NULL,
    [PratiALL4] [bit] NULL,
    [PratiALL5] [bit] NULL,
    [PotvPrem1] [bit] NULL,
    [PotvPrem2] [bit] NULL,
    [PotvPrem3] [bit] NULL,
    [PotvPrem4] [bit] NULL,
    [PotvPrem5] [bit] NULL,
    [brkopija1] [int] NULL CONSTRAINT [DF_Orderman_brkopija1] DEFAULT ((0)),
    [brkopija2] [int] NULL CONSTRAINT [DF_Orderman_brkopija2] DEFAULT ((0)),
    [brkopija3] [int] NULL CONSTRAINT [DF_Orderman_brkopija3] DEFAULT ((0)),
    [brkopija4] [int] NULL CONSTRAINT [DF_Orderman_brkopija4] DEFAULT ((0)),
    [brkopija5] [int] NULL CONSTRAINT [DF_Orderman_brkopija5] DEFAULT ((0)),
    [FontNar1] [nvarchar](100) NULL,
    [FontNar2] [nvarchar](100) NULL,
    [FontNar3] [nvarchar](100) NULL,
    [FontNar4] [nvarchar](100) NULL,
    [FontNar5] [nvarchar](100) NULL,
    [tipnar1] [nvarchar](100) NULL,
    [tipnar2] [nvarchar](100) NULL,
    [tipnar3] [nvarchar](100) NULL,
    [tipnar4] [nvarchar](100) NULL,
    [tipnar5] [nvarchar](100) NULL,
    [PodBrKase] [int] NULL CONSTRAINT [DF_Orderman_PodBrKase] DEFAULT ((0)),
    [SankKase] [int] NULL CONSTRAINT [DF_Orderman_SankKase] DEFAULT ((0)),
    [reader_timeout] [int] NULL CONSTRAINT [DF_Orderman_reader_timeout] DEFAULT ((0)),
    [tekst_ponude] [nvarchar](500) NULL CONSTRAINT [DF_Orderman_tekst_ponude] DEFAULT (''),
    [tip_ponude] [nvarchar](100) NULL CONSTRAINT [DF_Orderman_tip_ponude] DEFAULT (''),
    [def_stol_ponude] [nvarchar](100) NULL CONSTRAINT [DF_Orderman_def_stol_ponude] DEFAULT (''),
    [SerijskiBroj] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Ordermanporuke](
    [ID] [bigint] NULL CONSTRAINT [DF_Ordermanporuke_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpisG](
    [Godina] [int] NULL CONSTRAINT [DF_OtpisG_Godina] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [BrojOtpisa] [int] NULL CONSTRAINT [DF_OtpisG_BrojOtpisa] DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_OtpisG_MT] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_OtpisG_Zakljuceno] DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [Storno] [int] NULL CONSTRAINT [DF_OtpisG_Storno] DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL CONSTRAINT [DF_OtpisG_Z] DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpisS](
    [IDGlave] [bigint] NULL CONSTRAINT [DF_OtpisS_IDGlave] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_OtpisS_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_Kolicina] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_OtpisS_BrStavke] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_NC] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_MPC] DEFAULT ((0)),
    [IDProdArtikla] [int] NULL CONSTRAINT [DF_OtpisS_IDProdArtikla] DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_MarzaIznos] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_OtpisS_PDVID] DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_PDVStopa] DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_PDVIznos] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_Ambalaza] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [UnesenaKolicina] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_UnesenaKolicina] DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL CONSTRAINT [DF_OtpisS_UdioJMJ] DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpremnicaG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_OtpremnicaG_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_OtpremnicaG_Godina] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [Broj] [int] NULL CONSTRAINT [DF_OtpremnicaG_Broj] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_OtpremnicaG_Zakljuceno] DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [Storno] [int] NULL CONSTRAINT [DF_OtpremnicaG_Storno] DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [PartnerID] [int] NULL CONSTRAINT [DF_OtpremnicaG_PartnerID] DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL CONSTRAINT [DF_OtpremnicaG_Z] DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [VPRID] [int] NULL CONSTRAINT [DF_OtpremnicaG_VPRID] DEFAULT ((0)),
    [BrojFakture] [int] NULL CONSTRAINT [DF_OtpremnicaG_BrojFakture] DEFAULT ((0)),
    [Auto] [nvarchar](100) NULL,
    [Napomena2] [nvarchar](500) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpremnicaS](
    [ID] [bigint] NULL CONSTRAINT [DF_OtpremnicaS_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_OtpremnicaS_BrStavke] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_OtpremnicaS_Kolicina] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_OtpremnicaS_IDArtikla] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_OtpremnicaS_NC] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_OtpremnicaS_MPC] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Placanja](
    [MT] [int] NULL CONSTRAINT [DF_Placanja_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_Placanja_Godina] DEFAULT ((0)),
    [Ura] [int] NULL CONSTRAINT [DF_Placanja_Ura] DEFAULT ((0)),
    [Broj] [int] NULL CONSTRAINT [DF_Placanja_Broj] DEFAULT ((0)),
    [RB] [int] NULL CONSTRAINT [DF_Placanja_RB] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PonudaG](
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_PonudaG_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_PonudaG_Godina] DEFAULT ((0)),
    [Broj] [int] NULL CONSTRAINT [DF_PonudaG_Broj] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [VrijediDo] [nvarchar](100) NULL,
    [PartnerID] [int] NULL CONSTRAINT [DF_PonudaG_PartnerID] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_PonudaG_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_PonudaG_Storno] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL CONSTRAINT [DF_PonudaG_Z] DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [Valuta] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL CONSTRAINT [DF_PonudaG_Tecaj] DEFAULT ((0)),
    [BrojFakture] [int] NULL CONSTRAINT [DF_PonudaG_BrojFakture] DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL,
    [UserZakljFakture] [nvarchar](100) NULL,
    [DatumZakljFakture] [datetime] NULL,
    [UserStornoFakture] [nvarchar](100) NULL,
    [DatumStornoFakture] [datetime] NULL,
    [Napomena2] [nvarchar](500) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PonudaS](
    [ID] [bigint] NULL CONSTRAINT [DF_PonudaS_ID] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_PonudaS_IDArtikla] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PoreziPDV](
    [Kategorija] [nvarchar](100) NULL,
    [ID] [int] IDENTITY(1,1) NOT NULL,
    [Stopa] [decimal](18, 4) NULL CONSTRAINT [DF_PoreziPDV_Stopa] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [prerstopa] [decimal](18, 4) NULL CONSTRAINT [DF_PoreziPDV_prerstopa] DEFAULT ((0)),
    CONSTRAINT [PK_PoreziPDV] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PoreziPP](
    [Kategorija] [nvarchar](100) NULL,
    [ID] [int] IDENTITY(1,1) NOT NULL,
    [Naziv] [nvarchar](100) NULL,
    CONSTRAINT [PK_PoreziPP] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[POSPrinteri](
    [IDPrintera] [int] IDENTITY(1,1) NOT NULL,
    [NazivPrintera] [nvarchar](100) NULL,
    [ZnakovaUredu] [int] NOT NULL CONSTRAINT [DF_POSPrinteri_ZnakovaUredu] DEFAULT ((0)),
    [ESCBold] [nvarchar](100) NULL,
    [ESCUnBold] [nvarchar](100) NULL,
    [EscNoz] [nvarchar](100) NULL,
    [EscLadica] [nvarchar](100) NULL,
    [Feed] [int] NOT NULL CONSTRAINT [DF_POSPrinteri_Feed] DEFAULT ((0)),
    [Init] [nvarchar](100) NULL,
    [ESCSlika] [nvarchar](500) NULL,
    [PrintajHeader] [bit] NOT NULL CONSTRAINT [DF_POSPrinteri_PrintajHeader] DEFAULT ((1)),
    [PrintajFooter] [bit] NOT NULL CONSTRAINT [DF_POSPrinteri_PrintajFooter] DEFAULT ((1)),
    [ESCslip] [nvarchar](500) NULL,
    [ESCkontrolna] [nvarchar](500) NULL,
    [FeedSlipHeader] [int] NOT NULL CONSTRAINT [DF_POSPrinteri_FeedSlipHeader] DEFAULT ((0)),
    [ESCSlipKrajPapira] [nvarchar](500) NULL,
    [SlipBrojRedova] [int] NOT NULL CONSTRAINT [DF_POSPrinteri_SlipBrojRedova] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PovratG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_PovratG_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_PovratG_Godina] DEFAULT ((0)),
    [BrojPovrata] [decimal](18, 4) NULL CONSTRAINT [DF_PovratG_BrojPovrata] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [PartnerID] [int] NULL CONSTRAINT [DF_PovratG_PartnerID] DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [Zakljuceno] [int] NULL CONSTRAINT [DF_PovratG_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_PovratG_Storno] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [Z] [int] NULL CONSTRAINT [DF_PovratG_Z] DEFAULT ((0)),
    [ExportZaklj] [int] NULL CONSTRAINT [DF_PovratG_ExportZaklj] DEFAULT ((0)),
    [ExportStorno] [int] NULL CONSTRAINT [DF_PovratG_ExportStorno] DEFAULT ((0)),
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [InfokomStatus] [nvarchar](100) NULL,
    [DatumOtklj] [datetime] NULL,
    [UserOtklj] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL CONSTRAINT [DF_PovratG_VanjskiID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PovratS](
    [IDGlave] [bigint] NULL CONSTRAINT [DF_PovratS_IDGlave] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_PovratS_IDArtikla] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_PovratS_BrStavke] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_Kolicina] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_NC] DEFAULT ((0)),
    [Marza] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_Marza] DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_MarzaIznos] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_PovratS_PDVID] DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_PDVStopa] DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_PDVIznos] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_Ambalaza] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_MPC] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [KolicinaNesukladno] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_KolicinaNesukladno] DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_FakturnaCijena] DEFAULT ((0)),
    [UnesenaKolicina] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_UnesenaKolicina] DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_UnesenaCijena] DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_UdioJMJ] DEFAULT ((0)),
    [KolicinaPoslije] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_KolicinaPoslije] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Zaliha] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_Zaliha] DEFAULT ((0)),
    [NovaMPC] [decimal](18, 4) NULL CONSTRAINT [DF_PovratS_NovaMPC] DEFAULT ((0)),
    [IDZapisnika] [int] NULL CONSTRAINT [DF_PovratS_IDZapisnika] DEFAULT ((0)),
    CONSTRAINT [PK_PovratS] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PredefPoruke](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Poruka] [nvarchar](500) NULL,
    [Hrana] [int] NULL CONSTRAINT [DF_PredefPoruke_Hrana] DEFAULT ((0)),
    [Pice] [int] NULL CONSTRAINT [DF_PredefPoruke_Pice] DEFAULT ((0)),
    [Ostalo] [int] NULL CONSTRAINT [DF_PredefPoruke_Ostalo] DEFAULT ((0)),
    CONSTRAINT [PK_PredefPoruke] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PrimkeG](
    [Godina] [int] NULL CONSTRAINT [DF_PrimkeG_Godina] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [BrojPrimke] [int] NULL CONSTRAINT [DF_PrimkeG_BrojPrimke] DEFAULT ((0)),
    [Otpremnica] [nvarchar](100) NULL,
    [PartnerID] [int] NULL CONSTRAINT [DF_PrimkeG_PartnerID] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [MT] [int] NULL CONSTRAINT [DF_PrimkeG_MT] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_PrimkeG_Zakljuceno] DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [Storno] [int] NULL CONSTRAINT [DF_PrimkeG_Storno] DEFAULT ((0)),
    [Racun] [nvarchar](100) NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [UserStorno] [nvarchar](100) NULL,
    [RealDatumStorno] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL CONSTRAINT [DF_PrimkeG_Z] DEFAULT ((0)),
    [DatumOtklj] [datetime] NULL,
    [UserOtklj] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL CONSTRAINT [DF_PrimkeG_VanjskiID] DEFAULT ((0)),
    [InfokomStatus] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PrimkeS](
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_PrimkeS_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_Kolicina] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_NC] DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_PDVStopa] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_Ambalaza] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_MPC] DEFAULT ((0)),
    [IDGlave] [bigint] NULL CONSTRAINT [DF_PrimkeS_IDGlave] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_PrimkeS_BrStavke] DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_MarzaIznos] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_PrimkeS_PDVID] DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_PDVIznos] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [Marza] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_Marza] DEFAULT ((0)),
    [UnesenaKolicina] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_UnesenaKolicina] DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_UnesenaCijena] DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_UdioJMJ] DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_FakturnaCijena] DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_Rabat] DEFAULT ((0)),
    [RabatIznos] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeS_RabatIznos] DEFAULT ((0)),
    [IDULRacuna] [int] NULL CONSTRAINT [DF_PrimkeS_IDULRacuna] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PrimkeT](
    [id] [bigint] NULL CONSTRAINT [DF_PrimkeT_id] DEFAULT ((0)),
    [IznosKn] [decimal](18, 4) NULL CONSTRAINT [DF_PrimkeT_IznosKn] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ProizvodnjaG](
    [ID] [bigint] NULL CONSTRAINT [DF_ProizvodnjaG_ID] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_ProizvodnjaG_MT] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_ProizvodnjaG_Godina] DEFAULT ((0)),
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [Zakljuceno] [int] NULL CONSTRAINT [DF_ProizvodnjaG_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_ProizvodnjaG_Storno] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [BrojProizvodnje] [int] NULL CONSTRAINT [DF_ProizvodnjaG_BrojProizvodnje] DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [UserStorno] [nvarchar](100) NULL,
    [RealDatumStorno] [datetime] NULL,
    [VrstaSkladista] [nvarchar](10) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ProizvodnjaN](
    [Id] [bigint] NULL CONSTRAINT [DF_ProizvodnjaN_Id] DEFAULT ((0)),
    [IDSastojka] [int] NULL CONSTRAINT [DF_ProizvodnjaN_IDSastojka] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaN_Kolicina] DEFAULT ((0)),
    [NormativNetto] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaN_NormativNetto] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaN_NC] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaN_MPC] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_ProizvodnjaN_BrStavke] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ProizvodnjaS](
    [IDGlave] [bigint] NULL CONSTRAINT [DF_ProizvodnjaS_IDGlave] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_ProizvodnjaS_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaS_Kolicina] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaS_NC] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_ProizvodnjaS_MPC] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_ProizvodnjaS_BrStavke] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[racuni_gantner](
    [id_racuna] [int] NULL CONSTRAINT [DF_racuni_gantner_id_racuna] DEFAULT ((0)),
    [id_artikla] [int] NULL CONSTRAINT [DF_racuni_gantner_id_artikla] DEFAULT ((0)),
    [id_narudzbe] [int] NULL CONSTRAINT [DF_racuni_gantner_id_narudzbe] DEFAULT ((0)),
    [gantner_medij] [nvarchar](100) NULL CONSTRAINT [DF_racuni_gantner_gantner_medij] DEFAULT (''),
    [postpaid] [bit] NULL CONSTRAINT [DF_racuni_gantner_postpaid] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniG](
    [Popust] [numeric](18,8) NULL CONSTRAINT [DF_RacuniG_Popust] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [IDOrg] [bigint] NULL CONSTRAINT [DF_RacuniG_IDOrg] DEFAULT ((0)),
    [Storno] [decimal](18, 2) NULL CONSTRAINT [DF_RacuniG_Storno] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_RacuniG_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_RacuniG_Kasa] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_RacuniG_Z] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Godina] [int] NULL CONSTRAINT [DF_RacuniG_Godina] DEFAULT ((0)),
    [BrRacuna] [int] NULL CONSTRAINT [DF_RacuniG_BrRacuna] DEFAULT ((0)),
    [Sat] [nvarchar](8) NULL,
    [DatumRacuna] [datetime] NULL,
    [Operater] [int] NULL CONSTRAINT [DF_RacuniG_Operater] DEFAULT ((0)),
    [Konobar] [int] NULL CONSTRAINT [DF_RacuniG_Konobar] DEFAULT ((0)),
    [Kupac] [int] NULL CONSTRAINT [DF_RacuniG_Kupac] DEFAULT ((0)),
    [BrojR1] [int] NULL CONSTRAINT [DF_RacuniG_BrojR1] DEFAULT ((0)),
    [Stol] [int] NULL CONSTRAINT [DF_RacuniG_Stol] DEFAULT ((0)),
    [Vrstareprez] [nvarchar](100) NULL,
    [Loyalty] [nvarchar](100) NULL CONSTRAINT [DF_RacuniG_Loyalty] DEFAULT (''),
    [VrstaCijene] [int] NULL CONSTRAINT [DF_RacuniG_VrstaCijene] DEFAULT ((0)),
    [ZBO] [nvarchar](100) NULL CONSTRAINT [DF_RacuniG_ZBO] DEFAULT (''),
    [Fakturirano] [int] NULL CONSTRAINT [DF_RacuniG_Fakturirano] DEFAULT ((0)),
    [BrojFakture] [int] NULL CONSTRAINT [DF_RacuniG_BrojFakture] DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL CONSTRAINT [DF_RacuniG_UserFakture] DEFAULT (''),
    [Napomena] [nvarchar](500) NULL CONSTRAINT [DF_RacuniG_Napomena] DEFAULT (''),
    [Tekst] [nvarchar](500) NULL CONSTRAINT [DF_RacuniG_Tekst] DEFAULT (''),
    [Dostava] [bit] NULL CONSTRAINT [DF_RacuniG_Dostava] DEFAULT ((0)),
    [Dostavljac] [int] NULL CONSTRAINT [DF_RacuniG_Dostavljac] DEFAULT ((0)),
    [BezPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniG_BezPoreza] DEFAULT ((0)),
    [Tecaj] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniG_Tecaj] DEFAULT ((0)),
    [DrugaValuta] [nvarchar](100) NULL,
    [Smjena] [int] NULL CONSTRAINT [DF_RacuniG_Smjena] DEFAULT ((0)),
    [KonobarZakljucen] [int] NULL CONSTRAINT [DF_RacuniG_KonobarZakljucen] DEFAULT ((0)),
    [TipGosta] [nvarchar](100) NULL,
    [Sank] [nvarchar](100) NULL,
    [StornoVezaID] [bigint] NULL CONSTRAINT [DF_RacuniG_StornoVezaID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniMenu](
    [BrStavke] [int] NULL CONSTRAINT [DF_RacuniMenu_BrStavke] DEFAULT ((0)),
    [RBMenu] [int] NULL CONSTRAINT [DF_RacuniMenu_RBMenu] DEFAULT ((0)),
    [MenuGrupa] [nvarchar](100) NULL,
    [IDMenu] [int] NULL CONSTRAINT [DF_RacuniMenu_IDMenu] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_RacuniMenu_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniMenu_Kolicina] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_RacuniMenu_PDVID] DEFAULT ((0)),
    [PPID] [int] NULL CONSTRAINT [DF_RacuniMenu_PPID] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_RacuniMenu_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniN](
    [ID] [bigint] NULL CONSTRAINT [DF_RacuniN_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_RacuniN_BrStavke] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniN_Kolicina] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_RacuniN_IDArtikla] DEFAULT ((0)),
    [IDSastojka] [int] NULL CONSTRAINT [DF_RacuniN_IDSastojka] DEFAULT ((0)),
    [Normativ] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniN_Normativ] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniN_NC] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniP](
    [IDPlacanja] [int] NULL CONSTRAINT [DF_RacuniP_IDPlacanja] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_RacuniP_ID] DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniP_Iznos] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sifra] [nvarchar](100) NULL CONSTRAINT [DF_RacuniP_Sifra] DEFAULT (''),
    [BrojKartice] [nvarchar](100) NULL CONSTRAINT [DF_RacuniP_BrojKartice] DEFAULT (''),
    [BrojPotvrde] [nvarchar](100) NULL CONSTRAINT [DF_RacuniP_BrojPotvrde] DEFAULT (''),
    [BrojOdobrenja] [nvarchar](100) NULL CONSTRAINT [DF_RacuniP_BrojOdobrenja] DEFAULT (''),
    [BrojRata] [nvarchar](50) NULL CONSTRAINT [DF_RacuniP_BrojRata] DEFAULT (''),
    [Odgoda] [nvarchar](100) NULL CONSTRAINT [DF_RacuniP_Odgoda] DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniPorezi](
    [ID] [bigint] NULL CONSTRAINT [DF_RacuniPorezi_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_RacuniPorezi_BrStavke] DEFAULT ((0)),
    [VrstaPoreza] [int] NULL CONSTRAINT [DF_RacuniPorezi_VrstaPoreza] DEFAULT ((0)),
    [PorezID] [int] NULL CONSTRAINT [DF_RacuniPorezi_PorezID] DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniPorezi_Stopa] DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniPorezi_Osnovica] DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniPorezi_IznosPoreza] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniS](
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniS_Ambalaza] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_RacuniS_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_RacuniS_BrStavke] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_RacuniS_IDArtikla] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniS_Kolicina] DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniS_Iznos] DEFAULT ((0)),
    [NazivArtikla] [nvarchar](100) NULL CONSTRAINT [DF_RacuniS_NazivArtikla] DEFAULT (''),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniS_MPC] DEFAULT ((0)),
    [Popust] [numeric](18,8) NULL CONSTRAINT [DF_RacuniS_Popust] DEFAULT ((0)),
    [VrstaCijene] [int] NULL CONSTRAINT [DF_RacuniS_VrstaCijene] DEFAULT ((0)),
    [NazivAkcije] [nvarchar](100) NULL CONSTRAINT [DF_RacuniS_NazivAkcije] DEFAULT (''),
    [Vrsta] [int] NULL CONSTRAINT [DF_RacuniS_Vrsta] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_RacuniS_NC] DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL CONSTRAINT [DF_RacuniS_Napomena] DEFAULT (''),
    [ID_HH] [int] NULL CONSTRAINT [DF_RacuniS_ID_HH] DEFAULT ((0)),
    [OpcijaIDGrupe1] [nvarchar](100) NULL,
    [OpcijaID1] [nvarchar](100) NULL,
    [OpcijaIDGrupe2] [nvarchar](100) NULL,
    [OpcijaID2] [nvarchar](100) NULL,
    [OpcijaIDGrupe3] [nvarchar](100) NULL,
    [OpcijaID3] [nvarchar](100) NULL,
    [OpcijaIDGrupe4] [nvarchar](100) NULL,
    [OpcijaID4] [nvarchar](100) NULL,
    [OpcijaIDGrupe5] [nvarchar](100) NULL,
    [OpcijaID5] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RepkaKartice](
    [Ime] [nvarchar](100) NULL,
    [VrijediDo] [nvarchar](100) NULL,
    [Sifra] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[SmartUpd](
    [Aplikacija] [nvarchar](100) NULL,
    [Verzija] [nvarchar](100) NULL,
    [Datum] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Sortiranje](
    [RB] [int] NULL CONSTRAINT [DF_Sortiranje_RB] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Sortiranje_MT] DEFAULT ((0)),
    [BrKase] [int] NULL CONSTRAINT [DF_Sortiranje_BrKase] DEFAULT ((0)),
    [PodBrKase] [nvarchar](100) NULL,
    [IDOdjela] [int] NULL CONSTRAINT [DF_Sortiranje_IDOdjela] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_Sortiranje_IDArtikla] DEFAULT ((0)),
    [Vrsta] [int] NULL CONSTRAINT [DF_Sortiranje_Vrsta] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Tecaj](
    [NazivValute] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL CONSTRAINT [DF_Tecaj_Tecaj] DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[TipGosta](
    [Sifra] [nvarchar](100) NULL,
    [Naziv] [nvarchar](100) NULL,
    [Tip_cijene] [decimal](18, 4) NULL CONSTRAINT [DF_TipGosta_Tip_cijene] DEFAULT ((0)),
    [Pov_cijene] [decimal](18, 4) NULL CONSTRAINT [DF_TipGosta_Pov_cijene] DEFAULT ((0)),
    [Unos_ukup] [nvarchar](100) NULL CONSTRAINT [DF_TipGosta_Unos_ukup] DEFAULT (''),
    [Def_iznos] [decimal](18, 4) NULL CONSTRAINT [DF_TipGosta_Def_iznos] DEFAULT ((0)),
    [Potr_kart] [nvarchar](100) NULL CONSTRAINT [DF_TipGosta_Potr_kart] DEFAULT (''),
    [Dop_tip_pl] [nvarchar](100) NULL CONSTRAINT [DF_TipGosta_Dop_tip_pl] DEFAULT (''),
    [Zab_tip_pl] [nvarchar](100) NULL CONSTRAINT [DF_TipGosta_Zab_tip_pl] DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[TipkePlacanja](
    [BrTipke] [int] NULL CONSTRAINT [DF_TipkePlacanja_BrTipke] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_TipkePlacanja_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_TipkePlacanja_Kasa] DEFAULT ((0)),
    [IDPlacanja] [int] NULL CONSTRAINT [DF_TipkePlacanja_IDPlacanja] DEFAULT ((0)),
    [TekstTipke] [nvarchar](500) NULL,
    [PrikazSlike] [int] NULL CONSTRAINT [DF_TipkePlacanja_PrikazSlike] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[TMP_InventuraSKase](
    [MT] [int] NULL CONSTRAINT [DF_TMP_InventuraSKase_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_TMP_InventuraSKase_Kasa] DEFAULT ((0)),
    [InfokomStatus] [int] NULL CONSTRAINT [DF_TMP_InventuraSKase_InfokomStatus] DEFAULT ((0)),
    [Trg] [nvarchar](100) NULL,
    [RB] [int] NULL CONSTRAINT [DF_TMP_InventuraSKase_RB] DEFAULT ((0)),
    [BrListe] [int] NULL CONSTRAINT [DF_TMP_InventuraSKase_BrListe] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_TMP_InventuraSKase_IDArtikla] DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [KolicinaZbirno] [decimal](18, 4) NULL CONSTRAINT [DF_TMP_InventuraSKase_KolicinaZbirno] DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_TMP_InventuraSKase_Kolicina] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL CONSTRAINT [DF_TMP_InventuraSKase_MPC] DEFAULT ((0)),
    [KalkulacijaOk] [int] NULL CONSTRAINT [DF_TMP_InventuraSKase_KalkulacijaOk] DEFAULT ((0)),
    [EAN] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[UpdateDB](
    [MT] [int] NULL CONSTRAINT [DF_UpdateDB_MT] DEFAULT ((0)),
    [PoslovniProstorPrijavljen] [int] NULL CONSTRAINT [DF_UpdateDB_PoslovniProstorPrijavljen] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_UpdateDB_Kasa] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_UpdateDB_Godina] DEFAULT ((0)),
    [BrRacuna] [int] NULL CONSTRAINT [DF_UpdateDB_BrRacuna] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[UreIre](
    [Ura] [nvarchar](100) NULL,
    [mt] [int] NULL CONSTRAINT [DF_UreIre_mt] DEFAULT ((0)),
    [godina] [int] NULL CONSTRAINT [DF_UreIre_godina] DEFAULT ((0)),
    [Broj] [int] NULL CONSTRAINT [DF_UreIre_Broj] DEFAULT ((0)),
    [Poslano] [int] NULL CONSTRAINT [DF_UreIre_Poslano] DEFAULT ((0)),
    [VrstaDokumenta] [int] NULL CONSTRAINT [DF_UreIre_VrstaDokumenta] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Vaga](
    [Flag] [nvarchar](10) NULL,
    [ZnamSifre] [int] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VPRGlava](
    [MT] [int] NULL CONSTRAINT [DF_VPRGlava_MT] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Datum] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [Godina] [int] NULL CONSTRAINT [DF_VPRGlava_Godina] DEFAULT ((0)),
    [Broj] [int] NULL CONSTRAINT [DF_VPRGlava_Broj] DEFAULT ((0)),
    [PartnerID] [int] NULL CONSTRAINT [DF_VPRGlava_PartnerID] DEFAULT ((0)),
    [Otpremnica] [nvarchar](100) NULL,
    [Racun] [nvarchar](100) NULL,
    [Zakljuceno] [int] NULL CONSTRAINT [DF_VPRGlava_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_VPRGlava_Storno] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL CONSTRAINT [DF_VPRGlava_Z] DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [Dospijece] [datetime] NULL,
    [BrojFakture] [int] NULL CONSTRAINT [DF_VPRGlava_BrojFakture] DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL,
    [UserZakljFakture] [nvarchar](100) NULL,
    [DatumZakljFakture] [datetime] NULL,
    [UserStornoFakture] [nvarchar](100) NULL,
    [DatumStornoFakture] [datetime] NULL,
    [Valuta] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL CONSTRAINT [DF_VPRGlava_Tecaj] DEFAULT ((0)),
    [Napomena2] [nvarchar](500) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VPRStavke](
    [kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_VPRStavke_kolicina] DEFAULT ((0)),
    [VPC] [decimal](18, 4) NULL CONSTRAINT [DF_VPRStavke_VPC] DEFAULT ((0)),
    [ID] [bigint] NULL CONSTRAINT [DF_VPRStavke_ID] DEFAULT ((0)),
    [BrStavke] [int] NULL,
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_VPRStavke_IDArtikla] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_VPRStavke_NC] DEFAULT ((0)),
    [ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_VPRStavke_ambalaza] DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL,
    [PDVID] [int] NULL,
    [PDVStopa] [decimal](18, 4) NULL,
    [PDVIznos] [decimal](18, 4) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VPRStavkeValuta](
    [ID] [bigint] NULL CONSTRAINT [DF_VPRStavkeValuta_ID] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VrstePlacanja](
    [Naziv] [nvarchar](100) NULL CONSTRAINT [DF_VrstePlacanja_Naziv] DEFAULT (''),
    [ID] [bigint] NULL CONSTRAINT [DF_VrstePlacanja_ID] DEFAULT ((0)),
    [Vrsta] [int] NULL CONSTRAINT [DF_VrstePlacanja_Vrsta] DEFAULT ((0)),
    [VanjskiID] [int] NULL CONSTRAINT [DF_VrstePlacanja_VanjskiID] DEFAULT ((0)),
    [Slika] [nvarchar](500) NULL,
    [IDPlacanjaVanjski] [int] NULL CONSTRAINT [DF_VrstePlacanja_IDPlacanjaVanjski] DEFAULT ((0)),
    [Popust] [decimal](18, 4) NULL CONSTRAINT [DF_VrstePlacanja_Popust] DEFAULT ((0)),
    [Aktivno] [int] NULL CONSTRAINT [DF_VrstePlacanja_Aktivno] DEFAULT ((0)),
    [ObaveznaIdentifikacija] [int] NULL CONSTRAINT [DF_VrstePlacanja_ObaveznaIdentifikacija] DEFAULT ((0)),
    [NazivEFT] [nvarchar](100) NULL CONSTRAINT [DF_VrstePlacanja_NazivEFT] DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Z](
    [Otvoreno] [int] NULL CONSTRAINT [DF_Z_Otvoreno] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Z_MT] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_Z_Z] DEFAULT ((0)),
    [Godina] [int] NULL CONSTRAINT [DF_Z_Godina] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [DatumOtvaranja] [datetime] NULL,
    [UserOtvaranja] [nvarchar](100) NULL,
    [UserZatvaranja] [nvarchar](100) NULL,
    [DatumZatvaranja] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Z_log](
    [Godina] [int] NULL CONSTRAINT [DF_Z_log_Godina] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_Z_log_MT] DEFAULT ((0)),
    [Kasa] [int] NULL CONSTRAINT [DF_Z_log_Kasa] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_Z_log_Z] DEFAULT ((0)),
    [IDOperatera] [int] NULL CONSTRAINT [DF_Z_log_IDOperatera] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Vrsta] [int] NULL CONSTRAINT [DF_Z_log_Vrsta] DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ZapisnikG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Godina] [int] NULL CONSTRAINT [DF_ZapisnikG_Godina] DEFAULT ((0)),
    [MT] [int] NULL CONSTRAINT [DF_ZapisnikG_MT] DEFAULT ((0)),
    [BrojZapisnika] [int] NULL CONSTRAINT [DF_ZapisnikG_BrojZapisnika] DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [DokumentUzrokVrsta] [int] NULL CONSTRAINT [DF_ZapisnikG_DokumentUzrokVrsta] DEFAULT ((0)),
    [DokumentUzrokID] [int] NULL CONSTRAINT [DF_ZapisnikG_DokumentUzrokID] DEFAULT ((0)),
    [Zakljuceno] [int] NULL CONSTRAINT [DF_ZapisnikG_Zakljuceno] DEFAULT ((0)),
    [Storno] [int] NULL CONSTRAINT [DF_ZapisnikG_Storno] DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [ExportZaklj] [int] NULL CONSTRAINT [DF_ZapisnikG_ExportZaklj] DEFAULT ((0)),
    [ExportStorno] [int] NULL CONSTRAINT [DF_ZapisnikG_ExportStorno] DEFAULT ((0)),
    [Z] [int] NULL CONSTRAINT [DF_ZapisnikG_Z] DEFAULT ((0)),
    [DatumZaklj] [datetime] NULL,
    [RealDatumZaklj] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [DatumStorno] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ZapisnikS](
    [IDZapisnika] [int] NULL CONSTRAINT [DF_ZapisnikS_IDZapisnika] DEFAULT ((0)),
    [BrStavke] [int] NULL CONSTRAINT [DF_ZapisnikS_BrStavke] DEFAULT ((0)),
    [IDArtikla] [bigint] NULL CONSTRAINT [DF_ZapisnikS_IDArtikla] DEFAULT ((0)),
    [Zaliha] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_Zaliha] DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_NC] DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_FakturnaCijena] DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_Rabat] DEFAULT ((0)),
    [RabatIznos] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_RabatIznos] DEFAULT ((0)),
    [PDVID] [int] NULL CONSTRAINT [DF_ZapisnikS_PDVID] DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_PDVStopa] DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_PDVIznos] DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_Ambalaza] DEFAULT ((0)),
    [NovaMPC] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_NovaMPC] DEFAULT ((0)),
    [StaraMPC] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_StaraMPC] DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [StaraNC] [nvarchar](100) NULL,
    [Kolicina] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_Kolicina] DEFAULT ((0)),
    [mpc] [decimal](18, 4) NULL CONSTRAINT [DF_ZapisnikS_mpc] DEFAULT ((0)),
    [IDGlave] [bigint] NULL CONSTRAINT [DF_ZapisnikS_IDGlave] DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_ZapisnikS] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

-- The version row ProvjeriVerziju and UpdateBaze read before anything else: version 0 makes
-- the program's first start run its full upgrade.
CREATE TABLE [dbo].[StolLock](
    [MT] [bigint] NOT NULL,
    [Kasa] [bigint] NOT NULL,
    [Stol] [bigint] NOT NULL,
    [DatumLock] [datetime] NULL,
    CONSTRAINT [PK_StolLock] PRIMARY KEY CLUSTERED ([MT] ASC, [Kasa] ASC, [Stol] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[UdaljeneKonekcije](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Server] [nvarchar](100) NOT NULL CONSTRAINT [DF_Table_1_Server1] DEFAULT (''),
    [Baza] [nvarchar](100) NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_Baza] DEFAULT (''),
    [KorisnickoIme] [nvarchar](100) NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_KorisnickoIme] DEFAULT (''),
    [Lozinka] [nvarchar](100) NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_Lozinka] DEFAULT (''),
    [Port] [int] NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_Port] DEFAULT ((0)),
    [AzurirajMaticnePodatke] [bit] NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_AzurirajMaticnePodatke] DEFAULT ((0)),
    [CitajZalihu] [bit] NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_CitajZalihu] DEFAULT ((0)),
    [IDDB] [nvarchar](100) NOT NULL DEFAULT (''),
    [MTGlavnaDB] [bit] NOT NULL DEFAULT ((0)),
    [MT] [bigint] NOT NULL DEFAULT ((0)),
    [BrKase] [bigint] NOT NULL DEFAULT ((0)),
    [Centrala] [bit] NOT NULL CONSTRAINT [DF_UdaljeneKonekcije_Centrala] DEFAULT ((0)),
    CONSTRAINT [PK_UdaljeneKonekcije] PRIMARY KEY CLUSTERED ([ID] ASC),
    [SlanjeDirektnaKomunikacija] [bit] NOT NULL DEFAULT ((0)),
    [SmartComm] [bit] NOT NULL DEFAULT ((0)),
    [GoogleDiskPath] [nvarchar](200) NOT NULL DEFAULT (''),
    [Server2] [nvarchar](100) NOT NULL DEFAULT (''),
    [Port2] [int] NOT NULL DEFAULT ((0)),
    [Naziv] [nvarchar](50) NOT NULL DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[DBGLAVNA](
    [IDDB_GLAVNA] [nvarchar](100) NOT NULL DEFAULT ('')
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Dozvole_dok_MT](
    [MT] [int] NOT NULL,
    [UlDok] [bit] NOT NULL DEFAULT (0),
    [IzlDok] [bit] NOT NULL DEFAULT (0),
    [KalkTrg] [bit] NOT NULL DEFAULT (0),
    [KalkPro] [bit] NOT NULL DEFAULT (0),
    [PrimkaKalkulacija] [bit] NOT NULL DEFAULT (0),
    [SyncIzvor_IzlDok] [bit] NOT NULL DEFAULT (0),
    [SyncUlDok] [bit] NOT NULL DEFAULT (0),
    CONSTRAINT [PK_Dozvole_dok_MT] PRIMARY KEY CLUSTERED ([MT] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Rezervacije](
    [ID] [int] IDENTITY(1,1) NOT NULL,
    [Datum] [datetime] NOT NULL DEFAULT (0),
    [Naziv] [nvarchar](50) NOT NULL DEFAULT (''),
    [Napomena] [nvarchar](255) NOT NULL DEFAULT (''),
    [Stranka] [int] NOT NULL DEFAULT (0),
    [Zavrseno] [bit] NOT NULL DEFAULT (0),
    [Stol] [int] NOT NULL DEFAULT ((-1)),
    [Datum_do] [datetime] NULL,
    CONSTRAINT [PK_Rezervacije] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Pretvorba](
    [IDArtikla] [bigint] NOT NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OrdermanScanCode](
    [IDStavke] [bigint] NOT NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VagaTipke](
    [IDArtikla] [bigint] NOT NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ZalihaArhiva](
    [IDArtikla] [bigint] NOT NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ZalihaPopis](
    [IDArtikla] [bigint] NOT NULL DEFAULT ((0))
) ON [PRIMARY]
GO

INSERT INTO [dbo].[SmartVerzije] ([SO], [SP], [SC], [SR]) VALUES ('0.0.0.0', '0.0.0.0', '', '')
GO

-- The one settings row the program reads with SELECT … FROM Config.
INSERT INTO [dbo].[Config] ([NazivKorisnika]) VALUES ('')
GO

-- The VAT rates of a Croatian till (25, 13, 5 and 0 %), as the VAT form (frmPoreziPDV) saves a new
-- rate; its other columns come from the upgrade's defaults. The login's InitPoreza ends the program
-- when PoreziPDV is empty, and the VAT form opens only after a login.
INSERT INTO [dbo].[PoreziPDV] ([Naziv], [Stopa], [Kategorija]) VALUES ('PDV 25%', 25, '')
INSERT INTO [dbo].[PoreziPDV] ([Naziv], [Stopa], [Kategorija]) VALUES ('PDV 13%', 13, '')
INSERT INTO [dbo].[PoreziPDV] ([Naziv], [Stopa], [Kategorija]) VALUES ('PDV 5%', 5, '')
INSERT INTO [dbo].[PoreziPDV] ([Naziv], [Stopa], [Kategorija]) VALUES ('PDV 0%', 0, '')
GO
