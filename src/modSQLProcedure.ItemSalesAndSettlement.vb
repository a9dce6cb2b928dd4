' Installs three SQL Server reporting procedures. Each one is sent as a DROP and then a CREATE
' through ExecuteSQLStmt, and any error from either call is ignored. The first two procedures
' share one derived table. For each receipt line, the VAT rate (VrstaPoreza 0) and the PP rate
' (VrstaPoreza 1) are merged into one row by max per id and BrStavke. The line is then repeated
' once per payment type, with its quantity scaled by that type's share of the receipt's payments.
' pregled_obracuna_s_kasa reads promet_artikli_all through INSERT...EXEC, so it works only after
' that procedure exists with a matching column list.
Partial Module modSQLProcedure
    ''' <summary>
    ''' Rebuilds promet_artikli_all_po_id. It returns item sales for a comma-separated list of
    ''' receipt ids, then a second result set with tax totals per rate.
    ''' </summary>
    Sub prc_promet_artikli_all_po_id()
        ' DROP fails when the procedure does not exist yet, as on a fresh database. The exception
        ' is discarded so the CREATE below still runs.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[promet_artikli_all_po_id]"  'na početku drop pa create
        ' Any exception is caught here, not only a missing procedure. Suppose the DROP fails while
        ' the old procedure is still present. The CREATE below then fails on the existing name,
        ' that error is swallowed as well, and the database keeps the old procedure text with
        ' nothing reported to the caller.
        Try
            ' The DROP is sent in its own call because CREATE PROCEDURE must be the first
            ' statement in its batch, so the two statements cannot share one text.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' @nezakljuceni = 0 reads mprglava/mprstavke/mprporezi/mprplacanja, and any other value
        ' reads racunig/racunis/racuniporezi/racunip. Both texts fill the same #temp, so apart
        ' from those names they must stay alike.
        sSQL = "CREATE PROCEDURE [dbo].[promet_artikli_all_po_id] " & vbLf &
        "@idovi_racuna nvarchar(max), " & vbLf &
        "@nezakljuceni int = 0 " & vbLf &
        "AS " & vbLf &
        "BEGIN " & vbLf &
        "declare @query nvarchar(max) " & vbLf &
        "SET NOCOUNT ON; " & vbLf &
        "create table #temp (nazivartikla nvarchar(100), nazivjmj nvarchar(10), kolicina decimal(18,2), mpv decimal(18,2), stopapdv decimal(18,2), stopapp decimal(18,2), " & vbLf &
        "osnovica decimal(18,2), pdv decimal(18,2), pp decimal(18,2), hrana nvarchar(20), ambalaza decimal(18,2)) " & vbLf &
        "if @nezakljuceni = 0 " & vbLf &
        "set @query = 'insert into #temp (nazivartikla,nazivjmj, kolicina,mpv,stopapdv, stopapp, osnovica, pdv, pp, hrana, ambalaza) " & vbLf &
        "select Artikli.Naziv NazivArtikla, nazivjmj, round(sum(stavke_porezi_placanja.kolicina),3) kolicina , " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*stavke_porezi_placanja.mpc*(1-stavke_porezi_placanja.pop_s/100)*(1-mprglava.popust/100)) mpv, " & vbLf &
        "stavke_porezi_placanja.pdv stopapdv, " & vbLf &
        "stavke_porezi_placanja.pp stopapp, " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*(stavke_porezi_placanja.mpc-stavke_porezi_placanja.ambalaza)*(1-stavke_porezi_placanja.pop_s/100)*(1-mprglava.popust/100)/ (1+ (isnull(stavke_porezi_placanja.pdv,0)+isnull(stavke_porezi_placanja.pp,0))/100)) Osnovica, " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*(stavke_porezi_placanja.mpc-stavke_porezi_placanja.ambalaza)*(1-stavke_porezi_placanja.pop_s/100)*(1-mprglava.popust/100)/ (1+ (isnull(stavke_porezi_placanja.pdv,0)+isnull(stavke_porezi_placanja.pp,0))/100) * stavke_porezi_placanja.pdv / 100) PDV, " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*(stavke_porezi_placanja.mpc-stavke_porezi_placanja.ambalaza)*(1-stavke_porezi_placanja.pop_s/100)*(1-mprglava.popust/100)/ (1+ (isnull(stavke_porezi_placanja.pdv,0)+isnull(stavke_porezi_placanja.pp,0))/100) * stavke_porezi_placanja.pp / 100) PP, " & vbLf &
        "case when artikli.hrana=1 then ''HRANA'' else ''PIĆE'' end as hrana, " & vbLf &
        "sum(stavke_porezi_placanja.ambalaza) ambalaza " & vbLf &
        "from " & vbLf &
        "mprglava inner join " & vbLf &
        "( " & vbLf &
        "-- join stavaka, poreza i placanja: " & vbLf &
        "select " & vbLf &
        "stavke.id, stavke.brstavke, stavke.idartikla, stavke.nc, " & vbLf &
        "case when placanja.omjer is null then stavke.kolicina else stavke.kolicina * placanja.omjer end kolicina, " & vbLf &
        "stavke.ambalaza, stavke.mpc, stavke.pop_s, stavke.pdv, stavke.pp, " & vbLf &
        "placanja.IDPlacanja id_placanja ,placanja.Vrsta as vrsta_placanja " & vbLf &
        "from " & vbLf &
        "--stavke i porezi po stavkama " & vbLf &
        "(select podaci.id, podaci.brstavke, max(idartikla) idartikla, max(nc) nc, max(kolicina) kolicina, max(Ambalaza) ambalaza,  max(mpc) mpc, max(pop_s) pop_s, " & vbLf &
        "max(pdv) pdv, max(pp) pp " & vbLf &
        "from " & vbLf &
        "(select mprstavke.id, mprstavke.BrStavke, mprstavke.idartikla, mprstavke.nc, mprstavke.kolicina, mprstavke.Ambalaza,  mprstavke.mpc, mprstavke.popust pop_s, " & vbLf &
        "mprporezi.stopa pdv, null pp " & vbLf &
        "from mprstavke left join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf &
        "where  mprporezi.VrstaPoreza =0 or mprporezi.vrstaporeza is null " & vbLf &
        "union all " & vbLf &
        "select mprglava.id, mprstavke.BrStavke, idartikla, nc, kolicina, mprstavke.ambalaza, mpc, mprstavke.popust pop_s, " & vbLf &
        "null pdv, mprporezi.stopa pp " & vbLf &
        "from mprglava inner join mprstavke on mprglava.id=mprstavke.id " & vbLf &
        "left join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf &
        "where  mprporezi.VrstaPoreza =1 or mprporezi.vrstaporeza is null ) podaci " & vbLf &
        "group by id,brstavke ) stavke " & vbLf &
        "left join " & vbLf &
        "--placanja ok " & vbLf &
        "(select pl.id, idplacanja, vrsta, case when uk_racun=0 then 1 else izn/uk_racun end omjer " & vbLf &
        "from " & vbLf &
        "(select uk.id, uk.IDPlacanja , vrsteplacanja.Vrsta ,  sum(uk.iznos) izn " & vbLf &
        "from mprplacanja uk inner join vrsteplacanja " & vbLf &
        "on uk.IDPlacanja = vrsteplacanja.ID " & vbLf &
        "group by uk.id, uk.idplacanja, vrsteplacanja.vrsta) pl " & vbLf &
        "inner join " & vbLf &
        "(select id, sum(iznos) uk_racun from mprplacanja group by id) uk " & vbLf &
        "on pl.id = uk.id  ) placanja " & vbLf &
        "on stavke.ID = placanja.id " & vbLf &
        ") stavke_porezi_placanja " & vbLf &
        "on mprglava.id = stavke_porezi_placanja.id " & vbLf &
        "left join Artikli on stavke_porezi_placanja.idartikla=artikli.id " & vbLf &
        "left join jmj on artikli.jmj=jmj.idjmj " & vbLf &
        "where mprglava.id in (SELECT * FROM dbo.CSVToTable(@idovi_racuna)) " & vbLf &
        "group by naziv, nazivjmj, mpc,stavke_porezi_placanja.pdv,stavke_porezi_placanja.pp, mprglava.popust, " & vbLf &
        "stavke_porezi_placanja.pop_s ,hrana   ' " & vbLf &
        "else " & vbLf &
        "set @query = 'insert into #temp (nazivartikla,nazivjmj,kolicina,mpv,stopapdv, stopapp, osnovica, pdv, pp, hrana, ambalaza) " & vbLf &
        "select Artikli.Naziv NazivArtikla, nazivjmj, round(sum(stavke_porezi_placanja.kolicina),3) kolicina , " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*stavke_porezi_placanja.mpc*(1-stavke_porezi_placanja.pop_s/100)*(1-racunig.popust/100)) mpv, " & vbLf &
        "stavke_porezi_placanja.pdv stopapdv, " & vbLf &
        "stavke_porezi_placanja.pp stopapp, " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*(stavke_porezi_placanja.mpc-stavke_porezi_placanja.ambalaza)*(1-stavke_porezi_placanja.pop_s/100)*(1-racunig.popust/100)/ (1+ (isnull(stavke_porezi_placanja.pdv,0)+isnull(stavke_porezi_placanja.pp,0))/100)) Osnovica, " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*(stavke_porezi_placanja.mpc-stavke_porezi_placanja.ambalaza)*(1-stavke_porezi_placanja.pop_s/100)*(1-racunig.popust/100)/ (1+ (isnull(stavke_porezi_placanja.pdv,0)+isnull(stavke_porezi_placanja.pp,0))/100) * stavke_porezi_placanja.pdv / 100) PDV, " & vbLf &
        "sum(stavke_porezi_placanja.kolicina*(stavke_porezi_placanja.mpc-stavke_porezi_placanja.ambalaza)*(1-stavke_porezi_placanja.pop_s/100)*(1-racunig.popust/100)/ (1+ (isnull(stavke_porezi_placanja.pdv,0)+isnull(stavke_porezi_placanja.pp,0))/100) * stavke_porezi_placanja.pp / 100) PP, " & vbLf &
        "case when artikli.hrana=1 then ''HRANA'' else ''PIĆE'' end as hrana, " & vbLf &
        "sum(stavke_porezi_placanja.ambalaza) ambalaza " & vbLf &
        "from " & vbLf &
        "racunig inner join " & vbLf &
        "( " & vbLf &
        "-- join stavaka, poreza i placanja: " & vbLf &
        "select " & vbLf &
        "stavke.id, stavke.brstavke, stavke.idartikla, stavke.nc, " & vbLf &
        "case when placanja.omjer is null then stavke.kolicina else stavke.kolicina * placanja.omjer end kolicina, " & vbLf &
        "stavke.ambalaza, stavke.mpc, stavke.pop_s, stavke.pdv, stavke.pp, " & vbLf &
        "placanja.IDPlacanja id_placanja ,placanja.Vrsta as vrsta_placanja " & vbLf &
        "from " & vbLf &
        "--stavke i porezi po stavkama " & vbLf &
        "(select podaci.id, podaci.brstavke, max(idartikla) idartikla, max(nc) nc, max(kolicina) kolicina, max(Ambalaza) ambalaza,  max(mpc) mpc, max(pop_s) pop_s, " & vbLf &
        "max(pdv) pdv, max(pp) pp " & vbLf &
        "from " & vbLf &
        "(select racunis.id, racunis.BrStavke, racunis.idartikla, racunis.nc, racunis.kolicina, racunis.Ambalaza,  racunis.mpc, racunis.popust pop_s, " & vbLf &
        "racuniporezi.stopa pdv, null pp " & vbLf &
        "from racunis left join racuniporezi on racunis.id=racuniporezi.id and racunis.BrStavke = racuniporezi.BrStavke " & vbLf &
        "where  racuniporezi.VrstaPoreza =0 or racuniporezi.vrstaporeza is null " & vbLf &
        "union all " & vbLf &
        "select racunig.id, racunis.BrStavke, idartikla, nc, kolicina, racunis.ambalaza, mpc, racunis.popust pop_s, " & vbLf &
        "null pdv, racuniporezi.stopa pp " & vbLf &
        "from racunig inner join racunis on racunig.id=racunis.id " & vbLf &
        "left join racuniporezi on racunis.id=racuniporezi.id and racunis.BrStavke = racuniporezi.BrStavke " & vbLf &
        "where  racuniporezi.VrstaPoreza =1 or racuniporezi.vrstaporeza is null ) podaci " & vbLf &
        "group by id,brstavke ) stavke " & vbLf &
        "left join " & vbLf &
        "--placanja ok " & vbLf &
        "(select pl.id, idplacanja, vrsta, case when uk_racun=0 then 1 else izn/uk_racun end omjer " & vbLf &
        "from " & vbLf &
        "(select uk.id, uk.IDPlacanja , vrsteplacanja.Vrsta ,  sum(uk.iznos) izn " & vbLf &
        "from racunip uk inner join vrsteplacanja " & vbLf &
        "on uk.IDPlacanja = vrsteplacanja.ID " & vbLf &
        "group by uk.id, uk.idplacanja, vrsteplacanja.vrsta) pl " & vbLf &
        "inner join " & vbLf &
        "(select id, sum(iznos) uk_racun from racunip group by id) uk " & vbLf &
        "on pl.id = uk.id  ) placanja " & vbLf &
        "on stavke.ID = placanja.id " & vbLf &
        ") stavke_porezi_placanja " & vbLf &
        "on racunig.id = stavke_porezi_placanja.id " & vbLf &
        "left join Artikli on stavke_porezi_placanja.idartikla=artikli.id " & vbLf &
        "left join jmj on artikli.jmj=jmj.idjmj " & vbLf &
        "where racunig.id in (SELECT * FROM dbo.CSVToTable(@idovi_racuna)) " & vbLf &
        "group by naziv, nazivjmj, mpc,stavke_porezi_placanja.pdv,stavke_porezi_placanja.pp, racunig.popust, " & vbLf &
        "stavke_porezi_placanja.pop_s,hrana   ' " & vbLf &
        "execute sp_executesql @query, N'@idovi_racuna nvarchar(max)', @idovi_racuna " & vbLf &
        "select * from #temp " & vbLf &
        "select 'PDV' naziv, stopapdv stopa, sum(osnovica) osnovica, sum(pdv) porez from #temp where pdv <> 0 group by stopapdv " & vbLf &
        "union all " & vbLf &
        "select 'PP ' naziv, stopapp stopa, sum(osnovica) osnovica, sum(pp) porez from #temp where pp <> 0 group by stopapp " & vbLf &
        "drop table #temp " & vbLf &
        "END "
        ' Take one line with kolicina 2, mpc 12.50, ambalaza 0.50, no discounts, pdv 25 and pp 3.
        ' mpv is 2 × 12.50 = 25.00. Osnovica removes the deposit and both rates: 2 × 12.00 / 1.28
        ' = 18.75. PDV is then 4.69 and PP is 0.56, and 18.75 + 4.69 + 0.56 plus 2 × 0.50 deposit
        ' gives back 25.00. If the receipt was paid 15 with one type and 10 with another, omjer is
        ' 0.6 and 0.4. The line then counts as 1.2 and 0.8, and the sums stay whole.
        Try
            ' #temp is created in the procedure's own scope before sp_executesql runs, so the
            ' dynamic insert, running in a nested scope, can fill it. The receipt list reaches
            ' that text as a parameter and is split by dbo.CSVToTable. In the tax summary, both
            ' halves sum osnovica, so an item carrying both PDV and PP adds its base to a PDV row
            ' and to a PP row. A null pp makes pp <> 0 unknown, so those rows stay out of the PP
            ' half, just as zero-rate rows stay out of the PDV half.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds promet_artikli_all, the per-line detail for a date range filtered by cost centres,
    ''' till and bar. Lines are split by payment type as in promet_artikli_all_po_id.
    ''' </summary>
    Sub prc_promet_artikli_all()
        ' pregled_obracuna_s_kasa below and promet_po_mjesecima_grupama both call this procedure.
        ' Between this DROP and a successful CREATE, those reports fail when run, and they keep
        ' failing if the CREATE text below is rejected.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[promet_artikli_all]"  'na početku drop pa create
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' pregled_obracuna_s_kasa stores this result with INSERT...EXEC by position. The 17 select
        ' columns must keep their order and types in step with its #temp.
        sSQL = "CREATE PROCEDURE [dbo].[promet_artikli_all] " & vbLf &
        "@mt nvarchar (max), " & vbLf &
        "@datum_od datetime, " & vbLf &
        "@datum_do datetime, " & vbLf &
        "@kasa int, " & vbLf &
        "@sank int = -1, " & vbLf &
        "@bez_repke int =0 " & vbLf &
        "AS " & vbLf &
        "BEGIN " & vbLf &
        "SET NOCOUNT ON; " & vbLf &
        "select mprglava.id, CAST(FLOOR(CAST(MprGlava.Datum AS FLOAT )) AS DATETIME) as Datum, " & vbLf &
        "case when @kasa=-1 then 0 else mprglava.z end z, " & vbLf &
        "stavke_porezi_placanja.BrStavke, stavke_porezi_placanja.idartikla ,stavke_porezi_placanja.kolicina , " & vbLf &
        "stavke_porezi_placanja.ambalaza, stavke_porezi_placanja.mpc ,stavke_porezi_placanja.nc ,stavke_porezi_placanja.pdv , " & vbLf &
        "stavke_porezi_placanja.pp , mprglava.Popust pop_g, stavke_porezi_placanja.pop_s, " & vbLf &
        "stavke_porezi_placanja.vrsta_placanja, stavke_porezi_placanja.id_placanja, mprglava.BezPoreza, " & vbLf &
        "round(kolicina*mpc*(1-mprglava.popust/100)*(1-stavke_porezi_placanja.pop_s/100),2) brutto " & vbLf &
        "from " & vbLf &
        "mprglava inner join " & vbLf &
        "( " & vbLf &
        "-- join stavaka, poreza i placanja: " & vbLf &
        "select " & vbLf &
        "stavke.id, stavke.brstavke, stavke.idartikla, stavke.nc, case when placanja.omjer is null then stavke.kolicina else stavke.kolicina * placanja.omjer end kolicina, stavke.ambalaza, stavke.mpc, stavke.pop_s, stavke.pdv, stavke.pp, " & vbLf &
        "placanja.IDPlacanja id_placanja ,placanja.Vrsta as vrsta_placanja " & vbLf &
        "from " & vbLf &
        "--stavke i porezi po stavkama " & vbLf &
        "(select podaci.id, podaci.brstavke, max(idartikla) idartikla, max(nc) nc, max(kolicina) kolicina, max(Ambalaza) ambalaza,  max(mpc) mpc, max(pop_s) pop_s, " & vbLf &
        "max(pdv) pdv, max(pp) pp " & vbLf &
        "from " & vbLf &
        "(select mprstavke.id, mprstavke.BrStavke, mprstavke.idartikla, mprstavke.nc, mprstavke.kolicina, mprstavke.Ambalaza,  mprstavke.mpc, mprstavke.popust pop_s, " & vbLf &
        "mprporezi.stopa pdv, null pp " & vbLf &
        "from mprstavke left join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf &
        "where  mprporezi.VrstaPoreza =0 or mprporezi.vrstaporeza is null " & vbLf &
        "union all " & vbLf &
        "select mprglava.id, mprstavke.BrStavke, idartikla, nc, kolicina, mprstavke.ambalaza, mpc, mprstavke.popust pop_s, " & vbLf &
        "null pdv, mprporezi.stopa pp " & vbLf &
        "from mprglava inner join mprstavke on mprglava.id=mprstavke.id " & vbLf &
        "left join mprporezi on mprstavke.id=mprporezi.id and mprstavke.BrStavke = mprporezi.BrStavke " & vbLf &
        "where  mprporezi.VrstaPoreza =1 or mprporezi.vrstaporeza is null ) podaci " & vbLf &
        "group by id,brstavke ) stavke " & vbLf &
        "left join " & vbLf &
        "--placanja ok " & vbLf &
        "(select pl.id, idplacanja, vrsta, case when uk_racun=0 then 1 else izn/uk_racun end omjer " & vbLf &
        "from " & vbLf &
        "(select uk.id, uk.IDPlacanja , vrsteplacanja.Vrsta ,  sum(uk.iznos) izn " & vbLf &
        "from mprplacanja uk inner join vrsteplacanja " & vbLf &
        "on uk.IDPlacanja = vrsteplacanja.ID " & vbLf &
        "group by uk.id, uk.idplacanja, vrsteplacanja.vrsta) pl " & vbLf &
        "inner join " & vbLf &
        "(select id, sum(iznos) uk_racun from mprplacanja group by id) uk " & vbLf &
        "on pl.id = uk.id  ) placanja " & vbLf &
        "on stavke.ID = placanja.id " & vbLf &
        ") stavke_porezi_placanja " & vbLf &
        "on mprglava.id = stavke_porezi_placanja.id " & vbLf &
        "where (mprglava.mt in (SELECT * FROM dbo.CSVToTable(@mt)) or @mt='-1') " & vbLf &
        "and (mprglava.Kasa = @kasa or @kasa=-1) " & vbLf &
        "and (mprglava.sank = @sank or @sank=-1) " & vbLf &
        "and (vrsta_placanja <> 2 or @bez_repke = 0) " & vbLf &
        "and mprglava.datum between @datum_od and @datum_do " & vbLf &
        "order by id , brstavke " & vbLf &
        "END "
        ' An @mt of '-1' takes every location; any other value is read as a CSV list. @kasa and
        ' @sank take every till and every bar at -1. When @kasa is -1, z is returned as 0, so
        ' callers that group by z and day merge all tills of that day. Any nonzero @bez_repke
        ' drops payment type 2. It also drops lines of receipts with no payments, because a null
        ' vrsta_placanja fails the <> 2 test. The date range is inclusive and compares full times,
        ' so a @datum_do at midnight leaves out the rest of that day, while the returned Datum is
        ' cut to midnight.
        Try
            ' brutto is rounded to 2 places per split row. For example, kolicina 1.2 at mpc 12.50
            ' with a 10% line discount and a 5% header discount gives 1.2 × 12.50 × 0.90 × 0.95 =
            ' 12.825, stored as 12.83. When a receipt's payments total 0, omjer is 1 for every
            ' payment type, so each type row carries the full quantity.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Rebuilds pregled_obracuna_s_kasa: one row per z and day, with a column for each tax rate and
    ''' for the totals.
    ''' </summary>
    Sub prc_pregled_obracuna_s_kasa()
        ' Only this procedure is rebuilt here. At run time it still needs promet_artikli_all to
        ' return the seventeen columns its #temp expects. It passes -1 as the fifth argument, so
        ' the bar filter is always off.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[pregled_obracuna_s_kasa]"  'na početku drop pa create
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

        ' Row names become pivot column names. For example, pdv 25 gives PDV25 and OsnPDV25,
        ' because casting through float drops the trailing zeros.
        sSQL = "CREATE PROCEDURE [dbo].[pregled_obracuna_s_kasa] " & vbLf &
        "@mt nvarchar(max), " & vbLf &
        "@datum_od datetime, " & vbLf &
        "@datum_do datetime, " & vbLf &
        "@kasa int, " & vbLf &
        "@bez_repke int " & vbLf &
        "AS " & vbLf &
        "BEGIN " & vbLf &
        "--prvo kreiraj temp tablicu i napuni s rezultatom store promet_artikli_all " & vbLf &
        "create table #temp (id BIGINT, Datum DATETIME, z INT, BrStavke INT, idartikla BIGINT, kolicina DECIMAL(18,5), ambalaza DECIMAL(18,2), " & vbLf &
        "mpc DECIMAL(18,2), nc decimal(18,5), pdv DECIMAL(18,5), pp DECIMAL(18,5), pop_g DECIMAL(18,5), pop_s DECIMAL(18,5), " & vbLf &
        "vrsta_placanja INT, id_placanja INT, bez_poreza int, brutto decimal(18,2)) " & vbLf &
        "insert into #temp (id,datum,z,brstavke,idartikla,kolicina,ambalaza,mpc,nc,pdv,pp,pop_g,pop_s, vrsta_placanja, id_placanja, bez_poreza, brutto) " & vbLf &
        "EXEC promet_artikli_all  @mt, @datum_od, @datum_do, @kasa, -1, @bez_repke " & vbLf &
        "create table #temp1 (z int, dat datetime, rb int, naziv nvarchar(50), iznos decimal(18,2)) " & vbLf &
        "---- unesi pdv porez " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 1000+pdv rb, 'PDV' + convert(varchar,cast(CAST(pdv AS DECIMAL(9,6)) as float)) naziv, " & vbLf &
        "isnull(sum(kolicina*(mpc-ambalaza)*(1-pop_s/100)*(1-pop_g/100) / (1+((isnull(pdv,0)+isnull(pp,0))/100)) * isnull(pdv,0) /100),0) osn " & vbLf &
        "from #temp where bez_poreza=0 " & vbLf &
        "group by z,datum,pdv " & vbLf &
        "-------- unesi pdv osnovice " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 1000+pdv rb, 'OsnPDV' + convert(varchar,cast(CAST(pdv AS DECIMAL(9,6)) as float)) naziv, " & vbLf &
        "isnull(sum(kolicina*(mpc-ambalaza)*(1-pop_s/100)*(1-pop_g/100)/ (1+((isnull(pdv,0)+isnull(pp,0))/100))),0) osn " & vbLf &
        "from #temp where bez_poreza=0 " & vbLf &
        "group by z,datum,pdv " & vbLf &
        "-------- unesi pp porez " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 100+pp rb, 'PP' + convert(varchar,cast(CAST(pp AS DECIMAL(9,6)) as float))  naziv, " & vbLf &
        "isnull(sum(kolicina*(mpc-ambalaza)*(1-pop_s/100)*(1-pop_g/100)/ (1+((isnull(pdv,0)+isnull(pp,0))/100)) * isnull(pp,0) /100),0) osn " & vbLf &
        "from #temp where not pp is null " & vbLf &
        "group by z,datum,pp " & vbLf &
        "-------- unesi pp osnovice " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 100+pp rb, 'OsnPP' + convert(varchar,cast(CAST(pp AS DECIMAL(9,6)) as float)) naziv, " & vbLf &
        "isnull(sum(kolicina*(mpc-ambalaza)*(1-pop_s/100)*(1-pop_g/100)/ (1+((isnull(pdv,0)+isnull(pp,0))/100))),0) osn " & vbLf &
        "from #temp where not pp is null " & vbLf &
        "group by z,datum,pp " & vbLf &
        "----unesi brutto " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 50 rb, 'Brutto' naziv, " & vbLf &
        "isnull(sum(kolicina*mpc*(1-pop_s/100)*(1-pop_g/100)),0) osn " & vbLf &
        "from #temp " & vbLf &
        "group by z,datum " & vbLf &
        "----unesi virmane " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 50 rb, 'Virmani' naziv, " & vbLf &
        "isnull(sum(kolicina*mpc*(1-pop_s/100)*(1-pop_g/100)),0) osn " & vbLf &
        "from #temp where vrsta_placanja = 3 " & vbLf &
        "group by z,datum " & vbLf &
        "----unesi bez poreza " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 60 rb, 'Neoporezivo' naziv, " & vbLf &
        "isnull(sum(kolicina*mpc*(1-pop_s/100)*(1-pop_g/100)),0) osn " & vbLf &
        "from #temp where bez_poreza=1 " & vbLf &
        "group by z,datum " & vbLf &
        "----unesi ambalažu " & vbLf &
        "insert into #temp1 (z,dat,rb,naziv,iznos) " & vbLf &
        "select z, datum dat, 55 rb, 'Pov_nak' naziv, " & vbLf &
        "isnull(sum(kolicina*ambalaza),0) osn " & vbLf &
        "from #temp " & vbLf &
        "group by z,datum " & vbLf &
        "------ iz temp tablice kreiraj pivot tablicu " & vbLf &
        "DECLARE @query VARCHAR(4000) " & vbLf &
        "DECLARE @kolona VARCHAR(2000) " & vbLf &
        "DECLARE @GROUPBY VARCHAR(2000) " & vbLf &
        "select @groupby = STUFF((SELECT ',' + 'isnull(Sum(' + naziv + '),0) ' + naziv " & vbLf &
        "from #temp1 " & vbLf &
        "group by naziv,rb " & vbLf &
        "order by rb desc " & vbLf &
        "FOR XML PATH(''), TYPE " & vbLf &
        ").value('.', 'NVARCHAR(MAX)') " & vbLf &
        ",1,1,'') " & vbLf &
        "select @kolona = STUFF((SELECT ',' + QUOTENAME(naziv) " & vbLf &
        "from #temp1 " & vbLf &
        "group by naziv,rb " & vbLf &
        "order by rb desc " & vbLf &
        "FOR XML PATH(''), TYPE " & vbLf &
        ").value('.', 'NVARCHAR(MAX)') " & vbLf &
        ",1,1,'') " & vbLf &
        "set @query= 'select z,dat,' + @GROUPBY + ' from " & vbLf &
        "#temp1 " & vbLf &
        "pivot (sum (iznos) for naziv in (' + @kolona + ')) as PrikazaniIznos " & vbLf &
        "group by z,dat' " & vbLf &
        "EXECute (@query) " & vbLf &
        "drop table #temp " & vbLf &
        "drop table #temp1 " & vbLf &
        "END "
        ' Column order comes from rb, sorted from high to low. Each PDV rate takes 1000 plus the
        ' rate, so 25 gives 1025 for both PDV25 and OsnPDV25. Each PP rate takes 100 plus the
        ' rate, so 3 gives 103. After those come Neoporezivo at 60, Pov_nak at 55, and Brutto and
        ' Virmani at 50. PIVOT groups by every column it does not pivot, here z, dat and rb, so it
        ' yields a separate row for each rb. The outer group by z, dat with isnull(sum(...)) folds
        ' these into one row per z and day, with zero for any rate that is absent.
        Try
            ' Rows with bez_poreza = 1 are left out of the PDV rows and appear under Neoporezivo.
            ' The PP rows test only for a non-null pp, so they include those rows. Brutto covers
            ' every row and Virmani covers only payment type 3. Pov_nak sums kolicina × ambalaza,
            ' so 1.2 units with a 0.50 deposit give 0.60.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try

    End Sub

End Module
