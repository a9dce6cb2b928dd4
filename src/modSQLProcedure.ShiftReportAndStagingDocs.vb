' Installs four database objects on the connected SQL Server: a week-of-year scalar function, a
' per-day sales summary procedure split into three time windows, and two procedures that read
' document headers and lines from a second database whose name is given at call time. Each Sub
' drops its object and then creates it from a single string, sending both statements through
' ExecuteSQLStmt and discarding any exception. Because failures are silent, a failed CREATE after
' a successful DROP leaves the object missing. The summary procedure calls dbo.fn_tjedanUgodini,
' so that function has to exist before the procedure is executed.
Imports System.Data.Sql
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports System.Reflection
Partial Module modSQLProcedure
    ''' <summary>
    ''' Creates dbo.fn_tjedanUgodini, which takes a datetime and returns an int week number
    ''' following the ISO 8601 week rules named in its own SQL comment.
    ''' </summary>
    Private Sub fnTjedanUGodinu()
        ' The DROP fails when the function does not exist yet, as on a first install. The empty
        ' Catch lets the CREATE below still run.
        Dim strSQL As String = "DROP FUNCTION [dbo].[fn_tjedanUgodini]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try
        ' The SQL takes January 4 of the input's year and derives the first day of week one for
        ' the prior, current and next year. It picks the latest of those starts that falls on or
        ' before @date, then returns the whole days since that start divided by 7, plus 1.
        ' Example: if @date is 2 days before the current year's start and the prior year's start
        ' is 364 days before that, the prior start is chosen, 362/7 = 51, and the result is 52. A
        ' date on or after next year's start gets week 1.
        strSQL = "CREATE function [dbo].[fn_tjedanUgodini] " & vbLf _
        & "( " & vbLf _
        & "@Date" & vbTab & "datetime " & vbLf _
        & ") " & vbLf _
        & "returns" & vbTab & vbTab & "int " & vbLf _
        & "as " & vbLf _
        & "/* " & vbLf _
        & "Function F_ISO_WEEK_OF_YEAR returns the " & vbLf _
        & "ISO 8601 week of the year for the date passed. " & vbLf _
        & "*/ " & vbLf _
        & "begin " & vbLf _
        & "declare @WeekOfYear" & vbTab & vbTab & "int " & vbLf _
        & "select " & vbLf _
        & "-- Compute week of year as (days since start of year/7)+1 " & vbLf _
        & "-- Division by 7 gives whole weeks since start of year. " & vbLf _
        & "-- Adding 1 starts week number at 1, instead of zero. " & vbLf _
        & "@WeekOfYear = " & vbLf _
        & "(datediff(dd, " & vbLf _
        & "-- Case finds start of year " & vbLf _
        & "case " & vbLf _
        & "when" & vbTab & "NextYrStart <= @date " & vbLf _
        & "then" & vbTab & "NextYrStart " & vbLf _
        & "when" & vbTab & "CurrYrStart <= @date " & vbLf _
        & "then" & vbTab & "CurrYrStart " & vbLf _
        & "else" & vbTab & "PriorYrStart " & vbLf _
        & "end,@date)/7)+1 " & vbLf _
        & "from " & vbLf _
        & "( " & vbLf _
        & "select " & vbLf _
        & "-- First day of first week of prior year " & vbLf _
        & "PriorYrStart = " & vbLf _
        & "dateadd(dd,(datediff(dd,-53690,dateadd(yy,-1,aa.Jan4))/7)*7,-53690), " & vbLf _
        & "-- First day of first week of current year " & vbLf _
        & "CurrYrStart = " & vbLf _
        & "dateadd(dd,(datediff(dd,-53690,aa.Jan4)/7)*7,-53690), " & vbLf _
        & "-- First day of first week of next year " & vbLf _
        & "NextYrStart = " & vbLf _
        & "dateadd(dd,(datediff(dd,-53690,dateadd(yy,1,aa.Jan4))/7)*7,-53690) " & vbLf _
        & "from " & vbLf _
        & "( " & vbLf _
        & "select " & vbLf _
        & "--Find Jan 4 for the year of the input date " & vbLf _
        & "Jan4" & vbTab & "= " & vbLf _
        & "dateadd(dd,3,dateadd(yy,datediff(yy,0,@date),0)) " & vbLf _
        & ") aa " & vbLf _
        & ") a " & vbLf _
        & "return @WeekOfYear end"
        ' A failed CREATE is swallowed as well, so the caller gets no sign that the function is
        ' missing.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DajPregled_JutroDanNoc()
        ' Same drop-and-ignore step as for the function, so the CREATE below always runs.
        Dim strSQL As String = "DROP PROCEDURE [dbo].[DajPregled_JutroDanNoc]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try
        ' The six NVARCHAR(8) times and rg.sat are compared after CONVERT style 114. The first two
        ' windows use BETWEEN, so both ends are inclusive. The last window uses OR, so it can wrap
        ' past midnight: with 22:00:00 and 06:00:00, sales at 23:30 and at 02:15 both count. Each
        ' line's amount is kolicina*mpc less the line popust percent, divided by (1 - header
        ' Popust/100). For example, kolicina 2, mpc 10, line popust 10 and header Popust 20 give
        ' 18/0.8 = 22.5. Percentages are ROUND(window/total,4)*100, so 30 out of 90 gives 0.3333,
        ' shown as 33.33.
        strSQL = "CREATE PROCEDURE [dbo].[DajPregled_JutroDanNoc] " & vbLf _
        & "-- Add the parameters for the stored procedure here " & vbLf _
        & "@MT BIGINT, " & vbLf _
        & "@datum_od DATETIME , " & vbLf _
        & "@datum_do DATETIME, " & vbLf _
        & "@jutro_od AS NVARCHAR(8), " & vbLf _
        & "@jutro_do AS NVARCHAR(8), " & vbLf _
        & "@dan_od AS NVARCHAR(8), " & vbLf _
        & "@dan_do AS NVARCHAR(8), " & vbLf _
        & "@noc_od AS NVARCHAR(8), " & vbLf _
        & "@noc_do AS NVARCHAR(8), " & vbLf _
        & "@skupno BIT , -- ako je 1 vraĂ„â€ˇa promet po svim MT  po danima , ako je 0 i MT<>0 vraĂ„â€ˇa samo to MT a ako je = i MT=0 vraca za svako MT po danima " & vbLf _
        & "@repka BIT " & vbLf _
        & "AS " & vbLf _
        & "BEGIN " & vbLf _
        & "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf _
        & "-- interfering with SELECT statements. " & vbLf _
        & "SET NOCOUNT ON; " & vbLf _
        & "-- Insert statements for procedure here " & vbLf _
        & "SET LANGUAGE Croatian " & vbLf _
        & "SET DATEFIRST 1 " & vbLf _
        & "IF @repka=0 " & vbLf _
        & "BEGIN " & vbLf _
        & "IF @skupno=0 " & vbLf _
        & "BEGIN " & vbLf _
        & "SELECT x.MT,mt.NazivMT,dbo.fn_tjedanUgodini(x.datum) tjedan,DATENAME(dw,x.datum) danIme ,convert(VARCHAR(10),x.datum ,104) AS datum,X.jutro,x.jutro_p,x.dan,x.dan_p,x.noc,x.noc_p,x.ukupno " & vbLf _
        & "FROM ( " & vbLf _
        & "SELECT rg.MT,rg.Datum,rs.iznos ukupno ,rsjutro.iznos jutro,ROUND(rsjutro.iznos/rs.iznos,4)*100 jutro_p,rsdan.iznos dan,ROUND(rsdan.iznos/rs.iznos,4)*100 dan_p,rsnoc.iznos noc,ROUND(rsnoc.iznos/rs.iznos,4)*100 noc_p " & vbLf _
        & "FROM (SELECT mt,cast(floor(cast(datum as float)) as datetime) datum FROM mprglava WHERE (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do GROUP BY mt,cast(floor(cast(datum as float)) as datetime)) rg " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rs ON rg.datum=rs.datum AND rg.mt=rs.mt " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114)  BETWEEN CONVERT(DateTime, @jutro_od, 114) AND CONVERT(DateTime, @jutro_do, 114) GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rsJutro ON rg.datum=rsjutro.datum AND rg.mt=rsjutro.mt " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114) BETWEEN CONVERT(DateTime, @dan_od, 114) AND CONVERT(DateTime, @dan_do, 114) GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rsDan ON rg.datum=rsdan.datum AND rg.mt=rsdan.mt " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do AND (CONVERT(DateTime, rg.sat, 114) >=CONVERT(DateTime, @noc_od, 114) OR CONVERT(DateTime, rg.sat, 114)<=CONVERT(DateTime, @noc_do, 114)) GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rsNoc ON rg.datum=rsNoc.datum AND rg.mt=rsnoc.mt)X " & vbLf _
        & "LEFT JOIN mt mt ON x.mt=mt.mt " & vbLf _
        & "ORDER BY X.datum " & vbLf _
        & "END " & vbLf _
        & "ELSE " & vbLf _
        & "BEGIN " & vbLf _
        & "SELECT 0 MT,'' NazivMT,dbo.fn_tjedanUgodini(x.datum) tjedan,DATENAME(dw,x.datum) danIme ,convert(VARCHAR(10),x.datum ,104) AS datum,X.jutro,x.jutro_p,x.dan,x.dan_p,x.noc,x.noc_p,x.ukupno " & vbLf _
        & "FROM ( " & vbLf _
        & "SELECT 0 MT,rg.Datum,rs.iznos ukupno ,rsjutro.iznos jutro,ROUND(rsjutro.iznos/rs.iznos,4)*100 jutro_p,rsdan.iznos dan,ROUND(rsdan.iznos/rs.iznos,4)*100 dan_p,rsnoc.iznos noc,ROUND(rsnoc.iznos/rs.iznos,4)*100 noc_p " & vbLf _
        & "FROM (SELECT cast(floor(cast(datum as float)) as datetime) datum FROM mprglava WHERE Datum BETWEEN @datum_od AND @datum_do GROUP BY cast(floor(cast(datum as float)) as datetime)) rg " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE Datum BETWEEN @datum_od AND @datum_do GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rs ON rg.datum=rs.datum " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114) BETWEEN CONVERT(DateTime, @jutro_od, 114) AND CONVERT(DateTime, @jutro_do, 114) GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rsJutro ON rg.datum=rsjutro.datum " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114) BETWEEN CONVERT(DateTime, @dan_od, 114) AND CONVERT(DateTime, @dan_do, 114) GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rsDan ON rg.datum=rsdan.datum " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs LEFT JOIN mprglava rg  ON rs.id=rg.id  WHERE Datum BETWEEN @datum_od AND @datum_do AND (CONVERT(DateTime, rg.sat, 114) >=CONVERT(DateTime, @noc_od, 114) OR CONVERT(DateTime, rg.sat, 114)<=CONVERT(DateTime, @noc_do, 114)) GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rsNoc ON rg.datum=rsNoc.datum)X " & vbLf _
        & "ORDER BY X.datum " & vbLf _
        & "END " & vbLf _
        & "END " & vbLf _
        & "ELSE " & vbLf _
        & "BEGIN " & vbLf _
        & "IF @skupno=0 " & vbLf _
        & "BEGIN " & vbLf _
        & "SELECT x.MT,mt.NazivMT,dbo.fn_tjedanUgodini(x.datum) tjedan,DATENAME(dw,x.datum) danIme ,convert(VARCHAR(10),x.datum ,104) AS datum,X.jutro,x.jutro_p,x.dan,x.dan_p,x.noc,x.noc_p,x.ukupno " & vbLf _
        & "FROM ( " & vbLf _
        & "SELECT rg.MT,rg.Datum,rs.iznos ukupno ,rsjutro.iznos jutro,ROUND(rsjutro.iznos/rs.iznos,4)*100 jutro_p,rsdan.iznos dan,ROUND(rsdan.iznos/rs.iznos,4)*100 dan_p,rsnoc.iznos noc,ROUND(rsnoc.iznos/rs.iznos,4)*100 noc_p " & vbLf _
        & "FROM (SELECT mt,cast(floor(cast(datum as float)) as datetime) datum FROM mprglava WHERE id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp INNER  JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do GROUP BY mt,cast(floor(cast(datum as float)) as datetime)) rg " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rs.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp INNER JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rs ON rg.datum=rs.datum AND rg.mt=rs.mt " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rs.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp INNER JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114)  BETWEEN CONVERT(DateTime, @jutro_od, 114) AND CONVERT(DateTime, @jutro_do, 114) GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rsJutro ON rg.datum=rsjutro.datum AND rg.mt=rsjutro.mt " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rs.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp INNER JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114) BETWEEN CONVERT(DateTime, @dan_od, 114) AND CONVERT(DateTime, @dan_do, 114) GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rsDan ON rg.datum=rsdan.datum AND rg.mt=rsdan.mt " & vbLf _
        & "LEFT JOIN (SELECT mt,cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rs.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp INNER JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND (mt=@mt or @mt=0) and Datum BETWEEN @datum_od AND @datum_do AND (CONVERT(DateTime, rg.sat, 114) >=CONVERT(DateTime, @noc_od, 114) OR CONVERT(DateTime, rg.sat, 114)<=CONVERT(DateTime, @noc_do, 114)) GROUP BY mt,cast(floor(cast(rg.datum as float)) as datetime)) rsNoc ON rg.datum=rsNoc.datum AND rg.mt=rsnoc.mt)X " & vbLf _
        & "LEFT JOIN mt mt ON x.mt=mt.mt " & vbLf _
        & "ORDER BY X.datum " & vbLf _
        & "END " & vbLf _
        & "ELSE " & vbLf _
        & "BEGIN " & vbLf _
        & "SELECT 0 MT,'' NazivMT,dbo.fn_tjedanUgodini(x.datum) tjedan,DATENAME(dw,x.datum) danIme ,convert(VARCHAR(10),x.datum ,104) AS datum,X.jutro,x.jutro_p,x.dan,x.dan_p,x.noc,x.noc_p,x.ukupno " & vbLf _
        & "FROM ( " & vbLf _
        & "SELECT 0 MT,rg.Datum,rs.iznos ukupno ,rsjutro.iznos jutro,ROUND(rsjutro.iznos/rs.iznos,4)*100 jutro_p,rsdan.iznos dan,ROUND(rsdan.iznos/rs.iznos,4)*100 dan_p,rsnoc.iznos noc,ROUND(rsnoc.iznos/rs.iznos,4)*100 noc_p " & vbLf _
        & "FROM (SELECT cast(floor(cast(datum as float)) as datetime) datum FROM mprglava WHERE id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp INNER JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND Datum BETWEEN @datum_od AND @datum_do GROUP BY cast(floor(cast(datum as float)) as datetime)) rg " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rg.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND Datum BETWEEN @datum_od AND @datum_do GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rs ON rg.datum=rs.datum " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rg.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114) BETWEEN CONVERT(DateTime, @jutro_od, 114) AND CONVERT(DateTime, @jutro_do, 114) GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rsJutro ON rg.datum=rsjutro.datum " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rg.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND Datum BETWEEN @datum_od AND @datum_do AND CONVERT(DateTime, rg.sat, 114) BETWEEN CONVERT(DateTime, @dan_od, 114) AND CONVERT(DateTime, @dan_do, 114) GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rsDan ON rg.datum=rsdan.datum " & vbLf _
        & "LEFT JOIN (SELECT cast(floor(cast(rg.datum as float)) as datetime) datum,SUM((kolicina*mpc*(1-(rs.popust/100)))/(1-(rg.Popust/100))) iznos FROM dbo.MPRStavke rs INNER JOIN mprglava rg  ON rs.id=rg.id  WHERE rg.id NOT IN (SELECT rp.id FROM dbo.MPRPlacanja rp LEFT JOIN dbo.VrstePlacanja vp ON rp.IDPlacanja=vp.ID WHERE vp.Vrsta=2) AND Datum BETWEEN @datum_od AND @datum_do AND (CONVERT(DateTime, rg.sat, 114) >=CONVERT(DateTime, @noc_od, 114) OR CONVERT(DateTime, rg.sat, 114)<=CONVERT(DateTime, @noc_do, 114)) GROUP BY cast(floor(cast(rg.datum as float)) as datetime)) rsNoc ON rg.datum=rsNoc.datum)X " & vbLf _
        & "ORDER BY X.datum " & vbLf _
        & "END " & vbLf _
        & "END " & vbLf _
        & "END "
        ' In the procedure text, casting datum to float, flooring it and casting back to datetime
        ' cuts off the time. That way all of one day's headers group and join on the same midnight
        ' value. A day appears only when at least one header exists for it, and a window with no
        ' sales that day comes back NULL from its LEFT JOIN. SET LANGUAGE Croatian sets the
        ' language of the DATENAME weekday names, SET DATEFIRST 1 makes Monday the first weekday,
        ' and style 104 formats the date as dd.mm.yyyy.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub prcgetVIGlave()
        ' The DROP may fail when the procedure does not exist, and that error is ignored.
        Dim strSQL As String = "DROP PROCEDURE [dbo].[get_VI_glave]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try
        ' The procedure builds its query as text in @upit and runs it with sp_executesql, because
        ' the proxy database name in @proxy_baza has to be spliced in as a prefix before .dbo.
        ' @DefMT and @stat are first cast to nvarchar so they can be concatenated. Inside the
        ' T-SQL literal, doubled quotes become single ones, so ''02'' reaches the executed query
        ' as '02'. The assembled text has to fit in NVARCHAR(4000). A header with targetMT 0 joins
        ' to the mt row for @DefMT.
        strSQL = "CREATE PROCEDURE [dbo].[get_VI_glave] " & vbLf _
                & "@proxy_baza AS NVARCHAR(50), " & vbLf _
                & "@DefMT as bigint, " & vbLf _
                & "@stat as int " & vbLf _
                & "AS " & vbLf _
                & "BEGIN " & vbLf _
                & "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf _
                & "-- interfering with SELECT statements. " & vbLf _
                & "SET NOCOUNT ON; " & vbLf _
                & "-- Insert statements for procedure here " & vbLf _
                & "declare @def_mt as nvarchar(10) " & vbLf _
                & "declare @stat_dok as nvarchar(10) " & vbLf _
                & "set @def_mt=cast(@DefMT as nvarchar) " & vbLf _
                & "set @stat_dok=cast(@stat as nvarchar) " & vbLf _
                & "DECLARE @upit AS NVARCHAR(4000) " & vbLf _
                & "SET @upit='SELECT isnull(mapirano.mapirano,1) potpun_dok,vig.*,case when vig.Vrstadok<>''02'' THEN c.NazivKorisnika else isnull(a.NazivTvrtke,'''') end partner, " & vbLf _
                & "mt.mt,mt.NazivMT, " & vbLf _
                & "case when vig.Vrstadok<>''02'' THEN 0 else a.id end  idpartner,CASE WHEN vig.Vrstadok=''00'' THEN ''POC'' ELSE CASE WHEN vig.Vrstadok=''02'' THEN ''PRM'' ELSE ''MSU'' END END vrsta_dok,isnull(dok_izn.Iznos_dok,0) NBV_dok,isnull(tip.vrsta_robe,'''') vrsta_robe " & vbLf _
                & "FROM '+@proxy_baza+'.dbo.DokumentiGla vig " & vbLf _
                & "LEFT JOIN dbo.Adresar a ON vig.OIB=a.PB and a.aktivan=1 " & vbLf _
                & "left join config c on 1=1 " & vbLf _
                & "left join mt mt on case when vig.targetMT=0 then cast('+@def_mt+' as bigint)  else vig.targetMT end =mt.mt " & vbLf _
                & "left join (select 0 as mapirano,x.DokumentiGlaId from (SELECT vig.DokumentiGlaId,isnull(a.id,isnull(amoji.id,0)) id_artikla " & vbLf _
                & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
                & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
                & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
                & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and ((am.iddobavljac=adr.id and vig.oib is not null) or (am.iddobavljac=0 and vig.oib is null)) " & vbLf _
                & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
                & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
                & "WHERE isnull(a.id,isnull(amoji.id,0))=0 or vid.kolicina=0)x  group by x.DokumentiGlaId having count(*)>0) mapirano on vig.DokumentiGlaId=mapirano.DokumentiGlaId " & vbLf _
                & "LEFT JOIN (select DokumentiGlaId,sum(kolicina*NabCijena) Iznos_dok from '+@proxy_baza+'.dbo.DokumentiDet group by DokumentiGlaId) dok_izn on vig.DokumentiGlaId=dok_izn.DokumentiGlaId " & vbLf _
                & "left join (select DokumentiGlaId,max(x_tip.ugo_tip)+max(x_tip.trg_tip) vrsta_robe from " & vbLf _
                & "(select vid.DokumentiGlaId,''U'' ugo_tip,'''' trg_tip " & vbLf _
                & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
                & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
                & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
                & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id " & vbLf _
                & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
                & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
                & "WHERE ISNULL(a.vrsta,amoji.Vrsta)=2 " & vbLf _
                & "group by vid.DokumentiGlaId " & vbLf _
                & "union all " & vbLf _
                & "select vid.DokumentiGlaId,'''' ugo_tip,''T'' trg_tip " & vbLf _
                & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
                & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
                & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
                & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and am.iddobavljac=adr.id " & vbLf _
                & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
                & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
                & "WHERE ISNULL(a.vrsta,amoji.Vrsta)=9 " & vbLf _
                & "group by vid.DokumentiGlaId)x_tip group by DokumentiGlaId) tip on vig.DokumentiGlaId=tip.Dokumentiglaid " & vbLf _
                & "WHERE vig.Preuzeto='+@stat_dok +' order by vig.VrstaDok,vig.DatumDok' " & vbLf _
                & "EXECute sp_executesql  @upit " & vbLf _
                & "END "
        ' In the query being installed, potpun_dok is 0 when at least one line of the document has
        ' no article match or has kolicina 0. Otherwise the mapirano join finds nothing and isnull
        ' gives 1. A line matches either through Artikli_DobavljaciMAP for the supplier, where a
        ' header without OIB uses the mapping with iddobavljac 0, or through
        ' Artikli.IDArtiklaVanjski. vrsta_robe joins MAX of 'U' and MAX of 'T': 'U' is set when
        ' some line maps to an article of vrsta 2, and 'T' when some line maps to vrsta 9. A
        ' document with both kinds gives 'UT', and one with neither gives an empty string.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates dbo.get_VI_stavke, which returns every line of one proxy-database document together
    ''' with the matched local article. The article id, naziv and sifra come first from the supplier
    ''' mapping in Artikli_DobavljaciMAP, then from Artikli matched on IDArtiklaVanjski, and
    ''' otherwise fall back to 0 or an empty string. NazivArtikla, JMJ and faktor take the line's
    ''' own values when they are not null, and otherwise use the proxy database's Artikli row for
    ''' the same RobaID.
    ''' </summary>
    Public Sub prcgetVIStavke()
        ' Same drop-and-ignore step, so recreating works whether or not the procedure already
        ' exists.
        Dim strSQL As String = "DROP PROCEDURE [dbo].[get_VI_stavke]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try
        ' As in get_VI_glave, the query is dynamic so that @proxy_baza can prefix the proxy
        ' tables. @IdDokGL is put into the NVARCHAR(50) variable @IDDok so it can be appended to
        ' the WHERE clause as text. Supplier mapping uses the same rule as the potpun_dok check: a
        ' header with an OIB uses its active Adresar supplier, and a header without one uses
        ' mappings with iddobavljac 0.
        strSQL = "CREATE PROCEDURE [dbo].[get_VI_stavke] " & vbLf _
                & "@proxy_baza AS NVARCHAR(50), " & vbLf _
                & "@IdDokGL as int " & vbLf _
                & "AS " & vbLf _
                & "BEGIN " & vbLf _
                & "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf _
                & "-- interfering with SELECT statements. " & vbLf _
                & "SET NOCOUNT ON; " & vbLf _
                & "-- Insert statements for procedure here " & vbLf _
                & "DECLARE @IDDok as nvarchar(50) " & vbLf _
                & "set @IDDok=cast(@IdDokGL as int) " & vbLf _
                & "DECLARE @upit AS NVARCHAR(4000) " & vbLf _
                & "SET @upit='SELECT vid.*,isnull(a.id,isnull(amoji.id,0)) id_artikla,isnull(a.Naziv,isnull(amoji.naziv,'''')) naziv_artikla,isnull(a.sifra,isnull(amoji.sifra,'''')) sifra_artikla,isnull(vid.NazArtikla,ap.NazivRobe) NazivArtikla,isnull(vid.JMJArtikla,ap.JM) JMJ,isnull(vid.faktorArtikla,ap.faktor) faktor " & vbLf _
                & "FROM '+@proxy_baza+'.dbo.DokumentiDet vid " & vbLf _
                & "left join '+@proxy_baza+'.dbo.DokumentiGla vig on vid.Dokumentiglaid=vig.DokumentiGlaId " & vbLf _
                & "left join '+@proxy_baza+'.dbo.Artikli ap on vid.RobaID=ap.robaid " & vbLf _
                & "LEFT JOIN dbo.Adresar adr ON vig.OIB=adr.PB and adr.aktivan=1 " & vbLf _
                & "LEFT JOIN dbo.Artikli_DobavljaciMAP am ON vid.RobaID=am.id_artikladob and ((am.iddobavljac=adr.id and vig.oib is not null) or (am.iddobavljac=0 and vig.oib is null)) " & vbLf _
                & "LEFT JOIN dbo.Artikli a ON am.idartikla=a.ID " & vbLf _
                & "LEFT JOIN dbo.Artikli amoji ON vid.robaid=amoji.IDArtiklaVanjski " & vbLf _
                & "WHERE vig.DokumentiGlaId='+@IDDok " & vbLf _
                & "EXECute sp_executesql  @upit " & vbLf _
                & "END "
        ' Errors from the CREATE are discarded, so the caller cannot tell whether the procedure
        ' was installed.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
    End Sub
End Module
