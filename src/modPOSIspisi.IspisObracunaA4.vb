' Builds the A4 settlement report for one cost centre (mMT) and one register (mBrKase) over a date
' range, then shows it on screen or sends it to the printer. Settlement type 2 or 3 reads the MPR
' tables and type 1 reads the Racuni tables. Each branch runs the same set of queries: one set for
' payment kinds whose Vrsta is not 3 and a matching set for Vrsta 3. The resulting DataTables feed
' rptPregledFin and its named subreports, and totals summed in code are passed in as report
' parameters. Registry settings read through GetSetting decide whether sold items are listed,
' which item name is used, whether the company header and letterhead spacing appear, and whether
' the report goes to the screen or the printer.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module modPOSIspisi

    '-----------------------------------------------------------------------------------
    'Purpose:	Ispis obračuna za kasu na A4
    '           mVrstaObracuna iz SmartReporting.vb:
    '                   mMeduObracun = 1
    '                   mPeriodicni = 2
    '                   mKonacniDnevni = 3
    '-----------------------------------------------------------------------------------
    Public Sub IspisObracunaA4(ByVal mMT As Long, ByVal mBrKase As Integer, ByVal mVrstaObracuna As Integer, ByVal mDatumOd As Date, ByVal mDatumDo As Date)
        ' The tables come in pairs: mDTPlac, mDTPorezi and mDTAmbalaza hold payments of Vrsta
        ' other than 3, and mDTPlacVir, mDtVirPorezi and mDTAmbAVir hold the Vrsta 3 counterparts.
        ' Each table feeds the main report or one subreport.
        Dim mDTPlac, mDTPovNak, mDTAmbalaza, mDTPorezi, mDTPlacVir, mDtVirPorezi, mDTAmbAVir As DataTable
        Dim mDTNazivMT As DataTable
        Dim rptPregFin As rptPregledFin = Nothing
        Dim mSQLWhere As String
        Dim mDTArtikli As DataTable
        ' mPovNak and mPovNakVir hold the summed Kolicina*Ambalaza of the two payment groups. They
        ' reach the report as the PovNak and PovNak_Virman parameters.
        Dim mPovNak, mPovNakVir As Decimal

        Try
            ' Only values 1, 2 and 3 of mVrstaObracuna fill these tables. For any other value
            ' mDTPlac stays Nothing, so its first use in the totals loop throws, and the Catch
            ' block reports the error in a message box.
            mDTPlac = Nothing : mDTPorezi = Nothing : mDTPlacVir = Nothing : mDtVirPorezi = Nothing : mDTAmbalaza = Nothing : mDTAmbAVir = Nothing
            mSQLWhere = "" : mDTPovNak = Nothing : mPovNak = 0 : mPovNakVir = 0
            'prvi dio:
            If mVrstaObracuna = 2 Or mVrstaObracuna = 3 Then
                'Vrsta = 3 je pretplata na račun (u smartpos_sql je podeseno):
                'neke vrste placanja bez iznosa prebacujemo na dne bez united jer joj nedostaje kolona za iznos...
                mDTPlac = SelectResult(" select x.MT,x.Kasa,x.ID,x.Naziv,x.iznos,x.NazivMT " & _
                                       " from  (Select MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.ID, '' as Naziv, " & _
                                       " 0 as Iznos, MT.NazivMT " & _
                                       " from MPRGlava  inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID " & _
                                       "inner join VrstePlacanja ON MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & _
                                       " inner join MT on MPRGlava.MT = MT.MT " & _
                                       " where MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & " " & _
                                       "AND VrstePlacanja.Vrsta = 3 " & _
                                       " and MPRGlava.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "'" & _
                                       " group by MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.Naziv, VrstePlacanja.ID, MT.NazivMT   " & _
                                       " union all " & _
                                       " Select MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.ID, VrstePlacanja.Naziv, " & _
                                       " SUM(MPRPlacanja.Iznos) as Iznos, MT.NazivMT" & _
                                       " from MPRGlava  inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID" & _
                                       " inner join VrstePlacanja  ON MPRPlacanja.IDPlacanja = VrstePlacanja.ID" & _
                                       " inner join MT on MPRGlava.MT = MT.MT " & _
                                       " where MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & " " & _
                                       " AND VrstePlacanja.Vrsta <> 3 " & _
                                       " and MPRGlava.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "'" & _
                                       " group by MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.Naziv, VrstePlacanja.ID, MT.NazivMT )x " & _
                                       " order by x.MT, x.Kasa, x.ID")
                ' Sums tax base and tax amount per rate (Stopa). The inner query groups by receipt
                ' ID, so a receipt with several matching payment rows joins MPRPorezi only once.
                ' Without that grouping, a receipt paid in two cash parts would have its taxes
                ' counted twice. A receipt with payments of both kinds passes this filter and the
                ' Vrsta 3 one.
                mDTPorezi = SelectResult(" SELECT X.MT, X.Kasa, MPRPorezi.Stopa, sum(MPRPorezi.Osnovica) AS Osnovica , sum(MPRPorezi.IznosPoreza) AS IznosPoreza " & _
                                         " FROM MprPorezi INNER JOIN " & _
                                         " (select MPRGlava.id, MPRGlava.MT, MPRGlava.Kasa from MPRGlava " & _
                                         " inner join MPRPlacanja on MPRGlava.ID=MPRPlacanja.ID " & _
                                         " inner join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & _
                                         " where VrstePlacanja.Vrsta <> 3 " & _
                                         " and MPRGlava.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' and MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & _
                                         " group by MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ID ) X " & _
                                         " on MPRPorezi.ID = X.ID " & _
                                         " group by x.mt, x.kasa, MPRPorezi.Stopa " & _
                                         " order by x.mt, x.kasa, MPRPorezi.Stopa")
                ' Packaging amount per MT and register for receipts with Vrsta other than 3. The
                ' lower date bound has no time part, so it starts at the beginning of mDatumOd.
                ' The inner grouping by receipt ID again keeps item rows from being multiplied by
                ' payment rows.
                mDTAmbalaza = SelectResult(" SELECT X.MT, X.Kasa, sum(MPRStavke.Kolicina*MPRStavke.Ambalaza) as Amb " & _
                                           " FROM MprStavke INNER JOIN " & _
                                           " (select MPRGlava.MT, MPRGlava.Kasa, MPRGlava.id from MPRGlava " & _
                                           " inner join MPRPlacanja on MPRGlava.ID=MPRPlacanja.ID " & _
                                           " inner join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & _
                                           " where VrstePlacanja.Vrsta <> 3 " & _
                                           " and MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & _
                                           " and MPRGlava.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' " & _
                                           " group by MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ID ) X " & _
                                           " on MprStavke.ID=X.ID " & _
                                           " group by X.MT, X.Kasa")
                ' Same packaging sum as the previous query, restricted to receipts with a Vrsta 3
                ' payment. It feeds the subrptPregledFinAmbVir subreport.
                mDTAmbAVir = SelectResult(" SELECT X.MT, X.Kasa, sum(MPRStavke.Kolicina*MPRStavke.Ambalaza) as Amb " & _
                                           " FROM MprStavke INNER JOIN " & _
                                           " (select MPRGlava.MT, MPRGlava.Kasa, MPRGlava.id from MPRGlava " & _
                                           " inner join MPRPlacanja on MPRGlava.ID=MPRPlacanja.ID " & _
                                           " inner join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & _
                                           " where VrstePlacanja.Vrsta = 3 " & _
                                           " and MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & _
                                           " and MPRGlava.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' " & _
                                           " group by MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ID ) X " & _
                                           " on MprStavke.ID=X.ID " & _
                                           " group by X.MT, X.Kasa")
                ' Vrsta 3 payments summed per payment type, counted only for an MT marked
                ' Aktivan=1. These rows feed subrptPregledFinVir and are added into Sveukupno
                ' below.
                mDTPlacVir = SelectResult(" Select MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.ID, VrstePlacanja.Naziv, " & _
                                          " SUM(MPRPlacanja.Iznos) as Iznos, MT.NazivMT " & _
                                          " from MPRGlava  inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID " & _
                                          " inner join VrstePlacanja ON MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & _
                                          " Inner join MT on MPRGlava.MT = MT.MT " & _
                                          " where MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & _
                                          " AND MT.Aktivan=1 " & _
                                          " AND VrstePlacanja.Vrsta = 3 " & _
                                          " and MPRGlava.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "'" & _
                                          " group by MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.Naziv, VrstePlacanja.ID, MT.NazivMT " & _
                                          " order by MPRGlava.MT, MPRGlava.Kasa, VrstePlacanja.ID")
                ' Tax rates for receipts with a Vrsta 3 payment, built the same way as mDTPorezi,
                ' with the inner query deduplicating by receipt ID.
                mDtVirPorezi = SelectResult(" SELECT X.MT, X.Kasa, MPRPorezi.Stopa, sum(MPRPorezi.Osnovica) AS Osnovica , sum(MPRPorezi.IznosPoreza) AS IznosPoreza " & _
                                            " FROM MprPorezi INNER JOIN " & _
                                            " (select MPRGlava.id, MPRGlava.MT, MPRGlava.Kasa from MPRGlava " & _
                                            " inner join MPRPlacanja on MPRGlava.ID=MPRPlacanja.ID " & _
                                            " inner join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & _
                                            " where VrstePlacanja.Vrsta = 3 " & _
                                            " and MPRGlava.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' and MPRGlava.MT = " & mMT & " and MPRGlava.Kasa = " & mBrKase & "" & _
                                            " group by MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ID ) X " & _
                                            " on MPRPorezi.ID = X.ID " & _
                                            " group by x.mt, x.kasa, MPRPorezi.Stopa " & _
                                            " order by x.mt, x.kasa, MPRPorezi.Stopa")
                ' Single total of Kolicina*Ambalaza over all matching items. An aggregate without
                ' GROUP BY always returns exactly one row, even when no receipt matches. That is
                ' why Rows(0) can be read directly, with Amb being NULL when nothing matched.
                mSQLWhere = "SELECT sum(MPRStavke.Kolicina*MPRStavke.Ambalaza) as Amb " & _
                            "FROM MprStavke INNER JOIN " & _
                            "(select MPRGlava.id from MPRGlava " & _
                            "inner join MPRPlacanja on MPRGlava.ID=MPRPlacanja.ID " & _
                            "inner join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & _
                            "where(VrstePlacanja.Vrsta <> 3) and MPRGlava.MT=" & mMT & " and MPRGlava.Kasa = " & mBrKase & " and MPRGlava.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' group by MPRGlava.ID ) X " & _
                            "on MprStavke.ID=X.ID "
                mDTPovNak = SelectResult(mSQLWhere) '1 red!
                ' A NULL sum means no items matched, and it is stored as 0 instead of being passed
                ' to CDec, which would fail on DBNull.
                If IsDBNull(mDTPovNak.Rows(0).Item("Amb")) Then
                    mPovNak = 0
                Else
                    mPovNak = CDec(mDTPovNak.Rows(0).Item("Amb"))
                End If
                ' Same single-row total, this time for receipts with a Vrsta 3 payment; it ends up
                ' in mPovNakVir.
                mSQLWhere = "SELECT sum(MPRStavke.Kolicina*MPRStavke.Ambalaza) as Amb " & _
                            "FROM MprStavke INNER JOIN " & _
                            "(select MPRGlava.id from MPRGlava " & _
                            "inner join MPRPlacanja on MPRGlava.ID=MPRPlacanja.ID " & _
                            "inner join VrstePlacanja on MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & _
                            "where(VrstePlacanja.Vrsta = 3) and MPRGlava.MT=" & mMT & " and MPRGlava.Kasa = " & mBrKase & " and MPRGlava.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' group by MPRGlava.ID ) X " & _
                            "on MprStavke.ID=X.ID "
                mDTPovNak = SelectResult(mSQLWhere) 'opet 1 red!
                If IsDBNull(mDTPovNak.Rows(0).Item("Amb")) Then mPovNakVir = 0 Else mPovNakVir = CDec(mDTPovNak.Rows(0).Item("Amb"))
            ElseIf mVrstaObracuna = 1 Then
                ' Type 1 reads RacuniG/RacuniP and, unlike types 2 and 3, adds no zero-amount rows
                ' for Vrsta 3 types. It also keeps only an MT marked Aktivan=1.
                mDTPlac = SelectResult(" Select RacuniG.MT, RacuniG.Kasa, VrstePlacanja.ID, VrstePlacanja.Naziv, " & _
                                       " SUM(RacuniP.Iznos) as Iznos, MT.NazivMT " & _
                                       " from RacuniG  inner join RacuniP on RacuniG.ID = RacuniP.ID " & _
                                       " inner join VrstePlacanja ON RacuniP.IDPlacanja = VrstePlacanja.ID " & _
                                       " Inner join MT on RacuniG.MT = MT.MT " & _
                                       " where RacuniG.MT = " & mMT & " and RacuniG.Kasa = " & mBrKase & _
                                       " AND MT.Aktivan=1 " & _
                                       " AND VrstePlacanja.Vrsta <> 3 " & _
                                       " and RacuniG.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "'" & _
                                       " group by RacuniG.MT, RacuniG.Kasa, VrstePlacanja.Naziv, VrstePlacanja.ID, MT.NazivMT " & _
                                       " order by RacuniG.MT, RacuniG.Kasa, VrstePlacanja.ID")
                ' Tax rates from RacuniPorezi for receipts with a payment of Vrsta other than 3,
                ' deduplicated per receipt by the inner grouping.
                mDTPorezi = SelectResult(" SELECT X.MT, X.Kasa, RacuniPorezi.Stopa, sum(RacuniPorezi.Osnovica) AS Osnovica , sum(RacuniPorezi.IznosPoreza) AS IznosPoreza " & _
                                         " FROM RacuniPorezi INNER JOIN " & _
                                         " (select RacuniG.id, RacuniG.MT, RacuniG.Kasa from RacuniG " & _
                                         " inner join RacuniP on RacuniG.ID=RacuniP.ID " & _
                                         " inner join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID " & _
                                         " where VrstePlacanja.Vrsta <> 3 " & _
                                         " and RacuniG.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' and RacuniG.MT = " & mMT & " and RacuniG.Kasa = " & mBrKase & "" & _
                                         " group by RacuniG.MT, RacuniG.Kasa, RacuniG.ID ) X " & _
                                         " on RacuniPorezi.ID = X.ID " & _
                                         " group by x.mt, x.kasa, RacuniPorezi.Stopa " & _
                                         " order by x.mt, x.kasa, RacuniPorezi.Stopa")
                ' Packaging per MT and register from RacuniS for receipts with Vrsta other than 3.
                ' The lower bound is a bare date, so it starts at the beginning of mDatumOd.
                mDTAmbalaza = SelectResult(" SELECT X.MT, X.Kasa, sum(RacuniS.Kolicina*RacuniS.Ambalaza) as Amb " & _
                                           " FROM RacuniS INNER JOIN " & _
                                           " (select RacuniG.MT, RacuniG.Kasa, RacuniG.id from RacuniG " & _
                                           " inner join RacuniP on RacuniG.ID=RacuniP.ID " & _
                                           " inner join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID " & _
                                           " where VrstePlacanja.Vrsta <> 3 " & _
                                           " and RacuniG.MT = " & mMT & " and RacuniG.Kasa = " & mBrKase & _
                                           " and RacuniG.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' " & _
                                           " group by RacuniG.MT, RacuniG.Kasa, RacuniG.ID ) X " & _
                                           " on RacuniS.ID=X.ID " & _
                                           " group by X.MT, X.Kasa")
                ' Vrsta 3 counterpart of the previous packaging query, feeding
                ' subrptPregledFinAmbVir.
                mDTAmbAVir = SelectResult(" SELECT X.MT, X.Kasa, sum(RacuniS.Kolicina*RacuniS.Ambalaza) as Amb " & _
                                           " FROM RacuniS INNER JOIN " & _
                                           " (select RacuniG.MT, RacuniG.Kasa, RacuniG.id from RacuniG " & _
                                           " inner join RacuniP on RacuniG.ID=RacuniP.ID " & _
                                           " inner join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID " & _
                                           " where VrstePlacanja.Vrsta = 3 " & _
                                           " and RacuniG.MT = " & mMT & " and RacuniG.Kasa = " & mBrKase & _
                                           " and RacuniG.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' " & _
                                           " group by RacuniG.MT, RacuniG.Kasa, RacuniG.ID ) X " & _
                                           " on RacuniS.ID=X.ID " & _
                                           " group by X.MT, X.Kasa")


                ' Vrsta 3 payments per type from the Racuni tables, for an active MT only; these
                ' are later added to Sveukupno.
                mDTPlacVir = SelectResult(" Select RacuniG.MT, RacuniG.Kasa, VrstePlacanja.ID, VrstePlacanja.Naziv, " & _
                                          " SUM(RacuniP.Iznos) as Iznos, MT.NazivMT " & _
                                          " from RacuniG  inner join RacuniP on RacuniG.ID = RacuniP.ID " & _
                                          " inner join VrstePlacanja ON RacuniP.IDPlacanja = VrstePlacanja.ID " & _
                                          " Inner join MT on RacuniG.MT = MT.MT " & _
                                          " where RacuniG.MT = " & mMT & " and RacuniG.Kasa = " & mBrKase & _
                                          " AND MT.Aktivan=1 " & _
                                          " AND VrstePlacanja.Vrsta = 3 " & _
                                          " and RacuniG.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "'" & _
                                          " group by RacuniG.MT, RacuniG.Kasa, VrstePlacanja.Naziv, VrstePlacanja.ID, MT.NazivMT " & _
                                          " order by RacuniG.MT, RacuniG.Kasa, VrstePlacanja.ID")
                ' Vrsta 3 tax rates from RacuniPorezi, grouped per rate after deduplicating
                ' receipts.
                mDtVirPorezi = SelectResult(" SELECT X.MT, X.Kasa, RacuniPorezi.Stopa, sum(RacuniPorezi.Osnovica) AS Osnovica , sum(RacuniPorezi.IznosPoreza) AS IznosPoreza " & _
                                            " FROM RacuniPorezi INNER JOIN " & _
                                            " (select RacuniG.id, RacuniG.MT, RacuniG.Kasa from RacuniG " & _
                                            " inner join RacuniP on RacuniG.ID=RacuniP.ID " & _
                                            " inner join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID " & _
                                            " where VrstePlacanja.Vrsta = 3 " & _
                                            " and RacuniG.Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' and RacuniG.MT = " & mMT & " and RacuniG.Kasa = " & mBrKase & "" & _
                                            " group by RacuniG.MT, RacuniG.Kasa, RacuniG.ID ) X " & _
                                            " on RacuniPorezi.ID = X.ID " & _
                                            " group by x.mt, x.kasa, RacuniPorezi.Stopa " & _
                                            " order by x.mt, x.kasa, RacuniPorezi.Stopa")
                ' Scalar packaging total for Vrsta other than 3. The aggregate without GROUP BY
                ' always yields one row, which may hold NULL.
                mSQLWhere = "SELECT sum(RacuniS.Kolicina*RacuniS.Ambalaza) as Amb " & _
                            "FROM RacuniS INNER JOIN " & _
                            "(select RacuniG.id from RacuniG " & _
                            "inner join RacuniP on RacuniG.ID=RacuniP.ID " & _
                            "inner join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID " & _
                            "where(VrstePlacanja.Vrsta <> 3) and RacuniG.MT=" & mMT & " and RacuniG.Kasa = " & mBrKase & " and RacuniG.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' group by RacuniG.ID ) X " & _
                            "on RacuniS.ID=X.ID "
                ' Rows(0) always exists here because of the ungrouped aggregate.
                mDTPovNak = SelectResult(mSQLWhere) '1 red!
                ' NULL, meaning no matching items, becomes 0.
                If IsDBNull(mDTPovNak.Rows(0).Item("Amb")) Then
                    mPovNak = 0
                Else
                    mPovNak = CDec(mDTPovNak.Rows(0).Item("Amb"))
                End If
                ' Same single-row total for Vrsta 3 receipts.
                mSQLWhere = "SELECT sum(RacuniS.Kolicina*RacuniS.Ambalaza) as Amb " & _
                            "FROM RacuniS INNER JOIN " & _
                            "(select RacuniG.id from RacuniG " & _
                            "inner join RacuniP on RacuniG.ID=RacuniP.ID " & _
                            "inner join VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID " & _
                            "where(VrstePlacanja.Vrsta = 3) and RacuniG.MT=" & mMT & " and RacuniG.Kasa = " & mBrKase & " and RacuniG.Datum BETWEEN '" & Format(mDatumOd, "yyyy-MM-dd") & " ' AND '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "' group by RacuniG.ID ) X " & _
                            "on RacuniS.ID=X.ID "
                mDTPovNak = SelectResult(mSQLWhere) 'opet 1 red!
                ' NULL becomes 0, otherwise the value is converted with CDec.
                If IsDBNull(mDTPovNak.Rows(0).Item("Amb")) Then mPovNakVir = 0 Else mPovNakVir = CDec(mDTPovNak.Rows(0).Item("Amb"))

            End If

            ' mUkupnoMT is the sum of Iznos over mDTPlac. The zero-amount Vrsta 3 rows added for
            ' types 2 and 3 contribute nothing. mSveukupno adds the Vrsta 3 amounts on top. For
            ' example, cash 100 and card 50 with a Vrsta 3 amount of 30 give UkupnoMT 150 and
            ' Sveukupno 180.
            Dim mUkupnoMT As Decimal = 0
            Dim mSveukupno As Decimal = 0

            For i = 0 To mDTPlac.Rows.Count - 1
                ' The cell is an Object and is converted implicitly when added to the Decimal. A
                ' DBNull Iznos would throw here and be reported by the Catch block.
                mUkupnoMT += mDTPlac.Rows(i)("Iznos")
            Next
            ' Both branches start from mUkupnoMT. With no Vrsta 3 rows the loop would not run
            ' anyway, so the result is the same either way.
            If mDTPlacVir.Rows.Count = 0 Then
                mSveukupno = mUkupnoMT
            Else
                mSveukupno = mUkupnoMT
                For i = 0 To mDTPlacVir.Rows.Count - 1
                    mSveukupno += mDTPlacVir.Rows(i)("Iznos")
                Next
            End If
            mDTNazivMT = Nothing
            ' Read for the MT report parameter. If no MT row exists, Rows(0) there throws and the
            ' error goes to the message box.
            mDTNazivMT = SelectResult("Select NazivMT from MT where MT=" & mMT)

            'drugi dio:
            'PLU:	
            mDTArtikli = Nothing
            'nestalo mjesto pa podeseno da se nebi ispisivali PLU-ovi
            Dim mIspisPLU As Integer = CInt(GetSetting(myEXEname, "Param", "IspisPLU", "0"))
            ' These are three SQL fragments: mWrite2 is the select list, mWrite3 the GROUP BY
            ' columns and mWrite4 the ORDER BY. mWrite3 must cover every non-aggregated name
            ' column in mWrite2 for the grouped query to be valid. With the setting at "1",
            ' NazivKasa is shown as NazivArtikla; otherwise Naziv appears twice.
            Dim mWrite2, mWrite3, mWrite4 As String
            If GetSetting(myEXEname, "Param", "IspisNazivaZaKasuNaObracunu", "0") = "1" Then
                mWrite2 = "Artikli.Naziv, Artikli.NazivKasa as NazivArtikla"
                mWrite3 = "Artikli.Naziv, Artikli.NazivKasa"
                mWrite4 = "y.Naziv, y.NazivArtikla"
            Else
                mWrite2 = "Artikli.Naziv, Artikli.Naziv as NazivArtikla"
                mWrite3 = "Artikli.Naziv"
                mWrite4 = "y.Naziv"
            End If
            'sam izostavio prodane artikle
            If Not mIspisPLU = 0 Then
                ' Periodic and final reports read the sold items from the MPR tables, like their
                ' totals; every report takes only the receipts of its date range.
                Dim mTabS As String = "RacuniS", mTabG As String = "RacuniG"
                ' Only the table names are swapped; the alias RacuniS is kept, so the rest of the
                ' query text serves all three settlement types.
                If mVrstaObracuna = 2 Or mVrstaObracuna = 3 Then mTabS = "MPRStavke" : mTabG = "MPRGlava"
                ' The inner part y groups sold quantity and amount per article and per Popust, so
                ' one article sold at two different discounts yields two rows. The part x gives
                ' each article exactly one EAN: the smallest for articles with several codes, or
                ' the only one for articles with one. The two halves cover disjoint sets of
                ' articles, so the LEFT JOIN never duplicates y rows, and articles with no EAN get
                ' a NULL EAN.
                mSQLWhere = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN " & _
                                "from (Select  RacuniS.idartikla," & mWrite2 & ",Artikli.Odjel, Artikli.Hrana," & _
                                "sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                                " from  " & mTabS & " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID  " & _
                                " where RacuniS.ID IN (Select ID from " & mTabG & " where MT=" & mMT & " AND Kasa=" & mBrKase & " and Datum between '" & Format(mDatumOd, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumDo, "yyyy-MM-dd 23:59:59") & "') " & _
                                " group by RacuniS.IDArtikla,RacuniS.Popust," & mWrite3 & ",Artikli.Odjel,Artikli.Hrana)y LEFT JOIN " & _
                                " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER" & _
                                " BY " & mWrite4
            End If

            ' With PLU listing disabled, mDTArtikli stays Nothing; the item footer section is
            ' suppressed further down in that case.
            If Not mIspisPLU = 0 Then
                mDTArtikli = SelectResult(mSQLWhere)
            End If

            ' Subreports are looked up by name, so these names must match the subreports defined
            ' inside rptPregledFin. mDTArtikli may be Nothing here.
            rptPregFin = New rptPregledFin()
            rptPregFin.Subreports("subrptProdaniArtikli").SetDataSource(mDTArtikli)
            rptPregFin.Subreports("subrptPregledFinPor").SetDataSource(mDTPorezi)
            rptPregFin.Subreports("subrptPregledFinVir").SetDataSource(mDTPlacVir)
            rptPregFin.Subreports("subrptPregledFinPorVir").SetDataSource(mDtVirPorezi)
            rptPregFin.Subreports("subrptPregledFinAmb").SetDataSource(mDTAmbalaza)
            rptPregFin.Subreports("subrptPregledFinAmbVir").SetDataSource(mDTAmbAVir)
            ' The main report body lists the per-type payments from mDTPlac.
            rptPregFin.SetDataSource(mDTPlac)

            ' The viewer gets the report before the parameters are set; it is only displayed
            ' later, if the on-screen setting is on.
            frmCR.CrystalReportViewer1.ReportSource = rptPregFin
            'parametri:
            If GetSetting(myEXEname, "Param", "IspisiNazivFirmeNaA4", "1") = "1" Then
                rptPregFin.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                rptPregFin.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                rptPregFin.SetParameterValue("Tel", mTelefon)
                rptPregFin.SetParameterValue("Fax", mFax)
                rptPregFin.SetParameterValue("Ziro", mZiro)
                rptPregFin.SetParameterValue("MB", mMB)
                rptPregFin.SetParameterValue("OIB", mOIBKorisnika)
                rptPregFin.SetParameterValue("mTel", My.Resources.Telefon)
                rptPregFin.SetParameterValue("mFax", My.Resources.Fax)
                rptPregFin.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                rptPregFin.SetParameterValue("mMB", My.Resources.MB)
                rptPregFin.SetParameterValue("mOIB", My.Resources.OIB)
            Else
                rptPregFin.SetParameterValue("NazivKorisnika", "")
                rptPregFin.SetParameterValue("AdresaKorisnika", "")
                rptPregFin.SetParameterValue("Tel", "")
                rptPregFin.SetParameterValue("Fax", "")
                rptPregFin.SetParameterValue("Ziro", "")
                rptPregFin.SetParameterValue("MB", "")
                rptPregFin.SetParameterValue("OIB", "")
                rptPregFin.SetParameterValue("mTel", "")
                rptPregFin.SetParameterValue("mFax", "")
                rptPregFin.SetParameterValue("mZiro", "")
                rptPregFin.SetParameterValue("mMB", "")
                rptPregFin.SetParameterValue("mOIB", "")
            End If
            ' The footer line combines the version major.minor.build, the computer name, the user
            ' name and the current time.
            rptPregFin.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & _
                My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & _
                ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))

            rptPregFin.SetParameterValue("MT", mDTNazivMT.Rows(0)("NazivMT"))
            rptPregFin.SetParameterValue("DatumOd", mDatumOd)
            rptPregFin.SetParameterValue("DatumDo", mDatumDo)
            ' The report heading text is taken from a resource chosen by the settlement type.
            If mVrstaObracuna = 1 Then
                rptPregFin.SetParameterValue("VrstaRacuna", My.Resources.MEĐUOBRAČUN_BLAGAJNE_X)
            ElseIf mVrstaObracuna = 2 Then
                rptPregFin.SetParameterValue("VrstaRacuna", My.Resources.PERIODIČNI_OBRAČUN_BLAGAJNE)
            ElseIf mVrstaObracuna = 3 Then
                rptPregFin.SetParameterValue("VrstaRacuna", My.Resources.KONAČNI_OBRAČUN_BLAGAJNE_Z)
            End If
            ' These are the totals computed above: the per-type sum, the grand total including
            ' Vrsta 3, and the two packaging sums.
            rptPregFin.SetParameterValue("UkupnoMT", mUkupnoMT)
            rptPregFin.SetParameterValue("Sveukupno", mSveukupno)
            rptPregFin.SetParameterValue("PovNak", mPovNak)
            rptPregFin.SetParameterValue("PovNak_Virman", mPovNakVir)

            ' Each section height is the setting value multiplied by 566.929133858 and rounded by
            ' CInt. With the default "2" this gives 1133.858, so 1134, and the footer default "0"
            ' gives 0. Convert.ToInt32 throws on non-integer text such as "2.5", which is then
            ' reported by the Catch block. With the setting off, both sections get height 0.
            If GetSetting(myEXEname, "Param", "IspisNaMemorandum", "0") = "1" Then
                rptPregFin.Section2.Height = CInt(Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemoranduma", "2")) * 566.929133858)
                rptPregFin.PageFooterSection2.Height = CInt(Convert.ToInt32(GetSetting(myEXEname, "Param", "VisinaMemorandumaFooter", "0")) * 566.929133858)
            Else
                rptPregFin.Section2.Height = 0
                rptPregFin.PageFooterSection2.Height = 0
            End If

            ' IsNothing is tested first so that Rows is never read on a Nothing table. Both an
            ' absent table and an empty one hide the sold-items footer.
            If IsNothing(mDTArtikli) Then
                rptPregFin.ReportFooterSection1.SectionFormat.EnableSuppress = True
            ElseIf mDTArtikli.Rows.Count = 0 Then
                rptPregFin.ReportFooterSection1.SectionFormat.EnableSuppress = True
            End If
            poruka_radim(True)

            ' ShowDialog blocks until the viewer is closed. Because of that, the Finally block
            ' releases the report only after the user is done with it.
            If GetSetting(myEXEname, "Param", "IspisiObracunNaEkran", "0") = "1" Then
                frmCR.WindowState = FormWindowState.Maximized
                frmCR.ShowDialog()
            Else
                ' Prints one copy, uncollated; start and end page 0 print all pages.
                rptPregFin.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            ' Any failure in the queries, the report setup or printing ends here. The message is
            ' shown to the user and nothing is rethrown, so the caller cannot tell that printing
            ' failed.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_OBRAČUNA & vbCrLf & vbCrLf & ex.Message, My.Resources.OBRAČUN_BLAGAJNE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' rptPregFin is Nothing only when the failure happened before the report was created.
            ' The viewer's source is cleared before Close and Dispose, so frmCR keeps no reference
            ' to the disposed document.
            If rptPregFin IsNot Nothing Then
                frmCR.CrystalReportViewer1.ReportSource = Nothing
                rptPregFin.Close()
                rptPregFin.Dispose()
            End If
        End Try
    End Sub

End Module
