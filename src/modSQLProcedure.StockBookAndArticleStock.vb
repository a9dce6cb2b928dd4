' Keeps a set of SQL Server routines in the database by sending T-SQL text through ExecuteSQLStmt.
' Each routine drops its object. All except prcPocetnoStanje then create it again from a string
' whose lines are joined with vbLf. Every DROP and CREATE sits in an empty Catch, so the routines
' can be run repeatedly and never raise to the caller. The created objects depend on one another
' when they run: KnjigaPrometaIZakljStanje calls Lista_to_bigint, StanjeNaDanNew and
' UlazIzlazProdano_po_fisk_danu, so all three must exist before that report is executed.
Partial Module modSQLProcedure

    ''' <summary>
    ''' Removes the PocetnoStanje procedure. Any error from the DROP, such as the procedure not
    ''' existing, is caught and ignored.
    ''' </summary>
    Public Sub prcPocetnoStanje()
        Dim sSQL As String
        '*************************************
        sSQL = "DROP PROCEDURE [dbo].[PocetnoStanje]"
        ' Unlike the other routines in this module, no CREATE follows. After a successful call,
        ' PocetnoStanje no longer exists in the database until something else creates it.
        Try
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recreates Lista_to_bigint. It drops the function first because CREATE FUNCTION fails if the
    ''' name already exists.
    ''' </summary>
    Public Sub funkcLista_to_bigint()
        ' The function below reads each entry into @ListaID, a varchar(10). T-SQL truncates a
        ' longer value on SET without an error, so an entry such as '12345678901' keeps its first
        ' ten characters and is cast to 1234567890. Entries are only checked for being blank, so
        ' '-5' passes and becomes -5.
        Dim sSQL As String
        '*************************************
        sSQL = "DROP FUNCTION [dbo].[Lista_to_bigint]"
        ' On a first install there is nothing to drop. That error is swallowed so the CREATE below
        ' still runs.
        Try
            ' Duplicate entries are not removed, so '3,3' yields two rows of 3. A caller that uses
            ' the result in an IN list, as KnjigaPrometaIZakljStanje does, gets the same filter
            ' either way.
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
        ' Splits a comma-separated list into a one-column bigint table. A trailing comma is
        ' appended so the last entry is also found by CHARINDEX. Blank entries are skipped. For
        ' example, ' 3, 5,,7 ' becomes '3, 5,,7,' and yields the rows 3, 5 and 7. A blank input,
        ' or one made only of commas, fails the REPLACE test and returns an empty table. A
        ' non-numeric entry makes the CAST fail, and the whole call raises an error.
        sSQL = "CREATE FUNCTION [dbo].[Lista_to_bigint] " & vbLf & _
"( " & vbLf & _
"@Lista VARCHAR(MAX) " & vbLf & _
") " & vbLf & _
"RETURNS " & vbLf & _
"@ListaBigint table " & vbLf & _
"( " & vbLf & _
"listaID BIGINT " & vbLf & _
") " & vbLf & _
"AS " & vbLf & _
"BEGIN " & vbLf & _
"DECLARE @ListaID varchar(10), @Poz int " & vbLf & _
"SET @Lista = LTRIM(RTRIM(@Lista))+ ',' " & vbLf & _
"SET @Poz = CHARINDEX(',', @Lista, 1) " & vbLf & _
"IF REPLACE(@Lista, ',', '') <> '' " & vbLf & _
"BEGIN " & vbLf & _
"WHILE @Poz > 0 " & vbLf & _
"BEGIN " & vbLf & _
"SET @ListaID = LTRIM(RTRIM(LEFT(@Lista, @Poz - 1))) " & vbLf & _
"IF @ListaID <> '' " & vbLf & _
"BEGIN " & vbLf & _
"INSERT INTO @ListaBigint (ListaID) " & vbLf & _
"VALUES (CAST(@ListaID AS bigint)) --Use Appropriate conversion " & vbLf & _
"END " & vbLf & _
"SET @Lista = RIGHT(@Lista, LEN(@Lista) - @Poz) " & vbLf & _
"SET @Poz = CHARINDEX(',', @Lista, 1) " & vbLf & _
"END " & vbLf & _
"END " & vbLf & _
"RETURN " & vbLf & _
"END "
        ' Errors from CREATE are discarded as well, so the caller cannot tell from here whether
        ' the function exists afterwards.
        Try
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recreates KnjigaPrometaIZakljStanje, the stock book of opening, received, sold and closing
    ''' quantities and value per article. It uses the same drop-then-create pattern as the routines
    ''' above.
    ''' </summary>
    Public Sub prcKnjigaPrometaIZakljStanje()
        ' The procedure text keeps each line ending in vbLf because it contains '--' comments
        ' after @hranapice, @tip and @Sort and before each warehouse section. Without the line
        ' breaks, each comment would swallow the rest of the body. @hranapice, @tip and @Sort have
        ' no defaults and must always be passed. Each INSERT ... EXEC requires the called
        ' procedure to return exactly the listed columns in that order, and NBVUlaz and NBVIzlaz
        ' stay NULL.
        Dim sSQL As String
        '*************************************
        sSQL = "DROP PROCEDURE [dbo].[KnjigaPrometaIZakljStanje]"
        ' Because the old definition is dropped first, a CREATE that then fails leaves no
        ' KnjigaPrometaIZakljStanje in the database at all.
        Try
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
        ' For each warehouse kind, StanjeNaDanNew at @dateStart fills #temp with opening balances,
        ' marked VrstaArt 0 for 'U' and 1 for 'T'. The 'U' start call passes 2 as its last
        ' argument, while the other three calls pass @tip. Each UPDATE touches only rows of its
        ' own kind. It takes period movements from UlazIzlazProdano_po_fisk_danu and the closing
        ' balance from StanjeNaDanNew at @dateEnd. For example, Jucer 10, Ulaz 5, Izlaz 1, Prodano
        ' 6 and NC 2.50 give Primljeno 4, Ukupno 14, Ostatak 8 and Iznos 20.00. Articles missing
        ' from the opening call never enter #temp.
        sSQL = "CREATE PROCEDURE [dbo].[KnjigaPrometaIZakljStanje] " & vbLf & _
"@MT INT = 1, " & vbLf & _
"@dateStart DATETIME = null, " & vbLf & _
"@dateEnd DATETIME = null, " & vbLf & _
"@odjel varchar(max)='0', " & vbLf & _
"@hranapice as int, -- 1 hrana, 2 pice, 3 i hrana i pice " & vbLf & _
"@tip AS INT, -- 1 samo sa prometom, 2 svi artikli " & vbLf & _
"@Sort as int -- 1 po nazivu, 2 odjel,naziv, 3 hrana,naziv " & vbLf & _
"AS " & vbLf & _
"declare @Sortiranje as nvarchar(200) " & vbLf & _
"BEGIN " & vbLf & _
"SET NOCOUNT ON; " & vbLf & _
"if @Sort=1 begin set @Sortiranje='1' end " & vbLf & _
"if @Sort=2 begin set @Sortiranje='2' end " & vbLf & _
"if @Sort=3 begin set @Sortiranje='3' end " & vbLf & _
"CREATE TABLE #temp (IDArtikla BIGINT,NazivArtikla nvarchar(200),Jucer DECIMAL(20,5),Primljeno DECIMAL(20,5),Ukupno DECIMAL(20,5), " & vbLf & _
"Prodano decimal(20,5),Ostatak decimal(20,5),NC decimal(20,5),Iznos decimal(20,5),SaldoEnd decimal(20,5),IzlazStart decimal(20,5),VrstaArt int) " & vbLf & _
"--Vrsta skladišta U " & vbLf & _
"CREATE TABLE #tempstanje1 (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
"INSERT INTO #tempstanje1 (IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf & _
"EXEC dbo.StanjeNaDanNew @MT,@dateStart,'U',0,0,2 " & vbLf & _
"INSERT INTO #temp(IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC,Iznos,SaldoEnd,IzlazStart,VrstaArt) " & vbLf & _
"Select #tempstanje1.IDArtikla,#tempstanje1.NazivArtikla,round(#tempstanje1.Saldo,3),0,0,0,0,round(#tempstanje1.NC,2),0,0,#tempstanje1.UkIzlaz,0 from #tempstanje1 " & vbLf & _
"CREATE TABLE #tempstanje2 (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
"INSERT INTO #tempstanje2 (IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf & _
"EXEC dbo.StanjeNaDanNew @MT,@dateEnd,'U',0,0,@tip " & vbLf & _
"CREATE TABLE #tempUlaz3 (IDArtikla BIGINT,Ulaz DECIMAL (20,4),Izlaz DECIMAL(20,5),Prodano DECIMAL(20,4)) " & vbLf & _
"INSERT INTO #tempUlaz3 (IDArtikla ,Ulaz ,Izlaz ,Prodano) " & vbLf & _
"EXEC dbo.UlazIzlazProdano_po_fisk_danu @MT,@dateStart,@dateEnd,2 " & vbLf & _
"update a " & vbLf & _
"SET a.primljeno = round(isnull(c.Ulaz,0)-isnull(c.Izlaz,0),3), " & vbLf & _
"a.Ukupno=round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3), " & vbLf & _
"a.prodano=round(isnull(c.Prodano,0),3), " & vbLf & _
"a.Ostatak=(round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3))-(round(isnull(c.Prodano,0),3)), " & vbLf & _
"a.Iznos=round(((round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3))-(round(isnull(c.Prodano,0),3)))*isnull(a.NC,0),2), " & vbLf & _
"a.SaldoEnd=round(isnull(b.Saldo,0),3) " & vbLf & _
"from #temp a " & vbLf & _
"left join #tempstanje2 b on a.IDArtikla =b.IDArtikla " & vbLf & _
"left join #tempUlaz3 c on a.IDArtikla =c.IDArtikla " & vbLf & _
"where a.VrstaArt=0 " & vbLf & _
"--Vrsta skladišta T " & vbLf & _
"CREATE TABLE #tempstanje11 (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
"INSERT INTO #tempstanje11 (IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf & _
"EXEC dbo.StanjeNaDanNew @MT,@dateStart,'T',0,0,@tip " & vbLf & _
"INSERT INTO #temp(IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC,Iznos,SaldoEnd,IzlazStart,VrstaArt) " & vbLf & _
"Select #tempstanje11.IDArtikla,#tempstanje11.NazivArtikla,round(#tempstanje11.Saldo,3),0,0,0,0,round(#tempstanje11.NC,2),0,0,#tempstanje11.UkIzlaz,1 from #tempstanje11 " & vbLf & _
"CREATE TABLE #tempstanje21 (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " & vbLf & _
"INSERT INTO #tempstanje21 (IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " & vbLf & _
"EXEC dbo.StanjeNaDanNew @MT,@dateEnd,'T',0,0,@tip " & vbLf & _
"CREATE TABLE #tempUlaz31 (IDArtikla BIGINT,Ulaz DECIMAL (20,4),Izlaz DECIMAL(20,5),Prodano DECIMAL(20,4)) " & vbLf & _
"INSERT INTO #tempUlaz31 (IDArtikla ,Ulaz ,Izlaz ,Prodano) " & vbLf & _
"EXEC dbo.UlazIzlazProdano_po_fisk_danu @MT,@dateStart,@dateEnd,2 " & vbLf & _
"update a " & vbLf & _
"/*SET a.primljeno = round(isnull(c.Ulaz,0),3), " & vbLf & _
"a.Ukupno=round(isnull(a.Jucer,0) + isnull(c.Ulaz,0),3), " & vbLf & _
"a.prodano=round(isnull(b.UkIzlaz,0)-isnull(a.IzlazStart,0),3), " & vbLf & _
"a.Ostatak=(round(isnull(a.Jucer,0) + isnull(c.Ulaz,0),3))-(round(isnull(b.UkIzlaz,0)-isnull(a.IzlazStart,0),3)), " & vbLf & _
"a.Iznos=round(((round(isnull(a.Jucer,0) + isnull(c.Ulaz,0),3))-(round(isnull(b.UkIzlaz,0)-isnull(a.IzlazStart,0),3)))*isnull(a.NC,0),2), " & vbLf & _
"a.SaldoEnd=round(isnull(b.Saldo,0),3)*/ " & vbLf & _
"SET a.primljeno = round(isnull(c.Ulaz,0)-isnull(c.Izlaz,0),3), " & vbLf & _
"a.Ukupno=round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3), " & vbLf & _
"a.prodano=round(isnull(c.Prodano,0),3), " & vbLf & _
"a.Ostatak=(round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3))-(round(isnull(c.Prodano,0),3)), " & vbLf & _
"a.Iznos=round(((round(isnull(a.Jucer,0) + (isnull(c.Ulaz,0)-isnull(c.Izlaz,0)),3))-(round(isnull(c.Prodano,0),3)))*isnull(a.NC,0),2), " & vbLf & _
"a.SaldoEnd=round(isnull(b.Saldo,0),3) " & vbLf & _
"from #temp a " & vbLf & _
"left join #tempstanje21 b on a.IDArtikla =b.IDArtikla " & vbLf & _
"left join #tempUlaz31 c on a.IDArtikla =c.IDArtikla " & vbLf & _
"where a.VrstaArt=1 " & vbLf & _
"if @odjel <> '0' " & vbLf & _
"begin " & vbLf & _
"if @hranapice=1 " & vbLf & _
"begin " & vbLf & _
"select IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC as Cijena,Iznos from #temp " & vbLf & _
"inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
"where Artikli.Odjel in (SELECT * FROM dbo.Lista_to_bigint(@Odjel)) and Artikli.Hrana=1 and ((@tip=1 and (jucer<>0 or Primljeno<>0 or Prodano<>0)) or @tip=2) " & vbLf & _
"order by " & vbLf & _
"CASE @Sortiranje " & vbLf & _
"WHEN '1' THEN Artikli.Naziv " & vbLf & _
"WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
"WHEN '2' THEN Artikli.Naziv " & vbLf & _
"WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
"WHEN '3' THEN Artikli.Naziv " & vbLf & _
"ELSE Artikli.Naziv " & vbLf & _
"END, Artikli.Naziv " & vbLf & _
"end " & vbLf & _
"if @hranapice=2 " & vbLf & _
"begin " & vbLf & _
"select IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC as Cijena,Iznos from #temp " & vbLf & _
"inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
"where Artikli.Odjel in (SELECT * FROM dbo.Lista_to_bigint(@Odjel)) and Artikli.Hrana=0 and ((@tip=1 and (jucer<>0 or Primljeno<>0 or Prodano<>0)) or @tip=2) " & vbLf & _
"order by " & vbLf & _
"CASE @Sortiranje " & vbLf & _
"WHEN '1' THEN Artikli.Naziv " & vbLf & _
"WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
"WHEN '2' THEN Artikli.Naziv " & vbLf & _
"WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
"WHEN '3' THEN Artikli.Naziv " & vbLf & _
"ELSE Artikli.Naziv " & vbLf & _
"END, Artikli.Naziv " & vbLf & _
"end " & vbLf & _
"if @hranapice=3 " & vbLf & _
"begin " & vbLf & _
"select IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC as Cijena,Iznos from #temp " & vbLf & _
"inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
"where Artikli.Odjel in (SELECT * FROM dbo.Lista_to_bigint(@Odjel)) and ((@tip=1 and (jucer<>0 or Primljeno<>0 or Prodano<>0)) or @tip=2) " & vbLf & _
"order by " & vbLf & _
"CASE @Sortiranje " & vbLf & _
"WHEN '1' THEN Artikli.Naziv " & vbLf & _
"WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
"WHEN '2' THEN Artikli.Naziv " & vbLf & _
"WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
"WHEN '3' THEN Artikli.Naziv " & vbLf & _
"ELSE Artikli.Naziv " & vbLf & _
"END, Artikli.Naziv " & vbLf & _
"end " & vbLf & _
"end " & vbLf & _
"else " & vbLf & _
"begin " & vbLf & _
"if @hranapice=1 " & vbLf & _
"begin " & vbLf & _
"select IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC as Cijena,Iznos from #temp " & vbLf & _
"inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
"where Artikli.Hrana=1 and ((@tip=1 and (jucer<>0 or Primljeno<>0 or Prodano<>0)) or @tip=2) " & vbLf & _
"order by " & vbLf & _
"CASE @Sortiranje " & vbLf & _
"WHEN '1' THEN Artikli.Naziv " & vbLf & _
"WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
"WHEN '2' THEN Artikli.Naziv " & vbLf & _
"WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
"WHEN '3' THEN Artikli.Naziv " & vbLf & _
"ELSE Artikli.Naziv " & vbLf & _
"END, Artikli.Naziv " & vbLf & _
"end " & vbLf & _
"if @hranapice=2 " & vbLf & _
"begin " & vbLf & _
"select IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC as Cijena,Iznos from #temp " & vbLf & _
"inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
"where Artikli.Hrana=0 and ((@tip=1 and (jucer<>0 or Primljeno<>0 or Prodano<>0)) or @tip=2) " & vbLf & _
"order by " & vbLf & _
"CASE @Sortiranje " & vbLf & _
"WHEN '1' THEN Artikli.Naziv " & vbLf & _
"WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
"WHEN '2' THEN Artikli.Naziv " & vbLf & _
"WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
"WHEN '3' THEN Artikli.Naziv " & vbLf & _
"ELSE Artikli.Naziv " & vbLf & _
"END, Artikli.Naziv " & vbLf & _
"end " & vbLf & _
"if @hranapice=3 " & vbLf & _
"begin " & vbLf & _
"select IDArtikla,NazivArtikla,Jucer,Primljeno,Ukupno,Prodano,Ostatak,NC as Cijena,Iznos from #temp " & vbLf & _
"inner join Artikli on Artikli.ID = #temp.IDArtikla " & vbLf & _
"where ((@tip=1 and (jucer<>0 or Primljeno<>0 or Prodano<>0)) or @tip=2) " & vbLf & _
"order by " & vbLf & _
"CASE @Sortiranje " & vbLf & _
"WHEN '1' THEN Artikli.Naziv " & vbLf & _
"WHEN '2' THEN convert(nvarchar(30),Artikli.Odjel) " & vbLf & _
"WHEN '2' THEN Artikli.Naziv " & vbLf & _
"WHEN '3' THEN convert(nvarchar(30),Artikli.Hrana) " & vbLf & _
"WHEN '3' THEN Artikli.Naziv " & vbLf & _
"ELSE Artikli.Naziv " & vbLf & _
"END, Artikli.Naziv " & vbLf & _
"end " & vbLf & _
"end " & vbLf & _
"DROP TABLE #tempstanje1 " & vbLf & _
"DROP TABLE #tempstanje2 " & vbLf & _
"DROP TABLE #temp " & vbLf & _
"DROP TABLE #tempstanje11 " & vbLf & _
"DROP TABLE #tempstanje21 " & vbLf & _
"DROP TABLE #tempUlaz3 " & vbLf & _
"DROP TABLE #tempUlaz31 " & vbLf & _
"END "
        ' Errors from the CREATE are caught and dropped here as well.
        Try
            ' The created procedure returns one result set chosen by @odjel and @hranapice. An
            ' @odjel other than '0' keeps only the departments listed in it, via Lista_to_bigint.
            ' @hranapice 1 keeps Hrana=1, 2 keeps Hrana=0 and 3 keeps both; any other value
            ' returns no result set. @tip 1 keeps rows with a nonzero Jucer, Primljeno or Prodano,
            ' 2 keeps all rows, and other values give an empty set. A CASE takes its first
            ' matching WHEN, so @Sort 2 orders by Odjel as text, where '10' precedes '9', then by
            ' Naziv. A @Sort outside 1 to 3 leaves @Sortiranje NULL and falls to Naziv.
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub prcStanjeNaDanJedanArt()
        ' In the procedure text, @IDArtikla is matched against IDArtikla in the item tables and
        ' against IDSastojka in the norm tables. The article therefore counts both when it is
        ' moved or sold itself and when it is consumed as an ingredient of another article.
        Dim sSQL As String
        '*************************************
        sSQL = "DROP PROCEDURE [dbo].[StanjeNaDanJedanArt]"
        ' Failure to drop, such as on a first install, is ignored.
        Try
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
        ' The body takes the most recent closed InventuraG for the location and either kind, dated
        ' on or before @dateEnd. If none exists, the SELECT assigns nothing, @@ROWCOUNT is 0 and
        ' @DatumInv keeps its fixed start value, so only movements from that date are summed.
        ' Otherwise the article's KolicinaPoslije from that inventory is added as the base. The IF
        ' must directly follow the SELECT, because any statement in between would reset
        ' @@ROWCOUNT. BETWEEN is inclusive, so documents dated exactly at the inventory's Datum
        ' are added on top of the count.
        sSQL = "CREATE PROCEDURE [dbo].[StanjeNaDanJedanArt] " & vbLf & _
"@MT int, " & vbLf & _
"@dateEnd datetime, " & vbLf & _
"@VrstaSkladista nvarchar(100), " & vbLf & _
"@IDArtikla bigint, " & vbLf & _
"@VrstaSkladista1 nvarchar(100) " & vbLf & _
"AS DECLARE " & vbLf & _
"@Pocetno decimal(18,5) " & vbLf & _
"DECLARE @DatumInv datetime " & vbLf & _
"DECLARE @IDInventure bigint " & vbLf & _
"SET @Pocetno=0 " & vbLf & _
"SET @DatumInv = '2010-01-01' " & vbLf & _
"SET @IDInventure = 0 " & vbLf & _
"SELECT TOP(1) @DatumInv = Datum, @IDInventure = InventuraG.ID from InventuraG  where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) " & vbLf & _
"and MT= @MT and Zakljuceno=1 and Datum <= @DateEnd " & vbLf & _
"ORDER BY DATUM DESC " & vbLf & _
"IF @@ROWCOUNT=0  BEGIN " & vbLf & _
"SELECT ISNULL(Sum(uk),0) as Saldo from " & vbLf & _
"( SELECT SUM(Kolicina) as Uk from PrimkeS where  IDArtikla= @IDArtikla and PrimkeS.IDGlave in " & vbLf & _
"(  SELECT PrimkeG.ID from PrimkeG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1 )and MT= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*Normativ) as Uk from MprNorm where  IDSastojka= @IDArtikla and MprNorm.ID in " & vbLf & _
"(  SELECT MprGlava.ID from MprGlava where MT= @MT  and Datum between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from MprStavke where  IDArtikla= @IDArtikla and MprStavke.ID in " & vbLf & _
"(  SELECT MprGlava.ID from MprGlava where MT= @MT  and Datum between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*Normativ) as Uk from RacuniN where  IDSastojka= @IDArtikla and RacuniN.ID in " & vbLf & _
"(  SELECT RacuniG.ID from RacuniG where MT= @MT  and Datum between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from RacuniS where  IDArtikla= @IDArtikla and RacuniS.ID in " & vbLf & _
"(  SELECT RacuniG.ID from RacuniG where MT= @MT  and Datum between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from OtpisS where  IDArtikla= @IDArtikla and OtpisS.IDGlave in " & vbLf & _
"(  SELECT OtpisG.ID from OtpisG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from PovratS where  IDArtikla= @IDArtikla and PovratS.IDGlave in " & vbLf & _
"(  SELECT PovratG.ID from PovratG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT SUM(Kolicina) as Uk from MedjusklS where  IDArtikla= @IDArtikla and MedjusklS.IDGlave in " & vbLf & _
"(  SELECT MedjusklG.ID from MedjusklG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and Ulaz=1 and Dopremno= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from MedjusklS where  IDArtikla= @IDArtikla and MedjusklS.IDGlave in " & vbLf & _
"(  SELECT MedjusklG.ID from MedjusklG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and Ulaz=0 and Otpremno= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from OtpremnicaS where  IDArtikla= @IDArtikla and OtpremnicaS.ID in " & vbLf & _
"(  SELECT OtpremnicaG.ID from OtpremnicaG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT SUM(Kolicina) as Uk from ProizvodnjaS where  IDArtikla= @IDArtikla and ProizvodnjaS.IDGlave in " & vbLf & _
"(  SELECT ProizvodnjaG.ID from ProizvodnjaG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*NormativNetto) as Uk from ProizvodnjaN where  IDSastojka= @IDArtikla and ProizvodnjaN.ID in " & vbLf & _
"(  SELECT ProizvodnjaG.ID from ProizvodnjaG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*Normativ) as Uk from H_Norm where  IDSastojka= @IDArtikla and H_Norm.ID in " & vbLf & _
"(  SELECT H_Glava.ID from H_Glava where MT= @MT  and Datum between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from H_Stavke where  IDArtikla= @IDArtikla and H_Stavke.ID in " & vbLf & _
"(  SELECT H_Glava.ID from H_Glava where MT= @MT  and Datum between @DatumInv and @dateEnd  )  ) as Ukupno " & vbLf & _
"END " & vbLf & _
"ELSE " & vbLf & _
"BEGIN " & vbLf & _
"SELECT ISNULL(Sum(uk),0) as Saldo from " & vbLf & _
"(  SELECT SUM(Kolicina) as Uk from PrimkeS where   IDArtikla= @IDArtikla and PrimkeS.IDGlave in " & vbLf & _
"(   SELECT PrimkeG.ID from PrimkeG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*Normativ) as Uk from MprNorm where   IDSastojka= @IDArtikla and MprNorm.ID in " & vbLf & _
"(   SELECT MprGlava.ID from MprGlava where MT= @MT   and Datum between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from MprStavke where   IDArtikla= @IDArtikla and MprStavke.ID in " & vbLf & _
"(   SELECT MprGlava.ID from MprGlava where MT= @MT   and Datum between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*Normativ) as Uk from RacuniN where   IDSastojka= @IDArtikla and RacuniN.ID in " & vbLf & _
"(   SELECT RacuniG.ID from RacuniG where MT= @MT   and Datum between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from RacuniS where   IDArtikla= @IDArtikla and RacuniS.ID in " & vbLf & _
"(   SELECT RacuniG.ID from RacuniG where MT= @MT   and Datum between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from OtpisS where   IDArtikla= @IDArtikla and OtpisS.IDGlave in " & vbLf & _
"(   SELECT OtpisG.ID from OtpisG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from PovratS where   IDArtikla= @IDArtikla and PovratS.IDGlave in " & vbLf & _
"(   SELECT PovratG.ID from PovratG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT SUM(Kolicina) as Uk from MedjusklS where   IDArtikla= @IDArtikla and MedjusklS.IDGlave in " & vbLf & _
"(   SELECT MedjusklG.ID from MedjusklG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and Ulaz=1 and Dopremno= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from MedjusklS where   IDArtikla= @IDArtikla and MedjusklS.IDGlave in " & vbLf & _
"(   SELECT MedjusklG.ID from MedjusklG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and Ulaz=0 and Otpremno= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from OtpremnicaS where   IDArtikla= @IDArtikla and OtpremnicaS.ID in " & vbLf & _
"(   SELECT OtpremnicaG.ID from OtpremnicaG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT SUM(Kolicina) as Uk from ProizvodnjaS where   IDArtikla= @IDArtikla and ProizvodnjaS.IDGlave in " & vbLf & _
"(   SELECT ProizvodnjaG.ID from ProizvodnjaG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*NormativNetto) as Uk from ProizvodnjaN where   IDSastojka= @IDArtikla and ProizvodnjaN.ID in " & vbLf & _
"(   SELECT ProizvodnjaG.ID from ProizvodnjaG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT   and Zakljuceno=1 and Storno=0 " & vbLf & _
"and DatumZaklj between @DatumInv and @dateEnd  ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina*Normativ) as Uk from H_Norm where   IDSastojka= @IDArtikla and H_Norm.ID in " & vbLf & _
"(   SELECT H_Glava.ID from H_Glava where MT= @MT   and Datum between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT -SUM(Kolicina) as Uk from H_Stavke where   IDArtikla= @IDArtikla and H_Stavke.ID in " & vbLf & _
"(   SELECT H_Glava.ID from H_Glava where MT= @MT   and Datum between @DatumInv and @dateEnd   ) " & vbLf & _
"UNION ALL " & vbLf & _
"SELECT KolicinaPoslije as Uk from InventuraS " & vbLf & _
"Where IDArtikla= @IDArtikla and ID = @IDInventure   ) as Ukupno " & vbLf & _
"END "

        ' Errors from the CREATE are caught and not reported to the caller.
        Try
            ' In the created procedure, receipts, incoming transfers and production output add to
            ' the balance. Sales, write-offs, returns, outgoing transfers, dispatch notes,
            ' production ingredients and the H_ tables subtract from it. An inner SUM over no rows
            ' is NULL, which the outer SUM skips, and ISNULL turns an all-empty result into 0. For
            ' example, an inventory count of 20, a receipt of 5 and 3 sold at normativ 0.5 give 20
            ' + 5 - 1.5 = 23.5. The sales and H_ sources filter only on MT and Datum, without the
            ' Zakljuceno, Storno or kind conditions.
            Call ExecuteSQLStmt(sSQL)
        Catch ex As Exception
        End Try
    End Sub

End Module
