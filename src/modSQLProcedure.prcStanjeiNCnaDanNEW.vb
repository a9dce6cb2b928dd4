' Installs, through two ExecuteSQLStmt calls, a SQL Server procedure that reports stock per
' article at a cutoff date for one location (@MT) and one store type. Each article starts from the
' newest closed full inventory (VrstaInventure = 1) on or before @dateEnd, kept separately for 'U'
' and non-'U' stores. Signed quantities and purchase values from closed documents and their storno
' entries are then added up to @dateEnd. Before 2015-01-01 a cursor does this article by article;
' otherwise one grouped INSERT does it and NC comes from DajNCpoDanima. The final SELECT joins
' Artikli with these totals and with ZadnjeKalkulacijeTRGNew prices, filtered by the flag
' parameters.
Partial Module modSQLProcedure

#Region "Stanjei NC na dan"


    ''' <summary>
    ''' Reinstalls the stored procedure StanjeiNCnaDanNew by dropping it and creating it again from
    ''' the text below. The method does not run the procedure or return anything. Calling it again
    ''' simply replaces the procedure with the same body. Changing the report means editing the SQL
    ''' text and calling this method again.
    ''' </summary>
    Public Sub prcStanjeiNCnaDanNEW()

        ' The same variable holds the DROP text first and then the CREATE text. Each is sent on
        ' its own call.
        Dim strSQL As String

        ' The drop and the create are sent as separate calls because CREATE PROCEDURE must be the
        ' only statement in its batch. Dropping the procedure also removes any permissions granted
        ' on it. After each reinstall, execute rights have to be granted again by whatever grants
        ' them.
        strSQL = "DROP PROCEDURE [dbo].[StanjeiNCnaDanNew]"
        ' The Catch takes every exception type, not only the error for a missing procedure.
        ' Suppose the DROP fails for some other reason while the procedure still exists. The
        ' CREATE below then meets an existing object and fails as well. Its error is discarded
        ' too, so the old body stays installed and the caller gets no sign of it.
        Try
            ' On a database where the procedure does not exist yet, this DROP fails. The empty
            ' Catch lets the first install continue to the CREATE instead of stopping here.
            Call ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

        ' Every fragment ends with vbLf for a reason. The script contains T-SQL "--" comments,
        ' including whole SELECT lines turned into comments, and such a comment runs to the end of
        ' its line. If the fragments were joined without line breaks, everything after the first
        ' "--" would become comment text. The CREATE would then fail or install a truncated body.
        ' Any fragment added later needs the same vbLf.
        strSQL = "CREATE PROCEDURE [dbo].[StanjeiNCnaDanNew] " & vbLf & _
            "@MT INT = 1, " & vbLf & _
            "@dateEnd DATETIME = null, " & vbLf & _
            "@VrstaSkladista nvarchar(100) = 'U', " & vbLf & _
            "@idartikla BIGINT =0, " & vbLf & _
            "@odjel BIGINT=0, " & vbLf & _
            "@dateStart DATETIME = null , " & vbLf & _
            "@tip AS INT, -- 1 samo sa prometom, 2 - svi artikli " & vbLf & _
            "@tip_nc AS INT, " & vbLf & _
            "@hrana_pice AS INT= 3, -- 1 hrana, 2 pice, 3 sve " & vbLf & _
            "@bez_ambalaze int = 1 " & vbLf & _
            "AS " & vbLf & _
            "BEGIN " & vbLf & _
            "DECLARE @Pocetno decimal(18,5) " & vbLf & _
            "DECLARE @DatumInvU datetime " & vbLf & _
            "DECLARE @DatumInvT datetime " & vbLf & _
            "DECLARE @IDInventureU bigint " & vbLf & _
            "DECLARE @IDInventureT BIGINT " & vbLf & _
            "DECLARE @IdArtiklaX AS BIGINT " & vbLf & _
            "DECLARE @DatumInvUX datetime " & vbLf & _
            "DECLARE @DatumInvTX datetime " & vbLf & _
            "SET @Pocetno=0 " & vbLf & _
            "IF @dateEnd IS NULL " & vbLf & _
            "SET @dateEnd = GETDATE() " & vbLf & _
            "IF @dateStart IS NULL " & vbLf & _
            "SET @dateStart = '2010-01-01' " & vbLf & _
            "if @dateStart = '2010-01-01' " & vbLf & _
            "begin " & vbLf & _
            "SELECT TOP(1) @DatumInvU = Datum, @IDInventureU = InventuraG.ID from InventuraG " & vbLf & _
            "where VrstaSkladista ='U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
            "and VrstaInventure = 1 " & vbLf & _
            "ORDER BY DATUM DESC " & vbLf & _
            "SELECT TOP(1) @DatumInvT = Datum, @IDInventureT = InventuraG.ID from InventuraG " & vbLf & _
            "where VrstaSkladista <>'U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
            "and VrstaInventure = 1 " & vbLf & _
            "ORDER BY DATUM DESC " & vbLf & _
            "SET @DatumInvU = ISNULL(@DatumInvU,'2010-01-01') " & vbLf & _
            "SET @IDInventureU = ISNULL(@IDInventureU,-1) " & vbLf & _
            "SET @DatumInvT = ISNULL(@DatumInvT,'2010-01-01') " & vbLf & _
            "SET @IDInventureT = ISNULL(@IDInventureT,-1 ) " & vbLf & _
            "end " & vbLf & _
            "else " & vbLf & _
            "begin " & vbLf & _
            "SET @DatumInvU = @dateStart " & vbLf & _
            "SET @IDInventureU = -1 " & vbLf & _
            "SET @DatumInvT = @dateStart " & vbLf & _
            "SET @IDInventureT = -1 " & vbLf & _
            "SELECT TOP(1) @DatumInvU = Datum, @IDInventureU = InventuraG.ID from InventuraG " & vbLf & _
            "where VrstaSkladista ='U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
            "and VrstaInventure = 1 " & vbLf & _
            "ORDER BY DATUM DESC " & vbLf & _
            "SELECT TOP(1) @DatumInvT = Datum, @IDInventureT = InventuraG.ID from InventuraG " & vbLf & _
            "where VrstaSkladista <>'U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
            "and VrstaInventure = 1 " & vbLf & _
            "ORDER BY DATUM DESC " & vbLf & _
            "end " & vbLf & _
            "CREATE TABLE #tempstanje (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4)) " & vbLf & _
            "IF @dateEnd <'2015-01-01' " & vbLf & _
            "BEGIN " & vbLf & _
            "IF ISNULL(@idartikla,0)=0 " & vbLf & _
            "BEGIN " & vbLf & _
            "INSERT INTO #tempstanje( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,NBVUlaz ,NBVIzlaz ) " & vbLf & _
            "SELECT id,0,0,0,0,@IDInventureU ,@DatumInvU ,@IDInventureT ,@DatumInvT ,Naziv,vrsta,0,0 " & vbLf & _
            "FROM artikli " & vbLf & _
            "WHERE vrsta= CASE @Vrstaskladista " & vbLf & _
            "WHEN 'T' THEN 9 " & vbLf & _
            "WHEN 'U' THEN 2 " & vbLf & _
            "End " & vbLf & _
            "OR " & vbLf & _
            "vrsta= CASE @Vrstaskladista " & vbLf & _
            "WHEN 'T' THEN 96 " & vbLf & _
            "WHEN 'U' THEN 3 " & vbLf & _
            "END " & vbLf & _
            "OR " & vbLf & _
            "vrsta= CASE @Vrstaskladista " & vbLf & _
            "WHEN 'T' THEN 93 " & vbLf & _
            "END " & vbLf & _
            "END " & vbLf & _
            "ELSE " & vbLf & _
            "BEGIN " & vbLf & _
            "INSERT INTO #tempstanje( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,NBVUlaz ,NBVIzlaz ) " & vbLf & _
            "SELECT id,0,0,0,0,@IDInventureU ,@DatumInvU ,@IDInventureT ,@DatumInvT ,Naziv,vrsta,0,0 " & vbLf & _
            "FROM artikli " & vbLf & _
            "WHERE artikli.id=@idartikla " & vbLf & _
            "END " & vbLf & _
            "UPDATE #tempstanje SET id_inv_u = isnull((select top 1 g.Id from inventurag g inner join inventuras s on g.id=s.id  where g.mt=@mt and s.idartikla=ts.idartikla and g.vrstainventure=0 and g.Datum <= @DateEnd and g.Datum > @DatumInvU  AND g.VrstaSkladista ='U' order by g.datum desc),id_inv_u) , " & vbLf & _
            "datum_inv_u =isnull((select top 1 g.datum from inventurag g inner join inventuras s on g.id=s.id  where g.mt=@mt and s.idartikla=ts.idartikla and g.vrstainventure=0 and g.Datum <= @DateEnd and g.Datum > @DatumInvU  AND g.VrstaSkladista ='U' order by g.datum desc),datum_inv_u ) " & vbLf & _
            "FROM #tempstanje ts " & vbLf & _
            "UPDATE #tempstanje SET id_inv_t = isnull((select top 1 g.Id from inventurag g inner join inventuras s on g.id=s.id and s.idartikla=ts.idartikla where g.mt=@mt and g.vrstainventure=0 and g.Datum <= @DateEnd and g.Datum > @DatumInvT  AND g.VrstaSkladista ='T' order by g.datum desc),id_inv_t) , " & vbLf & _
            "datum_inv_t =isnull((select top 1 g.datum from inventurag g inner join inventuras s on g.id=s.id and s.idartikla=ts.idartikla where g.mt=@mt and g.vrstainventure=0 and g.Datum <= @DateEnd and g.Datum > @DatumInvT  AND g.VrstaSkladista ='T' order by g.datum desc),datum_inv_t) " & vbLf & _
            "FROM #tempstanje ts " & vbLf & _
            "UPDATE #tempstanje SET nc=ISNULL(invs.nc,0),saldo=ISNULL(ts.saldo,0)+KolicinaPoslije ,UkUlaz=ISNULL(ts.UkUlaz,0)+invs.KolicinaPoslije ,UkIzlaz=ISNULL(ts.UkIzlaz ,0)+0,NBVUlaz=ISNULL(NBVUlaz ,0)+(invs.KolicinaPoslije *invs.nc),NBVIzlaz =ISNULL(NBVIzlaz ,0)+0 " & vbLf & _
            "FROM #tempstanje ts " & vbLf & _
            "INNER JOIN dbo.InventuraS Invs ON ts.IDArtikla = Invs.IDArtikla AND invs.id=ts.id_inv_u " & vbLf & _
            "UPDATE #tempstanje SET nc=ISNULL(invs.nc,0),saldo=ISNULL(ts.saldo,0)+KolicinaPoslije ,UkUlaz=ISNULL(ts.UkUlaz,0)+invs.KolicinaPoslije ,UkIzlaz=ISNULL(ts.UkIzlaz ,0)+0,NBVUlaz=ISNULL(NBVUlaz ,0)+(invs.KolicinaPoslije *invs.nc),NBVIzlaz =ISNULL(NBVIzlaz ,0)+0 " & vbLf & _
            "FROM #tempstanje ts " & vbLf & _
            "INNER JOIN dbo.InventuraS Invs ON ts.IDArtikla = Invs.IDArtikla AND invs.id=ts.id_inv_T " & vbLf & _
            "DECLARE stanje_cursor CURSOR for " & vbLf & _
            "SELECT idartikla,datum_inv_u ,datum_inv_T  FROM #tempstanje ORDER BY IDArtikla " & vbLf & _
            "OPEN stanje_cursor " & vbLf & _
            "FETCH NEXT FROM stanje_cursor " & vbLf & _
            "INTO @idartiklaX,@datumInvUX,@datumInvTX " & vbLf & _
            "WHILE @@FETCH_STATUS = 0 " & vbLf & _
            "BEGIN " & vbLf & _
            "UPDATE #tempstanje SET  nc=CASE WHEN ncx=0 THEN NC ELSE ncx END , " & vbLf & _
            "saldo=#tempstanje.Saldo +ISNULL(saldoX,0), " & vbLf & _
            "UkUlaz=#tempstanje.UkUlaz+ISNULL(UkUlazX,0), " & vbLf & _
            "UkIzlaz=#tempstanje.UkIzlaz + ISNULL(UkIzlazX,0), " & vbLf & _
            "NBVUlaz =#tempstanje.NBVUlaz +ISNULL(NbvUlX,0), " & vbLf & _
            "NBVIzlaz =#tempstanje .NBVIzlaz + ISNULL(NbvIzlX,0) " & vbLf & _
            "FROM ( " & vbLf & _
            "SELECT ISNULL(Sum(uk),0) as SaldoX, CASE WHEN SUM(UkUlaz)=0 THEN 0 ELSE ISNULL(SUM(NbvUl)/SUM(UkUlaz),0) END as NCX, " & vbLf & _
            "SUM(ISNULL(UkUlaz,0)) UkUlazX,SUM(ISNULL(UkIzlaz,0)) UkIzlazX, " & vbLf & _
            "SUM(ISNULL(NbvUl,0)) NbvUlX,SUM(ISNULL(NbvIzl,0)) NbvIzlX " & vbLf & _
            "FROM " & vbLf & _
            "(     -- PRIMKE " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz,Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- PRIMKE - STORNO " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz,-Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "AND DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,-Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "AND DatumStorno between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--MPRGLAVA Normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*Normativ*nc)AS NBVIzl " & vbLf & _
            "from MprNorm " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
            "WHERE MT= @MT  AND IDSastojka =@idartiklaX " & vbLf & _
            "and Datum  between @DatumInvUX and @dateEnd AND artikli.Vrsta IN (2,3) " & vbLf & _
            "Group By MprNorm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*Normativ*nc)AS NBVIzl " & vbLf & _
            "from MprNorm " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
            "WHERE MT= @MT  AND IDSastojka =@idartiklaX AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvTX and @dateEnd " & vbLf & _
            "Group By MprNorm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- MPRstavke " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "from MprStavke " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
            "where MT= @MT AND idartikla=@idartiklaX  AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvUX and @dateEnd " & vbLf & _
            "Group By MprStavke.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "from MprStavke " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
            "where MT= @MT AND idartikla=@idartiklaX  AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvTX and @dateEnd " & vbLf & _
            "Group By MprStavke.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- RACUNIG Normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*normativ*nc)AS NBVIzl " & vbLf & _
            "from RacuniN " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
            "where MT= @MT AND IDSastojka =@idartiklaX AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvUX and @dateEnd " & vbLf & _
            "Group By RacuniN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*normativ*nc)AS NBVIzl " & vbLf & _
            "from RacuniN " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
            "where MT= @MT AND IDSastojka =@idartiklaX AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvTX and @dateEnd " & vbLf & _
            "Group By RacuniN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "--RACUNIG stavke " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "from RacuniS " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
            "where MT= @MT AND idartikla=@idartiklaX  AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvUX and @dateEnd " & vbLf & _
            "Group By RacuniS.IDArtikla " & vbLf & _
            "UNION all " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "from RacuniS " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
            "where MT= @MT AND idartikla=@idartiklaX  AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvTX and @dateEnd " & vbLf & _
            "Group By RacuniS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPIS " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPIS - storno " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--POVRAT " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvTX and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--POVRAT STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvTX and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- MSU " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- MSU STORNO " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--MSI " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--MSI STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj BETWEEN @DatumInvTX and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "--WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno BETWEEN @DatumInvTX and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE NORMATIVI " & vbLf & _
            "SELECT IDSastojka IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDsastojka " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idsastojka=@idartiklaX " & vbLf & _
            "Group By OtpremnicaN.IDsastojka " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDSastojka IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDsastojka " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj BETWEEN @DatumInvTX and @dateEnd  AND idsastojka=@idartiklaX " & vbLf & _
            "Group By OtpremnicaN.IDsastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE STORNO " & vbLf & _
            "SELECT IDSastojka IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDSastojka " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idsastojka=@idartiklaX " & vbLf & _
            "Group By OtpremnicaN.IDSastojka " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDSastojka IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDSastojka " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno BETWEEN @DatumInvTX and @dateEnd  AND idsastojka=@idartiklaX " & vbLf & _
            "Group By OtpremnicaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "--IZDATNICE " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from izdatniceS " & vbLf & _
            "LEFT JOIN dbo.izdatniceG ON dbo.izdatniceS.ID = dbo.izdatniceG.ID " & vbLf & _
            "WHERE MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By izdatniceS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--IZDATNICE STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from izdatniceS " & vbLf & _
            "LEFT JOIN dbo.izdatniceG ON dbo.izdatniceS.ID = dbo.izdatniceG.ID " & vbLf & _
            "WHERE MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By izdatniceS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--PROIZVODNJA stavke " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--PROIZVODNJA stavke STORNO " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvTX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- PROIZVODNJA normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND IDSastojka =@idartiklaX " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvTX and @dateEnd  AND IDSastojka =@idartiklaX " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- PROIZVODNJA normativi STORNO " & vbLf & _
            "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, -SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,-SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND IDSastojka =@idartiklaX " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, -SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,-SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvTX and @dateEnd  AND IDSastojka =@idartiklaX " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- H_ normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl,SUM(Kolicina*Normativ*nc) AS NBVIzl " & vbLf & _
            "from H_Norm " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
            "where MT= @MT AND IDSastojka =@idartiklaX AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum  between @DatumInvUX and @dateEnd AND IDSastojka =@idartiklaX " & vbLf & _
            "Group By H_Norm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl,SUM(Kolicina*Normativ*nc) AS NBVIzl " & vbLf & _
            "from H_Norm " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
            "where MT= @MT  AND IDSastojka =@idartiklaX AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvTX and @dateEnd AND IDSastojka =@idartiklaX " & vbLf & _
            "Group By H_Norm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- H_ stavke " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from H_Stavke " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
            "WHERE MT= @MT  AND IDArtikla=@idartiklaX AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By H_Stavke.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from H_Stavke " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
            "WHERE MT= @MT AND IDArtikla=@idartiklaX AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvTX and @dateEnd " & vbLf & _
            "Group By H_Stavke.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po primkama " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta = dbo.PrimkeG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 1 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po primkama storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta = dbo.PrimkeG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 1 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po otpisima " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta = dbo.otpisG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 3 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza po otpisima storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta = dbo.otpisG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 3 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po povratima " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.povratG ON dbo.ambalaza_inventar.id_dokumenta = dbo.povratG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 2 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po povratima storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.povratG ON dbo.ambalaza_inventar.id_dokumenta = dbo.povratG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 2 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po medjusklulaz " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=1 and dopremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po medjusklulaz storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=1 and dopremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po medjusklizlaz " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=0 and otpremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po medjusklizlaz storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=0 and otpremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvTX and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- ambalaza i sitni inventar po izdatnicama " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.IzdatniceG ON dbo.ambalaza_inventar.id_dokumenta = dbo.IzdatniceG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 6 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po izdatnicama storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.IzdatniceG ON dbo.ambalaza_inventar.id_dokumenta = dbo.IzdatniceG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 6 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po otpremnicama " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG  ON dbo.ambalaza_inventar.id_dokumenta = dbo.OtpremnicaG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 5 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po otpremnicama storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.ambalaza_inventar.id_dokumenta = dbo.OtpremnicaG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 5 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd AND id_artikla=@idartiklaX " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            ")x)y " & vbLf & _
            "WHERE #tempstanje.IDArtikla =@idartiklaX " & vbLf & _
            "FETCH NEXT FROM stanje_cursor " & vbLf & _
            "INTO @idartiklaX,@datumInvUX,@datumInvTX " & vbLf & _
            "END " & vbLf & _
            "CLOSE stanje_cursor " & vbLf & _
            "DEALLOCATE stanje_cursor " & vbLf & _
            "UPDATE #tempstanje SET nc=CASE WHEN ISNULL(UkUlaz,0)<>0 THEN ISNULL(NBVUlaz,0)/ISNULL(UkUlaz,0) ELSE NC END " & vbLf & _
            "END " & vbLf & _
            "ELSE " & vbLf & _
            "BEGIN " & vbLf & _
            "INSERT INTO #tempstanje( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,NBVUlaz ,NBVIzlaz ) " & vbLf & _
            "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo, CASE WHEN SUM(UkKol)=0 THEN 0 ELSE ISNULL(SUM(UkNC)/SUM(UkKol),0) END as NC, " & vbLf & _
            "SUM(ISNULL(UkUlaz,0)) UkUlaz,SUM(ISNULL(UkIzlaz,0)) UkIzlaz,@IDInventureU id_inv_U,@DatumInvU datum_inv_U,@IDInventureT id_inv_T,@DatumInvT datum_inv_T ,MAX(artikli.Naziv) NazivArtikla,MAX(artikli.vrsta) Vrsta, " & vbLf & _
            "SUM(ISNULL(NbvUl,0)) NbvUl,SUM(ISNULL(NbvIzl,0)) NbvIzl " & vbLf & _
            "from " & vbLf & _
            "(     -- PRIMKE " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz,Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- PRIMKE - STORNO " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz,-Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "AND DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,-Sum(Kolicina*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PrimkeS " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "AND DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
            "Group By PrimkeS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--MPRGLAVA Normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*Normativ*nc)AS NBVIzl " & vbLf & _
            "from MprNorm " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
            "WHERE MT= @MT " & vbLf & _
            "and Datum  between @DatumInvU and @dateEnd AND artikli.Vrsta IN (2,3) " & vbLf & _
            "Group By MprNorm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*Normativ*nc)AS NBVIzl " & vbLf & _
            "from MprNorm " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
            "WHERE MT= @MT   AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By MprNorm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- MPRstavke " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "from MprStavke " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
            "where MT= @MT   AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvU and @dateEnd " & vbLf & _
            "Group By MprStavke.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "from MprStavke " & vbLf & _
            "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
            "where MT= @MT   AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By MprStavke.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- RACUNIG Normativi " & vbLf & _
            "--SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*normativ*nc)AS NBVIzl " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,0 UkIzlaz,0 as NbvUl, 0 AS NBVIzl " & vbLf & _
            "from RacuniN " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvU and @dateEnd " & vbLf & _
            "Group By RacuniN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "--SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*normativ) UkIzlaz,0 as NbvUl, SUM(Kolicina*normativ*nc)AS NBVIzl " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,0 UkIzlaz,0 as NbvUl, 0 AS NBVIzl " & vbLf & _
            "from RacuniN " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By RacuniN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "--RACUNIG stavke " & vbLf & _
            "--SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,SUM(kolicina) UkIzlaz,0 as NbvUl, SUM(Kolicina*nc)AS NBVIzl " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,0 UkIzlaz,0 as NbvUl, 0 AS NBVIzl " & vbLf & _
            "from RacuniS " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvU and @dateEnd " & vbLf & _
            "Group By RacuniS.IDArtikla " & vbLf & _
            "UNION all " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC, 0 UkUlaz,0 UkIzlaz,0 as NbvUl, 0 AS NBVIzl " & vbLf & _
            "from RacuniS " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By RacuniS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPIS " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPIS - storno " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpisS " & vbLf & _
            "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
            "where VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
            "Group By OtpisS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--POVRAT " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--POVRAT STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from PovratS " & vbLf & _
            "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By PovratS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- MSU " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- MSU STORNO " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--MSI " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--MSI STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from MedjusklS " & vbLf & _
            "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By MedjusklS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "--WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "--WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj BETWEEN @DatumInvT and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "--WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaS.IDArtikla " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "--WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno BETWEEN @DatumInvT and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--izdatnice " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from izdatniceS " & vbLf & _
            "LEFT JOIN dbo.izdatniceG ON dbo.izdatniceS.ID = dbo.izdatniceG.ID " & vbLf & _
            "WHERE MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By izdatniceS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--IZDATNICE STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from izdatniceS " & vbLf & _
            "LEFT JOIN dbo.izdatniceG ON dbo.izdatniceS.ID = dbo.izdatniceG.ID " & vbLf & _
            "WHERE MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By izdatniceS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE NORMATIVI (UGO) " & vbLf & _
            "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDSastojka " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 and Storno=0 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd  AND(ISNULL(idsastojka,0)=@idartikla OR @idartikla=0) " & vbLf & _
            "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,-SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDSastojka " & vbLf & _
            "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 AND storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd AND(ISNULL(IDSastojka,0)=@idartikla OR @idartikla=0) " & vbLf & _
            "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
            "UNION ALL --(TRG) " & vbLf & _
            "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDSastojka " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 and Storno=0 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd  AND(ISNULL(idsastojka,0)=@idartikla OR @idartikla=0) " & vbLf & _
            "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,-SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaN " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "LEFT JOIN Artikli on Artikli.ID=OtpremnicaN.IDSastojka " & vbLf & _
            "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf & _
            "and Zakljuceno=1 AND storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvT and @dateEnd AND(ISNULL(IDSastojka,0)=@idartikla OR @idartikla=0) " & vbLf & _
            "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
            "UNION ALL " & vbLf & _
            "--PROIZVODNJA stavke " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--PROIZVODNJA stavke STORNO " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,-SUM(Kolicina*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ProizvodnjaS " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ProizvodnjaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- PROIZVODNJA normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- PROIZVODNJA normativi STORNO " & vbLf & _
            "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, -SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,-SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz, -SUM(Kolicina*NormativNetto) UkIzlaz,0 as NbvUl,-SUM(Kolicina*NormativNetto*nc) AS NBVIzl " & vbLf & _
            "from ProizvodnjaN " & vbLf & _
            "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ProizvodnjaN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- H_ normativi " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl,SUM(Kolicina*Normativ*nc) AS NBVIzl " & vbLf & _
            "from H_Norm " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By H_Norm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ) UkIzlaz,0 as NbvUl,SUM(Kolicina*Normativ*nc) AS NBVIzl " & vbLf & _
            "from H_Norm " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By H_Norm.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "-- H_ stavke " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from H_Stavke " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
            "WHERE MT= @MT AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvU and @dateEnd " & vbLf & _
            "Group By H_Stavke.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from H_Stavke " & vbLf & _
            "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
            "WHERE MT= @MT AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By H_Stavke.IDArtikla " & vbLf & _
            "UNION all " & vbLf & _
            "-- INVENTURA " & vbLf & _
            "SELECT IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,KolicinaPoslije*nc as NbvUl,0 AS NBVIzl " & vbLf & _
            "from InventuraS " & vbLf & _
            "WHERE ID = @IDInventureU " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,KolicinaPoslije*nc as NbvUl,0 AS NBVIzl " & vbLf & _
            "from InventuraS " & vbLf & _
            "WHERE ID = @IDInventureT " & vbLf & _
            "UNION ALL " & vbLf & _
            "--INVENTURA Uskla?enja " & vbLf & _
            "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,sum((KolicinaPoslije-KolicinaPrije)*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from InventuraS " & vbLf & _
            "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure =0 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and Datum between @DatumInvU and @dateEnd " & vbLf & _
            "Group By inventuraS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,sum((KolicinaPoslije-KolicinaPrije)*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from InventuraS " & vbLf & _
            "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT AND VrstaInventure =0 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By inventuraS.IDArtikla " & vbLf & _
            "UNION all " & vbLf & _
            "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
            "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk, -sum(KolicinaPoslije-KolicinaPrije) as UkKol, -sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,-sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,-sum((KolicinaPoslije-KolicinaPrije)*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from InventuraS " & vbLf & _
            "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure =0 " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno between @DatumInvU and @dateEnd " & vbLf & _
            "Group By inventuraS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk, -sum(KolicinaPoslije-KolicinaPrije) as UkKol, -sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,-sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,-sum((KolicinaPoslije-KolicinaPrije)*nc) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from InventuraS " & vbLf & _
            "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT AND VrstaInventure =0 " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno between @DatumInvT and @dateEnd " & vbLf & _
            "Group By inventuraS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po primkama " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta = dbo.PrimkeG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 1 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po primkama storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta = dbo.PrimkeG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 1 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po otpisima " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta = dbo.otpisG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 3 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza po otpisima storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta = dbo.otpisG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 3 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po povratima " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.povratG ON dbo.ambalaza_inventar.id_dokumenta = dbo.povratG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 2 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po povratima storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.povratG ON dbo.ambalaza_inventar.id_dokumenta = dbo.povratG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 2 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po medjusklulaz " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=1 and dopremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po medjusklulaz storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=1 and dopremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po medjusklizlaz " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=0 and otpremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po medjusklizlaz storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(ambalaza_inventar.Ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.Ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.Ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ambalaza_inventar.ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.medjusklG ON dbo.ambalaza_inventar.id_dokumenta = dbo.medjusklG.ID " & vbLf & _
            "where medjusklg.ulaz=0 and otpremno= @mt and vrsta_dokumenta = 4 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po izdatnicama " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.IzdatniceG ON dbo.ambalaza_inventar.id_dokumenta = dbo.IzdatniceG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 6 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po izdatnicama storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.IzdatniceG ON dbo.ambalaza_inventar.id_dokumenta = dbo.IzdatniceG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 6 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "-- ambalaza i sitni inventar po otpremnicama " & vbLf & _
            "SELECT id_artikla IDArtikla, SUM(Ulaz-izlaz) as Uk, Sum(Ulaz-izlaz) as UKKol, Sum((Ulaz-izlaz)*NC) as UkNC,Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG  ON dbo.ambalaza_inventar.id_dokumenta = dbo.OtpremnicaG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 5 " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "AND DatumZaklj  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            "union all " & vbLf & _
            "--ambalaza i sitni inventar po otpremnicama storno " & vbLf & _
            "SELECT id_artikla IDArtikla, -SUM(Ulaz-izlaz) as Uk, -Sum(Ulaz-izlaz) as UKKol, -Sum((Ulaz-izlaz)*NC) as UkNC,-Sum(Ulaz-izlaz) as UKUlaz,0 UkIzlaz,-Sum((ulaz-izlaz)*NC) as NbvUl,0 AS NBVIzl " & vbLf & _
            "from ambalaza_inventar " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.ambalaza_inventar.id_dokumenta = dbo.OtpremnicaG.ID " & vbLf & _
            "where MT= @mt and vrsta_dokumenta = 5 " & vbLf & _
            "and Zakljuceno=1 and Storno = 1 " & vbLf & _
            "AND DatumStorno  between @DatumInvT and @dateEnd " & vbLf & _
            "Group By ambalaza_inventar.id_artikla " & vbLf & _
            ") as Ukupno " & vbLf & _
            "LEFT JOIN artikli ON ukupno.idartikla=artikli.id " & vbLf & _
            "Group by Ukupno.IDArtikla " & vbLf & _
            "IF @dateEnd<'2015-01-01' " & vbLf & _
            "BEGIN " & vbLf & _
            "UPDATE #tempstanje SET NC = CASE WHEN UkUlaz-UkIzlaz=0 THEN CASE WHEN UkUlaz<>0 then ROUND((NBVUlaz/UkUlaz),4)  else nc end ELSE ROUND((NBVUlaz-NBVIzlaz)/(UkUlaz-UkIzlaz),4) END " & vbLf & _
            "END " & vbLf & _
            "ELSE " & vbLf & _
            "BEGIN " & vbLf & _
            "CREATE TABLE #tempstanjeX (idartikla BIGINT,saldo DECIMAL (18,4),nc DECIMAL(18,5),UkUlaz DECIMAL(18,4),UkIzlaz DECIMAL(18,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,datum DATETIME,nabava DECIMAL(18,3),zaliha DECIMAL(18,3)) " & vbLf & _
            "IF @vrstaskladista='U' " & vbLf & _
            "BEGIN " & vbLf & _
            "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & vbLf & _
            "EXEC DajNCpoDanima @MT,@DatumInvU ,@dateEnd ,@idartikla,100,@tip_nc " & vbLf & _
            "END " & vbLf & _
            "ELSE " & vbLf & _
            "BEGIN " & vbLf & _
            "INSERT INTO #tempstanjeX( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & vbLf & _
            "EXEC DajNCpoDanima @MT,@DatumInvT ,@dateEnd ,@idartikla,100,@tip_nc " & vbLf & _
            "END " & vbLf & _
            "UPDATE #tempstanje SET NC =isnull((SELECT TOP 1 nc FROM #tempstanjeX WHERE idartikla=#tempstanje.idartikla AND datum<=@dateEnd ORDER BY datum DESC),isnull(nc,0)) " & vbLf & _
            "DROP TABLE #tempstanjex " & vbLf & _
            "END " & vbLf & _
            "END " & vbLf & _
            "CREATE TABLE #tempmpc (IDArtikla BIGINT,Sifra NVARCHAR(50),EAN NVARCHAR(50),Naziv NVARCHAR(50),Odjel INT,NC DECIMAL(18,4) ,MPC DECIMAL(18,2),Vrsta INT) " & vbLf & _
            "INSERT INTO #tempmpc ( IDArtikla ,Sifra ,EAN ,Naziv ,Odjel ,NC ,MPC ,Vrsta) " & vbLf & _
            "EXEC dbo.ZadnjeKalkulacijeTRGNew @mt,@dateEnd " & vbLf & _
            "SELECT a.id IDArtikla,jmj.nazivjmj jmj,isnull(ts.Saldo,0)Saldo,isnull(ts.NC,0)NC,isnull(ts.UkUlaz,0)UkUlaz,isnull(ts.UkIzlaz,0)UkIzlaz,isnull(ts.id_inv_u,0)id_inv_u,  " & vbLf & _
            "isnull(ts.datum_inv_u,'1900-01-01')datum_inv_u,isnull(ts.id_inv_T,0)id_inv_T,isnull(ts.datum_inv_T,'1900-01-01')datum_inv_T,a.naziv NazivArtikla, " & vbLf & _
            "a.Vrsta,ISNULL(tmpc.mpc,0) AS MPC,ISNULL(a.ODJEL,0) Odjel,ISNULL(o.Naziv,'') OdjelNaziv, " & vbLf & _
            "CASE WHEN @vrstaskladista='U' THEN isnull(ts.saldo*ts.nc,0) ELSE isnull(ts.saldo*tmpc.mpc,0) END Iznos, " & vbLf & _
            "CASE WHEN @vrstaskladista='U' THEN isnull(ts.NbvUlaz,0) ELSE isnull(ts.UkUlaz*tmpc.mpc,0) END uk_ulaz_fin, " & vbLf & _
            "CASE WHEN @vrstaskladista='U' THEN isnull(ts.NbvIzlaz,0) ELSE isnull(ts.UkIzlaz*tmpc.mpc,0) END uk_izlaz_fin, " & vbLf & _
            "ISNULL(E.EAN,'') EAN,a.Porez,a.Ambalaza,pdv.Stopa  PDV_P, a.Sifra,ISNULL(ts.NbvUlaz,0)/CASE WHEN ISNULL(ts.UkUlaz,0)=0 THEN 1 ELSE ts.ukUlaz END ProsUlNC " & vbLf & _
            "from Artikli a " & vbLf & _
            "left join #tempstanje ts on a.ID=ts.IDArtikla " & vbLf & _
            "LEFT JOIN #tempmpc tmpc ON a.id=tmpc.idartikla " & vbLf & _
            "LEFT JOIN dbo.Odjeli o ON a.Odjel =o.ID " & vbLf & _
            "LEFT JOIN dbo.EAN e ON a.id=e.IDArtikla AND ISNULL(GlavniEAN,0)=1 " & vbLf & _
            "LEFT JOIN dbo.PoreziPDV pdv ON a.porez=pdv.ID " & vbLf & _
            "LEFT JOIN dbo.artikli_dodatno on a.ID = Artikli_Dodatno.IDArtikla " & vbLf & _
            "left join jmj on a.jmj=jmj.idjmj " & vbLf & _
            "WHERE (a.vrsta= CASE @Vrstaskladista " & vbLf & _
            "WHEN 'T' THEN 9 " & vbLf & _
            "WHEN 'U' THEN 2 " & vbLf & _
            "End " & vbLf & _
            "OR " & vbLf & _
            "a.vrsta= CASE @Vrstaskladista " & vbLf & _
            "WHEN 'T' THEN 96 " & vbLf & _
            "WHEN 'U' THEN 3 " & vbLf & _
            "END " & vbLf & _
            "OR " & vbLf & _
            "a.vrsta= CASE @Vrstaskladista " & vbLf & _
            "WHEN 'T' THEN 93 " & vbLf & _
            "END ) " & vbLf & _
            "AND (ISNULL(@idartikla,0)=a.id OR ISNULL(@idartikla,0)=0) " & vbLf & _
            "AND (ISNULL(@odjel,0)=a.Odjel OR ISNULL(@odjel,0)=0) " & vbLf & _
            "AND (((ISNULL(ts.UkUlaz,0)<>0 or ISNULL(ts.UkIzlaz,0)<>0) AND ISNULL(@tip,1)=1) OR (ISNULL(@tip,1)=2 AND (ISNULL(a.Aktivan,0)=1) or isnull(ts.saldo,0)<>0)) " & vbLf & _
            "AND ((a.Hrana=1 AND @hrana_pice=1) OR (a.Hrana=0 AND @hrana_pice=2) OR @hrana_pice=3) " & vbLf & _
            "AND (isnull(Artikli_Dodatno.Ambalaza,0) = 0 or @bez_ambalaze = 0) " & vbLf & _
            "order by a.Naziv " & vbLf & _
            "DROP TABLE #tempstanje " & vbLf & _
            "DROP TABLE #tempmpc " & vbLf & _
            "END "
        ' Runs only after the DROP attempt has finished, whether or not it succeeded.
        Try
            ' Any exception from the CREATE is discarded as well, so this method returns normally
            ' whether or not the procedure was installed. If the DROP above succeeded, the old
            ' body is already gone by the time this runs. The only way to confirm the result is to
            ' look in the database. The script is parsed only here, so an error in the SQL text
            ' shows up as a missing procedure rather than as an exception in the caller.
            Call ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try


    End Sub

#End Region

End Module
