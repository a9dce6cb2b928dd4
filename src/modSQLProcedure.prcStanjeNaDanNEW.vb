' Rebuilds the stored procedure dbo.StanjeNaDanNew, which reports stock quantity, average purchase
' price and total inflow and outflow per article up to a given date. The method is a single Sub
' that holds the whole procedure as one string and sends it to the database through
' ExecuteSQLStmt. The drop and create are two separate calls in a fixed order, and nothing is
' returned to the caller. The procedure counts from the most recent closed full inventory. It then
' adds every closed document that moves stock after that inventory: receipts, returns, write-offs,
' transfers, delivery notes, production, sales and the ingredients used by recipes. Cancellations
' are subtracted again.
Partial Module modSQLProcedure

    ''' <summary>
    ''' Replaces dbo.StanjeNaDanNew with the text below each time it is called. It returns nothing,
    ''' and callers read the stock through the procedure, not through this method.
    ''' </summary>
    Public Sub prcStanjeNaDanNEW()
        ' strSQL is reused for both statements. Inside the procedure, @dateEnd falls back to
        ' GETDATE() when it is null, so it carries the current time, and documents later on the
        ' same day are still counted. @tip has no default and must be passed, although the later
        ' ISNULL(@tip,1) reads a null as 1. The latest closed full inventory for 'U' and for every
        ' other warehouse kind becomes the starting point. When none exists, the start stays at
        ' 2010-01-01 with ID -1, which matches no InventuraS rows.
        Dim strSQL As String
        
        ' CREATE PROCEDURE fails when the name already exists, so the old procedure is dropped
        ' first and the method can be run again on a database that already has it.
        strSQL = "DROP PROCEDURE [dbo].[StanjeNaDanNew]"
        ' The DROP raises an error when the procedure does not exist yet, for example on a new
        ' database. That error is ignored so the CREATE below still runs.
        Try
            ' The procedure does not exist between this DROP and the CREATE below. Any caller that
            ' executes dbo.StanjeNaDanNew in that gap gets an error from the database.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception
            
        End Try
        ' Every fragment ends with vbLf because the SQL carries its own "--" comments, such as the
        ' one after @tip and the ones before each movement block. A "--" comment runs to the end
        ' of its line, so joining fragments without a line break would comment out the rest of the
        ' procedure. Any new fragment that contains "--" must keep its vbLf and put nothing after
        ' the comment.
        strSQL = "CREATE PROCEDURE [dbo].[StanjeNaDanNew] " & vbLf & _
                 "@MT INT = 1, " & vbLf & _
                 "@dateEnd DATETIME = null, " & vbLf & _
                 "@VrstaSkladista nvarchar(100) = 'U', " & vbLf & _
                 "@idartikla BIGINT =0, " & vbLf & _
                 "@odjel BIGINT=0 , " & vbLf & _
                 "@tip AS INT -- 1 samo sa prometom, 2 - svi artikli " & vbLf & _
                 "AS " & vbLf & _
                 "IF @dateEnd IS NULL " & vbLf & _
                 "SET @dateEnd = GETDATE() " & vbLf & _
                 "DECLARE @Pocetno decimal(18,5) " & vbLf & _
                 "DECLARE @DatumInvU datetime " & vbLf & _
                 "DECLARE @IDInventureU bigint " & vbLf & _
                 "DECLARE @DatumInvT datetime " & vbLf & _
                 "DECLARE @IDInventureT bigint " & vbLf & _
                 "DECLARE @IdArtiklaX AS BIGINT " & vbLf & _
                 "DECLARE @DatumInvUX datetime " & vbLf & _
                 "DECLARE @DatumInvTX datetime " & vbLf & _
                 "SET @Pocetno=0 " & vbLf & _
                 "SET @DatumInvU = '2010-01-01' " & vbLf & _
                 "SET @IDInventureU = -1 " & vbLf & _
                 "SET @DatumInvT = '2010-01-01' " & vbLf & _
                 "SET @IDInventureT = -1 " & vbLf & _
                 "SELECT TOP(1) @DatumInvU = Datum, @IDInventureU = InventuraG.ID from InventuraG " & vbLf & _
                 "where VrstaSkladista ='U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
                 "and VrstaInventure = 1 " & vbLf & _
                 "ORDER BY DATUM DESC " & vbLf & _
                 "SELECT TOP(1) @DatumInvT = Datum, @IDInventureT = InventuraG.ID from InventuraG " & vbLf & _
                 "where VrstaSkladista <>'U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
                 "and VrstaInventure = 1 " & vbLf & _
                 "ORDER BY DATUM DESC " & vbLf & _
                 "BEGIN " & vbLf & _
                "CREATE TABLE #tempstanje (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
                "IF @dateEnd <'2014-01-01' " & vbLf & _
                "BEGIN " & vbLf & _
                                "IF ISNULL(@idartikla,0)=0 " & vbLf & _
                "BEGIN " & vbLf & _
                "INSERT INTO #tempstanje( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,NBVUlaz ,NBVIzlaz,ProsUlNC ) " & vbLf & _
                "SELECT id,0,0,0,0,@IDInventureU ,@DatumInvU ,@IDInventureT ,@DatumInvT ,Naziv,vrsta,0,0,0 " & vbLf & _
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
                "INSERT INTO #tempstanje( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,NBVUlaz ,NBVIzlaz,ProsUlNC ) " & vbLf & _
                "SELECT id,0,0,0,0,@IDInventureU ,@DatumInvU ,@IDInventureT ,@DatumInvT ,Naziv,vrsta,0,0,0 " & vbLf & _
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
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj BETWEEN CASE WHEN @VrstaSkladista='U' THEN @DatumInvUX ELSE @DatumInvTX END  and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvUX and @dateEnd AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno BETWEEN CASE WHEN @VrstaSkladista='U' THEN @DatumInvUX ELSE @DatumInvTX END  and @dateEnd  AND idartikla=@idartiklaX " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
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
            "Group By H_Stavke.IDArtikla )x)y " & vbLf & _
            "WHERE #tempstanje.IDArtikla =@idartiklaX " & vbLf & _
            "FETCH NEXT FROM stanje_cursor " & vbLf & _
                "INTO @idartiklaX,@datumInvUX,@datumInvTX " & vbLf & _
            "END " & vbLf & _
                "CLOSE stanje_cursor " & vbLf & _
            "DEALLOCATE stanje_cursor " & vbLf & _
            "UPDATE #tempstanje SET nc=CASE WHEN ISNULL(UkUlaz,0)<>0 THEN ISNULL(NBVUlaz,0)/ISNULL(UkUlaz,0) ELSE NC END, ProsUlNC=CASE WHEN ISNULL(UkUlaz,0)<>0 THEN ISNULL(NBVUlaz,0)/ISNULL(UkUlaz,0) ELSE NC END " & vbLf & _
            "END " & vbLf & _
            "ELSE " & vbLf & _
            "BEGIN " & vbLf & _
                "INSERT INTO #tempstanje( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,NBVUlaz ,NBVIzlaz,ProsUlNC ) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo, CASE WHEN SUM(UkKol)=0 THEN 0 ELSE ISNULL(SUM(UkNC)/SUM(UkKol),0) END as NC, " & vbLf & _
                "SUM(ISNULL(UkUlaz,0)) UkUlaz,SUM(ISNULL(UkIzlaz,0)) UkIzlaz,@IDInventureU id_inv_U,@DatumInvU datum_inv_U,@IDInventureT id_inv_T,@DatumInvT datum_inv_T ,MAX(artikli.Naziv) NazivArtikla,MAX(artikli.vrsta) Vrsta, " & vbLf & _
                "SUM(ISNULL(NbvUl,0)) NbvUl,SUM(ISNULL(NbvIzl,0)) NbvIzl, case when SUM(ISNULL(UkUlaz,0))=0 then 0 else ISNULL(SUM(NbvUl)/SUM(UkUlaz),0) END as ProsUlNC " & vbLf & _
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
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,0 UkIzlaz,0 as NbvUl, 0 AS NBVIzl " & vbLf & _
            "from RacuniN " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (2,3) " & vbLf & _
            "and Datum between @DatumInvU and @dateEnd " & vbLf & _
            "Group By RacuniN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ), 0 as UKKol, 0 as UkNC ,0 UkUlaz,0 UkIzlaz,0 as NbvUl, 0 AS NBVIzl " & vbLf & _
            "from RacuniN " & vbLf & _
            "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
            "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
            "where MT= @MT AND artikli.Vrsta IN (9,96,93) " & vbLf & _
            "and Datum between @DatumInvT and @dateEnd " & vbLf & _
            "Group By RacuniN.IDSastojka " & vbLf & _
            "UNION ALL " & vbLf & _
            "--RACUNIG stavke " & vbLf & _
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
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj between @DatumInvU and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina) UkIzlaz,0 as NbvUl,SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 " & vbLf & _
            "and DatumZaklj BETWEEN CASE WHEN @VrstaSkladista='U' THEN @DatumInvU ELSE @DatumInvT END  and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "UNION ALL " & vbLf & _
            "--OTPREMNICE STORNO " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno  between @DatumInvU and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
            "union all " & vbLf & _
            "SELECT IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-SUM(Kolicina) UkIzlaz,0 as NbvUl,-SUM(Kolicina*nc) AS NBVIzl " & vbLf & _
            "from OtpremnicaS " & vbLf & _
            "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
            "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf & _
            "and Zakljuceno=1 and Storno=1 " & vbLf & _
            "and DatumStorno BETWEEN CASE WHEN @VrstaSkladista='U' THEN @DatumInvU ELSE @DatumInvT END  and @dateEnd " & vbLf & _
            "Group By OtpremnicaS.IDArtikla " & vbLf & _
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
            "--INVENTURA Usklaðenja " & vbLf & _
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
            "-- INVENTURA USKLAÐENEJ STORNO " & vbLf & _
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
            "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
            "LEFT JOIN artikli ON ukupno.idartikla=artikli.id " & vbLf & _
            "Group by Ukupno.IDArtikla " & vbLf & _
            "END " & vbLf & _
            "SELECT a.id IDArtikla,isnull(Saldo,0)Saldo,isnull(NC,0)NC,isnull(UkUlaz,0)UkUlaz,isnull(UkIzlaz,0)UkIzlaz, " & vbLf & _
            "isnull(id_inv_u,0)id_inv_u,isnull(datum_inv_u,'1900-01-01')datum_inv_u,isnull(id_inv_T,0)id_inv_T,isnull(datum_inv_T,'1900-01-01')datum_inv_T, " & vbLf & _
            "a.Naziv NazivArtikla,a.Vrsta,isnull(ProsUlNC,0)ProsUlNC " & vbLf & _
            "from Artikli a " & vbLf & _
            "left join #tempstanje ts on a.ID=ts.IDArtikla " & vbLf & _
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
                "AND (((ISNULL(ts.UkUlaz,0)<>0 or ISNULL(ts.UkIzlaz,0)<>0) AND ISNULL(@tip,1)=1) OR (ISNULL(@tip,1)=2 AND (ISNULL(a.Aktivan,0)=1 or isnull(ts.saldo,0)<>0))) " & vbLf & _
                "order by a.naziv " & vbLf & _
            "END "
        ' CREATE PROCEDURE must be the first statement of its batch, so it is sent in its own call
        ' rather than appended to the DROP.
        Try
            ' For @dateEnd before 2014-01-01, the procedure loops over each article with a cursor.
            ' A later partial inventory holding that article replaces the start date, and its
            ' counted quantity becomes the opening balance. After 2014, one grouped INSERT sums
            ' all documents. Outputs add negative Uk and positive UkIzlaz, and cancellations flip
            ' both signs. NC is NBVUlaz/UkUlaz, so 10 units at 2.00 plus 5 at 4.00 give 40/15 =
            ' 2.6667. The final SELECT keeps article kinds 2 and 3 for 'U' and 9, 96 and 93 for
            ' 'T'. Any other value matches nothing. With @tip 1 it keeps only articles that moved,
            ' and with @tip 2 it keeps active articles or those with a nonzero balance.
            ExecuteSQLStmt(strSQL)


        Catch ex As Exception
        End Try


    End Sub
End Module
