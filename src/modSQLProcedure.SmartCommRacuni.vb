' Installs the SQL Server objects that sync open receipts between the local RacuniG tables and an
' XML exchange. TriggerRAC puts an AFTER UPDATE trigger on RacuniG that sets SmartSRVStatus back
' to 0 when key invoice or storno columns are written. SmartCommRacuni installs SmartCommSRVNezak,
' which takes an XML batch of receipts and merges it into RacuniG and its child tables, keyed on
' IDOrg. The two objects meet at the header UPDATE in that procedure. It writes Kupac, BrojR1,
' Fakturirano, BrojFakture, Storno and StornoVezaID, so once the trigger exists, every receipt it
' updates is set back to 0. Each object is dropped and then created through ExecuteSQLStmt, and
' every error is swallowed.
Imports SmartPOS.modFunctions
Imports SmartPOS.modSQLdotNET
Imports System.Data.SqlClient

Partial Module modSQLProcedure

    '''''''SMARTPOS 11 SQL PROC***************START***************
    #Region "SQL Funkcije SmartPOS11"

    ''' <summary>
    ''' The trigger fires only on UPDATE, never on INSERT, so a new row keeps whatever
    ''' SmartSRVStatus its INSERT gave it. The reset covers every row in inserted, so a single
    ''' statement that updates many rows marks all of them. For example, an UPDATE that sets Kupac
    ''' on three receipts sets all three to 0, even if only one value really changed. An UPDATE that
    ''' sets only Napomena or SmartSRVStatus leaves the status alone, because neither column is in
    ''' the IF test.
    ''' </summary>
    Public Sub TriggerRAC()
        ' CREATE TRIGGER fails if the trigger already exists, so any earlier copy is dropped
        ' first. This makes the setup repeatable.
        Dim stmt As String = "IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[TrgUPDRac]') AND type in (N'TR')) DROP TRIGGER [dbo].[TrgUPDRac]"
        ' If the drop fails, the error is swallowed and creation is still attempted.
        Try
            ' Thanks to the IF EXISTS guard, a missing trigger gives no error, unlike the
            ' unguarded drop in SmartCommRacuni. An exception here therefore comes from running
            ' the statement itself, and the Catch lets CREATE be tried anyway. If the old trigger
            ' was not dropped, that CREATE fails too, and the old trigger stays in place.
            ExecuteSQLStmt(stmt)
        Catch ex As Exception

        End Try

        'RACUNI
        stmt = "CREATE TRIGGER TrgUPDRac ON  dbo.RacuniG AFTER UPDATE AS  " _
             & "BEGIN " _
             & " SET NOCOUNT ON; " _
             & "DECLARE @racID AS BIGINT " _
             & " select @racID=i.id from inserted i " _
             & "IF UPDATE(kupac) OR UPDATE(BrojR1) OR UPDATE(fakturirano) OR UPDATE(Brojfakture) OR UPDATE(Storno) OR UPDATE(StornoVezaID) OR UPDATE(ZKI) OR UPDATE(JIR) " _
             & "	BEGIN  " _
             & "		UPDATE dbo.RacuniG SET SmartSRVStatus=0 WHERE id IN (SELECT id FROM inserted)  " _
             & "  END " _
             & "END"
        ' CREATE TRIGGER must start its own batch, so it is sent separately from the drop. The
        ' trigger resets SmartSRVStatus to 0 when any listed column is named in an UPDATE's SET
        ' list, even if its value did not change. SmartSRVStatus is not among the tested columns.
        ' So the trigger's own update never passes the IF check if it fires again.
        Try
            ' A failed create is swallowed, and the caller cannot tell whether the trigger exists.
            ExecuteSQLStmt(stmt)
        Catch ex As Exception

        End Try

    End Sub
    'NEZAKLJUCENORACUNI
    Public Sub SmartCommRacuni()
        ' There is no existence check. On a database without the procedure the drop raises an
        ' error, and the empty Catch lets creation continue.
        Dim stmt = "DROP PROCEDURE [dbo].[SmartCommSRVNezak]"
        ' The drop must succeed for the new definition to land. If it fails while the procedure
        ' still exists, for example through lack of permission, the CREATE below fails on the
        ' existing name. Both errors are swallowed, and the old procedure body stays in use.
        Try
            ' Between this drop and the CREATE below, no SmartCommSRVNezak exists, so a call made
            ' in that window fails. If the CREATE then fails, the procedure stays missing.
            ExecuteSQLStmt(stmt)
        Catch ex As Exception
        End Try

        stmt = "" _
       & "CREATE PROCEDURE [dbo].[SmartCommSRVNezak] " & vbLf _
       & "-- Add the parameters for the stored procedure here " & vbLf _
       & "@NezakljuceniXML AS NVARCHAR(MAX) " & vbLf _
       & "AS " & vbLf _
       & "BEGIN " & vbLf _
       & "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf _
       & "-- interfering with SELECT statements. " & vbLf _
       & "SET NOCOUNT ON; " & vbLf _
       & "-- Insert statements for procedure here " & vbLf _
       & "DECLARE @racuniDoc INT " & vbLf _
       & "EXEC sp_xml_preparedocument @racuniDoc OUTPUT, @NezakljuceniXML " & vbLf _
       & "-- GLAVE " & vbLf _
       & "-- UPDATE POSTOJEĆIH " & vbLf _
       & "UPDATE dbo.RacuniG  SET Kupac=xml_data.Kupac ,BrojR1=xml_data.BrojR1,Fakturirano=xml_data.Fakturirano ,BrojFakture=xml_data.brojFakture , " & vbLf _
       & "DatumFakture=xml_data.DatumFakture ,UserFakture=xml_data.Userfakture ,Napomena=xml_data.Napomena ,GodinaFakture=xml_data.GodinaFakture , " & vbLf _
       & "Tekst=xml_data.Tekst,Storno=xml_data.Storno ,StornoVezaID=xml_data.StornoVezaID,OperaterFakturirao=xml_data.OperaterFakturirao ,Kupac2=xml_data.Kupac2 , " & vbLf _
       & "IDOperStorno=xml_data.IDOperStorno ,RazlogStorna=xml_data.RazlogStorna " & vbLf _
      & "FROM OPENXML( @racuniDoc, '/Racuni/Racun',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID' , Godina INT 'Godina', MT  INT 'MT',Kasa INT 'Kasa',Z INT 'Z',BrRacuna BIGINT 'BrRacuna',Datum DATETIME 'Datum',Sat NVARCHAR(8) 'Sat',DatumRacuna DATETIME 'DatumRacuna', " & vbLf _
       & "Operater INT 'Operater',Kupac BIGINT 'Kupac',BrojR1 BIGINT 'BrojR1',Popust DECIMAL(18,2) 'Popust',Stol INT 'Stol',VrstaReprez INT 'VrstaReprez',Loyalty NVARCHAR(100) 'Loyalty', " & vbLf _
       & "Konobar INT 'Konobar',VrstaCijene INT 'VrstaCijene',ZBO INT 'ZBO',Fakturirano BIT 'Fakturirano',BrojFakture BIGINT 'BrojFakture',DatumFakture DATETIME 'DatumFakture',UserFakture NVARCHAR(255) 'UserFakture', " & vbLf _
       & "Napomena NVARCHAR(255) 'Napomena',GodinaFakture INT 'GodinaFakture',Tekst NVARCHAR(220) 'Tekst', IDOrg BIGINT 'IDOrg', Dostava BIT 'Dostava',Dostavljac INT 'Dostavljac',BezPoreza BIT 'BezPoreza', " & vbLf _
       & "Tecaj DECIMAL(18,6) 'Tecaj',DrugaValuta NVARCHAR(25) 'DrugaValuta',Smjena INT 'Smjena',KonobarZakljucen BIT 'KonobarZakljucen',Storno DECIMAL(18,2) 'Storno',TipGosta NVARCHAR(50) 'TipGosta', " & vbLf _
       & "Sank INT 'Sank',StornoVezaID BIGINT 'StornoVezaID',ZKI NVARCHAR(32) 'ZKI',JIR NVARCHAR(36) 'JIR',ParagonBrRacun NVARCHAR(100) 'ParagonBrRacun',NazivStola NVARCHAR(40) 'NazivStola', " & vbLf _
       & "USusPDV BIT 'USusPDV',IDPoziva NVARCHAR(200) 'IDPoziva',LoyalityRucnoID BIGINT 'LoyalityRucnoID',IDRezervacije BIGINT 'IDRezervacije',Predujam BIT 'Predujam',PDVOslID INT 'PDVOslID',Orderman BIT 'Orderman', " & vbLf _
       & "IDNovcanika BIGINT 'IDNovcanika',OperaterFakturirao BIGINT 'OperaterFakturirao',Kupac2 NVARCHAR(50) 'Kupac2',IDOperStorno BIGINT 'IDOperStorno',RazlogStorna NVARCHAR(200) 'RazlogStorna',PDV2Dostava BIT 'PDV2Dostava', " & vbLf _
       & "PrepaidStatus INT 'PrepaidStatus',PrepaidKartica NVARCHAR(100) 'PrepaidKartica',PrepaidIDPartnera NVARCHAR(100) 'PrepaidIDPartnera',PrepaidPravniSub INT 'PrepaidPravniSub',ADCentCampaignID INT 'ADCentCampaignID', " & vbLf _
       & "SmartSRVStatus INT 'SmartSRVStatus' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE racunig.ID=xml_data.IDOrg " & vbLf _
       & "-- INSERT NOVIH " & vbLf _
       & "SET IDENTITY_INSERT dbo.RacuniG ON " & vbLf _
       & "INSERT INTO dbo.RacuniG ( ID,Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac ,BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar ,VrstaCijene , " & vbLf _
       & "ZBO ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Napomena ,GodinaFakture ,Tekst ,IDOrg ,Dostava ,Dostavljac ,BezPoreza ,Tecaj ,DrugaValuta , " & vbLf _
       & "Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,NazivStola ,USusPDV ,IDPoziva ,LoyalityRucnoID ,IDRezervacije , " & vbLf _
       & "Predujam ,PDVOslID ,Orderman ,IDNovcanika ,OperaterFakturirao ,Kupac2 ,IDOperStorno ,RazlogStorna ,PDV2Dostava ,PrepaidStatus ,PrepaidKartica ,PrepaidIDPartnera , " & vbLf _
       & "PrepaidPravniSub ,ADCentCampaignID ,SmartSRVStatus) " & vbLf _
       & "SELECT IDorg,Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac ,BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar ,VrstaCijene , " & vbLf _
       & "ZBO ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Napomena ,GodinaFakture ,Tekst ,IDOrg ,Dostava ,Dostavljac ,BezPoreza ,Tecaj ,DrugaValuta , " & vbLf _
       & "Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,NazivStola ,USusPDV ,IDPoziva ,LoyalityRucnoID ,IDRezervacije , " & vbLf _
       & "Predujam ,PDVOslID ,Orderman ,IDNovcanika ,OperaterFakturirao ,Kupac2 ,IDOperStorno ,RazlogStorna ,PDV2Dostava ,PrepaidStatus ,PrepaidKartica ,PrepaidIDPartnera , " & vbLf _
       & "PrepaidPravniSub ,ADCentCampaignID ,SmartSRVStatus " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID' , Godina INT 'Godina', MT  INT 'MT',Kasa INT 'Kasa',Z INT 'Z',BrRacuna BIGINT 'BrRacuna',Datum DATETIME 'Datum',Sat NVARCHAR(8) 'Sat',DatumRacuna DATETIME 'DatumRacuna', " & vbLf _
       & "Operater INT 'Operater',Kupac BIGINT 'Kupac',BrojR1 BIGINT 'BrojR1',Popust DECIMAL(18,2) 'Popust',Stol INT 'Stol',VrstaReprez INT 'VrstaReprez',Loyalty NVARCHAR(100) 'Loyalty', " & vbLf _
       & "Konobar INT 'Konobar',VrstaCijene INT 'VrstaCijene',ZBO INT 'ZBO',Fakturirano BIT 'Fakturirano',BrojFakture BIGINT 'BrojFakture',DatumFakture DATETIME 'DatumFakture',UserFakture NVARCHAR(255) 'UserFakture', " & vbLf _
       & "Napomena NVARCHAR(255) 'Napomena',GodinaFakture INT 'GodinaFakture',Tekst NVARCHAR(220) 'Tekst', IDOrg BIGINT 'IDOrg', Dostava BIT 'Dostava',Dostavljac INT 'Dostavljac',BezPoreza BIT 'BezPoreza', " & vbLf _
       & "Tecaj DECIMAL(18,6) 'Tecaj',DrugaValuta NVARCHAR(25) 'DrugaValuta',Smjena INT 'Smjena',KonobarZakljucen BIT 'KonobarZakljucen',Storno DECIMAL(18,2) 'Storno',TipGosta NVARCHAR(50) 'TipGosta', " & vbLf _
       & "Sank INT 'Sank',StornoVezaID BIGINT 'StornoVezaID',ZKI NVARCHAR(32) 'ZKI',JIR NVARCHAR(36) 'JIR',ParagonBrRacun NVARCHAR(100) 'ParagonBrRacun',NazivStola NVARCHAR(40) 'NazivStola', " & vbLf _
       & "USusPDV BIT 'USusPDV',IDPoziva NVARCHAR(200) 'IDPoziva',LoyalityRucnoID BIGINT 'LoyalityRucnoID',IDRezervacije BIGINT 'IDRezervacije',Predujam BIT 'Predujam',PDVOslID INT 'PDVOslID',Orderman BIT 'Orderman', " & vbLf _
       & "IDNovcanika BIGINT 'IDNovcanika',OperaterFakturirao BIGINT 'OperaterFakturirao',Kupac2 NVARCHAR(50) 'Kupac2',IDOperStorno BIGINT 'IDOperStorno',RazlogStorna NVARCHAR(200) 'RazlogStorna',PDV2Dostava BIT 'PDV2Dostava', " & vbLf _
       & "PrepaidStatus INT 'PrepaidStatus',PrepaidKartica NVARCHAR(100) 'PrepaidKartica',PrepaidIDPartnera NVARCHAR(100) 'PrepaidIDPartnera',PrepaidPravniSub INT 'PrepaidPravniSub',ADCentCampaignID INT 'ADCentCampaignID', " & vbLf _
       & "SmartSRVStatus INT 'SmartSRVStatus' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT ID FROM dbo.RacuniG WHERE ID=xml_data.IDOrg) " & vbLf _
       & "SET IDENTITY_INSERT dbo.RacuniG OFF " & vbLf _
       & "-- STAVKE ***** IMAJU SAMO INSERT " & vbLf _
       & "INSERT INTO dbo.RacuniS ( ID ,BrStavke ,IDArtikla ,Vrsta ,Kolicina ,NC ,MPC ,Popust ,Ambalaza ,OpcijaIDGrupe1 ,OpcijaID1 ,OpcijaIDGrupe2 ,OpcijaID2 ,OpcijaIDGrupe3 ,OpcijaID3 , " & vbLf _
       & "OpcijaIDGrupe4 ,OpcijaID4 ,OpcijaIDGrupe5 ,OpcijaID5 ,NazivArtikla ,Iznos ,Napomena ,VrstaCijene ,NazivAkcije ,ID_HH ,Opis1 ,Opis2 ,Opis3 ,Opis4 ,Opis5 , " & vbLf _
       & "UkIznos ,PDVStopa ,PPStopa ,Gratis ,IDOper ,BrStavkeVeza ,MalaPorcija ,IDArtikla22 ,Kolicina22 ,Naziv22 ,MPC22) " & vbLf _
       & "SELECT IDOrg ,BrStavke ,IDArtikla ,Vrsta ,Kolicina ,NC ,MPC ,Popust ,Ambalaza ,OpcijaIDGrupe1 ,OpcijaID1 ,OpcijaIDGrupe2 ,OpcijaID2 ,OpcijaIDGrupe3 ,OpcijaID3 , " & vbLf _
       & "OpcijaIDGrupe4 ,OpcijaID4 ,OpcijaIDGrupe5 ,OpcijaID5 ,NazivArtikla ,Iznos ,Napomena ,VrstaCijene ,NazivAkcije ,ID_HH ,Opis1 ,Opis2 ,Opis3 ,Opis4 ,Opis5 , " & vbLf _
       & "UkIznos ,PDVStopa ,PPStopa ,Gratis ,IDOper ,BrStavkeVeza ,MalaPorcija ,IDArtikla22 ,Kolicina22 ,Naziv22 ,MPC22 " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun/Stavke',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID' ,IDorg  BIGINT 'IDOrg' , BrStavke INT 'BrStavke', IDArtikla INT 'IDArtikla',Vrsta INT 'Vrsta',Kolicina DECIMAL(18,3) 'Kolicina',NC DECIMAL (18,5) 'NC',MPC DECIMAL(18,2) 'MPC',Popust DECIMAL(18,8) 'Popust', " & vbLf _
       & "Ambalaza DECIMAL(18,2) 'Ambalaza',OpcijaIDGrupe1 INT 'OpcijaIDGrupe1',OpcijaID1 INT 'OpcijaID1',OpcijaIDGrupe2 INT 'OpcijaIDGrupe2',OpcijaID2 INT 'OpcijaID2',OpcijaIDGrupe3 INT 'OpcijaIDGrupe3',OpcijaID3 INT 'OpcijaID3', " & vbLf _
       & "OpcijaIDGrupe4 INT 'OpcijaIDGrupe4',OpcijaID4 INT 'OpcijaID4',OpcijaIDGrupe5 INT 'OpcijaIDGrupe5',OpcijaID5 INT 'OpcijaID5',NazivArtikla NVARCHAR(50) 'NazivArtikla',Iznos DECIMAL(18,2) 'Iznos',Napomena NVARCHAR(255) 'Napomena', " & vbLf _
       & "VrstaCijene INT 'VrstaCijene',NazivAkcije NVARCHAR(200) 'NazivAkcije',ID_HH INT 'ID_HH',Opis1 NVARCHAR(255) 'Opis1',Opis2 NVARCHAR(255) 'Opis2',Opis3 NVARCHAR(255) 'Opis3',Opis4 NVARCHAR(255) 'Opis4',Opis5 NVARCHAR(255) 'Opis5', " & vbLf _
       & "UkIznos DECIMAL(18,2) 'UkIznos',PDVStopa DECIMAL(18,2) 'PDVStopa',PPStopa DECIMAL(18,2) 'PPStopa',Gratis BIT 'Gratis',IDOper INT 'IDOper',BrStavkeVeza BIGINT 'BrStavkeVeza',MalaPorcija BIT 'MalaPorcija',IDArtikla22 BIGINT 'IDArtikla22', " & vbLf _
       & "Kolicina22 DECIMAL (18,3) 'Kolicina22',Naziv22 NVARCHAR(50) 'Naziv22',MPC22 DECIMAL(18,2) 'MPC22' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT BrStavke FROM dbo.RacuniS WHERE ID=xml_data.IDOrg AND BrStavke=xml_data.BrStavke) " & vbLf _
       & "-- POREZI ***** IMAJU SAMO INSERT " & vbLf _
       & "INSERT INTO dbo.RacuniPorezi( ID ,BrStavke ,VrstaPoreza ,PorezID ,Osnovica ,Stopa ,IznosPoreza ,Neoporezivo ,NeoporNapomena) " & vbLf _
       & "SELECT IDOrg ,BrStavke ,VrstaPoreza ,PorezID ,Osnovica ,Stopa ,IznosPoreza ,Neoporezivo ,NeoporNapomena " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun/Porezi',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID',IDorg  BIGINT 'IDOrg' , BrStavke INT 'BrStavke', VrstaPoreza INT 'VrstaPoreza',PorezID INT 'PorezID',Osnovica DECIMAL(18,5) 'Osnovica',Stopa DECIMAL(18,5) 'Stopa', " & vbLf _
       & "IznosPoreza DECIMAL (18,5) 'IznosPoreza',Neoporezivo BIT 'Neoporezivo',NeoporNapomena NVARCHAR(100) 'NeoporNapomena' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT BrStavke FROM dbo.RacuniPorezi WHERE ID=xml_data.IDOrg AND BrStavke=xml_data.BrStavke) " & vbLf _
       & "-- PLAĆANJA ***** IMAJU SAMO INSERT " & vbLf _
       & "INSERT INTO dbo.RacuniP ( ID ,IDPlacanja ,Iznos ,Datum ,Sifra ,BrojKartice ,BrojPotvrde ,BrojOdobrenja ,BrojRata ,Odgoda) " & vbLf _
       & "SELECT IDOrg ,IDPlacanja ,Iznos ,Datum ,Sifra ,BrojKartice ,BrojPotvrde ,BrojOdobrenja ,BrojRata ,Odgoda " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun/Placanja',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID' ,IDorg  BIGINT 'IDOrg' , IDPlacanja INT 'IDPlacanja', Iznos DECIMAL(18,2) 'Iznos',Datum DATETIME 'Datum',Sifra NVARCHAR(100) 'Sifra',BrojKartice NVARCHAR(100) 'BrojKartice', " & vbLf _
       & "BrojPotvrde NVARCHAR(100) 'BrojPotvrde',BrojOdobrenja NVARCHAR(100) 'BrojOdobrenja',BrojRata NVARCHAR(100) 'BrojRata',Odgoda NVARCHAR(100) 'Odgoda' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT ID FROM dbo.RacuniP WHERE ID=xml_data.IDOrg ) " & vbLf _
       & "-- MENU ***** IMAJU SAMO INSERT " & vbLf _
       & "INSERT INTO dbo.RacuniMenu ( ID ,BrStavke ,RBMenu ,MenuGrupa ,IDMenu ,IDArtikla ,Kolicina ,PDVID ,PPID) " & vbLf _
       & "SELECT IDorg ,BrStavke ,RBMenu ,MenuGrupa ,IDMenu ,IDArtikla ,Kolicina ,PDVID ,PPID " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun/Menu',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID' ,IDorg  BIGINT 'IDOrg' , BrStavke BIGINT 'BrStavke', RBMenu INT 'RBMenu',MenuGrupa INT 'MenuGrupa',IDMenu BIGINT 'IDMenu', " & vbLf _
       & "IDArtikla BIGINT 'IDArtikla',Kolicina DECIMAL(18,3) 'Kolicina',PDVID INT 'PDVID',PPID INT 'PPID' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT ID FROM dbo.RacuniMenu WHERE ID=xml_data.IDOrg AND BrStavke=xml_data.BrStavke ) " & vbLf _
       & "-- NORMATIVI ***** IMAJU SAMO INSERT " & vbLf _
       & "INSERT INTO dbo.RacuniN ( Id ,BrStavke ,Kolicina ,IDArtikla ,IDSastojka ,Normativ ,NC) " & vbLf _
       & "SELECT IDOrg ,BrStavke ,Kolicina ,IDArtikla ,IDSastojka ,Normativ ,NC " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun/Normativi',1) " & vbLf _
       & "WITH (ID  BIGINT 'Id' ,IDorg  BIGINT 'IDOrg', BrStavke BIGINT 'BrStavke', Kolicina DECIMAL(18,2) 'Kolicina',IDArtikla BIGINT 'IDArtikla',IDSastojka BIGINT 'IDSastojka', " & vbLf _
       & "Normativ DECIMAL(18,5) 'Normativ',NC DECIMAL(18,5) 'NC' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT ID FROM dbo.RacuniN WHERE ID=xml_data.IDorg AND BrStavke=xml_data.BrStavke ) " & vbLf _
       & "-- IDENTIFIKATORI ***** IMAJU SAMO INSERT " & vbLf _
       & "INSERT INTO dbo.RacuniIdent ( ID ,BrStavke ,IDArtikla ,IDGrupe ,NazivGrupe ,IdentID ,NazivIdent) " & vbLf _
       & "SELECT IDorg ,BrStavke ,IDArtikla ,IDGrupe ,NazivGrupe ,IdentID ,NazivIdent " & vbLf _
       & "FROM OPENXML( @racuniDoc, '/Racuni/Racun/Identifikatori',1) " & vbLf _
       & "WITH (ID  BIGINT 'ID' ,IDorg  BIGINT 'IDOrg' , BrStavke BIGINT 'BrStavke',IDArtikla BIGINT 'IDArtikla',IDGrupe INT 'IDGrupe',NazivGrupe NVARCHAR(50) 'NazivGrupe', " & vbLf _
       & "IdentID INT 'IdentID',NazivIdent NVARCHAR(255) 'NazivIdent' " & vbLf _
       & ") xml_data " & vbLf _
       & "WHERE NOT EXISTS (SELECT ID FROM dbo.RacuniIdent WHERE ID=xml_data.IDOrg AND BrStavke=xml_data.BrStavke ) " & vbLf _
       & "exec sp_xml_removedocument @racuniDoc " & vbLf _
       & "END "
        ' CREATE PROCEDURE must be the only statement in its batch, which is why the drop was
        ' executed on its own.
        Try
            ' Errors are swallowed here too, so a failed create leaves no procedure and raises no
            ' error to the caller.
            ExecuteSQLStmt(stmt)
        Catch ex As Exception
        End Try


    End Sub

#End Region


    ''''''SMARTPOS 11 SQL PROC***************END***************

End Module
