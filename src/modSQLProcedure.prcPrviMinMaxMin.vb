' Installs a SQL Server stored procedure that finds, for each article, the first day its stock
' balance fell below zero and the lowest balance it reached. The single Sub builds two T-SQL texts
' in one string variable and passes each to ExecuteSQLStmt: first a DROP, then a CREATE. Inside
' the procedure, data starts from the latest inventory per storage kind. It then passes through a
' union of dated stock movements grouped per article and day, which fills a temporary table. A
' correlated UPDATE turns those rows into running balances, and a final query keeps the negative
' days, collapses them per article and filters by article kind and storage kind.
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports System.Web.UI

Partial Module modSQLProcedure

#Region "Pri?ve min max min"
    ''' <summary>
    ''' Drops and recreates dbo.PrviMinMaxMin, so calling it repeatedly leaves one current
    ''' definition. The procedure returns one row per article that went negative: IdArtikla,
    ''' NazivArtikla, DatumMinusa (first negative day), Dokument and MaxMinus (lowest balance),
    ''' ordered by article name.
    ''' </summary>
    Public Sub prcPrviMinMaxMin()
        ' strSQL holds the DROP text first and is then overwritten with the CREATE text. In the
        ' procedure, two TOP(1) lookups take the inventory with Zakljuceno 1, VrstaInventure 1,
        ' BrInventure 0 and DatumZaklj on or before @dateEnd that has the highest Datum: one for
        ' storage 'U' and one for every other storage kind. Branches limited to storage 'U', or to
        ' article Vrsta 0, 2, 3, 4 or 5, start their window at @DatumInvU, and most others start
        ' at @DatumInvT. If a lookup finds nothing, its date stays @dateStart and its ID stays -1,
        ' so the matching 'INVENTURA PS' branch returns only InventuraS rows with ID -1.
        Dim strSQL As String

        ' CREATE PROCEDURE must be the first statement in its batch. The old procedure is
        ' therefore dropped in a separate call, and the CREATE is sent alone afterwards.
        strSQL = "DROP PROCEDURE [dbo].[PrviMinMaxMin]"
        ' The DROP fails when the procedure does not exist yet, as on a fresh database. The error
        ' is swallowed so the CREATE below still runs.
        Try
            ' The DROP and the CREATE run as two independent calls with nothing binding them
            ' together. If the DROP succeeds and the CREATE below then fails, the database has no
            ' dbo.PrviMinMaxMin until this Sub runs again and the CREATE goes through.
            Call ExecuteSQLStmt(strSQL)
        Catch ex As Exception
        End Try

        ' Movements are bucketed per calendar day. cast(floor(cast(x as float)) as datetime) drops
        ' the time, because a datetime cast to float counts days and the fraction is the time of
        ' day; 45000.75 becomes 45000.0, midnight of the same day. Each branch and the outer GROUP
        ' BY Ukupno.IDArtikla, datum then merge all documents of one article on one day into a
        ' single row, so the order of events within a day is lost.
        strSQL = "CREATE PROCEDURE [dbo].[PrviMinMaxMin] " & vbLf & _
                "-- Add the parameters for the stored procedure here " & vbLf & _
                "@MT INT, " & vbLf & _
                "@dateStart DATETIME , " & vbLf & _
                "@dateEnd DATETIME , " & vbLf & _
                "@VrstaSkladista nvarchar(100) , " & vbLf & _
                "@idartikla BIGINT, " & vbLf & _
                "@odjel BIGINT, " & vbLf & _
                "@VrstaArt INT  -- 0 svi, 1- hrana 2 - piae " & vbLf & _
                "AS " & vbLf & _
                "BEGIN " & vbLf & _
                "-- SET NOCOUNT ON added to prevent extra result sets from " & vbLf & _
                "-- interfering with SELECT statements. " & vbLf & _
                "SET NOCOUNT ON; " & vbLf & _
                "IF @dateEnd IS NULL " & vbLf & _
                    "SET @dateEnd = GETDATE() " & vbLf & _
                "DECLARE @Pocetno decimal(18,5) " & vbLf & _
                "DECLARE @DatumInvU datetime " & vbLf & _
                "DECLARE @IDInventureU bigint " & vbLf & _
                "DECLARE @DatumInvT datetime " & vbLf & _
                "DECLARE @IDInventureT bigint " & vbLf & _
                "SET @Pocetno=0 " & vbLf & _
                "SET @DatumInvU = @dateStart " & vbLf & _
                "SET @IDInventureU = -1 " & vbLf & _
                "SET @DatumInvT = @dateStart " & vbLf & _
                "SET @IDInventureT = -1 " & vbLf & _
                "SELECT TOP(1) @DatumInvU = DatumZaklj, @IDInventureU = InventuraG.ID from InventuraG " & vbLf & _
                "where VrstaSkladista ='U'  and MT= @MT and Zakljuceno=1 and DatumZaklj <= @DateEnd " & vbLf & _
                "and VrstaInventure = 1 AND BrInventure =0 " & vbLf & _
                "ORDER BY DATUM DESC " & vbLf & _
                "SELECT TOP(1) @DatumInvT = DatumZaklj, @IDInventureT = InventuraG.ID from InventuraG " & vbLf & _
                "where VrstaSkladista <>'U'  and MT= @MT and Zakljuceno=1 and DatumZaklj <= @DateEnd " & vbLf & _
                "and VrstaInventure = 1 AND BrInventure =0 " & vbLf & _
                "ORDER BY DATUM DESC " & vbLf & _
                "CREATE TABLE #tempstanje (idartikla BIGINT,saldo DECIMAL (18,4),nc DECIMAL(18,3),UkUlaz DECIMAL(18,4)," & _
                "UkIzlaz DECIMAL(18,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,datum DATETIME,dok NVARCHAR(50),broj BIGINT) " & vbLf & _
                "INSERT INTO #tempstanje( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,dok,broj) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo, CASE WHEN SUM(UkKol)=0 THEN 0 ELSE ISNULL(SUM(UkNC)/SUM(UkKol),0) END as NC, " & vbLf & _
                "SUM(ISNULL(UkUlaz,0)) UkUlaz,SUM(ISNULL(UkIzlaz,0)) UkIzlaz,@IDInventureU id_inv_U,@DatumInvU datum_inv_U,@IDInventureT id_inv_T,@DatumInvT datum_inv_T ,MAX(artikli.Naziv) NazivArtikla,MAX(artikli.vrsta) Vrsta,datum,MIN(dok),MIN(broj) " & vbLf & _
                "from " & vbLf & _
                "( " & vbLf & _
                    "-- PRIMKE " & vbLf & _
                    "SELECT 'PRIMKA' dok,MIN(primkeg.BrojPrimke ) broj,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,cast(floor(cast(MAX(primkeg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "AND Datumzaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By PrimkeS.IDArtikla,cast(floor(cast(primkeg.DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION all " & vbLf & _
                    "SELECT 'PRIMKA STORNO' dok,MIN(primkeg.BrojPrimke ) broj,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,cast(floor(cast(MAX(primkeg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 AND Storno =1 " & vbLf & _
                    "AND DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By PrimkeS.IDArtikla,cast(floor(cast(primkeg.DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PRIMKA' dok,MIN(primkeg.BrojPrimke ) broj,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,cast(floor(cast(MAX(primkeg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "AND DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By PrimkeS.IDArtikla,cast(floor(cast(primkeg.DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PRIMKA STORNO' dok,MIN(primkeg.BrojPrimke ) broj,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,cast(floor(cast(MAX(primkeg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "AND DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By PrimkeS.IDArtikla,cast(floor(cast(primkeg.DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MPRGLAVA Normativi " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(mprglava.BrRacuna) broj, IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ) UkIzlaz,cast(floor(cast(MAX(dbo.MPRGlava .Datum)  as float)) as datetime) datum " & vbLf & _
                    "from MprNorm " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
                    "WHERE MT= @MT  AND artikli.Vrsta IN (0,2,3,4,5) " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By MprNorm.IDSastojka,cast(floor(cast(dbo.MPRGlava .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(mprglava.BrRacuna) broj,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ) UkIzlaz,cast(floor(cast(MAX(dbo.MPRGlava .Datum)  as float)) as datetime) datum " & vbLf & _
                    "from MprNorm " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
                    "WHERE MT= @MT  AND artikli.Vrsta IN (9,96) " & vbLf & _
                    "and Datum between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By MprNorm.IDSastojka,cast(floor(cast(dbo.MPRGlava .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MPRstavke " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(mprglava.BrRacuna) broj,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina) UkIzlaz,cast(floor(cast(MAX(dbo.MPRGlava .Datum)  as float)) as datetime) datum " & vbLf & _
                    "from MprStavke " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (0,2,3,4,5) " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By MprStavke.IDArtikla,cast(floor(cast(dbo.MPRGlava.Datum   as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(mprglava.BrRacuna) broj,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina) UkIzlaz,cast(floor(cast(MAX(dbo.MPRGlava .Datum)  as float)) as datetime) datum " & vbLf & _
                    "from MprStavke " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (9,96) " & vbLf & _
                    "and Datum between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By MprStavke.IDArtikla,cast(floor(cast(dbo.MPRGlava .Datum  as float))  as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- RACUNIG Normativi " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(racunig.BrRacuna) broj,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*normativ) UkIzlaz,cast(floor(cast(MAX(racunig.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from RacuniN " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (0,2,3,4,5) " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By RacuniN.IDSastojka ,cast(floor(cast(dbo.RacuniG .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(racunig.BrRacuna) broj,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*normativ) UkIzlaz,cast(floor(cast(MAX(racunig.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from RacuniN " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (9,96) " & vbLf & _
                    "and Datum between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By RacuniN.IDSastojka,cast(floor(cast(dbo.RacuniG .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--RACUNIG stavke " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(racunig.BrRacuna) broj,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,SUM(kolicina) UkIzlaz,cast(floor(cast(MAX(racunig.Datum )  as float)) as datetime) datum " & vbLf & _
                    "from RacuniS " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (0,2,3,4,5) " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By RacuniS.IDArtikla,cast(floor(cast(dbo.RacuniG .Datum  as float))  as datetime) " & vbLf & _
                    "UNION all " & vbLf & _
                    "SELECT 'RAEUN - KASA' dok,MIN(racunig.BrRacuna) broj,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,SUM(kolicina) UkIzlaz,cast(floor(cast(MAX(racunig.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from RacuniS " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (9,96) " & vbLf & _
                    "and Datum between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By RacuniS.IDArtikla,cast(floor(cast(dbo.RacuniG .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPIS " & vbLf & _
                    "SELECT 'OTPIS' dok,MIN(otpisg.BrojOtpisa ) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(otpisg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By OtpisS.IDArtikla,cast(floor(cast(dbo.OtpisG .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'OTPIS STORNO' dok,MIN(otpisg.BrojOtpisa ) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(otpisg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By OtpisS.IDArtikla,cast(floor(cast(dbo.OtpisG .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'OTPIS' dok,MIN(otpisg.BrojOtpisa ) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(otpisg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By OtpisS.IDArtikla ,cast(floor(cast(dbo.OtpisG .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'OTPIS STORNO' dok,MIN(otpisg.BrojOtpisa ) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(otpisg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By OtpisS.IDArtikla ,cast(floor(cast(dbo.OtpisG .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--POVRAT " & vbLf & _
                    "SELECT 'POVRAT' dok,MIN(povratg.BrojPovrata) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(povratg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By PovratS.IDArtikla ,cast(floor(cast(dbo.PovratG .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'POVRAT STORNO' dok,MIN(povratg.BrojPovrata) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(povratg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By PovratS.IDArtikla ,cast(floor(cast(dbo.PovratG .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'POVRAT' dok,MIN(povratg.BrojPovrata) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(povratg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By PovratS.IDArtikla,cast(floor(cast(dbo.PovratG .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'POVRAT STORNO' dok,MIN(povratg.BrojPovrata) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(povratg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By PovratS.IDArtikla,cast(floor(cast(dbo.PovratG .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MSU " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI ULAZ' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(medjusklg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla ,cast(floor(cast(dbo.MedjusklG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI ULAZ STORNO' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(medjusklg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla ,cast(floor(cast(dbo.MedjusklG  .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI ULAZ' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.MedjusklG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "FROM dbo.MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla ,cast(floor(cast(dbo.MedjusklG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI ULAZ STORNO' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.MedjusklG .DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "FROM dbo.MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla ,cast(floor(cast(dbo.MedjusklG  .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MSI " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI IZLAZ' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(medjusklg.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla,cast(floor(cast(dbo.MedjusklG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI IZLAZ STORNO' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(medjusklg.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla,cast(floor(cast(dbo.MedjusklG  .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI IZLAZ' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(dbo.MedjusklG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla,cast(floor(cast(dbo.MedjusklG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'ME?USKLADIŠNI IZLAZ STORNO' dok,MIN(dbo.MedjusklG.RbMedjuskl ) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(dbo.MedjusklG .DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla,cast(floor(cast(dbo.MedjusklG  .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPREMNICE " & vbLf & _
                    "SELECT 'OTPREMNICA' dok,MIN(dbo.OtpremnicaG .Broj ) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz ,cast(floor(cast(MAX(otpremnicag.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla ,cast(floor(cast(dbo.OtpremnicaG   .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'OTPREMNICA STORNO' dok,MIN(dbo.OtpremnicaG .Broj ) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz ,cast(floor(cast(MAX(otpremnicag.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 AND storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla ,cast(floor(cast(dbo.OtpremnicaG   .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'OTPREMNICA' dok,MIN(dbo.OtpremnicaG .Broj ) broj,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(otpremnicag.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj BETWEEN CASE WHEN @VrstaSkladista='U' THEN @datumInvU ELSE @DatumInvT END  and @dateEnd " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla ,cast(floor(cast(dbo.OtpremnicaG   .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'OTPREMNICA STORNO' dok,MIN(dbo.OtpremnicaG .Broj ) broj,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(otpremnicag.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 AND storno=1 " & vbLf & _
                    "and DatumStorno BETWEEN CASE WHEN @VrstaSkladista='U' THEN @datumInvU ELSE @DatumInvT END  and @dateEnd " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla ,cast(floor(cast(dbo.OtpremnicaG   .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--PROIZVODNJA stavke " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.ProizvodnjaG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla,cast(floor(cast(dbo.ProizvodnjaG.DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA STORNO' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.ProizvodnjaG .DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla,cast(floor(cast(dbo.ProizvodnjaG.DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(proizvodnjag.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla,cast(floor(cast(dbo.ProizvodnjaG.DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA STORNO' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(proizvodnjag.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla,cast(floor(cast(dbo.ProizvodnjaG.DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PROIZVODNJA normativi " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, SUM(Kolicina*NormativNetto) UkIzlaz,cast(floor(cast(MAX(proizvodnjag.DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka ,cast(floor(cast(dbo.ProizvodnjaG.DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA STORNO' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, -SUM(Kolicina*NormativNetto) UkIzlaz,cast(floor(cast(MAX(proizvodnjag.DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka ,cast(floor(cast(dbo.ProizvodnjaG.DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, SUM(Kolicina*NormativNetto) UkIzlaz,cast(floor(cast(MAX(dbo.ProizvodnjaG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka,cast(floor(cast(dbo.ProizvodnjaG.DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'PROIZVODNJA - SASTAVNICA STORNO' dok,MIN(dbo.ProizvodnjaG.BrojProizvodnje ) broj,IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, -SUM(Kolicina*NormativNetto) UkIzlaz,cast(floor(cast(MAX(dbo.ProizvodnjaG .DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka,cast(floor(cast(dbo.ProizvodnjaG.DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- H_ normativi " & vbLf & _
                    "SELECT 'RAEUN - HOTEL' dok,MIN(h_glava.BrRacuna) broj,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ) UkIzlaz,cast(floor(cast(MAX(h_glava.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from H_Norm " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                    "where MT= @MT AND Vrsta IN (0,2,3,4,5) " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By H_Norm.IDSastojka,cast(floor(cast(dbo.H_Glava .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'RAEUN - HOTEL' dok,MIN(h_glava.BrRacuna) broj,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ) UkIzlaz,cast(floor(cast(MAX(h_glava.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from H_Norm " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                    "where MT= @MT AND Vrsta IN (9,96) " & vbLf & _
                    "and Datum between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By H_Norm.IDSastojka,cast(floor(cast(dbo.H_Glava .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- H_ stavke " & vbLf & _
                    "SELECT 'RAEUN - HOTEL' dok,MIN(h_glava.BrRacuna) broj,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(h_glava.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from H_Stavke " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                    "WHERE MT= @MT AND artikli.Vrsta IN (0,2,3,4,5) " & vbLf & _
                    "and Datum between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By H_Stavke.IDArtikla ,cast(floor(cast(dbo.H_Glava .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'RAEUN - HOTEL' dok,MIN(h_glava.BrRacuna) broj,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina) UkIzlaz,cast(floor(cast(MAX(h_glava.Datum)  as float)) as datetime) datum " & vbLf & _
                    "from H_Stavke " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                    "WHERE MT= @MT AND artikli.Vrsta IN (9,96) " & vbLf & _
                    "and Datum between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By H_Stavke.IDArtikla ,cast(floor(cast(dbo.H_Glava .Datum  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "---- INVENTURA POČ.STANJE " & vbLf & _
                    "SELECT 'INVENTURA PS' dok,dbo.InventuraG.BrInventure broj,IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,cast(floor(cast(dbo.InventuraG .Datum as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE inventuras.ID = @IDInventureU " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'INVENTURA PS' dok,dbo.InventuraG.BrInventure broj,IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,cast(floor(cast(dbo.InventuraG .Datum  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE inventuras.ID = @IDInventureT " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- INVENTURA REDOVNA " & vbLf & _
                    "SELECT 'INVENTURA' dok,MIN(dbo.InventuraG.BrInventure ) broj,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, 0 as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.InventuraG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure=1 AND inventuras.id<>@IDInventureU " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla,cast(floor(cast(dbo.InventuraG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'INVENTURA' dok,MIN(dbo.InventuraG.BrInventure ) broj,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, 0 as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.InventuraG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'T' and MT= @MT AND VrstaInventure=1 AND inventuras.id<>@IDInventureT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla,cast(floor(cast(dbo.InventuraG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--INVENTURA Uskla?enja " & vbLf & _
                    "SELECT 'INVENTURA - USKLA?ENJE' dok,MIN(dbo.InventuraG.BrInventure ) broj,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.InventuraG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure=0 " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla,cast(floor(cast(dbo.InventuraG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'INVENTURA - USKLA?ENJE STORNO' dok,MIN(dbo.InventuraG.BrInventure ) broj,IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk, -sum(KolicinaPoslije-KolicinaPrije) as UkKol, -sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,-sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.InventuraG .DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure=0 " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla,cast(floor(cast(dbo.InventuraG  .DatumStorno  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'INVENTURA - USKLA?ENJE' dok,MIN(dbo.InventuraG.BrInventure ) broj,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.InventuraG .DatumZaklj)  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT AND VrstaInventure=0 " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla,cast(floor(cast(dbo.InventuraG  .DatumZaklj  as float)) as datetime) " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT 'INVENTURA - USKLA?ENJE STORNO' dok,MIN(dbo.InventuraG.BrInventure ) broj,IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk, -sum(KolicinaPoslije-KolicinaPrije) as UkKol, -sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,-sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,cast(floor(cast(MAX(dbo.InventuraG .DatumStorno)  as float)) as datetime) datum " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "WHERE VrstaSkladista <> 'U' and MT= @MT AND VrstaInventure=0 " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla,cast(floor(cast(dbo.InventuraG  .DatumStorno  as float)) as datetime) " & vbLf & _
                    ") as Ukupno " & vbLf & _
                    "LEFT JOIN artikli ON ukupno.idartikla=artikli.id " & vbLf & _
                    "Group by Ukupno.IDArtikla,datum " & vbLf & _
                    "UPDATE #tempstanje SET saldo=(SELECT SUM(UkUlaz-UkIzlaz) stanje FROM #tempstanje WHERE idartikla=ts1.idartikla AND datum<=ts1.datum) " & vbLf & _
                    "FROM #tempstanje ts1 " & vbLf & _
                    "SELECT y.IdArtikla,y.NazivArtikla NazivArtikla,y.datum_prvi_minus DatumMinusa,dok +' '+CONVERT(NVARCHAR(30),broj) Dokument,MAX_minus MaxMinus " & vbLf & _
                    "FROM ( " & vbLf & _
                    "SELECT idartikla,MAX(nazivartikla) nazivartikla,MIN(datum_prvi_minus) datum_prvi_minus,MIN(datum_max_minus) datum_max_minus,min(max_minus) max_minus,MAX(dok) dok,MIN(broj) broj " & vbLf & _
                    "FROM ( " & vbLf & _
                    "SELECT TOP 100 PERCENT idartikla,nazivartikla,datum datum_prvi_minus,saldo prvi_minus,'' datum_max_minus,0 max_minus,dok,broj " & vbLf & _
                    "FROM #tempstanje " & vbLf & _
                    "WHERE saldo<0 " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT TOP 100 PERCENT  idartikla,nazivartikla,@dateEnd datum_prvi_minus,0 prvi_minus,datum datum_max_minus,saldo max_minus,'' dok,broj " & vbLf & _
                    "FROM #tempstanje " & vbLf & _
                    "WHERE saldo<0 " & vbLf & _
                    ")x " & vbLf & _
                    "GROUP BY idartikla)y " & vbLf & _
                    "LEFT JOIN dbo.Artikli a ON y.idartikla=a.id " & vbLf & _
                    "WHERE ((ISNULL(@vrstaArt,0)=1 AND ISNULL(a.Hrana,0)=1) OR (ISNULL(@vrstaArt,0)=2 AND ISNULL(a.hrana,0)=0 ) OR ISNULL(@vrstaArt,0)=0) AND " & vbLf & _
                    "((ISNULL(@VrstaSkladista,'')<>'U' AND a.Vrsta IN (9,96)) OR ((ISNULL(@VrstaSkladista,'')='U' AND a.Vrsta IN (2,3)))) " & vbLf & _
                    "ORDER BY nazivartikla " & vbLf & _
                    "DROP TABLE #tempstanje " & vbLf & _
                    "END "
        ' Errors from the CREATE are swallowed too, so this Sub returns normally whether or not
        ' the procedure now exists. Code that needs the procedure has to handle a failing call
        ' itself.
        Try
            ' Each text fragment ends in vbLf so that every T-SQL '--' comment inside it ends on
            ' its own line; without the breaks, the first such comment would swallow the rest of
            ' the procedure. At run time, the UPDATE sets each row's saldo to the sum of UkUlaz
            ' minus UkIzlaz over all of that article's days up to and including its own. Days of
            ' +10, -15 and +8 give balances of 10, -5 and 3. Only the second day is negative, so
            ' DatumMinusa is that day and MaxMinus is -5. Both are taken by MIN, and the @dateEnd
            ' and zero placeholders lose to them.
            Call ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Module
