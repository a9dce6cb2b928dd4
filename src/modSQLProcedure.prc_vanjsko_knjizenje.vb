' Installs two SQL Server stored procedures by passing their text to ExecuteSQLStmt. Each sub
' first drops the old procedure and then creates it in a second call, discarding every exception
' from either call, so neither sub ever reports a failure. vanjsko_knjizenje copies the rows that
' promet_artikli_all returns for a period into a temporary table and sums them with closed
' wholesale documents into totals, a PDV breakdown and a PP breakdown. pregled_subvencija lists
' loyalty-card receipts that carry subsidy payments. The two subs share no state and can run in
' either order.
Imports System.Data.OleDb
Imports System.Data.OracleClient
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Partial Module modSQLProcedure

    ''' <summary>
    ''' Rebuilds dbo.vanjsko_knjizenje by dropping it and recreating it from the text below, so
    ''' running this again replaces the stored definition with this one.
    ''' </summary>
    Sub prc_vanjsko_knjizenje()
        ' CREATE PROCEDURE has to be the first statement in its batch, so the old procedure is
        ' dropped in a separate call. The drop fails when the procedure does not exist yet, as on
        ' a new database; that error is caught and ignored so the create still runs.
        Dim proc As String = "DROP PROCEDURE [dbo].[vanjsko_knjizenje]"
        ' The catch takes every exception, not only the one for a missing procedure, so any failed
        ' drop passes silently. The create then also fails while the old procedure still exists,
        ' and that error is discarded as well.
        Try
            ' In SQL Server, dropping a procedure also removes the permissions granted on it, so
            ' the recreated procedure does not keep grants made on the old one.
            ExecuteSQLStmt(proc)
        Catch ex As Exception
        End Try

        ' Each fragment ends in vbLf because the text holds -- comments, which run to the end of a
        ' line; without the breaks the first one would swallow everything after it. The #temp
        ' columns must match promet_artikli_all's output in count and order, or the INSERT ...
        ' EXEC fails. Artikli.Vrsta 9, 93 and 96 feed the _trg sums, 1 feeds the _usl sums, and
        ' every other value feeds the _ugo sums. The _bez_rep sums skip vrsta_placanja 2 and the
        ' _rep sums keep only it. Setting @porezipdv_na_repku or @porezipp_na_repku to 1 lets
        ' those rows into the PDV or PP breakdown.
        proc = "CREATE PROCEDURE [dbo].[vanjsko_knjizenje] " _
        & vbLf & "@mt int,   -- -1 za sva MT " _
        & vbLf & "@datum_od datetime , " _
        & vbLf & "@datum_do datetime, " _
        & vbLf & "@porezipp_na_repku int , " _
        & vbLf & "@porezipdv_na_repku int , " _
        & vbLf & "@razdvoji_hrana_pice int " _
        & vbLf & "AS " _
        & vbLf & "begin " _
        & vbLf & "create table #temp (id bigint, datum datetime, z int, brstavke int, idartikla int, kolicina decimal(18,5) , ambalaza decimal (18,5) , " _
        & vbLf & "mpc decimal(18,5), nc decimal (18,5) , pdv decimal(18,5), pp decimal (18,5) , " _
        & vbLf & "pop_g decimal (18,5), pop_s decimal (18,5), vrsta_placanja int, idplacanja int, bezporeza int, brutto decimal(18,2)) " _
        & vbLf & "insert into #temp exec promet_artikli_all @mt, @datum_od, @datum_do, -1,-1, 0 " _
        & vbLf & "--trgovina " _
        & vbLf & "declare @brutto_trg decimal(18,5) " _
        & vbLf & "declare @netto_trg decimal(18,5) " _
        & vbLf & "declare @popust_trg decimal(18,5) " _
        & vbLf & "declare @nc_trg decimal(18,5) " _
        & vbLf & "declare @ambalaza_trg decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_trg = isnull(sum(kolicina * mpc * (1-pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@netto_trg =  isnull(sum(((kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)) - #temp.ambalaza ) / (1 + (isnull(pdv,0) + isnull(#temp.pp,0)) /100)),0), " _
        & vbLf & "@popust_trg = isnull(sum((kolicina*mpc) * (pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@nc_trg =  isnull(sum(kolicina*nc),0) , " _
        & vbLf & "@ambalaza_trg =  isnull(sum(kolicina*#temp.ambalaza),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta in (9,93,96) " _
        & vbLf & "-- ugostiteljstvo " _
        & vbLf & "declare @brutto_ugo decimal(18,5) " _
        & vbLf & "declare @netto_ugo decimal(18,5) " _
        & vbLf & "declare @popust_ugo decimal(18,5) " _
        & vbLf & "declare @nc_ugo decimal(18,5) " _
        & vbLf & "declare @ambalaza_ugo decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_ugo =  isnull(sum(kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@netto_ugo =  isnull(sum(((kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)) - #temp.ambalaza ) / (1 + (isnull(pdv,0) + isnull(#temp.pp,0)) /100)),0), " _
        & vbLf & "@popust_ugo =  isnull(sum((kolicina*mpc) * (pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@nc_ugo = isnull(sum(kolicina*nc),0), " _
        & vbLf & "@ambalaza_ugo =  isnull(sum(kolicina*#temp.ambalaza),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta not in (9,93,96,1) " _
        & vbLf & "--usluge " _
        & vbLf & "declare @brutto_usl decimal(18,5) " _
        & vbLf & "declare @netto_usl decimal(18,5) " _
        & vbLf & "declare @popust_usl decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_usl =  isnull(sum(kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@netto_usl =  isnull(sum(((kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)) - #temp.ambalaza ) / (1 + (isnull(pdv,0) + isnull(#temp.pp,0)) /100)),0), " _
        & vbLf & "@popust_usl =  isnull(sum((kolicina*mpc) * (pop_s/100) * (1-pop_G/100)),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta =1 " _
        & vbLf & "--veleprodaja " _
        & vbLf & "declare @brutto_vp decimal(18,5) " _
        & vbLf & "declare @netto_vp decimal(18,5) " _
        & vbLf & "declare @popust_vp decimal(18,5) " _
        & vbLf & "declare @nc_vp decimal(18,5) " _
        & vbLf & "declare @ambalaza_vp decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_vp =  isnull(sum(kolicina*vpc * (1-rabat/100) * (1+(pdvstopa+ppstopa) /100) ),0), " _
        & vbLf & "@netto_vp =  isnull(sum(kolicina*vpc * (1-rabat/100)),0), " _
        & vbLf & "@popust_vp =  isnull(sum(kolicina*vpc * rabat/100 ),0), " _
        & vbLf & "@nc_vp =  isnull(sum(kolicina*nc),0), " _
        & vbLf & "@ambalaza_vp =  isnull(sum(kolicina*vprstavke.ambalaza),0) " _
        & vbLf & "from VprGlava inner join VprStavke on Vprglava.id=VprStavke.ID " _
        & vbLf & "where vprglava.zakljuceno=1 and (vprglava.mt=@mt or @mt=-1) and VprGlava.Datum between @datum_od and @datum_do " _
        & vbLf & "--brutto trg bez rep " _
        & vbLf & "declare @brutto_trg_bez_rep decimal(18,5) " _
        & vbLf & "declare @netto_trg_bez_rep decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_trg_bez_rep = isnull(sum(kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@netto_trg_bez_rep =  isnull(sum(((kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)) - #temp.ambalaza ) / (1 + (isnull(pdv,0) + isnull(#temp.pp,0)) /100)),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta in (9,93,96) and vrsta_placanja <> 2 " _
        & vbLf & "--brutto ugo bez rep " _
        & vbLf & "declare @brutto_ugo_bez_rep decimal(18,5) " _
        & vbLf & "declare @netto_ugo_bez_rep decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_ugo_bez_rep =  isnull(sum(kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@netto_ugo_bez_rep =  isnull(sum(((kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)) - #temp.ambalaza ) / (1 + (isnull(pdv,0) + isnull(#temp.pp,0)) /100)),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta not in (9,93,96,1) and vrsta_placanja <> 2 " _
        & vbLf & "--brutto usluge bez rep " _
        & vbLf & "declare @brutto_usl_bez_rep decimal(18,5) " _
        & vbLf & "declare @netto_usl_bez_rep decimal(18,5) " _
        & vbLf & "select " _
        & vbLf & "@brutto_usl_bez_rep =  isnull(sum(kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)),0), " _
        & vbLf & "@netto_usl_bez_rep =  isnull(sum(((kolicina*mpc * (1-pop_s/100) * (1-pop_G/100)) - #temp.ambalaza ) / (1 + (isnull(pdv,0) + isnull(#temp.pp,0)) /100)),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta in (1) and vrsta_placanja <> 2 " _
        & vbLf & "--nc_hrana " _
        & vbLf & "declare @nc_hrana decimal(18,5) " _
        & vbLf & "select @nc_hrana =  isnull(sum(kolicina*nc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.hrana=1 and artikli.Vrsta not in (9,93,96,1) " _
        & vbLf & "--nc_pice " _
        & vbLf & "declare @nc_pice decimal(18,5) " _
        & vbLf & "select @nc_pice = isnull(sum(kolicina*nc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.hrana=0 and artikli.Vrsta not in (9,93,96,1) " _
        & vbLf & "--nc_rep_ugo " _
        & vbLf & "declare @nc_rep_ugo decimal(18,5) " _
        & vbLf & "select @nc_rep_ugo =  isnull(sum(kolicina*nc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta not in (9,93,96,1) and vrsta_placanja =2 " _
        & vbLf & "--nc_rep_trg " _
        & vbLf & "declare @nc_rep_trg decimal(18,5) " _
        & vbLf & "select @nc_rep_trg = isnull(sum(kolicina*nc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.Vrsta in (9,93,96) and vrsta_placanja =2 " _
        & vbLf & "--nc_rep_hrana " _
        & vbLf & "declare @nc_rep_hrana decimal(18,5) " _
        & vbLf & "select @nc_rep_hrana =  isnull(sum(kolicina*nc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.hrana=1 and artikli.Vrsta not in (9,93,96,1) and vrsta_placanja =2 " _
        & vbLf & "--nc_rep_pice " _
        & vbLf & "declare @nc_rep_pice decimal(18,5) " _
        & vbLf & "select @nc_rep_pice =  isnull(sum(kolicina*nc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where artikli.hrana=0 and artikli.Vrsta not in (9,93,96,1) and vrsta_placanja =2 " _
        & vbLf & "-- nc vp hrana " _
        & vbLf & "declare @nc_hrana_vp decimal(18,5) " _
        & vbLf & "select @nc_hrana_vp =  isnull(sum(kolicina*nc),0) " _
        & vbLf & "from VprGlava inner join VprStavke on Vprglava.id=VprStavke.ID " _
        & vbLf & "inner join Artikli on VPRStavke.IDArtikla = artikli.ID " _
        & vbLf & "where Artikli.Hrana=1 and vprglava.zakljuceno=1 and (vprglava.mt=@mt or @mt=-1) and VprGlava.Datum between @datum_od and @datum_do " _
        & vbLf & "-- nc vp piće " _
        & vbLf & "declare @nc_pice_vp decimal(18,5) " _
        & vbLf & "select @nc_pice_vp =  isnull(sum(kolicina*nc),0) " _
        & vbLf & "from VprGlava inner join VprStavke on Vprglava.id=VprStavke.ID " _
        & vbLf & "inner join Artikli on VPRStavke.IDArtikla = artikli.ID " _
        & vbLf & "where Artikli.Hrana=0 and vprglava.zakljuceno=1 and (vprglava.mt=@mt or @mt=-1) and VprGlava.Datum between @datum_od and @datum_do " _
        & vbLf & "--oslob.poreza poreza_ugo " _
        & vbLf & "declare @bez_por_ugo decimal(18,5) " _
        & vbLf & "select @bez_por_ugo =  isnull(sum(kolicina*mpc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where #temp.bezporeza=1 and artikli.Vrsta not in (9,93,96,1) " _
        & vbLf & "--oslob.poreza poreza_trg " _
        & vbLf & "declare @bez_por_trg decimal(18,5) " _
        & vbLf & "select @bez_por_trg =  isnull(sum(kolicina*mpc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where #temp.bezporeza=1 and artikli.Vrsta in (9,93,96) " _
        & vbLf & "--oslob.poreza vp " _
        & vbLf & "declare @bez_por_vp decimal(18,5) " _
        & vbLf & "select @bez_por_vp =  isnull(sum(kolicina*vprstavke.VPC),0) " _
        & vbLf & "from VprGlava inner join VprStavke on Vprglava.id=VprStavke.ID " _
        & vbLf & "where vprglava.zakljuceno=1 and VprGlava.PDVOslID <> 0 and (vprglava.mt=@mt or @mt=-1) and VprGlava.Datum between @datum_od and @datum_do " _
        & vbLf & "--oslob.poreza poreza_usl " _
        & vbLf & "declare @bez_por_usl decimal(18,5) " _
        & vbLf & "select @bez_por_usl =  isnull(sum(kolicina*mpc),0) " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where #temp.bezporeza=1 and artikli.Vrsta in (1) " _
        & vbLf & "select " _
        & vbLf & "@brutto_ugo brutto_ugo, @brutto_trg brutto_trg, @brutto_usl brutto_usl, @brutto_vp brutto_vp, " _
        & vbLf & "@brutto_ugo_bez_rep brutto_ugo_bez_rep, @brutto_trg_bez_rep brutto_trg_bez_rep, @brutto_usl_bez_rep brutto_usl_bez_rep , " _
        & vbLf & "@netto_ugo netto_ugo , @netto_trg netto_trg , @netto_usl netto_usl , @netto_vp netto_vp , " _
        & vbLf & "@netto_ugo_bez_rep netto_ugo_bez_rep ,  @netto_trg_bez_rep netto_trg_bez_rep , @netto_usl_bez_rep netto_usl_bez_rep , " _
        & vbLf & "@popust_ugo popust_ugo , @popust_trg popust_trg , @popust_usl popust_usl , @popust_vp popust_vp , " _
        & vbLf & "@nc_trg nc_trg , @nc_ugo nc_ugo , @nc_vp nc_vp , " _
        & vbLf & "@nc_hrana nc_hrana , @nc_pice nc_pice , @nc_hrana_vp nc_hrana_vp , @nc_pice_vp nc_pice_vp , " _
        & vbLf & "@nc_rep_ugo nc_rep_ugo , @nc_rep_trg nc_rep_trg , @nc_rep_hrana nc_rep_hrana , @nc_rep_pice nc_rep_pice , " _
        & vbLf & "@ambalaza_ugo ambalaza_ugo ,@ambalaza_trg ambalaza_trg , @ambalaza_vp ambalaza_vp, " _
        & vbLf & "@bez_por_ugo bez_por_ugo , @bez_por_trg bez_por_trg , @bez_por_vp bez_por_vp, @bez_por_usl bez_por_usl " _
        & vbLf & "end " _
        & vbLf & "begin " _
        & vbLf & "--pdv " _
        & vbLf & "select " _
        & vbLf & "case hrana " _
        & vbLf & "when 0 then 'PIĆE' " _
        & vbLf & "when 1 then 'HRANA' " _
        & vbLf & "when 3 then 'TRGOVINA' " _
        & vbLf & "when 4 then 'USLUGE' " _
        & vbLf & "when -1 then '' " _
        & vbLf & "end as hrana, " _
        & vbLf & "pdv, sum(osn_ugo) o_ugo, sum (pdv_ugo) p_ugo, sum(osn_trg) o_trg, sum (pdv_trg) p_trg, sum (osn_usl) o_usl, sum (pdv_usl) p_usl, sum(osn_vp) o_vp, sum(pdv_vp) p_vp " _
        & vbLf & "from ( " _
        & vbLf & "select " _
        & vbLf & "case when @razdvoji_hrana_pice=1 then " _
        & vbLf & "case when artikli.Vrsta in (9,93,96) then 3 " _
        & vbLf & "when artikli.Vrsta in (1) then 4 " _
        & vbLf & "else artikli.hrana " _
        & vbLf & "end " _
        & vbLf & "else " _
        & vbLf & "-1 " _
        & vbLf & "end as hrana, vrsta, " _
        & vbLf & "pdv, sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(pdv,0) + isnull(#temp.pp,0))/100)) osn_ugo, " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(pdv,0) + isnull(#temp.pp,0))/100) * pdv /100) pdv_ugo, " _
        & vbLf & "0 osn_trg,0 pdv_trg,0 osn_usl,0 pdv_usl, 0 osn_vp, 0 pdv_vp " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where #temp.bezporeza=0 and artikli.Vrsta not in (9,93,96,1) " _
        & vbLf & "and (#temp.vrsta_placanja <> 2 or @porezipdv_na_repku=1) " _
        & vbLf & "group by vrsta,hrana,pdv " _
        & vbLf & "union all " _
        & vbLf & "select " _
        & vbLf & "case when @razdvoji_hrana_pice=1 then " _
        & vbLf & "case when artikli.Vrsta in (9,93,96) then 3 " _
        & vbLf & "when artikli.Vrsta in (1) then 4 " _
        & vbLf & "else artikli.hrana " _
        & vbLf & "end " _
        & vbLf & "else " _
        & vbLf & "-1 " _
        & vbLf & "end as hrana, vrsta, " _
        & vbLf & "pdv,0,0, " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(pdv,0) + isnull(#temp.pp,0))/100)) , " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(pdv,0) + isnull(#temp.pp,0))/100) * pdv /100) , " _
        & vbLf & "0,0,0,0 " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where #temp.bezporeza=0 and artikli.Vrsta in (9,93,96) " _
        & vbLf & "and (#temp.vrsta_placanja <> 2 or @porezipdv_na_repku=1) " _
        & vbLf & "group by vrsta,hrana,pdv " _
        & vbLf & "union all " _
        & vbLf & "select " _
        & vbLf & "case when @razdvoji_hrana_pice=1 then " _
        & vbLf & "case when artikli.Vrsta in (9,93,96) then 3 " _
        & vbLf & "when artikli.Vrsta in (1) then 4 " _
        & vbLf & "else artikli.hrana " _
        & vbLf & "end " _
        & vbLf & "else " _
        & vbLf & "-1 " _
        & vbLf & "end as hrana, vrsta, " _
        & vbLf & "pdv, 0,0,0,0, " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(pdv,0) + isnull(#temp.pp,0))/100)) , " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(pdv,0) + isnull(#temp.pp,0))/100) * pdv /100) , " _
        & vbLf & "0,0 " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "where #temp.bezporeza=0 and artikli.Vrsta in (1) " _
        & vbLf & "and (#temp.vrsta_placanja <> 2 or @porezipdv_na_repku=1) " _
        & vbLf & "group by vrsta,hrana,pdv " _
        & vbLf & "union all " _
        & vbLf & "select " _
        & vbLf & "case when @razdvoji_hrana_pice=1 then " _
        & vbLf & "case when artikli.Vrsta in (9,93,96) then 3 " _
        & vbLf & "when artikli.Vrsta in (1) then 4 " _
        & vbLf & "else artikli.hrana " _
        & vbLf & "end " _
        & vbLf & "else " _
        & vbLf & "-1 " _
        & vbLf & "end as hrana, vrsta, " _
        & vbLf & "pdvstopa pdv, " _
        & vbLf & "0,0,0,0,0,0, " _
        & vbLf & "sum(kolicina* vpc * (1-rabat/100)), " _
        & vbLf & "sum(kolicina* vpc * (1-rabat/100) * pdvstopa /100) " _
        & vbLf & "from VprGlava inner join VprStavke on vprglava.id=vprstavke.id " _
        & vbLf & "inner join Artikli on vprstavke.IDArtikla = artikli.id " _
        & vbLf & "where vprglava.PDVOslID =0 and vprglava.zakljuceno=1 and (vprglava.mt=@mt or @mt=-1) and VprGlava.Datum between @datum_od and @datum_do " _
        & vbLf & "group by vrsta,hrana, PDVStopa " _
        & vbLf & ") pojedinacno " _
        & vbLf & "group by pojedinacno.hrana,pojedinacno.pdv " _
        & vbLf & "order by hrana, pdv " _
        & vbLf & "end " _
        & vbLf & "--pp " _
        & vbLf & "begin " _
        & vbLf & "select Naziv, stopa, sum(osn_pp) osn_pp, sum(pp) pp " _
        & vbLf & "from ( " _
        & vbLf & "select porezipp.Naziv , #temp.pp stopa, " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(#temp.pdv,0) + isnull(#temp.pp,0))/100))  osn_pp, " _
        & vbLf & "sum(kolicina*(mpc-#temp.ambalaza) * (1-pop_s/100) * (1-pop_g/100) / ( 1+ (isnull(#temp.pdv,0) + isnull(#temp.pp,0))/100) * #temp.pp /100) pp " _
        & vbLf & "from #temp inner join Artikli on #temp.idartikla = artikli.ID " _
        & vbLf & "inner join PoreziPP on artikli.PP = porezipp.ID " _
        & vbLf & "where artikli.Vrsta not in (9,93,96,1) and #temp.pp is not null " _
        & vbLf & "and (#temp.vrsta_placanja <> 2 or @porezipp_na_repku=1) " _
        & vbLf & "group by porezipp.Naziv , #temp.pp " _
        & vbLf & "union all " _
        & vbLf & "select porezipp.naziv, vprstavke.PPStopa stopa, " _
        & vbLf & "sum (kolicina*vpc*(1-rabat/100)) osn_pp, " _
        & vbLf & "sum (kolicina*vpc*(1-rabat/100) * ppstopa /100) pp " _
        & vbLf & "from vprglava inner join VPRStavke on vprglava.ID = VPRStavke.id " _
        & vbLf & "inner join porezipp on vprstavke.PPID = PoreziPP.id " _
        & vbLf & "where vprstavke.ppid<>0 and vprglava.zakljuceno=1 and (vprglava.mt=@mt or @mt=-1) and VprGlava.Datum between @datum_od and @datum_do " _
        & vbLf & "group by porezipp.naziv, vprstavke.PPStopa " _
        & vbLf & ") sve " _
        & vbLf & "group by naziv, stopa " _
        & vbLf & "end " _
        & vbLf & "begin " _
        & vbLf & "drop table #temp " _
        & vbLf & "END "
        ' If this create fails, the error is discarded just like the drop's. Because the drop
        ' above has already run, the procedure then stays absent.
        Try
            ' The procedure returns three result sets, to be read in this order: one row of
            ' totals, PDV by label and rate, then PP by Naziv and stopa. Retail brutto is
            ' kolicina*mpc*(1-pop_s/100)*(1-pop_g/100); kolicina 2, mpc 10, pop_s 10, pop_g 0,
            ' ambalaza 0, pdv 25 and pp 0 give brutto 18, netto 18/1.25 = 14.4 and popust 2. For
            ' wholesale, kolicina 1, vpc 100, rabat 10, pdvstopa 25 and ppstopa 0 give netto 90,
            ' popust 10 and brutto 112.5. With @razdvoji_hrana_pice = 1 the PDV rows are labelled
            ' by the hrana code, and any hrana value other than 0 or 1 gets a NULL label;
            ' otherwise every row shares '' and is grouped only by rate.
            ExecuteSQLStmt(proc)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces pregled_subvencija the same way: a drop whose error is ignored when the procedure
    ''' is missing, then a create in a separate batch.
    ''' </summary>
    Sub prc_pregled_subvencija()
        ' Both branches return the same seven columns, so a caller reads one result set whichever
        ' source @nezakljuceni picks. Rows come sorted by NazivKorisnika and then naziv_mt, with
        ' no set order among rows that share both values.
        Dim proc As String = "DROP PROCEDURE [dbo].[pregled_subvencija]"
        Try
            ExecuteSQLStmt(proc)
        Catch ex As Exception
        End Try
        ' A receipt is listed only if its Loyalty value matches a LoyalityCard.Kartica and at
        ' least one of its payment lines has a payment type with VrstePlacanja.Vrsta = 6; the
        ' inner joins drop all other receipts. izn_racuna sums every payment line of the receipt,
        ' while izn_subv sums only the Vrsta 6 lines. For example, a receipt paid 30.00 one way
        ' and 20.00 through a Vrsta 6 type shows 50.00 and 20.00. @nezakljuceni = 1 reads RacuniG
        ' and RacuniP; any other value reads mprglava and mprplacanja. A value of -1 in @mt or
        ' @djelatnik turns that filter off. The subsidy subquery has no date or location filter of
        ' its own; the join on the receipt id limits it to the receipts already selected. BETWEEN
        ' includes both dates, so a @datum_do at midnight leaves out later receipts from that day.
        proc = "CREATE PROCEDURE pregled_subvencija " _
       & vbLf & "@datum_od datetime, " _
       & vbLf & "@datum_do datetime, " _
       & vbLf & "@mt int, " _
       & vbLf & "@djelatnik int, " _
       & vbLf & "@nezakljuceni int " _
       & vbLf & "AS " _
       & vbLf & "BEGIN " _
       & vbLf & "if @nezakljuceni = 1 " _
       & vbLf & "select loycardID, NazivKorisnika, naziv_mt , Datum, BrRacuna, izn_racuna, izn_subv " _
       & vbLf & "from " _
       & vbLf & "(select loyalitycard.LoyCardID, LoyalityCard.NazivKorisnika, mt.nazivmt naziv_mt, RacuniG.id id_racuna, RacuniG.Datum, RacuniG.BrRacuna, " _
       & vbLf & "sum(RacuniP.iznos) izn_racuna " _
       & vbLf & "from RacuniG inner join LoyalityCard " _
       & vbLf & "on RacuniG.Loyalty=LoyalityCard.Kartica " _
       & vbLf & "inner join RacuniP on RacuniG.id=RacuniP.ID " _
       & vbLf & "inner join mt on racunig.MT = mt.mt " _
       & vbLf & "where RacuniG.datum between @datum_od  and @datum_do and (RacuniG.mt=@mt or @mt=-1) and (RacuniG.Operater = @djelatnik or @djelatnik =-1) " _
       & vbLf & "group by loyalitycard.LoyCardID, LoyalityCard.NazivKorisnika, mt.NazivMT , RacuniG.id, RacuniG.Datum, RacuniG.BrRacuna) rn " _
       & vbLf & "inner join " _
       & vbLf & "(select RacuniP.ID, sum(RacuniP.iznos) izn_subv from RacuniP " _
       & vbLf & "inner join VrstePlacanja " _
       & vbLf & "on RacuniP.IDPlacanja = VrstePlacanja.ID " _
       & vbLf & "where VrstePlacanja.Vrsta = 6 " _
       & vbLf & "group by RacuniP.ID ) subv " _
       & vbLf & "on rn.id_racuna = subv.ID " _
       & vbLf & "order by NazivKorisnika, naziv_mt " _
       & vbLf & "else " _
       & vbLf & "select loycardID, NazivKorisnika, naziv_mt, Datum, BrRacuna, izn_racuna, izn_subv " _
       & vbLf & "from " _
       & vbLf & "(select loyalitycard.LoyCardID, LoyalityCard.NazivKorisnika, mt.nazivmt naziv_mt, mprglava.id id_racuna, mprGlava.Datum, mprglava.BrRacuna, " _
       & vbLf & "sum(mprplacanja.iznos) izn_racuna " _
       & vbLf & "from mprglava inner join LoyalityCard " _
       & vbLf & "on mprglava.Loyalty=LoyalityCard.Kartica " _
       & vbLf & "inner join mprplacanja on mprglava.id=mprplacanja.ID " _
       & vbLf & "inner join mt on mprglava.mt=mt.MT " _
       & vbLf & "where mprglava.datum between @datum_od  and @datum_do and (mprglava.mt=@mt or @mt=-1) and (mprglava.Operater = @djelatnik or @djelatnik =-1) " _
       & vbLf & "group by loyalitycard.LoyCardID, LoyalityCard.NazivKorisnika, mt.NazivMT , mprglava.id, mprGlava.Datum, mprglava.BrRacuna) rn " _
       & vbLf & "inner join " _
       & vbLf & "(select mprplacanja.ID, sum(mprplacanja.iznos) izn_subv from mprplacanja " _
       & vbLf & "inner join VrstePlacanja " _
       & vbLf & "on mprplacanja.IDPlacanja = VrstePlacanja.ID " _
       & vbLf & "where VrstePlacanja.Vrsta = 6 " _
       & vbLf & "group by MPRPlacanja.ID ) subv " _
       & vbLf & "on rn.id_racuna = subv.ID " _
       & vbLf & "order by NazivKorisnika, naziv_mt " _
       & vbLf & "END "
        ' As above, a failed create goes unreported and leaves the procedure absent after the
        ' drop.
        Try
            ' Grouping by the receipt id keeps apart two receipts that have the same date and
            ' number. A receipt with several Vrsta 6 lines still yields one row, because the
            ' subsidy subquery sums them per id before the join.
            ExecuteSQLStmt(proc)
        Catch ex As Exception
        End Try
    End Sub

End Module
