' Each public Sub rebuilds one stored procedure in the connected SQL Server database. It sends
' DROP PROCEDURE through ExecuteSQLStmt, then sends a CREATE PROCEDURE script built as one string
' joined with vbLf. Errors from both calls are caught and discarded, so a missing procedure does
' not stop the rebuild, and a failed create is never reported to the caller. The Subs share no
' state and can run in any order. The report procedure fills its data by executing
' promet_artikli_all, so that procedure must exist by the time the report is run.
Partial Module modSQLProcedure
    ''' <summary>
    ''' Rebuilds log_normativa. A worked example of its change detection: header ids 5, 7 and 9 for
    ''' one article, with lists '12*0.5', '12*0.5' and '12*0.7'. Row 7 is compared with row 5 and
    ''' matches, so it is dropped. Row 9 differs from row 7 and is kept. Row 5 has no earlier row
    ''' and is kept. The output is then two ranges: from 5's date to 9's date, and from 9's date to
    ''' getdate().
    ''' </summary>
    Public Sub prc_log_normativa()
        Dim scriptStr = ""
        ' The drop is sent on its own because CREATE PROCEDURE has to be the first statement of
        ' its batch, so the two statements cannot share one string.
        scriptStr = "DROP PROCEDURE [dbo].[log_normativa]"
        ' On a database where the procedure does not exist yet the DROP raises an error;
        ' swallowing it lets the CREATE below still run.
        Try
            ExecuteSQLStmt(scriptStr)
        Catch ex As Exception
        End Try
        ' Rebuilds the recipe history of one article. @mt = -1 covers every location. Each recipe
        ' line gets a key of header id*line number*article, and its ingredients are joined into
        ' one comma list. Rows are numbered by header id, line number and article, as numbers,
        ' then date. Each row is compared with the row
        ' holding the highest number among lower header ids, and only rows whose list differs (or
        ' that have no such row) are kept. The result is one row per distinct recipe, valid from
        ' minDat up to the next change's minDat. The last recipe runs to getdate(). The date
        ' filter includes @od_datuma and excludes @do_datuma.
        scriptStr = "CREATE PROCEDURE [dbo].[log_normativa] " & vbLf & _
    "@mt int, " & vbLf & _
    "@idArtikla int, " & vbLf & _
    "@od_datuma datetime, " & vbLf & _
    "@do_datuma datetime " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "-- napravi kljuc i unique stavke norme .. (sastojak/normativ) " & vbLf & _
    "if OBJECT_ID('tempdb..#sve') is not null " & vbLf & _
    "drop table #sve " & vbLf & _
    "select  n1.IDArtikla, n1.id,n1.brStavke, Convert(varchar,n1.id)+'*' + Convert(varchar,n1.BrStavke)+'*'+Convert(varchar,n1.IDArtikla) as unid ,Convert(varchar,IDSastojka)+'*'+Convert(varchar,Normativ ) as norm " & vbLf & _
    "into #sve " & vbLf & _
    "from MPRNorm n1 inner join MPRGlava g on n1.id=g.id where IDArtikla =@idArtikla and (@mt=-1 or g.mt=@mt) " & vbLf & _
    "group by n1.id,BrStavke,IDArtikla,IDSastojka,Normativ " & vbLf & _
    "order by n1.id " & vbLf & _
    "if OBJECT_ID('tempdb..#sve2') is not null " & vbLf & _
    "drop table #sve2 " & vbLf & _
    "--select * from #sve " & vbLf & _
    "--spoji stavke po kljucu u jednu liniju .. " & vbLf & _
    "select t1.Id,t1.IDArtikla,t1.BrStavke, g.Datum, t1.unid, stuff((select ',' ,t2.norm from #sve as t2 where t1.unid=t2.unid for xml path(''), type).value('.','varchar(max)'),1,1,'')  as norm " & vbLf & _
    "into #sve2 from #sve as t1 " & vbLf & _
    "inner join MPRGlava g on g.id=t1.Id " & vbLf & _
    "group by t1.unid,t1.id,t1.BrStavke,g.Datum,t1.IDArtikla " & vbLf & _
    "order by Datum " & vbLf & _
    "--select * from #sve2 order by unid,datum " & vbLf & _
    "if OBJECT_ID('tempdb..#sveTemp') is not null " & vbLf & _
    "drop table #sveTemp " & vbLf & _
    "select ROW_NUMBER() over (order by Id,BrStavke,IDArtikla,datum) as brojac ,* into #sveTemp from #sve2 where Datum>=@od_datuma and Datum<@do_datuma order by datum " & vbLf & _
    "if OBJECT_ID('tempdb..#sve3') is not null " & vbLf & _
    "drop table #sve3 " & vbLf & _
    "select s.*, s2.norm as norm2 into #sve3 from #sveTemp s " & vbLf & _
    "left join #sveTemp s2 on s2.brojac=(select top 1 max(brojac)  from #sveTemp where id<s.id) " & vbLf & _
    "order by s.datum " & vbLf & _
    "--select  norm,dense_rank() over (order by norm) from #sve2 order by id " & vbLf & _
    "--select * from #sveTemp " & vbLf & _
    "--select * from #sve3 " & vbLf & _
    "if OBJECT_ID('tempdb..#zasebne') is not null " & vbLf & _
    "drop table #zasebne " & vbLf & _
    "select brojac,unid,norm into #zasebne from #sve3 where norm<>norm2 or norm2 is null order by datum " & vbLf & _
    "--select * from #zasebne " & vbLf & _
    "if OBJECT_ID('tempdb..#zadnja') is not null " & vbLf & _
    "drop table #zadnja " & vbLf & _
    "select  s.brojac,s.Datum as minDat, z.norm as kon_norm into #zadnja from #zasebne z " & vbLf & _
    "left join #sve3 s on s.brojac=z.brojac " & vbLf & _
    "--select * from #zadnja " & vbLf & _
    "select distinct z.minDat,isnull(zz.minDat,getdate()) as maxDat ,z.kon_norm  from #zadnja z left join #zadnja zz on zz.brojac=(select  min(brojac) from #zadnja where brojac>z.brojac) " & vbLf & _
    "if OBJECT_ID('tempdb..#sve') is not null " & vbLf & _
    "drop table #sve " & vbLf & _
    "if OBJECT_ID('tempdb..#sve') is not null " & vbLf & _
    "drop table #sve2 " & vbLf & _
    "if OBJECT_ID('tempdb..#sve2') is not null " & vbLf & _
    "drop table #sve3 " & vbLf & _
    "if OBJECT_ID('tempdb..#sveTemp') is not null " & vbLf & _
    "drop table #sveTemp " & vbLf & _
    "if OBJECT_ID('tempdb..#zadnja') is not null " & vbLf & _
    "drop table #zadnja " & vbLf & _
    "END "
        ' Errors from the CREATE are swallowed as well. Since the old procedure was already
        ' dropped, a rejected script leaves no log_normativa behind and nothing signals it.
        Try
            ExecuteSQLStmt(scriptStr)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds a cash-register settlement report. The procedure puts promet_artikli_all's rows
    ''' into #temp and turns them into label/amount rows in #temp1 per Z, date and hrana flag. These
    ''' rows cover VAT amount and base per rate, PP amount and base per rate, gross, transfers
    ''' (vrsta_placanja 3), untaxed sales and the packaging refund. A dynamic PIVOT then makes each
    ''' label a column. Columns are ordered by rb descending: VAT (1000+rate) first, then PP
    ''' (100+rate), then Neoporezivo 60, Pov_nak 55, Brutto and Virmani 50.
    ''' </summary>
    Public Sub prc_pregled_obracuna_sKasa_hrana_pice()
        Dim scriptStr = ""
        ' Same drop-then-create pattern as the other Subs. The SQL name here is
        ' pregled_obracuna_s_kasa_hrana_pice, which differs from this Sub's name.
        scriptStr = "DROP PROCEDURE [dbo].[pregled_obracuna_s_kasa_hrana_pice]"
        Try
            ExecuteSQLStmt(scriptStr)
        Catch ex As Exception
        End Try
        ' The tax rows first strip tax from the discounted net price. Example: quantity 2, mpc
        ' 12.5, no packaging or discounts, pdv 25, pp 0. That gives gross 25, base 25/1.25 = 20
        ' under label OsnPDV25, and VAT 20*25/100 = 5 under PDV25 with rb 1025. Casting the rate
        ' to DECIMAL(9,6) and then to float drops trailing zeros, so 25.00 becomes '25' in the
        ' label. Brutto and Virmani use the full price including packaging. Pov_nak is quantity
        ' times packaging only.
        scriptStr = "CREATE PROCEDURE [dbo].[pregled_obracuna_s_kasa_hrana_pice] " & vbLf & _
    "@mt int, " & vbLf & _
    "@datum_od datetime, " & vbLf & _
    "@datum_do datetime, " & vbLf & _
    "@kasa int, " & vbLf & _
    "@bez_repke int " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "--prvo kreiraj temp tablicu i napuni s rezultatom store promet_artikli_all " & vbLf & _
    "create table #temp (ID BIGINT, DATUM DATETIME, Z INT, BRSTAVKE INT, IDARTIKLA BIGINT, KOLICINA DECIMAL(18,2), AMBALAZA DECIMAL(18,2), " & vbLf & _
    "MPC DECIMAL(18,2), nc decimal(18,2), PDV DECIMAL(18,2), PP DECIMAL(18,2), POP_G DECIMAL(18,2), POP_S DECIMAL(18,2), " & vbLf & _
    "vrsta_placanja INT, id_placanja INT, bez_poreza int, brutto decimal(18,2)) " & vbLf & _
    "insert into #temp (id,datum,z,brstavke,idartikla,kolicina,ambalaza,mpc,nc,pdv,pp,pop_g,pop_s, vrsta_placanja, id_placanja, bez_poreza, brutto) " & vbLf & _
    "EXEC promet_artikli_all  @mt, @datum_od, @datum_do, @kasa, -1, @bez_repke " & vbLf & _
    "create table #temp1 (z int, dat datetime, rb int, naziv nvarchar(50), iznos decimal(18,2), hrana int) " & vbLf & _
    "---- unesi pdv porez " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 1000+pdv rb, 'PDV' + convert(varchar,cast(CAST(pdv AS DECIMAL(9,6)) as float)) naziv, " & vbLf & _
    "isnull(sum(kolicina*(mpc-#temp.ambalaza)*(1-pop_s/100)*(1-pop_g/100) / (1+((isnull(pdv,0)+isnull(#temp.pp,0))/100)) * isnull(pdv,0) /100),0) osn, artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "where bez_poreza=0 " & vbLf & _
    "group by z,datum,hrana,pdv " & vbLf & _
    "-------- unesi pdv osnovice " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 1000+pdv rb, 'OsnPDV' + convert(varchar,cast(CAST(pdv AS DECIMAL(9,6)) as float)) naziv, " & vbLf & _
    "isnull(sum(kolicina*(mpc-#temp.ambalaza)*(1-pop_s/100)*(1-pop_g/100)/ (1+((isnull(pdv,0)+isnull(#temp.pp,0))/100))),0) osn , artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "where bez_poreza=0 " & vbLf & _
    "group by z,datum,hrana,pdv " & vbLf & _
    "-------- unesi pp porez " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 100+#temp.pp rb, 'PP' + convert(varchar,cast(CAST(#temp.pp AS DECIMAL(9,6)) as float))  naziv, " & vbLf & _
    "isnull(sum(kolicina*(mpc-#temp.ambalaza)*(1-pop_s/100)*(1-pop_g/100)/ (1+((isnull(pdv,0)+isnull(#temp.pp,0))/100)) * isnull(#temp.pp,0) /100),0) osn , artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "where not #temp.pp is null " & vbLf & _
    "group by z,datum,hrana,#temp.pp " & vbLf & _
    "-------- unesi pp osnovice " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 100+#temp.pp rb, 'OsnPP' + convert(varchar,cast(CAST(#temp.pp AS DECIMAL(9,6)) as float)) naziv, " & vbLf & _
    "isnull(sum(kolicina*(mpc-#temp.ambalaza)*(1-pop_s/100)*(1-pop_g/100)/ (1+((isnull(pdv,0)+isnull(#temp.pp,0))/100))),0) osn , artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "where not #temp.pp is null " & vbLf & _
    "group by z,datum,hrana,#temp.pp " & vbLf & _
    "----unesi brutto " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 50 rb, 'Brutto' naziv, " & vbLf & _
    "isnull(sum(kolicina*mpc*(1-pop_s/100)*(1-pop_g/100)),0) osn , artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "group by z,datum,hrana " & vbLf & _
    "----unesi virmane " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 50 rb, 'Virmani' naziv, " & vbLf & _
    "isnull(sum(kolicina*mpc*(1-pop_s/100)*(1-pop_g/100)),0) osn , artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "where vrsta_placanja = 3 " & vbLf & _
    "group by z,datum,hrana " & vbLf & _
    "----unesi bez poreza " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 60 rb, 'Neoporezivo' naziv, " & vbLf & _
    "isnull(sum(kolicina*mpc*(1-pop_s/100)*(1-pop_g/100)),0) osn , artikli.hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "where bez_poreza=1 " & vbLf & _
    "group by z,datum,hrana " & vbLf & _
    "----unesi ambalažu " & vbLf & _
    "insert into #temp1 (z,dat,rb,naziv,iznos,hrana) " & vbLf & _
    "select z, datum dat, 55 rb, 'Pov_nak' naziv, " & vbLf & _
    "isnull(sum(kolicina*#temp.ambalaza),0) osn , hrana " & vbLf & _
    "from #temp " & vbLf & _
    "left join artikli on #temp.IDARTIKLA = artikli.ID " & vbLf & _
    "group by z,datum ,hrana " & vbLf & _
    "------ iz temp tablice kreiraj pivot tablicu " & vbLf & _
    "DECLARE @query VARCHAR(4000) " & vbLf & _
    "DECLARE @kolona VARCHAR(2000) " & vbLf & _
    "DECLARE @GROUPBY VARCHAR(2000) " & vbLf & _
    "select @groupby = STUFF((SELECT ',' + 'isnull(Sum(' + naziv + '),0) ' + naziv " & vbLf & _
    "from #temp1 " & vbLf & _
    "group by naziv,rb " & vbLf & _
    "order by rb desc " & vbLf & _
    "FOR XML PATH(''), TYPE " & vbLf & _
    ").value('.', 'NVARCHAR(MAX)') " & vbLf & _
    ",1,1,'') " & vbLf & _
    "select @kolona = STUFF((SELECT ',' + QUOTENAME(naziv) " & vbLf & _
    "from #temp1 " & vbLf & _
    "group by naziv,rb " & vbLf & _
    "order by rb desc " & vbLf & _
    "FOR XML PATH(''), TYPE " & vbLf & _
    ").value('.', 'NVARCHAR(MAX)') " & vbLf & _
    ",1,1,'') " & vbLf & _
    "set @query= 'select z,dat,hrana,' + @GROUPBY + ' from " & vbLf & _
    "#temp1 " & vbLf & _
    "pivot (sum (iznos) for naziv in (' + @kolona + ')) as PrikazaniIznos " & vbLf & _
    "group by z,dat,hrana' " & vbLf & _
    "EXECute (@query) " & vbLf & _
    "drop table #temp " & vbLf & _
    "drop table #temp1 " & vbLf & _
    "END "
        ' Only the text of the procedure is sent here. The INSERT ... EXEC inside it needs
        ' promet_artikli_all to return the 17 #temp columns in the listed order, and that is
        ' checked only when the report actually runs.
        Try
            ExecuteSQLStmt(scriptStr)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub prc_zbirna_narudzba()
        Dim scriptStr = ""
        scriptStr = "DROP PROCEDURE [dbo].[zbirna_narudzba]"
        Try
            ' A failed drop, typically because the procedure is not there yet, is ignored so the
            ' create still runs.
            ExecuteSQLStmt(scriptStr)
        Catch ex As Exception
        End Try
        scriptStr = "CREATE PROCEDURE [dbo].[zbirna_narudzba] " & vbLf & _
    "@mt BIGINT , " & vbLf & _
    "@kasa INT, " & vbLf & _
    "@operater INT, " & vbLf & _
    "@vrijeme_od DATETIME " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "SET NOCOUNT ON; " & vbLf & _
    "select IDArtikla, NazivArtikla, sum(kolicina) kol,  racunis.MPC , sum(kolicina*mpc*(1-racunis.popust/100)*(1-racunig.popust/100)) iznos, artikli.printer " & vbLf & _
    "from " & vbLf & _
    "Racunig inner join racunis on racunig.id=racuniS.id " & vbLf & _
    "inner join artikli on racunis.IDArtikla = artikli.ID " & vbLf & _
    "where racunig.mt=@mt and racunig.kasa=@kasa and racunig.Operater =@operater and racunig.DatumRacuna + RacuniG.Sat > @vrijeme_od " & vbLf & _
    "group by idartikla, mpc, NazivArtikla , printer " & vbLf & _
    "order by printer, nazivartikla " & vbLf & _
    "END "
        ' A create error is swallowed, so after a rejected script the procedure is simply absent.
        Try
            ExecuteSQLStmt(scriptStr)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub prcKreirajStornoRac()
        ' A missing procedure makes this DROP fail; the empty Catch lets the CREATE run anyway.
        Dim strSQLDROP = "DROP PROCEDURE [dbo].[KreirajStornoRacun]"
        Try
            ExecuteSQLStmt(strSQLDROP)
        Catch ex As Exception

        End Try
        ' The new IDOrg joins zero-padded parts: 3-digit mt, last 2 digits of godina, 3-digit
        ' kasa, 3-digit Z and 7-digit BrRacuna. For example, mt 5, kasa 2, Z 14 and BrRacuna 123
        ' give 005, then the year digits, then 002, 014 and 0000123. BrRacuna is the highest
        ' number so far for that mt, kasa and godina plus one. The copy's date comes from the Z
        ' row for the original's ZBO, combined with the current time, and its ZKI and JIR are left
        ' empty.
        Dim strSQL = "CREATE PROCEDURE KreirajStornoRacun " & vbLf & _
    "@id BIGINT , " & vbLf & _
    "@novi_id BIGINT OUTPUT " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "SET NOCOUNT ON; " & vbLf & _
    "DECLARE @novi_idorg AS BIGINT " & vbLf & _
    "DECLARE @ZBO AS INT " & vbLf & _
    "DECLARE @Z AS INT " & vbLf & _
    "DECLARE @datum AS DATETIME " & vbLf & _
    "DECLARE @sat AS NVARCHAR(8) " & vbLf & _
    "DECLARE @mt AS INT " & vbLf & _
    "DECLARE @kasa AS INT " & vbLf & _
    "DECLARE @godina AS INT " & vbLf & _
    "DECLARE @BrRacuna AS BIGINT " & vbLf & _
    "DECLARE @idrac AS BIGINT " & vbLf & _
    "DECLARE @storno_iznos AS DECIMAL(18,2) " & vbLf & _
    "SET @novi_id=0 " & vbLf & _
    "SET @novi_idorg=0 " & vbLf & _
    "IF EXISTS (SELECT id FROM dbo.RacuniG WHERE IDOrg=@id) " & vbLf & _
    "BEGIN " & vbLf & _
    "SELECT @mt=mt,@kasa=kasa,@godina=godina,@zbo=ZBO,@z=z,@idrac=id FROM racunig WHERE idorg=@id " & vbLf & _
    "SELECT @datum=Datum FROM z WHERE z=@zbo " & vbLf & _
    "SELECT @storno_iznos=ISNULL(rs.izn_stavke*(1-(rg.Popust/100)),0) " & vbLf & _
    "FROM dbo.RacuniG rg " & vbLf & _
    "LEFT JOIN (SELECT id,SUM(kolicina*mpc*(1-(popust/100))) izn_stavke FROM racunis WHERE id=@idrac GROUP BY id) rs ON rg.id=rs.id " & vbLf & _
    "WHERE rg.IDOrg=@id " & vbLf & _
    "SELECT @BrRacuna=MAX(ISNULL(BrRacuna,0))+1 FROM racunig WHERE mt=@mt AND kasa=@kasa AND godina=@godina " & vbLf & _
    "SET @novi_idorg=RIGHT('000'+LTRIM(cast(@mt AS VARCHAR(10))),3)+RIGHT(CAST(@godina AS NVARCHAR(4)),2)+RIGHT('000'+LTRIM(CAST(@kasa AS VARCHAR(10))),3)+RIGHT('000'+LTRIM(CAST(@Z AS VARCHAR(3))),3)++RIGHT('0000000'+LTRIM(CAST(@BrRacuna AS VARCHAR(10))),7) " & vbLf & _
    "INSERT INTO dbo.RacuniG ( Godina ,MT ,Kasa ,Z ,BrRacuna ,Datum ,Sat ,DatumRacuna ,Operater ,Kupac ,BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar , " & vbLf & _
    "VrstaCijene ,ZBO ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Napomena ,GodinaFakture ,Tekst ,IDOrg ,Dostava ,Dostavljac ,BezPoreza , " & vbLf & _
    "Tecaj ,DrugaValuta ,Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,StornoVezaID ,ZKI ,JIR ,ParagonBrRacun ,NazivStola ,USusPDV , " & vbLf & _
    "IDPoziva ,LoyalityRucnoID ,IDRezervacije ,Predujam ,PDVOslID ,Orderman ,IDNovcanika ,OperaterFakturirao ,Kupac2 ,IDOperStorno ,RazlogStorna , " & vbLf & _
    "PDV2Dostava ,PrepaidStatus ,PrepaidKartica ,PrepaidIDPartnera ,PrepaidPravniSub ,ADCentCampaignID) " & vbLf & _
    "SELECT Godina ,MT ,Kasa ,@Z ,@BrRacuna ,CAST(convert(VARCHAR(10),@datum ,101)+' '+CONVERT(VARCHAR(8),getdate(),108) AS DATETIME) ,CONVERT(VARCHAR(8),getdate(),108) ,GETDATE() ,Operater ,Kupac ,BrojR1 ,Popust ,Stol ,VrstaReprez ,Loyalty ,Konobar , " & vbLf & _
    "VrstaCijene ,@ZBO ,Fakturirano ,BrojFakture ,DatumFakture ,UserFakture ,Napomena ,GodinaFakture ,Tekst ,@novi_idorg ,Dostava ,Dostavljac ,BezPoreza , " & vbLf & _
    "Tecaj ,DrugaValuta ,Smjena ,KonobarZakljucen ,Storno ,TipGosta ,Sank ,@ID ,'' ,'' ,ParagonBrRacun ,NazivStola ,USusPDV , " & vbLf & _
    "IDPoziva ,LoyalityRucnoID ,IDRezervacije ,Predujam ,PDVOslID ,Orderman ,IDNovcanika ,OperaterFakturirao ,Kupac2 ,Konobar ,'Storno iz mob.aplikacije' , " & vbLf & _
    "PDV2Dostava ,PrepaidStatus ,PrepaidKartica ,PrepaidIDPartnera ,PrepaidPravniSub ,ADCentCampaignID " & vbLf & _
    "FROM dbo.RacuniG WHERE IDOrg=@id " & vbLf & _
    "SELECT @novi_id=SCOPE_IDENTITY() " & vbLf & _
    "INSERT INTO dbo.RacuniS ( ID ,BrStavke ,IDArtikla ,Vrsta ,Kolicina ,NC ,MPC ,Popust ,Ambalaza ,OpcijaIDGrupe1 ,OpcijaID1 ,OpcijaIDGrupe2 ,OpcijaID2 ,OpcijaIDGrupe3 ,OpcijaID3 , " & vbLf & _
    "OpcijaIDGrupe4 ,OpcijaID4 ,OpcijaIDGrupe5 ,OpcijaID5 ,NazivArtikla ,Iznos ,Napomena ,VrstaCijene ,NazivAkcije ,ID_HH ,Opis1 ,Opis2 ,Opis3 ,Opis4 ,Opis5 , " & vbLf & _
    "UkIznos ,PDVStopa ,PPStopa ,Gratis ,IDOper ,BrStavkeVeza ,MalaPorcija ,IDArtikla22 ,Kolicina22 ,Naziv22 ,MPC22) " & vbLf & _
    "SELECT @novi_id ,BrStavke ,IDArtikla ,Vrsta ,-Kolicina ,NC ,MPC ,Popust ,Ambalaza ,OpcijaIDGrupe1 ,OpcijaID1 ,OpcijaIDGrupe2 ,OpcijaID2 ,OpcijaIDGrupe3 ,OpcijaID3 , " & vbLf & _
    "OpcijaIDGrupe4 ,OpcijaID4 ,OpcijaIDGrupe5 ,OpcijaID5 ,NazivArtikla ,-Iznos ,Napomena ,VrstaCijene ,NazivAkcije ,ID_HH ,Opis1 ,Opis2 ,Opis3 ,Opis4 ,Opis5 , " & vbLf & _
    "UkIznos ,PDVStopa ,PPStopa ,Gratis ,IDOper ,BrStavkeVeza ,MalaPorcija ,IDArtikla22 ,-Kolicina22 ,Naziv22 ,MPC22 " & vbLf & _
    "FROM racunis WHERE id=@idrac " & vbLf & _
    "INSERT INTO dbo.RacuniPorezi( ID ,BrStavke ,VrstaPoreza ,PorezID ,Osnovica ,Stopa ,IznosPoreza ,Neoporezivo ,NeoporNapomena) " & vbLf & _
    "SELECT @novi_id ,BrStavke ,VrstaPoreza ,PorezID ,-Osnovica ,Stopa ,-IznosPoreza ,Neoporezivo ,NeoporNapomena " & vbLf & _
    "FROM dbo.RacuniPorezi WHERE id=@idrac " & vbLf & _
    "INSERT INTO dbo.RacuniP( ID ,IDPlacanja ,Iznos ,Datum ,Sifra ,BrojKartice ,BrojPotvrde ,BrojOdobrenja ,BrojRata ,Odgoda) " & vbLf & _
    "SELECT @novi_id ,IDPlacanja ,-Iznos ,GETDATE() ,Sifra ,BrojKartice ,BrojPotvrde ,BrojOdobrenja ,BrojRata ,Odgoda " & vbLf & _
    "FROM dbo.RacuniP WHERE id=@idrac " & vbLf & _
    "INSERT INTO dbo.RacuniMenu( ID ,BrStavke ,RBMenu ,MenuGrupa ,IDMenu ,IDArtikla ,Kolicina ,PDVID ,PPID) " & vbLf & _
    "SELECT @novi_id ,BrStavke ,RBMenu ,MenuGrupa ,IDMenu ,IDArtikla ,- Kolicina ,PDVID ,PPID " & vbLf & _
    "FROM dbo.RacuniMenu WHERE id=@idrac " & vbLf & _
    "INSERT INTO dbo.RacuniIdent( ID ,BrStavke ,IDArtikla ,IDGrupe ,NazivGrupe ,IdentID ,NazivIdent) " & vbLf & _
    "SELECT @novi_id ,BrStavke ,IDArtikla ,IDGrupe ,NazivGrupe ,IdentID ,NazivIdent " & vbLf & _
    "FROM dbo.RacuniIdent WHERE id=@idrac " & vbLf & _
    "INSERT INTO dbo.RacuniN ( Id ,BrStavke ,Kolicina ,IDArtikla ,IDSastojka ,Normativ ,NC) " & vbLf & _
    "SELECT @novi_id ,BrStavke ,-Kolicina ,IDArtikla ,IDSastojka ,Normativ ,NC " & vbLf & _
    "FROM dbo.RacuniN WHERE id=@idrac " & vbLf & _
    "UPDATE dbo.RacuniG SET StornoVezaID=@novi_idorg,storno=@storno_iznos WHERE IDOrg=@id " & vbLf & _
    "END " & vbLf & _
    "END "
        ' Errors from creating KreirajStornoRacun are discarded, so callers must not assume it
        ' exists after this Sub returns.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
    End Sub

End Module
