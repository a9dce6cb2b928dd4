' Prints the "sold articles" part of a till settlement report to the printer object p, followed by
' an optional hotel-consumption part. The first If chain picks the data scope, in this order: the
' current waiter's unclosed bills, the open settlement (Z = 0), a closed settlement number, or a
' date range. Inside each scope, Sort picks one of four SQL shapes. Each shape returns per-article
' or per-department rows with quantity and amount, and usually the article's first barcode. One
' loop then prints those rows, with group headers and subtotals. A second loop prints the hotel
' rows with department subtotals and a grand total.
Partial Module modPOSIspisi


    ''' <summary>
    ''' Z keeps the default 999999999 when no settlement number is given, and DatumOD/DatumDo keep
    ''' the default "01011000" when no range is given. Branch selection compares against exactly
    ''' these values. Godina only affects datD, which is used by the closed-settlement branch. Sort
    ''' must be 1 to 4. Any other value, including the default 0, leaves SQLCmd as Nothing, because
    ''' no branch assigns it. ObrKonobara takes precedence over every other scope argument.
    ''' </summary>
    Private Sub ArtikliObracunaWIN(ByVal MT As Integer, ByVal Kasa As Integer, _
                               Optional ByVal Z As Integer = 999999999, _
                               Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", _
                               Optional ByVal ObrKonobara As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, _
                               Optional ByVal Sort As Integer = 0, Optional ByVal Godina As Integer = 0, Optional ByVal ObracunSmjene As Boolean = False)
        ' iznos is the running subtotal of the group being printed. tmp adds up the finished
        ' subtotals of the hotel section to give its grand total.
        Dim iznos, tmp As Decimal
        Dim dn As Integer = 0
        Dim datD As Date
        Dim Uvjet1 As String
        Dim Uvjet2 As String
        ' dtRac receives the main article query. dt stays Nothing unless a hotel query runs, and
        ' that decides at the end whether the hotel section is printed at all.
        Dim dtRac As DataTable = Nothing
        Dim SQLCmd As String = Nothing
        Dim tmpstring As String = ""
        Dim IsprazniNaziv As String
        Dim VrijemestrIsp As String = ""
        Dim dt As DataTable = Nothing

        ' When the IspisNazivaZaKasuNaObracunu setting is "1", the printed name column
        ' NazivArtikla comes from Artikli.NazivKasa. Otherwise it is a copy of Artikli.Naziv.
        ' Uvjet2 is the matching GROUP BY list, so the selected columns stay valid for the
        ' aggregate. IsprazniNaziv is the ORDER BY used by Sort 1.
        If GetSetting(myEXEname, "Param", "IspisNazivaZaKasuNaObracunu", "0") = "1" Then
            Uvjet1 = "Artikli.Naziv, Artikli.NazivKasa as NazivArtikla"
            Uvjet2 = "Artikli.Naziv, Artikli.NazivKasa"
            IsprazniNaziv = "y.Naziv, y.NazivArtikla"
        Else
            Uvjet1 = "Artikli.Naziv, Artikli.Naziv as NazivArtikla"
            Uvjet2 = "Artikli.Naziv"
            IsprazniNaziv = "y.Naziv"
        End If
        ' Only datD.Year is used, as the Godina filter of the closed-settlement queries. With
        ' Godina = 0 that year comes from DatumZBO(), otherwise from the given year.
        If Godina = 0 Then datD = DatumZBO() Else datD = DateSerial(Godina, 1, 1)
        ' This fragment is appended only to the RacuniG subqueries of the open-settlement branch.
        ' It narrows them to rows with Smjena = 0. The waiter and closed-settlement queries ignore
        ' it.
        If ObracunSmjene Then VrijemestrIsp = " and Smjena = 0 "
        Try
            ' The waiter branch reads RacuniG/RacuniS bills of this MT and till that belong to
            ' myID and have KonobarZakljucen = 0. It never builds a hotel query, so dt stays
            ' Nothing here.
            If ObrKonobara Then

                dn = 3
                ' In every Sort 1 to 3 query, y sums quantity and amount per article. The grouping
                ' includes RacuniS.Popust even though Popust is not selected. So an article sold
                ' at two discount values comes back as two rows with the same name. For example, 2
                ' units at one discount totalling 10.00 and 1 unit at another totalling 4.50 print
                ' as two lines. The x subquery yields one barcode per article: the smallest when
                ' it has several, or the only one. This keeps the LEFT JOIN from duplicating rows,
                ' and articles without a barcode get a NULL EAN.
                If Sort = 1 Then
                    SQLCmd = _
                " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                " from" & _
                " (Select " & _
                " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                " from " & _
                " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                "  where RacuniS.ID IN" & _
                " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & " and KonobarZakljucen = 0) " & _
                " group by" & _
                " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                ")y LEFT JOIN " & _
                " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                "ORDER BY " & IsprazniNaziv
                ElseIf Sort = 2 Then
                    ' Sort 2 unions two copies of the article query. Rows with Artikli.Vrsta <> 1
                    ' are tagged Usluga 0 and rows with Vrsta = 1 are tagged Usluga 1. The ORDER
                    ' BY Usluga, Hrana keeps all rows of one (Usluga, Hrana) pair together, and
                    ' the print loop depends on that to detect group changes.
                    SQLCmd = _
                        " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga" & _
                        " from" & _
                        " (Select " & _
                        " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                        " from " & _
                        " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                        "  where RacuniS.ID IN" & _
                        " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & " and KonobarZakljucen = 0) and Artikli.Vrsta <> 1 " & _
                        " group by" & _
                        " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                        ")y LEFT JOIN " & _
                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                        "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                        "UNION ALL " & _
                        "SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga" & _
                        " from" & _
                        " (Select " & _
                        " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                        " from " & _
                        " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                        "  where RacuniS.ID IN" & _
                        " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & " and KonobarZakljucen = 0) and Artikli.Vrsta = 1 " & _
                        " group by" & _
                        " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                        ")y LEFT JOIN " & _
                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                        "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                        "ORDER BY Usluga, Hrana"
                ElseIf Sort = 3 Then

                    ' Sort 3 orders by department only. The print loop starts a new header and
                    ' subtotal each time Odjel changes between consecutive rows.
                    SQLCmd = _
                " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                " from" & _
                " (Select " & _
                " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                " from " & _
                " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                "  where RacuniS.ID IN" & _
                " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & " and KonobarZakljucen = 0) " & _
                " group by" & _
                " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                ")y LEFT JOIN " & _
            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
            "ORDER BY y.Odjel"

                ElseIf Sort = 4 Then

                    ' Sort 4 returns one row per department instead of per article. The inner
                    ' query sums per article and department, and the outer query sums those per
                    ' department name. The constant IDArtikla 0 and empty NazivArtikla make the
                    ' print code fall back to Naziv, here the department name. The query has no
                    ' Hrana or EAN column and no ORDER BY.
                    SQLCmd = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel," & _
                            " sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                            "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from RacuniS " & _
                            "LEFT JOIN Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID IN " & _
                            "(Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & _
                            " and KonobarZakljucen = 0) " & _
                            "group by RacuniS.IDArtikla, Artikli.Odjel, Artikli.Hrana ) " & _
                            "X left join Odjeli on X.Odjel=Odjeli.ID group by Naziv, Odjel "

                End If
            Else
                ' Z = 0 means the settlement still open. Its article queries read RacuniG/RacuniS
                ' for this MT and till, with no year or settlement filter besides the optional
                ' shift filter.
                If Z = 0 Then
                    dn = 0
                    If GetSetting(myEXEname, "Param", "IspisiArtikleHotel", "0") = "1" Then
                        ' These hotel lines come from H_Glava/H_Stavke bills whose ZBO is among
                        ' the open Z records of this MT. The Z records are taken for the current
                        ' calendar year, not for datD. The rows are ordered by department for the
                        ' department-break loop at the end.
                        dt = SelectResult( _
             " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
             " from" & _
             " (Select " & _
             " H_Stavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(H_Stavke.kolicina) as kol, sum(H_Stavke.Iznos) as Izn" & _
             " from " & _
             " H_Stavke inner join Artikli on H_Stavke.IDArtikla=Artikli.ID " & _
             "  where H_Stavke.ID IN" & _
             " (Select ID from H_Glava where MT=" & MT & " AND Kasa=" & Kasa & " and ZBO in (Select Z from Z where MT=" & MT & " and Otvoreno=1 and Godina=" & Date.Now.Year & " ))" & _
             " group by" & _
             " H_Stavke.IDArtikla,H_Stavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
             ")y LEFT JOIN " & _
                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                        "WHERE ean.IDArtikla IN (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
             "ORDER BY y.Odjel", False)
                    End If

                    ' Same four query shapes as the waiter branch, but each RacuniG subquery ends
                    ' with VrijemestrIsp instead of the waiter filter.
                    If Sort = 1 Then
                        SQLCmd = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                            " from" & _
                            " (Select " & _
                            " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                            " from " & _
                            " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                            "  where RacuniS.ID IN" & _
                            " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & VrijemestrIsp & ") " & _
                            " group by" & _
                            " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY " & IsprazniNaziv


                    ElseIf Sort = 2 Then

                        ' The Vrsta <> 1 half and the Vrsta = 1 half use the same bill filter, so
                        ' every matching line falls into exactly one half.
                        SQLCmd = _
                            " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga" & _
                            " from" & _
                            " (Select " & _
                            " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                            " from " & _
                            " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                            "  where RacuniS.ID IN" & _
                            " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & VrijemestrIsp & ") and Artikli.Vrsta <> 1 " & _
                            " group by" & _
                            " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                            "UNION ALL SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga" & _
                            " from" & _
                            " (Select " & _
                            " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                            " from " & _
                            " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                            "  where RacuniS.ID IN" & _
                            " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & VrijemestrIsp & ") and Artikli.Vrsta = 1 " & _
                            " group by" & _
                            " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY Usluga, Hrana"

                    ElseIf Sort = 3 Then
                        ' Sort 3 for the open settlement. Rows come back ordered by department for
                        ' the department subtotals.
                        SQLCmd = _
                " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                " from" & _
                " (Select " & _
                " RacuniS.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, sum(RacuniS.Iznos) as Izn " & _
                " from " & _
                " RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID " & _
                "  where RacuniS.ID IN" & _
                " (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & VrijemestrIsp & ") " & _
                " group by" & _
                " RacuniS.IDArtikla,RacuniS.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                ")y LEFT JOIN " & _
                " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                "ORDER BY y.Odjel"
                    ElseIf Sort = 4 Then

                        ' Department totals for the open settlement, built the same way as the
                        ' waiter's Sort 4 query.
                        SQLCmd = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel," & _
                                " sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from RacuniS " & _
                                "LEFT JOIN Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID IN " & _
                                "(Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & VrijemestrIsp & ") " & _
                                "group by RacuniS.IDArtikla, Artikli.Odjel, Artikli.Hrana ) " & _
                                "X left join Odjeli on X.Odjel=Odjeli.ID group by Naziv, Odjel "
                    End If

                ElseIf Z <> 999999999 Then

                    ' Any Z other than 0 and the default 999999999 is treated as a closed
                    ' settlement number. These queries read MPRGlava/MPRStavke instead of
                    ' RacuniG/RacuniS.
                    dn = 2
                    ' This hotel query takes the bills of settlement Z of this till in datD's year.
                    If GetSetting(myEXEname, "Param", "IspisiArtikleHotel", "0") = "1" Then
                        dt = SelectResult( _
                 " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                 " from" & _
                 " (Select " & _
                 " H_Stavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(H_Stavke.kolicina) as kol, sum(H_Stavke.Iznos) as Izn" & _
                 " from " & _
                 " H_Stavke inner join Artikli on H_Stavke.IDArtikla=Artikli.ID " & _
                 "  where H_Stavke.ID IN" & _
                 " (Select ID from H_Glava where MT=" & MT & " AND Kasa=" & Kasa & " and Z=" & Z & " and Godina=" & datD.Year & ")" & _
                 " group by" & _
                 " H_Stavke.IDArtikla,H_Stavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                 ")y LEFT JOIN " & _
                         " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                         " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                         "WHERE ean.IDArtikla IN (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                 "ORDER BY y.Odjel", False)
                    End If

                    ' The settlement number alone is not enough to pick the bills. The MPRGlava
                    ' subquery also matches Godina against datD's year, so the same Z from another
                    ' year is excluded.
                    If Sort = 1 Then
                        SQLCmd = _
                            " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                            " from" & _
                            " (Select " & _
                            " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                            " from " & _
                            " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                            "  where MPRStavke.ID IN" & _
                            " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & datD.Year & ") " & _
                            " group by" & _
                            " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY " & IsprazniNaziv
                    ElseIf Sort = 2 Then
                        ' Sort 2 for a closed settlement. The Usluga 0/1 split and the ordering
                        ' match the open-settlement version, only the tables and the Z/Godina
                        ' filter differ.
                        SQLCmd = _
                            " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga" & _
                            " from" & _
                            " (Select " & _
                            " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                            " from " & _
                            " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                            "  where MPRStavke.ID IN" & _
                            " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & datD.Year & ") and Artikli.Vrsta <> 1 " & _
                            " group by" & _
                            " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                            "UNION ALL SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga" & _
                            " from" & _
                            " (Select " & _
                            " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                            " from " & _
                            " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                            "  where MPRStavke.ID IN" & _
                            " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & datD.Year & ") and Artikli.Vrsta = 1 " & _
                            " group by" & _
                            " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY Usluga, Hrana"

                    ElseIf Sort = 3 Then
                        ' Sort 3 for a closed settlement, ordered by department.
                        SQLCmd = _
             " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
             " from" & _
             " (Select " & _
             " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
             " from " & _
             " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
             "  where MPRStavke.ID IN" & _
             " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & datD.Year & ") " & _
             " group by" & _
             " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
             ")y LEFT JOIN " & _
             " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
             "ORDER BY y.Odjel"
                    ElseIf Sort = 4 Then

                        ' Department totals for a closed settlement. The inner sum is taken over
                        ' MprStavke lines of the selected Z and year.
                        SQLCmd = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel," & _
                                " sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from MprStavke " & _
                                "LEFT JOIN Artikli on MprStavke.IDArtikla=Artikli.ID where MPRStavke.ID IN " & _
                                "(Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & _
                                " AND Godina=" & datD.Year & ") " & _
                                "group by MprStavke.IDArtikla, Artikli.Odjel, Artikli.Hrana ) " & _
                                "X left join Odjeli on X.Odjel=Odjeli.ID group by Naziv, Odjel "
                    End If

                    ' The settlement number heading is printed before the article title. Only this
                    ' branch prints it. When the Drzava setting is "2", a fixed label is used
                    ' instead of the resource text.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Print("Št. zaključka (Z):".ToString)
                    Else
                        p.Print(My.Resources.Broj_obračuna_Z.ToString)
                    End If
                    ' The number goes right-aligned on the same line as the label, and a separator
                    ' line follows.
                    POSDesno(Z.ToString)
                    POSCrtaWIN()
                ElseIf DatumOD <> "01011000" And DatumDo <> "01011000" Then
                    ' This branch is reached only when Z is still 999999999 and both dates differ
                    ' from "01011000". IzrDatum turns the two strings into dates for the SQL
                    ' filters.
                    Dim DPOd, DKDo As Date
                    DPOd = IzrDatum(DatumOD)
                    DKDo = IzrDatum(DatumDo)

                    dn = 3
                    If GetSetting(myEXEname, "Param", "IspisiArtikleHotel", "0") = "1" Then
                        ' The hotel date filter uses BETWEEN from the start date at midnight to
                        ' the end date at 23:59:59. Both whole days are included.
                        dt = SelectResult( _
             " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
             " from" & _
             " (Select " & _
             " H_Stavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(H_Stavke.kolicina) as kol, sum(H_Stavke.Iznos) as Izn" & _
             " from " & _
             " H_Stavke inner join Artikli on H_Stavke.IDArtikla=Artikli.ID " & _
             "  where H_Stavke.ID IN" & _
             " (Select ID from H_Glava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(DPOd, "yyyy-MM-dd") & "' AND '" & Format(DKDo, "yyyy-MM-dd 23:59:59") & "') " & _
             " group by" & _
             " H_Stavke.IDArtikla,H_Stavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
             ")y LEFT JOIN " & _
                         " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                         " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                         "WHERE ean.IDArtikla IN (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
             "ORDER BY y.Odjel", False)
                    End If

                    ' Date-range queries read MPRGlava/MPRStavke with the same inclusive day range
                    ' as the hotel query. They have no settlement or year filter.
                    If Sort = 1 Then
                        SQLCmd = _
                         " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                         " from" & _
                         " (Select " & _
                         " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                         " from " & _
                         " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                         "  where MPRStavke.ID IN" & _
                         " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(DPOd, "yyyy-MM-dd") & "' AND '" & Format(DKDo, "yyyy-MM-dd 23:59:59") & "') " & _
                         " group by" & _
                         " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                         ")y LEFT JOIN " & _
                         " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                         " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                         "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY " & IsprazniNaziv
                    ElseIf Sort = 2 Then

                        ' Sort 2 for a date range. Both union halves repeat the same Datum BETWEEN
                        ' filter.
                        SQLCmd = _
                            " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga" & _
                            " from" & _
                            " (Select " & _
                            " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                            " from " & _
                            " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                            "  where MPRStavke.ID IN" & _
                            " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(DPOd, "yyyy-MM-dd") & "' AND '" & Format(DKDo, "yyyy-MM-dd 23:59:59") & "') and Artikli.Vrsta <> 1 " & _
                            " group by" & _
                            " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                            "UNION ALL SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga" & _
                            " from" & _
                            " (Select " & _
                            " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                            " from " & _
                            " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                            "  where MPRStavke.ID IN" & _
                            " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(DPOd, "yyyy-MM-dd") & "' AND '" & Format(DKDo, "yyyy-MM-dd 23:59:59") & "') and Artikli.Vrsta = 1 " & _
                            " group by" & _
                            " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                            ")y LEFT JOIN " & _
                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY Usluga, Hrana"

                    ElseIf Sort = 3 Then
                        ' Sort 3 for a date range, ordered by department.
                        SQLCmd = _
                          " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN" & _
                          " from" & _
                          " (Select " & _
                          " MPRStavke.idartikla," & Uvjet1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, sum(MPRStavke.Iznos) as Izn " & _
                          " from " & _
                          " MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID " & _
                          "  where MPRStavke.ID IN" & _
                          " (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(DPOd, "yyyy-MM-dd") & "' AND '" & Format(DKDo, "yyyy-MM-dd 23:59:59") & "') " & _
                          " group by" & _
                          " MPRStavke.IDArtikla,MPRStavke.Popust," & Uvjet2 & ",Artikli.Odjel,Artikli.Hrana" & _
                          ")y LEFT JOIN " & _
                          " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN FROM dbo.EAN " & _
                            "WHERE ean.IDArtikla IN  (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla ORDER BY y.odjel"

                    ElseIf Sort = 4 Then

                        ' Department totals for a date range. The two dates are formatted the same
                        ' way as in the other date queries.
                        SQLCmd = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel," & _
                                " sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from MprStavke " & _
                                "LEFT JOIN Artikli on MprStavke.IDArtikla=Artikli.ID where MPRStavke.ID IN " & _
                                "(Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & _
                                Format(DPOd, "yyyy-MM-dd") & "' AND '" & Format(DKDo, "yyyy-MM-dd 23:59:59") & "') " & _
                                "group by MprStavke.IDArtikla, Artikli.Odjel, Artikli.Hrana ) " & _
                                "X left join Odjeli on X.Odjel=Odjeli.ID group by Naziv, Odjel "
                    End If
                End If
            End If

            ' Only one main query runs. Its rows drive the entire sold-articles section that
            ' follows.
            dtRac = SelectResult(SQLCmd, False)

            ' A blank line, a centred title sized to myPrinter.ZnakovaUredu, and a separator line
            ' come before the rows.
            p.Print()
            POS_Sredina(My.Resources.PRODANI_ARTIKLI, False, myPrinter.ZnakovaUredu, False)
            POSCrtaWIN()
            ' kon_H and prijasnji_prodaj_uslugu hold the previous row's Hrana and Usluga for Sort
            ' 2. prijasnji_idodjela holds the previous row's Odjel for Sort 3 and for the hotel
            ' loop.
            Dim kon_H, prijasnji_prodaj_uslugu, IspisiEAN As Boolean
            Dim prijasnji_idodjela As Long
            Dim EAN As String

            kon_H = False
            prijasnji_prodaj_uslugu = False
            prijasnji_idodjela = 0
            iznos = 0
            IspisiEAN = False
            ' Sort 4 rows have no EAN column, so barcode printing stays off for them whatever the
            ' setting. For Sort 1 to 3, the IspisiEANNaObracunu setting decides.
            If Not Sort = 4 Then
                If GetSetting(myEXEname, "Param", "IspisiEANNaObracunu", "0") = "1" Then
                    IspisiEAN = True
                Else
                    IspisiEAN = False
                End If
            End If

            ' An empty result prints nothing after the title, and no subtotal either, because
            ' every subtotal call sits inside this loop.
            For i = 0 To dtRac.Rows.Count - 1

                ' Sort 1 has no groups. It only accumulates, and the single total is printed after
                ' the last row.
                If Sort = 1 Then
                    iznos = iznos + dtRac.Rows(i).Item("Izn")
                ElseIf Sort = 2 Then
                    ' The first row opens the first group without a subtotal. IspisPiceHrana
                    ' prints the header for its Hrana/Usluga pair, and the row's amount starts the
                    ' running sum.
                    If i = 0 Then
                        kon_H = dtRac.Rows(0).Item("Hrana")
                        prijasnji_prodaj_uslugu = dtRac.Rows(0).Item("Usluga")
                        IspisPiceHrana(tmpstring, dtRac.Rows(0).Item("Hrana"), dtRac.Rows(0).Item("Usluga"))
                        iznos = iznos + dtRac.Rows(i).Item("Izn")
                    Else
                        ' Usluga is compared through CBool because the query returns it as the
                        ' integer 0 or 1. A change in either Hrana or Usluga closes the current
                        ' group. Its subtotal is printed and reset to 0 before the next header.
                        If dtRac.Rows(i).Item("Hrana") <> kon_H Or CBool(dtRac.Rows(i).Item("Usluga")) <> prijasnji_prodaj_uslugu Then
                            IspisIznosWIN(tmpstring, iznos)
                            iznos = 0
                            IspisPiceHrana(tmpstring, dtRac.Rows(i).Item("Hrana"), dtRac.Rows(i).Item("Usluga"))
                        End If
                        ' The previous-row values are updated on every row, not only on a change,
                        ' so the next comparison is always against the row just printed.
                        kon_H = dtRac.Rows(i).Item("Hrana")
                        prijasnji_prodaj_uslugu = dtRac.Rows(i).Item("Usluga")
                        iznos = iznos + dtRac.Rows(i).Item("Izn")

                    End If

                ElseIf Sort = 3 Then
                    ' Sort 3 follows the same pattern keyed on Odjel. For example, take rows in
                    ' departments 1, 1, 2 with amounts 10, 5, 7. The first row prints header 1 and
                    ' the sum is 10. The second row brings the sum to 15. The third row prints 15,
                    ' resets, prints header 2 and the sum is 7. As the last row, it then prints 7.
                    If i = 0 Then
                        prijasnji_idodjela = dtRac.Rows(0).Item("Odjel")
                        IspisOdjeliWIN(tmpstring, prijasnji_idodjela)
                        iznos = iznos + dtRac.Rows(i).Item("Izn")
                    Else
                        If dtRac.Rows(i).Item("Odjel") <> prijasnji_idodjela Then
                            IspisIznosWIN(tmpstring, iznos)
                            iznos = 0
                            IspisOdjeliWIN(tmpstring, dtRac.Rows(i).Item("Odjel"))
                        End If
                        prijasnji_idodjela = dtRac.Rows(i).Item("Odjel")
                        iznos = iznos + dtRac.Rows(i).Item("Izn")
                    End If
                End If

                ' EAN is cleared per row so that a barcode from the previous row is never printed
                ' again.
                EAN = ""
                If IspisiEAN And Not Sort = 4 Then
                    ' A NULL barcode from the LEFT JOIN, meaning the article has none, is turned
                    ' into an empty string.
                    EAN = IIf(IsDBNull(dtRac.Rows(i).Item("EAN")) = True, "", dtRac.Rows(i).Item("EAN"))
                    ' The name column is 20 characters wide. A barcode longer than 4 characters
                    ' does not fit in front of the name, so the name gets all 20 characters and
                    ' the barcode is printed on its own line after the amounts.
                    If Len(EAN) > 4 Then
                        p.Write _
                       (IIf(Len(dtRac.Rows(i).Item("NazivArtikla")) = 0, Mid(IIf(IsDBNull(dtRac.Rows(i).Item("Naziv")) = True, "???", dtRac.Rows(i).Item("Naziv")), 1, 20), Mid(dtRac.Rows(i).Item("NazivArtikla"), 1, 20)).ToString)
                    Else
                        ' A barcode of 4 characters or fewer is printed before the name, separated
                        ' by a space, and the name is cut so the total stays 20. For example, a
                        ' 3-character barcode leaves 20 - 3 - 1 = 16 characters of name. An empty
                        ' barcode leaves a leading space and 19 characters of name.
                        p.Write _
                       (EAN & " " & IIf(Len(dtRac.Rows(i).Item("NazivArtikla")) = 0, Mid(IIf(IsDBNull(dtRac.Rows(i).Item("Naziv")) = True, "???", dtRac.Rows(i).Item("Naziv")), 1, 20 - Len(EAN) - 1), Mid(dtRac.Rows(i).Item("NazivArtikla"), 1, 20 - Len(EAN) - 1)).ToString)
                    End If
                Else
                    ' Without barcodes, the name is NazivArtikla cut to 20 characters. When
                    ' NazivArtikla is empty, as for all Sort 4 rows, Naziv is used instead, or
                    ' "???" when Naziv is NULL. That happens for Sort 4 lines whose department has
                    ' no Odjeli row.
                    p.Write _
                       (IIf(Len(dtRac.Rows(i).Item("NazivArtikla")) = 0, Mid(IIf(IsDBNull(dtRac.Rows(i).Item("Naziv")) = True, "???", dtRac.Rows(i).Item("Naziv")), 1, 20), Mid(dtRac.Rows(i).Item("NazivArtikla"), 1, 20)).ToString)
                End If


                ' The quantity is shown with three decimals and right-aligned so its text ends at
                ' x 3200. POSDesno then right-aligns the two-decimal amount on the same line.
                p.CurrentX = 3200 - p.TextWidth(Format(dtRac.Rows(i).Item("Kol"), "#,##0.000").ToString)
                p.Write(Format(dtRac.Rows(i).Item("Kol"), "#,##0.000").ToString)
                POSDesno(Format(dtRac.Rows(i).Item("Izn"), "#,##0.00").ToString)
                ' The long barcode goes on a separate line only after the quantity and amount, so
                ' the row's columns stay on one line.
                If IspisiEAN And Not Sort = 4 Then
                    If Len(EAN) > 4 Then
                        p.Print(EAN)
                    End If
                End If
                ' For Sort 1 to 3, the open subtotal is printed after the last row and iznos
                ' returns to 0. Sort 4 never adds to iznos, so it stays 0. Either way, the hotel
                ' loop below starts from a zero sum.
                If Sort = 1 And i = dtRac.Rows.Count - 1 Then
                    IspisIznosWIN(tmpstring, iznos)
                    iznos = 0
                End If
                If Sort = 2 And i = dtRac.Rows.Count - 1 Then
                    IspisIznosWIN(tmpstring, iznos)
                    iznos = 0
                End If
                If Sort = 3 And i = dtRac.Rows.Count - 1 Then
                    IspisIznosWIN(tmpstring, iznos)
                    iznos = 0
                End If

            Next

            ' Without a hotel result, the method ends after the articles. This happens for the
            ' waiter branch and whenever the IspisiArtikleHotel setting is not "1".
            If IsNothing(dt) Then Exit Sub

            ' tmp collects the hotel department subtotals, so it starts at 0 before the first one
            ' is added.
            tmp = 0
            p.Print()
            POS_Sredina(My.Resources.KUNZUMACIJE_HOTEL, False, myPrinter.ZnakovaUredu, False)
            POSCrtaWIN()

            ' The barcode flag is read again because Sort 4 forced it off above. The hotel rows do
            ' carry an EAN column whatever Sort is.
            If GetSetting(myEXEname, "Param", "IspisiEANNaObracunu", "0") = "1" Then
                IspisiEAN = True
            Else
                IspisiEAN = False
            End If

            ' Hotel rows are always grouped by department, using the same break logic as Sort 3.
            ' When dt has no rows, only the heading and a grand total of 0 are printed.
            For i = 0 To dt.Rows.Count - 1

                If i = 0 Then
                    prijasnji_idodjela = dt.Rows(0).Item("Odjel")
                    IspisOdjeliWIN(tmpstring, prijasnji_idodjela)
                    iznos = iznos + dt.Rows(i).Item("Izn")
                Else
                    ' On each department change, the finished subtotal is printed and also added
                    ' to tmp before iznos restarts.
                    If dt.Rows(i).Item("Odjel") <> prijasnji_idodjela Then
                        IspisIznosWIN(tmpstring, iznos)
                        tmp = tmp + iznos
                        iznos = 0
                        IspisOdjeliWIN(tmpstring, dt.Rows(i).Item("Odjel"))
                    End If
                    prijasnji_idodjela = dt.Rows(i).Item("Odjel")
                    iznos = iznos + dt.Rows(i).Item("Izn")
                End If

                EAN = ""
                If IspisiEAN Then
                    ' The barcode and name formatting match the main loop: the same NULL handling,
                    ' the 20-character width and the 4-character limit.
                    EAN = IIf(IsDBNull(dt.Rows(i).Item("EAN")) = True, "", dt.Rows(i).Item("EAN"))
                    If Len(EAN) > 4 Then
                        p.Write _
                       (IIf(Len(dt.Rows(i).Item("NazivArtikla")) = 0, Mid(IIf(IsDBNull(dt.Rows(i).Item("Naziv")) = True, "???", dt.Rows(i).Item("Naziv")), 1, 20), Mid(dt.Rows(i).Item("NazivArtikla"), 1, 20)).ToString)
                    Else
                        p.Write _
                       (EAN & " " & IIf(Len(dt.Rows(i).Item("NazivArtikla")) = 0, Mid(IIf(IsDBNull(dt.Rows(i).Item("Naziv")) = True, "???", dt.Rows(i).Item("Naziv")), 1, 20 - Len(EAN) - 1), Mid(dt.Rows(i).Item("NazivArtikla"), 1, 20 - Len(EAN) - 1)).ToString)
                    End If
                Else
                    p.Write _
                       (IIf(Len(dt.Rows(i).Item("NazivArtikla")) = 0, Mid(IIf(IsDBNull(dt.Rows(i).Item("Naziv")) = True, "???", dt.Rows(i).Item("Naziv")), 1, 20), Mid(dt.Rows(i).Item("NazivArtikla"), 1, 20)).ToString)
                End If
                ' Quantity and amount use the same alignment and formats as the sold-articles
                ' rows.
                p.CurrentX = 3200 - p.TextWidth(Format(dt.Rows(i).Item("Kol"), "#,##0.000").ToString)
                p.Write(Format(dt.Rows(i).Item("Kol"), "#,##0.000").ToString)
                POSDesno(Format(dt.Rows(i).Item("Izn"), "#,##0.00").ToString)
                ' A barcode longer than four characters is printed on its own line after the
                ' amounts.
                If IspisiEAN Then
                    If Len(EAN) > 4 Then
                        p.Print(EAN)
                    End If
                End If
                ' The last row closes the final department, so its subtotal is printed and added
                ' to tmp. Without this, the grand total would miss the last department.
                If i = dt.Rows.Count - 1 Then
                    IspisIznosWIN(tmpstring, iznos)
                    tmp = tmp + iznos
                    iznos = 0
                End If

            Next

            ' The grand total is the sum of all hotel department subtotals. For example, subtotals
            ' 15 and 7 print a total of 22.
            IspisSveukupnoWIN(tmpstring, tmp)
            tmp = 0

        Catch ex As Exception
            ' Any exception from the queries or from printing ends the report at that point. Lines
            ' already sent to p stay, and the message shows the exception text under the resource
            ' heading.
            moj_msgbox(My.Resources.GREŠKA_ArtikliObračuna & vbCrLf & vbCrLf & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


End Module
