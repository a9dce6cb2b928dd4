' Installs a reporting stored procedure on the SQL Server database by sending two statements
' through ExecuteSQLStmt: first a DROP of dbo.PregledProizvodnje_MSI_VPR, then a CREATE whose
' whole T-SQL body is built as one string. For each article of Vrsta 3 or 93 at one MT, the
' procedure works out the balance at @dateStart, production, MSI and VPR movements within the
' period, and the balance at @dateEnd. It then derives a Razlika column from those values. The
' drop must run before the create, because creating an existing name fails. Both calls catch and
' discard every exception, so the method reports nothing back to its caller.
Partial Module modSQLProcedure
    ''' <summary>
    ''' Takes no arguments and returns nothing. Each call replaces whatever definition the database
    ''' holds with the text built below, so calling it again leaves exactly one procedure of that
    ''' name. Keep the two steps in this order. If the CREATE runs while the old procedure still
    ''' exists, it raises an error. The second empty Catch hides that error, and the previous body
    ''' stays in use.
    ''' </summary>
    Public Sub prcPregledProizvodnje_MSI_VPR()
        ' The object name and dbo schema here must match the CREATE text exactly. If the two drift
        ' apart, the drop removes nothing and the create then collides with the existing
        ' procedure. That error is swallowed, so the old version keeps running with no visible
        ' sign.
        Dim sqlText As String = "DROP PROCEDURE [dbo].[PregledProizvodnje_MSI_VPR]"
        ' On a database where the procedure does not exist yet, the drop fails. The empty Catch
        ' lets execution go on to the create regardless. It also discards any other exception
        ' raised by the drop, so a failure here leaves no trace beyond what the later create does.
        Try
            ExecuteSQLStmt(sqlText)
        Catch ex As Exception
        End Try
        ' The parameters default to MT 1, null dates and article 0. When isnull(@idartikla,0)=0,
        ' the all-articles branch runs. Any other value runs a matching branch in which every
        ' source query adds IDArtikla=@idartikla (IDSastojka=@idartikla for ingredient rows) and
        ' fills temp tables ending in _a. Each branch fills five tables: StanjeDatumDo (movements
        ' up to @dateEnd), StanjeDatumOd (up to @dateStart), Proizvedeno (production between the
        ' dates), MSI (MedjusklS rows with Ulaz=0 and Otpremno=@MT) and VPR (Otpremnica lines and
        ' norms). Each table sums UNION ALL sub-queries grouped per article, then regroups by
        ' IDArtikla, giving one row per article.
        sqlText = "CREATE PROCEDURE [dbo].[PregledProizvodnje_MSI_VPR] " & vbLf & _
                "@MT INT = 1, " & vbLf & _
                "@dateStart DATETIME = null, " & vbLf & _
                "@dateEnd DATETIME = null, " & vbLf & _
                "@idartikla BIGINT =0 " & vbLf & _
                "AS " & vbLf & _
                "BEGIN " & vbLf & _
                "if isnull(@idartikla,0)=0 " & vbLf & _
                "begin " & vbLf & _
                "--Stanje datum do " & vbLf & _
                "CREATE TABLE #tempstanje1 (IDArtikla BIGINT,StanjeDatumDo DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #tempstanje1( IDArtikla,StanjeDatumDo) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( -- PRIMKE " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "AND DatumZaklj <= @dateEnd " & vbLf & _
                "Group By PrimkeS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PRIMKE - STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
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
                "and Datum  <= @dateEnd AND artikli.Vrsta IN (3,93) " & vbLf & _
                "Group By MprNorm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MPRstavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MprStavke " & vbLf & _
                "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                "where MT= @MT   AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd " & vbLf & _
                "Group By MprStavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- RACUNIG Normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) " & vbLf & _
                "from RacuniN " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd " & vbLf & _
                "Group By RacuniN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "--RACUNIG stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from RacuniS " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd " & vbLf & _
                "Group By RacuniS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj  <= @dateEnd " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS - storno " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateEnd " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "union all " & vbLf & _
                "--OTPREMNICE STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE NORMATIVI " & vbLf & _
                "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                "UNION ALL " & vbLf & _
                "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 AND storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd " & vbLf & _
                "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi STORNO " & vbLf & _
                "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateEnd " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                "from H_Norm " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum  <= @dateEnd " & vbLf & _
                "Group By H_Norm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from H_Stavke " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd " & vbLf & _
                "Group By H_Stavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) AND VrstaInventure =1 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateEnd " & vbLf & _
                "Group By InventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--INVENTURA Uskla?enja " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateEnd " & vbLf & _
                "Group By inventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
                "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateEnd " & vbLf & _
                "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--StanjeDatumOd " & vbLf & _
                "CREATE TABLE #tempstanje (IDArtikla BIGINT,StanjeDatumOd DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #tempstanje( IDArtikla,StanjeDatumOd) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( -- PRIMKE " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "AND DatumZaklj <= @dateStart " & vbLf & _
                "Group By PrimkeS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PRIMKE - STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "AND DatumStorno <= @dateStart " & vbLf & _
                "Group By PrimkeS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MPRGLAVA Normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                "from MprNorm " & vbLf & _
                "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
                "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
                "WHERE MT= @MT " & vbLf & _
                "and Datum  <= @dateStart AND artikli.Vrsta IN (3,93) " & vbLf & _
                "Group By MprNorm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MPRstavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MprStavke " & vbLf & _
                "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                "where MT= @MT   AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart " & vbLf & _
                "Group By MprStavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- RACUNIG Normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) " & vbLf & _
                "from RacuniN " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart " & vbLf & _
                "Group By RacuniN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "--RACUNIG stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from RacuniS " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart " & vbLf & _
                "Group By RacuniS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj  <= @dateStart " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS - storno " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateStart " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateStart " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateStart " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateStart " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateStart " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "union all " & vbLf & _
                "--OTPREMNICE STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE NORMATIVI " & vbLf & _
                "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart " & vbLf & _
                "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                "UNION ALL " & vbLf & _
                "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 AND storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart " & vbLf & _
                "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi STORNO " & vbLf & _
                "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno < @dateStart " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                "from H_Norm " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum  <= @dateStart " & vbLf & _
                "Group By H_Norm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from H_Stavke " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart " & vbLf & _
                "Group By H_Stavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) AND VrstaInventure =1 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateStart " & vbLf & _
                "Group By InventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--INVENTURA Uskla?enja " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateStart " & vbLf & _
                "Group By inventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
                "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateStart " & vbLf & _
                "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
                "LEFT JOIN artikli ON ukupno.idartikla=artikli.id " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--Proizvedeno " & vbLf & _
                "CREATE TABLE #proizvedeno (IDArtikla BIGINT,Proizvedeno DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #proizvedeno( IDArtikla,Proizvedeno) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( --PROIZVODNJA stavke " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno between @dateStart and @dateEnd " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi STORNO " & vbLf & _
                "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno between @dateStart and @dateEnd " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka ) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--MSI " & vbLf & _
                "CREATE TABLE #msi (IDArtikla BIGINT,MSI DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #msi( IDArtikla,MSI) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( --MSI " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  between @dateStart and @dateEnd " & vbLf & _
                "Group By MedjusklS.IDArtikla ) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--VPR " & vbLf & _
                "CREATE TABLE #vpr (IDArtikla BIGINT,VPR DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #vpr( IDArtikla,VPR) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( --OTPREMNICE " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "union all " & vbLf & _
                "--OTPREMNICE STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  between @dateStart and @dateEnd " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE NORMATIVI " & vbLf & _
                "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd " & vbLf & _
                "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                "UNION ALL " & vbLf & _
                "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 AND storno=1 " & vbLf & _
                "and DatumStorno  between @dateStart and @dateEnd " & vbLf & _
                "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "end " & vbLf & _
                "else " & vbLf & _
                "begin " & vbLf & _
                "--Stanje datum do " & vbLf & _
                "CREATE TABLE #tempstanje1_a (IDArtikla BIGINT,StanjeDatumDo DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #tempstanje1_a( IDArtikla,StanjeDatumDo) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( -- PRIMKE " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "AND DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By PrimkeS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PRIMKE - STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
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
                "and Datum  <= @dateEnd AND artikli.Vrsta IN (3,93)  and IDSastojka=@idartikla " & vbLf & _
                "Group By MprNorm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MPRstavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MprStavke " & vbLf & _
                "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                "where MT= @MT   AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MprStavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- RACUNIG Normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) " & vbLf & _
                "from RacuniN " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By RacuniN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "--RACUNIG stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from RacuniS " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By RacuniS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS - storno " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "union all " & vbLf & _
                "--OTPREMNICE STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE NORMATIVI " & vbLf & _
                "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                "UNION ALL " & vbLf & _
                "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 AND storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi STORNO " & vbLf & _
                "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                "from H_Norm " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum  <= @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By H_Norm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from H_Stavke " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By H_Stavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) AND VrstaInventure =1 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By InventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--INVENTURA Uskla?enja " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By inventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
                "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--StanjeDatumOd " & vbLf & _
                "CREATE TABLE #tempstanje_a (IDArtikla BIGINT,StanjeDatumOd DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #tempstanje_a( IDArtikla,StanjeDatumOd) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( -- PRIMKE " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "AND DatumZaklj <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By PrimkeS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PRIMKE - STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PrimkeS " & vbLf & _
                "LEFT JOIN dbo.PrimkeG ON dbo.PrimkeS.IDGlave = dbo.PrimkeG.ID " & vbLf & _
                "LEFT join Artikli on Artikli.ID=PrimkeS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "AND DatumStorno <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By PrimkeS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MPRGLAVA Normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                "from MprNorm " & vbLf & _
                "LEFT JOIN dbo.MPRGlava ON dbo.MPRNorm.Id = dbo.MPRGlava.ID " & vbLf & _
                "LEFT JOIN artikli ON mprnorm.idsastojka=artikli.id " & vbLf & _
                "WHERE MT= @MT " & vbLf & _
                "and Datum  <= @dateStart AND artikli.Vrsta IN (3,93) and IDSastojka=@idartikla " & vbLf & _
                "Group By MprNorm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MPRstavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MprStavke " & vbLf & _
                "LEFT JOIN dbo.MPRGlava ON dbo.MPRStavke.ID = dbo.MPRGlava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.MPRStavke.IDArtikla =artikli.ID " & vbLf & _
                "where MT= @MT   AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By MprStavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- RACUNIG Normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) " & vbLf & _
                "from RacuniN " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniN.Id = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunin.IDSastojka =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart and IDSastojka=@idartikla " & vbLf & _
                "Group By RacuniN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "--RACUNIG stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from RacuniS " & vbLf & _
                "LEFT JOIN dbo.RacuniG ON dbo.RacuniS.ID = dbo.RacuniG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON racunis.IDArtikla =artikli.id " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By RacuniS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj  <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPIS - storno " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpisS " & vbLf & _
                "LEFT JOIN dbo.OtpisG ON dbo.OtpisS.IDGlave = dbo.OtpisG.ID " & vbLf & _
                "left join Artikli on Artikli.id=otpiss.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpisS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--POVRAT STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from PovratS " & vbLf & _
                "LEFT JOIN dbo.PovratG ON dbo.PovratS.IDGlave = dbo.PovratG.ID " & vbLf & _
                "left join Artikli on Artikli.id=PovratS.IDArtikla " & vbLf & _
                "where Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By PovratS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- MSU STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN medjusklg ON dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=1 and Dopremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "union all " & vbLf & _
                "--OTPREMNICE STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE NORMATIVI " & vbLf & _
                "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart and IDSastojka=@idartikla " & vbLf & _
                "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                "UNION ALL " & vbLf & _
                "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 AND storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart and IDSastojka=@idartikla " & vbLf & _
                "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  < @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj < @dateStart and IDSastojka=@idartikla " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi STORNO " & vbLf & _
                "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno < @dateStart and IDSastojka=@idartikla " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*Normativ) as Uk " & vbLf & _
                "from H_Norm " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Norm.Id = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON h_norm.IDSastojka =artikli.ID " & vbLf & _
                "where MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum  <= @dateStart and IDSastojka=@idartikla " & vbLf & _
                "Group By H_Norm.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- H_ stavke " & vbLf & _
                "SELECT IDArtikla as IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from H_Stavke " & vbLf & _
                "LEFT JOIN dbo.H_Glava ON dbo.H_Stavke.ID = dbo.H_Glava.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.H_Stavke.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) " & vbLf & _
                "and Datum <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By H_Stavke.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE MT= @MT AND artikli.Vrsta IN (3,93) AND VrstaInventure =1 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By InventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--INVENTURA Uskla?enja " & vbLf & _
                "SELECT IDArtikla, sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and Datum <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By inventuraS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- INVENTURA USKLA?ENEJ STORNO " & vbLf & _
                "SELECT IDArtikla, -sum(KolicinaPoslije-KolicinaPrije) as Uk " & vbLf & _
                "from InventuraS " & vbLf & _
                "LEFT JOIN dbo.InventuraG ON dbo.InventuraS.ID = dbo.InventuraG.ID " & vbLf & _
                "LEFT JOIN dbo.Artikli ON dbo.InventuraS.IDArtikla =artikli.id " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT AND VrstaInventure =0 " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno <= @dateStart and IDArtikla=@idartikla " & vbLf & _
                "Group By inventuraS.IDArtikla ) as Ukupno " & vbLf & _
                "LEFT JOIN artikli ON ukupno.idartikla=artikli.id " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--Proizvedeno " & vbLf & _
                "CREATE TABLE #proizvedeno_a (IDArtikla BIGINT,Proizvedeno DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #proizvedeno_a (IDArtikla,Proizvedeno) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( --PROIZVODNJA stavke " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--PROIZVODNJA stavke STORNO " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from ProizvodnjaS " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaS.IDGlave = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaS.IDArtikla " & vbLf & _
                "WHERE Artikli.vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno between @dateStart and @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By ProizvodnjaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi " & vbLf & _
                "SELECT IDSastojka as IDArtikla, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka " & vbLf & _
                "UNION ALL " & vbLf & _
                "-- PROIZVODNJA normativi STORNO " & vbLf & _
                "SELECT IDSastojka as IDArtikla, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from ProizvodnjaN " & vbLf & _
                "LEFT JOIN dbo.ProizvodnjaG ON dbo.ProizvodnjaN.Id = dbo.ProizvodnjaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=ProizvodnjaN.IDSastojka " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno between @dateStart and @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By ProizvodnjaN.IDSastojka ) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--MSI " & vbLf & _
                "CREATE TABLE #msi_a (IDArtikla BIGINT,MSI DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #msi_a (IDArtikla,MSI) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( --MSI " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--MSI STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from MedjusklS " & vbLf & _
                "LEFT JOIN dbo.MedjusklG ON  dbo.MedjusklS.IDGlave = dbo.MedjusklG.ID " & vbLf & _
                "left join Artikli on Artikli.id=MedjusklS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and Ulaz=0 and Otpremno= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  between @dateStart and @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By MedjusklS.IDArtikla ) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "--VPR " & vbLf & _
                "CREATE TABLE #vpr_a (IDArtikla BIGINT,VPR DECIMAL (20,4)) " & vbLf & _
                "begin " & vbLf & _
                "INSERT INTO #vpr_a (IDArtikla,VPR) " & vbLf & _
                "SELECT IDArtikla, ISNULL(Sum(uk),0) as Saldo " & vbLf & _
                "from " & vbLf & _
                "( --OTPREMNICE " & vbLf & _
                "SELECT IDArtikla, -SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "union all " & vbLf & _
                "--OTPREMNICE STORNO " & vbLf & _
                "SELECT IDArtikla, SUM(Kolicina) as Uk " & vbLf & _
                "from OtpremnicaS " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaS.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaS.IDArtikla " & vbLf & _
                "WHERE Artikli.Vrsta in (3,93) and MT= @MT " & vbLf & _
                "and Zakljuceno=1 and Storno=1 " & vbLf & _
                "and DatumStorno  between @dateStart and @dateEnd and IDArtikla=@idartikla " & vbLf & _
                "Group By OtpremnicaS.IDArtikla " & vbLf & _
                "UNION ALL " & vbLf & _
                "--OTPREMNICE NORMATIVI " & vbLf & _
                "SELECT IDSastojka, -SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 " & vbLf & _
                "and DatumZaklj between @dateStart and @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By OtpremnicaN.IDSastojka,dbo.OtpremnicaG.DatumZaklj " & vbLf & _
                "UNION ALL " & vbLf & _
                "SELECT IDSastojka, SUM(Kolicina*NormativNetto) as Uk " & vbLf & _
                "from OtpremnicaN " & vbLf & _
                "LEFT JOIN dbo.OtpremnicaG ON dbo.OtpremnicaN.ID = dbo.OtpremnicaG.ID " & vbLf & _
                "left join Artikli on Artikli.id=OtpremnicaN.IDSastojka " & vbLf & _
                "WHERE MT= @MT and Artikli.Vrsta in (3,93) " & vbLf & _
                "and Zakljuceno=1 AND storno=1 " & vbLf & _
                "and DatumStorno  between @dateStart and @dateEnd and IDSastojka=@idartikla " & vbLf & _
                "Group By OtpremnicaN.IDSastojka ,dbo.OtpremnicaG.DatumStorno) as Ukupno " & vbLf & _
                "Group by Ukupno.IDArtikla " & vbLf & _
                "end " & vbLf & _
                "end " & vbLf & _
                "--MT,NazivMT,OdjelID,OdjelNaziv,IDArtikla,NazivArtikla,Proizvedeno,StanjeDatumOd,MSI,VPR,StanjeDatumDo,Razlika " & vbLf & _
                "if isnull(@idartikla,0)=0 " & vbLf & _
                "begin " & vbLf & _
                "Select @MT as MT,MT.NazivMT,Odjeli.ID as OdjelID,Odjeli.Naziv as OdjelNaziv,x.IDArtikla,Artikli.Naziv as NazivArtikla, " & vbLf & _
                "x.Proizvedeno,x.StanjeDatumOd,x.MSI,x.VPR,x.StanjeDatumDo,(x.Proizvedeno+x.StanjeDatumOd)+x.MSI+x.VPR-x.StanjeDatumDo as Razlika " & vbLf & _
                "from " & vbLf & _
                "(select #tempstanje1.IDArtikla,isnull(#proizvedeno.Proizvedeno,0) as Proizvedeno, " & vbLf & _
                "isnull(#tempstanje.StanjeDatumOd,0) as StanjeDatumOd, isnull(#msi.MSI,0) as MSI, isnull(#vpr.VPR,0) as VPR ,#tempstanje1.StanjeDatumDo from #tempstanje1 " & vbLf & _
                "left join #tempstanje on #tempstanje1.IDArtikla=#tempstanje.IDArtikla " & vbLf & _
                "left join #proizvedeno on #tempstanje1.IDArtikla=#proizvedeno.IDArtikla " & vbLf & _
                "left join #msi on #tempstanje1.IDArtikla=#msi.IDArtikla " & vbLf & _
                "left join #vpr on #tempstanje1.IDArtikla=#vpr.IDArtikla)x " & vbLf & _
                "inner join Artikli on Artikli.ID = x.IDArtikla " & vbLf & _
                "inner join MT on MT.MT = @MT " & vbLf & _
                "inner join Odjeli on Odjeli.ID = Artikli.Odjel " & vbLf & _
                "order by Odjeli.ID,Artikli.Naziv " & vbLf & _
                "DROP TABLE #tempstanje " & vbLf & _
                "DROP TABLE #tempstanje1 " & vbLf & _
                "DROP TABLE #proizvedeno " & vbLf & _
                "DROP TABLE #msi " & vbLf & _
                "DROP TABLE #vpr " & vbLf & _
                "end " & vbLf & _
                "else " & vbLf & _
                "begin " & vbLf & _
                "Select @MT as MT,MT.NazivMT,Odjeli.ID as OdjelID,Odjeli.Naziv as OdjelNaziv,x.IDArtikla,Artikli.Naziv as NazivArtikla, " & vbLf & _
                "x.Proizvedeno,x.StanjeDatumOd,x.MSI,x.VPR,x.StanjeDatumDo,(x.Proizvedeno+x.StanjeDatumOd)+x.MSI+x.VPR-x.StanjeDatumDo as Razlika " & vbLf & _
                "from " & vbLf & _
                "(select #tempstanje1_a.IDArtikla,isnull(#proizvedeno_a.Proizvedeno,0) as Proizvedeno, " & vbLf & _
                "isnull(#tempstanje_a.StanjeDatumOd,0) as StanjeDatumOd, isnull(#msi_a.MSI,0) as MSI, isnull(#vpr_a.VPR,0) as VPR ,#tempstanje1_a.StanjeDatumDo from #tempstanje1_a " & vbLf & _
                "left join #tempstanje_a on #tempstanje1_a.IDArtikla=#tempstanje_a.IDArtikla " & vbLf & _
                "left join #proizvedeno_a on #tempstanje1_a.IDArtikla=#proizvedeno_a.IDArtikla " & vbLf & _
                "left join #msi_a on #tempstanje1_a.IDArtikla=#msi_a.IDArtikla " & vbLf & _
                "left join #vpr_a on #tempstanje1_a.IDArtikla=#vpr_a.IDArtikla)x " & vbLf & _
                "inner join Artikli on Artikli.ID = x.IDArtikla " & vbLf & _
                "inner join MT on MT.MT = @MT " & vbLf & _
                "inner join Odjeli on Odjeli.ID = Artikli.Odjel " & vbLf & _
                "order by Odjeli.ID,Artikli.Naziv " & vbLf & _
                "DROP TABLE #tempstanje_a " & vbLf & _
                "DROP TABLE #tempstanje1_a " & vbLf & _
                "DROP TABLE #proizvedeno_a " & vbLf & _
                "DROP TABLE #msi_a " & vbLf & _
                "DROP TABLE #vpr_a " & vbLf & _
                "end " & vbLf & _
                "end "
        ' Incoming documents (Primke, MSU, production output) add Kolicina, and outgoing ones
        ' subtract it. Each storno sub-query repeats its source with Storno=1, the opposite sign
        ' and DatumStorno. A cancelled document therefore nets to zero once both of its dates are
        ' within the cutoff. Norm rows charge ingredients: a closed production of 5 with
        ' NormativNetto 0.2 adds -1.0 to that IDSastojka. For the opening balance, MSI, Otpremnice
        ' and Proizvodnja use < @dateStart, while the other sources use <=. A document of the
        ' first three dated exactly @dateStart therefore lands only in the inclusive BETWEEN
        ' period sums.
        Try
            ' The final SELECT starts from the StanjeDatumDo table, left-joins the other four, and
            ' turns any missing value into 0. It computes Razlika = Proizvedeno + StanjeDatumOd +
            ' MSI + VPR - StanjeDatumDo. MSI and VPR hold negative sums, so they reduce it: 10 + 5
            ' + (-3) + (-4) - 8 = 0. An article is left out if it has no movement up to @dateEnd,
            ' or no matching Artikli, MT or Odjeli row. Rows are sorted by Odjeli.ID, then
            ' Artikli.Naziv. With null dates and default ANSI_NULLS, no date filter is true, so
            ' the result is empty. A failed CREATE is discarded here.
            ExecuteSQLStmt(sqlText)
        Catch ex As Exception
        End Try
    End Sub
End Module
