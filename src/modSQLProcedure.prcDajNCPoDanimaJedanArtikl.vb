' Installs the stored procedure DajNCpoDanima_JedanArtikl by sending two batches through
' ExecuteSQLStmt: a DROP, then a single CREATE text built from many string pieces. Any exception
' from either call is discarded, and the Sub returns nothing, so the caller never learns whether
' the install worked. The installed body gathers closed stock movements of one article for one @MT
' into a temporary table and folds them into one row per date. It then computes the price column
' nc for each date in a mode chosen by @tip_nc and returns the rows whose nc is not zero, ordered
' by date.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Partial Module modSQLProcedure

    ''' <summary>
    ''' Drops and recreates the stored procedure DajNCpoDanima_JedanArtikl, which returns the daily
    ''' purchase price of one article at one location. Running this again replaces whatever
    ''' definition is installed with the text below.
    ''' </summary>
    Public Sub prcDajNCPoDanimaJedanArtikl()
        ' CREATE PROCEDURE fails when a procedure with that name already exists, so the old one is
        ' dropped first. The drop goes through a separate call because CREATE PROCEDURE must be
        ' the first statement in its batch.
        Dim sSQLStmt As String = "DROP PROCEDURE [dbo].[DajNCpoDanima_JedanArtikl]"
        ' On a first install the procedure does not exist yet and the DROP raises an error. The
        ' empty Catch lets execution continue to the CREATE in that case.
        Try
            ' The DROP and the CREATE are separate round trips, so between them the database holds
            ' no procedure of this name. A call to DajNCpoDanima_JedanArtikl that arrives in that
            ' interval fails because the object does not exist. The order itself is still
            ' required, because a CREATE sent while the old definition exists fails on the taken
            ' name.
            ExecuteSQLStmt(sSQLStmt)
        Catch ex As Exception
        End Try

        ' Every SQL piece below ends in vbLf because the body carries T-SQL "--" comments, for
        ' example after @tip_nc and before several sections. A "--" comment runs to the end of its
        ' line, so joining the pieces without line feeds would comment out the rest of the
        ' procedure, and the CREATE would no longer parse. Each piece also ends in a space or line
        ' feed so keywords from neighbouring pieces stay apart.
        sSQLStmt = "CREATE PROCEDURE [dbo].[DajNCpoDanima_JedanArtikl] " & _
        vbLf & "@MT INT, " & _
        vbLf & "@dateStart DATETIME, " & _
        vbLf & "@dateEnd DATETIME, " & _
        vbLf & "@idartikla BIGINT, " & _
        vbLf & "@vrstaArtikla INT, " & _
        vbLf & "@tip_nc INT -- 1 prosječna ponderirana , 2- 'prosječna po ulazima " & _
        vbLf & "AS " & _
        vbLf & "BEGIN " & _
        vbLf & "IF @dateEnd IS NULL " & _
        vbLf & "SET @dateEnd = GETDATE() " & _
        vbLf & "DECLARE @Pocetno decimal(18,5) " & _
        vbLf & "DECLARE @DatumInvU datetime " & _
        vbLf & "DECLARE @IDInventureU bigint " & _
        vbLf & "DECLARE @DatumInvT datetime " & _
        vbLf & "DECLARE @IDInventureT bigint " & _
        vbLf & "SET @Pocetno=0 " & _
        vbLf & "SELECT TOP(1) @DatumInvU = Datum, @IDInventureU = InventuraG.ID from InventuraG " & _
        vbLf & "where VrstaSkladista ='U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & _
        vbLf & "and VrstaInventure = 1 " & _
        vbLf & "ORDER BY DATUM DESC " & _
        vbLf & "SELECT TOP(1) @DatumInvT = Datum, @IDInventureT = InventuraG.ID from InventuraG " & _
        vbLf & "where VrstaSkladista <>'U'  and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & _
        vbLf & "and VrstaInventure = 1 " & _
        vbLf & "ORDER BY DATUM DESC " & _
        vbLf & "SET @DatumInvU = ISNULL(@DatumInvU ,@dateStart ) " & _
        vbLf & "SET @IDInventureU = ISNULL(@IDInventureU,0) " & _
        vbLf & "SET @DatumInvT = ISNULL(@datumInvT,@dateStart ) " & _
        vbLf & "SET @IDInventureT = ISNULL(@IDInventureT,0) " & _
        vbLf & "print @datuminvu " & _
        vbLf & "print @idinventureu " & _
        vbLf & "CREATE TABLE #tempNCS (idartikla BIGINT,saldo DECIMAL (20,4),nc DECIMAL(20,7),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,datum DATETIME,nabava DECIMAL(18,3),zaliha DECIMAL(18,3)) " & _
        vbLf & "BEGIN " & _
        vbLf & "create table #tempRezultati " & _
        vbLf & "( " & _
        vbLf & "iddok bigint, idartikla bigint, Uk decimal (20,4), UKKol decimal(20,7), UkNC decimal(28,9), " & _
        vbLf & "UkUlaz decimal(20,4), UkIzlaz decimal(20,4), datum datetime) " & _
        vbLf & "print 'PRIMKE:' " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- PRIMKE " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "PrimkeS " & _
        vbLf & "INNER JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON primkes.idartikla=artikli.id " & _
        vbLf & "where " & _
        vbLf & "VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvU and @dateEnd AND (PrimkeS.idartikla=@idartikla) " & _
        vbLf & "Group By PrimkeS.IDArtikla,primkeg.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "PrimkeS " & _
        vbLf & "INNER JOIN dbo.Artikli ON primkes.idartikla=artikli.id " & _
        vbLf & "INNER JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & _
        vbLf & "where " & _
        vbLf & "VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND (PrimkeS.idartikla=@idartikla) " & _
        vbLf & "Group By PrimkeS.IDArtikla,primkeg.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumStorno datum " & _
        vbLf & "from PrimkeS " & _
        vbLf & "INNER JOIN  dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & _
        vbLf & "INNER JOIN  dbo.Artikli ON primkes.idartikla=artikli.id " & _
        vbLf & "where VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvU and @dateEnd AND(PrimkeS.idartikla=@idartikla) " & _
        vbLf & "Group By PrimkeS.IDArtikla,primkeg.DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-Sum(Kolicina) as UKUlaz,0 UkIzlaz ,primkeg.DatumStorno datum " & _
        vbLf & "from PrimkeS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON primkes.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & _
        vbLf & "where VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND (PrimkeS.idartikla=@idartikla) " & _
        vbLf & "Group By PrimkeS.IDArtikla,primkeg.DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--POVRAT " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumZaklj datum " & _
        vbLf & "from PovratS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (PovratS.idartikla=@idartikla) " & _
        vbLf & "Group By PovratS.IDArtikla ,dbo.PovratG .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, -SUM(kolicina*nc) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumZaklj datum " & _
        vbLf & "from PovratS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (PovratS.idartikla=@idartikla) " & _
        vbLf & "Group By PovratS.IDArtikla,dbo.PovratG .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumStorno datum " & _
        vbLf & "from PovratS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvU and @dateEnd AND (PovratS.idartikla=@idartikla) " & _
        vbLf & "Group By PovratS.IDArtikla ,dbo.PovratG .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, SUM(kolicina*nc) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,povratg.DatumStorno datum " & _
        vbLf & "from PovratS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON povrats.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvT and @dateEnd AND (PovratS.idartikla=@idartikla) " & _
        vbLf & "Group By PovratS.IDArtikla,dbo.PovratG .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- MSU " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,medjusklg.DatumZaklj datum " & _
        vbLf & "from MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina) as Uk, Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC ,SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.MedjusklG .DatumZaklj datum " & _
        vbLf & "FROM dbo.MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,medjusklg.DatumStorno datum " & _
        vbLf & "from MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and Ulaz=1 and Dopremno= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina) as Uk, -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC ,-SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.MedjusklG .DatumStorno datum " & _
        vbLf & "FROM dbo.MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and Ulaz=1 and Dopremno= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvT and @dateEnd AND(idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla ,dbo.MedjusklG  .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--PROIZVODNJA stavke " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.ProizvodnjaG .DatumZaklj datum " & _
        vbLf & "from ProizvodnjaS " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (ProizvodnjaS.idartikla=@idartikla) " & _
        vbLf & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, SUM(Kolicina), Sum(Kolicina) as UKKol, Sum(Kolicina*NC) as UkNC,SUM(Kolicina) UkUlaz,0 UkIzlaz,proizvodnjag.DatumZaklj datum " & _
        vbLf & "from ProizvodnjaS " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (ProizvodnjaS.idartikla=@idartikla) " & _
        vbLf & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,dbo.ProizvodnjaG .DatumStorno datum " & _
        vbLf & "from ProizvodnjaS " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvU and @dateEnd AND (ProizvodnjaS.idartikla=@idartikla) " & _
        vbLf & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(IDGlave) iddok,IDArtikla, -SUM(Kolicina), -Sum(Kolicina) as UKKol, -Sum(Kolicina*NC) as UkNC,-SUM(Kolicina) UkUlaz,0 UkIzlaz,proizvodnjag.DatumStorno datum " & _
        vbLf & "from ProizvodnjaS " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaS.idartikla = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvT and @dateEnd AND (ProizvodnjaS.idartikla=@idartikla) " & _
        vbLf & "Group By ProizvodnjaS.IDArtikla,dbo.ProizvodnjaG.DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- INVENTURA " & _
        vbLf & "SELECT dbo.InventuraS.ID iddok,IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & _
        vbLf & "from InventuraS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & _
        vbLf & "WHERE inventuras.ID = @IDInventureU AND (idartikla=@idartikla) " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT dbo.InventuraS.ID iddok,IDArtikla, KolicinaPoslije as Uk, KolicinaPoslije as UkKol, KolicinaPoslije * NC as UkNC ,KolicinaPoslije UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & _
        vbLf & "from InventuraS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & _
        vbLf & "WHERE inventuras.ID = @IDInventureT AND (idartikla=@idartikla) " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- USKLAÐENJE " & _
        vbLf & "SELECT MAX(dbo.InventuraS.ID) iddok,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & _
        vbLf & "from InventuraS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT AND VrstaInventure =0 " & _
        vbLf & "and Zakljuceno=1 and Storno=0 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By inventuraS.IDArtikla,dbo.InventuraG .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MAX(dbo.InventuraS.ID) iddok,IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk, sum(KolicinaPoslije-KolicinaPrije) as UkKol, sum((KolicinaPoslije-KolicinaPrije) * NC) as UkNC ,sum(KolicinaPoslije-KolicinaPrije) UkUlaz,0 UkIzlaz,dbo.InventuraG .DatumZaklj datum " & _
        vbLf & "from InventuraS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON inventuras.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT AND VrstaInventure =0 " & _
        vbLf & "and Zakljuceno=1 and Storno=0 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By inventuraS.IDArtikla,dbo.InventuraG .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--OTPIS " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumZaklj datum " & _
        vbLf & "from OtpisS " & _
        vbLf & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & _
        vbLf & "where VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpisS.IDArtikla,dbo.OtpisG .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumZaklj datum " & _
        vbLf & "from OtpisS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & _
        vbLf & "where VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpisS.IDArtikla ,dbo.OtpisG .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumStorno datum " & _
        vbLf & "from OtpisS " & _
        vbLf & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & _
        vbLf & "where VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpisS.IDArtikla,dbo.OtpisG .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-SUM(Kolicina*1.000000) UkIzlaz,otpisg.DatumStorno datum " & _
        vbLf & "from OtpisS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpiss.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & _
        vbLf & "where VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpisS.IDArtikla ,dbo.OtpisG .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--MSI " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,medjusklg.DatumZaklj datum " & _
        vbLf & "from MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla,dbo.MedjusklG.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,dbo.MedjusklG .DatumZaklj datum " & _
        vbLf & "from MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla,dbo.MedjusklG  .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,medjusklg.DatumStorno datum " & _
        vbLf & "from MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and Ulaz=0 and Otpremno= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla,dbo.MedjusklG  .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,-ROUND(SUM(Kolicina*1.000000),6) UkIzlaz,dbo.MedjusklG .DatumStorno datum " & _
        vbLf & "from MedjusklS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON medjuskls.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and Ulaz=0 and Otpremno= @MT " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "and DatumStorno between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MedjusklS.IDArtikla,dbo.MedjusklG  .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--OTPREMNICE " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz ,otpremnicag.DatumZaklj datum " & _
        vbLf & "from OtpremnicaS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & _
        vbLf & "--WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina*1.000000)) UkIzlaz ,otpremnicag.DatumStorno datum " & _
        vbLf & "from OtpremnicaS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & _
        vbLf & "--WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "WHERE Artikli.vrsta not in (1,9,93,96) and mt = @mt " & _
        vbLf & "and Zakljuceno=1 AND storno=1 " & _
        vbLf & "and DatumStorno  between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,otpremnicag.DatumZaklj datum " & _
        vbLf & "from OtpremnicaS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & _
        vbLf & "--WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj BETWEEN @DatumInvT  and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina)*1.000000) UkIzlaz ,otpremnicag.DatumStorno datum " & _
        vbLf & "from OtpremnicaS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpremnicas.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & _
        vbLf & "--WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "WHERE Artikli.vrsta in (9,93,96) and mt = @mt " & _
        vbLf & "and Zakljuceno=1 AND storno=1 " & _
        vbLf & "and DatumStorno  between @DatumInvT and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By OtpremnicaS.IDArtikla ,dbo.OtpremnicaG   .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--IZDATNICE " & _
        vbLf & "SELECT 0 iddok,IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz ,izdatniceg.DatumZaklj datum " & _
        vbLf & "from izdatniceS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON izdatnices.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.izdatniceG ON dbo.izdatniceS.ID = dbo.izdatniceG.ID " & _
        vbLf & "WHERE MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By izdatniceS.IDArtikla ,dbo.izdatniceG   .DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDArtikla, SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina*1.000000)) UkIzlaz ,izdatniceg.DatumStorno datum " & _
        vbLf & "from izdatniceS " & _
        vbLf & "INNER JOIN  dbo.Artikli ON izdatnices.idartikla=artikli.id " & _
        vbLf & "INNER JOIN  dbo.izdatniceG ON dbo.izdatniceS.ID = dbo.izdatniceG.ID " & _
        vbLf & "WHERE MT= @MT " & _
        vbLf & "and Zakljuceno=1 AND storno=1 " & _
        vbLf & "and DatumStorno  between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By izdatniceS.IDArtikla ,dbo.izdatniceG   .DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--OTPREMNICE NORMATIVI " & _
        vbLf & "SELECT 0 iddok,IDSastojka IDArtikla, -SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,SUM(Kolicina*NormativNetto*1.000000) UkIzlaz ,otpremnicag.DatumZaklj datum " & _
        vbLf & "from OtpremnicaN " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpremnican.idsastojka=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & _
        vbLf & "WHERE MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd  AND (IDSastojka=@idartikla) " & _
        vbLf & "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDSastojka IDArtikla, SUM(Kolicina*NormativNetto) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-(SUM(Kolicina*NormativNetto*1.000000)) UkIzlaz ,otpremnicag.DatumStorno datum " & _
        vbLf & "from OtpremnicaN " & _
        vbLf & "INNER JOIN  dbo.Artikli ON otpremnican.idsastojka=artikli.id " & _
        vbLf & "INNER JOIN  dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & _
        vbLf & "WHERE MT= @MT " & _
        vbLf & "and Zakljuceno=1 AND storno=1 " & _
        vbLf & "and DatumStorno  between @DatumInvU and @dateEnd AND (IDSastojka=@idartikla) " & _
        vbLf & "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--MPRGLAVA Normativi SELECT " & _
        vbLf & "select " & _
        vbLf & "0 iddok, " & _
        vbLf & "IDSastojka as IDArtikla, " & _
        vbLf & "-SUM(Kolicina*Normativ) as Uk, " & _
        vbLf & "0 as UKKol, " & _
        vbLf & "0 as UkNC , " & _
        vbLf & "0 as UKUlaz, " & _
        vbLf & "SUM(Kolicina*Normativ*1.000000) UkIzlaz, " & _
        vbLf & "datum datum " & _
        vbLf & "from " & _
        vbLf & "MprNorm " & _
        vbLf & "--INNER JOIN  artikli ON mprnorm.idsastojka=artikli.id " & _
        vbLf & "inner JOIN   (select ID, Datum from dbo.MPRGlava where datum between @DatumInvU and @dateEnd and mt = @mt) mprglava ON dbo.MPRNorm.Id = MPRGlava.ID " & _
        vbLf & "WHERE (idsastojka =@idartikla) " & _
        vbLf & "Group By MprNorm.IDSastojka,datum " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- MPRstavke " & _
        vbLf & "SELECT 0 iddok,IDArtikla as IDArtikla, -SUM(Kolicina) as Uk, 0 as UKKol, 0 as UkNC ,0 UkUlaz,SUM(Kolicina*1.000000) UkIzlaz,datum datum " & _
        vbLf & "from MprStavke " & _
        vbLf & "INNER JOIN  dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & _
        vbLf & "INNER JOIN  dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & _
        vbLf & "where MT= @MT " & _
        vbLf & "and datum between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By MprStavke.IDArtikla,datum " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- H_ normativi " & _
        vbLf & "SELECT 0 iddok,IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,ROUND(SUM(Kolicina*Normativ),6) UkIzlaz,h_glava.Datum datum " & _
        vbLf & "from H_Norm " & _
        vbLf & "INNER JOIN  dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & _
        vbLf & "INNER JOIN  dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & _
        vbLf & "where MT= @MT " & _
        vbLf & "and Datum between @DatumInvU and @dateEnd AND (idsastojka = @idartikla) " & _
        vbLf & "Group By H_Norm.IDSastojka,dbo.H_Glava .Datum " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "-- H_ stavke " & _
        vbLf & "SELECT 0 iddok,IDArtikla as IDArtikla, -SUM(1.0000*Kolicina) as Uk, 0 as UKKol, 0 as UkNC,0 ukUlaz, SUM(Kolicina*1.000000) UkIzlaz,h_glava.Datum datum " & _
        vbLf & "from H_Stavke " & _
        vbLf & "INNER JOIN  dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & _
        vbLf & "INNER JOIN  dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & _
        vbLf & "WHERE MT= @MT " & _
        vbLf & "and Datum between @DatumInvU and @dateEnd AND (idartikla=@idartikla) " & _
        vbLf & "Group By H_Stavke.IDArtikla ,dbo.H_Glava .Datum " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "--PROIZVODNJA normativi " & _
        vbLf & "SELECT 0 iddok,IDSastojka AS IDArtikla, -SUM(Kolicina*NormativNetto ) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumZaklj datum " & _
        vbLf & "from ProizvodnjaN " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.ID = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvU and @dateEnd AND(idsastojka =@idartikla) " & _
        vbLf & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDSastojka AS IDArtikla, SUM(Kolicina*NormativNetto ) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumStorno  datum " & _
        vbLf & "from ProizvodnjaN " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.ID = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista = 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 AND storno=1 " & _
        vbLf & "and DatumStorno  between @DatumInvU and @dateEnd AND (idsastojka =@idartikla) " & _
        vbLf & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumStorno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDSastojka AS IDArtikla, -SUM(Kolicina*NormativNetto) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumZaklj datum " & _
        vbLf & "from ProizvodnjaN " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id  = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "and DatumZaklj between @DatumInvT and @dateEnd AND (idsastojka =@idartikla) " & _
        vbLf & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumZaklj " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT 0 iddok,IDSastojka AS IDArtikla, SUM(Kolicina*NormativNetto ) Uk, 0 as UKKol, 0 as UkNC,0 UkUlaz,-ROUND(SUM(Kolicina*NormativNetto),6) UkIzlaz,dbo.ProizvodnjaG .DatumStorno  datum " & _
        vbLf & "from ProizvodnjaN " & _
        vbLf & "INNER JOIN  dbo.Artikli a ON dbo.ProizvodnjaN.IDSastojka  = a.id " & _
        vbLf & "INNER JOIN  dbo.ProizvodnjaG ON dbo.ProizvodnjaN.ID = dbo.ProizvodnjaG.ID " & _
        vbLf & "WHERE VrstaSkladista <> 'U' and MT= @MT " & _
        vbLf & "and Zakljuceno=1 AND storno=1 " & _
        vbLf & "and DatumStorno  between @DatumInvT and @dateEnd AND (idsastojka =@idartikla) " & _
        vbLf & "Group By ProizvodnjaN.IDSastojka,dbo.ProizvodnjaG.DatumStorno " & _
        vbLf & "--ambalaža po primkama " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,primkeg.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.PrimkeG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 1 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,primkeg.DatumZaklj " & _
        vbLf & "--ambalaža po primkama storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,primkeg.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.PrimkeG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.PrimkeG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 1 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,primkeg.DatumStorno " & _
        vbLf & "--ambalaža po povratima " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,povratg.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.povratg ON dbo.ambalaza_inventar.id_dokumenta  = dbo.povratg.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 2 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,povratg.DatumZaklj " & _
        vbLf & "--ambalaža po povratima storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,povratg.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.povratg ON dbo.ambalaza_inventar.id_dokumenta  = dbo.povratg.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 2 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,povratg.DatumStorno " & _
        vbLf & "--ambalaža po otpisima " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,otpisG.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.otpisG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 3 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,otpisG.DatumZaklj " & _
        vbLf & "--ambalaža po otpisima storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz ) as UKUlaz, 0 UkIzlaz ,otpisG.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.otpisG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.otpisG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 3 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,otpisG.DatumStorno " & _
        vbLf & "--ambalaža po meduskl ulaz " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ambalaza_inventar.ulaz - izlaz) as Uk, Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where medjusklg.ulaz=1 and dopremno= @MT and vrsta_dokumenta= 4 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumZaklj " & _
        vbLf & "--ambalaža po medjuskl ulaz storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ambalaza_inventar.ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where medjusklg.ulaz=1 and dopremno = @MT and vrsta_dokumenta= 4 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumStorno " & _
        vbLf & "--ambalaža po meduskl izlaz " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ambalaza_inventar.ulaz-izlaz) as Uk, Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where medjusklg.ulaz=0 and otpremno= @MT and vrsta_dokumenta= 4 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumZaklj " & _
        vbLf & "--ambalaža po medjuskl ulaz storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ambalaza_inventar.ulaz-izlaz) as Uk, -Sum(ambalaza_inventar.ulaz-izlaz) as UKKol, -Sum((ambalaza_inventar.ulaz-izlaz)*NC) as UkNC,-Sum(ambalaza_inventar.ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,MedjusklG.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.MedjusklG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.MedjusklG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where medjusklg.ulaz=0 and otpremno = @MT and vrsta_dokumenta= 4 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,MedjusklG.DatumStorno " & _
        vbLf & "--ambalaža po izdatnicama " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,IzdatniceG.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.IzdatniceG  ON dbo.ambalaza_inventar.id_dokumenta  = dbo.IzdatniceG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 6 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,IzdatniceG.DatumZaklj " & _
        vbLf & "--ambalaža po izdatnicama storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,IzdatniceG.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.IzdatniceG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.IzdatniceG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 6 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,IzdatniceG.DatumStorno " & _
        vbLf & "--ambalaža po otpremnicama " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , SUM(ulaz-izlaz) as Uk, Sum(ulaz) as UKKol, Sum((ulaz-izlaz)*NC) as UkNC,Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,OtpremnicaG.DatumZaklj datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.OtpremnicaG  ON dbo.ambalaza_inventar.id_dokumenta  = dbo.OtpremnicaG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 5 " & _
        vbLf & "and Zakljuceno=1 " & _
        vbLf & "AND DatumZaklj between @DatumInvT and @dateEnd AND vrsta =9 AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,OtpremnicaG.DatumZaklj " & _
        vbLf & "--ambalaža po otpremnicama storno " & _
        vbLf & "insert into #tempRezultati " & _
        vbLf & "(iddok , idartikla, Uk, UKKol, UkNC, UkUlaz, UkIzlaz , datum ) " & _
        vbLf & "SELECT MIN(id_dokumenta ) iddok,id_artikla , -SUM(ulaz-izlaz) as Uk, -Sum(ulaz) as UKKol, -Sum((ulaz-izlaz)*NC) as UkNC,-Sum(ulaz-izlaz) as UKUlaz, 0 UkIzlaz ,OtpremnicaG.DatumStorno datum " & _
        vbLf & "from " & _
        vbLf & "ambalaza_inventar " & _
        vbLf & "INNER JOIN dbo.OtpremnicaG ON dbo.ambalaza_inventar.id_dokumenta  = dbo.OtpremnicaG.ID " & _
        vbLf & "INNER JOIN dbo.Artikli ON ambalaza_inventar.id_artikla=artikli.id " & _
        vbLf & "where MT= @MT and vrsta_dokumenta= 5 " & _
        vbLf & "and Zakljuceno=1 and Storno=1 " & _
        vbLf & "AND DatumStorno between @DatumInvT and @dateEnd AND vrsta =9  AND ambalaza_inventar.id_artikla= @idartikla " & _
        vbLf & "Group By ambalaza_inventar.id_artikla ,OtpremnicaG.DatumStorno " & _
        vbLf & "END " & _
        vbLf & "--------------------- " & _
        vbLf & "INSERT INTO #tempNCS( idartikla ,saldo ,nc ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta,datum,nabava,zaliha) " & _
        vbLf & "SELECT " & _
        vbLf & "IDArtikla, " & _
        vbLf & "ISNULL(Sum(uk),0) as Saldo, " & _
        vbLf & "CASE WHEN ISNULL(SUM(UkUlaz),0)=0 THEN 0 ELSE ISNULL(SUM(UkNC)/SUM(UkUlaz),0) END as NC, " & _
        vbLf & "SUM(ISNULL(UkUlaz,0)) UkUlaz, " & _
        vbLf & "SUM(UkIzlaz) UkIzlaz, " & _
        vbLf & "MAX(iddok) id_inv_U, " & _
        vbLf & "@DatumInvU datum_inv_U, " & _
        vbLf & "@IDInventureT id_inv_T, " & _
        vbLf & "@DatumInvT datum_inv_T , " & _
        vbLf & "MAX(a.Naziv) NazivArtikla, " & _
        vbLf & "max(a.Vrsta) , " & _
        vbLf & "r.datum, " & _
        vbLf & "SUM(UkNC), " & _
        vbLf & "0 " & _
        vbLf & "from #tempRezultati r " & _
        vbLf & "inner join Artikli a on r.idartikla = a.ID " & _
        vbLf & "group by idartikla, r.datum " & _
        vbLf & "ORDER BY IDArtikla,datum " & _
        vbLf & "--select getdate() " & _
        vbLf & "CREATE NONCLUSTERED INDEX [ix_1] ON #tempNCS " & _
        vbLf & "( " & _
        vbLf & "[idartikla] ASC, " & _
        vbLf & "[datum] ASC " & _
        vbLf & ") " & _
        vbLf & "include ( id_inv_u) " & _
        vbLf & "--select getdate() " & _
        vbLf & "UPDATE #tempNCS " & _
        vbLf & "SET saldo=ISNULL((SELECT SUM(ts2.UkUlaz-ts2.UkIzlaz) FROM #tempNCS ts2 WHERE ts2.idartikla=ts1.idartikla AND ts2.datum<ts1.datum AND ts2.id_inv_u<>ts1.id_inv_u),0) " & _
        vbLf & "FROM #tempNCS ts1 " & _
        vbLf & "WHERE  ISNULL(ts1.id_inv_u,0)<>0 " & _
        vbLf & "--select getdate() " & _
        vbLf & "IF @tip_nc=1 " & _
        vbLf & "BEGIN " & _
        vbLf & "declare @ncPrethodna decimal(20,7) " & _
        vbLf & "declare @nc decimal(20,7) " & _
        vbLf & "declare @IDArtiklPrethodni bigint " & _
        vbLf & "declare @idart bigint " & _
        vbLf & "declare @id_dok bigint " & _
        vbLf & "declare @datum_dok datetime " & _
        vbLf & "DECLARE nc_cursor CURSOR for " & _
        vbLf & "select idartikla,id_inv_u,datum " & _
        vbLf & "from #tempNCS " & _
        vbLf & "where " & _
        vbLf & "ISNULL(id_inv_u,0)<>0  AND " & _
        vbLf & "(ISNULL(saldo,0)+ISNULL(UkUlaz,0))<>0 " & _
        vbLf & "order by idartikla,datum " & _
        vbLf & "OPEN nc_cursor " & _
        vbLf & "FETCH NEXT FROM nc_cursor " & _
        vbLf & "INTO @idart,@id_dok,@datum_dok " & _
        vbLf & "WHILE @@FETCH_STATUS = 0 " & _
        vbLf & "BEGIN " & _
        vbLf & "if @IDArtiklPrethodni <> @idart " & _
        vbLf & "begin " & _
        vbLf & "set @IDArtiklPrethodni = @idart " & _
        vbLf & "set @ncprethodna = null " & _
        vbLf & "end " & _
        vbLf & "if (@ncprethodna is not null) " & _
        vbLf & "begin " & _
        vbLf & "select " & _
        vbLf & "@nc= " & _
        vbLf & "( " & _
        vbLf & "ISNULL(ts1.nabava,0)+ISNULL(ts1.saldo,0)* " & _
        vbLf & "( " & _
        vbLf & "ISNULL " & _
        vbLf & "( " & _
        vbLf & "@ncprethodna " & _
        vbLf & ",0) " & _
        vbLf & ") " & _
        vbLf & ") " & _
        vbLf & "/ " & _
        vbLf & "CASE WHEN ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0)-ISNULL(ts1.UkIzlaz,0)>0 THEN (ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0)-ISNULL(ts1.UkIzlaz,0)) ELSE (ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0))  END " & _
        vbLf & "FROM #tempNCS ts1 " & _
        vbLf & "WHERE  idartikla = @idart and id_inv_u = @id_dok and datum=@datum_dok " & _
        vbLf & "update ts1 " & _
        vbLf & "set nc = @nc " & _
        vbLf & "FROM #tempNCS ts1 " & _
        vbLf & "WHERE  idartikla=@idart and id_inv_u=@id_dok and datum=@datum_dok " & _
        vbLf & "select @ncprethodna = case when @nc>=0 then @nc else @ncPrethodna end " & _
        vbLf & "end " & _
        vbLf & "else " & _
        vbLf & "begin " & _
        vbLf & "select @ncprethodna = (    ISNULL(ts1.nabava,0) /(ISNULL(ts1.saldo,0)+ISNULL(ts1.UkUlaz,0))) " & _
        vbLf & "FROM #tempNCS ts1 " & _
        vbLf & "WHERE  idartikla=@idart and id_inv_u=@id_dok and datum=@datum_dok " & _
        vbLf & "update ts1 " & _
        vbLf & "set nc = @ncprethodna " & _
        vbLf & "FROM #tempNCS ts1 " & _
        vbLf & "WHERE  idartikla=@idart and id_inv_u=@id_dok and datum=@datum_dok " & _
        vbLf & "end " & _
        vbLf & "FETCH NEXT FROM nc_cursor " & _
        vbLf & "INTO @idart,@id_dok,@datum_dok " & _
        vbLf & "END " & _
        vbLf & "close nc_cursor " & _
        vbLf & "deallocate nc_cursor " & _
        vbLf & "END " & _
        vbLf & "IF @tip_nc=2 " & _
        vbLf & "BEGIN " & _
        vbLf & "update #tempNCS set nc=(SELECT CASE WHEN ISNULL(SUM(isnull(ts2.UkUlaz,0)),0)>0 THEN SUM(ISNULL(ts2.nabava,0))/ISNULL(SUM(isnull(ts2.UkUlaz,0)),0) ELSE 0 END   FROM #tempNCS ts2 WHERE ts2.idartikla=ts1.idartikla AND ts2.datum<=ts1.datum AND ISNULL(ts2.nc,0)>0 AND (ISNULL(ts2.nabava,0)<>0 OR ts2.UkUlaz<>0)) FROM #tempNCS ts1 " & _
        vbLf & "WHERE  ISNULL(ts1.id_inv_u,0)<>0 " & _
        vbLf & "END " & _
        vbLf & "SELECT * FROM #tempNCS WHERE  nc<>0  --AND nabava<>0--and ISNULL(id_inv_u,0)<>0  AND (saldo<>0 OR UkUlaz<>0) " & _
        vbLf & "order by datum " & _
        vbLf & "drop table #tempNCS " & _
        vbLf & "END "

        ' A failing CREATE is swallowed here as well. Because the drop has already run, the
        ' database is then left without the procedure, and nothing reaches the caller of this Sub.
        Try
            ' SQL Server compiles a CREATE PROCEDURE with deferred name resolution, so a table
            ' that does not exist yet is reported only when the procedure first runs, not here.
            ' The Catch below therefore only hides errors raised at creation time, such as a
            ' syntax error where two string pieces meet without a line feed or space.
            ExecuteSQLStmt(sSQLStmt)
        Catch ex As Exception
        End Try

    End Sub


End Module
