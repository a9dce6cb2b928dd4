' Installs the AzurirajNC stored procedure, which rewrites the nc column of document rows for one
' @MT within a window that ends at @dateEnd. The procedure fills the temporary table #tempstanjeX
' by calling DajNCpoDanima, which prcDajNCPoDanima installs, and then updates rows with the latest
' nc it finds there for each article. The table is loaded four times in all, so each group of
' updates sees the nc values the previous group wrote. ProizvodnjaN feeds ProizvodnjaS, and both
' feed the later passes over MPR, Racuni, H_, Otpremnica, Otpis, VPR, Medjuskl and Izdatnice rows.
' Because INSERT ... EXEC supplies the rows, the callee must return exactly the fourteen columns
' listed, in that order.
Partial Module modSQLProcedure

    ''' <summary>
    ''' Reinstalls the stored procedure AzurirajNC on every call by dropping and recreating it. The
    ''' routine changes no document data itself; the updates happen only when the procedure is
    ''' executed.
    ''' </summary>
    Sub prcAzurirajNC()
        ' Inside the SQL, @DatumLock is the newest Lock.LockDatum for @MT on or before @dateEnd,
        ' but it is never earlier than @dateStart. With no such lock row it is @dateStart. For
        ' example, a start on day 10 with a latest lock on day 15 moves the window to day 15,
        ' while a lock on day 5 leaves it at day 10. Every UPDATE limits its rows to that window.
        ' #tempstanjeX is still always filled from @dateprvi, the first of January of @dateStart's
        ' year, so costs built up earlier in that year are still found.
        Dim sSQL As String

        ' DROP and CREATE are sent as separate statements because CREATE PROCEDURE has to be the
        ' first statement in its batch.
        sSQL = "DROP PROCEDURE [dbo].[AzurirajNC]"
        ' The drop fails when the procedure does not exist yet, such as on a first install. That
        ' error is swallowed so the create still runs.
        Try
            ' Once this drop has run, every call to AzurirajNC fails until the create below
            ' succeeds. The create itself is accepted even when DajNCpoDanima or AzurirajSmartComm
            ' does not exist yet, because SQL Server resolves called procedures only when their
            ' EXEC runs. The failure then shows up later, when AzurirajNC is executed.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try


        ' The SQL text goes as one batch that starts with CREATE PROCEDURE. T-SQL ends a procedure
        ' body only at the end of the batch, not at the outer END. So the closing EXEC
        ' AzurirajSmartComm with @MT, @DatumLock and @dateEnd is stored in AzurirajNC and runs as
        ' its last step.
        sSQL = "CREATE PROCEDURE [dbo].[AzurirajNC] " & vbLf &
               "@MT INT, " & vbLf &
               "@dateStart DATETIME, " & vbLf &
               "@dateEnd DATETIME, " & vbLf &
               "@idartikla BIGINT, " & vbLf &
               "@vrstaArtikla INT, " & vbLf &
               "@tip_nc INT, -- 1 prosjeena ponderirana , 2- 'prosjeena po ulazima , " & vbLf &
               "@VPCInterna INT -- 1 tretira kao NC zaduĹľenja , 0- tretira samo kao info cijenu " & vbLf &
               "AS " & vbLf &
               "BEGIN " & vbLf &
               "DECLARE @dateprvi AS DATETIME " & vbLf &
               "SET @dateprvi = CAST(YEAR(@dateStart) AS VARCHAR(4))+'-01-01' " & vbLf &
               "DECLARE @DatumLock datetime " & vbLf &
               "DECLARE @zadnji_lock datetime " & vbLf &
               "--SELECT TOP(1) @DatumLock = LockDatum from Lock " & vbLf &
               "--where MT= @MT and LockDatum <= @DateEnd " & vbLf &
               "--ORDER BY LockDatum DESC " & vbLf &
               "--SET @DatumLock = ISNULL(@DatumLock,@dateStart ) " & vbLf &
               "SELECT TOP(1) @zadnji_lock = LockDatum from Lock " & vbLf &
               "where MT= @MT and LockDatum <= @DateEnd " & vbLf &
               "ORDER BY LockDatum DESC " & vbLf &
               "if @zadnji_lock IS NULL " & vbLf &
               "set @DatumLock =@dateStart " & vbLf &
               "else if @zadnji_lock <= @dateStart " & vbLf &
               "set @DatumLock =@dateStart " & vbLf &
               "else if @zadnji_lock > @dateStart " & vbLf &
               "set @DatumLock = @zadnji_lock " & vbLf &
               "CREATE TABLE #tempstanjeX (idartikla BIGINT,saldo DECIMAL (18,4),nc DECIMAL(18,5),UkUlaz DECIMAL(18,4),UkIzlaz DECIMAL(18,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,datum DATETIME,nabava DECIMAL(18,3),zaliha DECIMAL(18,3)) " & vbLf &
               "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & vbLf &
               "EXEC DajNCpoDanima @MT,@dateprvi ,@dateEnd ,0,100,@tip_nc " & vbLf &
               "-- UPDATE Proizvodnja " & vbLf &
               "----- proizvodnja N za artikle u 3 ili 93 ali koji u normativu nemaju 3 ili 93 i ps1.IDArtiklaStvarni=ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaN SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=pn.IDSastojka and tsx.datum<=pg.datumzaklj ORDER BY tsx.Datum DESC ),0) " & vbLf &
               "FROM dbo.ProizvodnjaN pn " & vbLf &
               "INNER JOIN proizvodnjas ps ON pn.Id=ps.IDGlave AND pn.BrStavke=ps.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg ON ps.IDGlave=pg.ID " & vbLf &
               "LEFT JOIN artikli apn ON pn.IDSastojka=apn.ID " & vbLf &
               "LEFT JOIN artikli aps ON ps.IDArtikla=aps.id " & vbLf &
               "INNER JOIN ( " & vbLf &
               "SELECT ps1.IDGlave,ps1.BrStavke,MAX(ps1.idartikla) idartikla FROM proizvodnjas ps1 " & vbLf &
               "LEFT JOIN proizvodnjan pn1 ON ps1.IDGlave=pn1.Id AND ps1.BrStavke=pn1.BrStavke " & vbLf &
               "LEFT JOIN artikli apn1 ON pn1.IDSastojka=apn1.id " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg1 ON ps1.IDGlave=pg1.id " & vbLf &
               "WHERE pg1.mt=@MT AND pg1.DatumZaklj BETWEEN @datumLock AND @dateEnd AND ps1.IDArtiklaStvarni=ps1.IDArtikla " & vbLf &
               "GROUP BY ps1.IDGlave,ps1.BrStavke,apn1.vrsta HAVING (apn1.vrsta<>3 AND apn1.vrsta<>93)) x ON ps.IDGlave=x.IDGlave AND ps.BrStavke=x.BrStavke " & vbLf &
               "----- proizvodnja N za artikle u 3 ili 93 ali koji u normativu nemaju 3 ili 93 i ps1.IDArtiklaStvarni<>ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaN SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=pn.IDSastojka and tsx.datum<=pg.datumzaklj ORDER BY tsx.Datum DESC ),0) " & vbLf &
               "FROM dbo.ProizvodnjaN pn " & vbLf &
               "INNER JOIN proizvodnjas ps ON pn.Id=ps.IDGlave AND pn.BrStavke=ps.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg ON ps.IDGlave=pg.ID " & vbLf &
               "LEFT JOIN artikli apn ON pn.IDSastojka=apn.ID " & vbLf &
               "LEFT JOIN artikli aps ON ps.IDArtikla=aps.id " & vbLf &
               "INNER JOIN ( " & vbLf &
               "SELECT ps1.IDGlave,ps1.BrStavke,MAX(ps1.IDArtiklaStvarni) idartikla FROM proizvodnjas ps1 " & vbLf &
               "LEFT JOIN proizvodnjan pn1 ON ps1.IDGlave=pn1.Id AND ps1.BrStavke=pn1.BrStavke " & vbLf &
               "LEFT JOIN artikli apn1 ON pn1.IDSastojka=apn1.id " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg1 ON ps1.IDGlave=pg1.id " & vbLf &
               "WHERE pg1.mt=@MT AND pg1.DatumZaklj BETWEEN @datumLock AND @dateEnd AND ps1.IDArtiklaStvarni<>ps1.IDArtikla " & vbLf &
               "GROUP BY ps1.IDGlave,ps1.BrStavke,apn1.vrsta HAVING (apn1.vrsta<>3 AND apn1.vrsta<>93)) x ON ps.IDGlave=x.IDGlave AND ps.BrStavke=x.BrStavke " & vbLf &
               "----- proizvodnja S za ps1.IDArtiklaStvarni=ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaS " & vbLf &
               "SET NC = CASE " & vbLf &
               "WHEN ( SELECT TOP 1 CASE WHEN ROUND(ISNULL(kps.nc,0),2)<>ROUND(ISNULL(kps.VPCInterna,0),2) AND ISNULL(kps.VPCInterna,0)<>0 AND @VPCInterna=1 THEN ISNULL(kps.VPCInterna,0) ELSE 0 END nc " & vbLf &
               "FROM dbo.KalkulacijeProizvS kps " & vbLf &
               "LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID " & vbLf &
               "WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartikla ORDER BY kpg.DatumZaklj DESC)<>0 " & vbLf &
               "THEN (SELECT TOP 1 ISNULL(kps.VPCInterna,0) FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartikla ORDER BY kpg.DatumZaklj DESC) " & vbLf &
               "ELSE ISNULL(x.NormNC ,0) END " & vbLf &
               "from dbo.ProizvodnjaS ps " & vbLf &
               "inner join " & vbLf &
               "(Select ProizvodnjaN.ID,ProizvodnjaN.BrStavke, Sum(ISNULL(NormativNetto,0) *ISNULL(NC,0)) as NormNC from ProizvodnjaN " & vbLf &
               "where ProizvodnjaN.ID in (Select dbo.ProizvodnjaG.ID from ProizvodnjaG " & vbLf &
               "where MT= @MT and datumzaklj between @datumLock AND @dateEnd " & vbLf &
               "Group By ProizvodnjaG.ID) " & vbLf &
               "group by ProizvodnjaN.ID,ProizvodnjaN.BrStavke)x on ps.IDGlave = x.Id and ps.BrStavke = x.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG rg ON ps.IDGlave=rg.id " & vbLf &
               "LEFT JOIN dbo.Artikli a2 ON ps.IDArtikla =a2.id " & vbLf &
               "WHERE rg.mt=@mt AND rg.datumzaklj BETWEEN @datumLock AND @dateEnd AND ps.IDArtiklaStvarni=ps.IDArtikla " & vbLf &
               "----- proizvodnja S za ps1.IDArtiklaStvarni<>ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaS SET NC = CASE WHEN (SELECT TOP 1 CASE WHEN ROUND(ISNULL(kps.nc,0),2)<>ROUND(ISNULL(kps.VPCInterna,0),2) AND ISNULL(kps.VPCInterna,0)<>0 AND @VPCInterna=1 THEN ISNULL(kps.VPCInterna,0) ELSE 0 END nc FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartiklastvarni ORDER BY kpg.DatumZaklj DESC)<>0 " & vbLf &
               "THEN (SELECT TOP 1 ISNULL(kps.VPCInterna,0) FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartiklastvarni ORDER BY kpg.DatumZaklj DESC) " & vbLf &
               "ELSE ISNULL(x.NormNC ,0) END " & vbLf &
               "from dbo.ProizvodnjaS ps " & vbLf &
               "inner join " & vbLf &
               "(Select ProizvodnjaN.ID,ProizvodnjaN.BrStavke, Sum(ISNULL(NormativNetto,0) *ISNULL(NC,0)) as NormNC from ProizvodnjaN " & vbLf &
               "where ProizvodnjaN.ID in (Select dbo.ProizvodnjaG.ID from ProizvodnjaG " & vbLf &
               "where MT= @MT and datumzaklj between @datumLock AND @dateEnd " & vbLf &
               "Group By ProizvodnjaG.ID) " & vbLf &
               "group by ProizvodnjaN.ID,ProizvodnjaN.BrStavke)x on ps.IDGlave = x.Id and ps.BrStavke = x.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG rg ON ps.IDGlave=rg.id " & vbLf &
               "LEFT JOIN dbo.Artikli a2 ON ps.IDArtikla =a2.id " & vbLf &
               "WHERE rg.mt=@mt AND rg.datumzaklj BETWEEN @datumLock AND @dateEnd AND ps.IDArtiklaStvarni<>ps.IDArtikla " & vbLf &
               "-- " & vbLf &
               "DELETE FROM #tempstanjeX " & vbLf &
               "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,Nabava,Zaliha) " & vbLf &
               "EXEC DajNCpoDanima @MT,@dateprvi ,@dateEnd ,0,100 ,@tip_nc " & vbLf &
               "----- proizvodnja N za artikle u 3 ili 93 ali koji u normativu imaju 3 ili 93 ps1.IDArtiklaStvarni=ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaN SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=pn.IDSastojka and tsx.datum<=pg.datumzaklj ORDER BY tsx.Datum DESC ),0) " & vbLf &
               "FROM dbo.ProizvodnjaN pn " & vbLf &
               "INNER JOIN proizvodnjas ps ON pn.Id=ps.IDGlave AND pn.BrStavke=ps.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg ON ps.IDGlave=pg.ID " & vbLf &
               "LEFT JOIN artikli apn ON pn.IDSastojka=apn.ID " & vbLf &
               "LEFT JOIN artikli aps ON ps.IDArtikla=aps.id " & vbLf &
               "INNER JOIN ( " & vbLf &
               "SELECT ps1.IDGlave,ps1.BrStavke,MAX(ps1.idartikla) idartikla FROM proizvodnjas ps1 " & vbLf &
               "LEFT JOIN proizvodnjan pn1 ON ps1.IDGlave=pn1.Id AND ps1.BrStavke=pn1.BrStavke " & vbLf &
               "LEFT JOIN artikli apn1 ON pn1.IDSastojka=apn1.id " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg1 ON ps1.IDGlave=pg1.id " & vbLf &
               "WHERE pg1.mt=@MT AND pg1.DatumZaklj BETWEEN @datumLock AND @dateEnd AND ps1.IDArtiklaStvarni=ps1.IDArtikla " & vbLf &
               "GROUP BY ps1.IDGlave,ps1.BrStavke,apn1.vrsta HAVING (apn1.vrsta=3 or apn1.vrsta=93)) x ON ps.IDGlave=x.IDGlave AND ps.BrStavke=x.BrStavke " & vbLf &
               "----- proizvodnja N za artikle u 3 ili 93 ali koji u normativu imaju 3 ili 93 ps1.IDArtiklaStvarni<>ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaN SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=pn.IDSastojka and tsx.datum<=pg.datumzaklj ORDER BY tsx.Datum DESC ),0) " & vbLf &
               "FROM dbo.ProizvodnjaN pn " & vbLf &
               "INNER JOIN proizvodnjas ps ON pn.Id=ps.IDGlave AND pn.BrStavke=ps.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg ON ps.IDGlave=pg.ID " & vbLf &
               "LEFT JOIN artikli apn ON pn.IDSastojka=apn.ID " & vbLf &
               "LEFT JOIN artikli aps ON ps.IDArtikla=aps.id " & vbLf &
               "INNER JOIN ( " & vbLf &
               "SELECT ps1.IDGlave,ps1.BrStavke,MAX(ps1.IDArtiklaStvarni) idartikla FROM proizvodnjas ps1 " & vbLf &
               "LEFT JOIN proizvodnjan pn1 ON ps1.IDGlave=pn1.Id AND ps1.BrStavke=pn1.BrStavke " & vbLf &
               "LEFT JOIN artikli apn1 ON pn1.IDSastojka=apn1.id " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG pg1 ON ps1.IDGlave=pg1.id " & vbLf &
               "WHERE pg1.mt=@MT AND pg1.DatumZaklj BETWEEN @datumLock AND @dateEnd AND ps1.IDArtiklaStvarni<>ps1.IDArtikla " & vbLf &
               "GROUP BY ps1.IDGlave,ps1.BrStavke,apn1.vrsta HAVING (apn1.vrsta=3 or apn1.vrsta=93)) x ON ps.IDGlave=x.IDGlave AND ps.BrStavke=x.BrStavke " & vbLf &
               "----- proizvodnja S za ps1.IDArtiklaStvarni=ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaS SET NC = CASE WHEN (SELECT TOP 1 CASE WHEN ROUND(ISNULL(kps.nc,0),2)<>ROUND(ISNULL(kps.VPCInterna,0),2) AND ISNULL(kps.VPCInterna,0)<>0 AND @VPCInterna=1 THEN ISNULL(kps.VPCInterna,0) ELSE 0 END nc FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartikla ORDER BY kpg.DatumZaklj DESC)<>0 " & vbLf &
               "THEN (SELECT TOP 1 ISNULL(kps.VPCInterna,0) FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartikla ORDER BY kpg.DatumZaklj DESC) " & vbLf &
               "ELSE ISNULL(x.NormNC ,0) END " & vbLf &
               "from dbo.ProizvodnjaS ps " & vbLf &
               "inner join " & vbLf &
               "(Select ProizvodnjaN.ID,ProizvodnjaN.BrStavke, Sum(ISNULL(NormativNetto,0) *ISNULL(NC,0)) as NormNC from ProizvodnjaN " & vbLf &
               "where ProizvodnjaN.ID in (Select dbo.ProizvodnjaG.ID from ProizvodnjaG " & vbLf &
               "where MT= @MT and datumzaklj between @datumLock AND @dateEnd " & vbLf &
               "Group By ProizvodnjaG.ID) " & vbLf &
               "group by ProizvodnjaN.ID,ProizvodnjaN.BrStavke)x on ps.IDGlave = x.Id and ps.BrStavke = x.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG rg ON ps.IDGlave=rg.id " & vbLf &
               "LEFT JOIN dbo.Artikli a2 ON ps.IDArtikla =a2.id " & vbLf &
               "WHERE rg.mt=@mt AND rg.datumzaklj BETWEEN @datumLock AND @dateEnd AND ps.IDArtiklaStvarni=ps.IDArtikla " & vbLf &
               "----- proizvodnja S za ps1.IDArtiklaStvarni<>ps1.IDArtikla " & vbLf &
               "UPDATE dbo.ProizvodnjaS SET NC = CASE WHEN (SELECT TOP 1 CASE WHEN ROUND(ISNULL(kps.nc,0),2)<>ROUND(ISNULL(kps.VPCInterna,0),2) AND ISNULL(kps.VPCInterna,0)<>0 AND @VPCInterna=1 THEN ISNULL(kps.VPCInterna,0) ELSE 0 END nc FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartiklastvarni ORDER BY kpg.DatumZaklj DESC)<>0 " & vbLf &
               "THEN (SELECT TOP 1 ISNULL(kps.VPCInterna,0) FROM dbo.KalkulacijeProizvS kps LEFT JOIN dbo.KalkulacijeProizvG kpg ON kps.ID =kpg.ID WHERE kpg.DatumZaklj <=rg.datumzaklj AND kps.IDArtikla=ps.idartiklastvarni ORDER BY kpg.DatumZaklj DESC) " & vbLf &
               "ELSE ISNULL(x.NormNC ,0) END " & vbLf &
               "from dbo.ProizvodnjaS ps " & vbLf &
               "inner join " & vbLf &
               "(Select ProizvodnjaN.ID,ProizvodnjaN.BrStavke, Sum(ISNULL(NormativNetto,0) *ISNULL(NC,0)) as NormNC from ProizvodnjaN " & vbLf &
               "where ProizvodnjaN.ID in (Select dbo.ProizvodnjaG.ID from ProizvodnjaG " & vbLf &
               "where MT= @MT and datumzaklj between @datumLock AND @dateEnd " & vbLf &
               "Group By ProizvodnjaG.ID) " & vbLf &
               "group by ProizvodnjaN.ID,ProizvodnjaN.BrStavke)x on ps.IDGlave = x.Id and ps.BrStavke = x.BrStavke " & vbLf &
               "LEFT JOIN dbo.ProizvodnjaG rg ON ps.IDGlave=rg.id " & vbLf &
               "LEFT JOIN dbo.Artikli a2 ON ps.IDArtikla =a2.id " & vbLf &
               "WHERE rg.mt=@mt AND rg.datumzaklj BETWEEN @datumLock AND @dateEnd AND ps.IDArtiklaStvarni<>ps.IDArtikla " & vbLf &
               "-- " & vbLf &
               "DELETE FROM #tempstanjeX " & vbLf &
               "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,Nabava,Zaliha) " & vbLf &
               "EXEC DajNCpoDanima @MT,@dateprvi ,@dateEnd ,0,100 ,@tip_nc " & vbLf &
               "-- UPDATE MPRNorm " & vbLf &
               "UPDATE dbo.MPRNorm SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.IDSastojka and tsx.datum<=rg.datum ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.MPRNorm rn " & vbLf &
               "LEFT JOIN dbo.MPRGlava rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.Datum BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "UPDATE dbo.MPRStavke SET NC = case when vrsta<>4 then case when vrsta<>9 and vrsta<>96 then ISNULL(x.NormNC,0) else isnull((SELECT TOP 1 ISNULL(NC,0) FROM #tempstanjeX tsx WHERE tsx.idartikla=rs.IdArtikla and tsx.datum<=rg.datum ORDER BY tsx.Datum DESC ),0) end else ISNULL(ROUND(x.NormNC /Kolicina,5),0) END " & vbLf &
               "from MPRStavke rs left join " & vbLf &
               "(Select MPRNorm.ID,MPRNorm.BrStavke, CASE WHEN MAX(artikli.vrsta)<>4 THEN Sum(ROUND(ISNULL(Normativ,0)*ISNULL(NC,0),5)) ELSE Sum(ROUND(ISNULL(Normativ,0)*ISNULL(NC,0)*ISNULL(kolicina,0),5)) END as NormNC from MPRNorm LEFT JOIN dbo.Artikli ON dbo.MPRNorm.Idartikla = dbo.Artikli.ID " & vbLf &
               "where MPRNorm.ID in (Select MPRGlava.ID from MPRGlava " & vbLf &
               "where MT= @MT " & vbLf &
               "and Datum between @DatumLock AND @dateEnd " & vbLf &
               "Group By MPRGlava.ID) " & vbLf &
               "group by MPRNorm.ID,MPRNorm.BrStavke)x " & vbLf &
               "on rs.ID = x.Id and rs.BrStavke = x.BrStavke " & vbLf &
               "LEFT JOIN dbo.MPRGlava rg ON rs.id=rg.ID " & vbLf &
               "WHERE rg.Datum between @DatumLock AND @dateEnd and rg.mt=@mt " & vbLf &
               "-- UPDATE RacuniNorm " & vbLf &
               "UPDATE dbo.RacuniN SET nc=ISNULL((SELECT TOP 1 ISNULL(NC,0) FROM #tempstanjeX tsx WHERE tsx.idartikla=IDSastojka and tsx.datum<=rg.datum ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.RacuniN rn " & vbLf &
               "LEFT JOIN dbo.RacuniG rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.Datum BETWEEN @DatumLock AND @DateEnd AND rg.mt=@mt " & vbLf &
               "UPDATE dbo.RacuniS SET NC = case when vrsta<>4 then case when vrsta<>9 and vrsta<>96 then ISNULL(x.NormNC,0) else isnull((SELECT TOP 1 ISNULL(NC,0) FROM #tempstanjeX tsx WHERE tsx.idartikla=rs.idartikla and tsx.datum<=rg.datum ORDER BY tsx.Datum DESC ),0) end else ISNULL(ROUND(x.NormNC /Kolicina,5),0) END " & vbLf &
               "from RacuniS rs left join " & vbLf &
               "(Select RacuniN.ID,RacuniN.BrStavke, CASE WHEN MAX(artikli.vrsta)<>4 THEN Sum(ROUND(ISNULL(Normativ,0)*ISNULL(NC,0),5)) ELSE Sum(ROUND(ISNULL(Normativ,0)*ISNULL(NC,0)*ISNULL(kolicina,0),5)) END as NormNC from dbo.RacuniN LEFT JOIN dbo.Artikli ON dbo.RacuniN.Idartikla = dbo.Artikli.ID " & vbLf &
               "where RacuniN.ID in (Select RacuniN.ID from RacuniG " & vbLf &
               "where MT= @MT " & vbLf &
               "and Datum between @DatumLock AND @dateEnd " & vbLf &
               "Group By RacuniG.ID) " & vbLf &
               "group by RacuniN.ID,RacuniN.BrStavke)x " & vbLf &
               "on rs.ID = x.Id and rs.BrStavke = x.BrStavke " & vbLf &
               "LEFT JOIN dbo.RacuniG rg ON rs.id=rg.id " & vbLf &
               "WHERE rg.Datum between @DatumLock AND @dateEnd and rg.mt=@mt " & vbLf &
               "-- UPDATE H_norm " & vbLf &
               "UPDATE dbo.H_Norm SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=IDSastojka and tsx.datum<=rg.datum ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.H_Norm rn " & vbLf &
               "LEFT JOIN dbo.H_glava rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.Datum BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "UPDATE dbo.H_Stavke SET NC = case when vrsta<>4 then case when vrsta<>9 and vrsta<>96 then ISNULL(x.NormNC,0) else isnull((SELECT TOP 1 ISNULL(NC,0) FROM #tempstanjeX tsx WHERE tsx.idartikla=rs.idartikla and tsx.datum<=rg.datum ORDER BY tsx.Datum DESC ),0) end else ISNULL(ROUND(x.NormNC /Kolicina,5),0) END " & vbLf &
               "from H_Stavke rs left join " & vbLf &
               "(Select H_Norm.ID,H_Norm.BrStavke, CASE WHEN MAX(artikli.vrsta)<>4 THEN Sum(ISNULL(Normativ,0)*ISNULL(NC,0)) ELSE Sum(ISNULL(Normativ,0)*ISNULL(NC,0)*ISNULL(kolicina,0)) END as NormNC from dbo.H_Norm LEFT JOIN dbo.Artikli ON dbo.H_Norm .Idartikla = dbo.Artikli.ID " & vbLf &
               "where H_Norm.ID in (Select dbo.H_Glava. ID from H_glava " & vbLf &
               "where MT= @MT " & vbLf &
               "and Datum between @DatumLock AND @dateEnd " & vbLf &
               "Group By H_glava.ID) " & vbLf &
               "group by H_Norm.ID,H_Norm.BrStavke)x " & vbLf &
               "on rs.ID = x.Id and rs.BrStavke = x.BrStavke " & vbLf &
               "AND (rs.Vrsta <> 9 and rs.Vrsta <> 96) " & vbLf &
               "LEFT JOIN dbo.H_Glava rg ON rs.id=rg.id " & vbLf &
               "WHERE rg.Datum between @DatumLock AND @dateEnd and rg.mt=@mt " & vbLf &
               "DELETE FROM #tempstanjeX " & vbLf &
               "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,Nabava,Zaliha) " & vbLf &
               "EXEC DajNCpoDanima @MT,@dateprvi ,@dateEnd ,0,100 ,@tip_nc " & vbLf &
               "-- UPDATE Otpremnice normativi " & vbLf &
               "UPDATE dbo.OtpremnicaN SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idsastojka and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.OtpremnicaN rn " & vbLf &
               "LEFT JOIN dbo.OtpremnicaG rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- UPDATE Otpremnice " & vbLf &
               "UPDATE dbo.OtpremnicaS SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idartikla and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.OtpremnicaS rn " & vbLf &
               "LEFT JOIN dbo.OtpremnicaG rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- UPDATE Otpremnice stavke iz normativa " & vbLf &
               "UPDATE dbo.OtpremnicaS SET nc=ISNULL(onorm.nbv/NULLIF(rn.Kolicina,0),rn.nc) " & vbLf &
               "FROM dbo.OtpremnicaS rn " & vbLf &
               "INNER JOIN (SELECT id,brstavke,MAX(idartikla) idartikla,SUM(kolicina*normativnetto*nc) nbv FROM dbo.OtpremnicaN GROUP BY ID,BrStavke) onorm ON rn.id=onorm.id AND rn.BrStavke=onorm.brstavke " & vbLf &
               "LEFT JOIN dbo.OtpremnicaG rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- UPDATE OTPIS " & vbLf &
               "UPDATE dbo.OtpisS SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idartikla and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.OtpisS rn " & vbLf &
               "LEFT JOIN dbo.OtpisG rg ON rn.IDGlave =rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- VPRacuni " & vbLf &
               "UPDATE dbo.VPRStavke SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idartikla and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.VPRStavke rn " & vbLf &
               "LEFT JOIN dbo.VPRGlava rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- VPRacuni- NORM " & vbLf &
               "UPDATE dbo.VPRNorm SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idartikla and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.VPRNorm rn " & vbLf &
               "LEFT JOIN dbo.VPRGlava rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- VPRacuni Stavke iz NORM " & vbLf &
               "UPDATE dbo.VPRStavke SET nc=CASE WHEN ISNULL(rnorm.nv,0)<>0 THEN ROUND(rnorm.nv/rn.Kolicina,5) ELSE ISNULL(rn.nc,0) END " & vbLf &
               "FROM dbo.VPRStavke rn " & vbLf &
               "LEFT JOIN (SELECT id,BrStavke,SUM(ROUND(kolicina*NormativNetto*nc,5)) NV FROM dbo.VPRNorm GROUP BY id,BrStavke) rnorm ON rn.id=rnorm.id AND rn.BrStavke=rnorm.BrStavke " & vbLf &
               "LEFT JOIN dbo.VPRGlava rg ON rn.id=rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.mt=@MT " & vbLf &
               "-- UPDATE MSI " & vbLf &
               "UPDATE dbo.MedjusklS SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idartikla and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.MedjusklS rn " & vbLf &
               "LEFT JOIN dbo.MedjusklG rg ON rn.IDGlave =rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND rg.Otpremno =@MT AND rg.Ulaz =0 " & vbLf &
               "-- UPDATE IZDATNICA " & vbLf &
               "UPDATE dbo.IzdatniceS SET nc=ISNULL((SELECT TOP 1 NC FROM #tempstanjeX tsx WHERE tsx.idartikla=rn.idartikla and tsx.datum<=rg.datumzaklj ORDER BY tsx.Datum DESC ) ,ISNULL(nc,0)) " & vbLf &
               "FROM dbo.IzdatniceS rn " & vbLf &
               "LEFT JOIN dbo.IzdatniceG rg ON rn.id =rg.ID " & vbLf &
               "WHERE rg.datumzaklj BETWEEN @DatumLock AND @DateEnd AND MT=@MT " & vbLf &
               "END " & vbLf &
               "EXEC AzurirajSmartComm @MT,@DatumLock ,@dateEnd "

        ' Any error from CREATE PROCEDURE is discarded. If the earlier drop succeeded, a failed
        ' create leaves the database without AzurirajNC, and the caller is not told.
        Try
            ' Most updates in the body take nc from the newest #tempstanjeX row for the article
            ' dated on or before the document's Datum or DatumZaklj. For example, with rows on day
            ' 3 at 2.5 and day 8 at 2.7, a document closed on day 6 gets 2.5. When no row
            ' qualifies, ProizvodnjaN and the vrsta 9/96 branches use 0, and most other tables
            ' keep their current nc. For vrsta 4 rows the norm total is divided by Kolicina and
            ' rounded to five places, so 10 over 3 gives 3.33333. ProizvodnjaS takes VPCInterna
            ' only when @VPCInterna is 1 and that price is non-zero and differs from nc at two
            ' decimals.
            ExecuteSQLStmt(sSQL)
        Catch
        End Try

    End Sub

End Module
