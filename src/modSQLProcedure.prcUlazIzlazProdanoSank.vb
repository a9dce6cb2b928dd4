' Installs the stored procedure UlazIzlazProdanoSank by dropping any existing copy and creating it
' again from a literal T-SQL text. The procedure takes @MT, @Sank and a date range, and returns
' one row per article with summed Ulaz, Izlaz and Prodano quantities. When @Sank is positive, it
' reads only ZaduzenjeSanka transfers and the Racuni and MPR sales. Otherwise it also adds Primke,
' Medjuskl, Otpis, Povrat, Proizvodnja, Otpremnica and H_ documents. Both statements go through
' ExecuteSQLStmt one after the other, and the DROP must run before the CREATE.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Partial Module modSQLProcedure

    Public Sub prcUlazIzlazProdanoSank()
        ' Holds the DROP text first and then the CREATE text. The CREATE fragments are separated
        ' by vbLf, so each fragment becomes its own line in the stored definition and adjacent
        ' keywords never run together. IF @Sank>0 and else each govern a single SELECT with no
        ' BEGIN...END of their own, so a second statement in either branch would need one. Header
        ' joins differ by table: Primke, Medjuskl, Otpis, Povrat and ProizvodnjaS link through
        ' IDGlave, while every other detail table links through ID. A new arm must use the key its
        ' own table uses.
        Dim strSQL As String
        ' DROP and CREATE are sent as separate statements because CREATE PROCEDURE must be the
        ' first statement in its batch. Between the two calls the procedure does not exist.
        strSQL = "DROP PROCEDURE [dbo].[UlazIzlazProdanoSank]"
        ' On a database where the procedure was never created, the DROP fails. The empty Catch
        ' lets the install go on to CREATE, so this Sub can be run whether or not the procedure
        ' exists.
        Try
            ' Both statements name the procedure with the dbo schema, so they act on the same
            ' object whatever the connection's default schema is. If this DROP fails while the
            ' procedure still exists, the CREATE that follows also fails because the name is
            ' taken, and the old definition stays in place unchanged.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try

        ' Each branch unions per-source sums into one row shape (IDArtikla, Ulaz, Izlaz, Prodano).
        ' Every arm fills one column and puts 0 in the other two, and the outer query adds them up
        ' per article. UNION ALL is required here: plain UNION would merge identical rows from
        ' different arms. For example, (article 7, 0, 0, 5) from RacuniS and the same row from
        ' MPRStavke would collapse into one, so only 5 would be reported as sold instead of 10.
        strSQL = "CREATE PROCEDURE [dbo].[UlazIzlazProdanoSank] " & vbLf & _
                 "@MT int, " & vbLf & _
                 "@Sank int, " & vbLf & _
                 "@dateStart datetime, " & vbLf & _
                 "@dateEnd datetime " & vbLf & _
                 "AS " & vbLf & _
                 "BEGIN " & vbLf & _
                 "IF @Sank>0 " & vbLf & _
                 "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " & vbLf & _
                 "( " & vbLf & _
                 "SELECT ZaduzenjeSankaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
                 "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
                 "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                 "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
                 "and ZaduzenjeSankaG.Dopremno = @Sank " & vbLf & _
                 "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
                 "and ZaduzenjeSankaG.Uskladjenje = 0 " & vbLf & _
                 "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT ZaduzenjeSankaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
                 "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
                 "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                 "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
                 "and ZaduzenjeSankaG.Otpremno = @Sank " & vbLf & _
                 "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
                 "and ZaduzenjeSankaG.Uskladjenje = 0 " & vbLf & _
                 "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " & vbLf & _
                 "inner join RacuniG on RacuniG.ID = RacuniN.ID " & vbLf & _
                 "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and RacuniG.MT = @MT " & vbLf & _
                  "and RacuniG.Sank = @Sank " & vbLf & _
                 "GROUP BY RacuniN.IDSastojka " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT RacuniS.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from RacuniS " & vbLf & _
                 "inner join RacuniG on RacuniG.ID = RacuniS.ID " & vbLf & _
                 "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and RacuniG.MT = @MT " & vbLf & _
                 "and RacuniG.Sank = @Sank " & vbLf & _
                 "GROUP BY RacuniS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT MPRStavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from MPRStavke " & vbLf & _
                 "inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " & vbLf & _
                 "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and MPRGlava.MT = @MT " & vbLf & _
                  "and MPRGlava.Sank = @Sank " & vbLf & _
                 "GROUP BY MPRStavke.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " & vbLf & _
                 "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " & vbLf & _
                 "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and MPRGlava.MT = @MT " & vbLf & _
               "and MPRGlava.Sank = @Sank " & vbLf & _
                 "GROUP BY MprNorm.IDSastojka ) as Ukupno " & vbLf & _
                 "GROUP by Ukupno.IDArtikla " & vbLf & _
                 "else " & vbLf & _
                 "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " & vbLf & _
                 "( " & vbLf & _
                 "SELECT ZaduzenjeSankaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
                 "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
                 "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                 "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
                 "and ZaduzenjeSankaG.Dopremno = @Sank " & vbLf & _
                 "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
                 "and ZaduzenjeSankaG.Uskladjenje = 0 " & vbLf & _
                 "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT ZaduzenjeSankaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from ZaduzenjeSankaS " & vbLf & _
                 "inner join ZaduzenjeSankaG on ZaduzenjeSankaG.ID = ZaduzenjeSankaS.ID " & vbLf & _
                 "where ZaduzenjeSankaG.DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                 "and ZaduzenjeSankaG.MT = @MT " & vbLf & _
                 "and ZaduzenjeSankaG.Otpremno = @Sank " & vbLf & _
                 "and ZaduzenjeSankaG.Zakljuceno = 1 and ZaduzenjeSankaG.Storno = 0 " & vbLf & _
                 "and ZaduzenjeSankaG.Uskladjenje = 0 " & vbLf & _
                 "Group by ZaduzenjeSankaS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT PrimkeS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from PrimkeS " & vbLf & _
                 "inner join PrimkeG on PrimkeG.ID = PrimkeS.IDGlave " & vbLf & _
                 "where PrimkeG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and PrimkeG.MT = @MT " & vbLf & _
                 "and PrimkeG.Zakljuceno = 1 and PrimkeG.Storno = 0 " & vbLf & _
                 "Group by PrimkeS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT MedjusklS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from MedjusklS " & vbLf & _
                 "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf & _
                 "where MedjusklG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and MedjusklG.Dopremno = @MT " & vbLf & _
                 "and MedjusklG.Ulaz = 1 " & vbLf & _
                 "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf & _
                 "Group by Medjuskls.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT MedjusklS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from MedjusklS " & vbLf & _
                 "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf & _
                 "where MedjusklG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and MedjusklG.Otpremno = @MT " & vbLf & _
                 "and MedjusklG.Ulaz = 0 " & vbLf & _
                 "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf & _
                 "Group by Medjuskls.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT OtpisS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpisS " & vbLf & _
                 "inner join OtpisG on OtpisG.ID = OtpisS.IDGlave " & vbLf & _
                 "where OtpisG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and OtpisG.MT = @MT " & vbLf & _
                 "and OtpisG.Zakljuceno = 1 and OtpisG.Storno = 0 " & vbLf & _
                 "Group by OtpisS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT PovratS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz , 0 as Prodano from PovratS " & vbLf & _
                 "inner join PovratG on PovratG.ID = PovratS.IDGlave " & vbLf & _
                 "where PovratG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and PovratG.MT = @MT " & vbLf & _
                 "and PovratG.Zakljuceno = 1 and PovratG.Storno = 0 " & vbLf & _
                 "Group by PovratS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT ProizvodnjaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from ProizvodnjaN " & vbLf & _
                 "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaN.ID " & vbLf & _
                 "where ProizvodnjaG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and ProizvodnjaG.MT = @MT " & vbLf & _
                 "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf & _
                 "GROUP By ProizvodnjaN.IDSastojka " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT ProizvodnjaS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from ProizvodnjaS " & vbLf & _
                 "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaS.IDGlave " & vbLf & _
                 "where ProizvodnjaG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and ProizvodnjaG.MT = @MT " & vbLf & _
                 "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf & _
                 "GROUP By ProizvodnjaS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT OtpremnicaS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpremnicaS " & vbLf & _
                 "inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaS.ID " & vbLf & _
                 "where OtpremnicaG.DatumZaklj between @dateStart " & vbLf & _
                 "and @dateEnd " & vbLf & _
                 "and OtpremnicaG.MT = @MT " & vbLf & _
                 "and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf & _
                 "Group by OtpremnicaS.IDArtikla " & vbLf & _
                 " UNION ALL " & vbLf & _
                 " SELECT OtpremnicaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from OtpremnicaN " & vbLf & _
                 " inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaN.ID " & vbLf & _
                 " where OtpremnicaG.DatumZaklj between @dateStart " & vbLf & _
                 " and @dateEnd " & vbLf & _
                 " and OtpremnicaG.MT = @MT " & vbLf & _
                 " and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf & _
                 " GROUP By OtpremnicaN.IDSastojka " & vbLf & _
                 " UNION ALL " & vbLf & _
                 "SELECT H_Norm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from H_Norm " & vbLf & _
                 "inner join H_Glava on H_Glava.ID = H_Norm.ID " & vbLf & _
                 "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart " & vbLf & _
                 "and @DateEnd " & vbLf & _
                 "and H_Glava.MT = @MT " & vbLf & _
                 "and H_Glava.Sank = @Sank " & vbLf & _
                 "GROUP BY H_Norm.IDSastojka " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT H_Stavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from H_Stavke " & vbLf & _
                 "inner join H_Glava on H_Glava.ID = H_Stavke.ID " & vbLf & _
                 "where (H_Glava.DatumRacuna+H_Glava.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and H_Glava.MT = @MT " & vbLf & _
                 "and H_Glava.Sank = @Sank " & vbLf & _
                 "GROUP BY H_Stavke.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " & vbLf & _
                 "inner join RacuniG on RacuniG.ID = RacuniN.ID " & vbLf & _
                 "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart " & vbLf & _
                 "and @DateEnd " & vbLf & _
                 "and RacuniG.MT = @MT " & vbLf & _
                  "and RacuniG.Sank = @Sank " & vbLf & _
                 "GROUP BY RacuniN.IDSastojka " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT RacuniS.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from RacuniS " & vbLf & _
                 "inner join RacuniG on RacuniG.ID = RacuniS.ID " & vbLf & _
                 "where (RacuniG.DatumRacuna+RacuniG.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and RacuniG.MT = @MT " & vbLf & _
                 "and RacuniG.Sank = @Sank " & vbLf & _
                 "GROUP BY RacuniS.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT MPRStavke.IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina) as Prodano from MPRStavke " & vbLf & _
                 "inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " & vbLf & _
                 "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart and @DateEnd " & vbLf & _
                 "and MPRGlava.MT = @MT " & vbLf & _
                 "and MPRGlava.Sank = @Sank " & vbLf & _
                 "GROUP BY MPRStavke.IDArtikla " & vbLf & _
                 "UNION ALL " & vbLf & _
                 "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " & vbLf & _
                 "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " & vbLf & _
                 "where (MPRGlava.DatumRacuna+MPRGlava.Sat) between @dateStart " & vbLf & _
                 "and @DateEnd " & vbLf & _
                 "and MPRGlava.MT = @MT " & vbLf & _
               "and MPRGlava.Sank = @Sank " & vbLf & _
                 "GROUP BY MprNorm.IDSastojka ) as Ukupno " & vbLf & _
                 "GROUP by Ukupno.IDArtikla " & vbLf & _
                 "End "
        ' Errors from CREATE are discarded in the same way as those from DROP, so this Sub never
        ' throws. Callers cannot rely on the procedure existing after it returns.
        Try
            ' Document arms filter on DatumZaklj and require Zakljuceno = 1 and Storno = 0, and
            ' ZaduzenjeSanka arms also require Uskladjenje = 0. Sales arms filter on
            ' DatumRacuna+Sat and Sank instead. BETWEEN includes both ends of the range. Norm and
            ' N arms report the ingredient IDSastojka as kolicina times its normative, so 4 items
            ' at normativ 0.25 add 1.0 to that ingredient's Prodano. A NULL @Sank makes the IF
            ' test unknown, so the else branch runs, and each Sank = @Sank filter in it then
            ' matches no rows.
            ExecuteSQLStmt(strSQL)
        Catch ex As Exception

        End Try
    End Sub
End Module
