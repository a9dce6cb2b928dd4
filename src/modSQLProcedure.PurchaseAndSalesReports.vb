' Installs three SQL Server stored procedures for stock-movement, purchase-versus-sales and
' item-sales reports by passing their DDL text to ExecuteSQLStmt. Each Sub works in two steps: a
' DROP PROCEDURE in one Try, then a CREATE PROCEDURE built as a single string in a second Try,
' with both Catch blocks empty so no error reaches the caller. The Subs share no state and can run
' in any order. Within each Sub the drop must come first, because CREATE fails on a name that
' already exists. Two of the created procedures call promet_artikli_all_mt or promet_artikli_all,
' which must exist when those reports run, though not when they are created.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modSQLProcedure

    ''' <summary>
    ''' Recreates UlazIzlazProdano_po_fisk_danu, which returns one row per IDArtikla with summed
    ''' Ulaz, Izlaz and Prodano for one MT over an inclusive BETWEEN range. Each UNION ALL subquery
    ''' groups one document table and fills one of the three columns, with zeros in the other two,
    ''' and the outer GROUP BY adds them together. For example, Primke of 10, an Otpis of 2 and
    ''' sales of 3 for article 5 give the row 5, 10, 2, 3. Rows from the N and Norm tables are
    ''' credited to IDSastojka, scaled by normativnetto or normativ. An article appears only when at
    ''' least one subquery returns a row for it.
    ''' </summary>
    Sub prc_ulaz_izlaz_prodano_po_fisk_danu()
        ' SQL Server requires CREATE PROCEDURE to start its own batch, so the drop runs as a
        ' separate statement before the create.
        Dim sql_string As String = "DROP PROCEDURE [dbo].[UlazIzlazProdano_po_fisk_danu]"
        ' The drop fails when the procedure does not exist yet, as on a first install. That error
        ' is discarded so the create still runs.
        Try
            ' The name dropped here has to stay identical to the name in the CREATE below. If the
            ' two differ, the create meets an existing procedure and fails, that failure is also
            ' discarded, and the old definition stays in place.
            ExecuteSQLStmt(sql_string)
        Catch ex As Exception
        End Try

        ' The two blocks hold the same subqueries in the same order. A NULL or 1 @tip_pregleda
        ' selects the first block, which filters the Primke, Medjuskl, Otpis, Povrat, Proizvodnja
        ' and Otpremnica headers on DatumOrg. Any other value selects the second block, which
        ' filters those same headers on Datum. Every other subquery uses the same date in both
        ' blocks: DatumZaklj for ZaduzenjeSanka, DatumRacuna+Sat for H_Glava, and Datum for
        ' RacuniG and MPRGlava. A change to one block therefore normally has to be repeated in the
        ' other.
        Try
            ' The lines are joined with vbLf, and the @tip_pregleda line ends in a T-SQL --
            ' comment; without that vbLf the following AS would fall inside the comment and the
            ' create would fail. ZaduzenjeSanka rows are summed twice with identical filters, once
            ' into Ulaz and once into Izlaz, so they raise both columns by the same amount.
            ' Medjuskl counts as Ulaz when Dopremno is the MT and Ulaz=1, and as Izlaz when
            ' Otpremno is the MT and Ulaz=0. Proizvodnja adds its ProizvodnjaS items to Ulaz and
            ' its ingredients to Izlaz. The H_, Racuni and MPR sales subqueries have no Zakljuceno
            ' or Storno filter.
            sql_string = "CREATE PROCEDURE [dbo].[UlazIzlazProdano_po_fisk_danu] " & vbLf & _
     "@MT int, " & vbLf & _
     "@dateStart datetime, " & vbLf & _
     "@dateEnd DATETIME, " & vbLf & _
     "@tip_pregleda AS INT -- 1 kao do sada Ĺˇank, 2 - promet i zaklj.stanje " & vbLf & _
     "AS " & vbLf & _
     "BEGIN " & vbLf & _
       "IF ISNULL(@tip_pregleda,1)=1 " & vbLf & _
        "BEGIN " & vbLf & _
         "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " & vbLf & _
          "( " & vbLf & _
           "SELECT ZaduzenjeSankaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
            "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
            "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
             "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
             "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
             "and ZaduzenjeSankaG.Uskladjenje=0 " & vbLf & _
            "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT ZaduzenjeSankaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
            "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
            "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
             "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
             "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
             "and ZaduzenjeSankaG.Uskladjenje=0 " & vbLf & _
            "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT PrimkeS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from PrimkeS " & vbLf & _
            "inner join PrimkeG on PrimkeG.ID = PrimkeS.IDGlave " & vbLf & _
            "where PrimkeG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and PrimkeG.MT = @MT " & vbLf & _
             "and PrimkeG.Zakljuceno = 1 and PrimkeG.Storno = 0 " & vbLf & _
            "Group by PrimkeS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MedjusklS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from MedjusklS " & vbLf & _
            "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf & _
            "where MedjusklG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and MedjusklG.Dopremno = @MT " & vbLf & _
             "and MedjusklG.Ulaz = 1 " & vbLf & _
             "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf & _
            "Group by Medjuskls.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MedjusklS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from MedjusklS " & vbLf & _
            "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf & _
            "where MedjusklG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and MedjusklG.Otpremno = @MT " & vbLf & _
             "and MedjusklG.Ulaz = 0 " & vbLf & _
             "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf & _
            "Group by Medjuskls.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT OtpisS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpisS " & vbLf & _
            "inner join OtpisG on OtpisG.ID = OtpisS.IDGlave " & vbLf & _
            "where OtpisG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and OtpisG.MT = @MT " & vbLf & _
             "and OtpisG.Zakljuceno = 1 and OtpisG.Storno = 0 " & vbLf & _
            "Group by OtpisS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT PovratS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz , 0 as Prodano from PovratS " & vbLf & _
            "inner join PovratG on PovratG.ID = PovratS.IDGlave " & vbLf & _
            "where PovratG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and PovratG.MT = @MT " & vbLf & _
             "and PovratG.Zakljuceno = 1 and PovratG.Storno = 0 " & vbLf & _
            "Group by PovratS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT ProizvodnjaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from ProizvodnjaN " & vbLf & _
            "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaN.ID " & vbLf & _
            "where ProizvodnjaG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and ProizvodnjaG.MT = @MT " & vbLf & _
             "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf & _
             "GROUP By ProizvodnjaN.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT ProizvodnjaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ProizvodnjaS " & vbLf & _
            "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaS.IDGlave " & vbLf & _
            "where ProizvodnjaG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and ProizvodnjaG.MT = @MT " & vbLf & _
             "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf & _
             "GROUP By ProizvodnjaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT OtpremnicaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpremnicaS " & vbLf & _
            "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaS.ID " & vbLf & _
            "where OtpremnicaG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and OtpremnicaG.MT = @MT " & vbLf & _
             "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf & _
            "Group by OtpremnicaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT OtpremnicaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from OtpremnicaN " & vbLf & _
            "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaN.ID " & vbLf & _
            "where OtpremnicaG.DatumOrg between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and OtpremnicaG.MT = @MT " & vbLf & _
             "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf & _
             "GROUP By OtpremnicaN.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT H_Norm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from H_Norm " & vbLf & _
            "inner join H_Glava on H_Glava.ID = H_Norm.ID " & vbLf & _
            "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart " & vbLf & _
            "and @DateEnd " & vbLf & _
             "and H_Glava.MT = @MT " & vbLf & _
            "GROUP BY H_Norm.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT H_Stavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from H_Stavke " & vbLf & _
            "inner join H_Glava on H_Glava.ID = H_Stavke.ID " & vbLf & _
            "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart and @DateEnd " & vbLf & _
             "and H_Glava.MT = @MT " & vbLf & _
            "GROUP BY H_Stavke.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " & vbLf & _
            "inner join RacuniG on RacuniG.ID = RacuniN.ID " & vbLf & _
            "where (RacuniG.Datum) between @dateStart " & vbLf & _
            "and @DateEnd " & vbLf & _
             "and RacuniG.MT = @MT " & vbLf & _
             "GROUP BY RacuniN.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT RacuniS.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from RacuniS " & vbLf & _
            "inner join RacuniG on RacuniG.ID = RacuniS.ID " & vbLf & _
            "where (RacuniG.Datum) between @dateStart and @DateEnd " & vbLf & _
             "and RacuniG.MT = @MT " & vbLf & _
             "GROUP BY RacuniS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MPRStavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from MPRStavke " & vbLf & _
            "inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " & vbLf & _
            "where (MprGlava.Datum) between @dateStart and @DateEnd " & vbLf & _
             "and MPRGlava.MT = @MT " & vbLf & _
            "GROUP BY MPRStavke.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " & vbLf & _
            "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " & vbLf & _
            "where (MprGlava.Datum) between @dateStart " & vbLf & _
            "and @DateEnd " & vbLf & _
             "and MPRGlava.MT = @MT " & vbLf & _
            "GROUP BY MprNorm.IDSastojka ) as Ukupno " & vbLf & _
         "GROUP by Ukupno.IDArtikla " & vbLf & _
        "END " & vbLf & _
       "ELSE " & vbLf & _
        "BEGIN " & vbLf & _
         "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " & vbLf & _
          "( " & vbLf & _
           "SELECT ZaduzenjeSankaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
            "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
            "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
             "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
             "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
             "and ZaduzenjeSankaG.Uskladjenje=0 " & vbLf & _
            "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT ZaduzenjeSankaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
            "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
            "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
             "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
             "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
             "and ZaduzenjeSankaG.Uskladjenje=0 " & vbLf & _
            "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT PrimkeS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from PrimkeS " & vbLf & _
            "inner join PrimkeG on PrimkeG.ID = PrimkeS.IDGlave " & vbLf & _
            "where PrimkeG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and PrimkeG.MT = @MT " & vbLf & _
             "and PrimkeG.Zakljuceno = 1 and PrimkeG.Storno = 0 " & vbLf & _
            "Group by PrimkeS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MedjusklS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from MedjusklS " & vbLf & _
            "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf & _
            "where MedjusklG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and MedjusklG.Dopremno = @MT " & vbLf & _
             "and MedjusklG.Ulaz = 1 " & vbLf & _
             "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf & _
            "Group by Medjuskls.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MedjusklS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from MedjusklS " & vbLf & _
            "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf & _
            "where MedjusklG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and MedjusklG.Otpremno = @MT " & vbLf & _
             "and MedjusklG.Ulaz = 0 " & vbLf & _
             "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf & _
            "Group by Medjuskls.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT OtpisS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpisS " & vbLf & _
            "inner join OtpisG on OtpisG.ID = OtpisS.IDGlave " & vbLf & _
            "where OtpisG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and OtpisG.MT = @MT " & vbLf & _
             "and OtpisG.Zakljuceno = 1 and OtpisG.Storno = 0 " & vbLf & _
            "Group by OtpisS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT PovratS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz , 0 as Prodano from PovratS " & vbLf & _
            "inner join PovratG on PovratG.ID = PovratS.IDGlave " & vbLf & _
            "where PovratG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and PovratG.MT = @MT " & vbLf & _
             "and PovratG.Zakljuceno = 1 and PovratG.Storno = 0 " & vbLf & _
            "Group by PovratS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT ProizvodnjaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from ProizvodnjaN " & vbLf & _
            "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaN.ID " & vbLf & _
            "where ProizvodnjaG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and ProizvodnjaG.MT = @MT " & vbLf & _
             "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf & _
             "GROUP By ProizvodnjaN.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT ProizvodnjaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ProizvodnjaS " & vbLf & _
            "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaS.IDGlave " & vbLf & _
            "where ProizvodnjaG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and ProizvodnjaG.MT = @MT " & vbLf & _
             "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf & _
             "GROUP By ProizvodnjaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT OtpremnicaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpremnicaS " & vbLf & _
            "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaS.ID " & vbLf & _
            "where OtpremnicaG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and OtpremnicaG.MT = @MT " & vbLf & _
             "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf & _
            "Group by OtpremnicaS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT OtpremnicaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from OtpremnicaN " & vbLf & _
            "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaN.ID " & vbLf & _
            "where OtpremnicaG.Datum between @dateStart " & vbLf & _
            "and @dateEnd " & vbLf & _
             "and OtpremnicaG.MT = @MT " & vbLf & _
             "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf & _
             "GROUP By OtpremnicaN.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT H_Norm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from H_Norm " & vbLf & _
            "inner join H_Glava on H_Glava.ID = H_Norm.ID " & vbLf & _
            "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart " & vbLf & _
            "and @DateEnd " & vbLf & _
             "and H_Glava.MT = @MT " & vbLf & _
            "GROUP BY H_Norm.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT H_Stavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from H_Stavke " & vbLf & _
            "inner join H_Glava on H_Glava.ID = H_Stavke.ID " & vbLf & _
            "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart and @DateEnd " & vbLf & _
             "and H_Glava.MT = @MT " & vbLf & _
            "GROUP BY H_Stavke.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " & vbLf & _
            "inner join RacuniG on RacuniG.ID = RacuniN.ID " & vbLf & _
            "where (RacuniG.Datum) between @dateStart " & vbLf & _
            "and @DateEnd " & vbLf & _
             "and RacuniG.MT = @MT " & vbLf & _
             "GROUP BY RacuniN.IDSastojka " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT RacuniS.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from RacuniS " & vbLf & _
            "inner join RacuniG on RacuniG.ID = RacuniS.ID " & vbLf & _
            "where (RacuniG.Datum) between @dateStart and @DateEnd " & vbLf & _
             "and RacuniG.MT = @MT " & vbLf & _
             "GROUP BY RacuniS.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MPRStavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from MPRStavke " & vbLf & _
            "inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " & vbLf & _
            "where (MPRGlava.Datum) between @dateStart and @DateEnd " & vbLf & _
             "and MPRGlava.MT = @MT " & vbLf & _
            "GROUP BY MPRStavke.IDArtikla " & vbLf & _
           "UNION ALL " & vbLf & _
           "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " & vbLf & _
            "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " & vbLf & _
            "where (MPRGlava.Datum) between @dateStart " & vbLf & _
            "and @DateEnd " & vbLf & _
             "and MPRGlava.MT = @MT " & vbLf & _
            "GROUP BY MprNorm.IDSastojka ) as Ukupno " & vbLf & _
         "GROUP by Ukupno.IDArtikla " & vbLf & _
        "END " & vbLf & _
     "End "
            ' Errors from the create are discarded too, so the caller gets no sign whether the
            ' procedure exists afterwards. By this point the drop has already removed the previous
            ' definition.
            ExecuteSQLStmt(sql_string)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Recreates nabava_prodaja, which returns purchase and sales amounts per MT, year and month,
    ''' with one column per month.
    ''' </summary>
    Sub prc_nabava_prodaja()
        ' Between this drop and the create below, no nabava_prodaja exists in the database. A
        ' report that calls it in that window fails, and so does every later call if the create
        ' does not succeed.
        Dim sql_string As String = "DROP PROCEDURE [dbo].[nabava_prodaja]"
        ' This drop fails harmlessly on a first install, when nabava_prodaja does not exist yet.
        Try
            ' Every drop error is ignored here, including errors unrelated to a missing procedure.
            ' The create then still runs, and any failure it meets is discarded in the same way.
            ExecuteSQLStmt(sql_string)
        Catch ex As Exception
        End Try

        ' Result rows are collected in #rez. rb 1 holds purchase-side movements and rb 2 holds
        ' sales. redoslijed fixes their order within rb: 1 to 10 for purchases, each document type
        ' followed by its storno row, and 1 to 3 for sales. Normal rows need zakljuceno=1 and
        ' storno=0 and take the DatumZaklj month. Storno rows need zakljuceno=1 and storno=1, take
        ' the DatumStorno month and carry the opposite sign. A document closed in March and
        ' cancelled in May therefore shows +amount in March and −amount in May. An @mt of -1
        ' removes the MT filter on the document tables.
        Try
            ' @pocetni_datum is @datum_od without its time, moved back one year. #tmp is filled
            ' from that date, but Netto prodaja keeps only #tmp rows between @datum_od and
            ' @datum_do. Netto prodaja removes pdv and pp from mpc: kolicina 2, mpc 125, pdv 25
            ' and pp 0 give 2 × 125 / 1.25 = 200. PIVOT groups by every #rez column except iznos
            ' and mjesec. Each rb, mt, godina, opis and redoslijed therefore gets one row, with
            ' months 1 to 12 as columns and NULL where a month is empty. A range spanning two
            ' years gives one row per year. The inner join drops rows whose MT has no match in mt.
            ' The --nabava line also needs its closing vbLf.
            sql_string = "CREATE PROCEDURE [dbo].[nabava_prodaja] " & vbLf & _
     "@mt int, " & vbLf & _
     "@datum_od datetime, " & vbLf & _
     "@datum_do datetime, " & vbLf & _
     "@kasa int, " & vbLf & _
     "@sank int, " & vbLf & _
     "@bez_repke int " & vbLf & _
     "AS " & vbLf & _
     "BEGIN " & vbLf & _
     "SET NOCOUNT ON; " & vbLf & _
     "declare @pocetni_datum as datetime = DateAdd(year, -1, Convert(date, @datum_od)) " & vbLf & _
     "create table #tmp (id bigint, mt int, kasa int, datum datetime, z int, brstavke int, idartikla bigint, hrana int, vrsta_artikla int, kolicina decimal(18,2), ambalaza decimal(18,2), mpc decimal(18,2), " & vbLf & _
     "nc decimal(18,2), pdv decimal(18,2), pp decimal(18,2), " & vbLf & _
     "pop_g decimal(18,2), pop_s decimal(18,2), vrstaplacanja int, idplacanja int, bezporeza int) " & vbLf & _
     "insert into #tmp exec promet_artikli_all_mt @mt, @pocetni_datum ,@datum_do, @kasa, @sank, @bez_repke " & vbLf & _
     "create table #rez (rb int, mt int, godina int, mjesec int, opis nvarchar(100), iznos decimal(18,5), redoslijed int) " & vbLf & _
     "--nabava " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, mt, year(datumzaklj) godina, month(datumzaklj) mjesec, 'Primke ', isnull(sum(kolicina * nc),0) nabava,1 " & vbLf & _
     "from PrimkeG inner join PrimkeS on PrimkeG.id=PrimkeS.IDGlave " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=0 and datumzaklj between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumzaklj),  month(datumzaklj) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, dopremno mt, year(datumZaklj), month(datumZaklj),  'Međuskladišni ulazi', isnull(sum(kolicina * nc),0) nabava,3 " & vbLf & _
     "from MedjusklG inner join MedjusklS on MedjusklG.id=MedjusklS.IDGlave " & vbLf & _
     "where (dopremno=@mt or @mt=-1) and zakljuceno=1 and storno=0 and ulaz=1 and datumZaklj between @datum_od and @datum_do " & vbLf & _
     "group by dopremno, year(datumZaklj),  month(datumZaklj) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, otpremno mt, year(datumzaklj), month(datumzaklj),  'Međuskladišni izlazi ', isnull(-sum(kolicina * nc),0) nabava,5 " & vbLf & _
     "from MedjusklG inner join MedjusklS on MedjusklG.id=MedjusklS.IDGlave " & vbLf & _
     "where (otpremno=@mt or @mt=-1) and zakljuceno=1 and storno=0 and ulaz=0 and datumzaklj between @datum_od and @datum_do " & vbLf & _
     "group by otpremno, year(datumzaklj),  month(datumzaklj) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, mt, year(datumzaklj) godina, month(datumzaklj) mjesec,  'Povrati dobavljaču ', isnull(-sum(kolicina * nc),0) nabava,7 " & vbLf & _
     "from PovratG inner join PovratS on PovratG.id=PovratS.IDGlave " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=0 and datumzaklj between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumzaklj),  month(datumzaklj) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, mt, year(datumZaklj) godina, month(datumZaklj) mjesec,  'Otpisi', isnull(-sum(kolicina * nc),0) nabava,9 " & vbLf & _
     "from otpisG inner join otpisS on otpisG.id=otpisS.IDGlave " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=0 and datumZaklj between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumZaklj),  month(datumZaklj) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, mt, year(datumStorno) godina, month(datumStorno) mjesec,  'Primke-storno ', isnull(-sum(kolicina * nc),0) nabava,2 " & vbLf & _
     "from PrimkeG inner join PrimkeS on PrimkeG.id=PrimkeS.IDGlave " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=1 and datumStorno between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumStorno),  month(datumStorno) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, dopremno mt, year(datumStorno), month(datumStorno),  'Međuskladišni ulazi - storno ', isnull(-sum(kolicina * nc),0) nabava,4 " & vbLf & _
     "from MedjusklG inner join MedjusklS on MedjusklG.id=MedjusklS.IDGlave " & vbLf & _
     "where (dopremno=@mt or @mt=-1) and zakljuceno=1 and storno=1 and ulaz=1 and datumStorno between @datum_od and @datum_do " & vbLf & _
     "group by dopremno, year(datumStorno),  month(datumStorno) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, otpremno mt, year(datumStorno), month(datumStorno),  'Međuskladišni izlazi - storno ', isnull(sum(kolicina * nc),0) nabava,6 " & vbLf & _
     "from MedjusklG inner join MedjusklS on MedjusklG.id=MedjusklS.IDGlave " & vbLf & _
     "where (otpremno=@mt or @mt=-1) and zakljuceno=1 and storno=1 and ulaz=0 and datumStorno between @datum_od and @datum_do " & vbLf & _
     "group by otpremno, year(datumStorno),  month(datumStorno) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, mt, year(datumStorno) godina, month(datumStorno) mjesec,  'Povrati - storno ', isnull(sum(kolicina * nc),0) nabava,8 " & vbLf & _
     "from PovratG inner join PovratS on PovratG.id=PovratS.IDGlave " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=1 and datumStorno between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumStorno),  month(datumStorno) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 1, mt, year(datumStorno) godina, month(datumStorno) mjesec,  'Otpisi - storno ', isnull(sum(kolicina * nc),0) nabava,10 " & vbLf & _
     "from otpisG inner join otpisS on otpisG.id=otpisS.IDGlave " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=1 and datumStorno between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumStorno),  month(datumStorno) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 2, mt, year(datum), month(datum), 'Netto prodaja', isnull(sum(kolicina * (mpc / (1+((isnull(pdv,0)+isnull(pp,0))/100)))),0),1 " & vbLf & _
     "from #tmp where datum between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datum),  month(datum) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 2, mt, year(datumZaklj) godina, month(datumZaklj) mjesec,  'Veleprodaja ', isnull(sum(kolicina * vpc),0) nabava,2 " & vbLf & _
     "from VPRGlava inner join VPRStavke on VPRGlava.id=VPRStavke.ID " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=0 and datumZaklj between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumZaklj),  month(datumZaklj) " & vbLf & _
     "insert into #rez (rb, mt, godina, mjesec, opis, iznos, redoslijed) " & vbLf & _
     "select 2, mt, year(datumStorno) godina, month(datumStorno) mjesec,  'Veleprodaja - storno ', isnull(-sum(kolicina * vpc),0) nabava,3 " & vbLf & _
     "from VPRGlava inner join VPRStavke on VPRGlava.id=VPRStavke.ID " & vbLf & _
     "where (mt=@mt or @mt=-1) and zakljuceno=1 and storno=1 and datumStorno between @datum_od and @datum_do " & vbLf & _
     "group by mt, year(datumStorno),  month(datumStorno) " & vbLf & _
     "select mt.nazivmt, rezultat.* from " & vbLf & _
     "( " & vbLf & _
     "SELECT * FROM #rez " & vbLf & _
     "PIVOT " & vbLf & _
     "( " & vbLf & _
     "SUM(iznos) " & vbLf & _
     "FOR [mjesec] IN ([1],[2],[3],[4],[5],[6],[7],[8],[9],[10],[11],[12] " & vbLf & _
     ") " & vbLf & _
     ") AS PivotTable ) rezultat " & vbLf & _
     "inner join mt on rezultat.mt = mt.mt " & vbLf & _
     "ORDER BY mt,rb,redoslijed,godina,opis " & vbLf & _
     "drop table #rez " & vbLf & _
     "drop table #tmp " & vbLf & _
     "end "
            ' A failed create is not reported, and the old nabava_prodaja has already been dropped
            ' at this point.
            ExecuteSQLStmt(sql_string)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Recreates promet_artikli_indexi, which returns item sales together with department and
    ''' overall totals, so shares can be computed from one result.
    ''' </summary>
    Sub prc_promet_artikli_indexi()
        ' As in the other Subs, the dropped name must match the created one. From the drop until a
        ' successful create, no promet_artikli_indexi exists.
        Dim sql_string As String = "DROP PROCEDURE [dbo].[promet_artikli_indexi]"
        ' This Try holds only the drop, so a failed drop cannot skip the create, which runs in its
        ' own Try below.
        Try
            ' This drop fails harmlessly when promet_artikli_indexi does not exist yet.
            ExecuteSQLStmt(sql_string)
        Catch ex As Exception
        End Try

        ' Because @sank and @bez_repke default to -1 and 0, callers may pass only the first four
        ' parameters. All six are forwarded unchanged to promet_artikli_all. artikli is
        ' left-joined, so sold items with no artikli row stay in the output. The names are taken
        ' with max() because the grouping is on odjeli.id, idartikla and mpc. For example,
        ' kolicina 4, mpc 12.50, pdv 25 and a NULL pp give mpv 50 / 1.25 = 40, while the same rows
        ' add 50 to uk_odjel and uk_total. Ascending odjel puts NULL-odjel rows first, then the
        ' largest quantities within each department.
        Try
            ' The #tmp column list must match the result set of promet_artikli_all in count and
            ' order, and it differs from the #tmp in nabava_prodaja. @total_mpv, uk_odjel and
            ' uk_total are gross kolicina × mpc. mpv and the output column named mpc are both net
            ' of pdv and pp and hold the same value. An empty #tmp leaves @total_mpv NULL. pdv is
            ' not wrapped in isnull, so a row with NULL pdv adds nothing to the net sums. mpc is
            ' part of the grouping, so an item sold at two prices gives two rows. Items with no
            ' artikli or odjeli match fall under a NULL odjel_id, and the department join never
            ' matches NULL, so their uk_odjel is NULL. The kolicina <> 0 filter removes items
            ' whose summed quantity is zero. The "--ukupna_prodaja" line comment needs the vbLf
            ' that ends it.
            sql_string = "CREATE PROCEDURE [dbo].[promet_artikli_indexi] " & vbLf & _
     "@mt int, " & vbLf & _
     "@datum_od datetime, " & vbLf & _
     "@datum_do datetime, " & vbLf & _
     "@kasa int, " & vbLf & _
     "@sank int = -1, " & vbLf & _
     "@bez_repke int =0 " & vbLf & _
     "AS " & vbLf & _
     "BEGIN " & vbLf & _
     "SET NOCOUNT ON; " & vbLf & _
     "create table #tmp (id bigint, datum datetime, z int, brstavke int, idartikla int, kolicina decimal(18,5), ambalaza decimal(18,5), " & vbLf & _
     "mpc decimal(18,2), nc decimal(18,5), pdv decimal(18,5), pp decimal(18,5), pop_g decimal(18,5), pop_s decimal(18,5), vrsta_placanja int, " & vbLf & _
     "id_placanja int, bezporeza int, brutto decimal(18,2)) " & vbLf & _
     "insert into #tmp exec promet_artikli_all @mt, @datum_od, @datum_do, @kasa, @sank, @bez_repke " & vbLf & _
     "declare @total_mpv decimal(18,2) " & vbLf & _
     "--ukupna_prodaja " & vbLf & _
     "select @total_mpv = sum(kolicina*mpc) from #tmp " & vbLf & _
     "select idartikla, odjel_id, odjel, naziv, kolicina, nabava, mpc, mpv, uk_odjel, uk_total " & vbLf & _
     "from " & vbLf & _
     "(select idartikla, odjeli.id odjel_id, max(odjeli.naziv) odjel,  max(artikli.naziv) naziv, sum(kolicina) kolicina, sum (kolicina*nc) nabava, sum((kolicina*mpc) / (1+(pdv+isnull(#tmp.pp,0))/100)) mpc, " & vbLf & _
     "sum ((kolicina*mpc) / (1+(pdv+isnull(#tmp.pp,0))/100)) mpv, @total_mpv uk_total " & vbLf & _
     "from #tmp left join artikli on #tmp.idartikla = artikli.ID " & vbLf & _
     "left join odjeli on Artikli.Odjel = odjeli.ID " & vbLf & _
     "group by odjeli.id, idartikla, mpc ) prodaja_sve " & vbLf & _
     "left join " & vbLf & _
     "(select odjeli.id, sum(kolicina*mpc) uk_odjel " & vbLf & _
     "from #tmp left join artikli on #tmp.idartikla = artikli.id " & vbLf & _
     "left join odjeli on artikli.odjel=odjeli.id " & vbLf & _
     "group by odjeli.id) prodaja_odjeli " & vbLf & _
     "on prodaja_sve.odjel_id=prodaja_odjeli.id " & vbLf & _
     "where kolicina <> 0 " & vbLf & _
     "order by odjel, kolicina desc, mpv " & vbLf & _
     "drop table #tmp " & vbLf & _
     "end "
            ' A failed create is not reported, and the old promet_artikli_indexi has already been
            ' dropped at this point.
            ExecuteSQLStmt(sql_string)
        Catch ex As Exception
        End Try

    End Sub

End Module
