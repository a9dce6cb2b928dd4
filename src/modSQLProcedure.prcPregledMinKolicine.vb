' Installs a stored procedure that returns stock balance against minimum quantity at location @MT.
' It sums signed quantities up to @dateEnd from many document tables, adding PrimkeS and
' ProizvodnjaS rows and subtracting RacuniS, OtpisS and IDSastojka rows weighted by Normativ or
' NormativNetto, with each Storno=1 part reversing its sign. A zero or null @idartikla fills
' #tempstanje1 for all items, otherwise #tempstanje1_a for that item alone. Razlika is Stanje
' minus MinKolicina, a missing minimum counting as 0: 12 - 15 gives -3. For all items, @status=1
' returns every row and any other value keeps Razlika <= 0; the single-item branch ignores
' @status.
Partial Module modSQLProcedure

    'PREGLED MIN KOLICINE
    Public Sub prcPregledMinKolicine()

        ' Installs [dbo].[PregledMinKolicine] by dropping and then recreating it. The procedure
        ' returns each stock item's balance at location @MT up to @dateEnd, together with its
        ' minimum quantity and the difference between the two.
        Dim strsql As String

        ' Dropping first lets this method run again and replace the procedure body. On a database
        ' where the procedure does not exist yet, the DROP raises an error, which the empty Catch
        ' ignores so the CREATE still runs.
        strsql = "DROP PROCEDURE [dbo].[PregledMinKolicine]"
        ' Catching Exception discards every failure of the DROP, not only the one for a procedure
        ' that does not exist yet, and ex is never read, so nothing is reported. If the DROP fails
        ' for another reason while the procedure still exists, the later CREATE hits a name that
        ' is already taken and fails as well; that error is discarded too, so the old procedure
        ' body stays in place.
        Try
            ' The DROP has to finish before the CREATE is sent, since CREATE PROCEDURE fails when
            ' the name is already in use. strsql is reused for the CREATE script right after this
            ' call, so the DROP text is only needed here.
            Call ExecuteSQLStmt(strsql)
        Catch ex As Exception

        End Try
        ' Each piece of the script ends with vbLf because the SQL carries "--" comments, including
        ' the one after @status. A "--" comment runs to the end of its line, so without the line
        ' breaks everything after the first one would be swallowed and the procedure body cut
        ' short.
        strsql = "CREATE PROCEDURE [dbo].[PregledMinKolicine] " & vbLf & _
                    "@MT INT = 1, " & vbLf & _
                    "@dateEnd DATETIME = null, " & vbLf & _
                    "@idartikla BIGINT =0, " & vbLf & _
                    "@status int --1=prikaži sve artikle nevazano za razliku, 2=prikaži samo kritične artikle kojima je stanje manje ili jednako min količini " & vbLf & _
                    "AS " & vbLf & _
                    "BEGIN " & vbLf & _
                    "if isnull(@idartikla,0)=0 " & vbLf & _
                    "begin " & vbLf & _
                    "--Stanje datum do " & vbLf & _
                    "CREATE TABLE #tempstanje1 (IDArtikla BIGINT,Stanje DECIMAL (20,4)) " & vbLf & _
                    "begin " & vbLf & _
                    "INSERT INTO #tempstanje1( IDArtikla,Stanje) " & vbLf & _
                    "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                    "from " & vbLf & _
                    "( -- PRIMKE " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "AND DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By PrimkeS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PRIMKE - STORNO " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "AND DatumStorno <= @dateEnd " & vbLf & _
                    "Group By PrimkeS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MPRGLAVA Normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                    "from MprNorm " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
                    "WHERE MT= @MT " & vbLf & _
                    "and Datum  <= @dateEnd AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "Group By MprNorm.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MPRstavke " & vbLf & _
                    "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from MprStavke " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                    "where MT= @MT   AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd " & vbLf & _
                    "Group By MprStavke.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- RACUNIG Normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) " & vbLf & _
                    "from RacuniN " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd " & vbLf & _
                    "Group By RacuniN.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--RACUNIG stavke " & vbLf & _
                    "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from RacuniS " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd " & vbLf & _
                    "Group By RacuniS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPIS " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                    "where Artikli.vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj  <= @dateEnd " & vbLf & _
                    "Group By OtpisS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPIS - storno " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd " & vbLf & _
                    "Group By OtpisS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--POVRAT " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By PovratS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--POVRAT STORNO " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd " & vbLf & _
                    "Group By PovratS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MSU " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MSU STORNO " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno <= @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MSI " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MSI STORNO " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPREMNICE " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla " & vbLf & _
                    "union all " & vbLf & _
                    "--OTPREMNICE STORNO " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPREMNICE NORMATIVI " & vbLf & _
                    "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from OtpremnicaN " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                    "WHERE MT= @MT and Artikli.Vrsta in (2,3,93,9,96) " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from OtpremnicaN " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                    "WHERE MT= @MT and Artikli.Vrsta in (2,3,93,9,96) " & vbLf & _
                    "and Zakljuceno=1 AND storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd " & vbLf & _
                    "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--PROIZVODNJA stavke " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--PROIZVODNJA stavke STORNO " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PROIZVODNJA normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PROIZVODNJA normativi STORNO " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno <= @dateEnd " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- H_ normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                    "from H_Norm " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum  <= @dateEnd " & vbLf & _
                    "Group By H_Norm.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- H_ stavke " & vbLf & _
                    "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from H_Stavke " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                    "WHERE MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd " & vbLf & _
                    "Group By H_Stavke.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- INVENTURA " & vbLf & _
                    "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON InventuraS.IDArtikla =artikli.id " & vbLf & _
                    "WHERE MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) AND VrstaInventure =1 " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and Datum <= @dateEnd " & vbLf & _
                    "Group By InventuraS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--INVENTURA Uskla?enja " & vbLf & _
                    "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and Datum <= @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
                    "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno <= @dateEnd " & vbLf & _
                    "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
                    "Group by Ukupno.IDArtikla " & vbLf & _
                    "end " & vbLf & _
                    "end " & vbLf & _
                    "else " & vbLf & _
                    "begin " & vbLf & _
                    "--Stanje datum do " & vbLf & _
                    "CREATE TABLE #tempstanje1_a (IDArtikla BIGINT,Stanje DECIMAL (20,4)) " & vbLf & _
                    "begin " & vbLf & _
                    "INSERT INTO #tempstanje1_a( IDArtikla,Stanje) " & vbLf & _
                    "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                    "from " & vbLf & _
                    "( -- PRIMKE " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "AND DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By PrimkeS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PRIMKE - STORNO " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from PrimkeS " & vbLf & _
                    "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                    "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "AND DatumStorno <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By PrimkeS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MPRGLAVA Normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                    "from MprNorm " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
                    "WHERE MT= @MT " & vbLf & _
                    "and Datum  <= @dateEnd AND artikli.Vrsta IN (2,3,93,9,96)  and IDSastojka=@idartikla " & vbLf & _
                    "Group By MprNorm.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MPRstavke " & vbLf & _
                    "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from MprStavke " & vbLf & _
                    "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                    "where MT= @MT   AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By MprStavke.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- RACUNIG Normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) " & vbLf & _
                    "from RacuniN " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                    "Group By RacuniN.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--RACUNIG stavke " & vbLf & _
                    "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from RacuniS " & vbLf & _
                    "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By RacuniS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPIS " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                    "where Artikli.vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By OtpisS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPIS - storno " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpisS " & vbLf & _
                    "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By OtpisS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--POVRAT " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By PovratS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--POVRAT STORNO " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from PovratS " & vbLf & _
                    "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                    "where Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By PovratS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MSU " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- MSU STORNO " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MSI " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--MSI STORNO " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from MedjusklS " & vbLf & _
                    "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By MedjusklS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPREMNICE " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla " & vbLf & _
                    "union all " & vbLf & _
                    "--OTPREMNICE STORNO " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from OtpremnicaS " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By OtpremnicaS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--OTPREMNICE NORMATIVI " & vbLf & _
                    "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from OtpremnicaN " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                    "WHERE MT= @MT and Artikli.Vrsta in (2,3,93,9,96) " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                    "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from OtpremnicaN " & vbLf & _
                    "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                    "WHERE MT= @MT and Artikli.Vrsta in (2,3,93,9,96) " & vbLf & _
                    "and Zakljuceno=1 AND storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                    "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--PROIZVODNJA stavke " & vbLf & _
                    "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--PROIZVODNJA stavke STORNO " & vbLf & _
                    "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from ProizvodnjaS " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                    "WHERE Artikli.vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PROIZVODNJA normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and DatumZaklj <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- PROIZVODNJA normativi STORNO " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                    "from ProizvodnjaN " & vbLf & _
                    "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                    "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                    "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- H_ normativi " & vbLf & _
                    "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                    "from H_Norm " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                    "where MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum  <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                    "Group By H_Norm.IDSastojka " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- H_ stavke " & vbLf & _
                    "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                    "from H_Stavke " & vbLf & _
                    "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                    "WHERE MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) " & vbLf & _
                    "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By H_Stavke.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- INVENTURA " & vbLf & _
                    "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON InventuraS.IDArtikla =artikli.id " & vbLf & _
                    "WHERE MT= @MT AND artikli.Vrsta IN (2,3,93,9,96) AND VrstaInventure =1 " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By InventuraS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "--INVENTURA Uskla?enja " & vbLf & _
                    "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                    "and Zakljuceno=1 " & vbLf & _
                    "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By inventuraS.IDArtikla " & vbLf & _
                    "UNION ALL " & vbLf & _
                    "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
                    "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                    "from InventuraS " & vbLf & _
                    "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                    "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                    "WHERE Artikli.Vrsta in (2,3,93,9,96) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                    "and Zakljuceno=1 and Storno=1 " & vbLf & _
                    "and DatumStorno <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                    "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
                    "Group by Ukupno.IDArtikla " & vbLf & _
                    "end " & vbLf & _
                    "end " & vbLf & _
                    "--MT,NazivMT,OdjelID,OdjelNaziv,IDArtikla,NazivArtikla,MinKolicina,Stanje,Razlika " & vbLf & _
                    "if isnull(@idartikla,0)=0 " & vbLf & _
                    "begin " & vbLf & _
                    "if @status=1 " & vbLf & _
                    "begin " & vbLf & _
                    "Select @MT as MT,MT.NazivMT,Odjeli.ID as OdjelID,Odjeli.Naziv as OdjelNaziv,x.IDArtikla,Artikli.Naziv as NazivArtikla, " & vbLf & _
                    "isnull(MinKolicine.MinKolicina,0) as MinKolicina,isnull(x.Stanje,0) as Stanje, " & vbLf & _
                    "isnull(x.Stanje,0)-isnull(MinKolicine.MinKolicina,0) as Razlika " & vbLf & _
                    "from " & vbLf & _
                    "(select #tempstanje1.IDArtikla,isnull(#tempstanje1.Stanje,0) as Stanje from #tempstanje1)x " & vbLf & _
                    "inner join Artikli on Artikli.ID = x.IDArtikla " & vbLf & _
                    "inner join MT on MT.MT = @MT " & vbLf & _
                    "inner join Odjeli on Odjeli.ID = Artikli.Odjel " & vbLf & _
                    "left join MinKolicine on MinKolicine.IDArtikla=x.IDArtikla and MinKolicine.MT= @MT " & vbLf & _
                    "order by Odjeli.ID,Artikli.Naziv " & vbLf & _
                    "end " & vbLf & _
                    "else " & vbLf & _
                    "begin " & vbLf & _
                    "Select @MT as MT,MT.NazivMT,Odjeli.ID as OdjelID,Odjeli.Naziv as OdjelNaziv,x.IDArtikla,Artikli.Naziv as NazivArtikla, " & vbLf & _
                    "isnull(MinKolicine.MinKolicina,0) as MinKolicina,isnull(x.Stanje,0) as Stanje, " & vbLf & _
                    "isnull(x.Stanje,0)-isnull(MinKolicine.MinKolicina,0) as Razlika " & vbLf & _
                    "from " & vbLf & _
                    "(select #tempstanje1.IDArtikla,isnull(#tempstanje1.Stanje,0) as Stanje from #tempstanje1)x " & vbLf & _
                    "inner join Artikli on Artikli.ID = x.IDArtikla " & vbLf & _
                    "inner join MT on MT.MT = @MT " & vbLf & _
                    "inner join Odjeli on Odjeli.ID = Artikli.Odjel " & vbLf & _
                    "left join MinKolicine on MinKolicine.IDArtikla=x.IDArtikla and MinKolicine.MT= @MT " & vbLf & _
                    "where (isnull(x.Stanje,0)-isnull(MinKolicine.MinKolicina,0))<=0 " & vbLf & _
                    "order by Odjeli.ID,Artikli.Naziv " & vbLf & _
                    "end " & vbLf & _
                    "DROP TABLE #tempstanje1 " & vbLf & _
                    "end " & vbLf & _
                    "else " & vbLf & _
                    "begin " & vbLf & _
                    "Select @MT as MT,MT.NazivMT,Odjeli.ID as OdjelID,Odjeli.Naziv as OdjelNaziv,x.IDArtikla,Artikli.Naziv as NazivArtikla, " & vbLf & _
                    "isnull(MinKolicine.MinKolicina,0) as MinKolicina,isnull(x.Stanje,0) as Stanje, " & vbLf & _
                    "isnull(x.Stanje,0)-isnull(MinKolicine.MinKolicina,0) as Razlika " & vbLf & _
                    "from " & vbLf & _
                    "(select #tempstanje1_a.IDArtikla,isnull(#tempstanje1_a.Stanje,0) as Stanje from #tempstanje1_a)x " & vbLf & _
                    "inner join Artikli on Artikli.ID = x.IDArtikla " & vbLf & _
                    "inner join MT on MT.MT = @MT " & vbLf & _
                    "inner join Odjeli on Odjeli.ID = Artikli.Odjel " & vbLf & _
                    "left join MinKolicine on MinKolicine.IDArtikla=x.IDArtikla and MinKolicine.MT= @MT " & vbLf & _
                    "order by Odjeli.ID,Artikli.Naziv " & vbLf & _
                    "DROP TABLE #tempstanje1_a " & vbLf & _
                    "end " & vbLf & _
                    "end "
        ' CREATE PROCEDURE must be the first statement in its batch, so it is sent in a call of
        ' its own instead of being appended to the DROP.
        Try
            ' Errors from the CREATE are caught and discarded too, so the method returns normally
            ' whether or not the procedure now exists. Because the DROP has already run, a failed
            ' CREATE leaves the database without the procedure.
            Call ExecuteSQLStmt(strsql)
        Catch ex As Exception

        End Try

    End Sub

End Module
