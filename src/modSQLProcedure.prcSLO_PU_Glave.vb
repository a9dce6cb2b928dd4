' Installs a stored procedure on the database, replacing any earlier definition. The procedure
' returns one row per grouped MPRGlava header for a given MT and date range, with the paid total
' split by payment type and tax sums at two rates. The sub first drops the procedure by name, then
' builds the whole CREATE PROCEDURE text in one string and sends it through ExecuteSQLStmt as a
' second statement. One string variable carries both statements, and the create relies on the drop
' having run first. Inside the procedure, @Kasa picks one of two nearly identical branches, each a
' union of three nested aggregate queries.
Imports System.Data.SqlClient


Partial Module modSQLProcedure

    Public Sub prcSLO_PU_Glave()
        ' SQLStmt first holds the DROP text and is then overwritten with the CREATE text, and each
        ' value is sent before the next assignment. Chr(10) before every fragment puts each
        ' fragment on its own line in the stored definition. Every UNION ALL part must list the
        ' same 21 columns in the same order, so a column added to one part must be added to all
        ' six parts across both @Kasa branches. The final ORDER BY in each branch sorts the whole
        ' union by MT, Kasa, Datum and BrRacuna.
        Dim SQLStmt As String

        ' The drop has to come before the create. CREATE PROCEDURE fails when a procedure with
        ' that name already exists, and dropping it first lets the sub be run again to replace the
        ' definition.
        SQLStmt = "DROP PROCEDURE [dbo].[SLO_PU_Glave]"
        ' On a database where the procedure has never been created, the DROP raises an error. The
        ' empty handler lets the sub carry on to the CREATE. It also discards any other error from
        ' the drop. In that case the old procedure may still exist, and the CREATE below will then
        ' fail on the existing name.
        Try
            ' The procedure name here must match the one in the CREATE text below. If only one of
            ' them is renamed, the drop misses the existing procedure, and on a rerun the create
            ' then fails on a name that already exists.
            ExecuteSQLStmt(SQLStmt)
        Catch ex As Exception
        End Try

        ' Levels a to e and the outer select each left-join one detail table and aggregate it.
        ' Each level repeats all earlier columns in its GROUP BY, which keeps the rows one-to-one
        ' with level a. A single flat join would repeat payment rows for every tax row and inflate
        ' the sums. Level a sums every payment into Iznos, and b and c add VrstaPoreza 0 taxes at
        ' 9.5 and 22. Level d takes IDPlacanja 0 as Gotovina, e takes types with Vrsta 1 as
        ' Kartice, and the outer level takes types with Vrsta neither 0 nor 1 as OstaloPlacanje.
        ' Later joins use max(ID): headers 10 and 11 paying 50 and 30 give Iznos 80, but Gotovina
        ' only from 11.
        SQLStmt = "CREATE PROCEDURE [dbo].[SLO_PU_Glave] " &
            Chr(10) & "@MT int, " &
            Chr(10) & "@Kasa int, " &
            Chr(10) & "@dateStart datetime, " &
            Chr(10) & "@dateEnd datetime " &
            Chr(10) & "AS " &
            Chr(10) & "BEGIN " &
            Chr(10) & "if @Kasa=0 " &
            Chr(10) & "BEGIN " &
            Chr(10) & "Select e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,ISNULL(sum(MPRPlacanja.Iznos),0) as OstaloPlacanje,e.Kupac,'' as NazivKupca, '' as OIBKupca " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos,d.Kupac, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,ISNULL(sum(MPRPlacanja.Iznos),0) as Kartice " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.Kupac, " &
            Chr(10) & "c.DDV95,c.DDV22, isnull(sum(MPRPlacanja.Iznos),0) as Gotovina " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.Kupac, " &
            Chr(10) & "b.DDV95,isnull(sum(MPRPorezi.IznosPoreza),0) as DDV22 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac, " &
            Chr(10) & "isnull(sum(MPRPorezi.IznosPoreza),0) as DDV95 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,isnull(Operateri.ImeOperatera,'') as OperNaRacunuStorno, " &
            Chr(10) & "isnull(Operateri.ImeOper,'') + ' ' + isnull(Operateri.PrezimeOper,'') as OperImePrezimeStorno, " &
            Chr(10) & "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " &
            Chr(10) & "isnull(SUM(MPRPlacanja.Iznos),0) as Iznos, max(MPRGlava.Kupac) as Kupac from MPRGlava " &
            Chr(10) & "left join Operateri on Operateri.ID = MPRGlava.IDOperStorno " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=MPRGlava.ID " &
            Chr(10) & "where MPRGlava.MT = @MT " &
            Chr(10) & "and MPRGlava.Datum between @dateStart and @dateEnd " &
            Chr(10) & "and MPRGlava.Kupac=0 and MPRGlava.BrojR1=0 " &
            Chr(10) & "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,Operateri.ImeOperatera,Operateri.ImeOper,Operateri.PrezimeOper)a " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=a.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5 " &
            Chr(10) & "group by a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac)b " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " &
            Chr(10) & "group by b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.DDV95,b.Kupac)c " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=c.ID and MPRPlacanja.IDPlacanja=0 " &
            Chr(10) & "group by c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.DDV95,c.DDV22,c.Kupac)d " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=d.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta=1) " &
            Chr(10) & "group by d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,d.Kupac)e " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=e.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta<>0 and VrstePlacanja.Vrsta<>1) " &
            Chr(10) & "group by e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,e.Kupac " &
            Chr(10) & "union all " &
            Chr(10) & "Select e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,ISNULL(sum(MPRPlacanja.Iznos),0) as OstaloPlacanje,e.Kupac,isnull(AdresarEvidencijski.Naziv,'') as NazivKupca, isnull(AdresarEvidencijski.PB,'') as OIBKupca " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos,d.Kupac, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,ISNULL(sum(MPRPlacanja.Iznos),0) as Kartice " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.Kupac, " &
            Chr(10) & "c.DDV95,c.DDV22, isnull(sum(MPRPlacanja.Iznos),0) as Gotovina " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.Kupac, " &
            Chr(10) & "b.DDV95,isnull(sum(MPRPorezi.IznosPoreza),0) as DDV22 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac, " &
            Chr(10) & "isnull(sum(MPRPorezi.IznosPoreza),0) as DDV95 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,isnull(Operateri.ImeOperatera,'') as OperNaRacunuStorno, " &
            Chr(10) & "isnull(Operateri.ImeOper,'') + ' ' + isnull(Operateri.PrezimeOper,'') as OperImePrezimeStorno, " &
            Chr(10) & "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " &
            Chr(10) & "isnull(SUM(MPRPlacanja.Iznos),0) as Iznos, max(MPRGlava.Kupac) as Kupac from MPRGlava " &
            Chr(10) & "left join Operateri on Operateri.ID = MPRGlava.IDOperStorno " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=MPRGlava.ID " &
            Chr(10) & "where MPRGlava.MT = @MT " &
            Chr(10) & "and MPRGlava.Datum between @dateStart and @dateEnd " &
            Chr(10) & "and MPRGlava.Kupac<>0 and MPRGlava.BrojR1=0 " &
            Chr(10) & "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,Operateri.ImeOperatera,Operateri.ImeOper,Operateri.PrezimeOper)a " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=a.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5 " &
            Chr(10) & "group by a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac)b " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " &
            Chr(10) & "group by b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.DDV95,b.Kupac)c " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=c.ID and MPRPlacanja.IDPlacanja=0 " &
            Chr(10) & "group by c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.DDV95,c.DDV22,c.Kupac)d " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=d.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta=1) " &
            Chr(10) & "group by d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,d.Kupac)e " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=e.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta<>0 and VrstePlacanja.Vrsta<>1) " &
            Chr(10) & "left join AdresarEvidencijski on AdresarEvidencijski.ID = e.Kupac and Adresarevidencijski.MT = @MT " &
            Chr(10) & "group by e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,e.Kupac,AdresarEvidencijski.Naziv,AdresarEvidencijski.PB " &
            Chr(10) & "union all " &
            Chr(10) & "Select e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,ISNULL(sum(MPRPlacanja.Iznos),0) as OstaloPlacanje,e.Kupac,isnull(Adresar.NazivTvrtke,'') as NazivKupca, isnull(Adresar.PB,'') as OIBKupca " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos,d.Kupac, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,ISNULL(sum(MPRPlacanja.Iznos),0) as Kartice " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.Kupac, " &
            Chr(10) & "c.DDV95,c.DDV22, isnull(sum(MPRPlacanja.Iznos),0) as Gotovina " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.Kupac, " &
            Chr(10) & "b.DDV95,isnull(sum(MPRPorezi.IznosPoreza),0) as DDV22 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac, " &
            Chr(10) & "isnull(sum(MPRPorezi.IznosPoreza),0) as DDV95 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,isnull(Operateri.ImeOperatera,'') as OperNaRacunuStorno, " &
            Chr(10) & "isnull(Operateri.ImeOper,'') + ' ' + isnull(Operateri.PrezimeOper,'') as OperImePrezimeStorno, " &
            Chr(10) & "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " &
            Chr(10) & "isnull(SUM(MPRPlacanja.Iznos),0) as Iznos, max(MPRGlava.Kupac) as Kupac from MPRGlava " &
            Chr(10) & "left join Operateri on Operateri.ID = MPRGlava.IDOperStorno " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=MPRGlava.ID " &
            Chr(10) & "where MPRGlava.MT = @MT " &
            Chr(10) & "and MPRGlava.Datum between @dateStart and @dateEnd " &
            Chr(10) & "and MPRGlava.Kupac<>0 and MPRGlava.BrojR1<>0 " &
            Chr(10) & "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,Operateri.ImeOperatera,Operateri.ImeOper,Operateri.PrezimeOper)a " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=a.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5 " &
            Chr(10) & "group by a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac)b " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " &
            Chr(10) & "group by b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.DDV95,b.Kupac)c " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=c.ID and MPRPlacanja.IDPlacanja=0 " &
            Chr(10) & "group by c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.DDV95,c.DDV22,c.Kupac)d " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=d.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta=1) " &
            Chr(10) & "group by d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,d.Kupac)e " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=e.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta<>0 and VrstePlacanja.Vrsta<>1) " &
            Chr(10) & "left join Adresar on Adresar.ID = e.Kupac " &
            Chr(10) & "group by e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,e.Kupac,Adresar.NazivTvrtke,Adresar.PB " &
            Chr(10) & "order by e.MT,e.Kasa,e.Datum,e.BrRacuna " &
            Chr(10) & "END " &
            Chr(10) & "if @Kasa<>0 " &
            Chr(10) & "BEGIN " &
            Chr(10) & "Select e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,ISNULL(sum(MPRPlacanja.Iznos),0) as OstaloPlacanje,e.Kupac,'' as NazivKupca, '' as OIBKupca " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos,d.Kupac, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,ISNULL(sum(MPRPlacanja.Iznos),0) as Kartice " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.Kupac, " &
            Chr(10) & "c.DDV95,c.DDV22, isnull(sum(MPRPlacanja.Iznos),0) as Gotovina " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.Kupac, " &
            Chr(10) & "b.DDV95,isnull(sum(MPRPorezi.IznosPoreza),0) as DDV22 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac, " &
            Chr(10) & "isnull(sum(MPRPorezi.IznosPoreza),0) as DDV95 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,isnull(Operateri.ImeOperatera,'') as OperNaRacunuStorno, " &
            Chr(10) & "isnull(Operateri.ImeOper,'') + ' ' + isnull(Operateri.PrezimeOper,'') as OperImePrezimeStorno, " &
            Chr(10) & "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " &
            Chr(10) & "isnull(SUM(MPRPlacanja.Iznos),0) as Iznos, max(MPRGlava.Kupac) as Kupac from MPRGlava " &
            Chr(10) & "left join Operateri on Operateri.ID = MPRGlava.IDOperStorno " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=MPRGlava.ID " &
            Chr(10) & "where MPRGlava.MT = @MT " &
            Chr(10) & "and MPRGlava.Kasa = @Kasa " &
            Chr(10) & "and MPRGlava.Datum between @dateStart and @dateEnd " &
            Chr(10) & "and MPRGlava.Kupac=0 and MPRGlava.BrojR1=0 " &
            Chr(10) & "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,Operateri.ImeOperatera,Operateri.ImeOper,Operateri.PrezimeOper)a " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=a.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5 " &
            Chr(10) & "group by a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac)b " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " &
            Chr(10) & "group by b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.DDV95,b.Kupac)c " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=c.ID and MPRPlacanja.IDPlacanja=0 " &
            Chr(10) & "group by c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.DDV95,c.DDV22,c.Kupac)d " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=d.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta=1) " &
            Chr(10) & "group by d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,d.Kupac)e " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=e.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta<>0 and VrstePlacanja.Vrsta<>1) " &
            Chr(10) & "group by e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,e.Kupac " &
            Chr(10) & "union all " &
            Chr(10) & "Select e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,ISNULL(sum(MPRPlacanja.Iznos),0) as OstaloPlacanje,e.Kupac,isnull(AdresarEvidencijski.Naziv,'') as NazivKupca, isnull(AdresarEvidencijski.PB,'') as OIBKupca " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos,d.Kupac, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,ISNULL(sum(MPRPlacanja.Iznos),0) as Kartice " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.Kupac, " &
            Chr(10) & "c.DDV95,c.DDV22, isnull(sum(MPRPlacanja.Iznos),0) as Gotovina " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.Kupac, " &
            Chr(10) & "b.DDV95,isnull(sum(MPRPorezi.IznosPoreza),0) as DDV22 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac, " &
            Chr(10) & "isnull(sum(MPRPorezi.IznosPoreza),0) as DDV95 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,isnull(Operateri.ImeOperatera,'') as OperNaRacunuStorno, " &
            Chr(10) & "isnull(Operateri.ImeOper,'') + ' ' + isnull(Operateri.PrezimeOper,'') as OperImePrezimeStorno, " &
            Chr(10) & "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " &
            Chr(10) & "isnull(SUM(MPRPlacanja.Iznos),0) as Iznos, max(MPRGlava.Kupac) as Kupac from MPRGlava " &
            Chr(10) & "left join Operateri on Operateri.ID = MPRGlava.IDOperStorno " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=MPRGlava.ID " &
            Chr(10) & "where MPRGlava.MT = @MT " &
            Chr(10) & "and MPRGlava.Kasa = @Kasa " &
            Chr(10) & "and MPRGlava.Datum between @dateStart and @dateEnd " &
            Chr(10) & "and MPRGlava.Kupac<>0 and MPRGlava.BrojR1=0 " &
            Chr(10) & "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,Operateri.ImeOperatera,Operateri.ImeOper,Operateri.PrezimeOper)a " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=a.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5 " &
            Chr(10) & "group by a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac)b " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " &
            Chr(10) & "group by b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.DDV95,b.Kupac)c " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=c.ID and MPRPlacanja.IDPlacanja=0 " &
            Chr(10) & "group by c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.DDV95,c.DDV22,c.Kupac)d " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=d.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta=1) " &
            Chr(10) & "group by d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,d.Kupac)e " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=e.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta<>0 and VrstePlacanja.Vrsta<>1) " &
            Chr(10) & "left join AdresarEvidencijski on AdresarEvidencijski.ID = e.Kupac and Adresarevidencijski.MT = @MT " &
            Chr(10) & "group by e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,e.Kupac,AdresarEvidencijski.Naziv,AdresarEvidencijski.PB " &
            Chr(10) & "union all " &
            Chr(10) & "Select e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,ISNULL(sum(MPRPlacanja.Iznos),0) as OstaloPlacanje,e.Kupac,isnull(Adresar.NazivTvrtke,'') as NazivKupca, isnull(Adresar.PB,'') as OIBKupca " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos,d.Kupac, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,ISNULL(sum(MPRPlacanja.Iznos),0) as Kartice " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.Kupac, " &
            Chr(10) & "c.DDV95,c.DDV22, isnull(sum(MPRPlacanja.Iznos),0) as Gotovina " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.Kupac, " &
            Chr(10) & "b.DDV95,isnull(sum(MPRPorezi.IznosPoreza),0) as DDV22 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac, " &
            Chr(10) & "isnull(sum(MPRPorezi.IznosPoreza),0) as DDV95 " &
            Chr(10) & "FROM " &
            Chr(10) & "(Select max(MPRGlava.ID) as ID,MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,isnull(Operateri.ImeOperatera,'') as OperNaRacunuStorno, " &
            Chr(10) & "isnull(Operateri.ImeOper,'') + ' ' + isnull(Operateri.PrezimeOper,'') as OperImePrezimeStorno, " &
            Chr(10) & "case when max(MPRGlava.Storno)=0 and max(MPRGlava.StornoVezaID)<>0 then 1 else 0 end as Storno, " &
            Chr(10) & "isnull(SUM(MPRPlacanja.Iznos),0) as Iznos, max(MPRGlava.Kupac) as Kupac from MPRGlava " &
            Chr(10) & "left join Operateri on Operateri.ID = MPRGlava.IDOperStorno " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=MPRGlava.ID " &
            Chr(10) & "where MPRGlava.MT = @MT " &
            Chr(10) & "and MPRGlava.Kasa = @Kasa " &
            Chr(10) & "and MPRGlava.Datum between @dateStart and @dateEnd " &
            Chr(10) & "and MPRGlava.Kupac<>0 and MPRGlava.BrojR1<>0 " &
            Chr(10) & "group by MPRGlava.BrRacuna,MPRGlava.Datum,MPRGlava.DatumRacuna,MPRGlava.Sat,MPRGlava.MT,MPRGlava.Kasa, " &
            Chr(10) & "MPRGlava.Operater,MPRGlava.IDOperStorno,Operateri.ImeOperatera,Operateri.ImeOper,Operateri.PrezimeOper)a " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=a.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=9.5 " &
            Chr(10) & "group by a.ID,a.BrRacuna,a.Datum,a.DatumRacuna,a.Sat,a.MT,a.Kasa,a.Operater,a.IDOperStorno,a.OperNaRacunuStorno,a.OperImePrezimeStorno,a.Storno,a.Iznos,a.Kupac)b " &
            Chr(10) & "left join MPRPorezi on MPRPorezi.ID=b.ID and MPRPorezi.VrstaPoreza=0 and MPRPorezi.Stopa=22 " &
            Chr(10) & "group by b.ID,b.BrRacuna,b.Datum,b.DatumRacuna,b.Sat,b.MT,b.Kasa,b.Operater,b.IDOperStorno,b.OperNaRacunuStorno,b.OperImePrezimeStorno,b.Storno,b.Iznos,b.DDV95,b.Kupac)c " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=c.ID and MPRPlacanja.IDPlacanja=0 " &
            Chr(10) & "group by c.ID,c.BrRacuna,c.Datum,c.DatumRacuna,c.Sat,c.MT,c.Kasa,c.Operater,c.IDOperStorno,c.OperNaRacunuStorno,c.OperImePrezimeStorno,c.Storno,c.Iznos,c.DDV95,c.DDV22,c.Kupac)d " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=d.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta=1) " &
            Chr(10) & "group by d.ID,d.BrRacuna,d.Datum,d.DatumRacuna,d.Sat,d.MT,d.Kasa,d.Operater,d.IDOperStorno,d.OperNaRacunuStorno,d.OperImePrezimeStorno,d.Storno,d.Iznos, " &
            Chr(10) & "d.DDV95,d.DDV22, d.Gotovina,d.Kupac)e " &
            Chr(10) & "left join MPRPlacanja on MPRPlacanja.ID=e.ID and MPRPlacanja.IDPlacanja in (Select VrstePlacanja.ID from VrstePlacanja where VrstePlacanja.Vrsta<>0 and VrstePlacanja.Vrsta<>1) " &
            Chr(10) & "left join Adresar on Adresar.ID = e.Kupac " &
            Chr(10) & "group by e.ID,e.BrRacuna,e.Datum,e.DatumRacuna,e.Sat,e.MT,e.Kasa,e.Operater,e.IDOperStorno,e.OperNaRacunuStorno,e.OperImePrezimeStorno,e.Storno,e.Iznos, " &
            Chr(10) & "e.DDV95,e.DDV22, e.Gotovina,e.Kartice,e.Kupac,Adresar.NazivTvrtke,Adresar.PB " &
            Chr(10) & "order by e.MT,e.Kasa,e.Datum,e.BrRacuna " &
            Chr(10) & "END " &
            Chr(10) & "END "

        ' CREATE PROCEDURE has to be the first statement in its batch, so it runs as a separate
        ' call and cannot follow the DROP in the same text. Between the two calls the procedure
        ' does not exist. If this step fails, none is left behind.
        Try
            ' Any error from the create is discarded here, so the caller gets no signal of whether
            ' the procedure exists after this sub returns.
            ExecuteSQLStmt(SQLStmt)
        Catch ex As Exception
        End Try
    End Sub


End Module
