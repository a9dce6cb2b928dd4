' Installs the SQL Server stored procedures used to exchange receipt and loyalty data as XML, one
' public Sub per procedure. Each Sub drops the old procedure and creates it again from T-SQL built
' in a String and passed to ExecuteSQLStmt. Two export procedures mark up to 20 pending MPRGlava
' or RacuniG headers for a given MT and Kasa with SmartSRVStatus 99, then return those headers
' with their child rows nested as Racuni XML. SmartCommSRVZak reads XML of that shape back into
' the MPR tables, and the loyalty procedures return either per-card daily turnover or one card
' with its point balance. The Subs share no state, and installing them in any order gives the same
' set of procedures.
Partial Module modSQLProcedure

    ''' <summary>
    ''' Installs SmartCommSRVZak, which takes a Racuni XML document whose Racun elements hold header
    ''' fields plus child Stavke, Porezi, Placanja, Menu, Normativi and Identifikatori elements, and
    ''' merges it into the MPR tables. A header whose ID already exists in MPRGlava is updated and a
    ''' new one is inserted. Child rows are only inserted, and are skipped when a matching key
    ''' already exists, so sending the same document twice adds no child rows the second time.
    ''' Placanja is matched on ID alone: all payments of a receipt go in on the first run, and once
    ''' any exists, later payments for that ID are skipped.
    ''' </summary>
    Public Sub SmartCommMPR()
        ' Holds the DROP statement first and is then reused for the CREATE text.
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[SmartCommSRVZak]"
        ' The DROP throws when the procedure does not exist yet, for example on a first install;
        ' the empty Catch discards that and any other error so the CREATE is still attempted.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Inside the procedure, sp_xml_preparedocument parses the XML once into a handle that
        ' every OPENXML below reads, until sp_xml_removedocument frees it. The explicit column
        ' patterns in each WITH clause, such as 'ID', are XPath paths to child elements and
        ' override the attribute-centric flag 1, so the element-per-column output of FOR XML PATH
        ' can be read. The UPDATE changes only the billing and storno columns, Kupac through
        ' RazlogStorna, of existing headers. The INSERT turns IDENTITY_INSERT on so new rows keep
        ' the IDs from the XML rather than getting new identity values.
        sSQL = "CREATE PROCEDURE [dbo].[SmartCommSRVZak] " & vbLf & _
"-- Add the parameters for the stored procedure here " & vbLf & _
"@ZakljuceniXML AS NVARCHAR(MAX) " & vbLf & _
"AS " & vbLf & _
"BEGIN " & vbLf & _
"-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
"-- interfering with SELECT statements. " & vbLf & _
"SET NOCOUNT ON; " & vbLf & _
"-- Insert statements for procedure here " & vbLf & _
"DECLARE @racuniDoc INT " & vbLf & _
"EXEC sp_xml_preparedocument @racuniDoc OUTPUT, @ZakljuceniXML " & vbLf & _
"UPDATE dbo.MPRGlava  SET Kupac=xml_data.Kupac ,BrojR1=xml_data.BrojR1,Fakturirano=xml_data.Fakturirano ,BrojFakture=xml_data.brojFakture , " & vbLf & _
"DatumFakture=xml_data.DatumFakture ,UserFakture=xml_data.Userfakture ,Napomena=xml_data.Napomena ,GodinaFakture=xml_data.GodinaFakture , " & vbLf & _
"Tekst=xml_data.Tekst,Storno=xml_data.Storno ,StornoVezaID=xml_data.StornoVezaID,OperaterFakturirao=xml_data.OperaterFakturirao ,Kupac2=xml_data.Kupac2 , " & vbLf & _
"IDOperStorno=xml_data.IDOperStorno ,RazlogStorna=xml_data.RazlogStorna " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , Godina INT 'Godina', MT  INT 'MT',Kasa INT 'Kasa',Z INT 'Z',BrRacuna BIGINT 'BrRacuna',Datum DATETIME 'Datum',Sat NVARCHAR(8) 'Sat',DatumRacuna DATETIME 'DatumRacuna', " & vbLf & _
"Operater INT 'Operater',Kupac BIGINT 'Kupac',BrojR1 BIGINT 'BrojR1',Popust DECIMAL(18,2) 'Popust',Stol INT 'Stol',VrstaReprez INT 'VrstaReprez',Loyalty NVARCHAR(100) 'Loyalty', " & vbLf & _
"Konobar INT 'Konobar',VrstaCijene INT 'VrstaCijene',ZBO INT 'ZBO',Fakturirano BIT 'Fakturirano',BrojFakture BIGINT 'BrojFakture',DatumFakture DATETIME 'DatumFakture',UserFakture NVARCHAR(255) 'UserFakture', " & vbLf & _
"Napomena NVARCHAR(255) 'Napomena',GodinaFakture INT 'GodinaFakture',Tekst NVARCHAR(220) 'Tekst', IDOrg BIGINT 'IDOrg', Dostava BIT 'Dostava',Dostavljac INT 'Dostavljac',BezPoreza BIT 'BezPoreza', " & vbLf & _
"Tecaj DECIMAL(18,6) 'Tecaj',DrugaValuta NVARCHAR(25) 'DrugaValuta',Smjena INT 'Smjena',KonobarZakljucen BIT 'KonobarZakljucen',Storno DECIMAL(18,2) 'Storno',TipGosta NVARCHAR(50) 'TipGosta', " & vbLf & _
"Sank INT 'Sank',StornoVezaID BIGINT 'StornoVezaID',ZKI NVARCHAR(32) 'ZKI',JIR NVARCHAR(36) 'JIR',ParagonBrRacun NVARCHAR(100) 'ParagonBrRacun',NazivStola NVARCHAR(40) 'NazivStola', " & vbLf & _
"USusPDV BIT 'USusPDV',IDPoziva NVARCHAR(200) 'IDPoziva',LoyalityRucnoID BIGINT 'LoyalityRucnoID',IDRezervacije BIGINT 'IDRezervacije',Predujam BIT 'Predujam',PDVOslID INT 'PDVOslID',Orderman BIT 'Orderman', " & vbLf & _
"IDNovcanika BIGINT 'IDNovcanika',OperaterFakturirao BIGINT 'OperaterFakturirao',Kupac2 NVARCHAR(50) 'Kupac2',IDOperStorno BIGINT 'IDOperStorno',RazlogStorna NVARCHAR(200) 'RazlogStorna',PDV2Dostava BIT 'PDV2Dostava', " & vbLf & _
"PrepaidStatus INT 'PrepaidStatus',PrepaidKartica NVARCHAR(100) 'PrepaidKartica',PrepaidIDPartnera NVARCHAR(100) 'PrepaidIDPartnera',PrepaidPravniSub INT 'PrepaidPravniSub',ADCentCampaignID INT 'ADCentCampaignID', " & vbLf & _
"SmartSRVStatus INT 'SmartSRVStatus' " & vbLf & _
") xml_data " & vbLf & _
"WHERE MPRGlava.ID=xml_data.ID " & vbLf & _
"-- INSERT NOVIH " & vbLf & _
"SET IDENTITY_INSERT dbo.MPRGlava ON " & vbLf & _
"INSERT INTO dbo.MPRGlava ( ID,Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac ,BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar ,VrstaCijene , " & vbLf & _
"ZBO ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Napomena ,GodinaFakture ,Tekst ,Dostava ,Dostavljac ,BezPoreza ,Tecaj ,DrugaValuta , " & vbLf & _
"Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,NazivStola ,USusPDV ,IDPoziva ,LoyalityRucnoID ,IDRezervacije , " & vbLf & _
"Predujam ,PDVOslID ,Orderman ,IDNovcanika ,OperaterFakturirao ,Kupac2 ,IDOperStorno ,RazlogStorna ,PDV2Dostava ,PrepaidStatus ,PrepaidKartica ,PrepaidIDPartnera , " & vbLf & _
"PrepaidPravniSub ,ADCentCampaignID ,SmartSRVStatus) " & vbLf & _
"SELECT ID,Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac ,BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar ,VrstaCijene , " & vbLf & _
"ZBO ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Napomena ,GodinaFakture ,Tekst ,Dostava ,Dostavljac ,BezPoreza ,Tecaj ,DrugaValuta , " & vbLf & _
"Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,NazivStola ,USusPDV ,IDPoziva ,LoyalityRucnoID ,IDRezervacije , " & vbLf & _
"Predujam ,PDVOslID ,Orderman ,IDNovcanika ,OperaterFakturirao ,Kupac2 ,IDOperStorno ,RazlogStorna ,PDV2Dostava ,PrepaidStatus ,PrepaidKartica ,PrepaidIDPartnera , " & vbLf & _
"PrepaidPravniSub ,ADCentCampaignID ,SmartSRVStatus " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , Godina INT 'Godina', MT  INT 'MT',Kasa INT 'Kasa',Z INT 'Z',BrRacuna BIGINT 'BrRacuna',Datum DATETIME 'Datum',Sat NVARCHAR(8) 'Sat',DatumRacuna DATETIME 'DatumRacuna', " & vbLf & _
"Operater INT 'Operater',Kupac BIGINT 'Kupac',BrojR1 BIGINT 'BrojR1',Popust DECIMAL(18,2) 'Popust',Stol INT 'Stol',VrstaReprez INT 'VrstaReprez',Loyalty NVARCHAR(100) 'Loyalty', " & vbLf & _
"Konobar INT 'Konobar',VrstaCijene INT 'VrstaCijene',ZBO INT 'ZBO',Fakturirano BIT 'Fakturirano',BrojFakture BIGINT 'BrojFakture',DatumFakture DATETIME 'DatumFakture',UserFakture NVARCHAR(255) 'UserFakture', " & vbLf & _
"Napomena NVARCHAR(255) 'Napomena',GodinaFakture INT 'GodinaFakture',Tekst NVARCHAR(220) 'Tekst', Dostava BIT 'Dostava',Dostavljac INT 'Dostavljac',BezPoreza BIT 'BezPoreza', " & vbLf & _
"Tecaj DECIMAL(18,6) 'Tecaj',DrugaValuta NVARCHAR(25) 'DrugaValuta',Smjena INT 'Smjena',KonobarZakljucen BIT 'KonobarZakljucen',Storno DECIMAL(18,2) 'Storno',TipGosta NVARCHAR(50) 'TipGosta', " & vbLf & _
"Sank INT 'Sank',StornoVezaID BIGINT 'StornoVezaID',ZKI NVARCHAR(32) 'ZKI',JIR NVARCHAR(36) 'JIR',ParagonBrRacun NVARCHAR(100) 'ParagonBrRacun',NazivStola NVARCHAR(40) 'NazivStola', " & vbLf & _
"USusPDV BIT 'USusPDV',IDPoziva NVARCHAR(200) 'IDPoziva',LoyalityRucnoID BIGINT 'LoyalityRucnoID',IDRezervacije BIGINT 'IDRezervacije',Predujam BIT 'Predujam',PDVOslID INT 'PDVOslID',Orderman BIT 'Orderman', " & vbLf & _
"IDNovcanika BIGINT 'IDNovcanika',OperaterFakturirao BIGINT 'OperaterFakturirao',Kupac2 NVARCHAR(50) 'Kupac2',IDOperStorno BIGINT 'IDOperStorno',RazlogStorna NVARCHAR(200) 'RazlogStorna',PDV2Dostava BIT 'PDV2Dostava', " & vbLf & _
"PrepaidStatus INT 'PrepaidStatus',PrepaidKartica NVARCHAR(100) 'PrepaidKartica',PrepaidIDPartnera NVARCHAR(100) 'PrepaidIDPartnera',PrepaidPravniSub INT 'PrepaidPravniSub',ADCentCampaignID INT 'ADCentCampaignID', " & vbLf & _
"SmartSRVStatus INT 'SmartSRVStatus' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT ID FROM dbo.MPRGlava WHERE ID=xml_data.ID) " & vbLf & _
"SET IDENTITY_INSERT dbo.MPRGlava OFF " & vbLf & _
"-- STAVKE ***** IMAJU SAMO INSERT " & vbLf & _
"INSERT INTO dbo.MPRStavke ( ID ,BrStavke ,IDArtikla ,Vrsta ,Kolicina ,NC ,MPC ,Popust ,Ambalaza ,OpcijaIDGrupe1 ,OpcijaID1 ,OpcijaIDGrupe2 ,OpcijaID2 ,OpcijaIDGrupe3 ,OpcijaID3 , " & vbLf & _
"OpcijaIDGrupe4 ,OpcijaID4 ,OpcijaIDGrupe5 ,OpcijaID5 ,NazivArtikla ,Iznos ,Napomena ,VrstaCijene ,NazivAkcije ,ID_HH ,Opis1 ,Opis2 ,Opis3 ,Opis4 ,Opis5 , " & vbLf & _
"UkIznos ,PDVStopa ,PPStopa ,IDOper ,BrStavkeVeza ,MalaPorcija ,IDArtikla22 ,Kolicina22 ,Naziv22 ,MPC22) " & vbLf & _
"SELECT ID ,BrStavke ,IDArtikla ,Vrsta ,Kolicina ,NC ,MPC ,Popust ,Ambalaza ,OpcijaIDGrupe1 ,OpcijaID1 ,OpcijaIDGrupe2 ,OpcijaID2 ,OpcijaIDGrupe3 ,OpcijaID3 , " & vbLf & _
"OpcijaIDGrupe4 ,OpcijaID4 ,OpcijaIDGrupe5 ,OpcijaID5 ,NazivArtikla ,Iznos ,Napomena ,VrstaCijene ,NazivAkcije ,ID_HH ,Opis1 ,Opis2 ,Opis3 ,Opis4 ,Opis5 , " & vbLf & _
"UkIznos ,PDVStopa ,PPStopa ,IDOper ,BrStavkeVeza ,MalaPorcija ,IDArtikla22 ,Kolicina22 ,Naziv22 ,MPC22 " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun/Stavke',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , BrStavke INT 'BrStavke', IDArtikla INT 'IDArtikla',Vrsta INT 'Vrsta',Kolicina DECIMAL(18,3) 'Kolicina',NC DECIMAL (18,5) 'NC',MPC DECIMAL(18,2) 'MPC',Popust DECIMAL(18,8) 'Popust', " & vbLf & _
"Ambalaza DECIMAL(18,2) 'Ambalaza',OpcijaIDGrupe1 INT 'OpcijaIDGrupe1',OpcijaID1 INT 'OpcijaID1',OpcijaIDGrupe2 INT 'OpcijaIDGrupe2',OpcijaID2 INT 'OpcijaID2',OpcijaIDGrupe3 INT 'OpcijaIDGrupe3',OpcijaID3 INT 'OpcijaID3', " & vbLf & _
"OpcijaIDGrupe4 INT 'OpcijaIDGrupe4',OpcijaID4 INT 'OpcijaID4',OpcijaIDGrupe5 INT 'OpcijaIDGrupe5',OpcijaID5 INT 'OpcijaID5',NazivArtikla NVARCHAR(50) 'NazivArtikla',Iznos DECIMAL(18,2) 'Iznos',Napomena NVARCHAR(255) 'Napomena', " & vbLf & _
"VrstaCijene INT 'VrstaCijene',NazivAkcije NVARCHAR(200) 'NazivAkcije',ID_HH INT 'ID_HH',Opis1 NVARCHAR(255) 'Opis1',Opis2 NVARCHAR(255) 'Opis2',Opis3 NVARCHAR(255) 'Opis3',Opis4 NVARCHAR(255) 'Opis4',Opis5 NVARCHAR(255) 'Opis5', " & vbLf & _
"UkIznos DECIMAL(18,2) 'UkIznos',PDVStopa DECIMAL(18,2) 'PDVStopa',PPStopa DECIMAL(18,2) 'PPStopa',IDOper INT 'IDOper',BrStavkeVeza BIGINT 'BrStavkeVeza',MalaPorcija BIT 'MalaPorcija',IDArtikla22 BIGINT 'IDArtikla22', " & vbLf & _
"Kolicina22 DECIMAL (18,3) 'Kolicina22',Naziv22 NVARCHAR(50) 'Naziv22',MPC22 DECIMAL(18,2) 'MPC22' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT BrStavke FROM dbo.MPRStavke WHERE ID=xml_data.ID AND BrStavke=xml_data.BrStavke) " & vbLf & _
"-- POREZI ***** IMAJU SAMO INSERT " & vbLf & _
"INSERT INTO dbo.MPRporezi( ID ,BrStavke ,VrstaPoreza ,PorezID ,Osnovica ,Stopa ,IznosPoreza ,Neoporezivo ,NeoporNapomena) " & vbLf & _
"SELECT ID ,BrStavke ,VrstaPoreza ,PorezID ,Osnovica ,Stopa ,IznosPoreza ,Neoporezivo ,NeoporNapomena " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun/Porezi',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , BrStavke INT 'BrStavke', VrstaPoreza INT 'VrstaPoreza',PorezID INT 'PorezID',Osnovica DECIMAL(18,5) 'Osnovica',Stopa DECIMAL(18,5) 'Stopa', " & vbLf & _
"IznosPoreza DECIMAL (18,5) 'IznosPoreza',Neoporezivo BIT 'Neoporezivo',NeoporNapomena NVARCHAR(100) 'NeoporNapomena' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT BrStavke FROM dbo.MPRporezi WHERE ID=xml_data.ID AND BrStavke=xml_data.BrStavke) " & vbLf & _
"-- PLAĆANJA ***** IMAJU SAMO INSERT " & vbLf & _
"INSERT INTO dbo.MPRPlacanja ( ID ,IDPlacanja ,Iznos ,Datum ,Sifra ,BrojKartice ,BrojPotvrde ,BrojOdobrenja ,BrojRata ,Odgoda) " & vbLf & _
"SELECT ID ,IDPlacanja ,Iznos ,Datum ,Sifra ,BrojKartice ,BrojPotvrde ,BrojOdobrenja ,BrojRata ,Odgoda " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun/Placanja',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , IDPlacanja INT 'IDPlacanja', Iznos DECIMAL(18,2) 'Iznos',Datum DATETIME 'Datum',Sifra NVARCHAR(100) 'Sifra',BrojKartice NVARCHAR(100) 'BrojKartice', " & vbLf & _
"BrojPotvrde NVARCHAR(100) 'BrojPotvrde',BrojOdobrenja NVARCHAR(100) 'BrojOdobrenja',BrojRata NVARCHAR(100) 'BrojRata',Odgoda NVARCHAR(100) 'Odgoda' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT ID FROM dbo.MPRPlacanja WHERE ID=xml_data.ID ) " & vbLf & _
"-- MENU ***** IMAJU SAMO INSERT " & vbLf & _
"INSERT INTO dbo.MPRMenu ( ID ,BrStavke ,RBMenu ,MenuGrupa ,IDMenu ,IDArtikla ,Kolicina ,PDVID ,PPID) " & vbLf & _
"SELECT ID ,BrStavke ,RBMenu ,MenuGrupa ,IDMenu ,IDArtikla ,Kolicina ,PDVID ,PPID " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun/Menu',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , BrStavke BIGINT 'BrStavke', RBMenu INT 'RBMenu',MenuGrupa INT 'MenuGrupa',IDMenu BIGINT 'IDMenu', " & vbLf & _
"IDArtikla BIGINT 'IDArtikla',Kolicina DECIMAL(18,3) 'Kolicina',PDVID INT 'PDVID',PPID INT 'PPID' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT ID FROM dbo.MPRMenu WHERE ID=xml_data.ID AND BrStavke=xml_data.BrStavke ) " & vbLf & _
"-- NORMATIVI ***** IMAJU SAMO INSERT " & vbLf & _
"INSERT INTO dbo.MPRNorm ( Id ,BrStavke ,Kolicina ,IDArtikla ,IDSastojka ,Normativ ,NC) " & vbLf & _
"SELECT Id ,BrStavke ,Kolicina ,IDArtikla ,IDSastojka ,Normativ ,NC " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun/Normativi',1) " & vbLf & _
"WITH (ID  BIGINT 'Id' , BrStavke BIGINT 'BrStavke', Kolicina DECIMAL(18,2) 'Kolicina',IDArtikla BIGINT 'IDArtikla',IDSastojka BIGINT 'IDSastojka', " & vbLf & _
"Normativ DECIMAL(18,5) 'Normativ',NC DECIMAL(18,5) 'NC' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT ID FROM dbo.MPRNorm WHERE ID=xml_data.ID AND BrStavke=xml_data.BrStavke ) " & vbLf & _
"-- IDENTIFIKATORI ***** IMAJU SAMO INSERT " & vbLf & _
"INSERT INTO dbo.MPRIdent ( ID ,BrStavke ,IDArtikla ,IDGrupe ,NazivGrupe ,IdentID ,NazivIdent) " & vbLf & _
"SELECT ID ,BrStavke ,IDArtikla ,IDGrupe ,NazivGrupe ,IdentID ,NazivIdent " & vbLf & _
"FROM OPENXML( @racuniDoc, '/Racuni/Racun/Identifikatori',1) " & vbLf & _
"WITH (ID  BIGINT 'ID' , BrStavke BIGINT 'BrStavke',IDArtikla BIGINT 'IDArtikla',IDGrupe INT 'IDGrupe',NazivGrupe NVARCHAR(50) 'NazivGrupe', " & vbLf & _
"IdentID INT 'IdentID',NazivIdent NVARCHAR(255) 'NazivIdent' " & vbLf & _
") xml_data " & vbLf & _
"WHERE NOT EXISTS (SELECT ID FROM dbo.MPRIdent WHERE ID=xml_data.ID AND BrStavke=xml_data.BrStavke ) " & vbLf & _
"exec sp_xml_removedocument @racuniDoc " & vbLf & _
"DELETE FROM dbo.RacuniMenu WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
"DELETE FROM dbo.RacuniN WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
"DELETE FROM dbo.RacuniP WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
"DELETE FROM dbo.RacuniPorezi WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
"DELETE FROM dbo.RacuniS WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
"DELETE FROM dbo.RacuniIdent WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
"DELETE FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava) " & vbLf & _
"END "
        ' Running this CREATE defines the procedure without executing its body. In Normativi the
        ' ID is read from an element named Id, since XPath names are case-sensitive. After the
        ' document is freed, the body deletes every RacuniG row whose IDOrg equals any MPRGlava
        ' ID. It removes that header's RacuniMenu, RacuniN, RacuniP, RacuniPorezi, RacuniS and
        ' RacuniIdent rows first, because those children are found through the header's id and
        ' could not be matched once the header is gone. The match covers all of MPRGlava, not only
        ' headers from this document.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Installs SmartSRV_LoyPromet, which returns loyalty turnover as XML with one Kartica element
    ''' per card, day and LoyAuthorCode, in card and day order.
    ''' </summary>
    Public Sub SmartSRV_LoyPromet()
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[SmartSRV_LoyPromet]"
        ' Same drop-then-create pattern as SmartCommMPR: a failed DROP, such as for a procedure
        ' that is not there yet, is ignored and creation goes ahead.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Every LoyalityPrometG row at status 0 is first set to 99, and then all rows at 99 are
        ' reported, including any left at 99 by earlier runs, since nothing in this body sets them
        ' back. Line rows are summed per header: with Kolicina 2, mpc 10 and a decimal popust of
        ' 15, iznos is 20, iznos_bez_popusta is 20*(1-0.15)=17 and popust_iznos is 3. The float
        ' floor drops the time of day, so 45000.75 becomes 45000, which is midnight. A header
        ' without line rows gets NULL sums; only PopustIznos is turned into 0, and FOR XML PATH
        ' leaves NULL columns out. No rows yields NULL.
        sSQL = "CREATE PROCEDURE [dbo].[SmartSRV_LoyPromet] " & vbLf & _
               "@LoyPrometXML AS NVARCHAR(MAX) OUTPUT " & vbLf & _
               "AS " & vbLf & _
               "BEGIN " & vbLf & _
               "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
               "-- interfering with SELECT statements. " & vbLf & _
               "SET NOCOUNT ON; " & vbLf & _
               "-- Insert statements for procedure here " & vbLf & _
               "UPDATE dbo.LoyalityPrometG SET SmartSRVStatus=99 WHERE SmartSRVStatus=0 " & vbLf & _
               "SELECT @LoyPrometXML=( " & vbLf & _
               "SELECT x.Kartica,x.datumprometa,SUM(iznos) iznos,SUM(iznos_bez_popusta) iznos_bez_popusta,ISNULL(SUM(x.popust_iznos),0) PopustIznos ,x.LoyAuthorCode " & vbLf & _
               "FROM " & vbLf & _
               "(SELECT lg.kartica,ls.iznos,ls.iznos_bez_popusta,ls.popust_iznos,cast(floor(cast(lg.datum  as float)) as datetime) datumprometa ,lg.LoyAuthorCode " & vbLf & _
               "FROM dbo.LoyalityPrometG lg " & vbLf & _
               "LEFT JOIN (SELECT id,SUM(Kolicina*mpc) iznos,SUM(kolicina*mpc*(1-(popust/100))) iznos_bez_popusta,SUM(kolicina*mpc*(popust/100)) popust_iznos " & vbLf & _
               "FROM dbo.LoyalityPrometS " & vbLf & _
               "GROUP BY ID) ls ON lg.id=ls.id " & vbLf & _
               "WHERE lg.SmartSRVStatus=99)X " & vbLf & _
               "GROUP BY X.Kartica,x.datumprometa,x.LoyAuthorCode " & vbLf & _
               "ORDER BY x.Kartica,x.datumprometa " & vbLf & _
               "FOR XML PATH('Kartica'),ROOT('LoyPromet')) " & vbLf & _
               "SET @LoyPrometXML=CAST(@LoyPrometXML AS NVARCHAR(MAX)) " & vbLf & _
               "END "
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SmartSRV_LoyCard()
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[SmartSRV_LoyCard]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' @OIB is taken from column pb of config; with several config rows the variable keeps one
        ' of them. The card's LoyalityCard columns come out as elements under Card, headed by OIB.
        ' The balance is the sum of ukupnobodova over LoyalityBodovi for the card, or 0 when it
        ' has none; because it has no column name, it is written as bare text inside Card rather
        ' than as a named element. The Bodovi subquery uses TYPE so its rows nest as Bodovi
        ' elements instead of escaped text. An unknown card gives no row, so @LoyCardXML is NULL.
        sSQL = "CREATE  PROCEDURE [dbo].[SmartSRV_LoyCard] " & vbLf & _
               "@LoyKartica AS NVARCHAR(100), " & vbLf & _
               "@LoyCardXML AS NVARCHAR(MAX) OUTPUT " & vbLf & _
               "AS " & vbLf & _
               "BEGIN " & vbLf & _
               "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
               "-- interfering with SELECT statements. " & vbLf & _
               "SET NOCOUNT ON; " & vbLf & _
               "-- Insert statements for procedure here " & vbLf & _
               "DECLARE @OIB AS NVARCHAR(50) " & vbLf & _
               "SELECT @oib=pb FROM config " & vbLf & _
               "SET @LoyCardXML=( " & vbLf & _
               "SELECT @oib OIB,lc.*,ISNULL(bod.StanjeBodova,0), " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.LoyalityPostavkeBodovi " & vbLf & _
               "WHERE Kartica=@LoyKartica " & vbLf & _
               "FOR XML PATH('Bodovi'), TYPE) " & vbLf & _
               "FROM dbo.LoyalityCard lc " & vbLf & _
               "LEFT JOIN (SELECT kartica,SUM(ukupnobodova) StanjeBodova FROM dbo.LoyalityBodovi GROUP BY Kartica) bod ON lc.Kartica=bod.kartica " & vbLf & _
               "WHERE lc.Kartica=@LoyKartica " & vbLf & _
               "FOR XML PATH('Card'),ROOT('LoyCard')) " & vbLf & _
               "SET @LoyCardXML=CAST(@LoyCardXML AS NVARCHAR(MAX)) " & vbLf & _
               "END "
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Installs SmartSRV_MPRacuniG, which exports the MPRGlava receipts of one MT and Kasa, with
    ''' their child rows, as Racuni XML of the shape SmartCommSRVZak reads.
    ''' </summary>
    Public Sub SmartSRV_MPRacuniG()
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[SmartSRV_MPRacuniG]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Up to 20 headers at SmartSRVStatus 0 for @MT and @KASA are moved to 99; TOP without
        ' ORDER BY leaves which 20 unspecified. All headers at 99 for that MT and Kasa are then
        ' exported, including any already at 99 from earlier calls, as nothing here resets the
        ' status. Each correlated subquery uses TYPE so its rows nest as XML, and each child row
        ' becomes its own element, so a receipt with two payments has two Placanja elements. The
        ' element names match the row patterns in SmartCommSRVZak. With nothing at 99 the output
        ' is NULL.
        sSQL = "CREATE PROCEDURE [dbo].[SmartSRV_MPRacuniG] " & vbLf & _
               "@MT BIGINT, " & vbLf & _
               "@KASA INT, " & vbLf & _
               "@PrometXML AS NVARCHAR(MAX) OUTPUT " & vbLf & _
               "AS " & vbLf & _
               "BEGIN " & vbLf & _
               "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
               "-- interfering with SELECT statements. " & vbLf & _
               "SET NOCOUNT ON; " & vbLf & _
               "-- Insert statements for procedure here " & vbLf & _
               "UPDATE dbo.MPRGlava SET SmartSRVStatus=99 " & vbLf & _
               "WHERE id IN (SELECT TOP 20 id FROM dbo.MPRGlava WHERE SmartSRVStatus=0 AND mt=@MT AND Kasa=@KASA) " & vbLf & _
               "SET @PrometXML=( " & vbLf & _
               "SELECT * " & vbLf & _
               ", " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.MPRStavke " & vbLf & _
               "WHERE dbo.MPRStavke.id = dbo.MPRGlava.id " & vbLf & _
               "FOR XML PATH('Stavke'), TYPE), " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.MPRNorm " & vbLf & _
               "WHERE dbo.MPRNorm.id = dbo.MPRGlava.id " & vbLf & _
               "FOR XML PATH('Normativi'), TYPE), " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.MPRMenu " & vbLf & _
               "WHERE dbo.MPRMenu.id = dbo.MPRGlava.id " & vbLf & _
               "FOR XML PATH('Menu'), TYPE), " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.MPRIdent " & vbLf & _
               "WHERE dbo.MPRIdent.id = dbo.MPRGlava.id " & vbLf & _
               "FOR XML PATH('Identifikatori'), TYPE), " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.MPRPorezi " & vbLf & _
               "WHERE dbo.MPRPorezi.id = dbo.MPRGlava.id " & vbLf & _
               "FOR XML PATH('Porezi'), TYPE), " & vbLf & _
               "(SELECT * " & vbLf & _
               "FROM dbo.MPRPlacanja " & vbLf & _
               "WHERE dbo.MPRPlacanja.id = dbo.MPRGlava.id " & vbLf & _
               "FOR XML PATH('Placanja'),TYPE) " & vbLf & _
               "FROM dbo.MPRGlava WHERE SmartSRVStatus=99 AND mt=@MT AND Kasa=@KASA " & vbLf & _
               "FOR XML PATH('Racun'),ROOT('Racuni')) " & vbLf & _
               "SET @PrometXML=CAST(@PrometXML AS NVARCHAR(MAX)) " & vbLf & _
               "END "
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Installs SmartSRV_RacuniG, which exports RacuniG receipts the same way SmartSRV_MPRacuniG
    ''' exports MPRGlava ones, using the same element names.
    ''' </summary>
    Public Sub SmartSRV_RacuniG()
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[SmartSRV_RacuniG]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Status handling matches SmartSRV_MPRacuniG: up to 20 RacuniG headers at 0 for @MT and
        ' @KASA go to 99, and every header at 99 for that pair is returned. Each child row also
        ' carries its header's IDOrg, read from the outer RacuniG row through the correlated
        ' subquery. For example, a receipt with IDOrg 7 gets IDOrg 7 inside each of its Stavke,
        ' Normativi, Menu, Identifikatori, Porezi and Placanja elements. IDOrg is also the column
        ' SmartCommSRVZak compares with MPRGlava IDs when it deletes RacuniG rows.
        sSQL = "CREATE PROCEDURE [dbo].[SmartSRV_RacuniG] " & vbLf & _
               "@MT AS BIGINT, " & vbLf & _
               "@KASA AS INT, " & vbLf & _
               "@PrometXML AS NVARCHAR(MAX) OUTPUT " & vbLf & _
               "AS " & vbLf & _
               "BEGIN " & vbLf & _
               "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
               "-- interfering with SELECT statements. " & vbLf & _
               "SET NOCOUNT ON; " & vbLf & _
               "-- Insert statements for procedure here " & vbLf & _
               "UPDATE dbo.RacuniG SET SmartSRVStatus=99 " & vbLf & _
               "WHERE id IN (SELECT TOP 20 id from dbo.RacuniG WHERE SmartSRVStatus=0 AND mt=@MT AND Kasa=@KASA ) " & vbLf & _
               "SET @PrometXML=( " & vbLf & _
               "SELECT * " & vbLf & _
               ", " & vbLf & _
               "(SELECT RacuniS.* ,dbo.RacuniG.IDOrg " & vbLf & _
               "FROM dbo.RacuniS " & vbLf & _
               "WHERE dbo.RacuniS.id = dbo.RacuniG.id " & vbLf & _
               "FOR XML PATH('Stavke'), TYPE), " & vbLf & _
               "(SELECT RacuniN.* ,dbo.RacuniG.IDOrg " & vbLf & _
               "FROM dbo.RacuniN " & vbLf & _
               "WHERE dbo.RacuniN.id = dbo.RacuniG.id " & vbLf & _
               "FOR XML PATH('Normativi'), TYPE), " & vbLf & _
               "(SELECT RacuniMenu.* ,dbo.RacuniG.IDOrg " & vbLf & _
               "FROM dbo.RacuniMenu " & vbLf & _
               "WHERE dbo.RacuniMenu.id = dbo.RacuniG.id " & vbLf & _
               "FOR XML PATH('Menu'), TYPE), " & vbLf & _
               "(SELECT RacuniIdent.*,dbo.RacuniG.IDOrg " & vbLf & _
               "FROM dbo.RacuniIdent " & vbLf & _
               "WHERE dbo.RacuniIdent.id = dbo.RacuniG.id " & vbLf & _
               "FOR XML PATH('Identifikatori'), TYPE), " & vbLf & _
               "(SELECT RacuniPorezi.* ,dbo.RacuniG.IDOrg " & vbLf & _
               "FROM dbo.RacuniPorezi " & vbLf & _
               "WHERE dbo.RacuniPorezi.id = dbo.RacuniG.id " & vbLf & _
               "FOR XML PATH('Porezi'), TYPE), " & vbLf & _
               "(SELECT RacuniP.* ,dbo.RacuniG.IDOrg " & vbLf & _
               "FROM dbo.RacuniP " & vbLf & _
               "WHERE dbo.RacuniP.id = dbo.RacuniG.id " & vbLf & _
               "FOR XML PATH('Placanja'),TYPE) " & vbLf & _
               "FROM dbo.RacuniG WHERE SmartSRVStatus=99 AND mt=@MT AND Kasa=@KASA " & vbLf & _
               "FOR XML PATH('Racun'),ROOT('Racuni')) " & vbLf & _
               "SET @PrometXML=CAST(@PrometXML AS NVARCHAR(MAX)) " & vbLf & _
               "END "
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub


End Module
