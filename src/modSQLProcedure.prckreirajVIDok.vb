' Builds two SQL Server stored procedures as text and installs them through ExecuteSQLStmt. Each
' Sub sends a DROP and then a CREATE as separate batches and discards errors from both.
' kreiraj_VI_dok reads one DokumentiGla header and its DokumentiDet lines from the database named
' by @proxy_baza. It writes them into this database under the ID and number the caller passes,
' then sets preuzeto=1 on the source header. odbaci_VI_dok only sets preuzeto=-1 on such a header,
' and the two Subs share no state and may run in either order.
Partial Module modSQLProcedure

#Region "Web servis"

    ''' <summary>
    ''' Installs kreiraj_VI_dok, which copies one source document from the staging database into
    ''' local goods receipt, price calculation or transfer tables and then marks the source as taken
    ''' over, all in one transaction; a document kind it has no branch for is left unmarked. Each
    ''' call replaces the procedure already in place.
    ''' </summary>
    Public Sub prckreirajVIDok()
        ' Inside the procedure, each @vrdok branch sets @upit to the header INSERT and @upit1 to
        ' the line INSERT. Only KAL-PRM-T also sets @upit2 and @upit3, writing the same lines as a
        ' calculation in KalkulacijeG/S and as a receipt in PrimkeG/S under one @IDNewDok. In the
        ' other branches @upit2 and @upit3 stay NULL, and NULL<>'' is not true, so those blocks
        ' are skipped. With XACT_ABORT ON, a runtime error in any batch rolls back everything,
        ' including preuzeto=1. In receipt lines, kolicina 2 with udio_jmj 12 becomes Kolicina 24
        ' and NC NabCijena/12.
        Dim Upit As String

        'vadimo proceduru ako postoji
        Upit = "DROP PROCEDURE [dbo].[kreiraj_VI_dok]"
        ' CREATE PROCEDURE fails when the name already exists, so the old version is dropped
        ' first. On a first install the DROP fails and the empty Catch lets installation go on.
        Try
            ' CREATE PROCEDURE has to begin its own batch, which is why the DROP is sent as a
            ' separate call. The two calls share no transaction, so a failed CREATE after a
            ' successful DROP leaves no kreiraj_VI_dok until this Sub next succeeds. In the
            ' generated SQL, only lines with kolicina<>0 are copied, numbered by ROW_NUMBER over
            ' DokumentiDetId plus @Var 0, so three kept lines get 1, 2 and 3. An article is found
            ' through the supplier map for the active Adresar row whose PB equals the header OIB,
            ' else through Artikli.IDArtiklaVanjski, else it is written as 0.
            ExecuteSQLStmt(Upit)
        Catch ex As Exception

        End Try

        'kreiramo proceduru
        Upit = "CREATE PROCEDURE [dbo].[kreiraj_VI_dok] " & vbLf _
                & "@proxy_baza AS NVARCHAR(50), " & vbLf _
               & "@IDDok as bigint, " & vbLf _
               & "@IDNewDok as bigint, " & vbLf _
               & "@BrojDok as bigint, " & vbLf _
               & "@MT as bigint, " & vbLf _
               & "@vrdok as nvarchar(10), " & vbLf _
                & "@vrrobe AS NVARCHAR(10), " & vbLf _
               & "@z bigint " & vbLf _
               & "AS " & vbLf _
               & "BEGIN " & vbLf _
               & "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf _
               & "-- interfering with SELECT statements. " & vbLf _
               & "SET NOCOUNT ON; " & vbLf _
               & "-- Insert statements for procedure here " & vbLf _
               & "declare @id_dok as nvarchar(20) " & vbLf _
               & "declare @id_novi_dok as nvarchar(20) " & vbLf _
               & "declare @broj_novi_dok as nvarchar(20) " & vbLf _
               & "declare @mt_dok as nvarchar(20) " & vbLf _
               & "declare @z_dok as nvarchar(20) " & vbLf _
               & "set @id_dok=cast(@IDDok as nvarchar) " & vbLf _
               & "set @id_novi_dok=cast(@IDNewDok as nvarchar) " & vbLf _
               & "set @broj_novi_dok=cast(@BrojDok as nvarchar) " & vbLf _
               & "set @mt_dok=cast(@MT as nvarchar) " & vbLf _
               & "set @z_dok=cast(@z as nvarchar) " & vbLf _
               & "DECLARE @upit AS NVARCHAR(4000) " & vbLf _
               & "DECLARE @upit1 AS NVARCHAR(4000) " & vbLf _
               & "DECLARE @upit2 AS NVARCHAR(4000) " & vbLf _
               & "DECLARE @upit3 AS NVARCHAR(4000) " & vbLf _
               & "DECLARE @upit_status AS NVARCHAR(4000) " & vbLf _
               & "SET @upit_status='UPDATE '+@proxy_baza+'.dbo.DokumentiGla set preuzeto=1 WHERE DokumentiGlaId='+@id_dok " & vbLf _
               & "if @vrdok='PRM-U' " & vbLf _
               & "begin " & vbLf _
               & "SET @upit='SET IDENTITY_INSERT dbo.PrimkeG on ; " & vbLf _
               & "INSERT INTO dbo.PrimkeG (ID, MT ,Godina ,BrojPrimke ,Datum ,PartnerID ,Otpremnica ,Racun ,Zakljuceno ,Storno ,VrstaSkladista , " & vbLf _
               & "UserOrg ,DatumOrg ,Z ,InfokomStatus ,SmartCommStatus ,BruttoIznos ,NettoIznos ,Tecaj ,Valuta) " & vbLf _
               & "SELECT '+@id_novi_dok+','+ @mt_dok+',year(vig.DatumDok),'+@broj_novi_dok +',vig.DatumDok,adr.id,isnull(vig.brojDok,vig.OriginalniBroj),isnull(vig.brojDok,vig.OriginalniBroj),0,0,'''+@vrrobe +''', " & vbLf _
               & "''SmartIFace'',getdate(),'+ @z_dok +',0,0,0,0,1,''HRK'' " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiGla vig " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "WHERE vig.DokumentiGlaId='+@id_dok+' ; SET IDENTITY_INSERT dbo.PrimkeG on ' " & vbLf _
               & "SET @upit1='declare @Var int " & vbLf _
               & "SET @Var = 0 " & vbLf _
               & "INSERT INTO dbo.PrimkeS ( IDGlave ,BrStavke ,IDArtikla ,UnesenaKolicina ,UnesenaCijena ,UdioJMJ , " & vbLf _
               & "Kolicina ,NC ,FakturnaCijena ,Rabat ,RabatIznos ,Marza ,MarzaIznos ,PDVID ,PDVStopa ,PDVIznos , " & vbLf _
               & "Ambalaza ,MPC ,EAN ,IDULRacuna ,nc_valuta) " & vbLf _
               & "SELECT '+@id_novi_dok+',Row_Number() over (Order by vid.DokumentiDetId) + @Var ,isnull(a.id,isnull(amoji.id,0)) id_artikla,vid.kolicina,vid.FakCijena,isnull(am.udio_jmj,ap.faktor) faktor, " & vbLf _
               & "vid.kolicina*isnull(am.udio_jmj,1),vid.NabCijena/isnull(am.udio_jmj,1),vid.FakCijena/isnull(am.udio_jmj,1),vid.rabat,vid.kolicina*vid.FakCijena*(vid.rabat/100),0,0,isnull(a.porez,amoji.porez),pdv.stopa,0,isnull(a.ambalaza,amoji.ambalaza),0,isnull(e.EAN,''''),0,0 " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
               & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
               & "left join '+@proxy_baza+'.dbo.Artikli ap on vid.RobaID=ap.robaid " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id and vig.oib is not null " & vbLf _
               & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
               & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
               & "left join PoreziPDV pdv on isnull(a.porez,amoji.porez)=pdv.id " & vbLf _
               & "left join ean e on isnull(a.id,amoji.id)=e.idartikla and e.GlavniEan=1 " & vbLf _
               & "WHERE vid.kolicina<>0 and vig.DokumentiGlaId='+@id_dok " & vbLf _
               & "end " & vbLf _
               & "if @vrdok='PRM-T' " & vbLf _
               & "begin " & vbLf _
               & "SET @upit='SET IDENTITY_INSERT dbo.PrimkeG on ; " & vbLf _
               & "INSERT INTO dbo.PrimkeG (ID, MT ,Godina ,BrojPrimke ,Datum ,PartnerID ,Otpremnica ,Racun ,Zakljuceno ,Storno ,VrstaSkladista , " & vbLf _
               & "UserOrg ,DatumOrg ,Z ,InfokomStatus ,SmartCommStatus ,BruttoIznos ,NettoIznos ,Tecaj ,Valuta) " & vbLf _
               & "SELECT '+@id_novi_dok+','+ @mt_dok+',year(vig.DatumDok),'+@broj_novi_dok +',vig.DatumDok,adr.id,isnull(vig.brojDok,vig.OriginalniBroj),isnull(vig.brojDok,vig.OriginalniBroj),0,0,'''+@vrrobe +''', " & vbLf _
               & "''SmartIFace'',getdate(),'+ @z_dok +',0,0,0,0,1,''HRK'' " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiGla vig " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "WHERE vig.DokumentiGlaId='+@id_dok+' ; SET IDENTITY_INSERT dbo.PrimkeG on ' " & vbLf _
               & "SET @upit1='declare @Var int " & vbLf _
               & "SET @Var = 0 " & vbLf _
               & "CREATE TABLE #tempmpc (IDArtikla BIGINT,Sifra NVARCHAR(50),EAN NVARCHAR(50),Naziv NVARCHAR(50),Odjel INT,NC DECIMAL(18,4) ,MPC DECIMAL(18,2),Vrsta INT) " & vbLf _
               & "INSERT INTO #tempmpc ( IDArtikla ,Sifra ,EAN ,Naziv ,Odjel ,NC ,MPC ,Vrsta) " & vbLf _
               & "EXEC dbo.ZadnjeKalkulacijeTRGNew '+@mt_dok+','''+cast(getdate() as nvarchar(20)) +''' " & vbLf _
               & "INSERT INTO dbo.PrimkeS ( IDGlave ,BrStavke ,IDArtikla ,UnesenaKolicina ,UnesenaCijena ,UdioJMJ , " & vbLf _
               & "Kolicina ,NC ,FakturnaCijena ,Rabat ,RabatIznos ,Marza ,MarzaIznos ,PDVID ,PDVStopa ,PDVIznos , " & vbLf _
               & "Ambalaza ,MPC ,EAN ) " & vbLf _
               & "SELECT '+@id_novi_dok+',Row_Number() over (Order by vid.DokumentiDetId) + @Var ,isnull(a.id,isnull(amoji.id,0)) id_artikla,vid.kolicina,vid.FakCijena,isnull(am.udio_jmj,ap.faktor), " & vbLf _
               & "vid.kolicina*isnull(am.udio_jmj,1),vid.NabCijena/isnull(am.udio_jmj,1),vid.fakCijena/isnull(am.udio_jmj,1),vid.rabat,vid.kolicina*isnull(am.udio_jmj,1)*vid.FakCijena*(vid.rabat/100), " & vbLf _
               & "(vid.kolicina*isnull(am.udio_jmj,1)*(isnull(cj.mpc,0))-(vid.kolicina*isnull(am.udio_jmj,1)*isnull(cj.mpc,0)*(1/pdv.prerstopa))-(vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena))/case when (vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena)<>0 then (vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena) else 1 end *100 ,(isnull(vid.kolicina*isnull(am.udio_jmj,1)*cj.mpc,0)-(vid.kolicina*isnull(am.udio_jmj,1)*isnull(cj.mpc,0)*(1/pdv.prerstopa))-(vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena)), " & vbLf _
               & "isnull(a.porez,amoji.porez),pdv.stopa,vid.kolicina*isnull(am.udio_jmj,1)*isnull(cj.mpc,0)*(1/pdv.prerstopa),isnull(a.ambalaza,amoji.ambalaza),ISNULL(cj.MPC,0),isnull(e.EAN,'''') " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
               & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
               & "left join '+@proxy_baza+'.dbo.Artikli ap on vid.RobaID=ap.robaid " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id and vig.oib is not null " & vbLf _
               & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
               & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
               & "left join PoreziPDV pdv on isnull(a.porez,amoji.porez)=pdv.id " & vbLf _
               & "left join ean e on isnull(a.id,amoji.id)=e.idartikla and e.GlavniEan=1 " & vbLf _
               & "left join #tempmpc cj on isnull(a.id,amoji.id)=cj.idartikla " & vbLf _
               & "WHERE vid.kolicina<>0 and vig.DokumentiGlaId='+@id_dok+' ; " & vbLf _
               & "drop table #tempmpc' " & vbLf _
               & "end " & vbLf _
               & "if @vrdok='KAL-PRM-T' " & vbLf _
               & "begin " & vbLf _
               & "SET @upit='SET IDENTITY_INSERT dbo.KalkulacijeG on ; " & vbLf _
               & "INSERT INTO dbo.KalkulacijeG (id, MT ,Godina ,Broj ,Datum ,Dobavljac ,VrijediOd ,Napomena ,Zakljuceno ,Storno , " & vbLf _
               & "UserOrg ,DatumOrg ,Aktivna ,Valuta ,Tecaj ,IznosRn ,IDPrimke ,DeviznaKalk ,VanjskiID ,InfokomStatus ,SmartCommStatus) " & vbLf _
               & "SELECT '+@id_novi_dok+','+ @mt_dok+',year(vig.DatumDok),'+@broj_novi_dok +',vig.DatumDok,adr.id,getdate(),isnull(vig.brojDok,vig.OriginalniBroj),0,0, " & vbLf _
               & "''SmartIFace'',getdate(),0,''HRK'',1,0,0,0,'''',0,0 " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiGla vig " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "WHERE vig.DokumentiGlaId='+@id_dok+' ; SET IDENTITY_INSERT dbo.KalkulacijeG on ' " & vbLf _
               & "SET @upit1='declare @Var int " & vbLf _
               & "SET @Var = 0 " & vbLf _
               & "CREATE TABLE #tempmpc (IDArtikla BIGINT,Sifra NVARCHAR(50),EAN NVARCHAR(50),Naziv NVARCHAR(50),Odjel INT,NC DECIMAL(18,4) ,MPC DECIMAL(18,2),Vrsta INT) " & vbLf _
               & "INSERT INTO #tempmpc ( IDArtikla ,Sifra ,EAN ,Naziv ,Odjel ,NC ,MPC ,Vrsta) " & vbLf _
               & "EXEC dbo.ZadnjeKalkulacijeTRGNew '+@mt_dok+','''+cast(getdate() as nvarchar(20)) +''' " & vbLf _
               & "INSERT INTO dbo.KalkulacijeS( ID ,RB ,IDArtikla ,ZadnjaCijena ,FakturnaCijena ,RbtOsnovni_P ,RbtOsnovni_KN , " & vbLf _
               & "NC ,Marza_P ,Marza_KN ,PDV_ID ,PDV_P ,PDV_KN ,Ambalaza ,MPC ,EAN ) " & vbLf _
               & "SELECT '+@id_novi_dok+',Row_Number() over (Order by vid.DokumentiDetId) + @Var ,isnull(a.id,isnull(amoji.id,0)) id_artikla,0,vid.FakCijena,vid.rabat,vid.kolicina*vid.FakCijena*(vid.rabat/100), " & vbLf _
               & "vid.NabCijena,(isnull(cj.mpc,0)-(isnull(cj.mpc,0)*(1/pdv.prerstopa))-(vid.NabCijena))/case when (vid.NabCijena)<>0 then (vid.NabCijena) else 1 end *100 ,(isnull(cj.mpc,0)-(isnull(cj.mpc,0)*(1/pdv.prerstopa))-(vid.NabCijena)), " & vbLf _
               & "isnull(a.porez,amoji.porez),pdv.stopa,vid.kolicina*isnull(cj.mpc,0)*(1/pdv.prerstopa),isnull(a.ambalaza,amoji.ambalaza),ISNULL(cj.MPC,0),isnull(e.EAN,'''') " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
               & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
               & "left join '+@proxy_baza+'.dbo.Artikli ap on vid.RobaID=ap.robaid " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id and vig.oib is not null " & vbLf _
               & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
               & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
               & "left join PoreziPDV pdv on isnull(a.porez,amoji.porez)=pdv.id " & vbLf _
               & "left join ean e on isnull(a.id,amoji.id)=e.idartikla and e.GlavniEan=1 " & vbLf _
               & "left join #tempmpc cj on isnull(a.id,amoji.id)=cj.idartikla " & vbLf _
               & "WHERE vid.kolicina<>0 and vig.DokumentiGlaId='+@id_dok+' ; " & vbLf _
               & "drop table #tempmpc' " & vbLf _
               & "SET @upit2='SET IDENTITY_INSERT dbo.PrimkeG on ; " & vbLf _
               & "INSERT INTO dbo.PrimkeG (ID, MT ,Godina ,BrojPrimke ,Datum ,PartnerID ,Otpremnica ,Racun ,Zakljuceno ,Storno ,VrstaSkladista , " & vbLf _
               & "UserOrg ,DatumOrg ,Z ,InfokomStatus ,SmartCommStatus ,BruttoIznos ,NettoIznos ,Tecaj ,Valuta) " & vbLf _
               & "SELECT '+@id_novi_dok+','+ @mt_dok+',year(vig.DatumDok),'+@broj_novi_dok +',vig.DatumDok,adr.id,isnull(vig.brojDok,vig.OriginalniBroj),isnull(vig.brojDok,vig.OriginalniBroj),0,0,'''+@vrrobe +''', " & vbLf _
               & "''SmartIFace'',getdate(),'+ @z_dok +',0,0,0,0,1,''HRK'' " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiGla vig " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "WHERE vig.DokumentiGlaId='+@id_dok+' ; SET IDENTITY_INSERT dbo.PrimkeG on ' " & vbLf _
               & "SET @upit3='declare @Var int " & vbLf _
               & "SET @Var = 0 " & vbLf _
               & "CREATE TABLE #tempmpc (IDArtikla BIGINT,Sifra NVARCHAR(50),EAN NVARCHAR(50),Naziv NVARCHAR(50),Odjel INT,NC DECIMAL(18,4) ,MPC DECIMAL(18,2),Vrsta INT) " & vbLf _
               & "INSERT INTO #tempmpc ( IDArtikla ,Sifra ,EAN ,Naziv ,Odjel ,NC ,MPC ,Vrsta) " & vbLf _
               & "EXEC dbo.ZadnjeKalkulacijeTRGNew '+@mt_dok+','''+cast(getdate() as nvarchar(20)) +''' " & vbLf _
               & "INSERT INTO dbo.PrimkeS ( IDGlave ,BrStavke ,IDArtikla ,UnesenaKolicina ,UnesenaCijena ,UdioJMJ , " & vbLf _
               & "Kolicina ,NC ,FakturnaCijena ,Rabat ,RabatIznos ,Marza ,MarzaIznos ,PDVID ,PDVStopa ,PDVIznos , " & vbLf _
               & "Ambalaza ,MPC ,EAN ) " & vbLf _
               & "SELECT '+@id_novi_dok+',Row_Number() over (Order by vid.DokumentiDetId) + @Var ,isnull(a.id,isnull(amoji.id,0)) id_artikla,vid.kolicina,vid.FakCijena,isnull(am.udio_jmj,ap.faktor), " & vbLf _
               & "vid.kolicina*isnull(am.udio_jmj,1),vid.NabCijena/isnull(am.udio_jmj,1),vid.fakCijena/isnull(am.udio_jmj,1),vid.rabat,vid.kolicina*isnull(am.udio_jmj,1)*vid.FakCijena*(vid.rabat/100), " & vbLf _
               & "(vid.kolicina*isnull(am.udio_jmj,1)*(isnull(cj.mpc,0))-(vid.kolicina*isnull(am.udio_jmj,1)*isnull(cj.mpc,0)*(1/pdv.prerstopa))-(vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena))/case when (vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena)<>0 then (vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena) else 1 end *100 ,(isnull(vid.kolicina*isnull(am.udio_jmj,1)*cj.mpc,0)-(vid.kolicina*isnull(am.udio_jmj,1)*isnull(cj.mpc,0)*(1/pdv.prerstopa))-(vid.kolicina*isnull(am.udio_jmj,1)*vid.NabCijena)), " & vbLf _
               & "isnull(a.porez,amoji.porez),pdv.stopa,vid.kolicina*isnull(am.udio_jmj,1)*isnull(cj.mpc,0)*(1/pdv.prerstopa),isnull(a.ambalaza,amoji.ambalaza),ISNULL(cj.MPC,0),isnull(e.EAN,'''') " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
               & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
               & "left join '+@proxy_baza+'.dbo.Artikli ap on vid.RobaID=ap.robaid " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id and vig.oib is not null " & vbLf _
               & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
               & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
               & "left join PoreziPDV pdv on isnull(a.porez,amoji.porez)=pdv.id " & vbLf _
               & "left join ean e on isnull(a.id,amoji.id)=e.idartikla and e.GlavniEan=1 " & vbLf _
               & "left join #tempmpc cj on isnull(a.id,amoji.id)=cj.idartikla " & vbLf _
               & "WHERE vid.kolicina<>0 and vig.DokumentiGlaId='+@id_dok+' ; " & vbLf _
               & "drop table #tempmpc' " & vbLf _
               & "end " & vbLf _
               & "if @vrdok='MSU' " & vbLf _
               & "begin " & vbLf _
               & "SET @upit='SET IDENTITY_INSERT dbo.MedjusklG on ; " & vbLf _
               & "INSERT INTO dbo.MedjusklG (ID, Otpremno ,Dopremno ,Datum ,Godina ,RbMedjuskl ,Napomena ,VrstaSkladista ,Ulaz ,Storno , " & vbLf _
               & "Zakljuceno ,UserOrg ,DatumOrg ,Z ,IDOrg ,SmartCommStatus) " & vbLf _
               & "SELECT '+@id_novi_dok+',99,'+ @mt_dok+',vig.DatumDok,year(vig.DatumDok),'+@broj_novi_dok +',isnull(vig.brojDok,vig.OriginalniBroj),'''+@vrrobe +''',1,0,0, " & vbLf _
               & "''SmartIFace'',getdate(),'+ @z_dok +',0,0 " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiGla vig " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "WHERE vig.DokumentiGlaId='+@id_dok+' ; SET IDENTITY_INSERT dbo.MedjusklG on ' " & vbLf _
               & "SET @upit1='declare @Var int " & vbLf _
               & "SET @Var = 0 " & vbLf _
               & "INSERT INTO dbo.MedjusklS ( IDGlave ,BrStavke ,IDArtikla ,UnesenaKolicina ,UnesenaCijena ,UdioJMJ , " & vbLf _
               & "Kolicina ,NC ,FakturnaCijena ,Rabat ,RabatIznos ,Marza ,MarzaIznos ,PDVID ,PDVStopa ,PDVIznos , " & vbLf _
               & "Ambalaza ,MPC ,EAN ) " & vbLf _
               & "SELECT '+@id_novi_dok+',Row_Number() over (Order by vid.DokumentiDetId) + @Var ,isnull(a.id,isnull(amoji.id,0)) id_artikla,vid.kolicina,vid.FakCijena,isnull(am.udio_jmj,ap.faktor) faktor, " & vbLf _
               & "vid.kolicina*isnull(am.udio_jmj,1),vid.NabCijena,vid.FakCijena,vid.rabat,vid.kolicina*isnull(am.udio_jmj,1)*vid.FakCijena*(vid.rabat/100),0,0,isnull(a.porez,amoji.porez),pdv.stopa,0,isnull(a.ambalaza,amoji.ambalaza),0,isnull(e.EAN,'''') " & vbLf _
               & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
               & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
               & "left join '+@proxy_baza+'.dbo.Artikli ap on vid.RobaID=ap.robaid " & vbLf _
               & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
               & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id and vig.oib is not null " & vbLf _
               & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
               & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
               & "left join PoreziPDV pdv on isnull(a.porez,amoji.porez)=pdv.id " & vbLf _
               & "left join ean e on isnull(a.id,amoji.id)=e.idartikla and e.GlavniEan=1 " & vbLf _
               & "WHERE vid.kolicina<>0 and vig.DokumentiGlaId='+@id_dok " & vbLf _
               & "end " & vbLf _
               & "if @upit is null return " & vbLf _
               & "SET XACT_ABORT ON; " & vbLf _
               & "BEGIN TRANSACTION " & vbLf _
               & "EXECute sp_executesql  @upit " & vbLf _
               & "EXECute sp_executesql  @upit1 " & vbLf _
               & "if @upit2<>'' " & vbLf _
               & "begin " & vbLf _
               & "EXECute sp_executesql  @upit2 " & vbLf _
               & "end " & vbLf _
               & "if @upit3<>'' " & vbLf _
               & "begin " & vbLf _
               & "EXECute sp_executesql  @upit3 " & vbLf _
               & "end " & vbLf _
               & "EXECute sp_executesql  @upit_status " & vbLf _
               & "COMMIT TRANSACTION " & vbLf _
               & "END "
        ' Inside the procedure every numeric parameter is cast to nvarchar and pasted into the
        ' @upit strings run by sp_executesql. @proxy_baza is pasted in front of .dbo. as the
        ' database part of a three-part name, so it must name a database reachable from this
        ' server.
        Try
            ' A failure here is discarded as well, so this Sub returns normally whether or not the
            ' procedure was created.
            ExecuteSQLStmt(Upit)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub prcOdbaciVIDok()
        ' In the installed procedure, @IDDok is cast to nvarchar and appended to the UPDATE text.
        ' For example, @proxy_baza 'X' with @IDDok 42 runs UPDATE X.dbo.DokumentiGla set
        ' preuzeto=-1 WHERE DokumentiGlaId=42.
        Dim Upit As String

        'vadimo proceduru ako postoji
        Upit = "DROP PROCEDURE [dbo].[odbaci_VI_dok]"
        ' Same drop-then-create order as above. The empty Catch covers the case where the
        ' procedure does not exist yet.
        Try
            ' As with kreiraj_VI_dok, this DROP and the CREATE below run as separate batches
            ' outside any transaction, so a failed CREATE leaves odbaci_VI_dok missing.
            ExecuteSQLStmt(Upit)
        Catch ex As Exception

        End Try

        'kreiramo proceduru
        Upit = "CREATE PROCEDURE [dbo].[odbaci_VI_dok] " & vbLf _
               & "@proxy_baza AS NVARCHAR(50), " & vbLf _
               & "@IDDok as bigint " & vbLf _
               & "AS " & vbLf _
               & "BEGIN " & vbLf _
               & "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf _
               & "-- interfering with SELECT statements. " & vbLf _
               & "SET NOCOUNT ON; " & vbLf _
               & "-- Insert statements for procedure here " & vbLf _
               & "declare @id_dok as nvarchar(20) " & vbLf _
               & "set @id_dok=cast(@IDDok as nvarchar) " & vbLf _
               & "DECLARE @upit AS NVARCHAR(4000) " & vbLf _
               & "SET @upit='UPDATE '+@proxy_baza+'.dbo.DokumentiGla set preuzeto=-1 WHERE DokumentiGlaId='+@id_dok " & vbLf _
               & "EXECute sp_executesql  @upit " & vbLf _
               & "END "
        ' The body reaches the staging table only through the @proxy_baza text inside dynamic SQL.
        ' Creating the procedure therefore does not need that database to exist, and a wrong name
        ' shows up only when the procedure is executed.
        Try
            ' As with the other procedure, an error from CREATE is discarded and the Sub returns
            ' normally.
            ExecuteSQLStmt(Upit)
        Catch ex As Exception

        End Try
    End Sub

#End Region


End Module
