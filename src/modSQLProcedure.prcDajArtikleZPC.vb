' Installs two T-SQL stored procedures by dropping and recreating each one through ExecuteSQLStmt.
' DajMPCpoDanima lists dated retail and cost prices per item. DajArtikleZPC gathers stock
' movements per item, date and price for one site and period, and fills #tempmpc from
' DajMPCpoDanima by INSERT ... EXEC. It then compares each movement's price with the price in
' force before that date, and rewrites stock and old price on manual price-change records. Because
' SQL Server defers resolving procedure names, the two subs may run in either order, but
' DajMPCpoDanima and StanjeNaDanNew must exist whenever DajArtikleZPC is executed.
Imports System.Data.SqlClient
Imports DevExpress.XtraBars
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Partial Module modSQLProcedure
    ''' <summary>
    ''' Drops and recreates dbo.DajArtikleZPC, which reports per item and date the stock movements
    ''' whose retail price differs from the valid price, and refreshes stock and old price on manual
    ''' price-change records.
    ''' </summary>
    Public Sub prcDajArtikleZPC()
        ' CREATE PROCEDURE fails if the procedure already exists, so it is dropped first.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[DajArtikleZPC]"
        ' On a first install there is nothing to drop. That error is ignored so the create still
        ' runs.
        Try
            ' CREATE PROCEDURE must be the first statement of its batch, so the drop and the
            ' create go through separate ExecuteSQLStmt calls. The Catch takes every exception, so
            ' the caller is never told whether the procedure exists afterwards.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
        ' Each fragment ends with vbLf because the SQL holds "--" comments; without the line
        ' breaks, such a comment would swallow all the text joined after it.
        sSQL = "CREATE PROCEDURE [dbo].[DajArtikleZPC] " & vbLf &
                    "-- Add the parameters for the stored procedure here " & vbLf &
                    "@mt BIGINT , " & vbLf &
                    "@dateStart DATETIME , " & vbLf &
                    "@dateEnd DATETIME , " & vbLf &
                    "@tip AS INT -- 1 samo sa prometom, 2 - svi artikli " & vbLf &
                    "AS " & vbLf &
                    "BEGIN " & vbLf &
                    "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf &
                    "-- interfering with SELECT statements. " & vbLf &
                    "SET NOCOUNT ON; " & vbLf &
                    "-- Insert statements for procedure here " & vbLf &
                    "DECLARE @xID INT " & vbLf &
                    "SET @xID=0 " & vbLf &
                    "CREATE TABLE #tmprpomet (idzpc INT, datum DATETIME ,idartikla BIGINT,mpc DECIMAL (18,2),kolicina_ulaz DECIMAL(20,4),kolicina_izlaz DECIMAL(20,4),mpc_na_dan DECIMAL (18,2),izvor NVARCHAR(3)) " & vbLf &
                    "INSERT INTO #tmprpomet (idzpc,datum ,idartikla , mpc ,kolicina_ulaz,kolicina_izlaz ,mpc_na_dan,izvor ) " & vbLf &
                    "SELECT Row_Number() over (Order by zpc.datum+zpc.idartikla+zpc.mpc) + @xID,zpc.datum,zpc.idartikla,zpc.mpc,zpc.kolicina_ulaz,zpc.kolicina_izlaz,0,izvor FROM ( " & vbLf &
                    "SELECT TOP 100 PERCENT dokumenti.datum,dokumenti.idartikla ,dokumenti.mpc,SUM(dokumenti.kolicina_ulaz) kolicina_ulaz ,SUM(dokumenti.kolicina_izlaz) kolicina_izlaz,MAX(izvor) izvor " & vbLf &
                    "FROM ( " & vbLf &
                    "-- INVENTURE " & vbLf &
                    "SELECT dg.DatumZaklj datum,ds.IDArtikla idartikla,SUM(ds.KolicinaPoslije) kolicina_ulaz,0 kolicina_izlaz, ds.mpc ,'INV' izvor " & vbLf &
                    "FROM dbo.InventuraG dg " & vbLf &
                    "LEFT JOIN dbo.InventuraS ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.DatumZaklj>=@dateStart AND dg.DatumZaklj <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' AND dg.VrstaInventure=1 AND dg.BrInventure <>0 " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno datum,ds.IDArtikla idartikla,SUM(ds.KolicinaPoslije) kolicina_ulaz,0 kolicina_izlaz, ds.mpc ,'INV' izvor " & vbLf &
                    "FROM dbo.InventuraG dg " & vbLf &
                    "LEFT JOIN dbo.InventuraS ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumStorno,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- Kalkulacije " & vbLf &
                    "SELECT dg.RealDatumZaklj datum,ds.IDArtikla idartikla,0 kolicina_ulaz,0 kolicina_izlaz, ds.mpc ,'KAL' izvor " & vbLf &
                    "FROM dbo.KalkulacijeG   dg " & vbLf &
                    "LEFT JOIN dbo.Kalkulacijes ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.RealDatumZaklj >=@dateStart AND dg.RealDatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.SmartCommStatus=2 " & vbLf &
                    "GROUP BY dg.RealDatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- Zapisnici ručni " & vbLf &
                    "SELECT dg.RealDatumZaklj datum,ds.IDArtikla idartikla,SUM(ds.Zaliha)  kolicina_ulaz,0 kolicina_izlaz, ds.NovaMPC  ,'ZAP' izvor " & vbLf &
                    "FROM dbo.Zapisnikg dg " & vbLf &
                    "LEFT JOIN dbo.Zapisniks ds ON dg.ID =ds.IDZapisnika " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.RealDatumZaklj >=@dateStart AND dg.RealDatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.SmartCommStatus=2 AND dg.RucnoKreiran=1 " & vbLf &
                    "GROUP BY dg.RealDatumZaklj,ds.IDArtikla ,ds.NovaMPC " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- MSU " & vbLf &
                    "SELECT dg.DatumZaklj datum,ds.IDArtikla idartikla,SUM(ds.Kolicina) kolicina_ulaz,0 kolicina_izlaz, ds.mpc ,'MSU' izvor " & vbLf &
                    "FROM dbo.MedjusklG   dg " & vbLf &
                    "LEFT JOIN dbo.MedjusklS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.Dopremno =@mt AND dg.DatumZaklj >=@dateStart AND dg.DatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.ulaz=1 AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno datum,ds.IDArtikla idartikla,SUM(ds.Kolicina) kolicina_ulaz,0 kolicina_izlaz, ds.mpc,'MSU' izvor " & vbLf &
                    "FROM dbo.MedjusklG  dg " & vbLf &
                    "LEFT JOIN dbo.MedjusklS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.dopremno=@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.ulaz=1 AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumStorno,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- MSI " & vbLf &
                    "SELECT dg.DatumZaklj datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'MSI' izvor " & vbLf &
                    "FROM dbo.MedjusklG   dg " & vbLf &
                    "LEFT JOIN dbo.MedjusklS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.Otpremno  =@mt AND dg.DatumZaklj >=@dateStart AND dg.DatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.ulaz=0 AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'MSI' izvor " & vbLf &
                    "FROM dbo.MedjusklG  dg " & vbLf &
                    "LEFT JOIN dbo.MedjusklS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.Otpremno =@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.ulaz=0 AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumStorno,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- POVRAT " & vbLf &
                    "SELECT dg.DatumZaklj datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'POV' izvor " & vbLf &
                    "FROM dbo.PovratG  dg " & vbLf &
                    "LEFT JOIN dbo.PovratS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.DatumZaklj >=@dateStart AND dg.DatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'POV' izvor " & vbLf &
                    "FROM dbo.PovratG  dg " & vbLf &
                    "LEFT JOIN dbo.PovratS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt =@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumStorno,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- PRIMKE " & vbLf
        ' The derived table numbers the merged rows into idzpc, starting at 1 because @xID is 0.
        ' Each row gets a distinct number, and the loop later uses these numbers to visit rows one
        ' by one. mpc_na_dan is then set to the newest price from #tempmpc dated strictly before
        ' the movement's date. If an item has no earlier price, mpc_na_dan stays NULL. In the
        ' ZapisnikS update, isnull turns that NULL into a StaraMPC of 0. In the final SELECT,
        ' mpc<>NULL is not true, so such rows are never returned.
        sSQL = sSQL & "/*SELECT dg.DatumZaklj datum,ds.IDArtikla idartikla,SUM(ds.Kolicina) kolicina_ulaz,0 kolicina_izlaz, ds.mpc ,'PRI' izvor " & vbLf &
                    "FROM dbo.PrimkeG   dg " & vbLf &
                    "LEFT JOIN dbo.PrimkeS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.MT =@mt AND dg.DatumZaklj >=@dateStart AND dg.DatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "and dg.ID not in (Select ID from KalkulacijeG where MT=@mt and DeviznaKalk=1 and Datum >=@dateStart AND Datum <=@dateEnd AND Zakljuceno=1) " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno datum,ds.IDArtikla idartikla,SUM(ds.Kolicina) kolicina_ulaz,0 kolicina_izlaz, ds.mpc,'PRI' izvor " & vbLf &
                    "FROM dbo.PrimkeG  dg " & vbLf &
                    "LEFT JOIN dbo.PrimkeS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.MT=@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "and dg.ID not in (Select ID from KalkulacijeG where MT=@mt and DeviznaKalk=1 and DatumStorno >=@dateStart AND DatumStorno <=@dateEnd AND Zakljuceno=1) " & vbLf &
                    "GROUP BY dg.DatumStorno,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL*/ " & vbLf &
                    "-- OTPIS " & vbLf &
                    "SELECT dg.DatumZaklj datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'OTP' izvor " & vbLf &
                    "FROM dbo.OtpisG  dg " & vbLf &
                    "LEFT JOIN dbo.OtpisS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.DatumZaklj >=@dateStart AND dg.DatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'OTP' izvor " & vbLf &
                    "FROM dbo.OtpisG  dg " & vbLf &
                    "LEFT JOIN dbo.OtpisS ds ON dg.ID =ds.IDGlave " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt =@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumStorno ,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- OTPREMNICE " & vbLf &
                    "SELECT dg.DatumZaklj  datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'VPR' izvor " & vbLf &
                    "FROM dbo.OtpremnicaG    dg " & vbLf &
                    "LEFT JOIN dbo.OtpremnicaS ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt  =@mt AND dg.DatumZaklj >=@dateStart AND dg.DatumZaklj  <=@dateEnd AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumZaklj,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION all " & vbLf &
                    "SELECT dg.DatumStorno  datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'VPR' izvor " & vbLf &
                    "FROM dbo.OtpremnicaG  dg " & vbLf &
                    "LEFT JOIN dbo.OtpremnicaS ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt =@mt AND dg.DatumStorno >=@dateStart AND dg.DatumStorno <=@dateEnd AND dg.storno=1 AND dg.Zakljuceno=1 AND a.Vrsta IN (9,96,22) AND dg.VrstaSkladista='T' " & vbLf &
                    "GROUP BY dg.DatumStorno,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- MP RAÈUNI " & vbLf &
                    "SELECT dg.Datum datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'MPR' izvor " & vbLf &
                    "FROM dbo.MPRGlava dg " & vbLf &
                    "LEFT JOIN dbo.MPRStavke ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt=@mt AND dg.datum >=@dateStart AND dg.Datum  <=@dateEnd  AND a.Vrsta IN (9,96,22) " & vbLf &
                    "GROUP BY dg.datum,ds.IDArtikla ,ds.mpc " & vbLf &
                    "UNION ALL " & vbLf &
                    "-- H RAÈUNI " & vbLf &
                    "SELECT dg.Datum datum,ds.IDArtikla idartikla,0 kolicina_ulaz,SUM(ds.Kolicina) kolicina_izlaz, ds.mpc ,'HRC' izvor " & vbLf &
                    "FROM dbo.H_Glava  dg " & vbLf &
                    "LEFT JOIN dbo.H_Stavke ds ON dg.ID =ds.ID " & vbLf &
                    "LEFT JOIN dbo.Artikli a ON ds.IDArtikla =a.id " & vbLf &
                    "WHERE dg.mt =@mt AND dg.Datum >=@dateStart AND dg.Datum <=@dateEnd AND a.Vrsta IN (9,96,22) " & vbLf &
                    "GROUP BY dg.Datum,ds.IDArtikla ,ds.mpc " & vbLf &
                    ")dokumenti " & vbLf &
                    "GROUP BY dokumenti.datum,dokumenti.idartikla ,dokumenti.mpc " & vbLf &
                    "ORDER BY dokumenti.datum ,dokumenti.idartikla) zpc " & vbLf &
                    "--WHERE zpc.kolicina_ulaz <>0 OR zpc.kolicina_izlaz<>0 OR zpc.izvor='KAL' " & vbLf &
                    "--CREATE TABLE #tempmpc (IDArtikla BIGINT,Sifra NVARCHAR(50),EAN NVARCHAR(50),Naziv NVARCHAR(50),Odjel INT,NC DECIMAL(18,4) ,MPC DECIMAL(18,2),Vrsta INT) " & vbLf &
                    "CREATE TABLE #tempstanje (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf &
                    "CREATE TABLE #tempmpc (izvor NVARCHAR(3),RealdatumZaklj DATETIME,mpc DECIMAL(18,2),nc DECIMAL(20,4),IDArtikla BIGINT,id BIGINT ) " & vbLf &
                    "INSERT INTO #tempmpc ( izvor ,RealdatumZaklj ,mpc ,nc ,IDArtikla ,id) " & vbLf &
                    "EXEC dbo.DajMPCpoDanima @mt,@dateEnd " & vbLf &
                    "UPDATE #tmprpomet SET mpc_na_dan=(SELECT TOP 1 MPC FROM #tempmpc WHERE idartikla=tp.idartikla AND RealdatumZaklj<tp.datum ORDER BY idartikla,RealdatumZaklj DESC ) " & vbLf &
                    "FROM #tmprpomet tp " & vbLf &
                    "DECLARE @datum AS DATETIME " & vbLf &
                    "DECLARE @datum_kalk AS DATETIME " & vbLf &
                    "DECLARE @kol_ul DECIMAL (20,4) " & vbLf &
                    "DECLARE @kol_iz DECIMAL (20,4) " & vbLf &
                    "DECLARE @idartikla AS BIGINT " & vbLf &
                    "DECLARE @izvor AS NVARCHAR(3) " & vbLf &
                    "DECLARE @idzpc AS INT " & vbLf &
                    "SET @idzpc =0 " & vbLf &
                    "WHILE @idzpc IS NOT NULL " & vbLf &
                    "BEGIN " & vbLf &
                    "--PRINT 'UŠO' " & vbLf &
                    "SET @idzpc =(SELECT MIN( idzpc) FROM #tmprpomet WHERE idzpc>ISNULL(@idzpc,0) AND (izvor='KAL' OR izvor='ZAP')) " & vbLf &
                    "SELECT  @datum=dateadd(second,-1,datum),@kol_ul =kolicina_ulaz,@kol_iz =kolicina_izlaz,@idartikla =idartikla,@izvor=izvor FROM #tmprpomet WHERE idzpc=@idzpc " & vbLf &
                    "IF @izvor='KAL' OR @izvor='ZAP' " & vbLf &
                    "BEGIN " & vbLf &
                    "DELETE FROM #tempstanje " & vbLf &
                    "INSERT INTO #tempstanje ( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf &
                    "EXEC dbo.StanjeNaDanNew  @MT, @datum,'T', @idartikla,0 ,@tip " & vbLf &
                    "UPDATE #tmprpomet SET kolicina_ulaz =ISNULL(ts.Saldo ,0) " & vbLf &
                    "FROM #tmprpomet  tp " & vbLf &
                    "LEFT JOIN #tempstanje ts ON tp.idartikla=ts.idartikla " & vbLf &
                    "WHERE tp.idzpc=@idzpc " & vbLf &
                    "END " & vbLf &
                    "END " & vbLf &
                    "UPDATE dbo.ZapisnikS SET Zaliha = isnull(tp.kolicina_ulaz,0),StaraMPC =isnull(tp.mpc_na_dan,0) " & vbLf &
                    "from zapisniks ds " & vbLf &
                    "inner JOIN dbo.ZapisnikG dg ON ds.IDZapisnika =dg.id " & vbLf &
                    "left JOIN #tmprpomet tp ON dg.RealDatumZaklj=tp.datum AND tp.izvor='ZAP' AND tp.idartikla=ds.IDArtikla AND tp.datum=dg.RealDatumZaklj " & vbLf &
                    "WHERE dg.mt=@mt  AND dg.Zakljuceno=1 AND dg.SmartCommStatus=2 AND dg.RucnoKreiran=1 AND dg.RealDatumZaklj >=@dateStart AND dg.RealDatumZaklj <=@dateEnd " & vbLf &
                    "DROP TABLE #tempmpc " & vbLf &
                    "DROP TABLE #tempstanje " & vbLf &
                    "SELECT * FROM #tmprpomet WHERE mpc<>mpc_na_dan  AND (kolicina_ulaz<>0 OR kolicina_izlaz<>0) " & vbLf &
                    "DROP TABLE #tmprpomet " & vbLf &
                    "END "
        ' Any error from CREATE is ignored as well. If the drop succeeded and the create fails,
        ' the procedure is left absent.
        Try
            ' When the procedure runs, the WHILE loop walks the KAL and ZAP rows in idzpc order.
            ' For each one it asks StanjeNaDanNew for the item's stock one second before the row's
            ' time, passing @tip through unchanged. For a row at 10:00:00, @datum is 09:59:59, so
            ' that row's own document is not counted. The stock found, or 0 if none, replaces
            ' kolicina_ulaz. Example: a KAL row at 12.50 whose previous price was 11.00, with 4
            ' units on hand, comes out with kolicina_ulaz 4 and is returned. With 0 on hand and no
            ' outflow, it is dropped. ZapisnikS lines that match no ZAP row get Zaliha 0 and
            ' StaraMPC 0.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub prcDajMPCPoDanima()
        ' Dropped first because CREATE PROCEDURE fails on an existing name.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[DajMPCpoDanima]"
        ' The error when the procedure does not exist yet is ignored.
        Try
            ' Between this drop and the create below, any run of DajArtikleZPC fails at its INSERT
            ' ... EXEC, because the procedure it calls does not exist.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
        ' The outer ORDER BY sorts by item and then by date, newest first. The TOP 100 PERCENT ...
        ' ORDER BY inside each branch does not guarantee any order of the combined rows. When two
        ' sources give the same date for one item, their relative order is not fixed.
        sSQL = "CREATE PROCEDURE [dbo].[DajMPCpoDanima] " & vbLf &
                                    "-- Add the parameters for the stored procedure here " & vbLf &
                                    "@MT BIGINT   , " & vbLf &
                                    "@dateEnd DATETIME " & vbLf &
                                    "AS " & vbLf &
                                    "BEGIN " & vbLf &
                                    "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf &
                                    "-- interfering with SELECT statements. " & vbLf &
                                    "SET NOCOUNT ON; " & vbLf &
                                    "-- Insert statements for procedure here " & vbLf &
                                    "SELECT * FROM ( " & vbLf &
                                    "SELECT * FROM (SELECT TOP 100 PERCENT 'K1' izvor, CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END RealDatumZaklj  ,ks.mpc,ks.NC ,ks.IDArtikla,kg.id " & vbLf &
                                    "FROM dbo.Kalkulacijes ks " & vbLf &
                                    "LEFT JOIN dbo.KalkulacijeG kg ON ks.ID =kg.ID " & vbLf &
                                    "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
                                    "ORDER BY kg.RealDatumZaklj   DESC ) k1 " & vbLf &
                                    "UNION ALL " & vbLf &
                                    "SELECT * FROM (SELECT TOP 100 PERCENT  'P1' izvor, KG.RealDatumZaklj  RealDatumZaklj  ,ks.mpc,ks.NC ,ks.IDArtikla,kg.id " & vbLf &
                                    "FROM dbo.KalkulacijeProizvS  ks " & vbLf &
                                    "LEFT JOIN dbo.KalkulacijeProizvG  kg ON ks.ID =kg.ID " & vbLf &
                                    "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
                                    "ORDER BY kg.RealDatumZaklj   DESC ) p1 " & vbLf &
                                    "UNION ALL " & vbLf &
                                    "SELECT * FROM (SELECT TOP 100 PERCENT 'Z1' izvor, kg.DatumZaklj  RealDatumZaklj  ,ks.NovaMPC,ks.NC  ,ks.IDArtikla,kg.id " & vbLf &
                                    "FROM dbo.zapisniks ks " & vbLf &
                                    "LEFT JOIN dbo.zapisnikg kg ON ks.IDZapisnika  =kg.ID " & vbLf &
                                    "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and ISNULL(kg.RucnoKreiran,0) =1 AND kg.DatumZaklj <=@dateEnd " & vbLf &
                                    "ORDER BY kg.DatumZaklj   DESC ) z1 " & vbLf &
                                    "UNION ALL " & vbLf &
                                    "SELECT * FROM (SELECT TOP 100 PERCENT 'PS' izvor, kg.DatumZaklj  RealDatumZaklj  ,ks.MPC ,ks.NC  ,ks.IDArtikla,kg.id " & vbLf &
                                    "FROM dbo.inventuras ks " & vbLf &
                                    "LEFT JOIN dbo.inventurag kg ON ks.ID   =kg.ID " & vbLf &
                                    "LEFT JOIN dbo.Artikli a ON ks.IDArtikla =a.ID " & vbLf &
                                    "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and kg.VrstaInventure=1 AND kg.BrInventure =0 AND kg.DatumZaklj <=@dateEnd AND a.Vrsta IN (9,93,96) " & vbLf &
                                    "ORDER BY kg.DatumZaklj   DESC ) ps )xx " & vbLf &
                                    "ORDER BY xx.idartikla,xx.RealDatumZaklj desc " & vbLf &
                                    "END "
        ' An error here is ignored. A failed create after a successful drop leaves DajMPCpoDanima
        ' missing, and DajArtikleZPC then fails when it runs.
        Try
            ' No branch filters on a start date, so the whole price history up to @dateEnd is
            ' returned. DajArtikleZPC needs that history to find the price in force before the
            ' first movement of its period. Only the inventory branch joins Artikli and filters on
            ' item kind, using its own set of kinds (9, 93, 96). The other three branches return
            ' every item.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

End Module
