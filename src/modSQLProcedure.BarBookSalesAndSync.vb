' Installs a set of stored procedures on the connected SQL Server database, each Public Sub
' sending a DROP and then a CREATE through ExecuteSQLStmt. The procedures cover a bar stock book,
' sales converted to one supplier's item codes, copying receipts from another server, keeping the
' earliest changed date per location, and a per-line receipt list with two tax columns. The subs
' share no state besides ExecuteSQLStmt, and none of them executes the procedure it installs.
' Errors from both statements are swallowed, so each sub returns normally whether or not its
' procedure exists afterwards.
Partial Module modSQLProcedure

    Public Sub prcBH_KnjigaSanka()
        ' The procedure text is one CREATE PROCEDURE statement, so it must not contain GO, which
        ' only client tools understand.
        Dim mySql As String

        ' The DROP runs first so the CREATE below can run on every start. When the procedure does
        ' not exist yet, the DROP throws and the empty Catch swallows it, so a first install and a
        ' refresh follow the same path.
        mySql = "DROP PROCEDURE [dbo].[BH_KnjigaSanka]"
        Try
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try

        ' Stock book for warehouse type 'T'. The opening balance (Jucer) comes from StanjeNaDanNew
        ' at @dateStart, movements from UlazIzlazProdano over the period, and the closing Saldo
        ' from StanjeNaDanNew at @dateEnd. Rows exist only for items returned by the @dateStart
        ' snapshot, because #temp is filled from #tempstanje11 alone and the later tables are only
        ' left-joined onto it.
        mySql = "CREATE PROCEDURE [dbo].[BH_KnjigaSanka] " & vbLf & _
                 "@MT INT = 1, " & vbLf & _
                 "@dateStart DATETIME = null, " & vbLf & _
                 "@dateEnd DATETIME = null, " & vbLf & _
                 "@tip AS INT, -- 1 samo sa prometom, 2 svi artikli " & vbLf & _
                 "@Sort as int -- 1 po nazivu, 2 odjel,naziv, 3 hrana,naziv " & vbLf & _
                 "AS " & vbLf & _
                 "declare @Sortiranje as nvarchar(200) " & vbLf & _
                 "BEGIN " & vbLf & _
                 "SET NOCOUNT ON; " & vbLf & _
                 "if @Sort=1 begin set @Sortiranje='1' end " & vbLf & _
                 "if @Sort=2 begin set @Sortiranje='2' end " & vbLf & _
                 "if @Sort=3 begin set @Sortiranje='3' end " & vbLf & _
                 "CREATE TABLE #temp (IDArtikla BIGINT,NazivArtikla nvarchar(200),Jucer DECIMAL(20,5),Primljeno DECIMAL(20,5),Ukupno DECIMAL(20,5), " & vbLf & _
                 "Prodano decimal(20,5),Ostatak decimal(20,5),NC decimal(20,5),Iznos decimal(20,5),SaldoEnd decimal(20,5),IzlazStart decimal(20,5),VrstaArt int,MPV decimal(20,2)) " & vbLf & _
                 "--Vrsta skladišta T " & vbLf & _
                 "CREATE TABLE #tempstanje11 (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
                 "INSERT INTO #tempstanje11 (IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf & _
                 "EXEC dbo.StanjeNaDanNew @MT,@dateStart,'T',0,0,@tip " & vbLf & _
                 "INSERT INTO #temp(IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC,Iznos,SaldoEnd,IzlazStart,VrstaArt) " & vbLf & _
                 "Select #tempstanje11.IDArtikla,#tempstanje11.NazivArtikla,round(#tempstanje11.Saldo,3),0,0,0,0,round(#tempstanje11.NC,2),0,0,#tempstanje11.UkIzlaz,1 from #tempstanje11 " & vbLf & _
                 "CREATE TABLE #tempstanje21 (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
                 "INSERT INTO #tempstanje21 (IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf & _
                 "EXEC dbo.StanjeNaDanNew @MT,@dateEnd,'T',0,0,@tip " & vbLf & _
                 "CREATE TABLE #tempUlaz31 (IDArtikla BIGINT,Ulaz DECIMAL (20,4),Izlaz DECIMAL(20,5),Prodano DECIMAL(20,4)) " & vbLf & _
                 "INSERT INTO #tempUlaz31 (IDArtikla ,Ulaz ,Izlaz ,Prodano) " & vbLf & _
                 "EXEC dbo.UlazIzlazProdano @MT,@dateStart,@dateEnd,1 " & vbLf & _
                 "CREATE TABLE #tempmpv41 (IDArtikla BIGINT,MPV DECIMAL (20,2)) " & vbLf & _
                 "INSERT INTO #tempmpv41 (IDArtikla , MPV) " & vbLf & _
                 "select mprs.IDArtikla,isnull(sum(mprs.kolicina*mprs.mpc*(1-(mprs.popust/100))),0) from mprstavke mprs " & vbLf & _
                 "where mprs.id in (select id from mprglava where mt=@MT and Datum between @dateStart and @dateEnd) and mprs.Vrsta in (9,96) " & vbLf & _
                 "group by mprs.idartikla " & vbLf & _
                 "update a " & vbLf & _
                 "/*SET a.primljeno = round(isnull(c.Ulaz,0),3), " & vbLf & _
                 "a.Ukupno=round(isnull(a.Jucer,0) + isnull(c.Ulaz,0),3), " & vbLf & _
                 "a.prodano=round(isnull(b.UkIzlaz,0)-isnull(a.IzlazStart,0),3), " & vbLf & _
                 "a.Ostatak=(round(isnull(a.Jucer,0) + isnull(c.Ulaz,0),3))-(round(isnull(b.UkIzlaz,0)-isnull(a.IzlazStart,0),3)), " & vbLf & _
                 "a.Iznos=round(((round(isnull(a.Jucer,0) + isnull(c.Ulaz,0),3))-(round(isnull(b.UkIzlaz,0)-isnull(a.IzlazStart,0),3)))*isnull(a.NC,0),2), " & vbLf & _
                 "a.SaldoEnd=round(isnull(b.Saldo,0),3)*/ " & vbLf & _
                 "SET a.primljeno = round(isnull(c.Ulaz,0)-isnull(c.Izlaz,0),3), " & vbLf & _
                 "a.Ukupno=round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3), " & vbLf & _
                 "a.prodano=round(isnull(c.Prodano,0),3), " & vbLf & _
                 "a.Ostatak=(round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3))-(round(isnull(c.Prodano,0),3)), " & vbLf & _
                 "a.Iznos=round(((round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3))-(round(isnull(c.Prodano,0),3)))*isnull(a.NC,0),2), " & vbLf & _
                 "a.SaldoEnd=round(isnull(b.Saldo,0),3), " & vbLf & _
                 "a.MPV= round(isnull(d.MPV,0),2) " & vbLf & _
                 "from #temp a " & vbLf & _
                 "left join #tempstanje21 b on a.IDArtikla =b.IDArtikla " & vbLf & _
                 "left join #tempUlaz31 c on a.IDArtikla =c.IDArtikla " & vbLf & _
                 "left join #tempmpv41 d on a.IDArtikla =d.IDArtikla " & vbLf & _
                 "where a.VrstaArt=1 " & vbLf & _
                 "select IDArtikla,ROW_NUMBER() OVER(ORDER BY NazivArtikla) AS 'RB', NazivArtikla, Jmj.NazivJMJ as JMJ, Jucer,Primljeno,Ukupno,Prodano,Ostatak, 0 as Visak,MPV from #temp " & vbLf & _
                 "inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
                 "INNER JOIN JMJ on Artikli.JMJ = JMJ.IDJMJ " & vbLf & _
                 "order by " & vbLf & _
                 "CASE @Sortiranje " & vbLf & _
                 "WHEN '1' THEN Artikli.Naziv " & vbLf & _
                 "WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
                 "WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
                 "ELSE Artikli.Naziv " & vbLf & _
                 "END, Artikli.Naziv " & vbLf & _
                 "end " & vbLf & _
                 "begin " & vbLf & _
                 "DROP TABLE #temp " & vbLf & _
                 "DROP TABLE #tempstanje11 " & vbLf & _
                 "DROP TABLE #tempstanje21 " & vbLf & _
                 "DROP TABLE #tempUlaz31 " & vbLf & _
                 "drop table #tempmpv41 " & vbLf & _
                 "END "
        ' A failed CREATE is swallowed here as well. The procedure then stays dropped by the step
        ' above.
        Try
            ' In the result, RB numbers rows by item name even when @Sort picks department or food
            ' order, so with @Sort 2 or 3 RB does not follow the returned order. Sorting by Odjel
            ' or Hrana compares their text, so department 10 sorts before 2, and ties fall back to
            ' Artikli.Naziv. A @Sort outside 1 to 3 leaves @Sortiranje NULL and the ELSE branch
            ' sorts by name. Items without an Artikli row or a matching JMJ row are dropped by the
            ' inner joins. With the default NULL dates the MPV filter matches no receipts, so MPV
            ' is 0. Visak is always 0.
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DajProdajuMojih()
        Dim mySql As String

        mySql = "DROP PROCEDURE [dbo].[DajProdajuMojih]"
        Try
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try

        ' The supplier item is chosen in this order. A menu mapping (adob_m) wins. Otherwise the
        ' ingredient mapping from the normative (adob_n) is used. When that ingredient has more
        ' than one mapping for this supplier (koliko>1), the mapping of the sold item itself
        ' (adob_s) is used instead.
        mySql = "CREATE PROCEDURE [dbo].[DajProdajuMojih] " & vbLf & _
            "-- Add the parameters for the stored procedure here " & vbLf & _
            "@oib NVARCHAR(50) , " & vbLf & _
            "@datum_od AS DATETIME , " & vbLf & _
            "@datum_do AS DATETIME " & vbLf & _
            "AS " & vbLf & _
            "BEGIN " & vbLf & _
            "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
            "-- interfering with SELECT statements. " & vbLf & _
            "SET NOCOUNT ON; " & vbLf & _
            "-- Insert statements for procedure here " & vbLf & _
            "DECLARE @id_partner AS BIGINT " & vbLf & _
            "DECLARE @MT AS BIGINT " & vbLf & _
            "SELECT @id_partner=ISNULL(id,0) FROM adresar WHERE pb=@oib " & vbLf & _
            "IF @id_partner<>0 " & vbLf & _
            "BEGIN " & vbLf & _
            "CREATE TABLE #tmp_prodaja (MT BIGINT,Datum DATETIME,IDArtikla BIGINT,kolicina DECIMAL(18,4),naziv nvarchar(100),IDArtiklaorig BIGINT,idorg bigint,brstavkeorg  INT ) " & vbLf & _
            "INSERT INTO #tmp_prodaja ( MT, Datum, IDArtikla, kolicina, naziv,IDArtiklaorig,idorg,brstavkeorg ) " & vbLf & _
            "SELECT g.mt,CAST(FLOOR(CAST(g.Datum AS FLOAT)) AS datetime) as Datum, " & vbLf & _
            "CASE WHEN isnull(adob_m.id_artikladob,0)=0 then " & vbLf & _
            "case when adob_n.koliko>1 THEN adob_s.id_artikladob ELSE adob_n.id_artikladob END " & vbLf & _
            "ELSE adob_m.id_artikladob END id_artikla, " & vbLf & _
            "s.Kolicina, " & vbLf & _
            "CASE WHEN isnull(adob_m.id_artikladob,0)=0 then case when adob_n.koliko>1 THEN adob_s.naziv_artikladob ELSE adob_n.naziv_artikladob END ELSE adob_m.naziv_artikladob END NazivArtikla , " & vbLf & _
            "S.IDArtikla,s.id,s.BrStavke " & vbLf & _
            "FROM dbo.MPRGlava g " & vbLf & _
            "LEFT JOIN dbo.MPRStavke s ON g.Id=s.id " & vbLf & _
            "LEFT JOIN dbo.MPRNorm n ON s.Id=n.ID and s.BrStavke=n.BrStavke and s.Vrsta<>4 " & vbLf & _
            "left join MPRMenu mn on s.id=mn.ID and s.BrStavke=mn.BrStavke and s.Vrsta=4 " & vbLf & _
            "LEFT JOIN (SELECT iddobavljac,IDArtikla,MAX(id_artikladob) id_artikladob,max(naziv_artikladob) naziv_artikladob,count(*) koliko  FROM dbo.Artikli_DobavljaciMAP GROUP BY iddobavljac,idartikla ) adob_n ON adob_n.iddobavljac=@id_partner AND n.IDSastojka=adob_n.idartikla " & vbLf & _
            "LEFT JOIN dbo.Artikli_DobavljaciMAP adob_s ON adob_s.iddobavljac=@id_partner AND s.IDArtikla=adob_s.idartikla " & vbLf & _
            "LEFT JOIN dbo.Artikli_DobavljaciMAP adob_m ON adob_m.iddobavljac=@id_partner AND mn.IDArtikla=adob_m.idartikla " & vbLf & _
            "WHERE g.Datum BETWEEN @datum_od AND @datum_do   AND (ISNULL(adob_n.id_artikladob,'')<>'' OR ISNULL(adob_s.id_artikladob,'')<>'' OR ISNULL(adob_m.id_artikladob,'')<>'') " & vbLf & _
            "DECLARE cur_mt CURSOR for " & vbLf & _
            "SELECT DISTINCT mt FROM #tmp_prodaja " & vbLf & _
            "OPEN cur_mt " & vbLf & _
            "FETCH NEXT FROM cur_mt " & vbLf & _
            "INTO @MT " & vbLf & _
            "WHILE @@FETCH_STATUS = 0 " & vbLf & _
            "BEGIN " & vbLf & _
            "SELECT mt,Datum,isnull(IDArtikla,-1) as IDArtikla,SUM(kolicina) Kolicina,ISNULL(naziv,'GREŠKA') AS naziv ,max(IDArtiklaorig) IDArtiklaORG,max(IDorg) IDORG,max(brstavkeorg) BrStavkeORG " & vbLf & _
            "FROM #tmp_prodaja " & vbLf & _
            "WHERE mt=@MT " & vbLf & _
            "GROUP BY mt,datum,IDArtikla,naziv " & vbLf & _
            "FETCH NEXT FROM cur_mt " & vbLf & _
            "INTO @MT " & vbLf & _
            "END " & vbLf & _
            "close cur_mt " & vbLf & _
            "deallocate cur_mt " & vbLf & _
            "DROP TABLE #tmp_prodaja " & vbLf & _
            "END " & vbLf & _
            "END "
        ' The installed procedure returns one result set per distinct MT, produced by the cursor
        ' loop, so a caller must read the sets in turn. Each row sums quantity per MT, day,
        ' supplier item and name. The day comes from flooring the datetime as a float, so a
        ' receipt at 18:00 (fraction 0.75) counts at midnight of its own date. A row whose chosen
        ' mapping is NULL appears with IDArtikla −1 and the name 'GREŠKA'. IDArtiklaORG, IDORG and
        ' BrStavkeORG are maxima, so a merged row names only one of its source lines.
        Try
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SyncMPR()
        Dim mySql As String

        mySql = "DROP PROCEDURE [dbo].[Sync_MPR]"
        Try
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try

        ' Child tables are deleted before MPRGlava, and MPRGlava is inserted before the child
        ' tables. IDENTITY_INSERT keeps the remote IDs, so child rows still point to their headers
        ' by ID.
        mySql = "CREATE PROCEDURE [dbo].[Sync_MPR] " & vbLf & _
                "@mt BIGINT, " & vbLf & _
                "@lservername NVARCHAR(100), " & vbLf & _
                "@baza NVARCHAR(100), " & vbLf & _
                "@korime NVARCHAR(100), " & vbLf & _
                "@pass NVARCHAR(100) " & vbLf & _
                "AS " & vbLf & _
                "BEGIN " & vbLf & _
                "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
                "-- interfering with SELECT statements. " & vbLf & _
                "SET NOCOUNT ON; " & vbLf & _
                "DECLARE @mts NVARCHAR(20) " & vbLf & _
                "SET @mts = CAST(@mt AS NVARCHAR(20)) " & vbLf & _
                "---provjeri dal vec postoji linked server i makni ako postoji da se ucita ispocetka " & vbLf & _
                "IF EXISTS ( SELECT * FROM master.sys.servers WHERE name = @lservername ) " & vbLf & _
                "BEGIN " & vbLf & _
                "EXEC master.dbo.sp_droplinkedsrvlogin " & vbLf & _
                "@lservername, " & vbLf & _
                "NULL; " & vbLf & _
                "EXEC master.dbo.sp_dropserver " & vbLf & _
                "@lservername; " & vbLf & _
                "END " & vbLf & _
                "IF NOT EXISTS ( SELECT * FROM master.sys.servers WHERE name = @lservername ) " & vbLf & _
                "BEGIN " & vbLf & _
                "--dodaj server " & vbLf & _
                "EXEC master.dbo.sp_addlinkedserver " & vbLf & _
                "@lservername, " & vbLf & _
                "@srvproduct=N'SQL Server' ; " & vbLf & _
                "--dodaj login " & vbLf & _
                "EXEC sp_addlinkedsrvlogin @lservername, " & vbLf & _
                "@useself='false', " & vbLf & _
                "@rmtuser=@korime, " & vbLf & _
                "@rmtpassword=@pass ; " & vbLf & _
                "END " & vbLf & _
                "BEGIN TRY " & vbLf & _
                "BEGIN TRAN " & vbLf & _
                "EXEC ('delete from MPRStavke where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "EXEC ('delete from MPRPorezi where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "EXEC ('delete from MPRPlacanja where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "EXEC ('delete from MPRNorm where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "EXEC ('delete from MPRMenu where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "EXEC ('delete from MPRIdent where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "EXEC ('delete from MPRGlava where ID in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where mt='+@mts+' and BrojR1=0 and smartcommstatus=1)') " & vbLf & _
                "SET IDENTITY_INSERT dbo.MPRGlava ON " & vbLf & _
                "EXEC ('insert into dbo.MPRGlava (ID ,Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac, BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar ,VrstaCijene ,ZBO ,ExportZaklj ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Export ,Napomena ,GodinaFakture ,Tekst ,Dostava ,Dostavljac ,InfokomStatus ,BezPoreza ,Tecaj ,DrugaValuta ,Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,SmartCommStatus ,NazivStola ,USusPDV ,IDPoziva ,LoyalityRucnoID ,IDRezervacije ,Predujam ,PDVOslID, Orderman, IDNovcanika,OperaterFakturirao,Kupac2,IDOperStorno,RazlogStorna,PDV2Dostava) " & vbLf & _
                "select ID ,Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac, BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar ,VrstaCijene ,ZBO ,ExportZaklj ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Export ,Napomena ,GodinaFakture ,Tekst ,Dostava ,Dostavljac ,InfokomStatus ,BezPoreza ,Tecaj ,DrugaValuta ,Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,SmartCommStatus ,NazivStola ,USusPDV ,IDPoziva ,LoyalityRucnoID ,IDRezervacije ,Predujam ,PDVOslID, Orderman, IDNovcanika,OperaterFakturirao,Kupac2,IDOperStorno,RazlogStorna,PDV2Dostava " & vbLf & _
                "from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and smartcommstatus=1 and mt='+@mts+'') " & vbLf & _
                "SET IDENTITY_INSERT dbo.MPRGlava OFF " & vbLf & _
                "EXEC ('insert dbo.MPRStavke select * from ['+@lservername+'].['+@baza+'].dbo.MPRStavke where id in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and mt='+@mts+' and smartcommstatus=1)') " & vbLf & _
                "EXEC ('insert dbo.MPRPorezi select * from ['+@lservername+'].['+@baza+'].dbo.MPRPorezi where id in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and mt='+@mts+' and smartcommstatus=1)') " & vbLf & _
                "EXEC ('insert dbo.MPRPlacanja select * from ['+@lservername+'].['+@baza+'].dbo.MPRPlacanja where id in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and mt='+@mts+' and smartcommstatus=1)') " & vbLf & _
                "EXEC ('insert dbo.MPRNorm select * from ['+@lservername+'].['+@baza+'].dbo.MPRNorm where id in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and mt='+@mts+' and smartcommstatus=1)') " & vbLf & _
                "EXEC ('insert dbo.MPRMenu select * from ['+@lservername+'].['+@baza+'].dbo.MPRMenu where id in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and mt='+@mts+' and smartcommstatus=1)') " & vbLf & _
                "EXEC ('insert dbo.MPRIdent select * from ['+@lservername+'].['+@baza+'].dbo.MPRIdent where id in (select id from ['+@lservername+'].['+@baza+'].dbo.MPRGlava where BrojR1=0 and mt='+@mts+' and smartcommstatus=1)') " & vbLf & _
                "EXEC ('update MPRGlava set smartcommstatus=2 where smartcommstatus=1 and BrojR1=0 and mt='+@mts+'') " & vbLf & _
                "IF @@ERROR <> 0 " & vbLf & _
                "begin " & vbLf & _
                "ROLLBACK TRAN " & vbLf & _
                "return " & vbLf & _
                "end " & vbLf & _
                "COMMIT TRAN " & vbLf & _
                "END TRY " & vbLf & _
                "BEGIN CATCH " & vbLf & _
                "IF @@TRANCOUNT > 0 ROLLBACK TRAN " & vbLf & _
                "return " & vbLf & _
                "END CATCH " & vbLf & _
                "EXEC ('update ['+@lservername+'].['+@baza+'].dbo.MPRGlava set smartcommstatus=2 where smartcommstatus=1 and BrojR1=0 and mt='+@mts+'') " & vbLf & _
                "IF @@ERROR <> 0 " & vbLf & _
                "begin " & vbLf & _
                "EXEC master.dbo.sp_droplinkedsrvlogin @lservername, NULL; " & vbLf & _
                "EXEC master.dbo.sp_dropserver @lservername; " & vbLf & _
                "return " & vbLf & _
                "end " & vbLf & _
                "--makni linked server nakon koristenja " & vbLf & _
                "IF EXISTS ( SELECT * FROM master.sys.servers WHERE name = @lservername ) " & vbLf & _
                "BEGIN " & vbLf & _
                "EXEC master.dbo.sp_droplinkedsrvlogin " & vbLf & _
                "@lservername, " & vbLf & _
                "NULL; " & vbLf & _
                "EXEC master.dbo.sp_dropserver " & vbLf & _
                "@lservername; " & vbLf & _
                "END " & vbLf & _
                "END "
        ' Any error while creating Sync_MPR is ignored, as in the other installers.
        Try
            ' Inside the TRY block an error passes to CATCH, which rolls back the deletes and
            ' inserts together and returns while the linked server still exists; the next call
            ' drops and recreates it. After the commit, local rows with status 1 become 2,
            ' including the copies just inserted. Only then are the remote rows set to 2, so the
            ' next run skips them. If that remote update fails, the local copy stays and the
            ' remote rows remain at 1, so the next run deletes and copies the same IDs again. The
            ' child inserts use select *, so they need the same column order on both sides.
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub prczadnjaPromjenaMT()

        Dim mySql As String

        mySql = "DROP PROCEDURE [dbo].[ZadnjaPromjenaMT]"
        Try
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try
        mySql = "CREATE PROCEDURE ZadnjaPromjenaMT " & vbLf & _
               "@MT BIGINT , " & vbLf & _
               "@datum DATETIME, " & vbLf & _
               "@datumDo DATETIME " & vbLf & _
               "AS " & vbLf & _
               "BEGIN " & vbLf & _
               "SET NOCOUNT ON; " & vbLf & _
               "DECLARE @danas AS DATETIME " & vbLf & _
               "SET @danas=GETDATE() " & vbLf & _
               "IF EXISTS (SELECT * FROM dbo.ZadnjaPromjena WHERE MT=@MT) " & vbLf & _
               "BEGIN " & vbLf & _
               "UPDATE dbo.ZadnjaPromjena SET datum=@datum, datumDo=@datumDo WHERE MT=@MT AND @datum<datum " & vbLf & _
               "UPDATE dbo.ZadnjaPromjena SET datumDo=@datumDo WHERE MT=@MT " & vbLf & _
               "END " & vbLf & _
               "ELSE " & vbLf & _
               "BEGIN " & vbLf & _
               "INSERT INTO dbo.ZadnjaPromjena( MT, datum , datumDo ) " & vbLf & _
               "VALUES  ( @MT,@datum,@datumDo) " & vbLf & _
               "END " & vbLf & _
               "END "
        ' A failed CREATE is not reported, so callers of ZadnjaPromjenaMT only find out when they
        ' call it.
        Try
            ' An MT with no row gets one inserted with both values exactly as passed; the
            ' earliest-date rule only takes effect from the second call for that MT onward.
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub prcSLO_PU_Stavke()
        Dim mySql As String

        mySql = "DROP PROCEDURE [dbo].[SLO_PU_Stavke]"
        Try
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try

        ' The two branches differ only in the Kasa filter and must be kept in step.
        mySql = "CREATE PROCEDURE [dbo].[SLO_PU_Stavke] " & vbLf & _
                "@MT int, " & vbLf & _
                "@Kasa int, " & vbLf & _
                "@dateStart datetime, " & vbLf & _
                "@dateEnd datetime " & vbLf & _
                "AS " & vbLf & _
                "BEGIN " & vbLf & _
                "if @Kasa=0 " & vbLf & _
                "BEGIN " & vbLf & _
                "Select c.ID,c.BrRacuna,c.DatumRacuna,c.MT,c.Kasa,c.Storno,c.BrStavke,c.IDArtikla,c.NazivArtikla,c.Kolicina,c.Cijena, " & vbLf & _
                "c.NazivJMJ,c.DDV95,isnull(MPRPorezi.IznosPoreza,0) as DDV22 " & vbLf & _
                "FROM " & vbLf & _
                "(Select b.ID,b.BrRacuna,b.DatumRacuna,b.MT,b.Kasa,b.Storno,b.BrStavke,b.IDArtikla,b.NazivArtikla,b.Kolicina,b.Cijena, " & vbLf & _
                "b.NazivJMJ,isnull(MPRPorezi.IznosPoreza,0) as DDV95 " & vbLf & _
                "FROM " & vbLf & _
                "(Select a.ID,a.BrRacuna,a.DatumRacuna,a.MT,a.Kasa,a.Storno,a.BrStavke,a.IDArtikla,a.NazivArtikla,a.Kolicina,a.Cijena, " & vbLf & _
                "JMJ.NazivJMJ " & vbLf & _
                "FROM " & vbLf & _
                "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.DatumRacuna,MPRGlava.MT,MPRGlava.Kasa, " & vbLf & _
                "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " & vbLf & _
                "MPRStavke.BrStavke,MPRStavke.IDArtikla,MPRStavke.NazivArtikla,MPRStavke.Kolicina, " & vbLf & _
                "MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100) as Cijena from MPRGlava " & vbLf & _
                "inner join MPRStavke on MPRStavke.ID = MPRGlava.ID " & vbLf & _
                "where MPRGlava.MT = @MT " & vbLf & _
                "and MPRGlava.Datum between @dateStart and @dateEnd " & vbLf & _
                "and MPRGlava.Kupac=0 and MPRGlava.BrojR1=0 " & vbLf & _
                "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.MT,MPRGlava.Kasa,MPRStavke.BrStavke,MPRStavke.IDArtikla, " & vbLf & _
                "MPRStavke.NazivArtikla,MPRStavke.Kolicina,MPRStavke.MPC,MPRStavke.Popust,MPRGlava.Popust)a " & vbLf & _
                "left join Artikli on Artikli.ID=a.IDArtikla " & vbLf & _
                "left join JMJ on JMJ.IDJMJ=Artikli.JMJ)b " & vbLf & _
                "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.BrStavke=b.BrStavke and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5)c " & vbLf & _
                "left join MPRPorezi on MPRPorezi.ID=c.ID and MPRPorezi.BrStavke=c.BrStavke and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " & vbLf & _
                "order by c.MT,c.Kasa,c.DatumRacuna,c.BrRacuna,c.BrStavke " & vbLf & _
                "END " & vbLf & _
                "if @Kasa<>0 " & vbLf & _
                "BEGIN " & vbLf & _
                "Select c.ID,c.BrRacuna,c.DatumRacuna,c.MT,c.Kasa,c.Storno,c.BrStavke,c.IDArtikla,c.NazivArtikla,c.Kolicina,c.Cijena, " & vbLf & _
                "c.NazivJMJ,c.DDV95,isnull(MPRPorezi.IznosPoreza,0) as DDV22 " & vbLf & _
                "FROM " & vbLf & _
                "(Select b.ID,b.BrRacuna,b.DatumRacuna,b.MT,b.Kasa,b.Storno,b.BrStavke,b.IDArtikla,b.NazivArtikla,b.Kolicina,b.Cijena, " & vbLf & _
                "b.NazivJMJ,isnull(MPRPorezi.IznosPoreza,0) as DDV95 " & vbLf & _
                "FROM " & vbLf & _
                "(Select a.ID,a.BrRacuna,a.DatumRacuna,a.MT,a.Kasa,a.Storno,a.BrStavke,a.IDArtikla,a.NazivArtikla,a.Kolicina,a.Cijena, " & vbLf & _
                "JMJ.NazivJMJ " & vbLf & _
                "FROM " & vbLf & _
                "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.DatumRacuna,MPRGlava.MT,MPRGlava.Kasa, " & vbLf & _
                "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " & vbLf & _
                "MPRStavke.BrStavke,MPRStavke.IDArtikla,MPRStavke.NazivArtikla,MPRStavke.Kolicina, " & vbLf & _
                "MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100) as Cijena from MPRGlava " & vbLf & _
                "inner join MPRStavke on MPRStavke.ID = MPRGlava.ID " & vbLf & _
                "where MPRGlava.MT = @MT " & vbLf & _
                "and MPRGlava.Kasa = @Kasa " & vbLf & _
                "and MPRGlava.Datum between @dateStart and @dateEnd " & vbLf & _
                "and MPRGlava.Kupac=0 and MPRGlava.BrojR1=0 " & vbLf & _
                "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.MT,MPRGlava.Kasa,MPRStavke.BrStavke,MPRStavke.IDArtikla, " & vbLf & _
                "MPRStavke.NazivArtikla,MPRStavke.Kolicina,MPRStavke.MPC,MPRStavke.Popust,MPRGlava.Popust)a " & vbLf & _
                "left join Artikli on Artikli.ID=a.IDArtikla " & vbLf & _
                "left join JMJ on JMJ.IDJMJ=Artikli.JMJ)b " & vbLf & _
                "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.BrStavke=b.BrStavke and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5)c " & vbLf & _
                "left join MPRPorezi on MPRPorezi.ID=c.ID and MPRPorezi.BrStavke=c.BrStavke and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " & vbLf & _
                "order by c.MT,c.Kasa,c.DatumRacuna,c.BrRacuna,c.BrStavke " & vbLf & _
                "END " & vbLf & _
                "END "
        ' Errors from the CREATE are swallowed like those from the DROP above.
        Try
            ' Headers are grouped, so receipts that share number, dates, MT and till and whose
            ' lines match in every grouped column merge into one row under the highest ID, and the
            ' tax amounts then come from that ID only. Storno is 1 when the highest Storno in the
            ' group is 0 and the highest StornoVezaID is nonzero. For example, a receipt with
            ' Storno 0 that links to another receipt through StornoVezaID is flagged 1.
            Call ExecuteSQLStmt(mySql)
        Catch ex As Exception

        End Try
    End Sub


End Module
