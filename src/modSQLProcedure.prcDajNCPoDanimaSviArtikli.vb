' Rebuilds a SQL Server stored procedure that returns, per article and day, a price column nc
' worked out from stock movements since the last closed full inventory. The Sub makes two
' ExecuteSQLStmt calls in order: a drop, then one CREATE whose body is built up piece by piece in
' SqlText. Inside the procedure, 'U' warehouses and all others each get their own start date: the
' latest closed inventory on or before @dateEnd, or @dateStart if there is none. Movement rows go
' into #tempRezultati, are summed per article and day into #tempNCS, get an opening saldo, are
' priced by @tip_nc 1 or 2, and only rows with nc<>0 are returned.
Partial Module modSQLProcedure
    ''' <summary>
    ''' Replaces the stored procedure DajNCpoDanima_SviArtikliiVrste on every call. It drops the old
    ''' one first, then creates it from the text built below.
    ''' </summary>
    Public Sub prcDajNCPoDanimaSviArtikli()
        ' SqlText first holds the DROP text and is then overwritten by the plain assignment that
        ' starts the CREATE. After that, every block must append with SqlText = SqlText & ...; a
        ' block that assigns instead would throw away all the procedure text before it and send a
        ' broken CREATE.
        Dim SqlText As String
        ' DROP PROCEDURE without IF EXISTS raises an error when the procedure is absent. The empty
        ' Catch lets a first install go on to the CREATE.
        SqlText = "DROP PROCEDURE [dbo].[DajNCpoDanima_SviArtikliiVrste]"
        ' The empty Catch swallows every failure of the DROP, not only the missing-procedure case.
        ' If the drop fails while the procedure still exists, the later CREATE PROCEDURE fails
        ' too, because SQL Server refuses to create a name that is already in use, and that error
        ' is swallowed as well. The old definition then stays in place and nothing reports it.
        Try
            ' The schema and name here must match the CREATE exactly. If only one is renamed, this
            ' drop targets a missing object and fails silently. The first CREATE under the new
            ' name succeeds, but every later call then fails, because that procedure is never
            ' dropped.
            Call ExecuteSQLStmt(SqlText)
        Catch ex As Exception

        End Try

        ' Every piece ends with vbLf because the embedded "--" comments run to the end of the
        ' line. Without the line feed, everything after such a comment, including the rest of the
        ' procedure, would become comment text.
        SqlText = "CREATE PROCEDURE [dbo].[DajNCpoDanima_SviArtikliiVrste] " & vbLf _
            & "@MT INT, " & vbLf _
            & "@dateStart DATETIME, " & vbLf _
            & "@dateEnd DATETIME, " & vbLf _
            & "@idartikla BIGINT, " & vbLf _
            & "@vrstaArtikla INT, " & vbLf _
            & "@tip_nc INT -- 1 prosjeena ponderirana , 2- 'prosjeena po ulazima " & vbLf _
            & "AS " & vbLf _
            & "set nocount on; " & vbLf _
            & "BEGIN " & vbLf _
            & "--select getdate() " & vbLf _
            & "IF @dateEnd IS NULL " & vbLf _
            & "SET @dateEnd = GETDATE() " & vbLf _
            & "DECLARE @Pocetno decimal(18,5) " & vbLf _
            & "DECLARE @DatumInvU datetime " & vbLf _
            & "DECLARE @IDInventureU bigint " & vbLf _
            & "DECLARE @DatumInvT datetime " & vbLf _
            & "DECLARE @IDInventureT bigint " & vbLf _
            & "SET @Pocetno=0 " & vbLf _
            & "SELECT TOP(1) @DatumInvU = Datum, @IDInventureU = InventuraG.ID from InventuraG " & vbLf _
            & "where VrstaSkladista ='U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf _
            & "and VrstaInventure = 1 " & vbLf _
            & "ORDER BY DATUM DESC " & vbLf _
            & "SELECT TOP(1) @DatumInvT = Datum, @IDInventureT = InventuraG.ID from InventuraG " & vbLf _
            & "where VrstaSkladista <>'U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf _
            & "and VrstaInventure = 1 " & vbLf _
            & "ORDER BY DATUM DESC " & vbLf _
            & "SET @DatumInvU = ISNULL(@DatumInvU ,@dateStart ) " & vbLf _
            & "SET @IDInventureU = ISNULL(@IDInventureU,0) " & vbLf _
            & "SET @DatumInvT = ISNULL(@datumInvT,@dateStart ) " & vbLf _
            & "SET @IDInventureT = ISNULL(@IDInventureT,0) " & vbLf _
            & "CREATE TABLE #tempNCS (idartikla BIGINT,saldo DECIMAL (20,4),nc DECIMAL(20,7),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,datum DATETIME,nabava DECIMAL(18,5),zaliha DECIMAL(18,3)) " & vbLf _
            & "BEGIN " & vbLf _
            & "create table #tempRezultati " & vbLf _
            & "( " & vbLf _
            & "iddok bigint, idartikla bigint, Uk decimal (20,4), UKKol decimal(20,7), UkNC decimal(28,9), " & vbLf _
            & "UkUlaz decimal(20,4), UkIzlaz decimal(20,4), datum datetime) " & vbLf
        ' PrimkeS rows are not filtered on Storno. A reversed document still adds its quantity on
        ' DatumZaklj, and the Storno=1 queries below subtract it on DatumStorno. Example: 10 at
        ' 2.00 reversed later gives +10/+20 on one day and -10/-20 on the other.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- PRIMKE " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "PrimkeS " & vbLf _
            & "INNER JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON primkes.idartikla=artikli.id " & vbLf _
            & "where " & vbLf _
            & "VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvU and @dateEnd AND vrsta =2 --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PrimkeS.IDArtikla,primkeg.DatumZaklj " & vbLf
        ' Same as the 'U' query, but for other warehouse types. It uses the @DatumInvT window and
        ' Vrsta 9 or 96.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "PrimkeS " & vbLf _
            & "INNER JOIN dbo.Artikli ON primkes.idartikla=artikli.id " & vbLf _
            & "INNER JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf _
            & "where " & vbLf _
            & "VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,96) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PrimkeS.IDArtikla,primkeg.DatumZaklj " & vbLf
        ' Reversals mirror the receipt queries with every amount negated and the row dated by
        ' DatumStorno. They must use the same window and Vrsta filter as the query they undo, or
        ' the pair will not net to zero.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumStorno datum " & vbLf _
            & "from PrimkeS " & vbLf _
            & "INNER JOIN  dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON primkes.idartikla=artikli.id " & vbLf _
            & "where VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvU and @dateEnd AND Vrsta=2 --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PrimkeS.IDArtikla,primkeg.DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumStorno datum " & vbLf _
            & "from PrimkeS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON primkes.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf _
            & "where VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND Vrsta IN (9,96) --AND (idartikla=@idartikla) " & vbLf _
            & "Group By PrimkeS.IDArtikla,primkeg.DatumStorno " & vbLf
        ' For ambalaza_inventar, vrsta_dokumenta selects the header table: 1 PrimkeG, 2 povratg, 3
        ' otpisG, 4 MedjusklG, 5 OtpremnicaG, 6 IzdatniceG. Every packaging query uses the
        ' @DatumInvT window and Vrsta 9 only.
        SqlText = SqlText _
            & "--ambalaža po primkama " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,primkeg.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.PrimkeG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 1 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,primkeg.DatumZaklj " & vbLf
        ' Mirrors the query above with every amount negated and DatumStorno as the date.
        SqlText = SqlText _
            & "--ambalaža po primkama storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,primkeg.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.PrimkeG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 1 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,primkeg.DatumStorno " & vbLf
        ' Same layout as the PrimkeG packaging query, joined to povratg through vrsta_dokumenta 2.
        SqlText = SqlText _
            & "--ambalaža po povratima " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,povratg.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.povratg ON dbo.ambalaza_inventar.id_dokumenta  = dbo.povratg.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 2 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,povratg.DatumZaklj " & vbLf
        ' Negated mirror of the povratg packaging query, dated by DatumStorno.
        SqlText = SqlText _
            & "--ambalaža po povratima storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,povratg.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.povratg ON dbo.ambalaza_inventar.id_dokumenta  = dbo.povratg.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 2 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,povratg.DatumStorno " & vbLf
        ' Same layout, joined to otpisG through vrsta_dokumenta 3.
        SqlText = SqlText _
            & "--ambalaža po otpisima " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,otpisG.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.otpisG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 3 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,otpisG.DatumZaklj " & vbLf
        ' Negated mirror of the otpisG packaging query, dated by DatumStorno.
        SqlText = SqlText _
            & "--ambalaža po otpisima storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz ) as UKUlaz, 0 UkIzlaz ,otpisG.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.otpisG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 3 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,otpisG.DatumStorno " & vbLf
        ' For transfers the location is matched on dopremno with medjusklg.ulaz=1, not on MT. Here
        ' UKKol is ulaz-izlaz, unlike the other packaging queries, which use ulaz alone.
        SqlText = SqlText _
            & "--ambalaža po meduskl ulaz " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ambalaza_inventar.ulaz - izlaz) as Uk, Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where medjusklg.ulaz=1 and dopremno= @MT and vrsta_dokumenta= 4 " & vbLf _
            & "and Zakljuceno=1 " & vbLf
        ' Continues the WHERE clause of the statement begun above. The two pieces must stay
        ' adjacent and in this order.
        SqlText = SqlText _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumZaklj " & vbLf
        ' Negated mirror of the incoming-transfer packaging query, dated by DatumStorno.
        SqlText = SqlText _
            & "--ambalaža po medjuskl ulaz storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ambalaza_inventar.ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where medjusklg.ulaz=1 and dopremno = @MT and vrsta_dokumenta= 4 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumStorno " & vbLf
        ' Outgoing transfers are matched on otpremno with medjusklg.ulaz=0. The sign still comes
        ' from ulaz-izlaz in the row.
        SqlText = SqlText _
            & "--ambalaža po meduskl izlaz " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ambalaza_inventar.ulaz-izlaz) as Uk, Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where medjusklg.ulaz=0 and otpremno= @MT and vrsta_dokumenta= 4 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumZaklj " & vbLf
        ' Negated mirror of the outgoing-transfer packaging query, dated by DatumStorno.
        SqlText = SqlText _
            & "--ambalaža po medjuskl izlaz storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ambalaza_inventar.ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where medjusklg.ulaz=0 and otpremno = @MT and vrsta_dokumenta= 4 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumStorno " & vbLf
        ' Same layout, joined to IzdatniceG through vrsta_dokumenta 6.
        SqlText = SqlText _
            & "--ambalaža po izdatnicama " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,IzdatniceG.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.IzdatniceG  ON dbo.ambalaza_inventar.id_dokumenta  = dbo.IzdatniceG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 6 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,IzdatniceG.DatumZaklj " & vbLf
        ' Negated mirror of the IzdatniceG packaging query, dated by DatumStorno.
        SqlText = SqlText _
            & "--ambalaža po izdatnicama storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,IzdatniceG.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.IzdatniceG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.IzdatniceG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 6 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,IzdatniceG.DatumStorno " & vbLf
        ' Same layout, joined to OtpremnicaG through vrsta_dokumenta 5.
        SqlText = SqlText _
            & "--ambalaža po otpremnicama " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,OtpremnicaG.DatumZaklj datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.OtpremnicaG  ON dbo.ambalaza_inventar.id_dokumenta  = dbo.OtpremnicaG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 5 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,OtpremnicaG.DatumZaklj " & vbLf
        ' Negated mirror of the OtpremnicaG packaging query, dated by DatumStorno.
        SqlText = SqlText _
            & "--ambalaža po otpremnicama storno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,OtpremnicaG.DatumStorno datum " & vbLf _
            & "from " & vbLf _
            & "ambalaza_inventar " & vbLf _
            & "INNER JOIN dbo.OtpremnicaG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.OtpremnicaG.ID " & vbLf _
            & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & vbLf _
            & "where MT= @MT and vrsta_dokumenta= 5 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 " & vbLf _
            & "Group By ambalaza_inventar.id_artikla ,OtpremnicaG.DatumStorno " & vbLf
        ' PovratS rows subtract from UkUlaz and UkNC rather than adding to UkIzlaz. A return
        ' lowers both the received quantity and the value the average is built on. UKKol is 0
        ' here. Their storno variants add the amounts back on DatumStorno.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--POVRAT " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumZaklj datum " & vbLf _
            & "from PovratS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd AND Vrsta=2 --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PovratS.IDArtikla ,dbo.PovratG .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumZaklj datum " & vbLf _
            & "from PovratS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,96) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PovratS.IDArtikla,dbo.PovratG .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumStorno datum " & vbLf _
            & "from PovratS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvU and @dateEnd AND Vrsta=2 --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PovratS.IDArtikla ,dbo.PovratG .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumStorno datum " & vbLf _
            & "from PovratS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvT and @dateEnd AND Vrsta IN (9,96) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By PovratS.IDArtikla,dbo.PovratG .DatumStorno " & vbLf
        ' Incoming transfers belong to the receiving location through Dopremno=@MT with Ulaz=1.
        ' They count as inflow at the row's NC, just like PrimkeS. The non-'U' variant also
        ' accepts Vrsta 93.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- MSU " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,medjusklg.DatumZaklj datum " & vbLf _
            & "from MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.MedjusklG .DatumZaklj datum " & vbLf _
            & "FROM dbo.MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,medjusklg.DatumStorno datum " & vbLf _
            & "from MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.MedjusklG .DatumStorno datum " & vbLf _
            & "FROM dbo.MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumStorno " & vbLf
        ' ProizvodnjaS output counts as inflow at NC. It uses Vrsta 3 for 'U' and 93 for the
        ' others, with matching storno reversals.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--PROIZVODNJA stavke " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.ProizvodnjaG .DatumZaklj datum " & vbLf _
            & "from ProizvodnjaS " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT AND Vrsta=3 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,proizvodnjag.DatumZaklj datum " & vbLf _
            & "from ProizvodnjaS " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT AND Vrsta=93 " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.ProizvodnjaG .DatumStorno datum " & vbLf _
            & "from ProizvodnjaS " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT AND Vrsta=3 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,proizvodnjag.DatumStorno datum " & vbLf _
            & "from ProizvodnjaS " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT AND Vrsta=93 " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvT and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- INVENTURA " & vbLf _
            & "SELECT dbo.InventuraS.ID iddok,IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & vbLf _
            & "from InventuraS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf _
            & "WHERE inventuras.ID = @IDInventureU AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT dbo.InventuraS.ID iddok,IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & vbLf _
            & "from InventuraS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf _
            & "WHERE inventuras.ID = @IDInventureT AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- USKLA?ENJE " & vbLf _
            & "SELECT MAX(dbo.InventuraS.ID) iddok,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & vbLf _
            & "from InventuraS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure =0 " & vbLf _
            & "and Zakljuceno=1 and Storno=0 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By inventuraS.IDArtikla,dbo.InventuraG .DatumZaklj " & vbLf
        ' Same adjustment query for other warehouse types, in the @DatumInvT window.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT MAX(dbo.InventuraS.ID) iddok,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & vbLf _
            & "from InventuraS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT AND VrstaInventure =0 " & vbLf _
            & "and Zakljuceno=1 and Storno=0 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,93,96) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By inventuraS.IDArtikla,dbo.InventuraG .DatumZaklj " & vbLf
        ' Outgoing rows write iddok 0, UkNC 0 and UkUlaz 0. They change only saldo through UkIzlaz
        ' and never the value the price is built on.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--OTPIS " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumZaklj datum " & vbLf _
            & "from OtpisS " & vbLf _
            & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & vbLf _
            & "where VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpisS.IDArtikla,dbo.OtpisG .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumZaklj datum " & vbLf _
            & "from OtpisS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf _
            & "where VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpisS.IDArtikla ,dbo.OtpisG .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumStorno datum " & vbLf _
            & "from OtpisS " & vbLf _
            & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & vbLf _
            & "where VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpisS.IDArtikla,dbo.OtpisG .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumStorno datum " & vbLf _
            & "from OtpisS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf _
            & "where VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpisS.IDArtikla ,dbo.OtpisG .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--MSI " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,medjusklg.DatumZaklj datum " & vbLf _
            & "from MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla,dbo.MedjusklG.DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,dbo.MedjusklG .DatumZaklj datum " & vbLf _
            & "from MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla,dbo.MedjusklG  .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,medjusklg.DatumStorno datum " & vbLf _
            & "from MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla,dbo.MedjusklG  .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,dbo.MedjusklG .DatumStorno datum " & vbLf _
            & "from MedjusklS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & vbLf _
            & "and Zakljuceno=1 and Storno=1 " & vbLf _
            & "and DatumStorno between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MedjusklS.IDArtikla,dbo.MedjusklG  .DatumStorno " & vbLf
        ' OtpremnicaS is split by Artikli.vrsta, not by VrstaSkladista. Types outside 1, 9, 93 and
        ' 96 use the @DatumInvU window, types 9, 93 and 96 use @DatumInvT, and type 1 is never
        ' counted. IzdatniceS has no type filter and always uses @DatumInvU.
        SqlText = SqlText _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--OTPREMNICE " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz ,otpremnicag.DatumZaklj datum " & vbLf _
            & "from OtpremnicaS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf _
            & "--WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina*1.000000)) UkIzlaz ,otpremnicag.DatumStorno datum " & vbLf _
            & "from OtpremnicaS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf _
            & "--WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & vbLf _
            & "and Zakljuceno=1 AND storno=1 " & vbLf _
            & "and DatumStorno  between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,otpremnicag.DatumZaklj datum " & vbLf _
            & "from OtpremnicaS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf _
            & "--WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj BETWEEN @DatumInvT  and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina)*1.000000) UkIzlaz ,otpremnicag.DatumStorno datum " & vbLf _
            & "from OtpremnicaS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf _
            & "--WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & vbLf _
            & "and Zakljuceno=1 AND storno=1 " & vbLf _
            & "and DatumStorno  between @DatumInvT and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--Izdatnice " & vbLf _
            & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz ,Izdatniceg.DatumZaklj datum " & vbLf _
            & "from IzdatniceS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON Izdatnices.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.IzdatniceG ON dbo.IzdatniceS.ID = dbo.IzdatniceG.ID " & vbLf _
            & "WHERE MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By IzdatniceS.IDArtikla ,dbo.IzdatniceG   .DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina*1.000000)) UkIzlaz ,Izdatniceg.DatumStorno datum " & vbLf _
            & "from IzdatniceS " & vbLf _
            & "INNER JOIN  dbo.Artikli ON Izdatnices.idartikla=artikli.id " & vbLf _
            & "INNER JOIN  dbo.IzdatniceG ON dbo.IzdatniceS.ID = dbo.IzdatniceG.ID " & vbLf _
            & "WHERE MT= @MT " & vbLf _
            & "and Zakljuceno=1 AND storno=1 " & vbLf _
            & "and DatumStorno  between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By IzdatniceS.IDArtikla ,dbo.IzdatniceG   .DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--OTPREMNICE NORMATIVI " & vbLf _
            & "SELECT 0 iddok,IDSastojka IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*NormativNetto*1.000000) UkIzlaz ,otpremnicag.DatumZaklj datum " & vbLf _
            & "from OtpremnicaN " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpremnican.idsastojka=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf _
            & "WHERE MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd  --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDSastojka IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina*NormativNetto*1.000000)) UkIzlaz ,otpremnicag.DatumStorno datum " & vbLf _
            & "from OtpremnicaN " & vbLf _
            & "INNER JOIN  dbo.Artikli ON otpremnican.idsastojka=artikli.id " & vbLf _
            & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf _
            & "WHERE MT= @MT " & vbLf _
            & "and Zakljuceno=1 AND storno=1 " & vbLf _
            & "and DatumStorno  between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf

        ' This string has to stay right after the previous one. That piece ends with "insert into
        ' #tempRezultati (...)" and no SELECT, and the SELECT that completes it starts here.
        SqlText = SqlText _
            & "--MPRGLAVA Normativi SELECT " & vbLf _
            & "select " & vbLf _
            & "0 iddok, " & vbLf _
            & "IDSastojka as IDArtikla, " & vbLf _
            & "-SUM(Kolicina*Normativ) as Uk, " & vbLf _
            & "0 as UKKol, " & vbLf _
            & "0 as UkNC , " & vbLf _
            & "0 as UKUlaz, " & vbLf _
            & "SUM(Kolicina*Normativ*1.000000) UkIzlaz, " & vbLf _
            & "datum datum " & vbLf _
            & "from " & vbLf _
            & "MprNorm " & vbLf _
            & "INNER JOIN  artikli ON mprnorm.idsastojka=artikli.id " & vbLf _
            & "inner JOIN   (select ID, Datum from dbo.MPRGlava where datum between @DatumInvU and @dateEnd and mt = @mt) mprglava ON dbo.MPRNorm.Id = MPRGlava.ID " & vbLf _
            & "WHERE " & vbLf _
            & "     Vrsta IN (2,3) --and " & vbLf _
            & "--(idsastojka =@idartikla)-- OR @idartikla=0) " & vbLf _
            & "Group By MprNorm.IDSastojka,datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC ,0 as UKUlaz,SUM(Kolicina*Normativ*1.000000) UkIzlaz,datum datum " & vbLf _
            & "from MprNorm " & vbLf _
            & "inner JOIN " & vbLf _
            & "(select ID, Datum from dbo.MPRGlava where datum between @DatumInvT and @dateEnd and mt = @mt) mprglava ON dbo.MPRNorm.Id = MPRGlava.ID " & vbLf _
            & "INNER JOIN  artikli ON mprnorm.idsastojka=artikli.id " & vbLf _
            & "WHERE " & vbLf _
            & "Vrsta IN (9,96,93) " & vbLf _
            & "--AND(idsastojka =@idartikla) --OR @idartikla=0) " & vbLf _
            & "Group By MprNorm.IDSastojka,datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- MPRstavke " & vbLf _
            & "SELECT 0 iddok,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,datum datum " & vbLf _
            & "from MprStavke " & vbLf _
            & "INNER JOIN  dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf _
            & "where MT= @MT AND " & vbLf _
            & "artikli.Vrsta IN (3) " & vbLf _
            & "and datum between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MprStavke.IDArtikla,datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(kolicina*1.000000) UkIzlaz,datum datum " & vbLf _
            & "from MprStavke " & vbLf _
            & "INNER JOIN  dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf _
            & "where MT= @MT AND " & vbLf _
            & "artikli.Vrsta IN (9,96,93) " & vbLf _
            & "and datum between @DatumInvT and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By MprStavke.IDArtikla,datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- H_ normativi " & vbLf _
            & "SELECT 0 iddok,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,ROUND(SUM(Kolicina*Normativ),6) UkIzlaz,h_glava.Datum datum " & vbLf _
            & "from H_Norm " & vbLf _
            & "INNER JOIN  dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf _
            & "where MT= @MT AND " & vbLf _
            & "Vrsta IN (2,3) " & vbLf _
            & "and Datum between @DatumInvU and @dateEnd --AND(idsastojka = @idartikla) " & vbLf _
            & "Group By H_Norm.IDSastojka,dbo.H_Glava .Datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*Normativ*1.000000) UkIzlaz,h_glava.Datum datum " & vbLf _
            & "from H_Norm " & vbLf _
            & "INNER JOIN  dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf _
            & "where MT= @MT AND Vrsta IN (9,96,93) " & vbLf _
            & "and Datum between @DatumInvT and @dateEnd --AND(idsastojka =@idartikla) " & vbLf _
            & "Group By H_Norm.IDSastojka,dbo.H_Glava .Datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "-- H_ stavke " & vbLf _
            & "SELECT 0 iddok,IDArtikla as IDArtikla, -SUM(1.0000*Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina*1.000000) UkIzlaz,h_glava.Datum datum " & vbLf _
            & "from H_Stavke " & vbLf _
            & "INNER JOIN  dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf _
            & "WHERE MT= @MT AND Artikli.Vrsta IN (3) " & vbLf _
            & "and Datum between @DatumInvU and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By H_Stavke.IDArtikla ,dbo.H_Glava .Datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina*1.000000) UkIzlaz,h_glava.Datum datum " & vbLf _
            & "from H_Stavke " & vbLf _
            & "INNER JOIN  dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf _
            & "INNER JOIN  dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf _
            & "WHERE MT= @MT AND Artikli.Vrsta IN (9,96,93) " & vbLf _
            & "and Datum between @DatumInvT and @dateEnd --AND(idartikla=@idartikla) " & vbLf _
            & "Group By H_Stavke.IDArtikla ,dbo.H_Glava .Datum " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "--PROIZVODNJA normativi " & vbLf _
            & "SELECT 0 iddok,IDSastojka AS IDArtikla, -SUM(Kolicina*NormativNetto ) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumZaklj datum " & vbLf _
            & "from ProizvodnjaN " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.ID = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idsastojka =@idartikla) " & vbLf _
            & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDSastojka AS IDArtikla, SUM(Kolicina*NormativNetto ) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumStorno  datum " & vbLf _
            & "from ProizvodnjaN " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.ID = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista = 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 AND storno=1 " & vbLf _
            & "and DatumStorno  between @DatumInvU and @dateEnd AND Vrsta IN (2,3) --AND(idsastojka =@idartikla) " & vbLf _
            & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumStorno " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDSastojka AS IDArtikla, -SUM(Kolicina*NormativNetto) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumZaklj datum " & vbLf _
            & "from ProizvodnjaN " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id  = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 " & vbLf _
            & "and DatumZaklj between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idsastojka =@idartikla) " & vbLf _
            & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumZaklj " & vbLf _
            & "insert into #tempRezultati " & vbLf _
            & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & vbLf _
            & "SELECT 0 iddok,IDSastojka AS IDArtikla, SUM(Kolicina*NormativNetto ) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumStorno  datum " & vbLf _
            & "from ProizvodnjaN " & vbLf _
            & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & vbLf _
            & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.ID = dbo.ProizvodnjaG.ID " & vbLf _
            & "WHERE VrstaSkladista <> 'U' and MT= @MT " & vbLf _
            & "and Zakljuceno=1 AND storno=1 " & vbLf _
            & "and DatumStorno  between @DatumInvT and @dateEnd AND Vrsta IN (9,96,93) --AND(idsastojka =@idartikla) " & vbLf _
            & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumStorno " & vbLf _
            & "END " & vbLf _
            & "--select getdate() " & vbLf _
            & "INSERT INTO #tempNCS( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & vbLf _
            & "SELECT " & vbLf _
            & "IDArtikla, " & vbLf _
            & "ISNULL(Sum(uk),0) as Saldo, " & vbLf _
            & "CASE WHEN ISNULL(SUM(UkUlaz),0)=0 THEN 0 ELSE ISNULL(SUM(UkNC)/SUM(UkUlaz),0) END as NC, " & vbLf _
            & "SUM(ISNULL(UkUlaz,0)) UkUlaz, " & vbLf _
            & "SUM(UkIzlaz) UkIzlaz, " & vbLf _
            & "MAX(iddok) id_inv_U, " & vbLf _
            & "@DatumInvU datum_inv_U, " & vbLf _
            & "@IDInventureT id_inv_T, " & vbLf _
            & "@DatumInvT datum_inv_T , " & vbLf _
            & "MAX(a.Naziv) NazivArtikla, " & vbLf _
            & "max(a.Vrsta) , " & vbLf _
            & "r.datum, " & vbLf _
            & "SUM(UkNC), " & vbLf _
            & "0 " & vbLf _
            & "from #tempRezultati r " & vbLf _
            & "inner join Artikli a on r.idartikla = a.ID " & vbLf _
            & "group by idartikla, r.datum " & vbLf _
            & "ORDER BY IDArtikla,datum " & vbLf _
            & "--select getdate() " & vbLf _
            & "CREATE NONCLUSTERED INDEX [ix_1] ON #tempNCS " & vbLf _
            & "( " & vbLf _
            & "[idartikla] ASC, " & vbLf _
            & "[datum] ASC " & vbLf _
            & ") " & vbLf _
            & "include ( id_inv_u) " & vbLf _
            & "UPDATE #tempNCS " & vbLf _
            & "SET saldo=ISNULL((SELECT SUM(ts2.UkUlaz-ts2.UkIzlaz) FROM #tempNCS ts2 WHERE ts2.idartikla=ts1.idartikla AND ts2.datum<ts1.datum AND ts2.id_inv_u<>ts1.id_inv_u),0) " & vbLf _
            & "FROM #tempNCS ts1 " & vbLf _
            & "WHERE ISNULL(ts1.id_inv_u,0)<> 0 " & vbLf _
            & "IF @tip_nc=1 " & vbLf _
            & "BEGIN " & vbLf _
            & "declare @ncPrethodna decimal(20,7) " & vbLf _
            & "declare @nc decimal(20,7) " & vbLf _
            & "declare @IDArtiklPrethodni bigint " & vbLf _
            & "declare @idart bigint " & vbLf _
            & "declare @id_dok bigint " & vbLf _
            & "declare @datum_dok datetime " & vbLf _
            & "set @IDArtiklPrethodni =0 " & vbLf _
            & "set @idart = -1 " & vbLf _
            & "DECLARE nc_cursor CURSOR for " & vbLf _
            & "select idartikla,id_inv_u,datum " & vbLf _
            & "from #tempNCS " & vbLf _
            & "where " & vbLf _
            & "ISNULL(id_inv_u,0)<>0  AND " & vbLf _
            & "(ISNULL(saldo,0)+ISNULL(UkUlaz,0))<>0 " & vbLf _
            & "order by idartikla,datum " & vbLf _
            & "OPEN nc_cursor " & vbLf _
            & "FETCH NEXT FROM nc_cursor " & vbLf _
            & "INTO @idart,@id_dok,@datum_dok " & vbLf _
            & "WHILE @@FETCH_STATUS = 0 " & vbLf _
            & "BEGIN " & vbLf _
            & "if @IDArtiklPrethodni <> @idart " & vbLf _
            & "begin " & vbLf _
            & "set @IDArtiklPrethodni = @idart " & vbLf _
            & "set @ncprethodna = null " & vbLf _
            & "end " & vbLf _
            & "if (@ncprethodna is not null) " & vbLf _
            & "begin " & vbLf _
            & "select " & vbLf _
            & "@nc= " & vbLf _
            & "( " & vbLf _
            & "ISNULL(ts1.nabava,0)+ISNULL(ts1.saldo,0)* " & vbLf _
            & "( " & vbLf _
            & "ISNULL " & vbLf _
            & "( " & vbLf _
            & "@ncprethodna " & vbLf _
            & ",0) " & vbLf _
            & ") " & vbLf _
            & ") " & vbLf _
            & "/ " & vbLf _
            & "CASE WHEN ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0)-ISNULL(ts1.UkIzlaz,0)>0 THEN (ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0)-ISNULL(ts1.UkIzlaz,0)) ELSE (ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0))  END " & vbLf _
            & "FROM #tempNCS ts1 " & vbLf _
            & "WHERE  idartikla = @idart and id_inv_u = @id_dok and datum=@datum_dok " & vbLf _
            & "update ts1 " & vbLf _
            & "set nc = @nc " & vbLf _
            & "FROM #tempNCS ts1 " & vbLf _
            & "WHERE  idartikla=@idart and id_inv_u=@id_dok and datum=@datum_dok " & vbLf _
            & "select @ncprethodna = case when @nc>=0 then @nc else @ncPrethodna end " & vbLf _
            & "end " & vbLf _
            & "else " & vbLf _
            & "begin " & vbLf _
            & "select @ncprethodna = (    ISNULL(ts1.nabava,0) /(ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0))) " & vbLf _
            & "FROM #tempNCS ts1 " & vbLf _
            & "WHERE  idartikla=@idart and id_inv_u=@id_dok and datum=@datum_dok " & vbLf _
            & "update ts1 " & vbLf _
            & "set nc = @ncprethodna " & vbLf _
            & "FROM #tempNCS ts1 " & vbLf _
            & "WHERE  idartikla=@idart and id_inv_u=@id_dok and datum=@datum_dok " & vbLf _
            & "end " & vbLf _
            & "FETCH NEXT FROM nc_cursor " & vbLf _
            & "INTO @idart,@id_dok,@datum_dok " & vbLf _
            & "END " & vbLf _
            & "close nc_cursor " & vbLf _
            & "deallocate nc_cursor " & vbLf _
            & "END " & vbLf _
            & "IF @tip_nc=2 " & vbLf _
            & "BEGIN " & vbLf _
            & "update #tempNCS set nc=(SELECT CASE WHEN ISNULL(SUM(isnull(ts2.UkUlaz,0)),0)>0 THEN SUM(ISNULL(ts2.nabava,0))/ISNULL(SUM(isnull(ts2.UkUlaz,0)),0) ELSE 0 END   FROM #tempNCS ts2 WHERE ts2.idartikla=ts1.idartikla AND ts2.datum<=ts1.datum AND ISNULL(ts2.nc,0)>0 AND (ISNULL(ts2.nabava,0)<>0 OR ts2.UkUlaz<>0)) FROM #tempNCS ts1 " & vbLf _
            & "WHERE  ISNULL(ts1.id_inv_u,0)<>0 " & vbLf _
            & "END " & vbLf _
            & "SELECT * FROM #tempNCS WHERE nc<>0  " & vbLf _
            & "DROP TABLE #tempNCS " & vbLf _
            & "END "
        ' The whole procedure is sent as one statement. If the CREATE fails, the empty Catch
        ' reports nothing, and the procedure stays dropped by the earlier call.
        Try
            ' The DROP is sent in its own call because SQL Server requires CREATE PROCEDURE to be
            ' the first statement in its batch, so it cannot be prefixed. A worked @tip_nc=1
            ' trace: the first cursor row with nabava 20, saldo 0 and UkUlaz 10 gets nc 20/10 = 2.
            ' A later row with nabava 30, saldo 10, UkUlaz 10 and UkIzlaz 0 gets
            ' (30+10*2)/(10+10-0) = 2.5. For @tip_nc=2, nc is the running sum of nabava divided by
            ' the running sum of UkUlaz up to that day.
            Call ExecuteSQLStmt(SqlText)
        Catch ex As Exception

        End Try
    End Sub

End Module
