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
    [PTT] [nvarchar](100) NULL,
    [Grad] [nvarchar](100) NULL,
    [Drzava] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [MB] [nvarchar](100) NULL,
    [NazivTvrtke] [nvarchar](100) NULL,
    [Tel1] [nvarchar](100) NULL,
    [Fax] [nvarchar](100) NULL,
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrojUgovora] [int] NULL DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL DEFAULT ((0)),
    [Kupac] [nvarchar](100) NULL,
    [Aktivan] [int] NULL DEFAULT ((0)),
    [Dobavljac] [nvarchar](100) NULL,
    [VrstaObveznika] [nvarchar](100) NULL,
    [Odgoda] [nvarchar](100) NULL,
    [gg_uid] [int] NULL DEFAULT ((0)),
    [KontaktOsoba] [nvarchar](100) NULL,
    [Tel2] [nvarchar](100) NULL,
    [Tel3] [nvarchar](100) NULL,
    [Email] [nvarchar](100) NULL,
    [URL] [nvarchar](100) NULL,
    [Ziro1] [nvarchar](100) NULL,
    [Ziro2] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [IDPartneraVanjski] [int] NULL DEFAULT ((0)),
    [RazlogNeaktivnosti] [nvarchar](100) NULL,
    [IDPartneraVanjski2] [int] NULL DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [id_partner] [int] NULL DEFAULT ((0)),
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[AdresarEvidencijski](
    [Naziv] [nvarchar](100) NULL,
    [PB] [nvarchar](100) NULL,
    [Adresa] [nvarchar](500) NULL,
    [Grad] [nvarchar](100) NULL,
    [ID] [bigint] NULL DEFAULT ((0)),
    [PTT] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [MB] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli](
    [Hrana] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [PP] [nvarchar](100) NULL,
    [StraniNaziv] [nvarchar](100) NULL,
    [Sifra] [nvarchar](100) NULL,
    [PPDa] [int] NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [Vrsta] [int] NULL DEFAULT ((0)),
    [NAzivKasa] [nvarchar](100) NULL,
    [Porez] [decimal](18, 4) NULL DEFAULT ((0)),
    [Aktivan] [int] NULL DEFAULT ((0)),
    [Slika] [int] NULL DEFAULT ((0)),
    [Odjel] [int] NULL DEFAULT ((0)),
    [Picture] [nvarchar](100) NULL,
    [Opcija1] [nvarchar](100) NULL,
    [Opcija2] [nvarchar](100) NULL,
    [Opcija3] [nvarchar](100) NULL,
    [Opcija4] [nvarchar](100) NULL,
    [Opcija5] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [Promjena] [int] NULL DEFAULT ((0)),
    [Opis] [nvarchar](500) NULL,
    [Printer] [int] NULL DEFAULT ((0)),
    [Iden1] [int] NULL DEFAULT ((0)),
    [Iden2] [int] NULL DEFAULT ((0)),
    [Iden3] [int] NULL DEFAULT ((0)),
    [Iden4] [int] NULL DEFAULT ((0)),
    [Iden5] [int] NULL DEFAULT ((0)),
    [Orderman] [nvarchar](100) NULL,
    [Oman_ID] [int] NULL DEFAULT ((0)),
    [Kalo] [int] NULL DEFAULT ((0)),
    [OpisJela] [nvarchar](500) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [Uskladjenje] [nvarchar](100) NULL,
    [RokUpotrebe] [nvarchar](100) NULL,
    [JMJ] [nvarchar](100) NULL,
    [IDOdjelVanjski] [int] NULL DEFAULT ((0)),
    [Skladistenje] [nvarchar](100) NULL,
    [ObvezneOpcije] [nvarchar](100) NULL,
    [JMJDodatno] [nvarchar](100) NULL,
    [KoefJMJDodatno] [decimal](18, 4) NULL DEFAULT ((0)),
    [PredefPoruka] [nvarchar](500) NULL,
    [IDArtiklaVanjski] [int] NULL DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivTvrtke] [nvarchar](100) NULL,
    [PB] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [BrojNarudzbe] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [id_inv_u] [int] NULL DEFAULT ((0)),
    [idartikla] [bigint] NULL DEFAULT ((0)),
    [vrstainventure] [nvarchar](100) NULL,
    [Datum] [datetime] NULL,
    [VrstaSkladista] [nvarchar](100) NULL,
    CONSTRAINT [PK_Artikli] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Akcija](
    [MPC1] [decimal](18, 4) NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [PopustP] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [DatumOd] [datetime] NULL,
    [DatumDo] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Dobavljaci](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IDDobavljaca] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Artikli_Dodatno](
    [PolaPola] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IdeNaVagu] [int] NULL DEFAULT ((0)),
    [Hotel] [int] NULL DEFAULT ((0)),
    [UnosMase] [int] NULL DEFAULT ((0)),
    [DnevnaPonuda] [int] NULL DEFAULT ((0)),
    [Keub] [int] NULL DEFAULT ((0)),
    [GrupaKeub] [int] NULL DEFAULT ((0)),
    [PodgrupaKeub] [int] NULL DEFAULT ((0)),
    [DozvoljenPopustHAK] [decimal](18, 4) NULL DEFAULT ((0)),
    [DozvoljenPopust] [decimal](18, 4) NULL DEFAULT ((0)),
    [MTCent] [nvarchar](100) NULL,
    [Proizvodjac] [nvarchar](100) NULL,
    [ZemljaPorijekla] [nvarchar](100) NULL,
    [Uvoznik] [nvarchar](100) NULL,
    [SifraNaVagi] [nvarchar](50) NULL,
    [DirTipkaVaga] [nvarchar](100) NULL,
    [DozvoljenUnosCijeneUsluga] [decimal](18, 4) NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Cjenik](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Aktivan] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [MPC1] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC2] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC3] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC4] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC5] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL DEFAULT ((0)),
    [UserKreiranja] [nvarchar](100) NULL,
    [DatumKreiranja] [datetime] NULL,
    [UserAktiviranja] [nvarchar](100) NULL,
    [DatumAktiviranja] [datetime] NULL,
    [IDZapisnika] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[CjenikLoyality](
    [LoyalityKartica] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Odjel] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[CjenikPriprema](
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [MPC1] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC2] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC3] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC4] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC5] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL DEFAULT ((0)),
    [UserKreiranja] [nvarchar](100) NULL,
    [DatumKreiranja] [datetime] NULL,
    [Poslano] [int] NULL DEFAULT ((0)),
    [datumOd] [datetime] NULL,
    [aktivacija_menu_designera] [int] NULL DEFAULT ((0)),
    [idmenu] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Config](
    [MB] [nvarchar](50) NULL,
    [pb] [nvarchar](100) NULL,
    [NazivKorisnika] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[DnevnaPonuda](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [datum] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Dostavljaci](
    [Ime] [nvarchar](100) NULL,
    [ID] [bigint] NULL DEFAULT ((0)),
    [aktivan] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Drzave](
    [ID] [bigint] NULL DEFAULT ((0)),
    [Drzava] [nvarchar](100) NULL,
    [Moneta] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[EAN](
    [EAN] [nvarchar](100) NULL,
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [GlavniEAN] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[EANZbirni](
    [ZbirniEAN] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Favoriti](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Mali] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Slika] [nvarchar](500) NULL,
    [Pozicija] [nvarchar](100) NULL,
    [Layer] [nvarchar](100) NULL,
    [Tekst] [nvarchar](500) NULL,
    [Boja] [nvarchar](100) NULL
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
    [IDGosta] [int] NULL DEFAULT ((0)),
    [IDPartnera] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[GrupeGastroArtikala](
    [NazivGrupe] [nvarchar](100) NULL,
    [IDGrupe] [int] NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [VrstaArtikala] [nvarchar](100) NULL,
    [VrstaOpcije] [nvarchar](100) NULL,
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[GrupeOpcija](
    [IDGrupe] [int] NULL DEFAULT ((0)),
    [NazivGrupe] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_AktivneSobe](
    [IDSobe] [int] NULL DEFAULT ((0)),
    [IDRezervacije] [int] NULL DEFAULT ((0)),
    [NazivSobe] [nvarchar](100) NULL,
    [ImeGosta] [nvarchar](100) NULL,
    [IDTag] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Glava](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Datum] [datetime] NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [BrojR1] [int] NULL DEFAULT ((0)),
    [DatumRacuna] [datetime] NULL,
    [Sat] [datetime] NULL,
    [Godina] [int] NULL DEFAULT ((0)),
    [BrRacuna] [int] NULL DEFAULT ((0)),
    [DatumPlacanja] [datetime] NULL,
    [Operater] [int] NULL DEFAULT ((0)),
    [Kupac] [nvarchar](100) NULL,
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [Vrstareprez] [nvarchar](100) NULL,
    [VrstaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [ZBO] [nvarchar](100) NULL,
    [Sank] [int] NULL DEFAULT ((0)),
    [Prebaceno] [int] NULL DEFAULT ((0)),
    [BrRacunaRecepcije] [int] NULL DEFAULT ((0)),
    [IDMPRGlave] [int] NULL DEFAULT ((0)),
    [Loyalty] [int] NULL DEFAULT ((0)),
    [Otvoreno] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [Konobar] [int] NULL DEFAULT ((0)),
    [IDRezervacije] [int] NULL DEFAULT ((0)),
    [IDSobe] [int] NULL DEFAULT ((0)),
    [NazivSobe] [nvarchar](100) NULL,
    [IDOrg] [bigint] NULL DEFAULT ((0)),
    [BezPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    CONSTRAINT [PK_H_Glava] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Menu](
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [RBMenu] [int] NULL DEFAULT ((0)),
    [MenuGrupa] [nvarchar](100) NULL,
    [IDMenu] [int] NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PPID] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Norm](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IDSastojka] [int] NULL DEFAULT ((0)),
    [Normativ] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Prebaceno] [nvarchar](100) NULL,
    [BrRacunaRecepcije] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Placanja](
    [IDPlacanja] [int] NULL DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sifra] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Prebaceno] [nvarchar](100) NULL,
    [BrRacunaRecepcije] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Porezi](
    [PorezID] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [VrstaPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Prebaceno] [nvarchar](100) NULL,
    [BrRacunaRecepcije] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[H_Stavke](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL DEFAULT ((0)),
    [VrstaPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivArtikla] [nvarchar](100) NULL,
    [Kasa] [int] NULL DEFAULT ((0)),
    [Prebaceno] [nvarchar](100) NULL,
    [BrRacunaRecepcije] [int] NULL DEFAULT ((0)),
    [ImeGosta] [nvarchar](100) NULL,
    [IDTag] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[HHStavke](
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Identifikatori](
    [IdentID] [int] NULL DEFAULT ((0)),
    [NazivIdent] [nvarchar](100) NULL,
    [IDGrupe] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[InventuraG](
    [DatumZaklj] [datetime] NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrInventure] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [VrstaInventure] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [Datum] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [IznosPrije] [decimal](18, 4) NULL DEFAULT ((0)),
    [IznosPoslije] [decimal](18, 4) NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [ExportZaklj] [int] NULL DEFAULT ((0)),
    [ExportStorno] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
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
    [BrojZapisnika] [int] NULL DEFAULT ((0)),
    [Broj] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[InventuraS](
    [ID] [bigint] NULL DEFAULT ((0)),
    [KolicinaPoslije] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [KolicinaPrije] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Marza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [NovaMPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDZapisnika] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Jezici](
    [ID] [bigint] NULL DEFAULT ((0)),
    [Jezik] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[JMJ](
    [IDJMJ] [int] NULL DEFAULT ((0)),
    [NazivJMJ] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Dobavljac] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Broj] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [DatumZaklj] [datetime] NULL,
    [Storno] [int] NULL DEFAULT ((0)),
    [DeviznaKalk] [nvarchar](100) NULL,
    [VrijediOd] [nvarchar](100) NULL,
    [VrijediDo] [nvarchar](100) NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Aktivna] [int] NULL DEFAULT ((0)),
    [UserAktiviranja] [nvarchar](100) NULL,
    [DatumAktiviranja] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [Valuta] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL DEFAULT ((0)),
    [IznosRn] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDPrimke] [int] NULL DEFAULT ((0)),
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [InfokomStatus] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeProizvG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [DatumZaklj] [datetime] NULL,
    [RealDatumZaklj] [datetime] NULL,
    [Broj] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [VrstaSkladista] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [mt] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [Storno] [int] NULL DEFAULT ((0)),
    [UserStorno] [nvarchar](100) NULL,
    [RealDatumStorno] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeProizvS](
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [VPCInterna] [decimal](18, 4) NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeS](
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Marza_kn] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDV_ID] [int] NULL DEFAULT ((0)),
    [PDV_P] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [RB] [int] NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [PDV_kn] [decimal](18, 4) NULL DEFAULT ((0)),
    [ZadnjaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [RbtOsnovni_P] [int] NULL DEFAULT ((0)),
    [RbtOsnovni_KN] [int] NULL DEFAULT ((0)),
    [Marza_P] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Broj] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[KalkulacijeT](
    [ID] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Kase](
    [BrKase] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Tra1] [nvarchar](100) NULL,
    [Tra2] [nvarchar](100) NULL,
    [Tra3] [nvarchar](100) NULL,
    [Tra4] [nvarchar](100) NULL,
    [KategorijaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivKase] [nvarchar](100) NULL,
    [Tra5] [nvarchar](100) NULL,
    [Funk1] [nvarchar](100) NULL,
    [funk2] [nvarchar](100) NULL,
    [funk3] [nvarchar](100) NULL,
    [funk4] [nvarchar](100) NULL,
    [funk5] [nvarchar](100) NULL,
    [funk6] [nvarchar](100) NULL,
    [funk7] [nvarchar](100) NULL,
    [Funk8] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [POSPrinterID] [int] NULL DEFAULT ((0)),
    [Aktivno] [int] NULL DEFAULT ((0)),
    [Hea1] [nvarchar](100) NULL,
    [Hea2] [nvarchar](100) NULL,
    [Hea3] [nvarchar](100) NULL,
    [Hea4] [nvarchar](100) NULL,
    [Hea5] [nvarchar](100) NULL,
    [BoldHea1] [nvarchar](100) NULL,
    [BoldHea2] [nvarchar](100) NULL,
    [BoldHea3] [nvarchar](100) NULL,
    [BoldHea4] [nvarchar](100) NULL,
    [BoldHea5] [nvarchar](100) NULL,
    [BoldTra1] [nvarchar](100) NULL,
    [BoldTra2] [nvarchar](100) NULL,
    [BoldTra3] [nvarchar](100) NULL,
    [BoldTra4] [nvarchar](100) NULL,
    [BoldTra5] [nvarchar](100) NULL,
    [Userlast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [hotel] [nvarchar](100) NULL,
    [funk9] [nvarchar](100) NULL,
    [funk10] [nvarchar](100) NULL,
    [funk11] [nvarchar](100) NULL,
    [funk12] [nvarchar](100) NULL,
    [funk13] [nvarchar](100) NULL,
    [funk14] [nvarchar](100) NULL,
    [infokomstatus] [nvarchar](100) NULL,
    [POSPrinterID2] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Knjigapopisa](
    [Godina] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [RB] [int] NULL DEFAULT ((0)),
    [Saldo] [decimal](18, 4) NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [NazivDokumenta] [nvarchar](100) NULL,
    [BrojDokumenta] [int] NULL DEFAULT ((0)),
    [Zaduzenje] [int] NULL DEFAULT ((0)),
    [Razduzenje] [nvarchar](100) NULL,
    [VrstaDok] [nvarchar](100) NULL,
    [IDDok] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[limit_log](
    [kartica] [nvarchar](100) NULL,
    [datum] [datetime] NULL,
    [timestamp] [datetime] NULL,
    [iznos] [decimal](18, 4) NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Lock](
    [LockDatum] [datetime] NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [RB] [int] NULL DEFAULT ((0)),
    [zadnji_lock] [nvarchar](100) NULL,
    [DatumLock] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[LoyalityCard](
    [Kartica] [nvarchar](100) NULL,
    [Aktivan] [int] NULL DEFAULT ((0)),
    [NazivKorisnika] [nvarchar](100) NULL,
    [KorisnikOd] [nvarchar](100) NULL,
    [VrijediDo] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [SviArtikli] [nvarchar](100) NULL,
    [OIBKorisnika] [nvarchar](50) NULL,
    [AdresaKorisnika] [nvarchar](500) NULL,
    [PTT] [nvarchar](100) NULL,
    [Grad] [nvarchar](100) NULL,
    [EmailKorisnika] [nvarchar](100) NULL,
    [iznospopusta] [decimal](18, 4) NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MedjusklG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [RbMedjuskl] [int] NULL DEFAULT ((0)),
    [Dopremno] [nvarchar](100) NULL,
    [Otpremno] [nvarchar](100) NULL,
    [Ulaz] [nvarchar](100) NULL,
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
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
    [Z] [int] NULL DEFAULT ((0)),
    [IDOrg] [bigint] NULL DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MedjusklS](
    [IDGlave] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [VrstaSkladista] [nvarchar](100) NULL,
    [Ulaz] [nvarchar](100) NULL,
    [BrStavke] [int] NULL DEFAULT ((0)),
    [UnesenaKolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL DEFAULT ((0)),
    [RabatIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Marza] [decimal](18, 4) NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MenuDesigner](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IDMenu] [int] NULL DEFAULT ((0)),
    [Grupa] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivGrupe] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRGlava](
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [BrRacuna] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sat] [datetime] NULL,
    [DatumRacuna] [datetime] NULL,
    [Operater] [int] NULL DEFAULT ((0)),
    [Konobar] [int] NULL DEFAULT ((0)),
    [Kupac] [nvarchar](100) NULL,
    [BrojR1] [int] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [Vrstareprez] [nvarchar](100) NULL,
    [Loyalty] [nvarchar](100) NULL,
    [VrstaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [ZBO] [nvarchar](100) NULL,
    [Fakturirano] [int] NULL DEFAULT ((0)),
    [BrojFakture] [int] NULL DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [Tekst] [nvarchar](500) NULL,
    [Dostava] [nvarchar](100) NULL,
    [Dostavljac] [nvarchar](100) NULL,
    [BezPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Tecaj] [decimal](18, 4) NULL DEFAULT ((0)),
    [DrugaValuta] [nvarchar](100) NULL,
    [Smjena] [int] NULL DEFAULT ((0)),
    [KonobarZakljucen] [nvarchar](100) NULL,
    [Storno] [int] NULL DEFAULT ((0)),
    [TipGosta] [nvarchar](100) NULL,
    [Sank] [int] NULL DEFAULT ((0)),
    [StornoVezaID] [int] NULL DEFAULT ((0)),
    [IDPlacanja] [int] NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0)),
    [ExportZaklj] [nvarchar](100) NULL,
    [Export] [nvarchar](100) NULL,
    [InfokomStatus] [nvarchar](100) NULL,
    [BrojPrimke] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [BrojPovrata] [decimal](18, 4) NULL DEFAULT ((0)),
    [BrojOtpisa] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRMenu](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [RBMenu] [int] NULL DEFAULT ((0)),
    [MenuGrupa] [nvarchar](100) NULL,
    [IDMenu] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PPID] [int] NULL DEFAULT ((0)),
    [mt] [int] NULL DEFAULT ((0)),
    [BrojR1] [int] NULL DEFAULT ((0)),
    [smartcommstatus] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MprNorm](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IDSastojka] [int] NULL DEFAULT ((0)),
    [Normativ] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRPlacanja](
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDPlacanja] [int] NULL DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sifra] [nvarchar](50) NULL,
    [BrojKartice] [int] NULL DEFAULT ((0)),
    [BrojPotvrde] [int] NULL DEFAULT ((0)),
    [BrojOdobrenja] [int] NULL DEFAULT ((0)),
    [BrojRata] [int] NULL DEFAULT ((0)),
    [Odgoda] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [BrojR1] [int] NULL DEFAULT ((0)),
    [smartcommstatus] [nvarchar](100) NULL,
    [Operater] [int] NULL DEFAULT ((0)),
    [Konobar] [int] NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MPRPorezi](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [VrstaPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [PorezID] [int] NULL DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MprStavke](
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivArtikla] [nvarchar](100) NULL,
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [VrstaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivAkcije] [nvarchar](100) NULL,
    [Vrsta] [int] NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [ID_HH] [int] NULL DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL DEFAULT ((0)),
    [VrstaPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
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
    [datum] [datetime] NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [Dostava] [nvarchar](100) NULL,
    [BrojR1] [int] NULL DEFAULT ((0)),
    [smartcommstatus] [nvarchar](100) NULL,
    [IDGlave] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MT](
    [NoCook] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [NazivMT] [nvarchar](100) NULL,
    [PTT] [nvarchar](100) NULL,
    [Grad] [nvarchar](100) NULL,
    [Centrala] [nvarchar](100) NULL,
    [KreiranjeDok] [nvarchar](100) NULL,
    [IDMTVanjski] [int] NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [Adresa] [nvarchar](500) NULL,
    [Drzava] [nvarchar](100) NULL,
    [Tel1] [nvarchar](100) NULL,
    [Tel2] [nvarchar](100) NULL,
    [Fax] [nvarchar](100) NULL,
    [Vrsta] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [Aktivan] [int] NULL DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MTOper](
    [MT] [int] NULL DEFAULT ((0)),
    [IDOper] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[MTPP](
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [PPID] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarucivanjeG](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Broj] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    CONSTRAINT [PK_NarucivanjeG] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarucivanjeS](
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IDGlave] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Narudzbe](
    [IDVeza] [int] NULL DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Tanjur] [nvarchar](100) NULL,
    [BrojNarudzbe] [int] NULL DEFAULT ((0)),
    [Printer] [nvarchar](100) NULL,
    [Ispisano] [nvarchar](100) NULL,
    [Vrijeme] [datetime] NULL,
    [Fax_J] [nvarchar](100) NULL,
    [Vrsta] [int] NULL DEFAULT ((0)),
    [Operater] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [Cijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDV] [decimal](18, 4) NULL DEFAULT ((0)),
    [PP] [nvarchar](100) NULL,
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
    [Stolica] [nvarchar](100) NULL,
    [Status] [int] NULL DEFAULT ((0)),
    [Fax] [nvarchar](100) NULL,
    [Dostava] [nvarchar](100) NULL,
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [menuprilozi] [nvarchar](100) NULL,
    [OmanFax] [nvarchar](100) NULL,
    [BrStavke] [int] NULL DEFAULT ((0)),
    [IDRacuna] [int] NULL DEFAULT ((0)),
    [UpdateID] [int] NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [VrstaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivAkcije] [nvarchar](100) NULL,
    [ID_HH] [int] NULL DEFAULT ((0)),
    [VrijemeKucanja] [datetime] NULL,
    [Predracun] [nvarchar](100) NULL,
    [DubravicaCombo] [nvarchar](100) NULL,
    CONSTRAINT [PK_Narudzbe] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeCook](
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ispisano] [int] NULL DEFAULT ((0)),
    [Vrijeme] [datetime] NULL,
    [Status] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Stolica] [int] NULL DEFAULT ((0)),
    [BrojNarudzbe] [int] NULL DEFAULT ((0)),
    [Operater] [int] NULL DEFAULT ((0)),
    [Tanjur] [nvarchar](100) NULL,
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [Cijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0)),
    [Printer] [nvarchar](100) NULL,
    [PDV] [decimal](18, 4) NULL DEFAULT ((0)),
    [PP] [nvarchar](100) NULL,
    [OmanFax] [nvarchar](100) NULL,
    [Fax_J] [nvarchar](100) NULL,
    [OpcijaIDGrupe1] [int] NULL DEFAULT ((0)),
    [OpcijaID1] [int] NULL DEFAULT ((0)),
    [OpcijaIDGrupe2] [int] NULL DEFAULT ((0)),
    [OpcijaID2] [int] NULL DEFAULT ((0)),
    [OpcijaIDGrupe3] [int] NULL DEFAULT ((0)),
    [OpcijaID3] [int] NULL DEFAULT ((0)),
    [OpcijaIDGrupe4] [int] NULL DEFAULT ((0)),
    [OpcijaID4] [int] NULL DEFAULT ((0)),
    [OpcijaIDGrupe5] [int] NULL DEFAULT ((0)),
    [OpcijaID5] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Dostava] [nvarchar](100) NULL,
    [VrijemeKucanja] [datetime] NULL,
    [Fax] [nvarchar](100) NULL,
    [VrijemeBrisanja] [datetime] NULL,
    [IDRacuna] [int] NULL DEFAULT ((0)),
    [UpdateID] [int] NULL DEFAULT ((0)),
    [IDVeza] [int] NULL DEFAULT ((0)),
    [VrijemePripreme] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeKolicinaCook](
    [ID] [bigint] NULL DEFAULT ((0)),
    [StaraKolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NovaKolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [Vrijeme] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeMenu](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [Grupa] [int] NULL DEFAULT ((0)),
    [BrojNarudzbe] [int] NULL DEFAULT ((0)),
    [BrStavkeNarudzbe] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [BrStavkeMenu] [int] NULL DEFAULT ((0)),
    [IDMenu] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PPID] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NarudzbeMenuCook](
    [BrojNarudzbe] [int] NULL DEFAULT ((0)),
    [BrStavkeNarudzbe] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [BrStavkeMenu] [int] NULL DEFAULT ((0)),
    [IDMenu] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [Grupa] [int] NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PPID] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Normativi](
    [IDSastojka] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[NormativiS](
    [IDSastojka] [int] NULL DEFAULT ((0)),
    [NormativNeto] [decimal](18, 4) NULL DEFAULT ((0)),
    [NormativBruto] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Odjeli](
    [ID] [bigint] NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [Sort] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [StraniNaziv] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OpcijeArtiklaGastro](
    [NazivOpcije] [nvarchar](100) NULL,
    [IDGrupe] [int] NULL DEFAULT ((0)),
    [IDOpcije] [int] NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OpcijeSOSP](
    [IDOpcije] [int] NULL DEFAULT ((0)),
    [NazivOpcijeOper] [nvarchar](100) NULL,
    [IDGrupeOpcija] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Operateri](
    [Aktivno] [int] NULL DEFAULT ((0)),
    [KratkaSifra] [nvarchar](100) NULL,
    [Sifra] [nvarchar](100) NULL,
    [UserName] [nvarchar](100) NULL,
    [Pwd] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [BrKase] [int] NULL DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [PrebaciMTKasa] [nvarchar](100) NULL,
    [ImeOperatera] [nvarchar](100) NULL,
    [vanjskiID] [int] NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [AD] [int] NULL DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    CONSTRAINT [PK_Operateri] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OperateriOpcije](
    [IDOper] [int] NULL DEFAULT ((0)),
    [IDOpcijeOper] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Orderman](
    [PotrebanInit] [int] NULL DEFAULT ((0)),
    [printer1] [nvarchar](100) NULL,
    [printer2] [nvarchar](100) NULL,
    [printer3] [nvarchar](100) NULL,
    [printer4] [nvarchar](100) NULL,
    [printer5] [nvarchar](100) NULL,
    [samopor1] [nvarchar](100) NULL,
    [samopor2] [nvarchar](100) NULL,
    [samopor3] [nvarchar](100) NULL,
    [samopor4] [nvarchar](100) NULL,
    [samopor5] [nvarchar](100) NULL,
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
    [MT] [int] NULL DEFAULT ((0)),
    [BrKase] [int] NULL DEFAULT ((0)),
    [RnPOS] [nvarchar](100) NULL,
    [NarRn] [nvarchar](100) NULL,
    [HardInit] [nvarchar](100) NULL,
    [BeltPrinter] [nvarchar](100) NULL,
    [PONPrinter] [nvarchar](100) NULL,
    [kopijaPOS1] [nvarchar](100) NULL,
    [kopijaPOS2] [nvarchar](100) NULL,
    [kopijaPOS3] [nvarchar](100) NULL,
    [kopijaPOS4] [nvarchar](100) NULL,
    [kopijaPOS5] [nvarchar](100) NULL,
    [PratiALL1] [nvarchar](100) NULL,
    [PratiALL2] [nvarchar](100) NULL,
    [PratiALL3] [nvarchar](100) NULL,
    [PratiALL4] [nvarchar](100) NULL,
    [PratiALL5] [nvarchar](100) NULL,
    [PotvPrem1] [nvarchar](100) NULL,
    [PotvPrem2] [nvarchar](100) NULL,
    [PotvPrem3] [nvarchar](100) NULL,
    [PotvPrem4] [nvarchar](100) NULL,
    [PotvPrem5] [nvarchar](100) NULL,
    [brkopija1] [int] NULL DEFAULT ((0)),
    [brkopija2] [int] NULL DEFAULT ((0)),
    [brkopija3] [int] NULL DEFAULT ((0)),
    [brkopija4] [int] NULL DEFAULT ((0)),
    [brkopija5] [int] NULL DEFAULT ((0)),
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
    [PodBrKase] [nvarchar](100) NULL,
    [SankKase] [nvarchar](100) NULL,
    [reader_timeout] [nvarchar](100) NULL,
    [tekst_ponude] [nvarchar](500) NULL,
    [tip_ponude] [nvarchar](100) NULL,
    [def_stol_ponude] [nvarchar](100) NULL,
    [SerijskiBroj] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpisG](
    [Godina] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [BrojOtpisa] [int] NULL DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [Storno] [int] NULL DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpisS](
    [IDGlave] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [IDProdArtikla] [int] NULL DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpremnicaG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [Broj] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [Storno] [int] NULL DEFAULT ((0)),
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [PartnerID] [int] NULL DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [VPRID] [int] NULL DEFAULT ((0)),
    [BrojFakture] [int] NULL DEFAULT ((0)),
    [Auto] [nvarchar](100) NULL,
    [Napomena2] [nvarchar](500) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[OtpremnicaS](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PonudaG](
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [Broj] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [VrijediDo] [nvarchar](100) NULL,
    [PartnerID] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [Valuta] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL DEFAULT ((0)),
    [BrojFakture] [int] NULL DEFAULT ((0)),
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
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PoreziPDV](
    [Kategorija] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [prerstopa] [decimal](18, 4) NULL DEFAULT ((0)),
    CONSTRAINT [PK_PoreziPDV] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PoreziPP](
    [Kategorija] [nvarchar](100) NULL,
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Naziv] [nvarchar](100) NULL,
    CONSTRAINT [PK_PoreziPP] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[POSPrinteri](
    [IDPrintera] [int] NULL DEFAULT ((0)),
    [NazivPrintera] [nvarchar](100) NULL,
    [ZnakovaUredu] [nvarchar](100) NULL,
    [ESCBold] [nvarchar](100) NULL,
    [ESCUnBold] [nvarchar](100) NULL,
    [EscNoz] [nvarchar](100) NULL,
    [EscLadica] [nvarchar](100) NULL,
    [Feed] [nvarchar](100) NULL,
    [Init] [nvarchar](100) NULL,
    [ESCSlika] [nvarchar](500) NULL,
    [PrintajHeader] [nvarchar](500) NULL,
    [PrintajFooter] [nvarchar](500) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PovratG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [BrojPovrata] [decimal](18, 4) NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [PartnerID] [int] NULL DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [Z] [int] NULL DEFAULT ((0)),
    [ExportZaklj] [int] NULL DEFAULT ((0)),
    [ExportStorno] [int] NULL DEFAULT ((0)),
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
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [VrstaInventure] [nvarchar](100) NULL,
    [BrInventure] [int] NULL DEFAULT ((0)),
    [RucnoKreiran] [nvarchar](100) NULL,
    [Dopremno] [nvarchar](100) NULL,
    [ulaz] [nvarchar](100) NULL,
    [Otpremno] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PovratS](
    [IDGlave] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Marza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MarzaIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [KolicinaNesukladno] [decimal](18, 4) NULL DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [UnesenaKolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [KolicinaPoslije] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Zaliha] [decimal](18, 4) NULL DEFAULT ((0)),
    [NovaMPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDZapisnika] [int] NULL DEFAULT ((0)),
    CONSTRAINT [PK_PovratS] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PredefPoruke](
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    [Poruka] [nvarchar](500) NULL,
    [Hrana] [int] NULL DEFAULT ((0)),
    [Pice] [int] NULL DEFAULT ((0)),
    [Ostalo] [int] NULL DEFAULT ((0)),
    CONSTRAINT [PK_PredefPoruke] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PrimkeG](
    [Godina] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [Datum] [datetime] NULL,
    [BrojPrimke] [int] NULL DEFAULT ((0)),
    [Otpremnica] [nvarchar](100) NULL,
    [PartnerID] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [DatumStorno] [datetime] NULL,
    [Storno] [int] NULL DEFAULT ((0)),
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
    [Z] [int] NULL DEFAULT ((0)),
    [DatumOtklj] [datetime] NULL,
    [UserOtklj] [nvarchar](100) NULL,
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [InfokomStatus] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PrimkeS](
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDGlave] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [MarzaIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [Marza] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [UnesenaKolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [UnesenaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [UdioJMJ] [decimal](18, 4) NULL DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL DEFAULT ((0)),
    [RabatIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDULRacuna] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[PrimkeT](
    [id] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ProizvodnjaG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [DatumOrg] [datetime] NULL,
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [BrojProizvodnje] [int] NULL DEFAULT ((0)),
    [UserZaklj] [nvarchar](100) NULL,
    [RealDatumZaklj] [datetime] NULL,
    [UserStorno] [nvarchar](100) NULL,
    [RealDatumStorno] [datetime] NULL,
    [VrstaSkladista] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ProizvodnjaN](
    [Id] [bigint] NULL DEFAULT ((0)),
    [IDSastojka] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NormativNetto] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ProizvodnjaS](
    [IDGlave] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[racuni_gantner](
    [id_racuna] [int] NULL DEFAULT ((0)),
    [id_artikla] [int] NULL DEFAULT ((0)),
    [id_narudzbe] [int] NULL DEFAULT ((0)),
    [gantner_medij] [nvarchar](100) NULL,
    [postpaid] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniG](
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDOrg] [bigint] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Godina] [int] NULL DEFAULT ((0)),
    [BrRacuna] [int] NULL DEFAULT ((0)),
    [Sat] [datetime] NULL,
    [DatumRacuna] [datetime] NULL,
    [Operater] [int] NULL DEFAULT ((0)),
    [Konobar] [int] NULL DEFAULT ((0)),
    [Kupac] [int] NULL DEFAULT ((0)),
    [BrojR1] [int] NULL DEFAULT ((0)),
    [Stol] [int] NULL DEFAULT ((0)),
    [Vrstareprez] [nvarchar](100) NULL,
    [Loyalty] [nvarchar](100) NULL,
    [VrstaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [ZBO] [nvarchar](100) NULL,
    [Fakturirano] [int] NULL DEFAULT ((0)),
    [BrojFakture] [int] NULL DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL,
    [Napomena] [nvarchar](500) NULL,
    [Tekst] [nvarchar](500) NULL,
    [Dostava] [nvarchar](100) NULL,
    [Dostavljac] [nvarchar](100) NULL,
    [BezPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Tecaj] [decimal](18, 4) NULL DEFAULT ((0)),
    [DrugaValuta] [nvarchar](100) NULL,
    [Smjena] [int] NULL DEFAULT ((0)),
    [KonobarZakljucen] [int] NULL DEFAULT ((0)),
    [TipGosta] [nvarchar](100) NULL,
    [Sank] [nvarchar](100) NULL,
    [StornoVezaID] [int] NULL DEFAULT ((0)),
    [storno_iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [novi_idorg] [nvarchar](100) NULL,
    [novi_id] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniMenu](
    [BrStavke] [int] NULL DEFAULT ((0)),
    [RBMenu] [int] NULL DEFAULT ((0)),
    [MenuGrupa] [nvarchar](100) NULL,
    [IDMenu] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PPID] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniN](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [IDSastojka] [int] NULL DEFAULT ((0)),
    [Normativ] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [StornoVezaID] [int] NULL DEFAULT ((0)),
    [storno] [int] NULL DEFAULT ((0)),
    [IDOrg] [bigint] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniP](
    [IDPlacanja] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Sifra] [nvarchar](100) NULL,
    [BrojKartice] [nvarchar](100) NULL,
    [BrojPotvrde] [nvarchar](100) NULL,
    [BrojOdobrenja] [nvarchar](100) NULL,
    [BrojRata] [int] NULL DEFAULT ((0)),
    [Odgoda] [nvarchar](100) NULL,
    [Konobar] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [KonobarZakljucen] [nvarchar](100) NULL,
    [Operater] [int] NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniPorezi](
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [VrstaPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [PorezID] [int] NULL DEFAULT ((0)),
    [Stopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [Osnovica] [decimal](18, 4) NULL DEFAULT ((0)),
    [IznosPoreza] [decimal](18, 4) NULL DEFAULT ((0)),
    [Konobar] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [KonobarZakljucen] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[RacuniS](
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [Iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivArtikla] [int] NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [VrstaCijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [NazivAkcije] [nvarchar](100) NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [Napomena] [nvarchar](500) NULL,
    [ID_HH] [int] NULL DEFAULT ((0)),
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
    [Konobar] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [KonobarZakljucen] [nvarchar](100) NULL,
    [Dostava] [nvarchar](100) NULL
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
    [RB] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [BrKase] [int] NULL DEFAULT ((0)),
    [PodBrKase] [nvarchar](100) NULL,
    [IDOdjela] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Tecaj](
    [NazivValute] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL DEFAULT ((0)),
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[TipGosta](
    [Sifra] [nvarchar](100) NULL,
    [Naziv] [nvarchar](100) NULL,
    [Tip_cijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [Pov_cijene] [decimal](18, 4) NULL DEFAULT ((0)),
    [Unos_ukup] [nvarchar](100) NULL,
    [Def_iznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Potr_kart] [nvarchar](100) NULL,
    [Dop_tip_pl] [nvarchar](100) NULL,
    [Zab_tip_pl] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[TipkePlacanja](
    [BrTipke] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [IDPlacanja] [int] NULL DEFAULT ((0)),
    [TekstTipke] [nvarchar](500) NULL,
    [PrikazSlike] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[TMP_InventuraSKase](
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [InfokomStatus] [int] NULL DEFAULT ((0)),
    [Trg] [nvarchar](100) NULL,
    [RB] [int] NULL DEFAULT ((0)),
    [BrListe] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Naziv] [nvarchar](100) NULL,
    [KolicinaZbirno] [decimal](18, 4) NULL DEFAULT ((0)),
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [MPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [KalkulacijaOk] [int] NULL DEFAULT ((0)),
    [EAN] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[UpdateDB](
    [MT] [int] NULL DEFAULT ((0)),
    [PoslovniProstorPrijavljen] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [BrRacuna] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[UreIre](
    [Ura] [nvarchar](100) NULL,
    [mt] [int] NULL DEFAULT ((0)),
    [godina] [int] NULL DEFAULT ((0)),
    [Broj] [int] NULL DEFAULT ((0)),
    [Poslano] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VPRGlava](
    [MT] [int] NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [UserLast] [nvarchar](100) NULL,
    [UserStorno] [nvarchar](100) NULL,
    [Godina] [int] NULL DEFAULT ((0)),
    [Broj] [int] NULL DEFAULT ((0)),
    [PartnerID] [int] NULL DEFAULT ((0)),
    [Otpremnica] [nvarchar](100) NULL,
    [Racun] [nvarchar](100) NULL,
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [DatumLast] [datetime] NULL,
    [UserZaklj] [nvarchar](100) NULL,
    [DatumZaklj] [datetime] NULL,
    [DatumStorno] [datetime] NULL,
    [ExportZaklj] [nvarchar](100) NULL,
    [ExportStorno] [nvarchar](100) NULL,
    [Z] [int] NULL DEFAULT ((0)),
    [RealDatumZaklj] [datetime] NULL,
    [RealDatumStorno] [datetime] NULL,
    [Napomena] [nvarchar](500) NULL,
    [Dospijece] [datetime] NULL,
    [BrojFakture] [int] NULL DEFAULT ((0)),
    [DatumFakture] [datetime] NULL,
    [GodinaFakture] [nvarchar](100) NULL,
    [UserFakture] [nvarchar](100) NULL,
    [UserZakljFakture] [nvarchar](100) NULL,
    [DatumZakljFakture] [datetime] NULL,
    [UserStornoFakture] [nvarchar](100) NULL,
    [DatumStornoFakture] [datetime] NULL,
    [Valuta] [nvarchar](100) NULL,
    [Tecaj] [decimal](18, 4) NULL DEFAULT ((0)),
    [Napomena2] [nvarchar](500) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VPRStavke](
    [kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [VPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [ID] [bigint] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [ambalaza] [decimal](18, 4) NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VPRStavkeValuta](
    [ID] [bigint] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[VrstePlacanja](
    [Naziv] [nvarchar](100) NULL,
    [ID] [bigint] NULL DEFAULT ((0)),
    [Vrsta] [int] NULL DEFAULT ((0)),
    [VanjskiID] [int] NULL DEFAULT ((0)),
    [Slika] [nvarchar](500) NULL,
    [IDPlacanjaVanjski] [int] NULL DEFAULT ((0)),
    [Popust] [decimal](18, 4) NULL DEFAULT ((0)),
    [Aktivno] [int] NULL DEFAULT ((0)),
    [ObaveznaIdentifikacija] [int] NULL DEFAULT ((0)),
    [NazivEFT] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Z](
    [Datum] [datetime] NULL,
    [MT] [int] NULL DEFAULT ((0)),
    [Otvoreno] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [DatumOtvaranja] [datetime] NULL,
    [UserOtvaranja] [nvarchar](100) NULL,
    [UserZatvaranja] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Z_log](
    [Godina] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [Kasa] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
    [IDOperatera] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [Vrsta] [int] NULL DEFAULT ((0))
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[ZapisnikG](
    [ID] [bigint] NULL DEFAULT ((0)),
    [Godina] [int] NULL DEFAULT ((0)),
    [MT] [int] NULL DEFAULT ((0)),
    [BrojZapisnika] [int] NULL DEFAULT ((0)),
    [Datum] [datetime] NULL,
    [DokumentUzrokVrsta] [int] NULL DEFAULT ((0)),
    [DokumentUzrokID] [int] NULL DEFAULT ((0)),
    [Zakljuceno] [int] NULL DEFAULT ((0)),
    [Storno] [int] NULL DEFAULT ((0)),
    [VrstaSkladista] [nvarchar](100) NULL,
    [UserOrg] [nvarchar](100) NULL,
    [DatumOrg] [datetime] NULL,
    [ExportZaklj] [int] NULL DEFAULT ((0)),
    [ExportStorno] [int] NULL DEFAULT ((0)),
    [Z] [int] NULL DEFAULT ((0)),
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
    [IDZapisnika] [int] NULL DEFAULT ((0)),
    [BrStavke] [int] NULL DEFAULT ((0)),
    [IDArtikla] [bigint] NULL DEFAULT ((0)),
    [Zaliha] [decimal](18, 4) NULL DEFAULT ((0)),
    [NC] [decimal](18, 4) NULL DEFAULT ((0)),
    [FakturnaCijena] [decimal](18, 4) NULL DEFAULT ((0)),
    [Rabat] [decimal](18, 4) NULL DEFAULT ((0)),
    [RabatIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVID] [int] NULL DEFAULT ((0)),
    [PDVStopa] [decimal](18, 4) NULL DEFAULT ((0)),
    [PDVIznos] [decimal](18, 4) NULL DEFAULT ((0)),
    [Ambalaza] [decimal](18, 4) NULL DEFAULT ((0)),
    [NovaMPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [StaraMPC] [decimal](18, 4) NULL DEFAULT ((0)),
    [EAN] [nvarchar](50) NULL,
    [StaraNC] [nvarchar](100) NULL,
    [Kolicina] [decimal](18, 4) NULL DEFAULT ((0)),
    [mpc] [decimal](18, 4) NULL DEFAULT ((0)),
    [IDGlave] [int] NULL DEFAULT ((0)),
    [ID] [bigint] IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_ZapisnikS] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

-- The version row ProvjeriVerziju and UpdateBaze read before anything else: version 0 makes
-- the program's first start run its full upgrade.
INSERT INTO [dbo].[SmartVerzije] ([SO], [SP], [SC], [SR]) VALUES ('0.0.0.0', '0.0.0.0', '', '')
GO

-- The one settings row the program reads with SELECT … FROM Config.
INSERT INTO [dbo].[Config] ([NazivKorisnika]) VALUES ('')
GO
