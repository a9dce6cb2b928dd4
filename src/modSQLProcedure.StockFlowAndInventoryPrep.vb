' Rebuilds three SQL Server stored procedures used for stock figures: each Sub first drops its
' procedure, then sends a fresh CREATE PROCEDURE text through ExecuteSQLStmt, and errors from
' either step are discarded. UlazIzlazProdano totals incoming, outgoing and sold quantities per
' article for one location. UlazneKolicine totals the purchase-side quantities and their value per
' article. PripremaInvTrgNew joins the results of two other procedures into per-article rows with
' quantity, prices and tax data. Each Sub keeps its statement in a local variable and shares no
' state with the others, so they can be called in any order.
Partial Module modSQLProcedure

    Public Sub prcUlazIzlazProdanoMT()
        ' Bar issues feed the same quantity into both Ulaz and Izlaz, so they raise both totals
        ' while leaving Ulaz minus Izlaz unchanged. Example for one article at @MT: a closed
        ' receipt of 10, an outgoing transfer of 3, a bar issue of 2 and a till sale of 4 give
        ' Ulaz 12, Izlaz 5 and Prodano 4. An article that appears both as a sold item and as an
        ' IDSastojka row collects both amounts in one Prodano sum, because the outer query groups
        ' every branch by the aliased IDArtikla.
        Dim stm As String

        ' CREATE PROCEDURE has to be the first statement in its batch, so the old procedure is
        ' dropped in a separate call before the new text is sent.
        stm = "DROP PROCEDURE [dbo].[UlazIzlazProdano]"
        ' DROP fails when the procedure does not exist yet, for example on a new database. The
        ' error is discarded so that CREATE still runs.
        Try
            ' The Catch takes every exception, not only the one for a missing procedure, so CREATE
            ' is attempted after any DROP failure. If the old procedure is in fact still present,
            ' that CREATE fails as well and the old definition stays in use.
            ExecuteSQLStmt(stm)
        Catch ex As Exception
        End Try

        ' The two branches are identical except for the document date. With @tip_pregleda 1 or
        ' NULL, receipts, transfers, write-offs, returns, production and delivery notes are
        ' filtered on DatumOrg; otherwise they are filtered on Datum. Bar issues always use
        ' DatumZaklj and sales always use DatumRacuna+Sat, so any edit to one branch must be
        ' repeated in the other.
        stm = "CREATE PROCEDURE [dbo].[UlazIzlazProdano] " _
                & vbLf & "@MT int, " _
                & vbLf & "@dateStart datetime, " _
                & vbLf & "@dateEnd DATETIME, " _
                & vbLf & "@tip_pregleda AS INT -- 1 kao do sada Ĺˇank, 2 - promet i zaklj.stanje " _
                & vbLf & "AS " _
                & vbLf & "BEGIN " _
                & vbLf & "IF ISNULL(@tip_pregleda,1)=1 " _
                & vbLf & "BEGIN " _
                & vbLf & "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " _
                & vbLf & "( " _
                & vbLf & "SELECT ZaduzenjeSankaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ZaduzenjeSankaS " _
                & vbLf & "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " _
                & vbLf & "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " _
                & vbLf & "and ZaduzenjeSankaG.MT = @MT " _
                & vbLf & "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " _
                & vbLf & "and ZaduzenjeSankaG.Uskladjenje=0 " _
                & vbLf & "Group by ZaduzenjeSankaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT ZaduzenjeSankaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from ZaduzenjeSankaS " _
                & vbLf & "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " _
                & vbLf & "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " _
                & vbLf & "and ZaduzenjeSankaG.MT = @MT " _
                & vbLf & "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " _
                & vbLf & "and ZaduzenjeSankaG.Uskladjenje=0 " _
                & vbLf & "Group by ZaduzenjeSankaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT PrimkeS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from PrimkeS " _
                & vbLf & "inner join PrimkeG on PrimkeG.ID = PrimkeS.IDGlave " _
                & vbLf & "where PrimkeG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and PrimkeG.MT = @MT " _
                & vbLf & "and PrimkeG.Zakljuceno = 1 and PrimkeG.Storno = 0 " _
                & vbLf & "Group by PrimkeS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MedjusklS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from MedjusklS " _
                & vbLf & "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " _
                & vbLf & "where MedjusklG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and MedjusklG.Dopremno = @MT " _
                & vbLf & "and MedjusklG.Ulaz = 1 " _
                & vbLf & "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " _
                & vbLf & "Group by Medjuskls.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MedjusklS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from MedjusklS " _
                & vbLf & "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " _
                & vbLf & "where MedjusklG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and MedjusklG.Otpremno = @MT " _
                & vbLf & "and MedjusklG.Ulaz = 0 " _
                & vbLf & "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " _
                & vbLf & "Group by Medjuskls.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT OtpisS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpisS " _
                & vbLf & "inner join OtpisG on OtpisG.ID = OtpisS.IDGlave " _
                & vbLf & "where OtpisG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and OtpisG.MT = @MT " _
                & vbLf & "and OtpisG.Zakljuceno = 1 and OtpisG.Storno = 0 " _
                & vbLf & "Group by OtpisS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT PovratS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz , 0 as Prodano from PovratS " _
                & vbLf & "inner join PovratG on PovratG.ID = PovratS.IDGlave " _
                & vbLf & "where PovratG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and PovratG.MT = @MT " _
                & vbLf & "and PovratG.Zakljuceno = 1 and PovratG.Storno = 0 " _
                & vbLf & "Group by PovratS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT ProizvodnjaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from ProizvodnjaN " _
                & vbLf & "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaN.ID " _
                & vbLf & "where ProizvodnjaG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and ProizvodnjaG.MT = @MT " _
                & vbLf & "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " _
                & vbLf & "GROUP By ProizvodnjaN.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT ProizvodnjaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ProizvodnjaS " _
                & vbLf & "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaS.IDGlave " _
                & vbLf & "where ProizvodnjaG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and ProizvodnjaG.MT = @MT " _
                & vbLf & "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " _
                & vbLf & "GROUP By ProizvodnjaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT OtpremnicaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpremnicaS " _
                & vbLf & "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaS.ID " _
                & vbLf & "where OtpremnicaG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and OtpremnicaG.MT = @MT " _
                & vbLf & "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " _
                & vbLf & "Group by OtpremnicaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT OtpremnicaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from OtpremnicaN " _
                & vbLf & "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaN.ID " _
                & vbLf & "where OtpremnicaG.DatumOrg between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and OtpremnicaG.MT = @MT " _
                & vbLf & "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " _
                & vbLf & "GROUP By OtpremnicaN.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT H_Norm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from H_Norm " _
                & vbLf & "inner join H_Glava on H_Glava.ID = H_Norm.ID " _
                & vbLf & "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart " _
                & vbLf & "and @DateEnd " _
                & vbLf & "and H_Glava.MT = @MT " _
                & vbLf & "GROUP BY H_Norm.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT H_Stavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from H_Stavke " _
                & vbLf & "inner join H_Glava on H_Glava.ID = H_Stavke.ID " _
                & vbLf & "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart and @DateEnd " _
                & vbLf & "and H_Glava.MT = @MT " _
                & vbLf & "GROUP BY H_Stavke.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " _
                & vbLf & "inner join RacuniG on RacuniG.ID = RacuniN.ID " _
                & vbLf & "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart " _
                & vbLf & "and @DateEnd " _
                & vbLf & "and RacuniG.MT = @MT " _
                & vbLf & "GROUP BY RacuniN.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT RacuniS.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from RacuniS " _
                & vbLf & "inner join RacuniG on RacuniG.ID = RacuniS.ID " _
                & vbLf & "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart and @DateEnd " _
                & vbLf & "and RacuniG.MT = @MT " _
                & vbLf & "GROUP BY RacuniS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MPRStavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from MPRStavke " _
                & vbLf & "inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " _
                & vbLf & "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart and @DateEnd " _
                & vbLf & "and MPRGlava.MT = @MT " _
                & vbLf & "GROUP BY MPRStavke.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " _
                & vbLf & "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " _
                & vbLf & "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart " _
                & vbLf & "and @DateEnd " _
                & vbLf & "and MPRGlava.MT = @MT " _
                & vbLf & "GROUP BY MprNorm.IDSastojka ) as Ukupno " _
                & vbLf & "GROUP by Ukupno.IDArtikla " _
                & vbLf & "END " _
                & vbLf & "ELSE " _
                & vbLf & "BEGIN " _
                & vbLf & "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " _
                & vbLf & "( " _
                & vbLf & "SELECT ZaduzenjeSankaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ZaduzenjeSankaS " _
                & vbLf & "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " _
                & vbLf & "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " _
                & vbLf & "and ZaduzenjeSankaG.MT = @MT " _
                & vbLf & "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " _
                & vbLf & "and ZaduzenjeSankaG.Uskladjenje=0 " _
                & vbLf & "Group by ZaduzenjeSankaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT ZaduzenjeSankaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from ZaduzenjeSankaS " _
                & vbLf & "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " _
                & vbLf & "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " _
                & vbLf & "and ZaduzenjeSankaG.MT = @MT " _
                & vbLf & "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " _
                & vbLf & "and ZaduzenjeSankaG.Uskladjenje=0 " _
                & vbLf & "Group by ZaduzenjeSankaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT PrimkeS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from PrimkeS " _
                & vbLf & "inner join PrimkeG on PrimkeG.ID = PrimkeS.IDGlave " _
                & vbLf & "where PrimkeG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and PrimkeG.MT = @MT " _
                & vbLf & "and PrimkeG.Zakljuceno = 1 and PrimkeG.Storno = 0 " _
                & vbLf & "Group by PrimkeS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MedjusklS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from MedjusklS " _
                & vbLf & "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " _
                & vbLf & "where MedjusklG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and MedjusklG.Dopremno = @MT " _
                & vbLf & "and MedjusklG.Ulaz = 1 " _
                & vbLf & "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " _
                & vbLf & "Group by Medjuskls.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MedjusklS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from MedjusklS " _
                & vbLf & "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " _
                & vbLf & "where MedjusklG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and MedjusklG.Otpremno = @MT " _
                & vbLf & "and MedjusklG.Ulaz = 0 " _
                & vbLf & "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " _
                & vbLf & "Group by Medjuskls.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT OtpisS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpisS " _
                & vbLf & "inner join OtpisG on OtpisG.ID = OtpisS.IDGlave " _
                & vbLf & "where OtpisG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and OtpisG.MT = @MT " _
                & vbLf & "and OtpisG.Zakljuceno = 1 and OtpisG.Storno = 0 " _
                & vbLf & "Group by OtpisS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT PovratS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz , 0 as Prodano from PovratS " _
                & vbLf & "inner join PovratG on PovratG.ID = PovratS.IDGlave " _
                & vbLf & "where PovratG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and PovratG.MT = @MT " _
                & vbLf & "and PovratG.Zakljuceno = 1 and PovratG.Storno = 0 " _
                & vbLf & "Group by PovratS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT ProizvodnjaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from ProizvodnjaN " _
                & vbLf & "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaN.ID " _
                & vbLf & "where ProizvodnjaG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and ProizvodnjaG.MT = @MT " _
                & vbLf & "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " _
                & vbLf & "GROUP By ProizvodnjaN.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT ProizvodnjaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ProizvodnjaS " _
                & vbLf & "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaS.IDGlave " _
                & vbLf & "where ProizvodnjaG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and ProizvodnjaG.MT = @MT " _
                & vbLf & "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " _
                & vbLf & "GROUP By ProizvodnjaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT OtpremnicaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpremnicaS " _
                & vbLf & "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaS.ID " _
                & vbLf & "where OtpremnicaG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and OtpremnicaG.MT = @MT " _
                & vbLf & "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " _
                & vbLf & "Group by OtpremnicaS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT OtpremnicaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from OtpremnicaN " _
                & vbLf & "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaN.ID " _
                & vbLf & "where OtpremnicaG.Datum between @dateStart " _
                & vbLf & "and @dateEnd " _
                & vbLf & "and OtpremnicaG.MT = @MT " _
                & vbLf & "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " _
                & vbLf & "GROUP By OtpremnicaN.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT H_Norm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from H_Norm " _
                & vbLf & "inner join H_Glava on H_Glava.ID = H_Norm.ID " _
                & vbLf & "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart " _
                & vbLf & "and @DateEnd " _
                & vbLf & "and H_Glava.MT = @MT " _
                & vbLf & "GROUP BY H_Norm.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT H_Stavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from H_Stavke " _
                & vbLf & "inner join H_Glava on H_Glava.ID = H_Stavke.ID " _
                & vbLf & "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart and @DateEnd " _
                & vbLf & "and H_Glava.MT = @MT " _
                & vbLf & "GROUP BY H_Stavke.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " _
                & vbLf & "inner join RacuniG on RacuniG.ID = RacuniN.ID " _
                & vbLf & "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart " _
                & vbLf & "and @DateEnd " _
                & vbLf & "and RacuniG.MT = @MT " _
                & vbLf & "GROUP BY RacuniN.IDSastojka " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT RacuniS.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from RacuniS " _
                & vbLf & "inner join RacuniG on RacuniG.ID = RacuniS.ID " _
                & vbLf & "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart and @DateEnd " _
                & vbLf & "and RacuniG.MT = @MT " _
                & vbLf & "GROUP BY RacuniS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MPRStavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from MPRStavke " _
                & vbLf & "inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " _
                & vbLf & "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart and @DateEnd " _
                & vbLf & "and MPRGlava.MT = @MT " _
                & vbLf & "GROUP BY MPRStavke.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " _
                & vbLf & "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " _
                & vbLf & "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart " _
                & vbLf & "and @DateEnd " _
                & vbLf & "and MPRGlava.MT = @MT " _
                & vbLf & "GROUP BY MprNorm.IDSastojka ) as Ukupno " _
                & vbLf & "GROUP by Ukupno.IDArtikla " _
                & vbLf & "END " _
                & vbLf & "End "
        ' Errors from CREATE are discarded too, so this Sub returns normally whether or not the
        ' procedure now exists.
        Try
            ' Every fragment is prefixed with vbLf, so the SQL line comment after @tip_pregleda
            ' stops at its line break. Without those line feeds, AS, BEGIN and the whole body
            ' would become comment text. In all non-sales branches only documents with Zakljuceno
            ' = 1 and Storno = 0 count, and bar issues also need Uskladjenje = 0. The sales
            ' branches check neither flag and filter only on MT and on DatumRacuna plus Sat.
            ExecuteSQLStmt(stm)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds UlazneKolicine, which lists per article the purchase quantities and their value for
    ''' one location, one or two warehouse types, and a food/drink filter.
    ''' </summary>
    Public Sub prcUlazneKolicine()
        ' Five sources feed the procedure. All of them are limited to headers with Zakljuceno = 1,
        ' Storno = 0, DatumZaklj inside the range, and VrstaSkladista equal to either parameter,
        ' so passing the same letter twice restricts the result to one warehouse type. Primka and
        ' MSU (MedjusklS rows whose header has Ulaz = 1 and Dopremno = @MT) add Kolicina*nc to
        ' NBV, and Povrat subtracts it. Otpis and MSI (Ulaz = 0 and Otpremno = @MT) carry only a
        ' quantity, so write-offs and outgoing transfers never change NBV, NabavaKol or NC.
        Dim stm As String

        ' Dropped in its own call for the same reason as above, because CREATE must start its
        ' batch.
        stm = "DROP PROCEDURE [dbo].[UlazneKolicine]"
        ' A missing procedure makes DROP fail; the error is ignored so the rebuild continues.
        Try
            ' Unlike UlazIzlazProdano, the rebuilt procedure has no parameter that switches the
            ' document date; every source is filtered on DatumZaklj.
            ExecuteSQLStmt(stm)
        Catch ex As Exception
        End Try

        ' NC is NBV divided by NabavaKol, where NabavaKol = Primka + MSU - Povrat. Example: Primka
        ' 10 at 2.00, MSU 5 at 2.00 and Povrat 3 at 2.00 give NBV 24 and NabavaKol 12, so NC is
        ' 2.00. When NabavaKol is 0 the divisor becomes 1, which avoids division by zero, and NC
        ' then equals NBV.
        stm = "CREATE PROCEDURE [dbo].[UlazneKolicine] " _
                & vbLf & "@MT int, " _
                & vbLf & "@dateStart datetime, " _
                & vbLf & "@dateEnd datetime, " _
                & vbLf & "@VrstaSkladista char(1), " _
                & vbLf & "@VrstaSkladista1 char(1), " _
                & vbLf & "@hrana_pice AS INT -- 1 hrana, 2 pice, 3 sve " _
                & vbLf & "AS " _
                & vbLf & "BEGIN " _
                & vbLf & "SELECT x.IDArtikla,Artikli.Sifra,EAN.EAN,Artikli.Naziv,Artikli.Odjel,Odjeli.Naziv as OdjelNaziv, sum(x.Primka) as Primka,sum(x.Otpis) as Otpis, " _
                & vbLf & "sum(x.Povrat) as Povrat,sum(x.MSU) as MSU,sum(x.MSI) as MSI ,SUM(x.nbv) NBV,SUM(x.nbv)/case when sum(x.Primka)+sum(x.MSU)-sum(x.Povrat)=0 then 1 else (sum(x.Primka)+sum(x.MSU)-sum(x.Povrat)) end NC,sum(x.Primka)+sum(x.MSU)-sum(x.Povrat) NabavaKol " _
                & vbLf & "from " _
                & " (SELECT IDArtikla, SUM(Kolicina) as Primka, 0 as Otpis, 0 as Povrat, 0 as MSU, 0 as MSI ,SUM(Kolicina*nc) nbv " _
                & vbLf & "from PrimkeS " _
                & vbLf & "where  PrimkeS.IDGlave in " _
                & " (  SELECT PrimkeG.ID from PrimkeG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0  and DatumZaklj between @dateStart and @dateEnd  ) " _
                & vbLf & "Group By PrimkeS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT IDArtikla, 0 as Primka, SUM(Kolicina) as Otpis, 0 as Povrat, 0 as MSU, 0 as MSI ,0 nbv " _
                & vbLf & "from OtpisS " _
                & vbLf & "where  OtpisS.IDGlave in " _
                & " (  SELECT OtpisG.ID from OtpisG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0  and DatumZaklj between @dateStart and @dateEnd  ) " _
                & vbLf & "Group By OtpisS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT IDArtikla, 0 as Primka, 0 as Otpis, SUM(Kolicina) as Povrat, 0 as MSU, 0 as MSI ,- SUM(Kolicina*nc) nbv " _
                & vbLf & "from PovratS " _
                & vbLf & "where  PovratS.IDGlave in " _
                & " (  SELECT PovratG.ID from PovratG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and MT= @MT  and Zakljuceno=1 and Storno=0  and DatumZaklj between @dateStart and @dateEnd  ) " _
                & vbLf & "Group By PovratS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT IDArtikla, 0 as Primka, 0 as Otpis, 0 as Povrat, SUM(Kolicina) as MSU, 0 as MSI ,SUM(Kolicina*nc) nbv " _
                & vbLf & "from MedjusklS " _
                & vbLf & "where  MedjusklS.IDGlave in " _
                & " (  SELECT MedjusklG.ID from MedjusklG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and Ulaz=1 and Dopremno= @MT  and Zakljuceno=1 and Storno=0  and DatumZaklj between @dateStart and @dateEnd  ) " _
                & vbLf & "Group By MedjusklS.IDArtikla " _
                & vbLf & "UNION ALL " _
                & vbLf & "SELECT IDArtikla, 0 as Primka, 0 as Otpis, 0 as Povrat, 0 as MSU, SUM(Kolicina) as MSI ,0 nbv " _
                & vbLf & "from MedjusklS " _
                & vbLf & "where  MedjusklS.IDGlave in " _
                & " (  SELECT MedjusklG.ID from MedjusklG where (VrstaSkladista = @VrstaSkladista or VrstaSkladista = @VrstaSkladista1) and Ulaz=0 and Otpremno= @MT  and Zakljuceno=1 and Storno=0  and DatumZaklj between @dateStart and @dateEnd  ) " _
                & vbLf & "Group By MedjusklS.IDArtikla)x " _
                & vbLf & "left join Artikli on Artikli.ID = x.IDArtikla " _
                & vbLf & "inner join Odjeli on Odjeli.ID = Artikli.Odjel " _
                & vbLf & "left join EAN on EAN.IDArtikla = Artikli.ID and EAN.GlavniEAN = 1 " _
                & vbLf & "WHERE (dbo.Artikli.Hrana=1 AND @hrana_pice=1) OR (dbo.Artikli.Hrana=0 AND @hrana_pice=2) OR @hrana_pice=3 " _
                & vbLf & "group by x.IDArtikla,Artikli.Sifra,EAN.EAN,Artikli.Naziv,Artikli.Odjel,Odjeli.Naziv " _
                & vbLf & "order by x.IDArtikla " _
                & vbLf & "END "


        ' Errors from CREATE are discarded, so the caller gets no sign of failure.
        Try
            ' After the union, Artikli is left joined but Odjeli is inner joined on Artikli.Odjel.
            ' A row whose article is missing, or whose department has no Odjeli entry, therefore
            ' drops out of the result. @hrana_pice 1 keeps Hrana = 1, 2 keeps Hrana = 0 and 3
            ' keeps everything, while any other value returns no rows. EAN comes only from rows
            ' with GlavniEAN = 1 and is NULL when there is none. Rows are ordered by IDArtikla.
            ' Example: Primka 3 at 2.00 and Povrat 3 at 2.00 give NabavaKol 0 and NBV 0, so NC is
            ' 0.
            ExecuteSQLStmt(stm)
        Catch ex As Exception
        End Try

    End Sub
    Public Sub prcPripremaInvTRGNew()
        ' In the @tip = 2 branch each column prefers the #tempstanjeX side and falls back to
        ' #tempmpc or its own Artikli row (ak). An article with a price row but no #tempstanjeX
        ' row therefore still appears, with Saldo 0 and NC taken from #tempmpc. Only rows with
        ' non-zero MPC survive. Example: an article in #tempmpc with MPC 12.50 and no #tempstanjeX
        ' row returns Saldo 0, while the same article with MPC 0 is dropped. Articles found only
        ' in #tempstanjeX never appear in this branch.
        Dim stm As String

        ' DROP runs in its own call, since CREATE PROCEDURE must start a batch.
        stm = "DROP PROCEDURE [dbo].[PripremaInvTrgNew]"
        ' Ignoring the error lets the first run on a database without this procedure go on to
        ' CREATE.
        Try
            ' Both branches map @VrstaSkladista through CASE: 'T' accepts Vrsta 9, 96 or 93, and
            ' 'U' accepts 2 or 3. For any other letter, or NULL, every CASE yields NULL, no
            ' comparison is true and the result is empty. The else branch tests ts.vrsta, the
            ' value returned by StanjeNaDanNew. The @tip = 2 branch tests the Vrsta from Artikli,
            ' using the ak row when a has none.
            ExecuteSQLStmt(stm)
        Catch ex As Exception
        End Try

        ' StanjeNaDanNew and ZadnjeKalkulacijeTRGNew are read through INSERT ... EXEC, so their
        ' result sets must keep the count and order of the listed temp table columns. Both must
        ' exist when PripremaInvTrgNew is executed. NBVUlaz and NBVIzlaz are not in the insert
        ' list and stay NULL.
        stm = "CREATE PROCEDURE [dbo].[PripremaInvTrgNew] " _
                & vbLf & "-- Add the parameters for the stored procedure here " _
                & vbLf & "@MT int, " _
                & vbLf & "@dateEnd datetime , " _
                & vbLf & "@VrstaSkladista AS NVARCHAR(1), " _
                & vbLf & "@tip AS INT -- 1 samo sa prometom, 2 - svi artikli " _
                & vbLf & "AS " _
                & vbLf & "BEGIN " _
                & vbLf & "-- SET NOCOUNT ON added to prevent extra result sets from " _
                & vbLf & "-- interfering with SELECT statements. " _
                & vbLf & "SET NOCOUNT ON; " _
                & vbLf & "-- Insert statements for procedure here " _
                & vbLf & "CREATE TABLE #tempstanjeX (IDArtikla BIGINT,Saldo DECIMAL (20,4),NC DECIMAL(20,5),UkUlaz DECIMAL(20,4),UkIzlaz DECIMAL(20,4),id_inv_u BIGINT,datum_inv_u DATETIME,id_inv_T BIGINT,datum_inv_T DATETIME,NazivArtikla NVARCHAR(50),Vrsta INT,NBVUlaz DECIMAL(20,4),NBVIzlaz DECIMAL(20,4),ProsUlNC DECIMAL(20,5)) " _
                & vbLf & "INSERT INTO #tempstanjeX( IDArtikla ,Saldo ,NC ,UkUlaz ,UkIzlaz ,id_inv_u ,datum_inv_u ,id_inv_T ,datum_inv_T ,NazivArtikla ,Vrsta, ProsUlNC ) " _
                & vbLf & "EXEC dbo.StanjeNaDanNew  @MT,@dateEnd,@VrstaSkladista ,0,0,@tip " _
                & vbLf & "CREATE TABLE #tempmpc (IDArtikla BIGINT,Sifra NVARCHAR(50),EAN NVARCHAR(50),Naziv NVARCHAR(50),Odjel INT,NC DECIMAL(18,4) ,MPC DECIMAL(18,2),Vrsta INT) " _
                & vbLf & "INSERT INTO #tempmpc ( IDArtikla ,Sifra ,EAN ,Naziv ,Odjel ,NC ,MPC ,Vrsta) " _
                & vbLf & "EXEC dbo.ZadnjeKalkulacijeTRGNew @mt,@dateEnd " _
                & vbLf & "IF @tip=2 " _
                & vbLf & "Select ISNULL(ts.IDArtikla,tc.IDArtikla)  as IDArtikla, ISNULL(a.Sifra,tc.sifra) Sifra,ISNULL(E.EAN,tc.ean) EAN,ISNULL(A.Naziv,ak.naziv) Naziv,ISNULL(A.Odjel,ak.odjel) Odjel,isnull(ts.NC,tc.nc) nc,ISNULL(tc.MPC,0.00) MPC, " _
                & vbLf & "ISNULL(a.Vrsta,ak.vrsta) Vrsta,ISNULL(a.Porez,ak.Porez) Porez,ISNULL(a.Ambalaza,ak.Ambalaza) Ambalaza ,ISNULL(pdv.Stopa,pdvk.stopa)  PDV_P ,ISNULL(ts.Saldo,0) Saldo " _
                & vbLf & "from #tempmpc tc " _
                & vbLf & "LEFT JOIN #tempstanjeX ts ON tc.idartikla=ts.IDArtikla " _
                & vbLf & "LEFT JOIN dbo.Artikli a ON ts.idartikla=a.ID " _
                & vbLf & "LEFT JOIN dbo.Artikli ak ON tc.idartikla=ak.ID " _
                & vbLf & "LEFT JOIN dbo.EAN e ON ts.idartikla=e.IDArtikla AND ISNULL(GlavniEAN,0)=1 " _
                & vbLf & "LEFT JOIN dbo.PoreziPDV pdv ON a.porez=pdv.ID " _
                & vbLf & "LEFT JOIN dbo.PoreziPDV pdvk ON ak.porez=pdvk.ID " _
                & vbLf & "WHERE (ISNULL(a.vrsta,ak.vrsta)= CASE @Vrstaskladista " _
                & vbLf & "WHEN 'T' THEN 9 " _
                & vbLf & "WHEN 'U' THEN 2 " _
                & vbLf & "End " _
                & vbLf & "OR " _
                & vbLf & "ISNULL(a.vrsta,ak.vrsta)= CASE @Vrstaskladista " _
                & vbLf & "WHEN 'T' THEN 96 " _
                & vbLf & "WHEN 'U' THEN 3 " _
                & vbLf & "END " _
                & vbLf & "OR " _
                & vbLf & "ISNULL(a.vrsta,ak.vrsta)= CASE @Vrstaskladista " _
                & vbLf & "WHEN 'T' THEN 93 " _
                & vbLf & "END ) " _
                & vbLf & "AND " _
                & vbLf & "ISNULL(tc.mpc,0)<>0 " _
                & vbLf & "ELSE " _
                & vbLf & "Select ts.IDArtikla as IDArtikla, a.Sifra Sifra,ISNULL(E.EAN,'') EAN,A.Naziv,A.Odjel,ts.NC,ISNULL(tc.MPC,0.00) MPC, " _
                & vbLf & "a.Vrsta,a.Porez,a.Ambalaza,pdv.Stopa  PDV_P ,ts.Saldo Saldo " _
                & vbLf & "from #tempstanjeX ts " _
                & vbLf & "LEFT JOIN #tempmpc tc ON ts.idartikla=tc.IDArtikla " _
                & vbLf & "LEFT JOIN dbo.Artikli a ON ts.idartikla=a.ID " _
                & vbLf & "LEFT JOIN dbo.EAN e ON ts.idartikla=e.IDArtikla AND ISNULL(GlavniEAN,0)=1 " _
                & vbLf & "LEFT JOIN dbo.PoreziPDV pdv ON a.porez=pdv.ID " _
                & vbLf & "WHERE ts.vrsta= CASE @Vrstaskladista " _
                & vbLf & "WHEN 'T' THEN 9 " _
                & vbLf & "WHEN 'U' THEN 2 " _
                & vbLf & "End " _
                & vbLf & "OR " _
                & vbLf & "ts.vrsta= CASE @Vrstaskladista " _
                & vbLf & "WHEN 'T' THEN 96 " _
                & vbLf & "WHEN 'U' THEN 3 " _
                & vbLf & "END " _
                & vbLf & "OR " _
                & vbLf & "ts.vrsta= CASE @Vrstaskladista " _
                & vbLf & "WHEN 'T' THEN 93 " _
                & vbLf & "END " _
                & vbLf & "DROP TABLE #tempstanjeX " _
                & vbLf & "DROP TABLE #tempmpc " _
                & vbLf & "END "

        ' Errors from CREATE are discarded, so the caller gets no sign of failure.
        Try
            ' The else branch returns every #tempstanjeX row with a matching Vrsta whether or not
            ' it has a price. MPC becomes 0.00 and EAN becomes an empty string when no match
            ' exists. Naziv, Porez and PDV_P stay NULL for an article missing from Artikli.
            ' Articles that exist only in #tempmpc never appear here. The # tables are local
            ' temporary tables, so they last only for one execution and are not shared between
            ' sessions running the procedure at the same time.
            ExecuteSQLStmt(stm)
        Catch ex As Exception
        End Try

    End Sub


End Module
