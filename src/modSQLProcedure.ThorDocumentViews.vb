' Rebuilds a set of SQL Server reporting views, each Sub owning one view named THOR_v_ plus a
' suffix. Every Sub follows the same two steps: drop the view if it exists, then recreate it from
' a SQL text assembled in the Sub, sending both statements through ExecuteSQLStmt and discarding
' any exception. Most views pair a document header table (aliased dg) with per-header sums from
' its detail table. The cash-register view instead groups receipts by location, register and
' calendar day. The Subs hold no state of their own and each view reads only base tables, so they
' can be called in any order.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Module modSQLProcedure

   ''' <summary>
   ''' Recreates THOR_v_msu. It lists headers from MedjusklG that have Ulaz = 1 and Zakljuceno = 1,
   ''' with their value totals and the matching Ulaz = 0 document.
   ''' </summary>
   Public Sub v_THOR_msu()
      ' OBJECT_ID with type 'V' only finds a view, so the DROP runs only when the view already
      ' exists. On a fresh database this step does nothing. It must come first because CREATE VIEW
      ' fails when the name is taken.
      Dim sql As String = "IF OBJECT_ID('THOR_v_msu', 'V') IS NOT NULL DROP VIEW THOR_v_msu"
      Try
         ' The empty Catch swallows any error from the drop. Execution always continues to the
         ' CREATE step, whatever happened here.
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
      ' Detail rows are summed per IDGlave before the join, so each header gets at most one ds
      ' row. Headers without details get 0 through ISNULL. Margin, tax and mpcVR are reported only
      ' when VrstaSkladista is 'T'; for example, a 'V' header with Marza sum 120 shows UkalkMarza
      ' 0. bttoVR repeats nbvVR unrounded. MT is joined twice: Dopremno gives MT and Otpremno
      ' gives IZ_MT. The msi join yields one output row per matching Ulaz = 0 closed document
      ' whose IDOrg equals this header's ID, so several matches repeat the header.
      sql = "CREATE VIEW [dbo].[THOR_v_msu] " & vbLf & _
      "AS " & vbLf & _
      "SELECT        mtDop.MTFiskalnaOznaka AS MT, dg.Godina, dg.VrstaSkladista, dg.DatumZaklj AS DatumUnosa, dg.Datum AS DatumDokumenta, dg.RbMedjuskl AS BrDokumenta, ROUND(ISNULL(ds.fakVR, 0), 2) AS fakVR, " & vbLf & _
      "ROUND(ISNULL(ds.nbvVR, 0), 2) AS nbvVR, ISNULL(ds.nbvVR, 0) AS bttoVR, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.Marza, 0) ELSE 0 END AS UkalkMarza, " & vbLf & _
      "CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.UkalkPDV, 0) ELSE 0 END AS UkalkPDV, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.mpcVR, 0) ELSE 0 END AS mpcVR , " & vbLf & _
      "mtOtp.MTFiskalnaOznaka AS IZ_MT,msi.RbMedjuskl PoDokumentu " & vbLf & _
      "FROM            dbo.MedjusklG AS dg LEFT OUTER JOIN " & vbLf & _
      "(SELECT        IDGlave, SUM(Kolicina * FakturnaCijena) AS fakVR, SUM(Kolicina * NC) AS nbvVR, SUM(MarzaIznos) AS Marza, SUM(PDVIznos) AS UkalkPDV, SUM(Kolicina * MPC) AS mpcVR " & vbLf & _
      "FROM            dbo.MedjusklS " & vbLf & _
      "GROUP BY IDGlave) AS ds ON dg.ID = ds.IDGlave LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
      "FROM            dbo.Lock " & vbLf & _
      "GROUP BY MT) AS l ON dg.Dopremno = l.MT " & vbLf & _
      "LEFT JOIN dbo.MT mtOtp ON dg.Otpremno = mtOtp.MT " & vbLf & _
      "LEFT JOIN dbo.MT mtDop ON dg.Dopremno = mtDop.MT " & vbLf & _
      "LEFT JOIN (SELECT * FROM dbo.MedjusklG WHERE Ulaz=0 AND Zakljuceno=1) msi ON dg.ID=msi.IDOrg " & vbLf & _
      "WHERE        (dg.Ulaz = 1) AND (dg.Zakljuceno = 1) "

      ' Any failure of the CREATE is discarded as well. The caller gets no signal, and the view is
      ' absent if the drop succeeded.
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Recreates THOR_v_otpisi over closed OtpisG headers. It uses the same drop-then-create
   ''' sequence and the same silent error handling as the other Subs.
   ''' </summary>
   Public Sub v_THOR_otpisi()
      Dim sql As String = "IF OBJECT_ID('THOR_v_otpisi', 'V') IS NOT NULL DROP VIEW THOR_v_otpisi"
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
      ' fakVR here is built from Kolicina * UnesenaCijena rather than FakturnaCijena. The 'T' rule
      ' zeroes margin, tax and mpcVR for other storage kinds. The INNER JOIN to MT on dg.MT =
      ' MT.MT drops any header whose MT has no row in MT. Napomena is exposed as OpisOtpisa.
      sql = "CREATE VIEW [dbo].[THOR_v_otpisi] " & vbLf & _
      "AS " & vbLf & _
      "SELECT        dbo.MT.MTFiskalnaOznaka, dg.Godina, dg.VrstaSkladista, dg.DatumZaklj AS DatumUnosa, dg.Datum AS DatumDokumenta, dg.BrojOtpisa AS BrDokumenta, ROUND(ISNULL(ds.fakVR, 0), 2) AS fakVR, " & vbLf & _
      "ROUND(ISNULL(ds.nbvVR, 0), 2) AS nbvVR, ISNULL(ds.nbvVR, 0) AS bttoVR, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.Marza, 0) ELSE 0 END AS UkalkMarza, " & vbLf & _
      "CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.UkalkPDV, 0) ELSE 0 END AS UkalkPDV, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.mpcVR, 0) ELSE 0 END AS mpcVR , " & vbLf & _
      "dg.Napomena OpisOtpisa " & vbLf & _
      "FROM            dbo.OtpisG AS dg LEFT OUTER JOIN " & vbLf & _
      "(SELECT        IDGlave, SUM(Kolicina * UnesenaCijena) AS fakVR, SUM(Kolicina * NC) AS nbvVR, SUM(MarzaIznos) AS Marza, SUM(PDVIznos) AS UkalkPDV, SUM(Kolicina * MPC) AS mpcVR " & vbLf & _
      "FROM            dbo.OtpisS " & vbLf & _
      "GROUP BY IDGlave) AS ds ON dg.ID = ds.IDGlave LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
      "FROM            dbo.Lock " & vbLf & _
      "GROUP BY MT) AS l ON dg.MT = l.MT INNER JOIN " & vbLf & _
      "dbo.MT ON dg.MT = dbo.MT.MT " & vbLf & _
      "WHERE        (dg.Zakljuceno = 1) "

      ' Errors from creating THOR_v_otpisi are swallowed, so a failed create leaves the view
      ' missing without notice.
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Recreates THOR_v_otpremnice over closed OtpremnicaG headers. It reports only the nbvVR and
   ''' ambalaza totals.
   ''' </summary>
   Public Sub v_THOR_otpremnice()
      Dim sql As String = "IF OBJECT_ID('THOR_v_otpremnice', 'V') IS NOT NULL DROP VIEW THOR_v_otpremnice"
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
      ' Details are grouped by ID, not IDGlave, and joined on dg.ID = ds.ID. For example, detail
      ' rows Kolicina 2 × NC 10 and 3 × NC 5 give nbvVR 35. ambalaza is the unrounded sum of
      ' Kolicina * Ambalaza. The MT join compares dg.MT with MT.MTFiskalnaOznaka, whereas the
      ' other document views compare with MT.MT.
      sql = "CREATE VIEW [dbo].[THOR_v_otpremnice] " & vbLf & _
      "AS " & vbLf & _
      "SELECT        dbo.MT.MTFiskalnaOznaka, dg.Godina, dg.VrstaSkladista, dg.DatumZaklj AS DatumUnosa, dg.Datum AS DatumDokumenta, dg.Broj AS BrDokumenta, ROUND(ISNULL(ds.nbvv, 0), 2) AS nbvVR, ISNULL(ds.amb, 0) " & vbLf & _
      "AS ambalaza " & vbLf & _
      "FROM            dbo.OtpremnicaG AS dg LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ID, SUM(Kolicina * NC) AS nbvv, SUM(Kolicina * Ambalaza) AS amb " & vbLf & _
      "FROM            dbo.OtpremnicaS " & vbLf & _
      "GROUP BY ID) AS ds ON dg.ID = ds.ID LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
      "FROM            dbo.Lock " & vbLf & _
      "GROUP BY MT) AS l ON dg.MT = l.MT INNER JOIN " & vbLf & _
      "dbo.MT ON dg.MT = dbo.MT.MTFiskalnaOznaka " & vbLf & _
      "WHERE        (dg.Zakljuceno = 1) "

      ' Any exception from this CREATE VIEW is ignored, like every other statement in these Subs.
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Recreates THOR_v_povrati over closed PovratG headers. It has the same value columns as the
   ''' write-off view plus PartnerID.
   ''' </summary>
   Public Sub v_THOR_povrati()
      Dim sql As String = "IF OBJECT_ID('THOR_v_povrati', 'V') IS NOT NULL DROP VIEW THOR_v_povrati"
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
      ' Per-header sums come from PovratS grouped by IDGlave. fakVR and nbvVR are rounded to 2
      ' decimals, while bttoVR keeps nbvVR unrounded. Margin, tax and mpcVR are non-zero only for
      ' VrstaSkladista 'T'. The INNER JOIN on MT.MT keeps only headers with a known MT.
      sql = "CREATE VIEW [dbo].[THOR_v_povrati] " & vbLf & _
      "AS " & vbLf & _
      "SELECT        dbo.MT.MTFiskalnaOznaka, dg.Godina, dg.VrstaSkladista, dg.DatumZaklj AS DatumUnosa, dg.Datum AS DatumDokumenta, dg.BrojPovrata AS BrDokumenta, ROUND(ISNULL(ds.fakVR, 0), 2) AS fakVR, " & vbLf & _
      "ROUND(ISNULL(ds.nbvVR, 0), 2) AS nbvVR, ISNULL(ds.nbvVR, 0) AS bttoVR, dg.PartnerID, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.Marza, 0) ELSE 0 END AS UkalkMarza, " & vbLf & _
      "CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.UkalkPDV, 0) ELSE 0 END AS UkalkPDV, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.mpcVR, 0) ELSE 0 END AS mpcVR " & vbLf & _
      "FROM            dbo.PovratG AS dg LEFT OUTER JOIN " & vbLf & _
      "(SELECT        IDGlave, SUM(Kolicina * FakturnaCijena) AS fakVR, SUM(Kolicina * NC) AS nbvVR, SUM(MarzaIznos) AS Marza, SUM(PDVIznos) AS UkalkPDV, SUM(Kolicina * MPC) AS mpcVR " & vbLf & _
      "FROM            dbo.PovratS " & vbLf & _
      "GROUP BY IDGlave) AS ds ON dg.ID = ds.IDGlave LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
      "FROM            dbo.Lock " & vbLf & _
      "GROUP BY MT) AS l ON dg.MT = l.MT INNER JOIN " & vbLf & _
      "dbo.MT ON dg.MT = dbo.MT.MT " & vbLf & _
      "WHERE        (dg.Zakljuceno = 1) "

      ' Errors from the create are discarded, so callers cannot tell whether THOR_v_povrati now
      ' exists.
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Recreates THOR_v_primke over closed PrimkeG headers. It combines item sums, PrimkePretPorez
   ''' amounts split by Stopa, and PrimkeT cost totals.
   ''' </summary>
   Public Sub v_THOR_primke()
      Dim sql As String = "IF OBJECT_ID('THOR_v_primke', 'V') IS NOT NULL DROP VIEW THOR_v_primke"
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
      ' predp pivots PrimkePretPorez rows into columns with UNION ALL and then sums them per ID.
      ' Stopa -1 feeds ambalaza from Osnovica, and Stopa 0, 5, 13 and 25 feed ppdv0..ppdv25 from
      ' Porez. Rows with any other Stopa add nothing. bttoVR = nbvVR + ambalaza + all ppdv −
      ' zavTrosak; for example, 1000 + 20 + 250 − 30 = 1240. PrimkaPO is 'OTP' when no predp row
      ' matched, because predp.id is then NULL and ISNULL turns it into 0, and 'RAC' otherwise.
      ' tros sums IznosKn per ID.
      sql = "CREATE VIEW [dbo].[THOR_v_primke] " & vbLf & _
      "AS " & vbLf & _
      "SELECT        dbo.MT.MTFiskalnaOznaka, dg.Godina, dg.VrstaSkladista, dg.DatumZaklj AS DatumUnosa, dg.Datum AS DatumDokumenta, dg.BrojPrimke AS BrDokumenta, dg.Otpremnica AS BrOtpRac, ROUND(ISNULL(ds.fakVR, " & vbLf & _
      "0), 2) AS fakVR, ROUND(ISNULL(ds.nbvVR, 0), 2) AS nbvVR, ISNULL(predp.ambalaza, 0) AS ambalaza, ISNULL(predp.ppdv0, 0) AS ppdv0, ISNULL(predp.ppdv5, 0) AS ppdv5, ISNULL(predp.ppdv13, 0) AS ppdv13, " & vbLf & _
      "ISNULL(predp.ppdv25, 0) AS ppdv25, ISNULL(tros.zavtrosak, 0) AS zavTrosak, ISNULL(ds.nbvVR, 0) + ISNULL(predp.ambalaza, 0) + ISNULL(predp.ppdv0, 0) + ISNULL(predp.ppdv5, 0) + ISNULL(predp.ppdv13, 0) " & vbLf & _
      "+ ISNULL(predp.ppdv25, 0) - ISNULL(tros.zavtrosak, 0) AS bttoVR, dg.PartnerID, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.Marza, 0) ELSE 0 END AS UkalkMarza, " & vbLf & _
      "CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.UkalkPDV, 0) ELSE 0 END AS UkalkPDV, CASE WHEN dg.vrstaskladista = 'T' THEN ISNULL(ds.mpcVR, 0) ELSE 0 END AS mpcVR, " & vbLf & _
      "CASE WHEN ISNULL(predp.id, 0) = 0 THEN 'OTP' ELSE 'RAC' END AS PrimkaPO " & vbLf & _
      "FROM            dbo.PrimkeG AS dg LEFT OUTER JOIN " & vbLf & _
      "(SELECT        IDGlave, SUM(Kolicina * FakturnaCijena) AS fakVR, SUM(Kolicina * NC) AS nbvVR, SUM(MarzaIznos) AS Marza, SUM(PDVIznos) AS UkalkPDV, SUM(Kolicina * MPC) AS mpcVR " & vbLf & _
      "FROM            dbo.PrimkeS " & vbLf & _
      "GROUP BY IDGlave) AS ds ON dg.ID = ds.IDGlave LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
      "FROM            dbo.Lock " & vbLf & _
      "GROUP BY MT) AS l ON dg.MT = l.MT LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ID, SUM(ambalaza) AS ambalaza, SUM(ppdv0) AS ppdv0, SUM(ppdv5) AS ppdv5, SUM(ppdv13) AS ppdv13, SUM(ppdv25) AS ppdv25 " & vbLf & _
      "FROM            (SELECT        ID, Osnovica AS ambalaza, 0 AS ppdv0, 0 AS ppdv5, 0 AS ppdv13, 0 AS ppdv25 " & vbLf & _
      "FROM            dbo.PrimkePretPorez " & vbLf & _
      "WHERE        (Stopa = - 1) " & vbLf & _
      "UNION ALL " & vbLf & _
      "SELECT        ID, 0 AS ambalaza, Porez AS ppdv0, 0 AS ppdv5, 0 AS ppdv13, 0 AS ppdv25 " & vbLf & _
      "FROM            dbo.PrimkePretPorez AS PrimkePretPorez_4 " & vbLf & _
      "WHERE        (Stopa = 0) " & vbLf & _
      "UNION ALL " & vbLf & _
      "SELECT        ID, 0 AS ambalaza, 0 AS ppdv0, Porez AS ppdv5, 0 AS ppdv13, 0 AS ppdv25 " & vbLf & _
      "FROM            dbo.PrimkePretPorez AS PrimkePretPorez_3 " & vbLf & _
      "WHERE        (Stopa = 5) " & vbLf & _
      "UNION ALL " & vbLf & _
      "SELECT        ID, 0 AS ambalaza, 0 AS ppdv0, 0 AS ppdv5, Porez AS ppdv13, 0 AS ppdv25 " & vbLf & _
      "FROM            dbo.PrimkePretPorez AS PrimkePretPorez_2 " & vbLf & _
      "WHERE        (Stopa = 13) " & vbLf & _
      "UNION ALL " & vbLf & _
      "SELECT        ID, 0 AS ambalaza, 0 AS ppdv0, 0 AS ppdv5, 0 AS ppdv13, Porez AS ppdv25 " & vbLf & _
      "FROM            dbo.PrimkePretPorez AS PrimkePretPorez_1 " & vbLf & _
      "WHERE        (Stopa = 25)) AS x " & vbLf & _
      "GROUP BY ID) AS predp ON dg.ID = predp.ID LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ID, SUM(IznosKn) AS zavtrosak " & vbLf & _
      "FROM            dbo.PrimkeT " & vbLf & _
      "GROUP BY ID) AS tros ON dg.ID = tros.ID INNER JOIN " & vbLf & _
      "dbo.MT ON dg.MT = dbo.MT.MT " & vbLf & _
      "WHERE        (dg.Zakljuceno = 1) "

      ' A failed CREATE for THOR_v_primke is swallowed. No error reaches the caller.
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Recreates THOR_v_promet_kase, a per-day register summary built from MPRGlava receipts with
   ''' BrojR1 = 0. Unlike the document views, it applies no Zakljuceno filter.
   ''' </summary>
   Public Sub v_THOR_promet_kase()
      Dim sql As String = "IF OBJECT_ID('THOR_v_promet_kase', 'V') IS NOT NULL DROP VIEW THOR_v_promet_kase"
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
      ' CAST(FLOOR(CAST(Datum AS float)) AS datetime) truncates a timestamp to midnight of its
      ' day, so receipts at 08:10 and 19:45 fall into one DatumPrometa. Every subquery groups by
      ' the same MT, Kasa and day key, so each joins at most one row to racg. OdBroja/DoBroja are
      ' the MIN/MAX BrRacuna of that day. Taxes split into: VrstaPoreza 1 as PNP; VrstaPoreza 0
      ' with Stopa 5/13/25 as PDV; Stopa 0 as the Neoporezivo base. oslobT sums payments of
      ' receipts with PDVOslID 8, and oslobO those with any other non-zero PDVOslID. nbvv and btto
      ' have no ISNULL, so a day without items or payments shows NULL there. trgo covers item
      ' Vrsta 9 and 96 only. Its pdv takes Stopa/(100+Stopa) of Kolicina*MPC, and trgMarza = mpv −
      ' pdv − nbv; for example, 250 − 50 − 150 = 50. ORDER BY is accepted in the view only because
      ' of TOP (100) PERCENT.
      sql = "CREATE VIEW [dbo].[THOR_v_promet_kase] " & vbLf & _
      "AS " & vbLf & _
      "SELECT        TOP (100) PERCENT dbo.MT.MTFiskalnaOznaka AS MT, racg.Kasa, racg.DatumPrometa, racg.OdBroja, racg.DoBroja, racs.nbvv, racp.btto, ISNULL(racpp.OsnovicaPNP, 0) AS OsnovicaPNP, ISNULL(racpp.PNP, 0) " & vbLf & _
      "AS PNP, ISNULL(racp5.OsnovicaPDV5, 0) AS OsnovicaPDV5, ISNULL(racp5.PDV5, 0) AS PDV5, ISNULL(racp13.OsnovicaPDV13, 0) AS OsnovicaPDV13, ISNULL(racp13.PDV13, 0) AS PDV13, " & vbLf & _
      "ISNULL(racp25.OsnovicaPDV25, 0) AS OsnovicaPDV25, ISNULL(racp25.PDV25, 0) AS PDV25, ISNULL(oslobT.OslobodjenjeT, 0) AS OslobodjenjeT, ISNULL(oslobO.OslobodjenjeO, 0) AS OslobodjenjeO,ISNULL(racpNE.Neoporezivo,0) neoporezivo , " & vbLf & _
      "ISNULL(trgo.nbv,0) trgNV,ISNULL(trgo.mpv,0) trgMPV,ISNULL(trgo.pdv,0) trgPDV,ISNULL(trgo.mpv,0)-ISNULL(trgo.pdv,0)-ISNULL(trgo.nbv,0) AS trgMarza " & vbLf & _
      "FROM            (SELECT        MT, Kasa, CAST(FLOOR(CAST(Datum AS float)) AS datetime) AS DatumPrometa, MIN(BrRacuna) AS OdBroja, MAX(BrRacuna) AS DoBroja " & vbLf & _
      "FROM            dbo.MPRGlava " & vbLf & _
      "WHERE        (BrojR1 = 0) " & vbLf & _
      "GROUP BY MT, Kasa, CAST(FLOOR(CAST(Datum AS float)) AS datetime)) AS racg LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(rs.Kolicina * ISNULL(rs.NC, 0)) AS nbvv " & vbLf & _
      "FROM            dbo.MPRStavke AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racs ON racg.MT = racs.MT AND racg.Kasa = racs.Kasa AND racg.DatumPrometa = racs.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(rs.Iznos) AS btto " & vbLf & _
      "FROM            dbo.MPRPlacanja AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp ON racg.MT = racp.MT AND racg.Kasa = racp.Kasa AND racg.DatumPrometa = racp.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(rs.IznosPoreza) AS PNP, SUM(rs.Osnovica) AS OsnovicaPNP " & vbLf & _
      "FROM            dbo.MPRPorezi AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rs.VrstaPoreza = 1) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racpp ON racg.MT = racpp.MT AND racg.Kasa = racpp.Kasa AND racg.DatumPrometa = racpp.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV5, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV5 " & vbLf & _
      "FROM            dbo.MPRPorezi AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 5) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp5 ON racg.MT = racp5.MT AND racg.Kasa = racp5.Kasa AND racg.DatumPrometa = racp5.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV13, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV13 " & vbLf & _
      "FROM            dbo.MPRPorezi AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 13) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp13 ON racg.MT = racp13.MT AND racg.Kasa = racp13.Kasa AND " & vbLf & _
      "racg.DatumPrometa = racp13.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.IznosPoreza, 0)) AS PDV25, SUM(ISNULL(rs.Osnovica, 0)) AS OsnovicaPDV25 " & vbLf & _
      "FROM            dbo.MPRPorezi AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 25) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racp25 ON racg.MT = racp25.MT AND racg.Kasa = racp25.Kasa AND " & vbLf & _
      "racg.DatumPrometa = racp25.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, 0 AS PDV25, SUM(ISNULL(rs.Osnovica, 0)) AS Neoporezivo " & vbLf & _
      "FROM            dbo.MPRPorezi AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rs.VrstaPoreza = 0) AND (rs.Stopa = 0) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS racpNE ON racg.MT = racpNE.MT AND racg.Kasa = racpNE.Kasa AND " & vbLf & _
      "racg.DatumPrometa = racpNE.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.Iznos, 0)) AS OslobodjenjeT " & vbLf & _
      "FROM            dbo.MPRPlacanja AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rg.PDVOslID = 8) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS oslobT ON racg.MT = oslobT.MT AND racg.Kasa = oslobT.Kasa AND " & vbLf & _
      "racg.DatumPrometa = oslobT.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.Iznos, 0)) AS OslobodjenjeO " & vbLf & _
      "FROM            dbo.MPRPlacanja AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "WHERE        (rg.PDVOslID <> 0) AND (rg.PDVOslID <> 8) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS oslobO ON racg.MT = oslobO.MT AND racg.Kasa = oslobO.Kasa AND " & vbLf & _
      "racg.DatumPrometa = oslobO.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime) AS DatumPrometa, SUM(ISNULL(rs.Kolicina*rs.MPC, 0)) AS mpv,SUM(ISNULL(rs.kolicina,0)*ISNULL(nc,0)) nbv, " & vbLf & _
      "SUM(rs.Kolicina*rs.mpc*(pdv.Stopa/(100+pdv.Stopa))) pdv " & vbLf & _
      "FROM            dbo.MPRStavke AS rs INNER JOIN " & vbLf & _
      "dbo.MPRGlava AS rg ON rs.ID = rg.ID AND rg.BrojR1=0 " & vbLf & _
      "INNER JOIN artikli a ON rs.IDArtikla=a.id " & vbLf & _
      "LEFT JOIN dbo.PoreziPDV pdv ON a.Porez=pdv.ID " & vbLf & _
      "WHERE        rs.Vrsta IN (9,96) " & vbLf & _
      "GROUP BY rg.MT, rg.Kasa, CAST(FLOOR(CAST(rg.Datum AS float)) AS datetime)) AS trgo ON racg.MT = trgo.MT AND racg.Kasa = trgo.Kasa AND " & vbLf & _
      "racg.DatumPrometa = trgo.DatumPrometa LEFT OUTER JOIN " & vbLf & _
      "(SELECT        ISNULL(MT, 0) AS MT, ISNULL(MAX(LockDatum), '1900-01-01') AS locd " & vbLf & _
      "FROM            dbo.Lock " & vbLf & _
      "GROUP BY MT) AS l ON racg.MT = l.MT INNER JOIN " & vbLf & _
      "dbo.MT ON racg.MT = dbo.MT.MT " & vbLf & _
      "ORDER BY MT, racg.Kasa, racg.DatumPrometa "

      ' Like the other Subs, a failed create here ends silently, with no view and no error passed
      ' back.
      Try
         ExecuteSQLStmt(sql)
      Catch ex As Exception
      End Try
   End Sub

End Module
