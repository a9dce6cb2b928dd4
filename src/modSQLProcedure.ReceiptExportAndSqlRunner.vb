' Installs three stored procedures on the shared SQL Server connection: DajNCArtikla (the purchase
' cost of an article from its recipe), AzurirajSmartComm (marks one location's documents with a
' SmartComm status) and RacuniExport (receipt and invoice totals split by VAT rate). Each builder
' sends a DROP and then a CREATE as two separate statements through ExecuteSQLStmt. ExecuteSQLStmt
' closes and reopens myConnection for every statement and runs it under modPCKasa.mTransaction.
' The builders share no state apart from that connection and transaction, so they can be called in
' any order. DajNCArtikla calls dbo.DajNCpoDanima, which must exist by the time DajNCArtikla runs.
Imports SmartPOS.modPCKasa
Imports SmartPOS.modGeneral
Imports SmartPOS.modAdresar
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports SmartPOS.modKasa
Imports SmartPOS.modPDV


Partial Module modSQLProcedure
	
	''' <summary>
	''' Recreates DajNCArtikla, which returns the purchase cost of an article at one location from
	''' its recipe ingredients, one row per ingredient, ordered by ingredient name.
	''' </summary>
	Sub prcDajNCArtikal()
		' In the generated procedure, an article whose Vrsta is 9 or 96 is costed as itself: one
		' row with normativ 1 and its own latest non-zero cost before @dateEnd. Any other Vrsta,
		' including 0 for an unknown article, takes the recipe path. That path fills #tempstanjeX
		' by calling DajNCpoDanima once per ingredient, always starting at 2010-01-01. Each
		' ingredient then takes its latest non-zero cost dated before @dateEnd, or 0 when it has
		' none.
		Dim strSQL As String
		
		' CREATE PROCEDURE has to be the only statement in its batch, so the drop runs as its own
		' call. On a first install there is nothing to drop and that error is ignored.
		strSQL = "DROP PROCEDURE [dbo].[DajNCArtikla]"

        ' The Catch only sees failures outside the SQL text, such as the connection failing to
        ' open. In that case nothing is dropped, and the CREATE below is still attempted.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try

        ' The recipe for location @mt is used when one exists; otherwise the shared recipe stored
        ' under mt = -1 is used. The same rule is applied twice, once to fill #norm_mt and once to
        ' fill #tmpsast.
        strSQL = "CREATE PROCEDURE [dbo].[DajNCArtikla] " & vbLf & _
                 "@mt BIGINT , " & vbLf & _
                 "@idartikla BIGINT, " & vbLf & _
                 "@dateEnd DATETIME , " & vbLf & _
                 "@tip_nc INT " & vbLf & _
                 "AS " & vbLf & _
                 "BEGIN " & vbLf & _
                 "SET NOCOUNT ON; " & vbLf & _
                 "DECLARE @datestart DATETIME " & vbLf & _
                 "SET @datestart = '2010-01-01' " & vbLf & _
                 "DECLARE @vrsta AS INT " & vbLf & _
                 "SET @vrsta =0 " & vbLf & _
                 "declare @idsas bigint " & vbLf & _
                 "CREATE TABLE #norm_mt (idartikla BIGINT, idsastojka BIGINT, normativneto decimal(18,3), normativbruto decimal(18,3)) " & vbLf & _
                 "CREATE TABLE #tempstanjeX (idartikla BIGINT,saldo DECIMAL (18,4),nc DECIMAL(18,5),UkUlaz DECIMAL(18,4),UkIzlaz DECIMAL(18,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,datum DATETIME,nabava DECIMAL(18,3),zaliha DECIMAL(18,3)) " & vbLf & _
                 "CREATE TABLE #tmpnc (idartikla BIGINT,nc_artikla DECIMAL(18,4),idsastojka BIGINT,nc_sastojka DECIMAL(18,4),normativ DECIMAL(18,5),normativ_bto DECIMAL(18,5)) " & vbLf & _
                 "CREATE TABLE #tmpsast (idsastojka BIGINT) " & vbLf & _
                 "IF EXISTS (SELECT * FROM dbo.NormG WHERE mt=@mt AND idartikla=@idartikla) " & vbLf & _
                 "BEGIN " & vbLf & _
                 "insert into #norm_mt (idartikla,idsastojka,normativneto,normativbruto) " & vbLf & _
                 "select idartikla, idsastojka, normativneto, normativbruto from " & vbLf & _
                 "normg inner join norms " & vbLf & _
                 "on normg.idNorm = norms.idNorm " & vbLf & _
                 "where normg.mt=@mt and normg.idartikla = @idartikla " & vbLf & _
                 "END " & vbLf & _
                 "ELSE " & vbLf & _
                 "BEGIN " & vbLf & _
                 "insert into #norm_mt (idartikla,idsastojka,normativneto,normativbruto) " & vbLf & _
                 "select idartikla, idsastojka, normativneto, normativbruto from " & vbLf & _
                 "normg inner join norms " & vbLf & _
                 "on normg.idNorm = norms.idNorm " & vbLf & _
                 "where normg.mt=-1 and normg.idartikla = @idartikla " & vbLf & _
                 "END " & vbLf & _
                 "SELECT @vrsta=ISNULL(Vrsta,0) FROM dbo.Artikli WHERE id=@idartikla " & vbLf & _
                 "IF @vrsta IN (9,96) " & vbLf & _
                 "BEGIN " & vbLf & _
                 "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & vbLf & _
                 "EXEC dbo.DajNCpoDanima  @MT,@dateStart,@dateEnd,@idartikla, 100 ,@tip_nc " & vbLf & _
                 "INSERT INTO #tmpnc ( idartikla ,nc_artikla ,idsastojka ,nc_sastojka , normativ,normativ_bto) " & vbLf & _
                 "SELECT @idartikla idartikla,ISNULL((SELECT TOP 1 NC FROM #tempstanjeX WHERE idartikla=@idartikla AND datum<@dateEnd AND nc<>0 ORDER BY datum DESC),0) nc_artikla,@idartikla idsastojka,ISNULL((SELECT TOP 1 NC FROM #tempstanjeX WHERE idartikla=@idartikla AND datum<@dateEnd AND nc<>0 ORDER BY datum DESC),0) nc_sastojka,1,1 " & vbLf & _
                 "FROM artikli a " & vbLf & _
                 "WHERE a.ID =@idartikla " & vbLf & _
                 "END " & vbLf & _
                 "IF @vrsta NOT IN (9,96) " & vbLf & _
                 "BEGIN " & vbLf & _
                 "IF EXISTS (SELECT idartikla FROM normg WHERE mt=@mt AND idartikla=@idartikla) " & vbLf & _
                 "BEGIN " & vbLf & _
                 "INSERT INTO #tmpsast( idsastojka ) " & vbLf & _
                 "SELECT ns.idsastojka " & vbLf & _
                 "FROM dbo.NormS ns " & vbLf & _
                 "INNER JOIN dbo.NormG ng ON ns.idNorm=ng.idNorm " & vbLf & _
                 "WHERE mt=@mt AND idartikla=@idartikla " & vbLf & _
                 "END " & vbLf & _
                 "ELSE " & vbLf & _
                 "BEGIN " & vbLf & _
                 "INSERT INTO #tmpsast( idsastojka ) " & vbLf & _
                 "SELECT ns.idsastojka " & vbLf & _
                 "FROM dbo.NormS ns " & vbLf & _
                 "INNER JOIN dbo.NormG ng ON ns.idNorm=ng.idNorm " & vbLf & _
                 "WHERE mt=-1 AND idartikla=@idartikla " & vbLf & _
                 "END " & vbLf & _
                 "DECLARE cur_sas CURSOR FOR " & vbLf & _
                 "SELECT idsastojka FROM #tmpsast " & vbLf & _
                 "OPEN cur_sas " & vbLf & _
                 "FETCH NEXT FROM cur_sas " & vbLf & _
                 "INTO @idsas " & vbLf & _
                 "WHILE @@FETCH_STATUS = 0 " & vbLf & _
                 "BEGIN " & vbLf & _
                 "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & vbLf & _
                 "EXEC dbo.DajNCpoDanima  @MT,@dateStart,@dateEnd,@idsas, 100 ,@tip_nc " & vbLf & _
                 "FETCH NEXT FROM cur_sas " & vbLf & _
                 "INTO @idsas " & vbLf & _
                 "END " & vbLf & _
                 "CLOSE cur_sas " & vbLf & _
                 "DEALLOCATE cur_sas " & vbLf & _
                 "INSERT INTO #tmpnc ( idartikla ,nc_artikla ,idsastojka ,nc_sastojka , normativ,normativ_bto) " & vbLf & _
                 "SELECT @idartikla idartikla,0 nc_artikla,n.IDSastojka idsastojka,ISNULL((SELECT TOP 1 NC FROM #tempstanjeX WHERE idartikla=n.idsastojka AND datum<@dateEnd AND nc<>0 ORDER BY datum DESC),0)  nc_sastojka,n.NormativNeto normativ,n.NormativBruto " & vbLf & _
                 "FROM artikli a " & vbLf & _
                 "LEFT JOIN #norm_mt n ON a.id=n.IDArtikla " & vbLf & _
                 "WHERE a.ID =@idartikla " & vbLf & _
                 "UPDATE #tmpnc SET nc_artikla =(SELECT SUM(nc_sastojka*normativ) FROM #tmpnc ) " & vbLf & _
                 "END " & vbLf & _
                 "DROP TABLE #tempstanjeX " & vbLf & _
                 "SELECT #tmpnc.idartikla,nc_artikla ,idsastojka ,nc_sastojka, normativ,normativ_bto, Artikli_Dodatno.Keub, " & vbLf & _
                 "Artikli_Dodatno.GrupaKeub,Artikli_Dodatno.PodgrupaKeub, " & vbLf & _
                 "Artikli.Naziv as NazivSas,Artikli.Ambalaza,Artikli.Porez as PDVID FROM #tmpnc " & vbLf & _
                 "inner join Artikli_Dodatno on Artikli_Dodatno.IDArtikla=#tmpnc.idsastojka " & vbLf & _
                 "inner join Artikli on Artikli.ID = #tmpnc.idsastojka " & vbLf & _
                 "order by Artikli.Naziv " & vbLf & _
                 "DROP TABLE #tmpnc " & vbLf & _
                 "DROP TABLE #tmpsast " & vbLf & _
                 "END "

        ' Both steps ignore errors. If the drop succeeds and the create fails, the database is
        ' left without the procedure and no error is shown.
        Try
            ' nc_artikla starts at 0 on the recipe path and is then set, on every row, to
            ' SUM(nc_sastojka*normativ) using the net quantity. For example, costs 2.00 × 0.150
            ' and 10.00 × 0.020 give 0.30 + 0.20 = 0.50. An article with no recipe leaves one row
            ' with a NULL idsastojka, which the final inner join on Artikli removes, so the result
            ' is empty. An ingredient without an Artikli_Dodatno row is counted in the sum but
            ' left out of the output rows. The temporary table #norm_mt is not dropped here; it
            ' goes away when the procedure returns.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try

	End Sub

    ''' <summary>
    ''' Recreates AzurirajSmartComm, which sets SmartCommStatus = 1 on the documents of one location
    ''' within a date range, and then sets ZavrsenoAzuriranje on that location's ZadnjaPromjena row.
    ''' </summary>
    Sub prcAzurirajSmartCommStatus()
        ' In the generated procedure, retail receipts (MPRGlava) are matched on Datum, while every
        ' other document table is matched on DatumZaklj. Transfers (MedjusklG) are matched by the
        ' sending location Otpremno and only where ulaz = 0. ZapisnikG rows with RucnoKreiran
        ' other than 0 are never marked.
        Dim strSQL As String

        strSQL = "DROP PROCEDURE [dbo].[AzurirajSmartComm]"

        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try

        ' Both date bounds are inclusive. If @dateend is passed at midnight, documents later on
        ' that day are not marked.
        strSQL = "CREATE PROCEDURE [dbo].[AzurirajSmartComm] " & vbLf & _
                 "-- Add the parameters for the stored procedure here " & vbLf & _
                 "@mt BIGINT , " & vbLf & _
                 "@datestart DATETIME, " & vbLf & _
                 "@dateend DATETIME " & vbLf & _
                 "AS " & vbLf & _
                 "BEGIN " & vbLf & _
                 "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
                 "-- interfering with SELECT statements. " & vbLf & _
                 "SET NOCOUNT ON; " & vbLf & _
                 "-- Insert statements for procedure here " & vbLf & _
                 "UPDATE dbo.MPRGlava SET SmartCommStatus =1 " & vbLf & _
                 "WHERE Datum >= @datestart AND datum<= @dateend AND mt=@mt " & vbLf & _
                 "UPDATE dbo.MedjusklG SET SmartCommStatus =1 " & vbLf & _
                 "WHERE DatumZaklj >= @datestart AND DatumZaklj<= @dateend AND Otpremno =@mt AND ulaz=0 " & vbLf & _
                 "UPDATE dbo.ProizvodnjaG SET SmartCommStatus =1 " & vbLf & _
                 "WHERE DatumZaklj >= @datestart AND DatumZaklj<= @dateend AND mt=@mt " & vbLf & _
                 "UPDATE dbo.OtpremnicaG  SET SmartCommStatus =1 " & vbLf & _
                 "WHERE DatumZaklj >= @datestart AND datumZaklj<= @dateend AND mt=@mt " & vbLf & _
                 "UPDATE dbo.VPRGlava  SET SmartCommStatus =1 " & vbLf & _
                 "WHERE DatumZaklj >= @datestart AND datumZaklj<= @dateend AND mt=@mt " & vbLf & _
                 "UPDATE dbo.OtpisG   SET SmartCommStatus =1 " & vbLf & _
                 "WHERE DatumZaklj >= @datestart AND datumZaklj<= @dateend AND mt=@mt " & vbLf & _
                 "UPDATE dbo.ZapisnikG   SET SmartCommStatus =1 " & vbLf & _
                 "WHERE DatumZaklj >= @datestart AND datumZaklj<= @dateend AND mt=@mt AND RucnoKreiran =0 " & vbLf & _
                 "UPDATE dbo.ZadnjaPromjena SET ZavrsenoAzuriranje=1 WHERE mt=@mt " & vbLf & _
                 "END "

        ' ZadnjaPromjena.ZavrsenoAzuriranje is set to 1 even when none of the seven updates
        ' matched a row. The procedure body opens no transaction of its own, so each UPDATE takes
        ' effect independently.
        Try
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try

    End Sub

    Sub prcRacuniExport()
		' The second block groups R1 receipts, where BrojR1 and Kupac are both non-zero, by BrojR1
		' alone across locations, taking mt as the MAX. These receipts are filtered on
		' DatumFakture rather than Datum, and the OIB comes from the customer's adresar row. The
		' third block takes one row per VPRGlava document: the amount is SUM(kolicina*VPC) plus
		' SUM(PDVIznos), and ppot is fixed at 0. The three kinds of id (month, R1 number, document
		' id) come from different sources and can repeat across blocks.
		Dim strSql As String
		
		strSql = "DROP PROCEDURE [dbo].[RacuniExport]"
		
		Try
			Call ExecuteSQLStmt(strSql)
		Catch ex As Exception
		End Try
		
		' The procedure combines three blocks with UNION ALL. The first holds receipts without an
		' R1 number or customer, one row per location, year and month; its id is the month, and its
		' number is the lowest-to-highest receipt range, such as 120-480. The OIB comes from
		' config.
		strSql = "CREATE  PROCEDURE RacuniExport " & vbLf & _
			"@mt BIGINT,  " & vbLf & _
			"@datum_od AS DATETIME , " & vbLf & _
			"@datum_do AS DATETIME  " & vbLf & _
			"AS " & vbLf & _
			"BEGIN " & vbLf & _
			"SET NOCOUNT ON; " & vbLf & _
			"DECLARE @StrOsn AS VARCHAR(250) " & vbLf & _
			"DECLARE @StrPdv AS VARCHAR(250) " & vbLf & _
			"SET @StrOsn='[PdvO_5],[PdvO_10],[PdvO_13],[PdvO_22],[PdvO_23],[PdvO_25]' " & vbLf & _
			"SET @StrPdv='[PdvI_5],[PdvI_10],[PdvI_13],[PdvI_22],[PdvI_23],[PdvI_25]' " & vbLf & _
			"SELECT sve.*,mt.NazivMT from ( " & vbLf & _
			"SELECT mt,mjesec id,MAX(oib) oib,MAX(brojracuna) brojracuna,MAX(iznos) iznos,MAX(ISNULL(Iznos_ppot,0)) ppot, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_5,0)) osn_5,SUM(ISNULL(PdvI_5,0)) pdv_5, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_10,0)) osn_10,SUM(ISNULL(PdvI_10,0)) pdv_10, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_13,0)) osn_13,SUM(ISNULL(PdvI_13,0)) pdv_13, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_22,0)) osn_22,SUM(ISNULL(PdvI_22,0)) pdv_22, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_23,0)) osn_23,SUM(ISNULL(PdvI_23,0)) pdv_23, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_25,0)) osn_25,SUM(ISNULL(PdvI_25,0)) pdv_25, " & vbLf & _
			vbTab & vbTab & "cast(floor(cast(MAX(datumrac)  as float)) as datetime) AS datumrac " & vbLf & _
			"FROM  " & vbLf & _
			"( " & vbLf & _
			"SELECT * " & vbLf & _
			"FROM " & vbLf & _
			"( " & vbLf & _
			"SELECT rs.mt,rs.godina,rs.mjesec,config.pb  oib,'' sifra,rgbroj.brojracuna , rs.iznos,datumrac, " & vbLf & _
			vbTab & "rporpdv.osn_pdv,rporpdv.Iznos_pdv,rporpdv.PorezID,ppdv.pdvo,ppdv.pdvi ,rporppt.Iznos_ppot,rporppt.stopa PPT_Stopa " & vbLf & _
			"FROM  " & vbLf & _
			"(SELECT mt,YEAR(dbo.MPRGlava.datum) godina,MONTH(dbo.MPRGlava.datum) mjesec,SUM((kolicina*mpc*(1-(mprstavke.popust/100)))*(1-(mprglava.popust/100))) iznos ,MAX(Datum) DatumRac " & vbLf & _
			" FROM mprstavke  " & vbLf & _
			" LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID  " & vbLf & _
			" WHERE mprglava.BrojR1=0 AND Kupac=0 AND mprglava.datum BETWEEN @datum_od AND @datum_do  " & vbLf & _
			" GROUP BY mprglava.mt,YEAR(dbo.MPRGlava.datum),MONTH(dbo.MPRGlava.datum) ) rs  " & vbLf & _
			"LEFT JOIN (SELECT mt,YEAR(datum) godina,MONTH(datum) mjesec,CAST(MIN(brracuna) AS VARCHAR(20))+'-'+CAST(MAX(brracuna) AS VARCHAR(20)) AS brojracuna  " & vbLf & _
			vbTab & vbTab & vbTab & "FROM mprglava  " & vbLf & _
			vbTab & vbTab & vbTab & "WHERE datum BETWEEN @datum_od AND @datum_do  " & vbLf & _
			vbTab & vbTab & vbTab & "GROUP BY mt,YEAR(Datum),MONTH(Datum)) rgbroj ON rs.godina=rgbroj.godina AND rs.mjesec=rgbroj.mjesec AND rs.mt=rgbroj.mt " & vbLf & _
			"LEFT JOIN config ON 1=1 " & vbLf & _
			"LEFT JOIN (SELECT mt,YEAR(dbo.MPRGlava.datum) godina,MONTH(dbo.MPRGlava.datum) mjesec,PorezID,SUM(Osnovica) osn_pdv,SUM(IznosPoreza) Iznos_pdv  " & vbLf & _
			vbTab & vbTab & vbTab & "FROM dbo.MPRPorezi  " & vbLf & _
			vbTab & vbTab & vbTab & "LEFT JOIN dbo.MPRGlava ON dbo.mprporezi.ID = dbo.MPRGlava.ID  " & vbLf & _
			vbTab & vbTab & vbTab & "WHERE mprglava.BrojR1=0 AND Kupac=0 AND mprporezi.VrstaPoreza=0 AND mprglava.datum BETWEEN @datum_od AND @datum_do " & vbLf & _
			vbTab & vbTab & vbTab & "GROUP BY mt,YEAR(dbo.MPRGlava.datum),MONTH(dbo.MPRGlava.datum),mprporezi.PorezID ) rporpdv ON rs.godina=rporpdv.godina AND rs.mjesec=rporpdv.mjesec AND rs.mt=rporpdv.mt " & vbLf & _
			"LEFT JOIN (SELECT mt,YEAR(dbo.MPRGlava.datum) godina,MONTH(dbo.MPRGlava.datum) mjesec,MAX(stopa) stopa,SUM(IznosPoreza) Iznos_ppot " & vbLf & _
			vbTab & vbTab & vbTab & "FROM dbo.MPRPorezi  " & vbLf & _
			vbTab & vbTab & vbTab & "LEFT JOIN dbo.MPRGlava ON dbo.mprporezi.ID = dbo.MPRGlava.ID  " & vbLf & _
			vbTab & vbTab & vbTab & "WHERE mprglava.BrojR1=0 AND Kupac=0 AND mprporezi.VrstaPoreza=1 AND mprglava.datum BETWEEN @datum_od AND @datum_do  " & vbLf & _
			vbTab & vbTab & vbTab & "GROUP BY mt,YEAR(dbo.MPRGlava.datum),MONTH(dbo.MPRGlava.datum) ) rporppt ON rs.godina=rporppt.godina AND rs.mjesec=rporppt.mjesec AND rs.mt=rporppt.mt " & vbLf & _
			"LEFT JOIN (SELECT id,'PdvO_'+ LTRIM(CAST(CONVERT(INT, stopa) AS VARCHAR(5))) PdvO,'PdvI_'+ LTRIM(CAST(CONVERT(INT, stopa) AS VARCHAR(5))) PdvI FROM dbo.PoreziPDV ) ppdv ON rporpdv.PorezID=ppdv.ID " & vbLf & _
			") promet " & vbLf & _
			"PIVOT  " & vbLf & _
			vbTab & vbTab & vbTab & "( SUM (osn_pdv) " & vbLf & _
			vbTab & vbTab & vbTab & vbTab & "FOR pdvo  IN ([PdvO_5],[PdvO_10],[PdvO_13],[PdvO_22],[PdvO_23],[PdvO_25] )) AS pvt1 " & vbLf & _
			"PIVOT  " & vbLf & _
			vbTab & vbTab & vbTab & "( SUM (Iznos_pdv) " & vbLf & _
			vbTab & vbTab & vbTab & vbTab & "FOR pdvi  IN ([PdvI_5],[PdvI_10],[PdvI_13],[PdvI_22],[PdvI_23],[PdvI_25] )) AS pvt2 )xx " & vbLf & _
			"GROUP BY xx.mt,xx.godina,xx.mjesec " & vbLf & _
			"UNION ALL  " & vbLf & _
			"SELECT mt,brojr1,MAX(oib) oib,CAST(MAX(brojracuna) AS VARCHAR(20)) brojracuna,MAX(iznos) iznos,MAX(ISNULL(Iznos_ppot,0)) ppot, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_5,0)) osn_5,SUM(ISNULL(PdvI_5,0)) pdv_5, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_10,0)) osn_10,SUM(ISNULL(PdvI_10,0)) pdv_10, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_13,0)) osn_13,SUM(ISNULL(PdvI_13,0)) pdv_13, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_22,0)) osn_22,SUM(ISNULL(PdvI_22,0)) pdv_22, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_23,0)) osn_23,SUM(ISNULL(PdvI_23,0)) pdv_23, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_25,0)) osn_25,SUM(ISNULL(PdvI_25,0)) pdv_25, " & vbLf & _
			vbTab & vbTab & "cast(floor(cast(MAX(datumrac)  as float)) as datetime) AS datumrac " & vbLf & _
			"FROM  " & vbLf & _
			"( " & vbLf & _
			"SELECT * " & vbLf & _
			"FROM " & vbLf & _
			"( " & vbLf & _
			"SELECT rs.mt,rs.brojr1,a.pb  oib,'' sifra,rs.brojracuna , rs.iznos,rs.kupac, " & vbLf & _
			vbTab & "rporpdv.osn_pdv,rporpdv.Iznos_pdv,rporpdv.PorezID,ppdv.pdvo,ppdv.pdvi ,rporppt.Iznos_ppot,rporppt.stopa PPT_Stopa,DatumRac " & vbLf & _
			"FROM  " & vbLf & _
			"(SELECT MAX(mprglava.mt) mt,mprglava.brojr1,SUM((kolicina*mpc*(1-(mprstavke.popust/100)))*(1-(mprglava.popust/100))) iznos ,MAX(mprglava.BrojR1) brojracuna,MAX(mprglava.kupac) kupac,MAX(mprglava.DatumFakture) DatumRac " & vbLf & _
			" FROM mprstavke  " & vbLf & _
			" LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID  " & vbLf & _
			" WHERE mprglava.BrojR1<>0 AND Kupac<>0 AND mprglava.DatumFakture BETWEEN @datum_od AND @datum_do GROUP BY mprglava.brojr1 ) rs  " & vbLf & _
			"LEFT JOIN config ON 1=1 " & vbLf & _
			"LEFT JOIN (SELECT mprglava.brojr1,PorezID,SUM(Osnovica) osn_pdv,SUM(IznosPoreza) Iznos_pdv  " & vbLf & _
			vbTab & vbTab & vbTab & "FROM dbo.MPRPorezi  " & vbLf & _
			vbTab & vbTab & vbTab & "LEFT JOIN dbo.MPRGlava ON dbo.mprporezi.ID = dbo.MPRGlava.ID  " & vbLf & _
			vbTab & vbTab & vbTab & "WHERE mprglava.BrojR1<>0 AND Kupac<>0 AND mprporezi.VrstaPoreza=0 AND mprglava.DatumFakture BETWEEN @datum_od AND @datum_do " & vbLf & _
			vbTab & vbTab & vbTab & "GROUP BY mprglava.brojr1,mprporezi.PorezID ) rporpdv ON rs.brojr1=rporpdv.brojr1  " & vbLf & _
			"LEFT JOIN (SELECT mprglava.brojr1,MAX(stopa) stopa,SUM(IznosPoreza) Iznos_ppot " & vbLf & _
			vbTab & vbTab & vbTab & "FROM dbo.MPRPorezi  " & vbLf & _
			vbTab & vbTab & vbTab & "LEFT JOIN dbo.MPRGlava ON dbo.mprporezi.ID = dbo.MPRGlava.ID  " & vbLf & _
			vbTab & vbTab & vbTab & "WHERE mprglava.BrojR1<>0 AND Kupac<>0 AND mprporezi.VrstaPoreza=1 AND mprglava.DatumFakture BETWEEN @datum_od AND @datum_do  " & vbLf & _
			vbTab & vbTab & vbTab & "GROUP BY mprglava.brojr1 ) rporppt ON rs.brojr1=rporppt.brojr1  " & vbLf & _
			"LEFT JOIN (SELECT id,'PdvO_'+ LTRIM(CAST(CONVERT(INT, stopa) AS VARCHAR(5))) PdvO,'PdvI_'+ LTRIM(CAST(CONVERT(INT, stopa) AS VARCHAR(5))) PdvI FROM dbo.PoreziPDV ) ppdv ON rporpdv.PorezID=ppdv.ID " & vbLf & _
			"LEFT JOIN adresar a ON rs.kupac=a.ID " & vbLf & _
			") promet " & vbLf & _
			"PIVOT  " & vbLf & _
			vbTab & vbTab & vbTab & "( SUM (osn_pdv) " & vbLf & _
			vbTab & vbTab & vbTab & vbTab & "FOR pdvo  IN ([PdvO_5],[PdvO_10],[PdvO_13],[PdvO_22],[PdvO_23],[PdvO_25] )) AS pvt1 " & vbLf & _
			"PIVOT  " & vbLf & _
			vbTab & vbTab & vbTab & "( SUM (Iznos_pdv) " & vbLf & _
			vbTab & vbTab & vbTab & vbTab & "FOR pdvi  IN ([PdvI_5],[PdvI_10],[PdvI_13],[PdvI_22],[PdvI_23],[PdvI_25] )) AS pvt2 )xx " & vbLf & _
			"GROUP BY xx.mt,xx.brojr1 " & vbLf & _
			"UNION ALL  " & vbLf & _
			"SELECT mt,id,MAX(oib) oib,CAST(MAX(brojracuna) AS VARCHAR(20)) brojracuna,MAX(iznos) iznos,MAX(ISNULL(Iznos_ppot,0)) ppot, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_5,0)) osn_5,SUM(ISNULL(PdvI_5,0)) pdv_5, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_10,0)) osn_10,SUM(ISNULL(PdvI_10,0)) pdv_10, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_13,0)) osn_13,SUM(ISNULL(PdvI_13,0)) pdv_13, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_22,0)) osn_22,SUM(ISNULL(PdvI_22,0)) pdv_22, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_23,0)) osn_23,SUM(ISNULL(PdvI_23,0)) pdv_23, " & vbLf & _
			vbTab & vbTab & "SUM(ISNULL(PdvO_25,0)) osn_25,SUM(ISNULL(PdvI_25,0)) pdv_25, " & vbLf & _
			vbTab & vbTab & "cast(floor(cast(MAX(datumrac)  as float)) as datetime) AS datumrac " & vbLf & _
			"FROM  " & vbLf & _
			"( " & vbLf & _
			"SELECT * " & vbLf & _
			"FROM " & vbLf & _
			"( " & vbLf & _
			"SELECT rs.mt,rs.id,a.pb  oib,'' sifra,rs.brojracuna , rs.iznos,rs.kupac,rs.DatumRac, " & vbLf & _
			vbTab & "rporpdv.osn_pdv,rporpdv.Iznos_pdv,rporpdv.PorezID,ppdv.pdvo,ppdv.pdvi ,0 Iznos_ppot,0 PPT_Stopa " & vbLf & _
			"FROM  " & vbLf & _
			"(SELECT MAX(vprglava.mt) mt,vprglava.id,SUM(kolicina*VPC)+SUM(PDVIznos) iznos ,MAX(dbo.VPRGlava.Broj) brojracuna,MAX(dbo.VPRGlava.PartnerID) kupac,MAX(dbo.VPRGlava.Datum) DatumRac " & vbLf & _
			" FROM dbo.VPRStavke  " & vbLf & _
			" LEFT JOIN dbo.vprglava ON dbo.VPRStavke.ID = dbo.VPRGlava.ID  " & vbLf & _
			" WHERE  vprglava.datum BETWEEN @datum_od AND @datum_do GROUP BY dbo.VPRGlava.id ) rs  " & vbLf & _
			"LEFT JOIN config ON 1=1 " & vbLf & _
			"LEFT JOIN (SELECT vprglava.id,PDVID PorezID,SUM(kolicina*vpc) osn_pdv,SUM(PDVIznos) Iznos_pdv  " & vbLf & _
			vbTab & vbTab & vbTab & "FROM dbo.VPRStavke  " & vbLf & _
			vbTab & vbTab & vbTab & "LEFT JOIN dbo.vprglava ON dbo.VPRStavke.ID = dbo.vprglava.ID  " & vbLf & _
			vbTab & vbTab & vbTab & "WHERE  vprglava.datum BETWEEN @datum_od AND @datum_do " & vbLf & _
			vbTab & vbTab & vbTab & "GROUP BY vprglava.id,dbo.VPRStavke.PDVID ) rporpdv ON rs.id=rporpdv.id  " & vbLf & _
			"LEFT JOIN (SELECT id,'PdvO_'+ LTRIM(CAST(CONVERT(INT, stopa) AS VARCHAR(5))) PdvO,'PdvI_'+ LTRIM(CAST(CONVERT(INT, stopa) AS VARCHAR(5))) PdvI FROM dbo.PoreziPDV ) ppdv ON rporpdv.PorezID=ppdv.ID " & vbLf & _
			"LEFT JOIN adresar a ON rs.kupac=a.ID " & vbLf & _
			") promet " & vbLf & _
			"PIVOT  " & vbLf & _
			vbTab & vbTab & vbTab & "( SUM (osn_pdv) " & vbLf & _
			vbTab & vbTab & vbTab & vbTab & "FOR pdvo  IN ([PdvO_5],[PdvO_10],[PdvO_13],[PdvO_22],[PdvO_23],[PdvO_25] )) AS pvt1 " & vbLf & _
			"PIVOT  " & vbLf & _
			vbTab & vbTab & vbTab & "( SUM (Iznos_pdv) " & vbLf & _
			vbTab & vbTab & vbTab & vbTab & "FOR pdvi  IN ([PdvI_5],[PdvI_10],[PdvI_13],[PdvI_22],[PdvI_23],[PdvI_25] )) AS pvt2 )xx " & vbLf & _
			"GROUP BY xx.mt,xx.id " & vbLf & _
			")sve " & vbLf & _
			"LEFT JOIN mt ON sve.mt=mt.mt " & vbLf & _
			"WHERE sve.mt=@mt OR @mt=0 " & vbLf & _
			"ORDER BY sve.mt,sve.DatumRac " & vbLf & _
			"End"
		
		' A tax rate becomes a column name by converting it to INT. For example, 25.00 gives
		' PdvO_25 and PdvI_25, and 5.50 would give PdvO_5. A rate whose name is not in the six
		' listed columns adds nothing to any osn_ or pdv_ column, but it is still included in
		' iznos. Before the pivots there is one row per tax rate. For example, 25% with base 100
		' and tax 25, and 13% with base 50 and tax 6.5, become osn_25 = 100, pdv_25 = 25, osn_13 =
		' 50 and pdv_13 = 6.5 after the outer SUM.
		Try
			' Because iznos is repeated on every tax-rate row, it is taken with MAX rather than
			' SUM. A retail line contributes kolicina*mpc*(1 - line discount/100)*(1 - header
			' discount/100): for example, 2 × 10.00 with 10% and 5% gives 20 × 0.9 × 0.95 = 17.10.
			' In the first block, the receipt range MIN-MAX is taken over all MPRGlava rows of
			' that location and month, including R1 receipts. Months are grouped by year as well,
			' so January of two years yields two rows with id 1, which differ only in datumrac.
			Call ExecuteSQLStmt(strSql)
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Runs one statement that returns no rows. Every procedure builder in this module calls it.
	''' </summary>
	Private Sub ExecuteSQLStmt(ByVal sql As String)
		' Being Private inside a Partial Module, it can also be called from the other parts of
		' modSQLProcedure, but not from other modules.
		Dim sqlSTMT As SqlCommand
		
		' The shared connection is always closed and reopened, so the statement starts on a
		' freshly opened connection. Closing it also ends any transaction still open on it.
		If myConnection.State = ConnectionState.Open Then myConnection.Close()
		' If Open throws, the exception leaves this method before any command is built and reaches
		' the caller's Try. After a successful call the connection stays open until the next call
		' closes it.
		myConnection.Open()
		
		' The command is tied to modPCKasa.mTransaction, which must be Nothing or belong to
		' myConnection. Otherwise ExecuteNonQuery throws an exception that is not a SqlException.
		sqlSTMT = New SqlCommand(sql, myConnection, modPCKasa.mTransaction)
		' SQL errors stop here, so the Try blocks in the callers only see failures such as the
		' connection not opening.
		Try
			' The affected-row count is discarded. No CommandTimeout is set, so the SqlCommand
			' default of 30 seconds applies, and a timeout arrives as a SqlException that is
			' absorbed here like any other SQL error.
			sqlSTMT.ExecuteNonQuery()
		Catch e As SqlException
		End Try
		
	End Sub
End Module
