' Builds the plain-text sold-articles section of a settlement report for one location MT and till
' Kasa, and returns it padded to the width myPrinter.ZnakovaUredu. ArtikliObracuna first passes
' three gates: permission 311, the Racunik and MPRK tables being empty, and the RacuniRAWIspis
' setting, which can hand the work to ArtikliObracunaWIN. It then picks one SQL source in priority
' order: the current user's unclosed waiter bills, open bills when Z is 0, the stored bills of
' settlement Z, or stored bills in a date range. Sort sets both the query shape and how rows are
' grouped, and IspisOdjeli, IspisPiceHrana and IspisIznos add headers and subtotals to the text as
' it grows. An optional hotel section read from H_Stavke is appended and closed by IspisSveukupno,
' and any exception turns the whole result into an empty string.
Imports SmartPOS.POSTools
Imports SmartPOS.Fiskal
Imports System.ServiceModel
Imports SmartPOS.FiskalSLO
Imports SmartSRVConector
Imports Tring.Fiscal.Driver
Imports SmartPOS.POSDisplay
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Drawing.Text

Partial Module modPOSIspisi

    ''' <summary>
    ''' Returns the report text, or an empty string when a gate stops it, when the work goes to
    ''' ArtikliObracunaWIN, or on any exception. Z = 999999999 and the date strings "01011000" act
    ''' as "not given" markers. The settled-bills branch runs only when Z is neither 0 nor
    ''' 999999999, and the date branch needs both dates changed from the marker. Zakljuceni is only
    ''' forwarded to ArtikliObracunaWIN. Godina matters only through the year used with Z.
    ''' </summary>
    Function ArtikliObracuna(ByVal MT As Integer, ByVal Kasa As Integer, Optional ByVal Z As Integer = 999999999, _
                             Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", _
                             Optional ByVal ObrKonobara As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, _
                             Optional ByVal Sort As Integer = 0, Optional ByVal Godina As Integer = 0, _
                             Optional ByVal ObracunSmjene As Boolean = False) As String
        ''''
        ''''POSLOVNI PREGLED PRODAJE ZA OBRACUNSKO RAZDOBLJE
        ''''

        '---------------------------------------------------------------------------------------------------------------
        'Iznimka, obrac bez grupa
        If DozvolaOK(311, myID, False) = False Then
            ' Without permission 311 for myID the caller gets an empty string, the same value it
            ' gets when the report fails, so the two cases can't be told apart from the result.
            Return ""
        End If
        '---------------------------------------------------------------------------------------------------------------
        ' Dozvola 311 (Ispis po novom obracunu)
        '---------------------------------------------------------------------------------------------------------------
        Dim Novo As Boolean = False
        ' rTemp is reused for both probe queries, and only its row count is read.
        Dim rTemp As DataTable = Nothing
        ' Both probes sit in one Try with an empty Catch. If the first query throws, the second is
        ' skipped and Novo stays False, so the report goes on as if both tables were empty.
        Try
            rTemp = SelectResult("Select * from Racunik", False, Nothing)
            ' A single row in Racunik is enough to stop the report. MPRK is still queried
            ' afterwards, but it can't change the outcome back.
            If rTemp.Rows.Count > 0 Then
                Novo = True
            End If
            rTemp = SelectResult("Select * from MPRK", False, Nothing)
            If rTemp.Rows.Count > 0 Then
                Novo = True
            End If
        Catch ex As Exception
        End Try
        ' The check runs before the RacuniRAWIspis setting is read, so data in either table also
        ' blocks the ArtikliObracunaWIN path.
        If Novo = True Then
            Return ""
        End If
        '---------------------------------------------------------------------------------------------------------------

        'RaW ispis
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ' With RacuniRAWIspis set to "0" (the default is "1"), every argument is passed
            ' unchanged to ArtikliObracunaWIN. Whatever that call produces, this function then
            ' returns an empty string, so callers get no text back on that path.
            ArtikliObracunaWIN(MT, Kasa, Z, DatumOD, DatumDo, ObrKonobara, Zakljuceni, Sort, Godina, ObracunSmjene)
            Return ""
        End If

        'OBRAC bez grupa
        Dim ispis As Integer = 0
        ' Receives the main query result. Its columns depend on Sort: Sort 4 has no EAN or Hrana
        ' column, and only Sort 2 has Usluga. The formatting loop reads columns with these
        ' differences in mind.
        Dim dtArtikli As DataTable = Nothing
        ' Stays Nothing when no branch assigns it. That happens when Sort is outside 1 to 4
        ' (including the default 0 and the empty Sort 5 case of open bills), or in the date branch
        ' when either date still holds the marker.
        Dim strSQLObracun As String = Nothing
        ' Holds the whole report. IspisOdjeli, IspisPiceHrana, IspisIznos and IspisSveukupno each
        ' take this text and return it extended, which is why their results are assigned back to
        ' it.
        Dim ReturnMesage As String = ""
        ' Izn is declared but the loops read amounts straight from the rows instead.
        Dim Izn As Decimal = 0
        ' Sums only the hotel section's department subtotals. The main section prints subtotals
        ' but no grand total.
        Dim Sveukupno As Decimal = 0
        ' SQL fragment with a leading and trailing space, so it can be pasted between the Kasa
        ' condition and the closing parenthesis of the RacuniG subquery.
        Dim ispSmjene As String = ""
        ' Assigned only when IspisiArtikleHotel is "1" and a branch other than waiter mode runs.
        ' Leaving it Nothing is what skips the whole hotel section after the main loop.
        Dim dtMinibar As DataTable = Nothing
        'Provjerava se parametar za ispis naziva artikala
        Dim Naziv1 As String
        Dim Naziv2 As String
        Dim Naziv3 As String
        ' The three fragments must change together. Naziv1 goes into the inner SELECT, Naziv2 into
        ' its GROUP BY (every non-aggregated column there has to be grouped), and Naziv3 into the
        ' ORDER BY of Sort 1. With the setting on, NazivArtikla comes from Artikli.NazivKasa;
        ' otherwise it repeats Artikli.Naziv, and only Naziv is grouped and sorted.
        If GetSetting(myEXEname, "Param", "IspisNazivaZaKasuNaObracunu", "0") = "1" Then
            Naziv1 = "Artikli.Naziv, Artikli.NazivKasa as NazivArtikla"
            Naziv2 = "Artikli.Naziv, Artikli.NazivKasa"
            Naziv3 = "y.Naziv, y.NazivArtikla"
        Else
            Naziv1 = "Artikli.Naziv, Artikli.Naziv as NazivArtikla"
            Naziv2 = "Artikli.Naziv"
            Naziv3 = "y.Naziv"
        End If
        ' Only the Year of datZBO is ever used, as the Godina filter of the settled-bills (Z)
        ' queries. For example, Godina = G gives January 1 of G, so the queries filter on Godina =
        ' G. Godina = 0 takes the year from DatumZBO instead.
        Dim datZBO As Date
        If Godina = 0 Then
            datZBO = DatumZBO()
        Else
            datZBO = DateSerial(Godina, 1, 1)
        End If

        ' Only the open-bills queries (Z = 0) append ispSmjene, which restricts RacuniG to rows
        ' with Smjena = 0. The waiter, settled and date branches ignore ObracunSmjene.
        If ObracunSmjene Then
            ispSmjene = " and Smjena = 0 "
        End If

        ' The Try covers building the queries, fetching and all formatting. Any exception, such as
        ' a missing column or a DBNull amount, ends in the Catch, which drops everything built so
        ' far.
        Try

            ' Waiter mode takes priority over Z and the dates. It reads only RacuniG bills of this
            ' MT and Kasa whose Konobar is myID and whose KonobarZakljucen is 0. It never assigns
            ' dtMinibar, so its report never has a hotel section.
            If ObrKonobara Then

                ispis = 3

                ' Sort 1 to 3 share one shape. The inner query y sums kolicina and Iznos per
                ' article and also groups by Popust, so an article sold at two discount rates
                ' gives two report lines. Query x gives one EAN per article (the MIN when there
                ' are several, the single one otherwise), so the LEFT JOIN never multiplies sales
                ' rows and articles without an EAN get NULL. Sort 2 unions the Vrsta <> 1 rows
                ' (Usluga 0) with the Vrsta = 1 rows (Usluga 1). Sort 4 returns one row per
                ' department.
                If Sort = 1 Then

                    'Artikli po kolicini novoooo
                    strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                    "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                    "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                    "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & _
                                    " and KonobarZakljucen = 0) " & _
                                    " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                    "LEFT JOIN " & _
                                    " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                    "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                    "ORDER BY " & Naziv3

                ElseIf Sort = 2 Then

                    'Artikli i hrana
                    strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga from " & _
                                    "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                    "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                    "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & _
                                    " and KonobarZakljucen = 0) and Artikli.Vrsta <> 1 " & _
                                    " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                    "LEFT JOIN " & _
                                    " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                    "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                    "UNION ALL " & _
                                    "SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga from " & _
                                    "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                    "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                    "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & _
                                    " and KonobarZakljucen = 0) and Artikli.Vrsta = 1 " & _
                                    " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                    "LEFT JOIN " & _
                                    " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                    "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                    "ORDER BY Usluga, Hrana"
                ElseIf Sort = 3 Then

                    'Artikli po odjelima
                    strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                    "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                    "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                    "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & _
                                    " and KonobarZakljucen = 0) " & _
                                    " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                    "LEFT JOIN " & _
                                    " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                    "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                    "ORDER BY y.Odjel,y.Naziv"
                ElseIf Sort = 4 Then

                    'Artikli po odjelima glavni odjeli
                    strSQLObracun = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel, sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                    "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from RacuniS LEFT JOIN Artikli " & _
                                    "on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & " and Konobar=" & myID & _
                                    " and KonobarZakljucen = 0) group by RacuniS.IDArtikla, Artikli.Odjel, Artikli.Hrana ) X left join Odjeli on X.Odjel=Odjeli.ID " & _
                                    "group by Naziv, Odjel order by Naziv, Odjel"
                End If
                ' Waiter header: myName cut or padded to 19 characters plus ":" makes exactly 20
                ' characters, followed by a line of dashes.
                ReturnMesage &= Mid(myName, 1, 19).ToString.PadRight(19) & ":" & vbNewLine
                ' The dash line is exactly ZnakovaUredu characters long. The same loop draws the
                ' separator under every header and section title.
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    ReturnMesage &= "-"
                Next
                ReturnMesage &= vbNewLine

            Else

                ' Z = 0 reads the current bills in RacuniG and RacuniS, filtered only by MT, Kasa
                ' and the optional Smjena fragment. Unlike the waiter and Z branches, it writes no
                ' header line before the section title.
                If Z = 0 Then ' nezakljuceni

                    ispis = 0
                    'Za minibar
                    If GetSetting(myEXEname, "Param", "IspisiArtikleHotel", "0") = "1" Then
                        ' Hotel items come from H_Glava and H_Stavke rows whose ZBO is any Z of
                        ' this MT marked Otvoreno = 1 in the current calendar year. That year
                        ' comes from Date.Now.Year, not datZBO, so Godina has no effect here. The
                        ' rows are ordered by Odjel because the hotel loop groups by department.
                        dtMinibar = SelectResult(" SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                    "(Select  H_Stavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(H_Stavke.kolicina) as kol, " & _
                                    "sum(H_Stavke.Iznos) as Izn from  H_Stavke inner join Artikli on H_Stavke.IDArtikla=Artikli.ID   " & _
                                    "where H_Stavke.ID IN (Select ID from H_Glava where MT=" & MT & " AND Kasa=" & Kasa & " and ZBO in " & _
                                    "(Select Z from Z where MT=" & MT & " and Otvoreno=1 and Godina=" & Date.Now.Year & " ))" & _
                                    " group by H_Stavke.IDArtikla,H_Stavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                    "LEFT JOIN " & _
                                    " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                    "FROM dbo.EAN WHERE ean.IDArtikla IN (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x " & _
                                    "ON x.IDArtikla = y.IDArtikla ORDER BY y.Odjel", False, Nothing)
                    End If

                    ' The Sort choices match waiter mode, but the bill filter is the open-bills
                    ' one. Here Sort 3 orders by Odjel alone, so article order inside a department
                    ' is left to the server. Sort 4 has no ORDER BY, and Sort 5 assigns no query
                    ' at all.
                    If Sort = 1 Then
                        'Artikli po kolicini novoooo
                        strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                        "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                        "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                        "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & ispSmjene & ") " & _
                                        " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "ORDER BY " & Naziv3

                    ElseIf Sort = 2 Then

                        'Artikli i hrana
                        strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga from " & _
                                        "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                        "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                        "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & ispSmjene & ") and Artikli.Vrsta <> 1 " & _
                                        " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "UNION ALL " & _
                                        "SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga from " & _
                                        "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                        "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                        "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & ispSmjene & ") and Artikli.Vrsta = 1 " & _
                                        " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "ORDER BY Usluga, Hrana"
                    ElseIf Sort = 3 Then

                        'Artikli po odjelima
                        strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                        "(Select  RacuniS.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(RacuniS.kolicina) as kol, " & _
                                        "sum(RacuniS.Iznos) as Izn  from  RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID   " & _
                                        "where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & ispSmjene & ") " & _
                                        " group by RacuniS.IDArtikla,RacuniS.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "ORDER BY y.Odjel"
                    ElseIf Sort = 4 Then

                        'Artikli po odjelima
                        strSQLObracun = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel, sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                        "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from RacuniS LEFT JOIN Artikli " & _
                                        "on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & ispSmjene & ") " & _
                                        "group by RacuniS.IDArtikla, Artikli.Odjel, Artikli.Hrana ) X left join Odjeli on X.Odjel=Odjeli.ID " & _
                                        "group by Naziv, Odjel "
                    ElseIf Sort = 5 Then
                        'Artikli po prodavačima
                    End If

                ElseIf Z <> 999999999 Then

                    'Nakon obracuna
                    ispis = 2
                    'Za minibar 
                    If GetSetting(myEXEname, "Param", "IspisiArtikleHotel", "0") = "1" Then
                        ' This is the hotel query of the open-bills branch, restricted to the
                        ' bills of settlement Z of this till in the year of datZBO.
                        dtMinibar = SelectResult(" SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                    "(Select  H_Stavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(H_Stavke.kolicina) as kol, " & _
                                    "sum(H_Stavke.Iznos) as Izn from  H_Stavke inner join Artikli on H_Stavke.IDArtikla=Artikli.ID   " & _
                                    "where H_Stavke.ID IN (Select ID from H_Glava where MT=" & MT & " AND Kasa=" & Kasa & " and Z=" & Z & _
                                    " and Godina=" & datZBO.Year & ")" & _
                                    " group by H_Stavke.IDArtikla,H_Stavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                    "LEFT JOIN " & _
                                    " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                    " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                    "FROM dbo.EAN WHERE ean.IDArtikla IN (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x " & _
                                    "ON x.IDArtikla = y.IDArtikla ORDER BY y.Odjel", False, Nothing)
                    End If

                    'Artikli po kolicini novoooo
                    If Sort = 1 Then
                        ' Settled bills come from MPRGlava and MPRStavke, matched on MT, Kasa, Z
                        ' and Godina = datZBO.Year. Because Z is paired with the year, a bill with
                        ' the same Z number in another year is excluded. Each Sort shape is
                        ' otherwise the same as for open bills.
                        strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                        "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                        "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                        "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                        " AND Z=" & Z & " AND Godina=" & datZBO.Year & ") " & _
                                        " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "ORDER BY " & Naziv3
                    ElseIf Sort = 2 Then

                        'Artikli i hrana
                        strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga from " & _
                                        "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                        "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                        "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & datZBO.Year & ") and Artikli.Vrsta <> 1 " & _
                                        " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "UNION ALL " & _
                                        "SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga from " & _
                                        "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                        "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                        "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & datZBO.Year & ") and Artikli.Vrsta = 1 " & _
                                        " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "ORDER BY Usluga, Hrana"
                    ElseIf Sort = 3 Then
                        'Artikli po odjelima
                        strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                        "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                        "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                        "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & _
                                        " AND Godina=" & datZBO.Year & ") " & _
                                        " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                        "ORDER BY y.Odjel"
                    ElseIf Sort = 4 Then
                        'Artikli po odjelima
                        strSQLObracun = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel, sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                        "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from MprStavke LEFT JOIN Artikli " & _
                                        "on MprStavke.IDArtikla=Artikli.ID where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                        " AND Z=" & Z & " AND Godina=" & datZBO.Year & ") group by MprStavke.IDArtikla, Artikli.Odjel, Artikli.Hrana ) X left join Odjeli on X.Odjel=Odjeli.ID " & _
                                       "group by Naziv, Odjel "
                    End If

                    ' Settlement header. With Drzava "2" a fixed literal label is used; otherwise
                    ' the Broj_obračuna_Z resource. The label is padded to 20 characters and Z is
                    ' right-aligned in the remaining width. At width 42, for example, that gives
                    ' 20 plus 22 characters.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        'Lokal 14.11.2017.
                        ReturnMesage &= ("Št. zaključka (Z):").ToString.PadRight(20) & Z.ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                    Else
                        ' PadLeft does not truncate, so at a width under 20 the count is negative
                        ' and PadLeft throws. The Catch then turns the report into an empty
                        ' string.
                        ReturnMesage &= My.Resources.Broj_obračuna_Z.ToString.PadRight(20) & Z.ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                    End If

                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ReturnMesage &= "-"
                    Next
                    ReturnMesage &= vbNewLine

                Else

                    'za zadova slucajeva

                    If Not DatumOD = "01011000" And Not DatumDo = "01011000" Then

                        ' Reached only when Z kept its marker 999999999 and both dates differ from
                        ' "01011000". If just one date was supplied, nothing is assigned and
                        ' strSQLObracun stays Nothing.
                        Dim datOD As Date = IzrDatum(DatumOD)
                        ' In the queries, the range runs from DatumOD formatted as yyyy-MM-dd
                        ' (midnight) to DatumDo with 23:59:59 appended, so bills from any time on
                        ' the last day are included.
                        Dim datDo As Date = IzrDatum(DatumDo)

                        'Poziva normalni ispis
                        ispis = 3
                        'Za minibar
                        If GetSetting(myEXEname, "Param", "IspisiArtikleHotel", "0") = "1" Then
                            ' This hotel query filters H_Glava.Datum with the same two bounds as
                            ' the main date query, so both sections cover the same days.
                            dtMinibar = SelectResult(" SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                        "(Select  H_Stavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(H_Stavke.kolicina) as kol, " & _
                                        "sum(H_Stavke.Iznos) as Izn from  H_Stavke inner join Artikli on H_Stavke.IDArtikla=Artikli.ID   " & _
                                        "where H_Stavke.ID IN (Select ID from H_Glava where MT=" & MT & " AND Kasa=" & Kasa & _
                                        " AND Datum between '" & Format(datOD, "yyyy-MM-dd") & "' AND '" & Format(datDo, "yyyy-MM-dd 23:59:59") & "') " & _
                                        " group by H_Stavke.IDArtikla,H_Stavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                        "LEFT JOIN " & _
                                        " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                        " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                        "FROM dbo.EAN WHERE ean.IDArtikla IN (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x " & _
                                        "ON x.IDArtikla = y.IDArtikla ORDER BY y.Odjel", False, Nothing)
                        End If

                        ' Same Sort shapes as the settled-bills branch, but MPRGlava is filtered
                        ' by Datum instead of Z and Godina. This means bills from several
                        ' settlements and years can be summed into one line per article and
                        ' discount.
                        If Sort = 1 Then

                            strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                            "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                            "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                            "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                            " AND Datum between '" & Format(datOD, "yyyy-MM-dd") & "' AND '" & Format(datDo, "yyyy-MM-dd 23:59:59") & "') " & _
                                            " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                            "LEFT JOIN " & _
                                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                            "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                            "ORDER BY " & Naziv3

                        ElseIf Sort = 2 Then

                            'Artikli i hrana
                            strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 0 as Usluga from " & _
                                            "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                            "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                            "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                            " AND Datum between '" & Format(datOD, "yyyy-MM-dd") & "' AND '" & Format(datDo, "yyyy-MM-dd 23:59:59") & "') and Artikli.Vrsta <> 1 " & _
                                            " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                            "LEFT JOIN " & _
                                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                            "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                            "UNION ALL " & _
                                            "SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN, 1 as Usluga from " & _
                                            "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                            "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                            "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                            " AND Datum between '" & Format(datOD, "yyyy-MM-dd") & "' AND '" & Format(datDo, "yyyy-MM-dd 23:59:59") & "') and Artikli.Vrsta = 1 " & _
                                            " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                            "LEFT JOIN " & _
                                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                            "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                            "ORDER BY Usluga, Hrana"
                        ElseIf Sort = 3 Then

                            'Artikli po odjelima
                            strSQLObracun = " SELECT y.IDArtikla,y.Naziv,y.NazivArtikla,y.Odjel,y.Hrana,y.kol,y.Izn, x.EAN from " & _
                                            "(Select  MPRStavke.idartikla," & Naziv1 & ",Artikli.Odjel, Artikli.Hrana,sum(MPRStavke.kolicina) as kol, " & _
                                            "sum(MPRStavke.Iznos) as Izn  from  MPRStavke inner join Artikli on MPRStavke.IDArtikla=Artikli.ID   " & _
                                            "where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                            " AND Datum between '" & Format(datOD, "yyyy-MM-dd") & "' AND '" & Format(datDo, "yyyy-MM-dd 23:59:59") & "') " & _
                                            " group by MPRStavke.IDArtikla,MPRStavke.Popust," & Naziv2 & ",Artikli.Odjel,Artikli.Hrana)y " & _
                                            "LEFT JOIN " & _
                                            " (SELECT EAN.IDArtikla, MIN(EAN.EAN) AS EAN FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) > 1) GROUP BY EAN.IDArtikla UNION ALL SELECT EAN.IDArtikla, EAN.EAN " & _
                                            "FROM dbo.EAN WHERE ean.IDArtikla IN " & _
                                            " (SELECT idartikla FROM ean GROUP BY idartikla HAVING COUNT(*) = 1))x ON x.IDArtikla = y.IDArtikla " & _
                                            "ORDER BY y.odjel"
                        ElseIf Sort = 4 Then

                            'Artikli po odjelima
                            strSQLObracun = "Select 0 as IDArtikla, Odjeli.Naziv as naziv, '' as NazivArtikla, x.Odjel, sum(x.Kol) as Kol, sum(X.Izn) as Izn from " & _
                                            "(select Artikli.Odjel, Artikli.Hrana, SUM(Kolicina) as Kol, SUM(Iznos) as Izn from MprStavke LEFT JOIN Artikli " & _
                                            "on MprStavke.IDArtikla=Artikli.ID where MPRStavke.ID IN (Select ID from MPRGlava where MT=" & MT & " AND Kasa=" & Kasa & _
                                            " AND Datum between '" & Format(datOD, "yyyy-MM-dd") & "' AND '" & Format(datDo, "yyyy-MM-dd 23:59:59") & "') group by MprStavke.IDArtikla, Artikli.Odjel, Artikli.Hrana ) X left join Odjeli on X.Odjel=Odjeli.ID " & _
                                           "group by Naziv, Odjel "
                        End If

                    End If

                End If

            End If

            ' This fetch has to come after the branch selection, because strSQLObracun is only
            ' final there. The hotel result was already fetched inside the branch.
            dtArtikli = SelectResult(strSQLObracun, False, Nothing)
            ReturnMesage &= vbNewLine

            ' The section title is centered by POS_Sredina over the full line width. Drzava "2"
            ' uses a fixed literal title; any other value uses the PRODANI_ARTIKLI resource.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                'Lokal 14.11.2017.
                ReturnMesage &= POS_Sredina("PRODANIH ARTIKLOV", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
            Else
                ReturnMesage &= POS_Sredina(My.Resources.PRODANI_ARTIKLI, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
            End If

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                ReturnMesage &= "-"
            Next
            ReturnMesage &= vbNewLine

            ' Grouping state. spojenaHrana and spojenaUsluga track the current Sort 2 group, and
            ' spojenaOdjela tracks the department for Sort 3 and the hotel loop. spojenaIznOdjela
            ' is the running subtotal, shared by the main loop and the hotel loop.
            Dim spojenaHrana As Boolean = False
            Dim spojenaUsluga As Boolean = False
            Dim spojenaOdjela As Long = 0
            Dim spojenaIznOdjela As Decimal = 0
            Dim IspisiEAN As Boolean = False

            ' Sort 4 rows have no EAN column. Keeping IspisiEAN False for it means the Item("EAN")
            ' reads below are never reached for those rows.
            If Sort <> 4 Then
                If GetSetting(myEXEname, "Param", "IspisiEANNaObracunu", "0") = "1" Then
                    IspisiEAN = True
                Else
                    IspisiEAN = False
                End If
            End If

            ' The grouping assumes rows arrive sorted by their group key, so a key change between
            ' two consecutive rows closes a group. With no rows, nothing appears under the title,
            ' not even a zero subtotal.
            For i As Integer = 0 To dtArtikli.Rows.Count - 1

                'Prikazuje ili ne header
                If Sort = 1 Then

                    ' Sort 1 has no group headers. Every row adds to one subtotal, which is
                    ' printed once after the last row.
                    spojenaIznOdjela = spojenaIznOdjela + dtArtikli.Rows(i).Item("Izn")

                ElseIf Sort = 2 Then
                    ' The first row opens the first group: it records the Hrana and Usluga values,
                    ' prints that group's header and starts the subtotal.
                    If (i = 0) Then
                        spojenaHrana = dtArtikli.Rows(0).Item("Hrana")
                        spojenaUsluga = dtArtikli.Rows(0).Item("Usluga")
                        ReturnMesage = IspisPiceHrana(ReturnMesage, dtArtikli.Rows(0).Item("Hrana"), dtArtikli.Rows(0).Item("Usluga"))
                        spojenaIznOdjela = spojenaIznOdjela + dtArtikli.Rows(i).Item("Izn")
                    Else
                        ' A group closes when Hrana or Usluga differs from the previous row. For
                        ' example, with rows (Hrana False, Usluga 0, 10), (False, 0, 5), (True, 0,
                        ' 7), the third row prints subtotal 15, resets it, and opens a new header
                        ' that ends at 7.
                        If (dtArtikli.Rows(i).Item("Hrana") <> spojenaHrana) Or (CBool(dtArtikli.Rows(i).Item("Usluga")) <> spojenaUsluga) Then
                            ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                            spojenaIznOdjela = 0
                            ReturnMesage = IspisPiceHrana(ReturnMesage, dtArtikli.Rows(i).Item("Hrana"), dtArtikli.Rows(i).Item("Usluga"))
                        End If
                        ' The tracking values are updated after the comparison, so each row is
                        ' compared with the one just before it.
                        spojenaHrana = dtArtikli.Rows(i).Item("Hrana")
                        spojenaUsluga = dtArtikli.Rows(i).Item("Usluga")
                        spojenaIznOdjela = spojenaIznOdjela + dtArtikli.Rows(i).Item("Izn")
                    End If

                ElseIf Sort = 3 Then
                    ' Sort 3 works the same way with Odjel as the only key. IspisOdjeli writes the
                    ' department header, and the query's ORDER BY on Odjel keeps each department's
                    ' rows together.
                    If (i = 0) Then
                        spojenaOdjela = dtArtikli.Rows(0).Item("Odjel")
                        ReturnMesage = IspisOdjeli(ReturnMesage, spojenaOdjela)
                        spojenaIznOdjela = spojenaIznOdjela + dtArtikli.Rows(i).Item("Izn")
                    Else
                        ' For example, departments 1, 1, 2 with amounts 4, 6, 3 print the header
                        ' for 1, subtotal 10 when 2 appears, then the header for 2, and finally 3
                        ' after the last row.
                        If dtArtikli.Rows(i).Item("Odjel") <> spojenaOdjela Then
                            ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                            spojenaIznOdjela = 0
                            ReturnMesage = IspisOdjeli(ReturnMesage, dtArtikli.Rows(i).Item("Odjel"))
                        End If
                        spojenaOdjela = dtArtikli.Rows(i).Item("Odjel")
                        spojenaIznOdjela = spojenaIznOdjela + dtArtikli.Rows(i).Item("Izn")
                    End If
                End If

                'PRODUENI NAZIV
                If myPrinter.ZnakovaUredu >= 40 Then
                    ' Wide layout: 20 characters of name, the quantity right-aligned in 10, and
                    ' the amount right-aligned in the rest. At width 48, for example, the amount
                    ' gets 48 − 30 = 18 characters.
                    If IspisiEAN = True And Sort <> 4 Then
                        Dim EAN As String = ""
                        ' A NULL EAN from the LEFT JOIN becomes an empty string, which then takes
                        ' the short branch below.
                        If IsDBNull(dtArtikli.Rows(i).Item("EAN")) Then EAN = "" Else EAN = dtArtikli.Rows(i).Item("EAN")
                        ' An EAN longer than 4 characters doesn't fit in front of the name, so the
                        ' normal line is printed and the EAN goes on its own line beneath it.
                        If Len(EAN) > 4 Then
                            ReturnMesage &= Left(IIf(Len(dtArtikli.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtArtikli.Rows(i).Item("Naziv")), "???", dtArtikli.Rows(i).Item("Naziv")), dtArtikli.Rows(i).Item("NazivArtikla")), 20).ToString.PadRight(20) _
                                            & Format(dtArtikli.Rows(i).Item("Kol"), "#,##0.000").ToString.PadLeft(10) _
                                            & Format(dtArtikli.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbNewLine
                            ReturnMesage &= EAN & vbNewLine
                        Else
                            ' A short EAN (0 to 4 characters) is printed in front of the name and
                            ' takes space from the name column. For EAN "123", 3 characters plus a
                            ' space leave 16 for the name, keeping the column at 20. An empty EAN
                            ' leaves a leading space and 19 characters. Since only lengths up to 4
                            ' reach here, the name keeps at least 15 characters.
                            ReturnMesage &= EAN & " " _
                                    & Left(IIf(Len(dtArtikli.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtArtikli.Rows(i).Item("Naziv")), "???", dtArtikli.Rows(i).Item("Naziv")), dtArtikli.Rows(i).Item("NazivArtikla")), 20 - Len(EAN) - 1).ToString.PadRight(20 - Len(EAN) - 1) _
                                    & Format(dtArtikli.Rows(i).Item("Kol"), "#,##0.000").ToString.PadLeft(10) _
                                    & Format(dtArtikli.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbNewLine
                        End If
                    Else
                        ' The name is NazivArtikla, or Naziv when NazivArtikla is empty, or "???"
                        ' when Naziv is DBNull. Sort 4 rows have an empty NazivArtikla and carry
                        ' the department name in naziv, so the department name is what gets
                        ' printed.
                        ReturnMesage &= Left(IIf(Len(dtArtikli.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtArtikli.Rows(i).Item("Naziv")), "???", dtArtikli.Rows(i).Item("Naziv")), dtArtikli.Rows(i).Item("NazivArtikla")), 20).ToString.PadRight(20) _
                                        & Format(dtArtikli.Rows(i).Item("Kol"), "#,##0.000").ToString.PadLeft(10) _
                                        & Format(dtArtikli.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbNewLine
                    End If
                Else
                    ' Narrow layout, below 40 characters: 12 characters of name, the quantity in 8
                    ' with no thousands separator, and the amount in width − 20. At width 32, for
                    ' example, the amount gets 12 characters.
                    If IspisiEAN = True And Sort <> 4 Then
                        Dim EAN As String = ""
                        If IsDBNull(dtArtikli.Rows(i).Item("EAN")) Then EAN = "" Else EAN = dtArtikli.Rows(i).Item("EAN")
                        If Len(EAN) > 4 Then
                            ' As in the wide layout, a long EAN gets its own line under the narrow
                            ' article line.
                            ReturnMesage &= Left(IIf(Len(dtArtikli.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtArtikli.Rows(i).Item("Naziv")), "???", dtArtikli.Rows(i).Item("Naziv")), dtArtikli.Rows(i).Item("NazivArtikla")), 12).ToString.PadRight(12) _
                                            & Format(dtArtikli.Rows(i).Item("Kol"), "##0.000").ToString.PadLeft(8) _
                                            & Format(dtArtikli.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                            ReturnMesage &= EAN & vbNewLine
                        Else
                            ' A short EAN in front of the name leaves 12 − Len(EAN) − 1 name
                            ' characters, so at least 7 for a 4-character EAN.
                            ReturnMesage &= EAN & " " _
                                    & Left(IIf(Len(dtArtikli.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtArtikli.Rows(i).Item("Naziv")), "???", dtArtikli.Rows(i).Item("Naziv")), dtArtikli.Rows(i).Item("NazivArtikla")), 12 - Len(EAN) - 1).ToString.PadRight(12 - Len(EAN) - 1) _
                                    & Format(dtArtikli.Rows(i).Item("Kol"), "##0.000").ToString.PadLeft(8) _
                                    & Format(dtArtikli.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                        End If
                    Else
                        ' The narrow line used when EANs are off, or always for Sort 4.
                        ReturnMesage &= Left(IIf(Len(dtArtikli.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtArtikli.Rows(i).Item("Naziv")), "???", dtArtikli.Rows(i).Item("Naziv")), dtArtikli.Rows(i).Item("NazivArtikla")), 12).ToString.PadRight(12) _
                                        & Format(dtArtikli.Rows(i).Item("Kol"), "##0.000").ToString.PadLeft(8) _
                                        & Format(dtArtikli.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                    End If
                End If

                ' The last row closes the open group. Resetting spojenaIznOdjela here matters
                ' because the hotel loop keeps adding to the same variable. For Sort 4 it was
                ' never increased and is still 0.
                If Sort = 1 And i = dtArtikli.Rows.Count - 1 Then
                    ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                    spojenaIznOdjela = 0
                End If

                ' Closes the last Hrana/Usluga group of Sort 2, printing its subtotal once the
                ' final row is on the line.
                If Sort = 2 And i = dtArtikli.Rows.Count - 1 Then
                    ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                    spojenaIznOdjela = 0
                End If

                ' Closes the last department of Sort 3 in the same way.
                If Sort = 3 And i = dtArtikli.Rows.Count - 1 Then
                    ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                    spojenaIznOdjela = 0
                End If
            Next

            'provjera da li u racunima postoje kunozmacije ako ne ide se na normalan ispis obracuna
            If IsNothing(dtMinibar) = True Then
                ' With no hotel result, the report ends here. This always happens in waiter mode,
                ' and in the other modes whenever IspisiArtikleHotel is not "1".
                Return ReturnMesage & vbNewLine
            End If

            ' The hotel grand total starts from zero. Only the hotel department subtotals are
            ' added to it.
            Sveukupno = 0

            ReturnMesage &= vbNewLine
            ' Unlike the main title, this heading always comes from a resource, whatever Drzava is
            ' set to.
            ReturnMesage &= POS_Sredina(My.Resources.KUNZUMACIJE_HOTEL, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                ReturnMesage &= "-"
            Next
            ReturnMesage &= vbNewLine

            ' The setting is read again without the Sort 4 exception, because every hotel query
            ' includes an EAN column. So with Sort 4 the main lines show no EAN, but the hotel
            ' lines can.
            If GetSetting(myEXEname, "Param", "IspisiEANNaObracunu", "0") = "1" Then
                IspisiEAN = True
            Else
                IspisiEAN = False
            End If

            ' Hotel rows are always grouped by department, as in Sort 3, whatever Sort says. Each
            ' hotel query orders by Odjel to keep each department's rows together.
            For i As Integer = 0 To dtMinibar.Rows.Count - 1

                'Po odjelima
                If i = 0 Then
                    ' The first hotel row opens the first department header and starts its
                    ' subtotal.
                    spojenaOdjela = dtMinibar.Rows(0).Item("Odjel")
                    ReturnMesage = IspisOdjeli(ReturnMesage, spojenaOdjela)
                    spojenaIznOdjela = spojenaIznOdjela + dtMinibar.Rows(i).Item("Izn")
                Else
                    ' On a department change, the closed subtotal is printed and also added to
                    ' Sveukupno before the reset. For example, departments totalling 12.00 and
                    ' 8.50 give a grand total of 20.50.
                    If dtMinibar.Rows(i).Item("Odjel") <> spojenaOdjela Then
                        ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                        Sveukupno = Sveukupno + spojenaIznOdjela
                        spojenaIznOdjela = 0
                        ReturnMesage = IspisOdjeli(ReturnMesage, dtMinibar.Rows(i).Item("Odjel"))
                    End If
                    ' Updated after the comparison, so each row is compared with the previous one.
                    spojenaOdjela = dtMinibar.Rows(i).Item("Odjel")
                    spojenaIznOdjela = spojenaIznOdjela + dtMinibar.Rows(i).Item("Izn")
                End If

                'PRODUENI NAZIV
                If myPrinter.ZnakovaUredu >= 40 Then
                    ' Same wide layout and short/long EAN rules as the main section, applied to
                    ' dtMinibar.
                    If IspisiEAN = True Then
                        Dim EAN As String = ""
                        If IsDBNull(dtMinibar.Rows(i).Item("EAN")) Then EAN = "" Else EAN = dtMinibar.Rows(i).Item("EAN")
                        If Len(EAN) > 4 Then
                            ReturnMesage &= Left(IIf(Len(dtMinibar.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtMinibar.Rows(i).Item("Naziv")), "???", dtMinibar.Rows(i).Item("Naziv")), dtMinibar.Rows(i).Item("NazivArtikla")), 20).ToString.PadRight(20) _
                                            & Format(dtMinibar.Rows(i).Item("Kol"), "#,##0.000").ToString.PadLeft(10) _
                                            & Format(dtMinibar.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbNewLine
                            ReturnMesage &= EAN & vbNewLine
                        Else
                            ReturnMesage &= EAN & " " _
                                            & Left(IIf(Len(dtMinibar.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtMinibar.Rows(i).Item("Naziv")), "???", dtMinibar.Rows(i).Item("Naziv")), dtMinibar.Rows(i).Item("NazivArtikla")), 20 - Len(EAN) - 1).ToString.PadRight(20 - Len(EAN) - 1) _
                                            & Format(dtMinibar.Rows(i).Item("Kol"), "#,##0.000").ToString.PadLeft(10) _
                                            & Format(dtMinibar.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbNewLine
                        End If
                    Else
                        ReturnMesage &= Left(IIf(Len(dtMinibar.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtMinibar.Rows(i).Item("Naziv")), "???", dtMinibar.Rows(i).Item("Naziv")), dtMinibar.Rows(i).Item("NazivArtikla")), 20).ToString.PadRight(20) _
                                        & Format(dtMinibar.Rows(i).Item("Kol"), "#,##0.000").ToString.PadLeft(10) _
                                        & Format(dtMinibar.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbNewLine
                    End If
                Else
                    ' Same narrow layout and EAN rules as the main section, applied to dtMinibar.
                    If IspisiEAN = True Then
                        Dim EAN As String = ""
                        If IsDBNull(dtMinibar.Rows(i).Item("EAN")) Then EAN = "" Else EAN = dtMinibar.Rows(i).Item("EAN")
                        If Len(EAN) > 4 Then
                            ReturnMesage &= Left(IIf(Len(dtMinibar.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtMinibar.Rows(i).Item("Naziv")), "???", dtMinibar.Rows(i).Item("Naziv")), dtMinibar.Rows(i).Item("NazivArtikla")), 12).ToString.PadRight(12) _
                                            & Format(dtMinibar.Rows(i).Item("Kol"), "##0.000").ToString.PadLeft(8) _
                                            & Format(dtMinibar.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                            ReturnMesage &= EAN & vbNewLine
                        Else
                            ReturnMesage &= EAN & " " _
                                            & Left(IIf(Len(dtMinibar.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtMinibar.Rows(i).Item("Naziv")), "???", dtMinibar.Rows(i).Item("Naziv")), dtMinibar.Rows(i).Item("NazivArtikla")), 12 - Len(EAN) - 1).ToString.PadRight(12 - Len(EAN) - 1) _
                                            & Format(dtMinibar.Rows(i).Item("Kol"), "##0.000").ToString.PadLeft(8) _
                                            & Format(dtMinibar.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                        End If
                    Else
                        ReturnMesage &= Left(IIf(Len(dtMinibar.Rows(i).Item("NazivArtikla")) = 0, IIf(IsDBNull(dtMinibar.Rows(i).Item("Naziv")), "???", dtMinibar.Rows(i).Item("Naziv")), dtMinibar.Rows(i).Item("NazivArtikla")), 12).ToString.PadRight(12) _
                                        & Format(dtMinibar.Rows(i).Item("Kol"), "##0.000").ToString.PadLeft(8) _
                                        & Format(dtMinibar.Rows(i).Item("Izn"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                    End If
                End If

                ' The last hotel row prints its department subtotal and adds it to Sveukupno.
                ' Without this step, the last department would be missing from both the printout
                ' and the grand total.
                If i = dtMinibar.Rows.Count - 1 Then
                    ReturnMesage = IspisIznos(ReturnMesage, spojenaIznOdjela)
                    Sveukupno = Sveukupno + spojenaIznOdjela
                    spojenaIznOdjela = 0
                End If

            Next

            ' Printed even when the hotel query returned no rows, in which case the section is the
            ' heading followed by a grand total of 0.
            ReturnMesage = IspisSveukupno(ReturnMesage, Sveukupno)
            Sveukupno = 0

            ' The trailing newline matches the early return used when there is no hotel section.
            Return ReturnMesage & vbNewLine

        Catch ex As Exception
            ' Any failure, including a query that was never built and a DBNull amount, discards
            ' all the text built so far and returns an empty string, the same value as the gates
            ' above.
            Return ""
        End Try

    End Function

End Module
