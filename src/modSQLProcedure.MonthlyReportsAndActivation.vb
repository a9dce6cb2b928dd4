''' <summary>
''' Installs three stored procedures in the SQL Server database by sending T-SQL text to
''' ExecuteSQLStmt: a monthly pivot of net sales and purchase-cost ratios, an activation routine
''' that moves staged prices and menus into their live tables, and a monthly per-article turnover
''' report. Each routine works the same way. It drops the existing procedure, then runs a fresh
''' CREATE PROCEDURE. CREATE fails while a procedure of that name exists, so the drop has to come
''' first. Every exception is caught and discarded, so a caller gets no signal when an installation
''' fails.
''' </summary>
Module modSQLProcedure


#Region " prc_financijski_indexi "
    ''' <summary>
    ''' Recreates financijski_indexi, which returns twelve indicator lines (rb 1 to 12) for each
    ''' location and year, with one column for each month.
    ''' </summary>
    Public Sub prc_financijski_indexi()
        Dim sSQL As String = "DROP PROCEDURE [dbo].[financijski_indexi]"
        ' The drop fails when the procedure is not there yet, for example on a first install. That
        ' error is ignored so the CREATE below still runs.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try

        Try
            ' Rows are loaded into #tmp from promet_artikli_all_mt starting one year before
            ' @datum_od, so the prior-year rows needed by rb 10 to 12 are present. Rb 1 to 9
            ' filter back to @datum_od..@datum_do. Net price strips VAT (pdv) and pp as
            ' percentages: mpc 12.50 with pdv 25 and pp null gives 12.50 / 1.25 = 10, and 3 units
            ' give 30. The Udio nabave lines are 100 * cost / net: nc 4 for 3 units is 12, and 12
            ' / 30 gives 40. Prior-year rows are shifted forward one year before grouping, so a
            ' March row from last year lands in this year's month 3 column. The PIVOT sums iznos
            ' into month columns [1] to [12], keeping one row per rb, mt, godina and opis; months
            ' with no rows stay NULL. The inner join to mt drops location codes that have no mt
            ' row.
            sSQL = "CREATE PROCEDURE [dbo].[financijski_indexi] " & vbLf _
            & "@mt int, " & vbLf _
            & "@datum_od datetime, " & vbLf _
            & "@datum_do datetime, " & vbLf _
            & "@kasa int, " & vbLf _
            & "@sank int, " & vbLf _
            & "@bez_repke int " & vbLf _
            & "AS " & vbLf _
            & "BEGIN " & vbLf _
            & "SET NOCOUNT ON; " & vbLf _
            & "declare @pocetni_datum as datetime = DateAdd(year, -1, Convert(date, @datum_od)) " & vbLf _
            & "create table #tmp (id bigint, mt int, kasa int, datum datetime, z int, brstavke int, idartikla bigint, hrana int, vrsta_artikla int, kolicina decimal(18,2), ambalaza decimal(18,2), mpc decimal(18,2), " & vbLf _
            & "nc decimal(18,2), pdv decimal(18,2), pp decimal(18,2), " & vbLf _
            & "pop_g decimal(18,2), pop_s decimal(18,2), vrstaplacanja int, idplacanja int, bezporeza int) " & vbLf _
            & "insert into #tmp exec promet_artikli_all_mt @mt, @pocetni_datum ,@datum_do, @kasa, @sank, @bez_repke " & vbLf _
            & "create table #rez (rb int, mt int, godina int, mjesec int, opis nvarchar(100), iznos decimal(18,5)) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 1, mt, year(datum), month(datum), 'Netto prodaja', isnull(sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))),0) " & vbLf _
            & "from #tmp where datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 2, mt, year(datum), month(datum), 'Netto prodaja - HRANA', isnull(sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))),0) " & vbLf _
            & "from #tmp where hrana=1 and datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 3, mt, year(datum), month(datum), 'Netto prodaja - PIĆE', isnull(sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))),0) " & vbLf _
            & "from #tmp where hrana=0 and datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 4, mt, year(datum), month(datum), 'Nab.vrijednost ', isnull(sum(kolicina * nc),0) " & vbLf _
            & "from #tmp where datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 5, mt, year(datum), month(datum), 'Nab.vrijednost - HRANA', isnull(sum(kolicina * nc),0) " & vbLf _
            & "from #tmp where hrana=1 and datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 6, mt, year(datum), month(datum), 'Nab.vrijednost - PIĆE', isnull(sum(kolicina * nc),0) " & vbLf _
            & "from #tmp where hrana=0 and datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 7, mt, year(datum), month(datum), 'Udio nabave', isnull(100 * sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "from #tmp where datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 8, mt, year(datum), month(datum), 'Udio nabave- HRANA', isnull(100 * sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "from #tmp where hrana=1 and datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 9, mt, year(datum), month(datum), 'Udio nabave- PIĆE', isnull(100*sum(kolicina * nc) / nullif(sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) ,0) " & vbLf _
            & "from #tmp where hrana=0 and datum between @datum_od and @datum_do " & vbLf _
            & "group by mt, year(datum),  month(datum) " & vbLf _
            & "--insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "--select 6, mt, year(DateAdd(month, 1, Convert(date, datum))), month(DateAdd(month, 1, Convert(date, datum))), 'Udio nabave (preth.mjesec)- HRANA', isnull(100*sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "--from #tmp where hrana=1 and datum between DateAdd(month, -1, Convert(date, @datum_od)) and DateAdd(month, -1, Convert(date, @datum_do)) " & vbLf _
            & "--group by mt, year(DateAdd(month, 1, Convert(date, datum))),  month(DateAdd(month, 1, Convert(date, datum))) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 10, mt, year(DateAdd(year, 1, Convert(date, datum))), month(DateAdd(year, 1, Convert(date, datum))), 'Udio nabave (preth.godina)', isnull(100*sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "from #tmp where datum between DateAdd(year, -1, Convert(date, @datum_od)) and DateAdd(year, -1, Convert(date, @datum_do)) " & vbLf _
            & "group by mt, year(DateAdd(year, 1, Convert(date, datum))),  month(DateAdd(year, 1, Convert(date, datum))) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 11, mt, year(DateAdd(year, 1, Convert(date, datum))), month(DateAdd(year, 1, Convert(date, datum))), 'Udio nabave (preth.godina)- HRANA', isnull(100*sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "from #tmp where hrana=1 and datum between DateAdd(year, -1, Convert(date, @datum_od)) and DateAdd(year, -1, Convert(date, @datum_do)) " & vbLf _
            & "group by mt, year(DateAdd(year, 1, Convert(date, datum))),  month(DateAdd(year, 1, Convert(date, datum))) " & vbLf _
            & "--insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "--select 9, mt, year(DateAdd(month, 1, Convert(date, datum))), month(DateAdd(month, 1, Convert(date, datum))), 'Udio nabave (preth.mjesec)- PIĆE', isnull(100*sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "--from #tmp where hrana=0 and datum between DateAdd(month, -1, Convert(date, @datum_od)) and DateAdd(month, -1, Convert(date, @datum_do)) " & vbLf _
            & "--group by mt, year(DateAdd(month, 1, Convert(date, datum))),  month(DateAdd(month, 1, Convert(date, datum))) " & vbLf _
            & "insert into #rez (rb, mt, godina, mjesec, opis, iznos) " & vbLf _
            & "select 12, mt, year(DateAdd(year, 1, Convert(date, datum))), month(DateAdd(year, 1, Convert(date, datum))), 'Udio nabave (preth.godina)- PIĆE', isnull(100*sum(kolicina * nc) / sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))) ,0) " & vbLf _
            & "from #tmp where hrana=0 and datum between DateAdd(year, -1, Convert(date, @datum_od)) and DateAdd(year, -1, Convert(date, @datum_do)) " & vbLf _
            & "group by mt, year(DateAdd(year, 1, Convert(date, datum))),  month(DateAdd(year, 1, Convert(date, datum))) " & vbLf _
            & "select mt.nazivmt, rezultat.* from " & vbLf _
            & "( " & vbLf _
            & "SELECT * FROM #rez " & vbLf _
            & "PIVOT " & vbLf _
            & "( " & vbLf _
            & "SUM(iznos) " & vbLf _
            & "FOR [mjesec] IN ([1],[2],[3],[4],[5],[6],[7],[8],[9],[10],[11],[12] " & vbLf _
            & ") " & vbLf _
            & ") AS PivotTable ) rezultat " & vbLf _
            & "inner join mt on rezultat.mt = mt.mt " & vbLf _
            & "ORDER BY mt,rb,godina,opis " & vbLf _
            & "drop table #rez " & vbLf _
            & "drop table #tmp " & vbLf _
            & "end "

            ' A failed CREATE is swallowed here as well. The procedure is then simply absent until
            ' this routine runs again.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " prc_aktivacija_dokumenata "
    ''' <summary>
    ''' Recreates aktivacija_dokumenta. Depending on its flags and ids, it promotes staged
    ''' price-list rows and menu definitions, writes a calculation's or price-change record's prices
    ''' into the live price list, and on a central database stamps the document header as closed.
    ''' </summary>
    Public Sub prc_aktivacija_dokumenata()
        ' The drop names the procedure with the dbo schema. The CREATE below uses the bare name,
        ' so both resolve through the caller's default schema only when that schema is dbo.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[aktivacija_dokumenta]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try

        ' The CREATE runs in its own Try, so a failed drop never prevents it from being attempted.
        Try
            sSQL = "CREATE PROCEDURE aktivacija_dokumenta " & vbLf _
            & "@mt int =-1,							--//  -1 za sva MT " & vbLf _
            & "@kasa int =-1,							--//  -1 za sve kase " & vbLf _
            & "@datum_aktivacije datetime, " & vbLf _
            & "@user_aktivacije varchar(100), " & vbLf _
            & "@aktivacija_cjenika bit, " & vbLf _
            & "@aktivacija_menu_designera bit, " & vbLf _
            & "@id_kalkulacije bigint,					--//  -1 ako se ne radi o kalkulaciji " & vbLf _
            & "@id_zapisnika bigint = -1,				--//  -1 ako se ne radi o zapisniku " & vbLf _
            & "@id_proizvodne_kalkulacije bigint = -1, --//  -1 ako se ne radi o proizv.kalkulaciji " & vbLf _
            & "@centralna_baza as bit = 0				--//   0 ako se procedura pokreće na backoffice-u ili na samostalnom, 1 ako je na centralnoj bazi " & vbLf _
            & "AS " & vbLf _
            & "BEGIN " & vbLf _
            & "SET NOCOUNT ON; " & vbLf _
            & "if @aktivacija_cjenika = 1 " & vbLf _
            & "begin " & vbLf _
            & "--prvo briši artikle koji se trebaju aktivirati ako ih ima u aktivnom cjeniku " & vbLf _
            & "delete from cjenik where mt=@mt and kasa= @kasa and idartikla in " & vbLf _
            & "( " & vbLf _
            & "select idartikla from cjenikpriprema where mt=@mt and kasa=@kasa and datumOd <= @datum_aktivacije " & vbLf _
            & ") " & vbLf _
            & "--insert u aktivni cjenik sve iz pripreme koji se aktiviraju " & vbLf _
            & "insert into cjenik (mt,kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, UserKreiranja, DatumKreiranja, UserAktiviranja, DatumAktiviranja, Aktivan, OtvorenaCijena) " & vbLf _
            & "select mt,kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, UserKreiranja, DatumKreiranja, @user_aktivacije, @datum_aktivacije , 1 , OtvorenaCijena " & vbLf _
            & "from cjenikpriprema where mt=@mt and kasa=@kasa and datumOd <= @datum_aktivacije " & vbLf _
            & "--brisanje iz pripreme sve koji su aktivirani " & vbLf _
            & "delete from cjenikpriprema where mt=@mt and kasa=@kasa and datumOd <= @datum_aktivacije " & vbLf _
            & "end " & vbLf _
            & "if @aktivacija_menu_designera = 1 " & vbLf _
            & "begin " & vbLf _
            & "--prvo briši menu koji se trebaju aktivirati ako ih ima u aktivnom menu designeru " & vbLf _
            & "delete from menudesigner where idmenu in " & vbLf _
            & "( " & vbLf _
            & "Select IDMenu from MenuDesignerPriprema where MT=@mt and (Kasa=@kasa or Kasa=0) and  VrijediOd <= @datum_aktivacije and aktivirano=0 group by IDMenu " & vbLf _
            & ") " & vbLf _
            & "--insert u aktivni " & vbLf _
            & "INSERT INTO MenuDesigner (IDMenu, IDArtikla,Kolicina,Grupa,NazivGrupe,Promjena,Min,Max) " & vbLf _
            & "select m.IDMenu, m.IDArtikla,m.Kolicina,m.Grupa,m.NazivGrupe,m.Promjena,m.Min,m.Max _ " & vbLf _
            & "from menudesignerpriprema m " & vbLf _
            & "inner Join " & vbLf _
            & "(select idmenu,max(vrijediod) dat from MenuDesignerPriprema where Aktivirano=0 and mt= @mt and (Kasa = @kasa or Kasa=0) and vrijediod <= @datum_aktivacije  group by idmenu) x " & vbLf _
            & "on m.IDMenu=x.IDMenu and m.VrijediOd=x.dat " & vbLf _
            & "--update pripreme sve koji su aktivirani " & vbLf _
            & "Update MenuDesignerPriprema set Aktivirano=1 where mt= @mt and (Kasa = @kasa or Kasa=0) and vrijediod <= @datum_aktivacije " & vbLf _
            & "end " & vbLf _
            & "if @id_kalkulacije <> -1	-- zaključenje/aktivacija kalkulacije mora maloprodajnu cijenu staviti u cjenik ako se to radi na samostalnoj bazi ili back officeu " & vbLf _
            & "-- dodatno, ako se radi na udaljenoj konekciji onda treba i ucentrali napraviti update realdatumzaklj " & vbLf _
            & "begin " & vbLf _
            & "delete from cjenik where mt=@mt and kasa=@kasa and idartikla in " & vbLf _
            & "( " & vbLf _
            & "select idartikla from kalkulacijeS where ID=@id_kalkulacije " & vbLf _
            & ") " & vbLf _
            & "insert into cjenik (mt,kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, UserKreiranja, DatumKreiranja, UserAktiviranja, DatumAktiviranja, Aktivan, OtvorenaCijena) " & vbLf _
            & "select @mt,@kasa, IDArtikla, MPC,0,0,0,0,NC,UkupniRabat_P, 'Kalkulacija ' + convert(varchar(20), @id_kalkulacije), DatumOrg , @user_aktivacije, @datum_aktivacije , 1 , 0 " & vbLf _
            & "from kalkulacijeG inner join kalkulacijeS on kalkulacijeG.id= kalkulacijeS.id where kalkulacijeS.id = @id_kalkulacije " & vbLf _
            & "if @centralna_baza = 1 " & vbLf _
            & "update KalkulacijeG set SmartCommStatus=2, DatumZaklj=@datum_aktivacije,  RealDatumZaklj = getdate() where id=@id_kalkulacije " & vbLf _
            & "end " & vbLf _
            & "if @id_zapisnika <> -1  -- zaključenje/aktivacija zapisnika o promjeni cijene mora cijenu staviti u cjenik ako seri o samostalnom ili o backoffice-u " & vbLf _
            & "-- dodatno, ako se radi na udaljenoj konekciji onda treba i ucentrali napraviti update realdatumzaklj " & vbLf _
            & "begin " & vbLf _
            & "delete from cjenik where mt=@mt and kasa=@kasa and idartikla in " & vbLf _
            & "( " & vbLf _
            & "select idartikla from ZapisnikS where IDZapisnika =@id_zapisnika " & vbLf _
            & ") " & vbLf _
            & "insert into cjenik (mt,kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, UserKreiranja, DatumKreiranja, UserAktiviranja, DatumAktiviranja, Aktivan, OtvorenaCijena) " & vbLf _
            & "select @mt,@kasa, IDArtikla, NovaMPC, 0,0,0,0, 0, 0, 'Zapisnik ' + convert(varchar(20), @id_zapisnika), DatumOrg , @user_aktivacije, @datum_aktivacije , 1 , 0 " & vbLf _
            & "from zapisnikG inner join ZapisnikS on ZapisnikG.id= ZapisnikS.IDZapisnika  where zapisnikS.IDZapisnika  = @id_zapisnika " & vbLf _
            & "if @centralna_baza = 1 " & vbLf _
            & "update ZapisnikG set SmartCommStatus=2, DatumZaklj = @datum_aktivacije, RealDatumZaklj = getdate() where id=@id_zapisnika " & vbLf _
            & "end " & vbLf _
            & "if @id_proizvodne_kalkulacije <> -1	-- zaključenje/aktivacija proizvodne " & vbLf _
            & "-- dodatno, ako se radi na udaljenoj konekciji onda treba i ucentrali napraviti update realdatumzaklj " & vbLf _
            & "begin " & vbLf _
            & "if @centralna_baza = 1 " & vbLf _
            & "update KalkulacijeProizvG set SmartCommStatus=2, datumzaklj=@datum_aktivacije,  RealDatumZaklj = getdate() where id=@id_proizvodne_kalkulacije " & vbLf _
            & "end " & vbLf _
            & "IF @@ERROR = 0 " & vbLf _
            & "SELECT 'OK' result " & vbLf _
            & "ELSE " & vbLf _
            & "SELECT 'NOK' result " & vbLf _
            & "END "

            ' Executes the CREATE. Any exception, including a T-SQL syntax error in the text
            ' above, is caught and discarded.
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " prc_promet_po_mjesecima_grupama "
    ''' <summary>
    ''' Recreates promet_po_mjesecima_grupama. It returns quantity, gross, tax, purchase value and
    ''' margin per year, month, location and article, along with display labels for location and
    ''' article.
    ''' </summary>
    Public Sub prc_promet_po_mjesecima_grupama()
        ' The drop is attempted on its own and its failure is ignored, so a first install still
        ' reaches the CREATE.
        Dim sSQL As String = "DROP PROCEDURE [dbo].[promet_po_mjesecima_grupama]"
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
        ' The SQL text is built before the Try. Only its execution is guarded. The insert into
        ' #temp names 17 columns, so odjel and naziv_odjela stay NULL. The arguments are passed to
        ' promet_artikli_all in the order @mt, @datum_od, @datum_do, @kasa, @sank, @bez_repke;
        ' this differs from this procedure's own parameter order. The inner query recomputes
        ' brutto from the line discounts instead of using the brutto column from
        ' promet_artikli_all. Worked example: 2 units at mpc 10 with pop_s 10 and pop_g 0 give
        ' brutto 18. With pdv 25, netto is 18 / 1.25 = 14.40 and porez is 3.60. With nc 5, nabava
        ' is 10 and marza is 4.40. MT is taken from MprGlava by matching the document id, and
        ' datename(month) follows the session language. Because both joins are left joins, rows
        ' without a matching article, document header or location are kept with NULL names.
        ' Results are sorted by year, month and article id.
        sSQL = "CREATE PROCEDURE [dbo].[promet_po_mjesecima_grupama] " & vbLf _
        & "@mt int, " & vbLf _
        & "@kasa int, " & vbLf _
        & "@datum_od datetime, " & vbLf _
        & "@datum_do datetime, " & vbLf _
        & "@sank int = -1, " & vbLf _
        & "@bez_repke int " & vbLf _
        & "AS " & vbLf _
        & "BEGIN " & vbLf _
        & "create table #temp (ID BIGINT, DATUM DATETIME, Z INT, BRSTAVKE INT, IDARTIKLA BIGINT, KOLICINA DECIMAL(18,2), AMBALAZA DECIMAL(18,2), " & vbLf _
        & "MPC DECIMAL(18,2), nc decimal(18,2), PDV DECIMAL(18,2), PP DECIMAL(18,2), POP_G DECIMAL(18,2), POP_S DECIMAL(18,2), " & vbLf _
        & "vrsta_placanja INT, id_placanja INT, bez_poreza int, brutto decimal(18,2), odjel int, naziv_odjela varchar(50)) " & vbLf _
        & "insert into #temp (id,datum,z,brstavke,idartikla,kolicina,ambalaza,mpc,nc,pdv,pp,pop_g,pop_s, vrsta_placanja, id_placanja, bez_poreza, brutto) " & vbLf _
        & "EXEC promet_artikli_all  @mt, @datum_od, @datum_do, @kasa, @sank, @bez_repke " & vbLf _
        & "select promet.godina, promet.mjesec, promet.mt, mt.nazivMT, promet.PCode, promet.naziv, " & vbLf _
        & "sum(promet.kolicina) kolicina, sum(promet.brutto) brutto, sum(brutto-netto) porez, sum(promet.marza) marza, " & vbLf _
        & "sum(promet.nc) nabava, promet.naziv_mjeseca, convert(nvarchar,promet.mt) + ' - ' + mt.nazivMT Lokacija, convert(nvarchar,promet.pcode) + ' - ' + promet.naziv artikl " & vbLf _
        & "from " & vbLf _
        & "( " & vbLf _
        & "select year(#Temp.DATUM) godina, month(#Temp.DATUM) mjesec, MprGlava.MT, artikli.id, artikli.pcode, artikli.naziv,  datename(month, #Temp.DATUM) naziv_mjeseca, sum(kolicina) kolicina, " & vbLf _
        & "sum(kolicina * mpc * (1-pop_s/100) * (1-pop_g/100)) brutto, " & vbLf _
        & "sum((kolicina * mpc * (1-pop_s/100) * (1-pop_g/100)) / (1 + (#Temp.pdv + isnull(#Temp.pp,0)) /100 )) netto, " & vbLf _
        & "sum((kolicina * mpc * (1-pop_s/100) * (1-pop_g/100)) / (1 + (#Temp.pdv + isnull(#Temp.pp,0)) /100 )) - sum(kolicina*nc) marza, " & vbLf _
        & "sum(kolicina*nc) nc " & vbLf _
        & "from #Temp " & vbLf _
        & "left join Artikli " & vbLf _
        & "on Artikli.id= #temp.idartikla " & vbLf _
        & "left join MprGlava on #Temp.id = mprglava.id " & vbLf _
        & "group by year(#Temp.datum), month(#Temp.datum), MprGlava.MT, datename(month, #Temp.DATUM), artikli.id, artikli.PCode, artikli.naziv " & vbLf _
        & ") promet " & vbLf _
        & "left join MT on promet.mt=mt.mt " & vbLf _
        & "group by godina, mjesec, promet.mt, mt.NazivMT, naziv_mjeseca, PCode,  id, promet.naziv, promet.Naziv " & vbLf _
        & "order by godina, mjesec, id " & vbLf _
        & "drop table #Temp " & vbLf _
        & "END "

        ' Executes the CREATE. A failure is caught and ignored, as in the other two routines, and
        ' leaves no procedure installed under this name.
        Try
            ExecuteSQLStmt(sSQL)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Module
