' Recreates three SQL Server stored procedures by sending DDL text through ExecuteSQLStmt. Each
' Sub first drops its procedure and then creates it from a concatenated SQL string, and errors
' from both steps are ignored. One procedure totals stock movement per item for a location and
' date range. The other two take each item's purchase and retail price from its latest closed
' price document up to an end date: one returns all items, the other a single item with document
' details. The Subs share no state and can be called in any order.
Partial Module modSQLProcedure

    Public Sub prcVoditelj_StanjeSkl()

        Dim strSQLSel As String

        ' CREATE PROCEDURE fails when the name already exists, so the old definition is dropped
        ' first. On a first run there is nothing to drop, and the empty Catch lets execution go on
        ' to the create.
        strSQLSel = "DROP PROCEDURE [dbo].[Voditelj_StanjeSkl]"
        Try
            ' Any error here, including one unrelated to a missing procedure, is discarded without
            ' a trace.
            ExecuteSQLStmt(strSQLSel)
        Catch ex As Exception
        End Try

        ' PrimkeS and incoming transfers (MedjusklG.Ulaz = 1, matched on Dopremno) add to Ulaz.
        ' Outgoing transfers (Ulaz = 0, matched on Otpremno), OtpisS, PovratS and ProizvodnjaN add
        ' to Izlaz. OtpremnicaS, RacuniN and MPRNorm add to Prodano. Document branches keep only
        ' Zakljuceno = 1 and Storno = 0 and filter on DatumZaklj, while the RacuniG and MPRGlava
        ' branches filter only on Datum and MT. BETWEEN includes both bounds. The ingredient
        ' branches count an ingredient, not the sold or produced item: 3 units at normativ 0.2 add
        ' 0.6 to that IDSastojka.
        strSQLSel = "CREATE PROCEDURE [dbo].[Voditelj_StanjeSkl]  @MT int,@dateStart datetime, @dateEnd datetime" & vbLf &
            "AS " & vbLf &
            "" & vbLf &
            "BEGIN " & vbLf &
            "" & vbLf &
            "SELECT IDArtikla, SUM(Ukupno.Ulaz) as Ulaz, SUM(Ukupno.Izlaz) as Izlaz, SUM(Ukupno.Prodano) as Prodano from " & vbLf &
            "(" & vbLf &
            "SELECT PrimkeS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from PrimkeS " & vbLf &
            "inner join PrimkeG on PrimkeG.ID = PrimkeS.IDGlave " & vbLf &
            "where PrimkeG.DatumZaklj between @dateStart" & vbLf &
            "and @dateEnd " & vbLf &
            "and PrimkeG.MT = @MT " & vbLf &
            "and PrimkeG.Zakljuceno = 1 and PrimkeG.Storno = 0 " & vbLf &
            "Group by PrimkeS.IDArtikla " & vbLf &
            "UNION ALL " & vbLf &
            "SELECT MedjusklS.IDArtikla, Sum(kolicina) as Ulaz, 0 as Izlaz, 0 as Prodano from MedjusklS " & vbLf &
            "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf &
            "where MedjusklG.DatumZaklj between @dateStart " & vbLf &
            "and @dateEnd " & vbLf &
            "and MedjusklG.Dopremno = @MT " & vbLf &
            "and MedjusklG.Ulaz = 1 " & vbLf &
            "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf &
            "Group by Medjuskls.IDArtikla " & vbLf &
            "UNION ALL " & vbLf &
            "SELECT MedjusklS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from MedjusklS " & vbLf &
            "inner join MedjusklG on MedjusklG.ID = MedjusklS.IDGlave " & vbLf &
            "where MedjusklG.DatumZaklj between @dateStart " & vbLf &
            "and @dateEnd " & vbLf &
            "and MedjusklG.Otpremno = @MT " & vbLf &
            "and MedjusklG.Ulaz = 0 " & vbLf &
            "and MedjusklG.Zakljuceno = 1 and MedjusklG.Storno = 0 " & vbLf &
            "Group by Medjuskls.IDArtikla " & vbLf &
            "UNION ALL " & vbLf &
            "SELECT OtpisS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz, 0 as Prodano from OtpisS " & vbLf &
            "inner join OtpisG on OtpisG.ID = OtpisS.IDGlave " & vbLf &
            "where OtpisG.DatumZaklj between @dateStart " & vbLf &
            "and @dateEnd " & vbLf &
            "and OtpisG.MT = @MT " & vbLf &
            "and OtpisG.Zakljuceno = 1 and OtpisG.Storno = 0 " & vbLf &
            "Group by OtpisS.IDArtikla " & vbLf &
            "UNION ALL " & vbLf &
            "SELECT PovratS.IDArtikla, 0 as Ulaz, Sum(kolicina) as Izlaz , 0 as Prodano from PovratS " & vbLf &
            "inner join PovratG on PovratG.ID = PovratS.IDGlave " & vbLf &
            "where PovratG.DatumZaklj between @dateStart " & vbLf &
            "and @dateEnd " & vbLf &
            "and PovratG.MT = @MT " & vbLf &
            "and PovratG.Zakljuceno = 1 and PovratG.Storno = 0 " & vbLf &
            "Group by PovratS.IDArtikla " & vbLf &
            " UNION ALL " & vbLf &
            " SELECT OtpremnicaS.IDArtikla, 0 as Ulaz, 0 as Izlaz , Sum(kolicina) as Prodano from OtpremnicaS " & vbLf &
            " inner join OtpremnicaG on OtpremnicaG.ID = OtpremnicaS.ID " & vbLf &
            " where OtpremnicaG.DatumZaklj between @dateStart " & vbLf &
            " and @dateEnd " & vbLf &
            " and OtpremnicaG.MT = @MT " & vbLf &
            " and OtpremnicaG.Zakljuceno = 1 and OtpremnicaG.Storno = 0 " & vbLf &
            " Group by OtpremnicaS.IDArtikla " & vbLf &
            "UNION ALL " & vbLf &
            "SELECT ProizvodnjaN.IDSastojka as IDArtikla, 0 as Ulaz, Sum(kolicina*normativnetto) as Izlaz, 0 as Prodano from ProizvodnjaN " & vbLf &
            "inner join ProizvodnjaG on ProizvodnjaG.ID = ProizvodnjaN.ID " & vbLf &
            "where ProizvodnjaG.DatumZaklj between @dateStart " & vbLf &
            "and @dateEnd " & vbLf &
            "and ProizvodnjaG.MT = @MT " & vbLf &
            "and ProizvodnjaG.Zakljuceno = 1 and ProizvodnjaG.Storno = 0 " & vbLf &
            "GROUP By ProizvodnjaN.IDSastojka " & vbLf &
            "UNION ALL " & vbLf &
            "SELECT RacuniN.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from RacuniN " & vbLf &
            "inner join RacuniG on RacuniG.ID = RacuniN.ID " & vbLf &
            "where RacuniG.Datum between @dateStart " & vbLf &
            "and @DateEnd " & vbLf &
            "and RacuniG.MT = @MT " & vbLf &
            "GROUP BY RacuniN.IDSastojka" & vbLf &
            "UNION ALL " & vbLf &
            "SELECT MprNorm.IDSastojka as IDArtikla, 0 as Ulaz, 0 as Izlaz, Sum(kolicina*normativ) as Prodano from MPRNorm " & vbLf &
            "inner join MPRGlava on MPRGlava.ID = MPRNorm.ID " & vbLf &
            "where MPRGlava.Datum between @dateStart " & vbLf &
            "and @DateEnd " & vbLf &
            "and MPRGlava.MT = @MT " & vbLf &
            "GROUP BY MprNorm.IDSastojka ) as Ukupno " & vbLf &
            "GROUP by Ukupno.IDArtikla " & vbLf &
            "" & vbLf &
            "End "

        ' An error from CREATE is swallowed too. If the drop succeeded and the create fails, no
        ' procedure is left, and the caller gets no signal.
        Try
            ExecuteSQLStmt(strSQLSel)
        Catch ex As Exception
        End Try

    End Sub

    Public Sub prcZadnjeKalkulacijeTRGNew()

        Dim strSQLSel As String


        ' The drop comes before the create for the same reason as in prcVoditelj_StanjeSkl, so
        ' that redefining the procedure works on every run.
        strSQLSel = "DROP PROCEDURE [dbo].[ZadnjeKalkulacijeTRGNew]"
        Try
            ' The failure of a drop on a missing procedure is expected and ignored.
            ExecuteSQLStmt(strSQLSel)
        Catch ex As Exception
        End Try

        ' The "--AND ..." inside the SQL is a line comment that runs to the next vbLf. Without
        ' that vbLf, the UNION ALL and everything after it would be commented out. The effective
        ' date of a price calculation is the later of RealDatumZaklj and VrijediOd. For example, a
        ' document closed on the 3rd and valid from the 10th counts as the 10th, so it is skipped
        ' when @dateEnd is the 5th. The kalk rows are matched to the per-item MAX date by the
        ' INNER JOIN; row order plays no part in the choice. Because that join is INNER, items
        ' with no qualifying document are dropped despite the LEFT JOIN to kalk. If two documents
        ' share an item's latest date, the item appears once per document. Taking MIN over the
        ' main EANs keeps the EAN join to one row per item; items without one get NULL.
        strSQLSel = "CREATE PROCEDURE [dbo].[ZadnjeKalkulacijeTRGNew]  @MT int,  @dateEnd datetime " &
            " AS BEGIN " & vbLf &
         "SELECT a.ID as IDArtikla, a.Sifra,EAN.EAN,a.Naziv,a.Odjel,kalk.NC,kalk.MPC,a.Vrsta " & vbLf &
         "FROM artikli a " & vbLf &
         "LEFT JOIN ( " & vbLf &
         "SELECT TOP 100 PERCENT 'K1' izvor, CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END RealDatumZaklj  ,ks.mpc,ks.NC ,ks.IDArtikla,kg.id " & vbLf &
         "FROM dbo.Kalkulacijes ks " & vbLf &
         "LEFT JOIN dbo.KalkulacijeG kg ON ks.ID =kg.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
         "UNION ALL " & vbLf &
         "SELECT TOP 100 PERCENT  'P1' izvor, KG.RealDatumZaklj  RealDatumZaklj  ,ks.mpc,ks.NC ,ks.IDArtikla,kg.id " & vbLf &
         "FROM dbo.KalkulacijeProizvS  ks " & vbLf &
         "LEFT JOIN dbo.KalkulacijeProizvG  kg ON ks.ID =kg.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
         "UNION ALL " & vbLf &
         "SELECT TOP 100 PERCENT 'Z1' izvor, kg.DatumZaklj  RealDatumZaklj  ,ks.NovaMPC,ks.NC  ,ks.IDArtikla,kg.id " & vbLf &
         "FROM dbo.zapisniks ks " & vbLf &
         "LEFT JOIN dbo.zapisnikg kg ON ks.IDZapisnika  =kg.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and ISNULL(kg.RucnoKreiran,0) =1 AND kg.DatumZaklj <=@dateEnd " & vbLf &
         "UNION ALL " & vbLf &
         "SELECT TOP 100 PERCENT 'PS' izvor, kg.DatumZaklj  RealDatumZaklj  ,ks.MPC ,ks.NC  ,ks.IDArtikla,kg.id " & vbLf &
         "FROM dbo.inventuras ks " & vbLf &
         "LEFT JOIN dbo.inventurag kg ON ks.ID   =kg.ID " & vbLf &
         "LEFT JOIN dbo.Artikli a ON ks.IDArtikla =a.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and kg.VrstaInventure=1 AND kg.BrInventure =0 AND kg.DatumZaklj <=@dateEnd AND a.Vrsta IN (9,93,96) " & vbLf &
         ") kalk ON a.ID =kalk.IDArtikla " & vbLf &
         "INNER  JOIN ( " & vbLf &
         "SELECT datumi.IDArtikla ,MAX(RealDatumZaklj ) datum " & vbLf &
         "FROM " & vbLf &
         "(SELECT TOP 100 PERCENT CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END RealDatumZaklj  ,kg.id,ks.IDArtikla " & vbLf &
         "FROM dbo.Kalkulacijes ks " & vbLf &
         "LEFT JOIN dbo.KalkulacijeG kg ON ks.ID =kg.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND @dateEnd >=CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END--AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
         "UNION ALL " & vbLf &
         "SELECT TOP 100 PERCENT KG.RealDatumZaklj  RealDatumZaklj  ,kg.id,ks.IDArtikla " & vbLf &
         "FROM dbo.KalkulacijeProizvS ks " & vbLf &
         "LEFT JOIN dbo.KalkulacijeProizvG kg ON ks.ID =kg.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
         "UNION ALL " & vbLf &
         "SELECT TOP 100 PERCENT kg.DatumZaklj RealDatumZaklj ,kg.id,ks.IDArtikla " & vbLf &
         "FROM dbo.zapisniks ks " & vbLf &
         "LEFT JOIN dbo.zapisnikg kg ON ks.IDZapisnika  =kg.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and ISNULL(kg.RucnoKreiran,0) =1 AND kg.DatumZaklj <=@dateEnd " & vbLf &
         "UNION ALL " & vbLf &
         "SELECT TOP 100 PERCENT kg.DatumZaklj RealDatumZaklj ,kg.id,ks.IDArtikla " & vbLf &
         "FROM dbo.InventuraS  ks " & vbLf &
         "LEFT JOIN dbo.InventuraG  kg ON ks.ID  =kg.ID " & vbLf &
         "LEFT JOIN dbo.Artikli a ON ks.IDArtikla =a.ID " & vbLf &
         "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and kg.VrstaInventure=1 AND kg.BrInventure =0 AND kg.DatumZaklj <=@dateEnd AND a.Vrsta IN (9,93,96) " & vbLf &
         ") datumi " & vbLf &
         "GROUP BY datumi.IDArtikla " & vbLf &
        ") datum ON kalk.IDArtikla = datum.IDArtikla AND kalk.RealDatumZaklj =datum.datum " & vbLf &
         "LEFT JOIN (SELECT idartikla, min(ean) ean FROM dbo.EAN WHERE GlavniEAN =1 GROUP BY idartikla) ean ON a.ID =ean.IDArtikla " & vbLf &
         "ORDER BY a.ID " & vbLf &
         "END "

        ' The create runs only after the drop attempt, and its errors are discarded as in the
        ' other Subs.
        Try
            ExecuteSQLStmt(strSQLSel)
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Builds ZadnjeKalkulacijeTRGJedanArtiklNew. It uses the same latest-price logic as
    ''' ZadnjeKalkulacijeTRGNew and adds Porez as PDVID, Ambalaza, and the source document's Broj,
    ''' Godina and VrstaDok. VrstaDok is 'Kalk' for both calculation sources, 'Zapi' for zapisnik
    ''' rows (Broj from BrojZapisnika), and 'PS' for inventories, whose Broj is the constant 0. The
    ''' caller can therefore see which document set the price.
    ''' </summary>
    Public Sub prcZadnjeKalkulacijeTRGJedanArtiklNew()

        Dim strSQLSel As String


        ' The drop precedes the create so that the procedure can be redefined on every run.
        strSQLSel = "DROP PROCEDURE [dbo].[ZadnjeKalkulacijeTRGJedanArtiklNew]"
        Try
            ' A missing procedure makes this drop fail, and the Catch ignores that failure.
            ExecuteSQLStmt(strSQLSel)
        Catch ex As Exception
        End Try

        ' The final WHERE on kalk.IDArtikla = @IDArtikla is applied after the joins. An item with
        ' no qualifying price document therefore returns no row instead of a row with NULL prices.
        ' It returns more than one row when several documents share the item's latest effective
        ' date. The Broj, Godina and VrstaDok columns inside the datumi subquery do not affect the
        ' result, because only IDArtikla and MAX(RealDatumZaklj) leave it. As in the all-items
        ' procedure, the vbLf after the "--AND" fragment is what ends that SQL line comment.
        strSQLSel = "CREATE PROCEDURE [dbo].[ZadnjeKalkulacijeTRGJedanArtiklNew]  @MT int,  @dateEnd datetime, @IDArtikla as bigint " &
            " AS BEGIN " & vbLf &
        "SELECT a.ID as IDArtikla, a.Sifra,EAN.EAN,a.Naziv,a.Odjel,kalk.NC,kalk.MPC,a.Vrsta,Porez as PDVID,Ambalaza,kalk.Broj,kalk.Godina,kalk.VrstaDok " & vbLf &
        "FROM artikli a " & vbLf &
        "LEFT JOIN ( " & vbLf &
        "SELECT TOP 100 PERCENT 'K' izvor, CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END RealDatumZaklj, " & vbLf &
        "ks.mpc,ks.NC ,ks.IDArtikla,kg.id,Broj,Godina,'Kalk' as VrstaDok " & vbLf &
        "FROM dbo.Kalkulacijes ks " & vbLf &
        "LEFT JOIN dbo.KalkulacijeG kg ON ks.ID =kg.ID " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
        "UNION ALL " & vbLf &
        "SELECT TOP 100 PERCENT  'P' izvor, KG.RealDatumZaklj  RealDatumZaklj  ,ks.mpc,ks.NC ,ks.IDArtikla,kg.id,Broj,Godina,'Kalk' as VrstaDok " & vbLf &
        "FROM dbo.KalkulacijeProizvS  ks " & vbLf &
        "LEFT JOIN dbo.KalkulacijeProizvG  kg ON ks.ID =kg.ID " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
        "UNION ALL " & vbLf &
        "SELECT TOP 100 PERCENT 'Z' izvor, kg.DatumZaklj RealDatumZaklj    ,ks.NovaMPC,ks.NC  ,ks.IDArtikla,kg.id,kg.BrojZapisnika as Broj,kg.Godina,'Zapi' as VrstaDok " & vbLf &
        "FROM dbo.zapisniks ks " & vbLf &
        "LEFT JOIN dbo.zapisnikg kg ON ks.IDZapisnika  =kg.ID " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and ISNULL(kg.RucnoKreiran,0) =1 AND kg.DatumZaklj <=@dateEnd " & vbLf &
        "UNION ALL " & vbLf &
        "SELECT TOP 100 PERCENT 'PS' izvor, kg.DatumZaklj  RealDatumZaklj  ,ks.MPC ,ks.NC  ,ks.IDArtikla,kg.id,0 broj,kg.godina,'PS' AS VrstaDok " & vbLf &
        "FROM dbo.inventuras ks " & vbLf &
        "LEFT JOIN dbo.inventurag kg ON ks.ID   =kg.ID " & vbLf &
        "LEFT JOIN dbo.Artikli a ON ks.IDArtikla =a.id " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and kg.VrstaInventure=1 AND kg.BrInventure =0 AND kg.DatumZaklj <=@dateEnd AND a.Vrsta IN (9,93,96) " & vbLf &
        ") kalk ON a.ID =kalk.IDArtikla " & vbLf &
        "INNER  JOIN ( " & vbLf &
        "SELECT datumi.IDArtikla ,MAX(RealDatumZaklj ) datum " & vbLf &
        "FROM " & vbLf &
        "(SELECT TOP 100 PERCENT CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END RealDatumZaklj, " & vbLf &
        "kg.id,ks.IDArtikla,kg.Broj,kg.Godina,'Kalk' as VrstaDok " & vbLf &
        "FROM dbo.Kalkulacijes ks " & vbLf &
        "LEFT JOIN dbo.KalkulacijeG kg ON ks.ID =kg.ID " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND @dateEnd >=CASE WHEN KG.RealDatumZaklj > kg.VrijediOd THEN kg.RealDatumZaklj ELSE kg.VrijediOd END--AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
        "UNION ALL " & vbLf &
        "SELECT TOP 100 PERCENT KG.RealDatumZaklj  RealDatumZaklj  ,kg.id,ks.IDArtikla,Broj,Godina,'Kalk' as VrstaDok " & vbLf &
        "FROM dbo.KalkulacijeProizvS ks " & vbLf &
        "LEFT JOIN dbo.KalkulacijeProizvG kg ON ks.ID =kg.ID " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt AND kg.RealDatumZaklj <=@dateEnd " & vbLf &
        "UNION ALL " & vbLf &
        "SELECT TOP 100 PERCENT kg.DatumZaklj RealDatumZaklj ,kg.id,ks.IDArtikla,kg.BrojZapisnika as Broj,kg.Godina,'Zapi' as VrstaDok " & vbLf &
        "FROM dbo.zapisniks ks " & vbLf &
        "LEFT JOIN dbo.zapisnikg kg ON ks.IDZapisnika  =kg.ID " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and ISNULL(kg.RucnoKreiran,0) =1 AND kg.DatumZaklj <=@dateEnd " & vbLf &
        "UNION ALL " & vbLf &
        "SELECT TOP 100 PERCENT kg.DatumZaklj RealDatumZaklj ,kg.id,ks.IDArtikla,0 broj,kg.godina,'PS' AS VrstaDok " & vbLf &
        "FROM dbo.InventuraS  ks " & vbLf &
        "LEFT JOIN dbo.InventuraG  kg ON ks.ID  =kg.ID " & vbLf &
        "LEFT JOIN dbo.Artikli a ON ks.IDArtikla =a.id " & vbLf &
        "WHERE kg.Zakljuceno =1 AND kg.Storno =0 AND kg.SmartCommStatus =2 AND kg.mt=@mt and kg.VrstaInventure=1 AND kg.BrInventure =0 AND kg.DatumZaklj <=@dateEnd AND a.Vrsta IN (9,93,96) " & vbLf &
        ") datumi " & vbLf &
        "GROUP BY datumi.IDArtikla " & vbLf &
        ") datum ON kalk.IDArtikla = datum.IDArtikla AND kalk.RealDatumZaklj =datum.datum " & vbLf &
        "LEFT JOIN (SELECT idartikla, min(ean) ean FROM dbo.EAN WHERE GlavniEAN =1 GROUP BY idartikla) ean ON a.ID =ean.IDArtikla " & vbLf &
        "where kalk.IDArtikla = @IDArtikla " & vbLf &
        "ORDER BY a.ID " & vbLf &
        "END "

        ' Create errors are swallowed here as well, so the caller cannot tell whether the
        ' procedure now exists.
        Try
            ' ExecuteSQLStmt receives the whole CREATE text as one statement. The procedure body
            ' therefore runs only later, when it is called with @MT, @dateEnd and @IDArtikla.
            ExecuteSQLStmt(strSQLSel)
        Catch ex As Exception
        End Try


    End Sub

End Module
