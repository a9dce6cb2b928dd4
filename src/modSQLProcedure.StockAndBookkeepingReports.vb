' Installs three stored procedures and two views in the connected SQL Server database by passing
' DDL text to ExecuteSQLStmt, which is the only call these subs make. Each Sub stands alone and
' follows the same two steps: drop the object, then create it, each step in its own Try with an
' empty Catch. As a result the create runs even when the drop fails, and no Sub reports success or
' failure. The subs share no state beyond the strSQL local that each declares, so they can run in
' any order, and running one again replaces its object with the same definition.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports RestSharp
Partial Module modSQLProcedure
    ''' <summary>
    ''' Reinstalls the goods-receipt review procedure. It drops the old procedure first because
    ''' CREATE PROCEDURE fails when one of that name already exists.
    ''' </summary>
    Public Sub prc_pregled_ulaza()
        ' The installed procedure's first result set nets four movement streams per article, VAT
        ' rate and cost price. Closed receipts dated in range count positive, cancelled receipts
        ' whose DatumStorno is in range count negative, returns count negative, and cancelled
        ' returns count positive. A receipt of 10 units booked and cancelled inside the range
        ' therefore nets to 0. A zero @mt or @dobavljac disables that filter. The outer GROUP BY
        ' drops cost price, so rows that differed only by cost merge. Each article shows its
        ' highest EAN, or an empty string when it has none.
        Dim strSQL As String

        ' This DROP has no existence check, so it raises an error on a database that never had the
        ' procedure. The empty Catch absorbs that error, and the CREATE below still runs.
        strSQL = "DROP PROCEDURE [dbo].[pregled_ulaza]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' Every fragment ends in vbLf. The "-------" SQL comment runs to the end of its line, so
        ' without that break the IF that follows would be commented out.
        strSQL = "CREATE PROCEDURE [dbo].[pregled_ulaza] " & vbLf &
"@MT INT, " & vbLf &
"@datum_od datetime, " & vbLf &
"@datum_do datetime, " & vbLf &
"@vrsta_artikla nvarchar(1), " & vbLf &
"@dobavljac bigint, " & vbLf &
"@order nvarchar(10) " & vbLf &
"AS " & vbLf &
"BEGIN " & vbLf &
"SET NOCOUNT ON; " & vbLf &
"BEGIN " & vbLf &
"select idartikla, ean, naziv, sum(kolicina) kolicina, sum(nc) nc, sum(marza) marza, pdv_stopa, sum(ambalaza) ambalaza, sum(pdv_iznos) pdv_iznos, sum (mpv) mpv from " & vbLf &
"( " & vbLf &
"select prm.idartikla, art.ean, art.naziv, prm.kolicina, prm.nc, prm.mpv-prm.ambalaza-prm.pdv_iznos-prm.nc marza, prm.pdv_stopa, prm.ambalaza , prm.pdv_iznos, prm.mpv " & vbLf &
"from " & vbLf &
 "(select primkes.idartikla, sum(primkes.kolicina) kolicina, sum(primkes.kolicina*primkes.nc) nc, primkes.PDVStopa pdv_stopa, " & vbLf &
  "sum(primkes.kolicina*primkes.ambalaza) ambalaza, sum(((primkes.mpc-primkes.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, sum(kolicina*primkes.mpc) mpv " & vbLf &
  "from primkeg inner join primkes " & vbLf &
 "on primkeg.id=primkes.IDGlave " & vbLf &
 "where (primkeg.mt= @mt or @mt=0) and primkeg.datum between @datum_od and @datum_do " & vbLf &
 "and ((primkeg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
 "and PrimkeG.VrstaSkladista = @vrsta_artikla " & vbLf &
 "and primkeg.Zakljuceno = 1 " & vbLf &
 "group by primkes.idartikla, primkes.PDVStopa, primkes.nc " & vbLf &
 "union all " & vbLf &
 "select primkes.idartikla, -sum(primkes.kolicina) kolicina, -sum(primkes.kolicina*primkes.nc) nc, primkes.PDVStopa pdv_stopa, " & vbLf &
  "-sum(primkes.kolicina*primkes.ambalaza) ambalaza, -sum(((primkes.mpc-primkes.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, -sum(kolicina*primkes.mpc) mpv " & vbLf &
  "from primkeg inner join primkes " & vbLf &
 "on primkeg.id=primkes.IDGlave " & vbLf &
 "where (primkeg.mt= @mt or @mt=0) and primkeg.DatumStorno between @datum_od and @datum_do " & vbLf &
 "and ((primkeg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
 "and PrimkeG.VrstaSkladista = @vrsta_artikla " & vbLf &
 "and primkeg.Zakljuceno = 1 and PrimkeG.Storno =1 " & vbLf &
 "group by primkes.idartikla, primkes.PDVStopa, primkes.nc " & vbLf &
 "union all " & vbLf &
 "select povrats.idartikla, -sum(povrats.kolicina) kolicina, -sum(povrats.kolicina*povrats.nc) nc, povrats.PDVStopa pdv_stopa, " & vbLf &
  "-sum(povrats.kolicina*povrats.ambalaza) ambalaza, -sum(((povrats.mpc-povrats.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, -sum(kolicina*povrats.mpc) mpv " & vbLf &
  "from povratg inner join povrats " & vbLf &
 "on povratg.id=povrats.IDGlave " & vbLf &
 "where (povratg.mt= @mt or @mt=0) and povratg.datum between @datum_od and @datum_do " & vbLf &
 "and ((povratg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
 "and povratG.VrstaSkladista = @vrsta_artikla " & vbLf &
 "and povratg.Zakljuceno = 1 " & vbLf &
 "group by povrats.idartikla, povrats.PDVStopa, povrats.nc " & vbLf &
 "union all " & vbLf &
 "select povrats.idartikla, sum(povrats.kolicina) kolicina, sum(povrats.kolicina*povrats.nc) nc, povrats.PDVStopa pdv_stopa, " & vbLf &
 "sum(povrats.kolicina*povrats.ambalaza) ambalaza, sum(((povrats.mpc-povrats.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, sum(kolicina*povrats.mpc) mpv " & vbLf &
 "from povratg inner join povrats " & vbLf &
 "on povratg.id=povrats.IDGlave " & vbLf &
 "where (povratg.mt= @mt or @mt=0) and povratg.DatumStorno between @datum_od and @datum_do " & vbLf &
 "and ((povratg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
 "and povratG.VrstaSkladista = @vrsta_artikla " & vbLf &
 "and povratg.Zakljuceno = 1 and povratG.Storno =1 " & vbLf &
 "group by povrats.idartikla, povrats.PDVStopa, povrats.nc " & vbLf &
") prm " & vbLf &
"left join " & vbLf &
"(select artikli.id, artikli.naziv, artikli.vrsta, isnull(max (ean),'') ean " & vbLf &
"from artikli left join ean " & vbLf &
"on artikli.id=ean.idartikla " & vbLf &
"group by artikli.id, artikli.naziv, artikli.vrsta) art " & vbLf &
"on prm.IDArtikla = art.id " & vbLf &
") sve " & vbLf &
"group by idartikla, ean, naziv, pdv_stopa " & vbLf &
"ORDER by CASE WHEN @order='naziv' THEN naziv END, " & vbLf &
"CASE WHEN @order='ean' THEN ean END, " & vbLf &
"CASE WHEN @order='kolicina' then sum(kolicina) END " & vbLf &
"END " & vbLf &
"-------  druga tablica (financijski podaci) " & vbLf &
"if @vrsta_artikla = 'T' " & vbLf &
"BEGIN " & vbLf &
"select sum(osnovica) osnovica, pdv_stopa, sum(pdv_iznos) pdv_iznos, sum(mpv) mpv from ( " & vbLf &
"select sum(kolicina*(primkes.mpc-pdviznos-ambalaza)) osnovica, primkes.PDVStopa pdv_stopa, sum(((primkes.mpc-primkes.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, sum(kolicina*primkes.mpc) mpv " & vbLf &
"from primkeg inner join primkes " & vbLf &
"on primkeg.id=primkes.IDGlave " & vbLf &
"where (primkeg.mt= @mt or @mt=0) and primkeg.datum between @datum_od and @datum_do " & vbLf &
"and ((primkeg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
"and PrimkeG.VrstaSkladista = @vrsta_artikla " & vbLf &
"and PrimkeG.Zakljuceno=1 " & vbLf &
"group by primkes.PDVStopa " & vbLf &
"union all " & vbLf &
"select -sum(kolicina*(primkes.mpc-pdviznos-ambalaza)) osnovica, primkes.PDVStopa pdv_stopa, -sum(((primkes.mpc-primkes.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, -sum(kolicina*primkes.mpc) mpv " & vbLf &
"from primkeg inner join primkes " & vbLf &
"on primkeg.id=primkes.IDGlave " & vbLf &
"where (primkeg.mt= @mt or @mt=0) and primkeg.datumstorno between @datum_od and @datum_do " & vbLf &
"and ((primkeg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
"and PrimkeG.VrstaSkladista = @vrsta_artikla " & vbLf &
"and PrimkeG.Zakljuceno=1 and PrimkeG.Storno = 1 " & vbLf &
"group by primkes.PDVStopa " & vbLf &
"union all " & vbLf &
"select -sum(kolicina*(povrats.mpc-pdviznos-ambalaza)) osnovica, povrats.PDVStopa pdv_stopa, -sum(((povrats.mpc-povrats.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, -sum(kolicina*povrats.mpc) mpv " & vbLf &
"from povratg inner join povrats " & vbLf &
"on povratg.id=povrats.IDGlave " & vbLf &
"where (povratg.mt= @mt or @mt=0) and povratg.datum between @datum_od and @datum_do " & vbLf &
"and ((povratg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
"and povratG.VrstaSkladista = @vrsta_artikla " & vbLf &
"and povratG.Zakljuceno=1 " & vbLf &
"group by povrats.PDVStopa " & vbLf &
"union all " & vbLf &
"select sum(kolicina*(povrats.mpc-pdviznos-ambalaza)) osnovica, povrats.PDVStopa pdv_stopa, sum(((povrats.mpc-povrats.Ambalaza)*kolicina) * (pdvstopa/(100+pdvstopa))) pdv_iznos, sum(kolicina*povrats.mpc) mpv " & vbLf &
"from povratg inner join povrats " & vbLf &
"on povratg.id=povrats.IDGlave " & vbLf &
"where (povratg.mt= @mt or @mt=0) and povratg.datumstorno between @datum_od and @datum_do " & vbLf &
"and ((povratg.PartnerID = @dobavljac ) or (@dobavljac=0)) " & vbLf &
"and povratG.VrstaSkladista = @vrsta_artikla " & vbLf &
"and povratG.Zakljuceno=1 and povratG.Storno = 1 " & vbLf &
"group by povrats.PDVStopa " & vbLf &
") sve " & vbLf &
"group by pdv_stopa " & vbLf &
"END " & vbLf &
"ELSE " & vbLf &
"BEGIN " & vbLf &
 "select 0.00 osnovica, 0 pdv_stopa,  0.00 pdv_iznos, 0.00 mpv " & vbLf &
"END " & vbLf &
"END "

        ' Any error from CREATE is discarded as well, so the caller cannot tell whether the
        ' procedure exists afterwards.
        Try
            ' The installed procedure derives margin per row as mpv minus packaging, VAT and cost.
            ' With decimal rates, take 2 units at mpc 12.5, no packaging, VAT rate 25 and cost 8:
            ' mpv is 25, VAT is 25 × 25/125 = 5, nc is 16 and marza is 4. @order picks one CASE
            ' key; any other value leaves every key NULL and the rows unordered. The second result
            ' set is split by VAT rate only when @vrsta_artikla is 'T'; any other kind gets a
            ' single row of zeros.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reinstalls the count-sheet procedure, dropping it first for the same reason as above.
    ''' </summary>
    Public Sub prc_inventura_sanka()
        ' The installed procedure returns one row per article with movement at @MT in @godina,
        ' giving its name, unit name and the quantity entered for it on count sheet @id_popisa.
        Dim strSQL As String

        strSQL = "DROP PROCEDURE [dbo].[inventura_sanka]"
        ' This is the same unguarded DROP as in prc_pregled_ulaza, so the first install on a
        ' database raises an error here, and the Catch ignores it.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' The inner UNION ALL collects every article touched in @godina at @MT. Sources are:
        strSQL = "CREATE PROCEDURE [dbo].[inventura_sanka] " & vbLf &
 "@MT BIGINT, " & vbLf &
 "@godina INT, " & vbLf &
 "@odjel INT, " & vbLf &
 "@id_popisa BIGINT " & vbLf &
 "AS " & vbLf &
 "BEGIN " & vbLf &
 "SET NOCOUNT ON; " & vbLf &
 "BEGIN " & vbLf &
 "select pop.idartikla, naziv, nazivjmj, inv.Popis " & vbLf &
 "from " & vbLf &
 "(Select artikli_s_prometom.IDartikla, Naziv, Jmj.NazivJMJ , null as popis " & vbLf &
 "from " & vbLf &
 "(SELECT IDArtikla from ( " & vbLf &
"SELECT IDArtikla from InventuraG INNER Join InventuraS " & vbLf &
"on InventuraG.ID=InventuraS.ID " & vbLf &
"WHERE InventuraG.MT=@MT and InventuraG.BrInventure = 0 and InventuraG.Godina = @godina and InventuraS.KolicinaPoslije  <>  0 " & vbLf &
"Group by IDArtikla " & vbLf &
"UNION ALL " & vbLf &
"select IDArtikla from MprGlava INNER JOIN MPRStavke " & vbLf &
"on mprglava.id=MPRStavke.id " & vbLf &
"where mprglava.mt=@mt and mprglava.Godina=@godina " & vbLf &
"Group by IDArtikla " & vbLf &
"UNION ALL " & vbLf &
"select IDSastojka from MprGlava INNER JOIN MPRNorm " & vbLf &
"on mprglava.id=MPRNorm.id " & vbLf &
"where mprglava.mt=@mt and mprglava.Godina=@godina " & vbLf &
"Group by IDSastojka " & vbLf &
"UNION ALL " & vbLf &
"select IDArtikla from PrimkeG inner join PrimkeS " & vbLf &
"on primkeG.ID = primkeS.IDGlave " & vbLf &
"where primkeG.mt=@mt and primkeG.Godina = @godina " & vbLf &
"Group by IDArtikla " & vbLf &
"union all " & vbLf &
"select IDArtikla from MedjusklG  inner join MedjusklS " & vbLf &
"on MedjusklG .ID = MedjusklS .IDGlave " & vbLf &
"where MedjusklG.otpremno =@mt and MedjusklG .Godina = @godina and MedjusklG.Ulaz = 0 " & vbLf &
"Group by IDArtikla " & vbLf &
"union all " & vbLf &
"select IDArtikla from MedjusklG  inner join MedjusklS " & vbLf &
"on MedjusklG .ID = MedjusklS .IDGlave " & vbLf &
"where MedjusklG.dopremno =@mt and MedjusklG .Godina = @godina and MedjusklG.Ulaz = 1 " & vbLf &
"Group by IDArtikla " & vbLf &
"union all " & vbLf &
"select IDArtikla from ProizvodnjaG  inner join ProizvodnjaS " & vbLf &
"on ProizvodnjaG.ID = ProizvodnjaS.IDGlave " & vbLf &
"where ProizvodnjaG.MT   =@mt and ProizvodnjaG.Godina = @godina " & vbLf &
"Group by IDArtikla " & vbLf &
"union all " & vbLf &
"select IDSastojka from ProizvodnjaG  inner join ProizvodnjaN " & vbLf &
"on ProizvodnjaG.ID = ProizvodnjaN.Id " & vbLf &
"where ProizvodnjaG.MT   =@mt and ProizvodnjaG.Godina = @godina " & vbLf &
"Group by IDsastojka " & vbLf &
"union all " & vbLf &
"select IDArtikla from OtpisG   inner join OtpisS " & vbLf &
"on OtpisG.ID = OtpisS.IDGlave " & vbLf &
"where OtpisG.MT   =@mt and OtpisG.Godina = @godina " & vbLf &
"Group by IDArtikla " & vbLf &
"union all " & vbLf &
"select IDArtikla from povratG   inner join povratS " & vbLf &
"on povratG.ID = povratS.IDGlave " & vbLf &
"where povratG.MT   =@mt and povratG.Godina = @godina " & vbLf &
"Group by IDArtikla " & vbLf &
") as X " & vbLf &
"GROUP BY IDartikla) artikli_s_prometom " & vbLf &
"inner join Artikli on artikli_s_prometom.IDArtikla = Artikli.ID " & vbLf &
"left join JMJ on Artikli.JMJ = jmj.IDJMJ " & vbLf &
"Where (Artikli.Vrsta=2 or Artikli.Vrsta=3 or Artikli.Vrsta=9 or Artikli.Vrsta=96) " & vbLf &
"and Artikli.Odjel = @Odjel ) pop " & vbLf &
"left join " & vbLf &
"(select InventuraSankSKaseS.idartikla, InventuraSankSKaseS.popis " & vbLf &
"from InventuraSankSKaseS " & vbLf &
"where InventuraSankSKaseS.ID =  @id_popisa) inv " & vbLf &
"on pop.idartikla=inv.idartikla " & vbLf &
"END " & vbLf &
"END "


        ' The UNION ALL draws article ids from several sources: the opening stock count
        ' (BrInventure 0 with nonzero KolicinaPoslije), retail sale items and their MPRNorm
        ' ingredients, and receipts. It also takes transfers out of @MT (otpremno, Ulaz 0) and
        ' into it (dopremno, Ulaz 1), production outputs and ingredients, write-offs and returns.
        ' The outer GROUP BY leaves each article once, however many sources list it. Only articles
        ' of Vrsta 2, 3, 9 or 96 that belong to @odjel are kept.
        Try
            ' The count sheet is left-joined, so an article with movement but no entry on
            ' @id_popisa gets a NULL Popis. An article counted on the sheet without any movement
            ' does not appear at all. The inner join to Artikli drops ids that have no article
            ' row, while the left join to JMJ keeps articles without a unit and gives them a NULL
            ' NazivJMJ.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reinstalls the daily takings procedure, dropping it first for the same reason as above.
    ''' </summary>
    Public Sub prc_knjiga_prometa()
        ' The installed procedure's first result set gives one row per calendar day with takings
        ' at @MT. Vrsta 0 payments go to Gotovina, 1 to Kartice, and 2 and 3 to Ostalo; Cekovi is
        ' always 0, and Ukupno adds the four. RB numbers every sales day of the year, not just the
        ' period, so it is the day's position in that year, while Temeljnica numbers only the
        ' returned days, starting from 1. If the period starts after 40 sales days, its first day
        ' has RB 41 and Temeljnica T-1 followed by the year.
        Dim strSQL As String

        ' sve holds only days of documents whose Godina equals the year of @period_od. A payment
        ' day with no match there drops out of the inner join, so a period reaching into another
        ' year loses those days. So do days whose payments are of none of the listed kinds.
        strSQL = "DROP PROCEDURE [dbo].[knjiga_prometa]"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' CONVERT(varchar, x, 101) cast back to DateTime strips the time, giving one row per
        ' calendar day.
        strSQL = "CREATE PROCEDURE [dbo].[knjiga_prometa] " & vbLf &
                    "@MT BIGINT , " & vbLf &
                    "@period_od DATETIME , " & vbLf &
                    "@period_do DATETIME , " & vbLf &
                    "@bez_virmana INT = 0 " & vbLf &
                    "AS " & vbLf &
                    "BEGIN " & vbLf &
                    "SET NOCOUNT ON; " & vbLf &
                    "select RB, nadnevak, " & vbLf &
                    "'T-' + convert(nvarchar,ROW_NUMBER () OVER (ORDER BY cast(CONVERT(varchar,nadnevak,101)as DateTime))) + '/' + convert(nvarchar,year(Nadnevak)) as Temeljnica, " & vbLf &
                    "sum(gotovina) + sum(cekovi) + sum(kartice) + sum(ostalo) Ukupno, " & vbLf &
                    "sum(Gotovina) gotovina, sum (cekovi) cekovi, sum(kartice) kartice, sum(ostalo) ostalo from " & vbLf &
                    "(select ROW_NUMBER () OVER (ORDER BY cast(CONVERT(varchar,Datum,101)as DateTime)) AS RB, " & vbLf &
                    "cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) dt_all from mprglava where mt=@mt and godina=year(@period_od) " & vbLf &
                    "group by cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime)) sve " & vbLf &
                    "inner join " & vbLf &
                    "( " & vbLf &
                    "select cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) Nadnevak, sum(Iznos) Gotovina, 0 Cekovi, 0 Kartice, 0 Ostalo from mprglava inner join mprplacanja " & vbLf &
                    "on mprglava.id=mprplacanja.id " & vbLf &
                    "inner join vrsteplacanja on mprplacanja.IDPlacanja = VrstePlacanja.ID " & vbLf &
                    "where MT=@MT and VrstePlacanja.Vrsta =0 " & vbLf &
                    "and mprglava.Datum between @period_od and @period_do " & vbLf &
                    "group by cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) " & vbLf &
                    "union all " & vbLf &
                    "select cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) Nadnevak, 0, 0 Cekovi, sum(Iznos) Kartice, 0 Ostalo from mprglava inner join mprplacanja " & vbLf &
                    "on mprglava.id=mprplacanja.id " & vbLf &
                    "inner join vrsteplacanja on mprplacanja.IDPlacanja = VrstePlacanja.ID " & vbLf &
                    "where MT=@MT and VrstePlacanja.Vrsta =1 " & vbLf &
                    "and mprglava.Datum between @period_od and @period_do " & vbLf &
                    "group by cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) " & vbLf &
                    "union all " & vbLf &
                    "select cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) Nadnevak, 0, 0 Cekovi, 0 Kartice, sum(Iznos) Ostalo from mprglava inner join mprplacanja " & vbLf &
                    "on mprglava.id=mprplacanja.id " & vbLf &
                    "inner join vrsteplacanja on mprplacanja.IDPlacanja = VrstePlacanja.ID " & vbLf &
                    "where MT=@MT and (VrstePlacanja.Vrsta = 2 or vrsteplacanja.vrsta=3) " & vbLf &
                    "and mprglava.Datum between @period_od and @period_do " & vbLf &
                    "group by cast(CONVERT(varchar,MPRGlava.Datum,101)as DateTime) " & vbLf &
                    ") pl " & vbLf &
                    "on sve.dt_all=pl.Nadnevak " & vbLf &
                    "group by nadnevak , rb " & vbLf &
                    "END " & vbLf &
                    "if @bez_virmana = 0 " & vbLf &
                    "begin " & vbLf &
            "select naziv, porezi stopa, pdvstopa, ppstopa, pdvid, ppid , sum(brutto) brutto, sum(Brutto/(1+(pdvstopa+ppstopa)/100)) osnovica, sum(Brutto/(1+(pdvstopa+ppstopa)/100)*PDVStopa/100) PDV, sum(Brutto/(1+(pdvstopa+ppstopa)/100)*PPStopa/100) PP " & vbLf &
            "from " & vbLf &
            "( " & vbLf &
            "select porezipp.Naziv ,stavke.id, brstavke, Brutto, Ambalaza , PDVID, PDVStopa,  PPID, PPStopa, str(convert(nvarchar,pdvstopa),2,1) + '+' + str(convert(nvarchar,ppstopa),2,1) porezi " & vbLf &
            "from " & vbLf &
            "(select id, brstavke, sum(Brutto) Brutto, sum(Ambalaza) Ambalaza , sum(pdvid) PDVID, sum(pdvstopa) PDVStopa, sum(ppid) PPID, sum(ppstopa) PPStopa " & vbLf &
            "from " & vbLf &
            "(select mprstavke.id, mprstavke.brstavke, sum(mprstavke.iznos) Brutto, sum(mprstavke.ambalaza) Ambalaza, mprporezi.porezid PDVID, mprporezi.Stopa PDVStopa, 0 PPID, 0 PPStopa " & vbLf &
            "from mprstavke inner join mprporezi " & vbLf &
            "on mprstavke.id=mprporezi.id and MPRStavke.BrStavke = mprporezi.BrStavke " & vbLf &
            "where mprporezi.VrstaPoreza =0 and  mprstavke.id in (select id from mprglava where mt=@mt and datum between @period_od  and @period_do ) " & vbLf &
            "group by mprstavke.id, mprstavke.brstavke, vrstaporeza, porezid, stopa " & vbLf &
            "union all " & vbLf &
            "select mprstavke.id, mprstavke.brstavke, 0 Brutto, 0 Ambalaza, 0 PDVID, 0 PPID, mprporezi.porezid PPID, mprporezi.Stopa PPStopa " & vbLf &
            "from mprstavke inner join mprporezi " & vbLf &
            "on mprstavke.id=mprporezi.id and MPRStavke.BrStavke = mprporezi.BrStavke " & vbLf &
            "where mprporezi.VrstaPoreza =1 and  mprstavke.id in (select id from mprglava where mt=@mt and datum between @period_od  and @period_do ) " & vbLf &
            "group by mprstavke.id,mprstavke.brstavke, vrstaporeza, porezid, stopa ) porezi " & vbLf &
            "group by id,brstavke " & vbLf &
            ") stavke " & vbLf &
            "left join porezipp on porezipp.id=ppid " & vbLf &
            ") " & vbLf &
            "sve " & vbLf &
            "group by porezi, pdvstopa, ppstopa, pdvid, ppid, naziv " & vbLf &
            "end " & vbLf &
            "else " & vbLf &
            "begin " & vbLf &
            "select naziv, porezi stopa, pdvstopa, ppstopa, pdvid, ppid , sum(brutto) brutto, sum(Brutto/(1+(pdvstopa+ppstopa)/100)) osnovica, sum(Brutto/(1+(pdvstopa+ppstopa)/100)*PDVStopa/100) PDV, sum(Brutto/(1+(pdvstopa+ppstopa)/100)*PPStopa/100) PP " & vbLf &
            "from " & vbLf &
            "( " & vbLf &
            "select porezipp.Naziv ,stavke.id, brstavke, Brutto, Ambalaza , PDVID, PDVStopa,  PPID, PPStopa, str(convert(nvarchar,pdvstopa),2,1) + '+' + str(convert(nvarchar,ppstopa),2,1) porezi " & vbLf &
            "from " & vbLf &
            "(select id, brstavke, sum(Brutto) Brutto, sum(Ambalaza) Ambalaza , sum(pdvid) PDVID, sum(pdvstopa) PDVStopa, sum(ppid) PPID, sum(ppstopa) PPStopa " & vbLf &
            "from " & vbLf &
            "(select stavkern.id, brstavke, brutto, Ambalaza, PDVID, PDVStopa, PPID, PPStopa from " & vbLf &
            "(select mprstavke.id, mprstavke.brstavke, sum(mprstavke.iznos) Brutto, sum(mprstavke.ambalaza) Ambalaza, mprporezi.porezid PDVID, mprporezi.Stopa PDVStopa, 0 PPID, 0 PPStopa " & vbLf &
            "from mprstavke inner join mprporezi " & vbLf &
            "on mprstavke.id=mprporezi.id and MPRStavke.BrStavke = mprporezi.BrStavke " & vbLf &
            "where mprporezi.VrstaPoreza =0 and  mprstavke.id in (select id from mprglava where mt=@mt and datum between @period_od  and @period_do ) " & vbLf &
            "group by mprstavke.id, mprstavke.brstavke, vrstaporeza, porezid, stopa " & vbLf &
            "union all " & vbLf &
            "select mprstavke.id, mprstavke.brstavke, 0 Brutto, 0 Ambalaza, 0 PDVID, 0 PPID, mprporezi.porezid PPID, mprporezi.Stopa PPStopa " & vbLf &
            "from mprstavke inner join mprporezi " & vbLf &
            "on mprstavke.id=mprporezi.id and MPRStavke.BrStavke = mprporezi.BrStavke " & vbLf &
            "where mprporezi.VrstaPoreza =1 and  mprstavke.id in (select id from mprglava where mt=@mt and datum between @period_od  and @period_do ) " & vbLf &
            "group by mprstavke.id,mprstavke.brstavke, vrstaporeza, porezid, stopa) stavkern " & vbLf &
            "inner join " & vbLf &
            "(select distinct mprplacanja.ID from mprglava inner join mprplacanja on mprglava.id=MPRPlacanja.id " & vbLf &
            "inner join vrsteplacanja on mprplacanja.IDPlacanja = VrstePlacanja.ID " & vbLf &
            "where mprglava.mt= @mt and mprglava.datum between @period_od  and @period_do " & vbLf &
            "and vrsteplacanja.Vrsta <> 3) id_bez_virmana " & vbLf &
            "on stavkern.id= id_bez_virmana.ID ) porezi " & vbLf &
            "group by id,brstavke " & vbLf &
            ") stavke " & vbLf &
            "left join porezipp on porezipp.id=ppid " & vbLf &
            ") " & vbLf &
            "sve " & vbLf &
            "group by porezi, pdvstopa, ppstopa, pdvid, ppid, naziv " & vbLf &
            "end "

        ' The END after the first SELECT closes only the opening BEGIN. The IF that follows is
        ' still part of the procedure, because a CREATE PROCEDURE body runs to the end of the
        ' batch. That second result set is a tax recap. Each sale item's VAT row (VrstaPoreza 0)
        ' supplies gross, VAT id and rate, and its PP row (VrstaPoreza 1) supplies PP id and rate.
        ' Summing by id and brstavke merges the two into one row. The union's second branch fills
        ' its columns by position, so the zero aliased PPID lands in PDVStopa.
        Try
            ' Net and tax are backed out of gross for each combination of rates. With decimal
            ' rates, gross 128, VAT 25 and PP 3 give an osnovica of 128 / 1.28 = 100, a PDV of 25
            ' and a PP of 3. When @bez_virmana is nonzero, only documents with at least one
            ' payment whose Vrsta is not 3 are kept. A document paid partly by type 3 and partly
            ' by another type therefore still counts in full. Naziv comes from porezipp by PP id
            ' and is NULL when the item has no PP.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reinstalls the sales invoice book view.
    ''' </summary>
    Public Sub v_Prokontik_KIF()
        ' The installed view lists one row per retail document that has a buyer (Kupac not 0) and
        ' a non-empty invoice number. Gross applies item discounts in ps and then the header
        ' Popust, so items totalling 200 with a header Popust of 10 give 180. Net is gross minus
        ' the summed VAT amounts (VrstaPoreza 0). The inner join to that sum drops documents that
        ' have no VAT rows.
        Dim strSQL As String

        ' The OBJECT_ID guard means this DROP raises no error on a database without the view.
        strSQL = "IF OBJECT_ID('v_Prokontik_KIF', 'V') IS NOT NULL DROP VIEW v_Prokontik_KIF"
        ' OBJECT_ID with type 'V' matches only a view. If some other kind of object holds this
        ' name, nothing is dropped, and the CREATE below fails into its empty Catch.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' FLOOR of the float cast drops the time, so Datum and DPO fall at midnight.
        strSQL = "CREATE VIEW [dbo].[v_Prokontik_KIF] " & vbLf &
        "AS " & vbLf &
        "SELECT     TOP (100) PERCENT pg.Godina, pg.ID, pg.BrojFakture AS Broj, CAST(FLOOR(CAST(pg.DatumFakture AS float)) AS datetime) AS Datum, " & vbLf &
        "CAST(FLOOR(CAST(pg.DatumFakture AS float)) AS datetime) AS DPO, pg.Kupac AS PartnerID, a.NazivTvrtke AS NazivKupca, a.Adresa AS Sjediste, a.PTT AS PostBr, " & vbLf &
        "a.Grad, 0 AS PibJib, CASE WHEN a.VrstaObveznika = 0 THEN 0 ELSE 1 END AS IsPDV, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN '' else a.PB end AS PIB_orig, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN '' else a.PB end AS PIB, a.MB AS JIB, ps.mps * (1 - pg.Popust / 100) " & vbLf &
        "AS IznosFaktureSaPorezom, ps.mps * (1 - pg.Popust / 100) - ppor.PorPDV AS IznosFaktureBezPoreza, 0 AS IznosInterneFakture, 0 AS IznosInterneFaktureBP, " & vbLf &
        "0 AS IznosIzvozneFakture, 0 AS IznosIzvozneFaktureBP, 0 AS IznosFaktureOslobodjenePDV, 0 AS IznosFaktureOslobodjenePDVBP, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN 0 ELSE ppor.OsnPDV END AS OsnovicaZaObracunPDVObv, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN 0 ELSE ppor.PorPDV END AS IznosPDVObv, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN ppor.PorPDV ELSE 0 END AS IznosPDVNeobv, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN ppor.OsnPDV ELSE 0 END AS OsnovicaZaObracunODVNeobv, 0 AS IznosPDVfBiH, ppor.PorPDV AS IznosPDVRS, " & vbLf &
        "0 AS IznosPDVBrcko, GETDATE() AS Pristup, '0' AS dtID " & vbLf &
        "FROM         dbo.MPRGlava AS pg LEFT OUTER JOIN " & vbLf &
        "(SELECT     ID, SUM((Kolicina * MPC) * (1 - Popust / 100)) AS mps " & vbLf &
        "FROM          dbo.MPRStavke " & vbLf &
        "GROUP BY ID) AS ps ON pg.ID = ps.ID INNER JOIN " & vbLf &
        "(SELECT     ID, SUM(Osnovica) AS OsnPDV, SUM(IznosPoreza) AS PorPDV " & vbLf &
        "FROM          dbo.MPRPorezi " & vbLf &
        "WHERE      (VrstaPoreza = 0) " & vbLf &
        "GROUP BY ID) AS ppor ON pg.ID = ppor.ID LEFT OUTER JOIN " & vbLf &
        "dbo.Adresar AS a ON pg.Kupac = a.ID " & vbLf &
        "WHERE     (pg.Kupac <> 0) AND (pg.BrojFakture <> '') " & vbLf &
        "ORDER BY pg.Godina, Broj "
        ' VrstaObveznika 0 marks a buyer outside VAT: PIB is empty, IsPDV is 0, and the VAT moves
        ' from the Obv columns to the Neobv ones. A document whose buyer has no Adresar row gets
        ' NULL there, which fails the = 0 test, so it is reported as a VAT payer with a NULL name
        ' and PIB. Pristup is GETDATE() at query time, not a stored value.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reinstalls the purchase invoice book view.
    ''' </summary>
    Public Sub v_Prokontik_KUF()
        ' The installed view lists closed receipts. Net value sums quantity times cost, and a
        ' missing cost or a receipt without items counts as 0. Gross adds the input tax from
        ' PrimkePretPorez rows with a rate of at least 0, so net 100 and tax 17 give 117. The
        ' inner join to that tax sum drops receipts with no such rows. Datum and DPO both come
        ' from DatumZaklj, and KUF repeats the receipt number.
        Dim strSQL As String

        ' The OBJECT_ID guard means this DROP raises no error on a database without the view.
        strSQL = "IF OBJECT_ID('v_Prokontik_KUF', 'V') IS NOT NULL DROP VIEW v_Prokontik_KUF"
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
        ' Only closed receipts are listed. ParDokBroj falls back to Otpremnica when racun is NULL
        ' or empty.
        strSQL = "CREATE VIEW [dbo].[v_Prokontik_KUF] " & vbLf &
        "AS " & vbLf &
        "select top 100 percent pg.Godina,pg.ID,pg.BrojPrimke Broj,cast(floor(cast(pg.DatumZaklj  as float)) as datetime) Datum,cast(floor(cast(pg.DatumZaklj  as float)) as datetime) DPO, pg.PartnerID, CASE WHEN isnull(pg.racun, '') " & vbLf &
        "= '' THEN pg.Otpremnica ELSE pg.racun END AS ParDokBroj, a.NazivTvrtke AS NazivKupca, a.Adresa AS Sjediste, a.PTT AS PostBr, a.Grad, 0 AS PibJib, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN 0 ELSE 1 END AS IsPDV, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN '' else a.PB end AS PIB, a.MB AS JIB, isnull(ps.nv,0) AS IznosFaktureBezPoreza, " & vbLf &
        "isnull(ps.nv,0) + isnull(ppor.PorPDV,0) AS IznosFaktureSaPorezom, 0 AS IznosPausala, CASE WHEN a.VrstaObveznika = 0 THEN 0 ELSE ppor.PorPDV END AS IznosUlaznogPDV, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN 0 ELSE ppor.PorPDV END AS UlazniPDVZaOdb, 0 AS UlazniPDVNeOdb, " & vbLf &
        "CASE WHEN a.VrstaObveznika = 0 THEN ppor.PorPDV ELSE 0 END AS PDVNeobvVr, 0 AS PoljopVr, 0 AS PoljopIznosNaknade, pg.BrojPrimke AS KUF, '' AS JCI " & vbLf &
        "FROM         dbo.PrimkeG AS pg LEFT OUTER JOIN " & vbLf &
        "(SELECT     IDGlave, SUM(Kolicina * isnull(NC,0)) AS nv " & vbLf &
        "FROM          dbo.PrimkeS " & vbLf &
        "GROUP BY IDGlave) AS ps ON pg.ID = ps.IDGlave INNER JOIN " & vbLf &
        "(SELECT     ID, SUM(Osnovica) AS OsnPDV, SUM(Porez) AS PorPDV " & vbLf &
        "FROM          dbo.PrimkePretPorez " & vbLf &
        "WHERE      (Stopa >= 0) " & vbLf &
        "GROUP BY ID) AS ppor ON pg.ID = ppor.ID LEFT OUTER JOIN " & vbLf &
        "dbo.Adresar AS a ON pg.PartnerID = a.ID " & vbLf &
        "WHERE     (pg.Zakljuceno = 1) " & vbLf &
        "ORDER BY pg.Godina, Datum, Broj "
        ' As in the sales view, VrstaObveznika 0 moves the tax from the deductible columns to
        ' PDVNeobvVr. A missing Adresar row yields NULL, which falls into the ELSE branches, so
        ' the supplier is treated as a VAT payer.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

    End Sub


End Module
