' Drops and recreates a set of SQL Server stored procedures and views by sending DDL text through
' ExecuteSQLStmt. Each public routine handles one object in two separate batches: a drop, which
' for procedures is a bare DROP and for views is guarded by OBJECT_ID, and then the CREATE text.
' Every exception from either call is caught and discarded. The routines use only local variables
' and share no state, so they can be called in any order and repeated, and each call replaces the
' object with the text held here. The objects cover daily turnover pivots, article norms, bill
' cleanup, daily tax summaries, error logging and transfer documents.
Partial Module modSQLProcedure
    ''' <summary>
    ''' Recreates DajPregledPrometDanaSC. For a date range it returns one row per day, with three
    ''' amount columns for each location (non-Vrsta-3 payments, Vrsta 3 payments and their sum) and
    ''' a day total across all locations. The result has no fixed column set. Its columns depend on
    ''' which locations had turnover in the range.
    ''' </summary>
    Public Sub prc_DajPregledPrometDanaSC()
        Dim sSQL As String
        ' DROP fails when the procedure does not exist yet, as on a first install. The error is
        ' swallowed so the CREATE below still runs. DROP and CREATE are sent separately because
        ' CREATE PROCEDURE must be the only statement in its batch.
        sSQL = "DROP PROCEDURE [dbo].[DajPregledPrometDanaSC]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' The first step fills #scpromet with one row per location and day. Each inner select also
        ' groups by payment Vrsta, and the outer GROUP BY folds those rows back together, with
        ' iznoszMT as GOT plus VIR. Dates are truncated to midnight by casting to float and
        ' flooring: a stored value of 43000.75, which is 18:00 of that day, becomes 43000. The
        ' range test uses the untruncated datum, so an @DatumDo at midnight leaves out that day's
        ' later bills. Because the WHERE tests vp.Vrsta, payments with no VrstePlacanja match
        ' count in neither column.
        sSQL = "CREATE PROCEDURE [dbo].[DajPregledPrometDanaSC] " & vbLf & _
    "-- Add the parameters for the stored procedure here " & vbLf & _
    "@DatumOd datetime , " & vbLf & _
    "@DatumDo datetime " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
    "-- interfering with SELECT statements. " & vbLf & _
    "SET NOCOUNT ON; " & vbLf & _
    "-- Insert statements for procedure here " & vbLf & _
    "create table #scpromet (mt bigint,datum datetime,iznosGOT decimal(18,2),iznosVIR decimal(18,2),iznoszMT decimal (18,2)) " & vbLf & _
    "insert into #scpromet (mt,datum,iznosGOT,iznosVIR,iznoszMT) " & vbLf & _
    "select y.mt,y.datum,sum(y.iznosGOT) iznosGOT,SUM(Y.iznosVIR) iznosVIR,sum(y.iznosGOT)+SUM(Y.iznosVIR) iznoszMT " & vbLf & _
    "from ( " & vbLf & _
    "select top 100 percent * from ( " & vbLf & _
    "select rg.MT,cast(floor(cast(rg.datum  as float)) as datetime) datum,sum(rp.iznos) iznosGOT,0 iznosVIR " & vbLf & _
    "from mprglava rg " & vbLf & _
    "left join (select id,IDPlacanja,sum(iznos) iznos from MPRPlacanja group by id,IDPlacanja) rp on rg.id=rp.ID " & vbLf & _
    "left join VrstePlacanja vp on rp.idplacanja=vp.id " & vbLf & _
    "where rg.datum between @DatumOd and @DatumDo and vp.Vrsta<>3 " & vbLf & _
    "group by rg.mt,vp.vrsta,cast(floor(cast(rg.datum  as float)) as datetime))x " & vbLf & _
    "union all " & vbLf & _
    "select top 100 percent * from ( " & vbLf & _
    "select rg.MT,cast(floor(cast(rg.datum  as float)) as datetime) datum,0 iznosGOT,sum(rp.iznos) iznosVIR " & vbLf & _
    "from mprglava rg " & vbLf & _
    "left join (select id,IDPlacanja,sum(iznos) iznos from MPRPlacanja group by id,IDPlacanja) rp on rg.id=rp.ID " & vbLf & _
    "left join VrstePlacanja vp on rp.idplacanja=vp.id " & vbLf & _
    "where rg.datum between @DatumOd and @DatumDo and vp.Vrsta=3 " & vbLf & _
    "group by rg.mt,vp.vrsta,cast(floor(cast(rg.datum  as float)) as datetime))x " & vbLf & _
    ")Y " & vbLf & _
    "group by y.mt,y.datum " & vbLf & _
    "order by Y.MT,Y.datum " & vbLf & _
    "DECLARE @cols AS NVARCHAR(MAX), " & vbLf & _
    "@colsName AS NVARCHAR(MAX), " & vbLf & _
    "@query  AS NVARCHAR(MAX) " & vbLf & _
    "select @cols = STUFF((SELECT distinct ',' + QUOTENAME(rtrim(cast(mt as nvarchar(4))) +'_'+c.col) " & vbLf & _
                        "from #scpromet " & vbLf & _
                        "cross apply " & vbLf & _
                        "( " & vbLf & _
                        "select 'iznosGOT' col " & vbLf & _
                        "union all " & vbLf & _
                        "select 'iznosVIR' " & vbLf & _
                        "union all " & vbLf & _
                        "select 'iznoszMT' " & vbLf & _
                        ") c " & vbLf & _
                        "FOR XML PATH(''), TYPE " & vbLf & _
                        ").value('.', 'NVARCHAR(MAX)') " & vbLf & _
                        ",1,1,'') " & vbLf & _
    "select @colsName " & vbLf & _
                    "= STUFF((SELECT distinct ', ' + QUOTENAME(rtrim(cast(#scpromet.mt as nvarchar(4))) +'_'+c.col) " & vbLf & _
                        "+' as [(' " & vbLf & _
                        "+ rtrim(cast(#scpromet.mt as nvarchar(4)))+');'+REPLACE(mt.NazivMT,']',']]') + case when c.col = 'iznoszMT' then ';UKUPNO]' else case when c.col = 'iznosGOT' then ';GOTOVINA]' else ';VIRMAN]'  end end " & vbLf & _
                        "from #scpromet " & vbLf & _
                        "left join mt on #scpromet.mt=mt.mt " & vbLf & _
                        "cross apply " & vbLf & _
                        "( " & vbLf & _
                        "select 'iznosGOT' col " & vbLf & _
                        "union all " & vbLf & _
                        "select 'iznosVIR' " & vbLf & _
                        "union all " & vbLf & _
                        "select 'iznoszMT' " & vbLf & _
                        ") c " & vbLf & _
                        "FOR XML PATH(''), TYPE " & vbLf & _
                        ").value('.', 'NVARCHAR(MAX)') " & vbLf & _
                        ",1,1,'') " & vbLf & _
    "set @query " & vbLf & _
    "= 'SELECT datum DATUM, ' + @colsName + ' ,sc.Ukupno UKUPNO " & vbLf & _
    "from " & vbLf & _
    "( " & vbLf & _
    "select " & vbLf & _
        "datum, " & vbLf & _
        "mt +''_''+col col, " & vbLf & _
        "isnull(value,0) value " & vbLf & _
    "from " & vbLf & _
    "( " & vbLf & _
    "select rtrim(cast(mt as nvarchar(4))) mt, " & vbLf & _
            "datum, " & vbLf & _
            "cast(iznosGOT as numeric(10, 2)) iznosGOT, " & vbLf & _
            "cast(iznosVIR as numeric(10, 2)) iznosVIR, " & vbLf & _
            "cast(iznoszMT as numeric(10, 2)) iznoszMT " & vbLf & _
    "from #scpromet " & vbLf & _
    ") src " & vbLf & _
    "unpivot " & vbLf & _
    "( " & vbLf & _
    "value " & vbLf & _
    "for col in (iznosGOT, iznosVIR,iznoszMT) " & vbLf & _
    ") unpiv " & vbLf & _
    ") s " & vbLf & _
    "pivot " & vbLf & _
    "( " & vbLf & _
    "sum(value) " & vbLf & _
    "for col in (' + @cols + ') " & vbLf & _
    ") p " & vbLf & _
    "left join (select datum datumUK,sum(isnull(iznosGOT,0))+sum(isnull(iznosVIR,0)) Ukupno from #scpromet group by datum) sc on p.datum=sc.datumUK " & vbLf & _
    "order by datum' " & vbLf & _
    "execute(@query) " & vbLf & _
    "drop table #scpromet " & vbLf & _
    "END "
        ' A failing CREATE is swallowed too, so the caller gets no sign that the procedure is
        ' missing or outdated.
        Try
            ' The CREATE text builds its result with dynamic SQL. @cols lists quoted names such as
            ' [12_iznosGOT],[12_iznosVIR],[12_iznoszMT] for each location, joined by FOR XML PATH,
            ' with STUFF removing the first separator character. @colsName holds the same names
            ' with display aliases like [(12);name;GOTOVINA], and REPLACE doubles any ] in the
            ' location name so the bracketed alias stays valid. The query unpivots #scpromet into
            ' (datum, mt_col, value) rows and pivots them back on @cols. EXECUTE runs in a child
            ' scope that still sees #scpromet. With no bills in range, @cols is NULL, so @query
            ' becomes NULL and nothing is returned.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recreates DajNorm, which returns the ingredient lines of one article's norm.
    ''' </summary>
    Public Sub prc_DajNorm()
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[DajNorm]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' A NormG row for @MT wins over the default norm stored under mt = -1. The check looks
        ' only at NormG, so a location norm without NormS lines returns no rows and does not fall
        ' back. A missing ingredient or norm value comes back as 0.
        sSQL = "CREATE PROCEDURE [dbo].[DajNorm] " & vbLf & _
    "-- Add the parameters for the stored procedure here " & vbLf & _
    "@MT BIGINT , " & vbLf & _
    "@idartikla BIGINT " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
    "-- interfering with SELECT statements. " & vbLf & _
    "SET NOCOUNT ON; " & vbLf & _
    "-- Insert statements for procedure here " & vbLf & _
    "IF EXISTS (SELECT * FROM dbo.NormG WHERE mt=@mt AND idartikla=@idartikla) " & vbLf & _
    "BEGIN " & vbLf & _
    "-- normativ za MT " & vbLf & _
    "SELECT ns.idNorm, ns.idNormS, isnull(ns.idsastojka,0) idsastojka, isnull(ns.NormativBruto,0) NormativBruto, isnull(ns.NormativNeto,0) NormativNeto, ng.idartikla,ng.MT,ng.vrsta VrstaNorm,asas.Naziv ,aart.Naziv NazivArtikla " & vbLf & _
    "FROM dbo.NormS ns " & vbLf & _
    "INNER JOIN dbo.NormG ng ON ns.idNorm = ng.idNorm " & vbLf & _
    "LEFT JOIN artikli asas ON ns.idsastojka=asas.id " & vbLf & _
    "LEFT JOIN artikli aart ON ng.idartikla=aart.id " & vbLf & _
    "WHERE ng.mt=@MT AND ng.idartikla=@idartikla " & vbLf & _
    "END " & vbLf & _
    "ELSE " & vbLf & _
    "BEGIN " & vbLf & _
    "-- default normativ " & vbLf & _
    "SELECT ns.idNorm, ns.idNormS, isnull(ns.idsastojka,0) idsastojka, isnull(ns.NormativBruto,0) NormativBruto, isnull(ns.NormativNeto,0) NormativNeto, ng.idartikla,ng.MT,ng.vrsta VrstaNorm,asas.Naziv ,aart.Naziv NazivArtikla " & vbLf & _
    "FROM dbo.NormS ns " & vbLf & _
    "INNER JOIN dbo.NormG ng ON ns.idNorm = ng.idNorm " & vbLf & _
    "LEFT JOIN artikli asas ON ns.idsastojka=asas.id " & vbLf & _
    "LEFT JOIN artikli aart ON ng.idartikla=aart.id " & vbLf & _
    "WHERE ng.mt=-1 AND ng.idartikla=@idartikla " & vbLf & _
    "END " & vbLf & _
    "END "
        ' Each row the created procedure returns is one NormS line joined to its NormG header.
        ' Naziv is the ingredient's article name and NazivArtikla the product's name. Both come
        ' through LEFT JOINs, so an id missing from artikli gives a NULL name but keeps the row.
        ' VrstaNorm passes NormG.vrsta through unchanged. When there is neither a location norm
        ' nor a -1 norm for the article, the result is empty.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recreates SmartCommSRVCleanNezak. It removes every racunig bill whose IDOrg matches an
    ''' MPRGlava id, together with that bill's detail rows.
    ''' </summary>
    Public Sub prc_SmartCommSRVCleanNezak()
        ' The procedure takes no parameters and acts on the whole database. A bill is removed when
        ' its racunig.IDOrg equals any MPRGlava id, and the MPRGlava rows themselves are not
        ' touched. After one run no matching racunig rows remain, so a repeated run deletes
        ' nothing.
        Dim sSQL As String
        sSQL = "DROP PROCEDURE [dbo].[SmartCommSRVCleanNezak]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' Child rows in RacuniMenu, RacuniN, RacuniP, RacuniPorezi, RacuniS and RacuniIdent are
        ' deleted first because they are found through racunig ids. Deleting racunig first would
        ' leave them unreachable.
        sSQL = "CREATE PROCEDURE SmartCommSRVCleanNezak " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "SET NOCOUNT ON; " & vbLf & _
    "DELETE FROM dbo.RacuniMenu WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
    "DELETE FROM dbo.RacuniN WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
    "DELETE FROM dbo.RacuniP WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
    "DELETE FROM dbo.RacuniPorezi WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
    "DELETE FROM dbo.RacuniS WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
    "DELETE FROM dbo.RacuniIdent WHERE id IN (SELECT id FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava)) " & vbLf & _
    "DELETE FROM racunig WHERE IDOrg IN (SELECT id FROM dbo.MPRGlava) " & vbLf & _
    "END "
        ' The seven DELETEs are separate statements with no explicit transaction. Under autocommit
        ' each one commits on its own, so child rows deleted before a failing statement stay
        ' deleted.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recreates the THOR_v_promet_hotel view with daily totals per location and till.
    ''' </summary>
    Public Sub v_THOR_promet_hotel()
        Dim sSQL As String
        ' OBJECT_ID with type 'V' guards the drop, so a missing view raises no error here.
        sSQL = "IF OBJECT_ID('THOR_v_promet_hotel', 'V') IS NOT NULL DROP VIEW THOR_v_promet_hotel"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' One row per location, till and day for bills with BrojR1 = 0, with OdBroja and DoBroja
        ' as the lowest and highest bill number. Each tax bracket is its own day total.
        ' VrstaPoreza 1 gives PNP, and VrstaPoreza 0 with Stopa 5, 13, 25 or 0 gives the VAT
        ' brackets and neoporezivo. ISNULL turns a bracket with no rows into 0. The trade columns
        ' count only item rows with Vrsta 9 or 96. trgPDV takes the tax out of the gross price:
        ' 125 at Stopa 25 gives 125 * 25 / 125 = 25. With NC 80, trgMarza is then 125 - 25 - 80 =
        ' 20. The INNER JOIN on dbo.MT leaves out days of locations not found in MT. TOP (100)
        ' PERCENT is what allows ORDER BY in a view; it does not fix the order that readers of the
        ' view get.
        sSQL = "CREATE VIEW [dbo].[THOR_v_promet_hotel] " & vbLf & _
            "AS " & vbLf & _
            "SELECT        TOP (100) PERCENT dbo.MT.MTFiskalnaOznaka AS MT, racg.Kasa, racg.DatumPrometa, racg.OdBroja, racg.DoBroja, racs.nbvv, racp.btto, ISNULL(racpp.OsnovicaPNP, 0) AS OsnovicaPNP, ISNULL(racpp.PNP, 0) " & vbLf & _
            "AS PNP, ISNULL(racp5.OsnovicaPDV5, 0) AS OsnovicaPDV5, ISNULL(racp5.PDV5, 0) AS PDV5, ISNULL(racp13.OsnovicaPDV13, 0) AS OsnovicaPDV13, ISNULL(racp13.PDV13, 0) AS PDV13, " & vbLf & _
            "ISNULL(racp25.OsnovicaPDV25, 0) AS OsnovicaPDV25, ISNULL(racp25.PDV25, 0) AS PDV25, 0 AS OslobodjenjeT, 0 AS OslobodjenjeO,ISNULL(racpNE.Neoporezivo,0) neoporezivo , " & vbLf & _
            "ISNULL(trgo.nbv,0) trgNV,ISNULL(trgo.mpv,0) trgMPV,ISNULL(trgo.pdv,0) trgPDV,ISNULL(trgo.mpv,0)-ISNULL(trgo.pdv,0)-ISNULL(trgo.nbv,0) AS trgMarza " & vbLf & _
            "FROM            (SELECT        MT, Kasa, CAST(FLOOR(CAST(Datum AS float)) AS datetime) AS DatumPrometa, MIN(BrRacuna) AS OdBroja, MAX(BrRacuna) AS DoBroja " & vbLf & _
            "FROM            dbo.H_Glava " & vbLf & _
            "WHERE        (BrojR1 = 0) " & vbLf & _
            "GROUP BY MT, Kasa, CAST(FLOOR(CAST(Datum AS float)) AS datetime)) AS racg LEFT OUTER JOIN " & vbLf & _
            "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(rs.Kolicina * ISNULL(rs.NC, 0)) AS nbvv " & vbLf & _
            "FROM            dbo.H_Stavke AS rs INNER JOIN " & vbLf & _
            "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
            "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racs ON racg.MT = racs.MT AND racg.Kasa = racs.Kasa AND racg.DatumPrometa = racs.DatumPrometa LEFT OUTER JOIN " & vbLf & _
            "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(rs.Iznos) AS btto " & vbLf & _
            "FROM            dbo.H_Placanja AS rs INNER JOIN " & vbLf & _
            "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
            "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp ON racg.MT = racp.MT AND racg.Kasa = racp.Kasa AND racg.DatumPrometa = racp.DatumPrometa LEFT OUTER JOIN " & vbLf & _
    "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(rs.IznosPoreza) AS PNP, SUM(rs.Osnovica) AS OsnovicaPNP " & vbLf & _
    "FROM            dbo.H_Porezi AS rs INNER JOIN " & vbLf & _
    "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
    "WHERE        (rs.VrstaPoreza = 1) " & vbLf & _
    "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racpp ON racg.MT = racpp.MT AND racg.Kasa = racpp.Kasa AND racg.DatumPrometa = racpp.DatumPrometa LEFT OUTER JOIN " & vbLf & _
    "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV5, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV5 " & vbLf & _
    "FROM            dbo.H_Porezi AS rs INNER JOIN " & vbLf & _
    "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
    "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 5) " & vbLf & _
    "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp5 ON racg.MT = racp5.MT AND racg.Kasa = racp5.Kasa AND racg.DatumPrometa = racp5.DatumPrometa LEFT OUTER JOIN " & vbLf & _
            "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV13, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV13 " & vbLf & _
            "FROM            dbo.H_Porezi AS rs INNER JOIN " & vbLf & _
            "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
            "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 13) " & vbLf & _
            "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp13 ON racg.MT = racp13.MT AND racg.Kasa = racp13.Kasa AND " & vbLf & _
            "racg.DatumPrometa = racp13.DatumPrometa LEFT OUTER JOIN " & vbLf & _
            "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV25, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV25 " & vbLf & _
            "FROM            dbo.H_Porezi AS rs INNER JOIN " & vbLf & _
            "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
            "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 25) " & vbLf & _
            "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp25 ON racg.MT = racp25.MT AND racg.Kasa = racp25.Kasa AND " & vbLf & _
            "racg.DatumPrometa = racp25.DatumPrometa LEFT OUTER JOIN " & vbLf & _
            "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, 0 AS PDV25, SUM(ISNULL(rs.Osnovica, 0)) AS Neoporezivo " & vbLf & _
            "FROM            dbo.H_Porezi AS rs INNER JOIN " & vbLf & _
            "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
            "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 0) " & vbLf & _
            "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racpNE ON racg.MT = racpNE.MT AND racg.Kasa = racpNE.Kasa AND " & vbLf & _
            "racg.DatumPrometa = racpNE.DatumPrometa LEFT OUTER JOIN " & vbLf & _
            "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.Kolicina*rs.MPC, 0)) AS mpv,SUM(ISNULL(rs.kolicina,0)*ISNULL(nc,0)) nbv, " & vbLf & _
            "SUM(rs.Kolicina*rs.mpc*(pdv.Stopa/(100+pdv.Stopa))) pdv " & vbLf & _
            "FROM            dbo.H_Stavke AS rs INNER JOIN " & vbLf & _
            "dbo.H_Glava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
            "INNER JOIN artikli a ON rs.IDArtikla=a.id " & vbLf & _
            "LEFT JOIN dbo.PoreziPDV pdv ON a.Porez=pdv.ID " & vbLf & _
            "WHERE        rs.Vrsta IN (9,96) " & vbLf & _
            "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS trgo ON racg.MT = trgo.MT AND racg.Kasa = trgo.Kasa AND " & vbLf & _
            "racg.DatumPrometa = trgo.DatumPrometa LEFT OUTER JOIN " & vbLf & _
            "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
            "FROM            dbo.Lock " & vbLf & _
            "GROUP BY MT) AS l ON racg.MT = l.MT INNER JOIN " & vbLf & _
            "dbo.MT ON racg.MT = dbo.MT.MT " & vbLf & _
            "ORDER BY MT, racg.Kasa, racg.DatumPrometa "
        ' Every joined subquery groups H_Glava by the same MT, Kasa and truncated-day key as racg
        ' and repeats the BrojR1 = 0 filter. Each one therefore joins at most one row per racg
        ' row, and the sums are not multiplied. A day that has only bills with BrojR1 <> 0 has no
        ' racg row and is absent from the view. nbvv sums Kolicina * NC over all item rows, while
        ' trgNV sums it only over Vrsta 9 and 96. In trgo, an article whose Porez has no PoreziPDV
        ' row gives a NULL pdv term that SUM skips, so its value counts in trgMPV and trgMarza but
        ' adds nothing to trgPDV.
        Try
            ' The view's MT column is MT.MTFiskalnaOznaka, not the numeric MT key used for
            ' joining. OslobodjenjeT and OslobodjenjeO are the constant 0 in every row.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recreates pEvidentirajGresku, which adds one ErrorLog row per call.
    ''' </summary>
    Public Sub prc_THOR_evidentiraj_gresku()
        Dim s_SQL As String = "DROP PROCEDURE [dbo].[pEvidentirajGresku]"
        Try
            ExecuteSQLStmt(s_SQL)
        Catch ex As Exception

        End Try
        ' Vrijeme is stored as the caller passes it, not taken from the server clock.
        s_SQL = "CREATE PROCEDURE [dbo].[pEvidentirajGresku] " & vbLf & _
        "@Aplikacija nvarchar(50), " & vbLf & _
        "@Funkcija nvarchar(MAX), " & vbLf & _
        "@Poruka nvarchar(MAX), " & vbLf & _
        "@Vrijeme datetime " & vbLf & _
        "AS " & vbLf & _
        "BEGIN " & vbLf & _
        "INSERT " & vbLf & _
        "INTO ErrorLog(Aplikacija, Funkcija, Poruka, Vrijeme) " & vbLf & _
        "VALUES (@Aplikacija, @Funkcija, @Poruka, @Vrijeme) " & vbLf & _
        "END "
        ' Without SET NOCOUNT, the INSERT reports its one-row count to the caller. @Aplikacija is
        ' nvarchar(50), so a longer application name is cut to 50 characters when passed, while
        ' Funkcija and Poruka accept nvarchar(MAX).
        Try
            ExecuteSQLStmt(s_SQL)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub prc_DajKPU()
        Dim sSQL As String

        sSQL = "DROP PROCEDURE [dbo].[DajKPU]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' iznos applies the line discount and then the bill discount, both in percent. For
        ' example, 2 × 50 = 100, 10 % off gives 90, and 5 % off the bill gives 85.50. Payments are
        ' split by Vrsta 0 to 3 into gotovina, kartice, repka and virman. Tax is split by Stopa 5,
        ' 13 and 25 for VrstaPoreza 0, and ppt is VrstaPoreza 1.
        sSQL = "CREATE PROCEDURE [dbo].[DajKPU] " & vbLf & _
    "-- Add the parameters for the stored procedure here " & vbLf & _
    "@MT BIGINT , " & vbLf & _
    "@period_od DATETIME , " & vbLf & _
    "@period_do DATETIME " & vbLf & _
    "AS " & vbLf & _
    "BEGIN " & vbLf & _
    "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
    "-- interfering with SELECT statements. " & vbLf & _
    "SET NOCOUNT ON; " & vbLf & _
    "-- Insert statements for procedure here " & vbLf & _
    "SELECT cast(floor(cast(MAX(rg.Datum)  as float)) as datetime) datum,LTRIM(CAST(MIN(rg.BrRacuna) AS VARCHAR(10)))+'-'+LTRIM(CAST(MAX(rg.BrRacuna) AS VARCHAR(10))) opis, " & vbLf & _
    "SUM(CAST(rp_got.gotovina AS DECIMAL(18,2))) gotovina,SUM(CAST(ISNULL(rp_kart.kartice,0) AS DECIMAL(18,2))) kartice,SUM(CAST(ISNULL(rp_repka.repka,0) AS DECIMAL(18,2))) repka,SUM(CAST(ISNULL(rp_vir.virman,0) AS DECIMAL(18,2))) virman, " & vbLf & _
    "CAST(SUM(ISNULL(pdv5.osn5,0)) AS DECIMAL(18,2)) osn_pdv5,CAST(SUM(ISNULL(pdv5.pdv5,0)) AS DECIMAL(18,2)) pdv5, " & vbLf & _
    "CAST(SUM(ISNULL(pdv13.osn13,0)) AS DECIMAL(18,2)) osn_pdv13,CAST(SUM(ISNULL(pdv13.pdv13,0)) AS DECIMAL(18,2)) pdv13, " & vbLf & _
    "CAST(SUM(ISNULL(pdv25.osn25,0)) AS DECIMAL(18,2)) osn_pdv25,CAST(SUM(ISNULL(pdv25.pdv25,0)) AS DECIMAL(18,2)) pdv25, " & vbLf & _
    "CAST(SUM(ISNULL(ppt.ppt,0)) AS DECIMAL(18,2)) ppt, " & vbLf & _
    "CAST(SUM(rs.iznos) AS DECIMAL(18,2)) iznos " & vbLf & _
    "FROM dbo.MPRGlava rg " & vbLf & _
    "LEFT JOIN (SELECT rs.id,SUM(((kolicina*mpc)*(1-(rs.Popust/100)))*(1-(rg.Popust/100))) iznos " & vbLf & _
    "FROM dbo.MPRStavke rs " & vbLf & _
    "LEFT JOIN dbo.MPRGlava rg ON rs.id=rg.id " & vbLf & _
    "GROUP BY rs.id) rs ON rg.id=rs.id " & vbLf & _
    "LEFT JOIN (SELECT rp.id,SUM(Iznos) gotovina " & vbLf & _
    "FROM dbo.MPRPlacanja rp " & vbLf & _
    "LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID " & vbLf & _
    "WHERE vp.Vrsta=0 " & vbLf & _
    "GROUP BY rp.id) rp_got ON rg.ID=rp_got.id " & vbLf & _
    "LEFT JOIN (SELECT rp.id,SUM(Iznos) kartice " & vbLf & _
    "FROM dbo.MPRPlacanja rp " & vbLf & _
    "LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID " & vbLf & _
    "WHERE vp.Vrsta=1 " & vbLf & _
    "GROUP BY rp.id) rp_kart ON rg.ID=rp_kart.id " & vbLf & _
    "LEFT JOIN (SELECT rp.id,SUM(Iznos) repka " & vbLf & _
    "FROM dbo.MPRPlacanja rp " & vbLf & _
    "LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID " & vbLf & _
    "WHERE vp.Vrsta=2 " & vbLf & _
    "GROUP BY rp.id) rp_repka ON rg.ID=rp_repka.id " & vbLf & _
    "LEFT JOIN (SELECT rp.id,SUM(Iznos) virman " & vbLf & _
    "FROM dbo.MPRPlacanja rp " & vbLf & _
    "LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID " & vbLf & _
    "WHERE vp.Vrsta=3 " & vbLf & _
    "GROUP BY rp.id) rp_vir ON rg.ID=rp_vir.id " & vbLf & _
    "LEFT JOIN (SELECT ID,SUM(IznosPoreza) pdv5,SUM(Osnovica) osn5 " & vbLf & _
    "FROM dbo.MPRPorezi rpo " & vbLf & _
    "WHERE VrstaPoreza=0 AND stopa=5 " & vbLf & _
    "GROUP BY id) pdv5 ON rg.id=pdv5.id " & vbLf & _
    "LEFT JOIN (SELECT ID,SUM(IznosPoreza) pdv13,SUM(Osnovica) osn13 " & vbLf & _
    "FROM dbo.MPRPorezi rpo " & vbLf & _
    "WHERE VrstaPoreza=0 AND stopa=13 " & vbLf & _
    "GROUP BY id) pdv13 ON rg.id=pdv13.id " & vbLf & _
    "LEFT JOIN (SELECT ID,SUM(IznosPoreza) pdv25,SUM(Osnovica) osn25 " & vbLf & _
    "FROM dbo.MPRPorezi rpo " & vbLf & _
    "WHERE VrstaPoreza=0 AND stopa=25 " & vbLf & _
    "GROUP BY id) pdv25 ON rg.id=pdv25.id " & vbLf & _
    "LEFT JOIN (SELECT ID,SUM(IznosPoreza) ppt " & vbLf & _
    "FROM dbo.MPRPorezi rpo " & vbLf & _
    "WHERE VrstaPoreza=1 " & vbLf & _
    "GROUP BY id) ppt ON rg.id=ppt.id " & vbLf & _
    "WHERE rg.mt=@mt AND cast(floor(cast(rg.Datum  as float)) as datetime) BETWEEN cast(floor(cast(@period_od  as float)) as datetime) AND cast(floor(cast(@period_do  as float)) as datetime) " & vbLf & _
    "GROUP BY rg.mt,cast(floor(cast(rg.Datum  as float)) as datetime) " & vbLf & _
    "ORDER BY cast(floor(cast(rg.Datum  as float)) as datetime) " & vbLf & _
    "END "
        ' Each joined subquery is grouped by bill id, so a bill contributes one row and its
        ' amounts are not repeated before the daily SUM. gotovina is summed without ISNULL, so a
        ' day whose bills have no Vrsta 0 payments reports NULL there, while kartice, repka and
        ' virman report 0. Payments whose type has a Vrsta outside 0 to 3, or no VrstePlacanja
        ' row, appear in no payment column.
        Try
            ' opis is the day's lowest and highest bill number joined by a hyphen, each cast to
            ' VARCHAR(10), so bills 101 through 158 give '101-158'. The iznos subquery joins
            ' MPRGlava again so every item line can read its header Popust. A bill without
            ' MPRStavke rows has a NULL iznos, which the daily SUM ignores.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recreates the THOR_v_msi view over MedjusklG documents and their summed MedjusklS rows.
    ''' </summary>
    Public Sub v_THOR_msi()
        Dim sSQL As String
        sSQL = "IF OBJECT_ID('THOR_v_msi', 'V') IS NOT NULL DROP VIEW THOR_v_msi"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' Only rows with Ulaz = 0 and Zakljuceno = 1 are listed. MT is the Otpremno location and
        ' U_MT the Dopremno one. Margin, calculated tax and retail value are filled only for
        ' VrstaSkladista 'T' and are 0 otherwise. fakVR and nbvVR are rounded to two places, while
        ' bttoVR is the same value unrounded. A document without MedjusklS rows stays in the view
        ' with 0 values.
        sSQL = "CREATE VIEW [dbo].[THOR_v_msi] " & vbLf & _
    "AS " & vbLf & _
    "SELECT        mtOtp.MTFiskalnaOznaka AS MT, dg.Godina, dg.VrstaSkladista, dg.DatumZaklj AS DatumUnosa, dg.Datum AS DatumDokumenta, dg.RbMedjuskl AS BrDokumenta, ROUND(ISNULL(ds.fakVR, 0), 2) AS fakVR, " & vbLf & _
    "ROUND(ISNULL(ds.nbvVR, 0), 2) AS nbvVR, ISNULL(ds.nbvVR, 0) AS bttoVR, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.Marza, 0) ELSE 0 END AS UkalkMarza, " & vbLf & _
    "CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.UkalkPDV, 0) ELSE 0 END AS UkalkPDV, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.mpcVR, 0) ELSE 0 END AS mpcVR , " & vbLf & _
    "mtDop.MTFiskalnaOznaka AS U_MT " & vbLf & _
    "FROM            dbo.MedjusklG AS dg LEFT OUTER JOIN " & vbLf & _
    "(SELECT        IDGlave, SUM(Kolicina * FakturnaCijena) AS fakVR, SUM(Kolicina * NC) AS nbvVR, SUM(MarzaIznos) AS Marza, SUM(PDVIznos) AS UkalkPDV, SUM(Kolicina * MPC) AS mpcVR " & vbLf & _
    "FROM            dbo.MedjusklS " & vbLf & _
    "GROUP BY IDGlave) AS ds ON dg.ID = ds.IDGlave LEFT OUTER JOIN " & vbLf & _
    "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
    "FROM            dbo.Lock " & vbLf & _
    "GROUP BY MT) AS l ON dg.Otpremno = l.MT " & vbLf & _
    "LEFT JOIN dbo.MT mtOtp ON dg.Otpremno = mtOtp.MT " & vbLf & _
    "LEFT JOIN dbo.MT mtDop ON dg.Dopremno = mtDop.MT " & vbLf & _
    "WHERE        (dg.Ulaz = 0) AND (dg.Zakljuceno = 1) "
        ' ds is grouped by IDGlave, so each MedjusklG row joins at most one ds row and document
        ' totals are not duplicated. Both location lookups are LEFT JOINs. A document whose
        ' Otpremno or Dopremno is absent from dbo.MT therefore stays in the view with a NULL MT or
        ' U_MT. THOR_v_promet_hotel uses an INNER JOIN instead and drops such rows. DatumUnosa
        ' comes from DatumZaklj and DatumDokumenta from Datum. The view has no ORDER BY, so
        ' readers get rows in no set order.
        Try
            ' The rounding affects only fakVR and nbvVR. Three lines of 0.333 sum to 0.999, which
            ' gives nbvVR 1.00 while bttoVR keeps 0.999.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
End Module
