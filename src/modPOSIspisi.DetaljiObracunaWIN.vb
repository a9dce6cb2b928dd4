' Builds and prints a detailed settlement report for one MT and Kasa in three stages: it picks a
' data source from the arguments, fills a set of SQL strings for that source, and runs them in a
' fixed order while writing each result to p. The building stage and the printing stage share only
' local state: the Sql* strings, RS_Sentenca, Remote, the cash figures and DalJeuFiskRacunu. A
' string that a mode leaves empty or Nothing makes the matching print step skip itself. Settings
' read through GetSetting switch whole sections on or off. An error inside the main Try ends the
' report with one message box, while a few inner blocks swallow their errors and leave out only
' their own lines.
Partial Module modPOSIspisi

    ''' <summary>
    ''' Prints the detailed settlement for one MT and Kasa to p. The arguments select the mode in
    ''' this order. ObrKonobara comes first and covers the unsettled bills of operator myID. Z = 0
    ''' covers open bills in the RacuniG tables. Any other Z except 999999999 covers one closed Z of
    ''' year Godina in the MPR tables. Last, the default Z with both dates given covers a date range
    ''' from the MPR tables. With the default Z and a default date, none of the query strings are
    ''' assigned.
    ''' </summary>
    Private Sub DetaljiObračunaWIN(ByVal MT As Integer, ByVal Kasa As Integer, Optional ByVal Z As Integer = 999999999, Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", Optional ByVal ObrKonobara As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Godina As Integer = 0, Optional ByVal ObracunSmjene As Boolean = False, Optional ByVal RazdvojiPrometPoDanima As Boolean = False, Optional ByVal RazdvojiVirmane As Boolean = False)
        ' Records which data set the query strings were built for: 0 for open bills, 2 for one
        ' closed Z, and 3 for a date range or a waiter settlement. The print part reads it to pick
        ' the per-day sections, the virman split and the per-operator payment queries, so any new
        ' mode must set it too.
        Dim RS_Sentenca As Integer = 0
        ' Most query strings start as Nothing and a few start as "". The print part tests
        ' SqlRacuniBroj, SqlBrojOsoba, SqlMaxZadnji, SqlDostava, SqlDostava2 and SqlOper2Usluga
        ' against "" or Nothing. In Visual Basic, a Nothing string compares equal to "", so a
        ' string that a mode never assigns counts as absent in those tests. Strings read without
        ' such a test, such as SqlRacuni, SqlPopust, SqlPopustRacuna and SqlAmbalaza, go to
        ' SelectResult as they stand.
        Dim DtPom As DataTable = Nothing, SqlRacuni As String = Nothing, SqlPorezi1 As String = Nothing, SqlPorezi2 As String = Nothing, SqlPorezi3 As String = Nothing, _
       SqlOper2 As String = Nothing, SqlOper2Usluga As String = Nothing, SqlPopust As String = Nothing, SqlDostava As String = Nothing, SqlDostava2 As String = Nothing, _
       SqlAmbalaza As String = Nothing, SqlRacuniBroj As String = "", SqlPopustRacuna As String = Nothing, SqlPovratPoreza As String = Nothing, SqlMaxZadnji As String = Nothing, _
       SqlRacuniPoDanima As String = Nothing, SqlBezVirmana As String = Nothing, SqlSamoVirmani As String = Nothing, SqlPorezi4 As String = Nothing, SqlPoreziBezVirmana As String = Nothing, _
       SqlPoreziSamoVirmani As String = Nothing, SqlPorezi4RSR As String = Nothing, SqlRSRBezVirmana As String = Nothing, SqlRSRSamoVirmani As String = Nothing, _
       SqlPorezi5Usluga As String = "", SqlPorezi5 As String = "", SqlPorezi5itd As String = "", SqlBrojOsoba As String = "", Blok As String = ""
        ' PorezIznos is filled only inside the tax tables, where it holds the tax column and
        ' BrutoPromet holds the base of the same row. Every other amount printed in this method
        ' passes through BrutoPromet alone.
        Dim BrutoPromet As Decimal = 0, PorezIznos As Decimal = 0
        ' DatumFisk is the fiscal date from DatumZBO. It supplies the year for the header lookup
        ' when Godina is 0 and the date printed for open-bill reports.
        Dim DatumFisk As Date = DatumZBO()
        ' StrDatumOB is joined only into the Z = 0 queries. The waiter, closed-Z and date-range
        ' queries never read it, so ObracunSmjene narrows nothing in those modes.
        Dim StrDatumOB As String = ""

        ' The filter text starts and ends with a space because it is joined straight after a
        ' number. For example, "Kasa=3" & StrDatumOB gives "Kasa=3 and Smjena = 0 ". When it is
        ' empty, the open-bill queries cover every open bill.
        If ObracunSmjene = True Then StrDatumOB = " and Smjena = 0 "

        'Šišanje brutto prometa ako je došlo do negativnog skidanja novca
        Dim PovratSaMinusa As Decimal = 0
        ' UkGotovina is the cash taken and StanjeUGotovini is that cash less refunds. Both stay 0
        ' unless a cash block below runs to the end.
        Dim UkGotovina As Decimal = 0, StanjeUGotovini As Decimal = 0
        ' DalJeuFiskRacunu decides whether the Polog and drawer lines print near the end. Only the
        ' open-bill and closed-Z cash blocks set it to True, and each does so as its last step,
        ' after both of its queries have run.
        Dim DalJeuFiskRacunu As Boolean = False
        'Šišanje brutto prometa ako je došlo do negativnog skidanja novca
        Dim Remote As Boolean = False
        ' Only the row count of DtPrimku is read. Its columns are never used, and the variable is
        ' not touched after the two checks.
        Dim DtPrimku As DataTable = Nothing

        Try
            ' Any row in Racunik or in MPRK switches the report to Remote. That turns off both
            ' split options, whatever the caller asked for. It also suppresses the receipt count
            ' and the first and last receipt numbers later on.
            DtPrimku = SelectResult("Select * from Racunik", False, Nothing)
            ' The row count alone decides, so one row in Racunik is enough. The MPRK check below
            ' can only set the same three values again.
            If DtPrimku.Rows.Count > 0 Then
                Remote = True
                RazdvojiVirmane = False
                RazdvojiPrometPoDanima = False
            End If
            DtPrimku = SelectResult("Select * from MPRK", False, Nothing)
            If DtPrimku.Rows.Count > 0 Then
                Remote = True
                RazdvojiVirmane = False
                RazdvojiPrometPoDanima = False
            End If

            ' A positive Z other than the 999999999 default prints the date of that Z. Zero and
            ' negative values print the current fiscal date, and the default prints only the print
            ' time.
            If Z <> 999999999 And Z > 0 Then
                ' TOP 1 without ORDER BY returns one matching row, and if several mprglava rows
                ' share this Z, any one of them may supply the date.
                Dim rekMax As DataTable
                If Godina = 0 Then
                    ' Godina = 0 takes the year from the fiscal date for this header lookup.
                    rekMax = SelectResult(" select top 1 datum from mprglava where z=" & Z & " and MT=" & MT & " and Kasa=" & Kasa & " and Godina=" & DatumFisk.Year, False, Nothing)
                Else
                    ' With Godina given, the header date comes from that year, which is the same
                    ' year the closed-Z queries filter on. With Godina 0, the header uses the
                    ' fiscal year while those queries still filter on Godina = 0 as passed.
                    rekMax = SelectResult(" select top 1 datum from mprglava where z=" & Z & " and MT=" & MT & " and Kasa=" & Kasa & " and Godina=" & Godina, False, Nothing)
                End If
                p.Write(My.Resources.Kasa & Kasa.ToString)
                ' Rows(0) needs a matching mprglava row. When the Z does not exist in that year,
                ' the access throws and the outer handler shows the error box. In that case
                ' nothing past the register line is printed.
                POSDesno(My.Resources.Datum & Format(rekMax.Rows(0).Item(0), "dd.MM.yyyy"))
                POSDesno(My.Resources.Ispis1 & Format(Now(), "dd.MM.yyyy HH:mm:ss"))
            Else
                If Z = 999999999 Then
                    p.Write(My.Resources.Kasa & Kasa.ToString)
                    POSDesno(My.Resources.Ispis1 & Format(Now(), "dd.MM.yyyy HH:mm:ss"))
                Else
                    p.Write(My.Resources.Kasa & Kasa.ToString)
                    POSDesno(My.Resources.Fiskalni_datum0 & Format(DatumFisk, "dd.MM.yyyy"))
                    POSDesno(My.Resources.Ispis1 & Format(Now(), "dd.MM.yyyy HH:mm:ss"))
                End If
            End If
            POSCrtaWIN(False)

            ' Waiter mode takes priority over every other argument. With ObrKonobara True, Z,
            ' DatumOD, DatumDo, Godina and ObracunSmjene play no part in the queries, which select
            ' by Konobar = myID, MT and Kasa only.
            If ObrKonobara = True Then
                'GET RACUNI
                RS_Sentenca = 3
                ' Clearing both split flags keeps every per-day and split section from running,
                ' since this branch builds none of their strings.
                RazdvojiVirmane = False
                RazdvojiPrometPoDanima = False
                ' Waiter mode takes only bills of myID whose KonobarZakljucen is 0, so bills
                ' already settled for the waiter drop out. Like most sums here, it adds two parts
                ' with UNION ALL. One part is the payments of the bills themselves. The other is
                ' the payments reached through RacuniK.IDRacuna, once per matching RacuniK row.
                ' UNION would merge two equal totals, so parts of 100.00 and 100.00 would give
                ' 100.00 instead of 200.00.
                SqlRacuni = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from RacuniP where ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) UNION ALL Select sum(Iznos) as Brutto from RacuniP inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"
                ' Only VrstaPoreza 0 rows are summed, so VrstaPoreza 1 amounts never reach the
                ' netto line. Every mode's SqlPorezi1 uses the same filter.
                SqlPorezi1 = " select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from RacuniPorezi where VrstaPoreza=0 and ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) UNION ALL Select sum(Osnovica) as Netto from RacuniPorezi inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"
                ' Each part is grouped by payment kind and the outer query groups again. A payment
                ' kind found in both parts therefore prints once, with the two amounts added. Rows
                ' are ordered by IDPlacanja, not by name.
                SqlPorezi2 = " Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv UNION ALL Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv)x Group by x.Naziv,x.IDPlacanja ORDER BY x.IDPlacanja"
                ' This covers only bills with a customer (Kupac <> 0) and only the bills
                ' themselves, without the RacuniK part. It feeds the R1 table at the end of the
                ' payment section.
                SqlPorezi3 = "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0 and RacuniG.Kupac <> 0 ) GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv ORDER BY RacuniP.IDPlacanja"
                ' VrstaPoreza 0 rows feed the netto line and the rate table. VrstaPoreza 1 rows,
                ' with names from PoreziPP, feed the consumption tax table. Grouping by both Stopa
                ' and Neoporezivo keeps a taxable line and an exempt line apart, even at the same
                ' rate.
                SqlPorezi4 = " Select sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa,x.Neoporezivo from  (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi where VrstaPoreza=0 and ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) GROUP BY Stopa,Neoporezivo UNION ALL Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 GROUP BY Stopa,Neoporezivo)x GROUP BY x.Stopa,x.Neoporezivo"
                SqlPorezi4RSR = " Select x.PorezID,x.Naziv,sum(x.Osn) as Osn,sum(x.Porez),x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID where VrstaPoreza=1 and RacuniPorezi.ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) GROUP BY PorezID,Naziv,Stopa UNION ALL Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where VrstaPoreza=1 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 GROUP BY PorezID,Naziv,Stopa)x GROUP BY x.PorezID,x.Naziv,x.Stopa"
                ' In waiter mode the operator list is filtered by Operater = myID, while the other
                ' waiter queries filter by Konobar.
                SqlOper2 = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP INNER join RacuniG on RacuniP.ID=RacuniG.ID LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID where RacuniG.Operater = " & myID & " And RacuniG.MT = " & MT & " And RacuniG.Kasa = " & Kasa & " and KonobarZakljucen = 0 GROUP BY RacuniG.Operater,Operateri.ImeOperatera"
                SqlOper2Usluga = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP INNER join RacuniG on RacuniP.ID=RacuniG.ID LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 GROUP BY RacuniG.Operater,Operateri.ImeOperatera"
                ' The item discount is quantity × price × percent / 100, so 2 pieces at 10.00 with
                ' 15 % give 3.00. Rows with Popust 0 are left out because they would add nothing.
                SqlPopust = " Select sum(x.PopustKn) as PopustKn from (Select sum(RacuniS.Kolicina*RacuniS.MPC*RacuniS.popust/100) as PopustKn from RacuniS where ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0 ) and RacuniS.Popust <> 0 UNION ALL Select sum(RacuniS.Kolicina*RacuniS.MPC*RacuniS.popust/100) as PopustKn from RacuniS inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 and RacuniS.Popust <> 0)x"
                ' Waiter mode has no delivery totals. The empty strings make both the delivery
                ' line and the deliverer section skip themselves.
                SqlDostava = ""
                SqlDostava2 = ""
                ' Each item adds its quantity times its Ambalaza amount, so 3 items at 0.50 add
                ' 1.50. The RacuniK part is added on top, as in the totals above.
                SqlAmbalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS where ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) UNION ALL Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"
                ' The bill discount applies to the price already reduced by the item discount.
                ' Take 2 pieces at 10.00 with a 15 % item discount and a 10 % bill discount: 2 ×
                ' 10.00 × (1 − 0.15) × 10 / 100 = 1.70. The sum runs over every item, so a bill
                ' without a discount adds 0.
                SqlPopustRacuna = " Select sum(x.PopustRacuna) as PopustRacuna from (Select sum (RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0 UNION ALL Select sum (RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"
                If Remote = False Then
                    ' The setting is compared as text. Only "1" turns the count on, and any other
                    ' value, including the "0" default, leaves SqlRacuniBroj at "".
                    If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                        ' The count is built only when IspisBrojaIzdanihRacunaNaObracunu is "1"
                        ' and the data are not Remote. Otherwise SqlRacuniBroj stays "" and the
                        ' count line is not printed.
                        SqlRacuniBroj = "Select COUNT(ID) as UkRacuna from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0"
                    End If
                End If
                ' Waiter settlements never print the drawer block.
                DalJeuFiskRacunu = False
            Else
                ' Z = 0 ignores Godina and both dates. Open bills are chosen by MT and Kasa only,
                ' plus the Smjena filter when ObracunSmjene is True.
                If Z = 0 Then
                    ' RS_Sentenca 0 later sends the per-operator payment rows and the per-operator
                    ' breakdown by item to the RacuniG tables.
                    RS_Sentenca = 0
                    ' Only the virman split is cleared here. RazdvojiPrometPoDanima keeps its
                    ' value, but every per-day section also needs RS_Sentenca 3, so none prints
                    ' for open bills.
                    RazdvojiVirmane = False
                    ' Open bills are still in RacuniG and RacuniP, while closed ones live in the
                    ' MPR tables. The second part wraps its sum in isnull, so the outer sum is 0
                    ' rather than NULL when there are no bills.
                    SqlRacuni = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from RacuniP where ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & ") UNION ALL Select isnull(sum(Iznos),0) as Brutto from RacuniP inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & ")x"

                    ' Both parts filter RacuniG by MT, Kasa and StrDatumOB, so with ObracunSmjene
                    ' the RacuniK part is narrowed to Smjena 0 as well.
                    SqlPorezi1 = " Select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from RacuniPorezi  where VrstaPoreza=0 and ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & ") UNION ALL Select sum(Osnovica) as Netto from RacuniPorezi inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & ")x"
                    ' The LEFT JOIN keeps payments whose IDPlacanja has no VrstePlacanja row. Such
                    ' payments come back with a NULL Naziv and still form their own group per
                    ' IDPlacanja.
                    SqlPorezi2 = " Select x.Naziv,x.IDPlacanja, sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & ") GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv UNION ALL Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & " GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv)x Group by x.Naziv,x.IDPlacanja ORDER BY x.IDPlacanja"
                    SqlPorezi3 = "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & " and RacuniG.Kupac <> 0) GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv ORDER BY RacuniP.IDPlacanja"
                    SqlPorezi4 = " Select sum(x.Osn) as Osn,SUM(x.Porez) as Porez,x.Stopa,x.Neoporezivo from (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi where VrstaPoreza=0 and ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & ") GROUP BY Stopa,Neoporezivo UNION ALL Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & " GROUP BY Stopa,Neoporezivo)x GROUP BY x.Stopa,x.Neoporezivo"
                    'sqlporezi5
                    SqlPorezi5 = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi  inner join RacuniG on RacuniG.id=RacuniPorezi.id  inner join RacuniS on RacuniS.id=RacuniPorezi.id and RacuniS.BrStavke=RacuniPorezi.BrStavke  inner join Artikli on Artikli.ID=RacuniS.IDArtikla  where RacuniG.MT=" & MT & " and RacuniG.Kasa=" & Kasa & StrDatumOB & " and Artikli.Hrana=1  and RacuniPorezi.VrstaPoreza=0  and Artikli.Vrsta <> 1  group by Stopa,Neoporezivo"
                    ' Hrana = 1 and Hrana = 0 split the Artikli.Vrsta <> 1 items into two disjoint
                    ' sets, and the Vrsta = 1 query below takes the rest. An item whose Hrana is
                    ' neither 0 nor 1 and whose Vrsta is not 1 falls into none of the three.
                    SqlPorezi5Usluga = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi  inner join RacuniG on RacuniG.id=RacuniPorezi.id  inner join RacuniS on RacuniS.id=RacuniPorezi.id and RacuniS.BrStavke=RacuniPorezi.BrStavke  inner join Artikli on Artikli.ID=RacuniS.IDArtikla  where RacuniG.MT=" & MT & " and RacuniG.Kasa=" & Kasa & StrDatumOB & " and Artikli.Hrana=0  and RacuniPorezi.VrstaPoreza=0  and Artikli.Vrsta <> 1  group by Stopa,Neoporezivo"
                    SqlPorezi5itd = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi  inner join RacuniG on RacuniG.id=RacuniPorezi.id  inner join RacuniS on RacuniS.id=RacuniPorezi.id and RacuniS.BrStavke=RacuniPorezi.BrStavke  inner join Artikli on Artikli.ID=RacuniS.IDArtikla  where RacuniG.MT=" & MT & " and RacuniG.Kasa=" & Kasa & StrDatumOB & "  and RacuniPorezi.VrstaPoreza=0  and Artikli.Vrsta = 1  group by Stopa,Neoporezivo"
                    ' Naziv comes from PoreziPP through a LEFT JOIN. A PorezID without a PoreziPP
                    ' row still gives a line, and its name prints empty because DBNull.ToString is
                    ' "".
                    SqlPorezi4RSR = " Select x.PorezID, x.Naziv, Sum(x.Osn) as Osn, sum(x.Porez) as Porez, x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID where VrstaPoreza=1 and RacuniPorezi.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & ") GROUP BY PorezID,Naziv,Stopa UNION ALL Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where VrstaPoreza=1 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & " GROUP BY PorezID,Naziv,Stopa)x GROUP BY x.PorezID,x.Naziv,Stopa"
                    ' Operator totals here count payments of the open bills themselves, grouped by
                    ' RacuniG.Operater. Bills reached through RacuniK are listed separately by
                    ' SqlOper2Usluga.
                    SqlOper2 = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP INNER join RacuniG on RacuniP.ID=RacuniG.ID LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID where RacuniG.MT = " & MT & " And RacuniG.Kasa = " & Kasa & StrDatumOB & " GROUP BY RacuniG.Operater,Operateri.ImeOperatera"
                    ' The inner join to RacuniK keeps only bills that have RacuniK rows. A bill
                    ' with two RacuniK rows puts its payments into the sum twice, once per join
                    ' match.
                    SqlOper2Usluga = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP INNER join RacuniG on RacuniP.ID=RacuniG.ID LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & " GROUP BY RacuniG.Operater,Operateri.ImeOperatera"
                    SqlPopust = " Select sum(x.PopustKn) as PopustKn from (Select sum(RacuniS.Kolicina*RacuniS.MPC * RacuniS.popust/100) as PopustKn from RacuniS where ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & " ) and RacuniS.Popust <> 0 UNION ALL Select sum(RacuniS.Kolicina*RacuniS.MPC * RacuniS.popust/100) as PopustKn from RacuniS inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & " and RacuniS.Popust <> 0)x"
                    ' The delivery total sums RacuniS.Iznos, the item amounts of bills with
                    ' Dostava = 1, rather than their RacuniP payments.
                    SqlDostava = "Select sum(Iznos) as UkDostava from RacuniS where ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & " and Dostava = 1)"
                    ' Per deliverer, the payments (RacuniP) of the Dostava = 1 bills are summed.
                    ' The LEFT JOIN keeps a Dostavljac id that has no Dostavljaci row, with a NULL
                    ' Ime.
                    SqlDostava2 = "Select RacuniG.Dostavljac, Dostavljaci.Ime, Sum(Iznos) as UkDostava from RacuniP INNER join RacuniG on RacuniP.ID=RacuniG.ID LEFT JOIN Dostavljaci on RacuniG.Dostavljac=Dostavljaci.ID where RacuniG.MT = " & MT & " And RacuniG.Kasa = " & Kasa & StrDatumOB & " and RacuniG.Dostava = 1 GROUP BY RacuniG.Dostavljac,Dostavljaci.Ime"
                    SqlAmbalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS where ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & ") UNION ALL Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & ")x"
                    SqlPopustRacuna = " Select sum(x.PopustRacuna) as PopustRacuna from (Select sum (RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB & " UNION ALL Select sum (RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & ")x"
                    ' Open bills have no Z yet, so their refunds are looked up under the next Z.
                    ' When Zadnji_Z returns 41, the filter is Z=42. The year passed to Zadnji_Z
                    ' comes from the MT in the settings, not from the MT argument.
                    SqlPovratPoreza = "Select sum (IznosPovrata) PovPor from PovratPoreza where mt=" & MT & " and Kasa=" & Kasa & " and Godina=" & Year(ZBO_Datum(CInt(GetSetting(myEXEname, "Param", "MT", "0")))) & " and Z=" & Zadnji_Z(Year(ZBO_Datum(CInt(GetSetting(myEXEname, "Param", "MT", "0"))))) + 1
                    ' Guest counts are looked up under the same next-Z number, within the year of
                    ' the first order.
                    SqlBrojOsoba = "select sum(Broj_osoba) Uk from broj_osoba where year(prva_narudzba) = " & ZBO_Datum(MT).Year & " and mt=" & MT & " and brkase=" & Kasa & " and z= " & Zadnji_Z(Year(ZBO_Datum(MT))) + 1
                    ' With Remote data, neither the count nor the first-last query is built.
                    ' Otherwise the count also needs its setting, while the first-last query is
                    ' built every time.
                    If Remote = False Then
                        If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                            SqlRacuniBroj = "Select COUNT(ID) as UkRacuna from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB
                        End If
                        ' MIN and MAX of BrRacuna give the range printed as first-last. Gaps
                        ' inside the range are not shown.
                        SqlMaxZadnji = "Select MIN(BrRacuna) as Prvi, MAX(BrRacuna) as Zadnji from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & StrDatumOB
                    End If
                    ' The shift header reads the highest Smjena for the MT taken from the
                    ' settings, not the MT argument, and shows the next number. Its text goes into
                    ' Blok rather than straight to p.
                    If ObracunSmjene = True Then
                        'BLOK DA SE PROČITA MAX BROJ SMJENE NA ZBO--------------------------------------------------
                        DtPom = SelectResult("Select Max(Smjena) as Smj from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & 0 + Kasa, False, Nothing)
                        Dim ZboSmjena As Integer = 0
                        ' MAX over no rows gives NULL. With no bills for that MT and Kasa, the
                        ' next shift therefore shows as 1.
                        If IsDBNull(DtPom.Rows(0).Item("Smj")) = True Then
                            ZboSmjena = 0
                        Else
                            ZboSmjena = CInt(DtPom.Rows(0).Item("Smj"))
                        End If
                        ' The label is padded to 20 characters and the value is padded to fill the
                        ' rest of the line. With 42 characters per line, the number ends at column
                        ' 42. PadRight does not cut a label longer than 20, so such a label pushes
                        ' the value past the line end.
                        Blok &= My.Resources.SMJENA.ToString.PadRight(20) & (ZboSmjena + 1).ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                        ' One dash per printable character gives a rule across the full width.
                        For K As Integer = 1 To myPrinter.ZnakovaUredu
                            Blok &= "-"
                        Next
                        Blok &= vbNewLine

                    End If

                    ' Any failure in this block is swallowed. DalJeuFiskRacunu then stays False
                    ' and the drawer block is left out.
                    Try
                        ' Refunds are taken for the highest Z carried by the open bills. With no
                        ' open bills the subquery yields NULL, Z=NULL matches nothing, and the sum
                        ' is read as 0.
                        DtPom = SelectResult("Select SUM(PovratPoreza.IznosPovrata) as PovratPoreza from PovratPoreza where PovratPoreza.MT = " & MT & " and PovratPoreza.Kasa= " & Kasa & " and Godina=" & Year(ZBO_Datum(MT)) & " and Z= (Select TOP 1 RacuniG.Z from RacuniG where RacuniG.MT = " & MT & " and RacuniG.Kasa= " & Kasa & StrDatumOB & " group by RacuniG.Z order by RacuniG.Z desc)", False, Nothing)
                        ' SUM without GROUP BY always returns one row, so Rows(0) exists. A NULL
                        ' in it means that no PovratPoreza row matched.
                        If IsDBNull(DtPom.Rows(0).Item("PovratPoreza")) Then
                            PovratSaMinusa = 0
                        Else
                            PovratSaMinusa = CDec(DtPom.Rows(0).Item("PovratPoreza"))
                        End If

                        ' IDPlacanja 0 is the payment kind counted as drawer cash. Both the bills
                        ' themselves and the RacuniK part are added.
                        DtPom = SelectResult(" Select sum(x.UkGotovina) as UkGotovina from (Select sum(RacuniP.Iznos) as UkGotovina from RacuniP inner join RacuniG on RacuniG.id = RacuniP.id where RacuniG.MT = " & MT & " and RacuniG.Kasa = " & Kasa & StrDatumOB & " and RacuniP.IDPlacanja = 0 UNION ALL Select sum(RacuniP.Iznos) as UkGotovina from RacuniP inner join RacuniG on RacuniG.id = RacuniP.id inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & StrDatumOB & " and RacuniP.IDPlacanja = 0)x", False, Nothing)
                        If IsDBNull(DtPom.Rows(0).Item("UkGotovina")) Then
                            UkGotovina = 0
                        Else
                            UkGotovina = CDec(DtPom.Rows(0).Item("UkGotovina"))
                        End If
                        ' This is cash less refunds, so 1,250.00 in cash with 50.00 refunded
                        ' leaves 1,200.00. The float from Polog is added only when the drawer line
                        ' is printed.
                        StanjeUGotovini = UkGotovina - PovratSaMinusa
                        DalJeuFiskRacunu = True
                    Catch ex As Exception
                    End Try


                Else
                    ' Every Z other than 0 and the default lands here, including negative ones.
                    ' The data come from MprGlava, MPRPlacanja, MPRPorezi and MPRStavke, filtered
                    ' by Z and Godina.
                    If Z <> 999999999 Then
                        ' RS_Sentenca 2 marks a closed Z. The per-operator payment rows later read
                        ' MPRGlava by this Z and Godina.
                        RS_Sentenca = 2
                        ' The split strings are built before the common ones, and
                        ' RazdvojiPrometPoDanima is not checked. A closed Z has no per-day form,
                        ' because the per-day sections need RS_Sentenca 3.
                        If RazdvojiVirmane = True Then
                            ' VrstePlacanja.Vrsta 3 is the split point. Payments with Vrsta <> 3
                            ' feed the lines without virmani, and those with Vrsta = 3 feed the
                            ' virmani-only lines. Because of the inner join, a payment whose
                            ' IDPlacanja has no VrstePlacanja row is in neither part.
                            SqlBezVirmana = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta <> 3"
                            SqlSamoVirmani = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta = 3"
                            ' The split is made per payment row. A bill's tax rows are joined to
                            ' each of its MPRPlacanja rows and land on the side given by that
                            ' row's Vrsta. These tables group by Stopa only, with no Neoporezivo
                            ' column.
                            SqlPoreziBezVirmana = "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY Stopa"
                            SqlPoreziSamoVirmani = " Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY Stopa"
                            SqlRSRBezVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                            SqlRSRSamoVirmani = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi  left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                        End If
                        ' This is the same two-part UNION ALL sum as the open-bill query, with
                        ' MPRK in place of RacuniK.
                        SqlRacuni = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from MPRPlacanja where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") UNION ALL Select sum(Iznos) as Brutto from MPRPlacanja inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"
                        SqlPorezi1 = " Select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from MprPorezi where VrstaPoreza=0 and ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") UNION ALL Select sum(Osnovica) as Netto from MprPorezi inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"
                        SqlPorezi2 = " Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv UNION ALL Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv)x  Group by x.Naziv,x.IDPlacanja ORDER BY x.IDPlacanja"
                        SqlPorezi3 = "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " and MprGlava.Kupac <> 0 ) GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv ORDER BY MprPlacanja.IDPlacanja"
                        SqlPorezi4 = " Select sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa,x.Neoporezivo from (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi where VrstaPoreza=0 and ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") GROUP BY Stopa,Neoporezivo UNION ALL Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " GROUP BY Stopa,Neoporezivo)x GROUP BY x.Stopa,x.Neoporezivo"
                        'sqlporezi5
                        SqlPorezi5 = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi  inner join MPRGlava on MPRGlava.id=MPRPorezi.id  inner join MPRStavke on MPRStavke.id=MPRPorezi.id and MPRStavke.BrStavke=MPRPorezi.BrStavke  inner join Artikli on Artikli.ID=MPRStavke.IDArtikla  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " and Artikli.Hrana=1  and MPRPorezi.VrstaPoreza=0  and Artikli.Vrsta <> 1  group by Stopa,Neoporezivo"
                        SqlPorezi5Usluga = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi  inner join MPRGlava on MPRGlava.id=MPRPorezi.id  inner join MPRStavke on MPRStavke.id=MPRPorezi.id and MPRStavke.BrStavke=MPRPorezi.BrStavke  inner join Artikli on Artikli.ID=MPRStavke.IDArtikla  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " and Artikli.Hrana=0  and MPRPorezi.VrstaPoreza=0  and Artikli.Vrsta <> 1  group by Stopa,Neoporezivo"
                        SqlPorezi5itd = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi  inner join MPRGlava on MPRGlava.id=MPRPorezi.id  inner join MPRStavke on MPRStavke.id=MPRPorezi.id and MPRStavke.BrStavke=MPRPorezi.BrStavke  inner join Artikli on Artikli.ID=MPRStavke.IDArtikla  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & "  and Artikli.Vrsta = 1  and MPRPorezi.VrstaPoreza=0  group by Stopa,Neoporezivo"
                        SqlPorezi4RSR = " Select x.PorezID,x.Naziv,sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID where VrstaPoreza=1 and MprPorezi.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") GROUP BY PorezID,Naziv,Stopa UNION ALL Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=1 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " GROUP BY PorezID,Naziv,Stopa)x GROUP BY x.PorezID,x.Naziv,x.Stopa"
                        ' Operator totals for a closed Z count only the bills themselves.
                        ' SqlOper2Usluga lists the MPRK part separately, once per MPRK match.
                        SqlOper2 = "Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MprPlacanja INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID LEFT JOIN Operateri on MprGlava.Operater=Operateri.ID where MprGlava.MT = " & MT & " And MprGlava.Kasa = " & Kasa & " and MprGlava.Z=" & Z & " AND Godina=" & Godina & " GROUP BY MprGlava.Operater,Operateri.ImeOperatera"
                        SqlOper2Usluga = "Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MPRPlacanja INNER join MPRGlava on MPRPlacanja.ID=MPRGlava.ID LEFT JOIN Operateri on MPRGlava.Operater=Operateri.ID inner join MPRK on MPRK.IDRacuna=MPRGlava.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " GROUP BY MPRGlava.Operater,Operateri.ImeOperatera"
                        SqlPopust = " Select sum(x.PopustKn) as PopustKn from (Select sum(MprStavke.Kolicina*MprStavke.MPC * MprStavke.popust/100) as PopustKn from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " ) and MPRStavke.Popust <> 0 UNION ALL Select sum(MprStavke.Kolicina*MprStavke.MPC * MprStavke.popust/100) as PopustKn from MPRStavke inner join MPRK on MPRK.IDRacuna=MPRStavke.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & "  and MPRStavke.Popust <> 0)x"
                        ' As for open bills, the closed-Z delivery total sums item amounts from
                        ' MPRStavke for bills with Dostava = 1.
                        SqlDostava = "Select sum(Iznos) as UkDostava from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " and Dostava = 1)"
                        SqlDostava2 = "Select MprGlava.Dostavljac, Dostavljaci.Ime, Sum(Iznos) as UkDostava from MPRPlacanja INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID LEFT JOIN Dostavljaci on MprGlava.Dostavljac=Dostavljaci.ID where MprGlava.MT = " & MT & " And MprGlava.Kasa = " & Kasa & " and MprGlava.Z=" & Z & " AND Godina=" & Godina & " and MprGlava.Dostava = 1 GROUP BY MprGlava.Dostavljac,Dostavljaci.Ime"
                        SqlAmbalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") UNION ALL Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke inner join MPRK on MPRK.IDRacuna=MPRStavke.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"
                        SqlPopustRacuna = " Select sum(x.PopustRacuna) as PopustRacuna from (Select Sum(MPRStavke.Kolicina * MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " UNION ALL Select Sum(MPRStavke.Kolicina * MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID inner join MPRK on MPRK.IDRacuna=MPRStavke.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"
                        ' Refunds for a closed Z are looked up under that Z and year.
                        SqlPovratPoreza = "Select sum (IznosPovrata) PovPor from PovratPoreza where mt=" & MT & " and Kasa=" & Kasa & " and Z=" & Z & " and Godina=" & Godina
                        ' Godina 0 falls back to the year of ZBO_Datum(MT) only in this guest
                        ' query. Every other closed-Z query filters on Godina as passed.
                        SqlBrojOsoba = "select sum(Broj_osoba) Uk from broj_osoba where year(prva_narudzba) = " & If(Godina = 0, ZBO_Datum(MT).Year, Godina) & " and mt=" & MT & " and brkase=" & Kasa & " and z= " & Z
                        If Remote = False Then
                            If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                                SqlRacuniBroj = "Select COUNT(ID) as UkRacuna from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina
                            End If
                        End If
                        ' The first-last query does not depend on the count setting. It is built
                        ' whenever the data are not Remote.
                        If Remote = False Then
                            SqlMaxZadnji = "Select MIN(BrRacuna) as Prvi, MAX(BrRacuna) as Zadnji from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina
                        End If
                        ' Drzava "2" prints fixed texts instead of resource strings. The same
                        ' choice repeats for most labels below.
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            ' The label is padded to 20 characters and the Z is right-aligned in
                            ' the remaining width, so with 42 characters per line Z 57 ends at
                            ' column 42. The text is added to Blok.
                            Blok &= "Št. zaključka (Z):".ToString.PadRight(20) & Z.ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                        Else
                            Blok &= My.Resources.Broj_obračuna_Z.ToString.PadRight(20) & Z.ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbNewLine
                        End If
                        For K As Integer = 1 To myPrinter.ZnakovaUredu
                            Blok &= "-"
                        Next
                        Blok &= vbNewLine

                        ' These are the same cash and refund reads as for open bills, filtered by
                        ' the Z and Godina arguments. Godina is used as passed, with no fall-back
                        ' to the fiscal year.
                        Try
                            'BLOK DA SE PROČITA POVRAT POREZA ZA Z--------------------------------------------------
                            DtPom = SelectResult("Select SUM(PovratPoreza.IznosPovrata) as PovratPoreza from PovratPoreza where PovratPoreza.MT = " & MT & " and PovratPoreza.Kasa= " & Kasa & " and PovratPoreza.Godina=" & Godina & " and PovratPoreza.Z=" & Z, False, Nothing)
                            If IsDBNull(DtPom.Rows(0).Item("PovratPoreza")) Then
                                PovratSaMinusa = 0
                            Else
                                PovratSaMinusa = CDec(DtPom.Rows(0).Item("PovratPoreza"))
                            End If
                            '--------------------------------------------------------------------------------------------

                            DtPom = SelectResult(" Select sum(x.UkGotovina) as UkGotovina from (Select sum(MPRPlacanja.Iznos) as UkGotovina from MPRPlacanja inner join MPRGlava on MPRGlava.id = MPRPlacanja.id where MPRGlava.MT = " & MT & " and MPRGlava.Kasa = " & Kasa & " and MPRPlacanja.IDPlacanja = 0 and MPRGlava.Godina=" & Godina & " and MPRGlava.Z=" & Z & " UNION ALL Select sum(MPRPlacanja.Iznos) as UkGotovina from MPRPlacanja inner join MPRGlava on MPRGlava.id = MPRPlacanja.id inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " and MPRPlacanja.IDPlacanja = 0)x", False, Nothing)
                            If IsDBNull(DtPom.Rows(0).Item("UkGotovina")) Then
                                UkGotovina = 0
                            Else
                                UkGotovina = CDec(DtPom.Rows(0).Item("UkGotovina"))
                            End If
                            ' For example, UkGotovina 800.00 with PovratSaMinusa 0 leaves 800.00.
                            ' A Polog row, if present, is added only when the drawer line prints.
                            StanjeUGotovini = UkGotovina - PovratSaMinusa
                            DalJeuFiskRacunu = True
                        Catch ex As Exception
                        End Try

                    Else
                        ' Both dates must differ from the "01011000" default. With only one of
                        ' them given, this branch builds nothing.
                        If DatumOD <> "01011000" And DatumDo <> "01011000" Then
                            ' IzrDatum turns the two argument strings into Dates. The queries then
                            ' use only the date part of each, formatted as yyyy-MM-dd.
                            Dim JedanDatum, ZadnjiDatum As Date
                            JedanDatum = IzrDatum(DatumOD)
                            ZadnjiDatum = IzrDatum(DatumDo)
                            ' RS_Sentenca 3 is shared with waiter mode. Waiter mode clears both
                            ' split flags, so only this date-range path can reach the per-day and
                            ' split sections.
                            RS_Sentenca = 3
                            ' Which strings get filled depends on the two flags, and the print
                            ' part tests the same flag pairs. The per-day forms return one row per
                            ' Datum, and the other forms return a single Brutto. SqlBezVirmana and
                            ' SqlSamoVirmani hold the per-day form when both flags are on, so they
                            ' must then be read only by the per-day printer.
                            If RazdvojiPrometPoDanima = True And RazdvojiVirmane = False Then

                                ' Style 126 turns the datetime into yyyy-mm-dd in the first ten
                                ' characters. The inner query groups by exact time, and the outer
                                ' query folds those rows into days. Bills at 10:15 and 18:40 on
                                ' the same day therefore come out as one row. The ISO text also
                                ' sorts in date order, which keeps ORDER BY x.Datum chronological.
                                SqlRacuniPoDanima = "SELECT x.Datum, SUM(x.Brutto) AS Brutto FROM (SELECT convert(VARCHAR(10),MPRGlava.Datum,126) as Datum, sum(Iznos) as Brutto from MPRPlacanja INNER JOIN dbo.MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID  where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' GROUP BY dbo.MPRGlava.Datum)x GROUP BY x.Datum ORDER BY x.Datum"
                            ElseIf RazdvojiPrometPoDanima = True And RazdvojiVirmane = True Then

                                ' These are per-day totals without virmani: the same folding into
                                ' days as above, limited to VrstePlacanja.Vrsta <> 3.
                                ' SqlSamoVirmani below is the same with Vrsta = 3.
                                SqlBezVirmana = "SELECT x.Datum, SUM(x.Brutto) AS Brutto FROM (SELECT convert(VARCHAR(10),MPRGlava.Datum,126) as Datum, sum(Iznos) as Brutto from MPRPlacanja INNER JOIN dbo.MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja  where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY dbo.MPRGlava.Datum)x GROUP BY x.Datum ORDER BY x.Datum"
                                SqlSamoVirmani = "SELECT x.Datum, SUM(x.Brutto) AS Brutto FROM (SELECT convert(VARCHAR(10),MPRGlava.Datum,126) as Datum, sum(Iznos) as Brutto from MPRPlacanja INNER JOIN dbo.MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja  where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY dbo.MPRGlava.Datum)x GROUP BY x.Datum ORDER BY x.Datum"
                                ' Even in per-day mode, the tax split queries give one table over
                                ' the whole range, not one per day.
                                SqlPoreziBezVirmana = "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY Stopa"
                                SqlPoreziSamoVirmani = " Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY Stopa"
                                SqlRSRBezVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                                SqlRSRSamoVirmani = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi  left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                            End If

                            ' This separate If covers the split without per-day output. With both
                            ' flags False, neither block runs and all the split strings stay
                            ' Nothing.
                            If RazdvojiPrometPoDanima = False And RazdvojiVirmane = True Then
                                ' The upper bound is the last day at 23:59:59, so bills from that
                                ' whole day count. The lower bound is midnight of the first day.
                                SqlBezVirmana = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta <> 3"
                                SqlSamoVirmani = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta = 3"
                                SqlPoreziBezVirmana = "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY Stopa"
                                SqlPoreziSamoVirmani = " Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY Stopa"
                                SqlRSRBezVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                                SqlRSRSamoVirmani = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi  left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                            End If

                            ' Range totals add the bills dated in the range and the payments
                            ' reached through MPRK for those bills, combined with UNION ALL.
                            SqlRacuni = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from MPRPlacanja where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "') UNION ALL Select sum(Iznos) as Brutto from MPRPlacanja inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "')x"
                            SqlPorezi1 = " Select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from MprPorezi where VrstaPoreza=0 and ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "') UNION ALL Select sum(Osnovica) as Netto from MprPorezi inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "')x"
                            SqlPorezi2 = " Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "') GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv UNION ALL Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv)x GROUP BY x.IDPlacanja,x.Naziv ORDER BY x.IDPlacanja"
                            SqlPorezi3 = "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' and MprGlava.Kupac <> 0 ) GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv  ORDER BY MPRPlacanja.IDPlacanja"
                            SqlPorezi4 = " Select sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa,x.Neoporezivo from (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi where VrstaPoreza=0 and ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "') GROUP BY Stopa,Neoporezivo UNION ALL Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' GROUP BY Stopa,Neoporezivo)x GROUP BY x.Stopa,x.Neoporezivo"
                            'sqlporezi5
                            SqlPorezi5 = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi  inner join MPRGlava on MPRGlava.id=MPRPorezi.id  inner join MPRStavke on MPRStavke.id=MPRPorezi.id and MPRStavke.BrStavke=MPRPorezi.BrStavke  inner join Artikli on Artikli.ID=MPRStavke.IDArtikla  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' and Artikli.Hrana=1  and MPRPorezi.VrstaPoreza=0  and Artikli.Vrsta <> 1  group by Stopa,Neoporezivo"
                            SqlPorezi5Usluga = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi  inner join MPRGlava on MPRGlava.id=MPRPorezi.id  inner join MPRStavke on MPRStavke.id=MPRPorezi.id and MPRStavke.BrStavke=MPRPorezi.BrStavke  inner join Artikli on Artikli.ID=MPRStavke.IDArtikla  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' and Artikli.Hrana=0  and MPRPorezi.VrstaPoreza=0  and Artikli.Vrsta <> 1  group by Stopa,Neoporezivo"
                            SqlPorezi5itd = " Select Sum(Osnovica) as Osn,sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi  inner join MPRGlava on MPRGlava.id=MPRPorezi.id  inner join MPRStavke on MPRStavke.id=MPRPorezi.id and MPRStavke.BrStavke=MPRPorezi.BrStavke  inner join Artikli on Artikli.ID=MPRStavke.IDArtikla  where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "'   and MPRPorezi.VrstaPoreza=0  and Artikli.Vrsta = 1  group by Stopa,Neoporezivo"

                            SqlPorezi4RSR = " Select x.PorezID,x.Naziv,sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID where VrstaPoreza=1 and MprPorezi.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "') GROUP BY PorezID,Naziv,Stopa UNION ALL Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=1 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' GROUP BY PorezID,Naziv,Stopa)x GROUP BY x.PorezID,x.Naziv,x.Stopa"
                            ' Range operator totals group MprGlava.Operater over every bill dated
                            ' in the range. The MPRK part is again left to SqlOper2Usluga.
                            SqlOper2 = "Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MPRPlacanja INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID LEFT JOIN Operateri on MprGlava.Operater=Operateri.ID where MprGlava.MT=" & MT & " AND MprGlava.Kasa=" & Kasa & " AND MprGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' GROUP BY MprGlava.Operater,Operateri.ImeOperatera"
                            SqlOper2Usluga = " Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MPRPlacanja INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID LEFT JOIN Operateri on MprGlava.Operater=Operateri.ID inner join MPRK on MPRK.IDRacuna=MPRGlava.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' GROUP BY MprGlava.Operater,Operateri.ImeOperatera"
                            SqlPopust = " Select sum(x.PopustKn) as PopustKn from (Select sum(Kolicina*MPC*MprStavke.Popust/100) as PopustKn from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' ) and MPRStavke.Popust <> 0 UNION ALL Select sum(Kolicina*MPC*MprStavke.Popust/100) as PopustKn from MPRStavke inner join MPRK on MPRK.IDRacuna=MPRStavke.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' and MPRStavke.Popust <> 0)x"
                            ' Date ranges have no delivery totals either; the empty strings skip
                            ' both delivery outputs.
                            SqlDostava = ""
                            SqlDostava2 = ""
                            SqlAmbalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "') UNION ALL Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke inner join MPRK on MPRK.IDRacuna=MPRStavke.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "')x"
                            SqlPopustRacuna = " Select sum(x.PopustRacuna) as PopustRacuna from (Select Sum(MPRStavke.Kolicina*MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID  where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "' UNION ALL Select Sum(MPRStavke.Kolicina*MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID inner join MPRK on MPRK.IDRacuna=MPRStavke.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "')x"
                            ' Range refunds are selected by the refund's own Datum, not by Z.
                            SqlPovratPoreza = "Select sum (IznosPovrata) PovPor from PovratPoreza where mt=" & MT & " and Kasa=" & Kasa & " and Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "'"
                            ' Guests are filtered both by the years of the two dates and by
                            ' prva_narudzba within the range. Any row inside the range also passes
                            ' the year test, so the range test alone decides which rows count.
                            SqlBrojOsoba = "select sum(Broj_osoba) Uk from broj_osoba where year(prva_narudzba) between " & JedanDatum.Year & " and " & ZadnjiDatum.Year & " and mt=" & MT & " and brkase=" & Kasa & " and prva_narudzba between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "'"
                            If Remote = False Then
                                If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                                    SqlRacuniBroj = "Select COUNT(ID) as UkRacuna from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "'"
                                End If
                                ' Over a range, Prvi and Zadnji are the smallest and largest
                                ' BrRacuna among all closed bills dated in it.
                                SqlMaxZadnji = "Select MIN(BrRacuna) as Prvi, MAX(BrRacuna) as Zadnji from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' AND '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "'"
                            End If

                            ' Date ranges never print the drawer block.
                            DalJeuFiskRacunu = False
                        End If
                    End If

                End If
            End If
            ' This is the running total for the per-day tables. The total is reset before the
            ' virmani table, so each section ends with its own sum.
            Dim UkBruttoMPRPoPlacanju As Decimal = 0
            'ukupni brutto promet po dnevima
            If RS_Sentenca = 3 And RazdvojiPrometPoDanima = True And RazdvojiVirmane = False Then
                ' SqlRacuniPoDanima returns one row per day in date order. An empty result prints
                ' neither the heading nor the closing total.
                DtPom = SelectResult(SqlRacuniPoDanima, False, Nothing)
                If DtPom.Rows.Count > 0 Then
                    ' Drzava "2" uses the fixed heading text. Any other value uses the resource
                    ' string.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        POS_Sredina("BRUTTO PROMET-SVI NAČINI PLAČIL", False, myPrinter.ZnakovaUredu, False, False)
                    Else
                        POS_Sredina(My.Resources.BRUTTO_PROMET_SVE_VRSTE_PLAĆAN, False, myPrinter.ZnakovaUredu, False, False)
                    End If
                    POSCrtaWIN(False)
                    ' This header pairs the date column at the left with the total column at the
                    ' right, the same layout as the day lines below.
                    p.Write(My.Resources.Datum3)
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        POSDesno("Skupaj:")
                    Else
                        POSDesno(My.Resources.Ukupno5)
                    End If
                    POSCrtaWIN(False)
                    ' Each day line shows the Datum text from the query, parsed back by
                    ' Convert.ToDateTime, followed by that day's total. A NULL total counts as 0.
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Brutto")) = True Then
                            BrutoPromet = 0
                        Else
                            BrutoPromet = CDec(DtPom.Rows(I).Item("Brutto"))
                        End If
                        ' The total adds the printed day amounts, with NULL days counted as 0.
                        UkBruttoMPRPoPlacanju += BrutoPromet
                        p.Write(Format(Convert.ToDateTime(DtPom.Rows(I).Item("Datum")), "dd.MM.yyyy"))
                        POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                        POSCrtaWIN(False)
                    Next
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("SKUPAJ:")
                    Else
                        p.Write(My.Resources.UKUPNO)
                    End If
                    ' The closing total equals the sum of the lines above it, so days of 100.00
                    ' and 250.50 print 350.50.
                    POSDesno(Format(UkBruttoMPRPoPlacanju, "#,##0.00").ToString)
                    POSCrtaWIN(False)
                End If
            ElseIf RS_Sentenca = 3 And RazdvojiPrometPoDanima = True And RazdvojiVirmane = True Then
                ' Two per-day tables follow, without virmani and then virmani only. Each prints
                ' only when its own query returns rows.
                DtPom = SelectResult(SqlBezVirmana, False, Nothing)
                If DtPom.Rows.Count > 0 Then
                    POS_Sredina(My.Resources.BRUTTO_PROMET_SVE_OSIM_VIRMANA, False, myPrinter.ZnakovaUredu, False, False)
                    POSCrtaWIN(False)
                    p.Write(My.Resources.Datum3)
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        POSDesno("Skupaj:")
                    Else
                        POSDesno(My.Resources.Ukupno5)
                    End If
                    POSCrtaWIN(False)
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Brutto")) = True Then
                            BrutoPromet = 0
                        Else
                            BrutoPromet = CDec(DtPom.Rows(I).Item("Brutto"))
                        End If
                        UkBruttoMPRPoPlacanju += BrutoPromet
                        p.Write(Format(Convert.ToDateTime(DtPom.Rows(I).Item("Datum")), "dd.MM.yyyy"))
                        POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                        POSCrtaWIN(False)
                    Next
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("SKUPAJ:")
                    Else
                        p.Write(My.Resources.UKUPNO)
                    End If
                    POSDesno(Format(UkBruttoMPRPoPlacanju, "#,##0.00").ToString)
                    POSCrtaWIN(False)
                End If
                ' The virmani table is queried even when the first table was empty, so each half
                ' stands on its own.
                DtPom = SelectResult(SqlSamoVirmani, False, Nothing)
                If DtPom.Rows.Count > 0 Then
                    ' The total is reset here so the virmani total does not include the previous
                    ' section.
                    UkBruttoMPRPoPlacanju = 0
                    POS_Sredina(My.Resources.BRUTTO_PROMET_VIRMANI, False, myPrinter.ZnakovaUredu, False, False)
                    POSCrtaWIN(False)
                    p.Write(My.Resources.Datum3)
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        POSDesno("Skupaj:")
                    Else
                        POSDesno(My.Resources.Ukupno5)
                    End If
                    POSCrtaWIN(False)
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Brutto")) = True Then
                            BrutoPromet = 0
                        Else
                            BrutoPromet = CDec(DtPom.Rows(I).Item("Brutto"))
                        End If
                        UkBruttoMPRPoPlacanju += BrutoPromet
                        p.Write(Format(Convert.ToDateTime(DtPom.Rows(I).Item("Datum")), "dd.MM.yyyy"))
                        POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                        POSCrtaWIN(False)
                    Next
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("SKUPAJ:")
                    Else
                        p.Write(My.Resources.UKUPNO)
                    End If
                    POSDesno(Format(UkBruttoMPRPoPlacanju, "#,##0.00").ToString)
                    POSCrtaWIN(False)
                End If
            End If
            'ukupni brutto promet po dnevima
            'GET BRUTTO PROMET
            DtPom = SelectResult(SqlRacuni, False, Nothing)
            ' The outer sum always returns one row, even with no bills. A NULL there is printed as
            ' 0.00.
            If IsDBNull(DtPom.Rows(0).Item("Brutto")) = True Then
                BrutoPromet = 0
            Else
                BrutoPromet = CDec(DtPom.Rows(0).Item("Brutto"))
            End If
            p.Write(My.Resources.Brutto_promet)
            ' The colon goes to a fixed x position and POSDesno right-aligns the value. A label
            ' longer than that position overlaps the colon.
            p.CurrentX = 2000 : p.Write(":")
            POSDesno(Format(BrutoPromet, "#,##0.00").ToString)

            ' This block reads the single-row forms of SqlBezVirmana and SqlSamoVirmani. It runs
            ' only when per-day output is off, which is the case in which those strings were built
            ' as single-row queries.
            If (RS_Sentenca = 2 Or RS_Sentenca = 3) And RazdvojiVirmane = True And RazdvojiPrometPoDanima = False Then
                DtPom = SelectResult(SqlBezVirmana, False, Nothing)
                ' In the single-row form a NULL means nothing matched, and it prints as 0.00.
                If IsDBNull(DtPom.Rows(0).Item("Brutto")) = True Then
                    BrutoPromet = 0
                Else
                    BrutoPromet = CDec(DtPom.Rows(0).Item("Brutto"))
                End If
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Write("Brutto promet brez virmana")
                Else
                    p.Write(My.Resources.Brutto_promet_bez_virmana)
                End If
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(Format(BrutoPromet, "#,##0.00").ToString)

                DtPom = SelectResult(SqlSamoVirmani, False, Nothing)
                If IsDBNull(DtPom.Rows(0).Item("Brutto")) = True Then
                    BrutoPromet = 0
                Else
                    BrutoPromet = CDec(DtPom.Rows(0).Item("Brutto"))
                End If
                p.Write(My.Resources.Brutto_promet_samo_virmani)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
            End If

            'GET NETTO PROMET
            If mSUSPDV <> 0 Then
                ' mSUSPDV <> 0 also gates the VrstaPoreza 0 rate tables further down. With mSUSPDV
                ' 0, only gross amounts, discounts and the VrstaPoreza 1 tables print.
                DtPom = SelectResult(SqlPorezi1, False, Nothing)
                If IsDBNull(DtPom.Rows(0).Item("Netto")) = True Then
                    BrutoPromet = 0
                Else
                    BrutoPromet = CDec(DtPom.Rows(0).Item("Netto"))
                End If
                p.Write(My.Resources.Netto_promet)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
            End If

            'GET RAČUN POPUST
            Dim DecPopustRacuna As Decimal = 0
            ' BrutoPromet is reused as a scratch value for every amount below. Only its last
            ' assignment before each print matters.
            DtPom = SelectResult(SqlPopustRacuna, False, Nothing)
            If IsDBNull(DtPom.Rows(0).Item("PopustRacuna")) = True Then
                DecPopustRacuna = 0
            Else
                DecPopustRacuna = CDec(DtPom.Rows(0).Item("PopustRacuna"))
            End If
            ' The bill discount line is left out when the sum is 0, which includes the case where
            ' no bill carries a discount.
            If DecPopustRacuna <> 0 Then
                p.Write(My.Resources.Popust_računa1)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(Format(DecPopustRacuna, "#,##0.00").ToString)
            End If

            'GET STAVKA POPUST
            DtPom = SelectResult(SqlPopust, False, Nothing)
            If IsDBNull(DtPom.Rows(0).Item("PopustKn")) = True Then
                BrutoPromet = 0
            Else
                BrutoPromet = CDec(DtPom.Rows(0).Item("PopustKn"))
            End If
            ' The item discount line follows the same rule: a total of 0 prints nothing.
            If BrutoPromet <> 0 Then
                p.Write(My.Resources.Popust_stavaka1)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
            End If
            ' The total discount prints only when both kinds occur, so an item discount of 3.00
            ' plus a bill discount of 1.70 gives 4.70. When one of them is 0, the single line
            ' above already is the total.
            If BrutoPromet <> 0 And DecPopustRacuna <> 0 Then
                p.Write(My.Resources.Ukupno_popust)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(Format(BrutoPromet + DecPopustRacuna, "#,##0.00").ToString)
            End If


            'GET DOSTAVA
            If GetSetting(myEXEname, "Param", "ObracunDostavljaci", "1") = "1" Then
                ' Here the setting is compared as the text "1", while the per-deliverer section
                ' later passes the same setting through CBool. A value such as "2" therefore turns
                ' that section on but not this line.
                If SqlDostava <> "" Then
                    DtPom = SelectResult(SqlDostava, False, Nothing)
                    If IsDBNull(DtPom.Rows(0).Item("UkDostava")) = True Then
                        BrutoPromet = 0
                    Else
                        BrutoPromet = CDec(DtPom.Rows(0).Item("UkDostava"))
                    End If
                    p.Write(My.Resources.Ukupno_dostava)
                    p.CurrentX = 2000 : p.Write(":")
                    POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                End If
            End If

            'GET PROMET AMBALAŽA
            DtPom = SelectResult(SqlAmbalaza, False, Nothing)
            If IsDBNull(DtPom.Rows(0).Item("Ambalaza")) = True Then
                BrutoPromet = 0
            Else
                BrutoPromet = CDec(DtPom.Rows(0).Item("Ambalaza"))
            End If
            ' Unlike the discount lines, the Ambalaza line always prints, showing 0.00 when
            ' nothing matched.
            p.Write(My.Resources.Ambalaža0)
            p.CurrentX = 2000 : p.Write(":")
            POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
            'GET UKUPAN BROJ RAČUNA
            If SqlRacuniBroj <> "" Then
                DtPom = SelectResult(SqlRacuniBroj, False, Nothing)
                If IsDBNull(DtPom.Rows(0).Item("UkRacuna")) = True Then
                    BrutoPromet = 0
                Else
                    ' COUNT never returns NULL, so the check only mirrors the other reads. A
                    ' Decimal made from a count prints without decimals, for example 37.
                    BrutoPromet = CDec(DtPom.Rows(0).Item("UkRacuna"))
                End If
                p.Write(My.Resources.Izdanih_računa)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(BrutoPromet.ToString)
            End If
            'GET UKUPAN BROJ GOSTIJU
            If SqlBrojOsoba <> "" Then
                ' SqlBrojOsoba stays "" in waiter mode, so no guest line is printed there.
                DtPom = SelectResult(SqlBrojOsoba, False, Nothing)
                If IsDBNull(DtPom.Rows(0).Item("Uk")) = True Then
                    BrutoPromet = 0
                Else
                    BrutoPromet = CDec(DtPom.Rows(0).Item("Uk"))
                End If
                p.Write(My.Resources.Gosti0)
                p.CurrentX = 2000 : p.Write(":")
                POSDesno(BrutoPromet.ToString)
            End If
            'GET ZADNJI I PRVI RAČUN
            If SqlMaxZadnji <> "" Then
                Dim Prvi As Integer = 0, Zadnji As Integer = 0
                DtPom = SelectResult(SqlMaxZadnji, False, Nothing)
                ' MIN and MAX return NULL when no bill matches. Both values then become 0, and the
                ' line prints 0-0.
                If IsDBNull(DtPom.Rows(0).Item("Prvi")) = True Then
                    Prvi = 0
                Else
                    Prvi = CInt(DtPom.Rows(0).Item("Prvi"))
                End If
                If IsDBNull(DtPom.Rows(0).Item("Zadnji")) = True Then
                    Zadnji = 0
                Else
                    Zadnji = CInt(DtPom.Rows(0).Item("Zadnji"))
                End If
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Write("Izdani računi")
                Else
                    p.Write(My.Resources.Brojevi_računa)
                End If
                p.CurrentX = 2000 : p.Write(":")
                ' For example, Prvi 1021 and Zadnji 1058 print as 1021-1058.
                POSDesno(Prvi.ToString & "-" & Zadnji.ToString)
            End If

            POSCrtaWIN(False)
            'GET POVRAT POREZA
            Try
                ' Errors in this block are swallowed, so the rest of the report still prints if
                ' the refund lookup fails.
                DtPom = SelectResult(SqlPovratPoreza, False, Nothing)
                ' The refund line prints only when at least one PovratPoreza row matched. A
                ' matching total of 0.00 still prints.
                If IsDBNull(DtPom.Rows(0).Item("PovPor")) = False Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("Povrat davka")
                    Else
                        p.Write(My.Resources.Povrat_poreza)
                    End If
                    p.CurrentX = 2000 : p.Write(":")
                    POSDesno(Format(DtPom.Rows(0).Item("PovPor"), "#,##0.00").ToString)
                    POSCrtaWIN(False)
                End If
            Catch ex As Exception
            End Try

            'GET UKUPNO U LADICI
            If DalJeuFiskRacunu = True Then
                ' RezUkupnoLadica holds the Polog amount added to StanjeUGotovini for the drawer
                ' line.
                Dim RezUkupnoLadica As Decimal = 0
                Dim DtPomPolog As DataTable = Nothing
                ' Only the first Polog row for this MT and Kasa is used. When there is no row, the
                ' float line is not printed and the float counts as 0.
                DtPomPolog = SelectResult("Select Polog from Polog where MT=" & MT & " and Kasa=" & Kasa, False, Nothing)
                If DtPomPolog.Rows.Count > 0 Then
                    ' CDec of a NULL Polog throws here, which ends the report through the outer
                    ' handler.
                    RezUkupnoLadica = CDec(DtPomPolog.Rows(0).Item("Polog"))
                    p.Write(My.Resources.Polog0)
                    p.CurrentX = 2000 : p.Write(":")
                    POSDesno(Format(DtPomPolog.Rows(0).Item("Polog"), "#,##0.00").ToString)
                    POSCrtaWIN(False)
                Else
                    RezUkupnoLadica = 0
                End If
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Write("Ukupno v ladici")
                Else
                    p.Write(My.Resources.Ukupno_u_ladici)
                End If
                p.CurrentX = 2000 : p.Write(":")
                ' The drawer total is cash after refunds plus the float, so 1,200.00 + 200.00 =
                ' 1,400.00. Without a Polog row, the float counts as 0.
                POSDesno(Format(StanjeUGotovini + RezUkupnoLadica, "#,##0.00").ToString)
                POSCrtaWIN(False)
            End If
            ' ObracunNaciniPlacanja defaults to "1".
            If GetSetting(myEXEname, "Param", "ObracunNaciniPlacanja", "1") = "1" Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ' Blok is reassigned here, so any Z or shift text built into it earlier is
                    ' replaced.
                    Blok = POS_Sredina("RAZČLENITEV PO NAČINI PLAČIL", False, myPrinter.ZnakovaUredu, False, False)
                Else
                    Blok = POS_Sredina(My.Resources.RAZRADA_PO_NAČINIMA_PLAĆANJA, False, myPrinter.ZnakovaUredu, False, False)
                End If
                POSCrtaWIN(False)
                ' The rows come ordered by IDPlacanja, so the payment kinds always print in id
                ' order.
                DtPom = SelectResult(SqlPorezi2, False, Nothing)
                For I As Integer = 0 To DtPom.Rows.Count - 1
                    If IsDBNull(DtPom.Rows(I).Item("Netto")) = True Then
                        BrutoPromet = 0
                    Else
                        BrutoPromet = CDec(DtPom.Rows(I).Item("Netto"))
                    End If
                    ' Only the first 19 characters of the payment name are printed.
                    p.Write(Mid(DtPom.Rows(I).Item("Naziv"), 1, 19).ToString)
                    p.CurrentX = 2000 : p.Write(":")
                    POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                Next
                POSCrtaWIN(False)
                ' R1naObracunima defaults to "0". The second table repeats the breakdown for bills
                ' with a customer only.
                If GetSetting(myEXEname, "Param", "R1naObracunima", "0") = "1" Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Blok = POS_Sredina("RAZČLENITEV PO NAČINI PLAČIL (R1/R2)", False, myPrinter.ZnakovaUredu, False, False)
                    Else
                        Blok = POS_Sredina(My.Resources.RAZRADA_PO_NAČINIMA_PLAĆANJA_R, False, myPrinter.ZnakovaUredu, False, False)
                    End If
                    POSCrtaWIN(False)
                    ' Only bills with Kupac <> 0 count, and in every mode only the bills
                    ' themselves, without the RacuniK or MPRK part. For the same payment kind,
                    ' this table can therefore show less than the main one.
                    DtPom = SelectResult(SqlPorezi3, False, Nothing)
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Netto")) = True Then
                            BrutoPromet = 0
                        Else
                            BrutoPromet = CDec(DtPom.Rows(I).Item("Netto"))
                        End If
                        p.Write(Mid(DtPom.Rows(I).Item("Naziv"), 1, 19).ToString)
                        p.CurrentX = 2000 : p.Write(":")
                        POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                    Next
                    POSCrtaWIN(False)
                End If
            End If
            ' Waiter settlements stop after the payment breakdown and print no staff, delivery or
            ' tax sections.
            If ObrKonobara = False Then
                ' ObracunDjelatnici defaults to "1".
                If GetSetting(myEXEname, "Param", "ObracunDjelatnici", "1") = "1" Then
                    'GET DJELATNIKE
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Blok = POS_Sredina("RAZČLENITEV PO UPORABNIKI", False, myPrinter.ZnakovaUredu, False, False)
                    Else
                        Blok = POS_Sredina(My.Resources.RAZRADA_PO_DJELATNICIMA_IZDANI, False, myPrinter.ZnakovaUredu, False, False)
                    End If
                    POSCrtaWIN(False)
                    'GET PROMET PO DJELATNICIMA
                    DtPom = SelectResult(SqlOper2, False, Nothing)
                    ' Each operator row prints its name and amount. When
                    ' RazradaVrstaPlacanjaOperatera is "1", that operator's own payment rows
                    ' follow directly beneath it.
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Izn")) = True Then
                            BrutoPromet = 0
                        Else
                            BrutoPromet = CDec(DtPom.Rows(I).Item("Izn"))
                        End If
                        ' The LEFT JOIN leaves ImeOperatera NULL for an operator id missing from
                        ' Operateri, and that row prints as "???".
                        p.Write(IIf(IsDBNull(DtPom.Rows(I).Item("ImeOperatera")), "???", DtPom.Rows(I).Item("ImeOperatera")).ToString)
                        p.CurrentX = 2000 : p.Write(":")
                        POSDesno(Format(BrutoPromet, "#,##0.00").ToString)

                        'if za ispis promeda po djelatnicima po načinima plačanja
                        If GetSetting(myEXEname, "Param", "RazradaVrstaPlacanjaOperatera", "0") = "1" Then
                            Dim rekPlacanjeDjelatnici As DataTable = Nothing
                            ' RS_Sentenca picks the tables. A value of 0 reads open bills, and 3
                            ' reads the date range, parsed again from DatumOD and DatumDo. Any
                            ' other value reads Z and Godina in the MPR tables.
                            If RS_Sentenca = 0 Then
                                ' The operator id from SqlOper2 is matched against
                                ' RacuniG.Konobar, so the rows beneath an operator are the
                                ' payments of bills where that id is Konobar. This query reads
                                ' neither StrDatumOB nor the RacuniK part.
                                rekPlacanjeDjelatnici = SelectResult("Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID IN (Select ID from RacuniG where Konobar=" & DtPom.Rows(I).Item("Operater") & " AND MT=" & MT & " AND Kasa=" & Kasa & ")" & " GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv ORDER BY RacuniP.IDPlacanja", False, Nothing)
                            ElseIf RS_Sentenca = 3 Then
                                ' The dates are parsed again because JedanDatum and ZadnjiDatum
                                ' from the query-building branch are out of scope here.
                                Dim JedanDatum, ZadnjiDatum As Date
                                JedanDatum = IzrDatum(DatumOD)
                                ZadnjiDatum = IzrDatum(DatumDo)
                                rekPlacanjeDjelatnici = SelectResult("Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MPRGlava where Konobar=" & DtPom.Rows(I).Item("Operater") & " AND MT=" & MT & " AND Kasa=" & Kasa & " and MPRGlava.Datum between '" & Format(JedanDatum, "yyyy-MM-dd") & "' and '" & Format(ZadnjiDatum, "yyyy-MM-dd 23:59:59") & "')" & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv ORDER BY MPRPlacanja.IDPlacanja", False, Nothing)
                            Else
                                ' The Else serves RS_Sentenca 2, a closed Z, and filters by Z and
                                ' Godina as passed.
                                rekPlacanjeDjelatnici = SelectResult("Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MPRGlava where Konobar=" & DtPom.Rows(I).Item("Operater") & " AND MT=" & MT & " AND Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & ")" & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv ORDER BY MPRPlacanja.IDPlacanja", False, Nothing)
                            End If
                            ' An operator with no bills as Konobar gets no payment rows and no
                            ' closing rule.
                            If rekPlacanjeDjelatnici.Rows.Count > 0 Then
                                For J As Integer = 0 To rekPlacanjeDjelatnici.Rows.Count - 1
                                    If IsDBNull(rekPlacanjeDjelatnici.Rows(J).Item("Netto")) = True Then
                                        BrutoPromet = 0
                                    Else
                                        BrutoPromet = CDec(rekPlacanjeDjelatnici.Rows(J).Item("Netto"))
                                    End If
                                    ' The payment name prints in full here, unlike the main
                                    ' breakdown, which cuts it to 19 characters.
                                    p.Write(rekPlacanjeDjelatnici.Rows(J).Item("Naziv").ToString)
                                    p.CurrentX = 2000 : p.Write(":")
                                    POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                                Next
                                POSCrtaWIN(False)
                            End If
                        End If
                        'if za ispis promeda po djelatnicima po načinima plačanja kraj

                    Next
                    ' This rule closes the operator list before the optional breakdown by item.
                    POSCrtaWIN(False)
                    ' This loop reads DtPom while it still holds the SqlOper2 result from the
                    ' section above. The loop in between only fills rekPlacanjeDjelatnici. Any
                    ' query assigned to DtPom between the two loops would change which operators
                    ' are listed here.
                    If GetSetting(myEXEname, "Param", "RazradaDjelatnikaPoUcinku", "0") = "1" Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            Blok = POS_Sredina("RAZČLENITEV PO UPORABNIKI", False, myPrinter.ZnakovaUredu, False, False)
                        Else
                            Blok = POS_Sredina(My.Resources.RAZRADA_DJELATNIKA_PO_UČINKU, False, myPrinter.ZnakovaUredu, False, False)
                        End If

                        POSCrtaWIN(False)
                        ' In this section the operator name is output on its own, with no amount
                        ' beside it.
                        For L As Integer = 0 To DtPom.Rows.Count - 1
                            p.Print(IIf(IsDBNull(DtPom.Rows(L).Item("ImeOperatera")), "???", DtPom.Rows(L).Item("ImeOperatera")).ToString)
                            If GetSetting(myEXEname, "Param", "RazradaVrstaPlacanjaOperatera", "0") = "1" Then
                                'razrada po načinima plačanja
                                Dim rekVrstePlacanjaDjelatnik As DataTable = Nothing
                                ' For each operator, items sold by that operator (RacuniS.idoper)
                                ' are valued after both discounts. For example, 2 × 10.00 × 0.85 ×
                                ' 0.90 = 15.30. The result is grouped by payment kind name, and
                                ' max(Popust) in the inner query is just that bill's own discount.
                                ' Only the open-bill mode builds this query. In other modes the
                                ' table stays Nothing, and the check below skips the rows.
                                If RS_Sentenca = 0 Then rekVrstePlacanjaDjelatnik = SelectResult(" select x.Naziv, SUM(RacuniS.kolicina*RacuniS.mpc *(1-RacuniS.Popust/100) * (1-x.PopustG/100)) as Netto from (Select RacuniG.ID, max(RacuniG.Popust) as PopustG,VrstePlacanja.Naziv, RacuniP.IDPlacanja from RacuniP inner join RacuniG on RacuniG.ID=RacuniP.ID  LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID  where RacuniP.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & ") " & " GROUP BY RacuniG.ID,RacuniP.IDPlacanja, VrstePlacanja.Naziv)x" & " inner join RacuniS on RacuniS.ID=x.ID" & " where RacuniS.idoper=" & DtPom.Rows(L).Item("Operater") & " group by x.Naziv", False, Nothing)
                                ' Outside open-bill mode the table is Nothing, and this check
                                ' skips the rows.
                                If Not IsNothing(rekVrstePlacanjaDjelatnik) Then
                                    If rekVrstePlacanjaDjelatnik.Rows.Count > 0 Then
                                        For J As Integer = 0 To rekVrstePlacanjaDjelatnik.Rows.Count - 1
                                            If IsDBNull(rekVrstePlacanjaDjelatnik.Rows(J).Item("Netto")) = True Then
                                                BrutoPromet = 0
                                            Else
                                                BrutoPromet = CDec(rekVrstePlacanjaDjelatnik.Rows(J).Item("Netto"))
                                            End If
                                            p.Write(rekVrstePlacanjaDjelatnik.Rows(J).Item("Naziv").ToString)
                                            p.CurrentX = 2000 : p.Write(":")
                                            POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                                        Next
                                        POSCrtaWIN(False)
                                    End If
                                End If
                            End If
                        Next
                        ' With the breakdown on, rules follow each operator's payment rows. The
                        ' single rule here closes only the plain list.
                        If GetSetting(myEXEname, "Param", "RazradaVrstaPlacanjaOperatera", "0") = "0" Then POSCrtaWIN(False)
                        ' In Visual Basic, a string compared with Nothing is equal to it when the
                        ' string is empty. This test therefore passes only for a non-empty query.
                        If SqlOper2Usluga <> Nothing Then
                            POSCrtaWIN(False)
                            ' DtPom is replaced here, and nothing after this point uses the
                            ' operator list.
                            DtPom = SelectResult(SqlOper2Usluga, False, Nothing)
                            ' These rows show per operator only the payments of bills reached
                            ' through RacuniK or MPRK. A missing operator name prints as "???".
                            For L As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(L).Item("Izn")) = True Then
                                    BrutoPromet = 0
                                Else
                                    BrutoPromet = CDec(DtPom.Rows(L).Item("Izn"))
                                End If
                                p.Write(IIf(IsDBNull(DtPom.Rows(L).Item("ImeOperatera")), "???", DtPom.Rows(L).Item("ImeOperatera")).ToString)
                                p.CurrentX = 2000 : p.Write(":")
                                POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                            Next
                            POSCrtaWIN(False)
                        End If
                    End If
                End If
                ' CBool reads the setting text, so "1" gives True and "0" gives False. A text that
                ' is neither a number nor True/False would throw and end the report through the
                ' outer handler.
                If CBool(GetSetting(myEXEname, "Param", "ObracunDostavljaci", "1")) Then
                    'GET DELIVERY ALONE
                    If SqlDostava2 <> "" Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            Blok = POS_Sredina("RAZČLENITEV PO DOSTAVLJAČIMA", False, myPrinter.ZnakovaUredu, False, False)
                        Else
                            Blok = POS_Sredina(My.Resources.RAZRADA_PO_DOSTAVLJAČIMA, False, myPrinter.ZnakovaUredu, False, False)
                        End If
                        POSCrtaWIN(False)
                        ' Per-deliverer totals are grouped by Dostavljac, and a deliverer id
                        ' missing from Dostavljaci prints as "???".
                        DtPom = SelectResult(SqlDostava2, False, Nothing)
                        For I As Integer = 0 To DtPom.Rows.Count - 1
                            If IsDBNull(DtPom.Rows(I).Item("UkDostava")) = True Then
                                BrutoPromet = 0
                            Else
                                BrutoPromet = CDec(DtPom.Rows(I).Item("UkDostava"))
                            End If
                            p.Write(IIf(IsDBNull(DtPom.Rows(I).Item("Ime")), "???", DtPom.Rows(I).Item("Ime")).ToString)
                            p.CurrentX = 2000 : p.Write(":")
                            POSDesno(Format(BrutoPromet, "#,##0.00").ToString)
                        Next
                        POSCrtaWIN(False)
                    End If
                End If

                ' Shift settlements skip the rate tables. The drink, food and service tables below
                ' still print when their setting is on.
                If ObracunSmjene = False Then
                    ' With the virman split off, one table per tax kind is printed. With it on,
                    ' each table is printed twice, once for each side of the split.
                    If RazdvojiVirmane = False Then
                        ' The main rate table and its header print only when mSUSPDV is non-zero.
                        ' The VrstaPoreza 1 block after it does not check mSUSPDV.
                        If mSUSPDV <> 0 Then
                            'GET POREZI
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                Blok = POS_Sredina("PREGLED DAVKA", False, myPrinter.ZnakovaUredu, False, False)
                            Else
                                Blok = POS_Sredina(My.Resources.REKAPITULACIJA_POREZA0, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                p.Write("DDV")
                                ' Subtracting the text width right-aligns the header at the same x
                                ' as the base amounts below.
                                p.CurrentX = 2000 - p.TextWidth("Osnova")
                                p.Write("Osnova")
                                POSDesno("Obrač.DDV")
                            Else
                                p.Write(My.Resources.STOPA)
                                p.CurrentX = 2000 - p.TextWidth(My.Resources.Osnovica)
                                p.Write(My.Resources.Osnovica)
                                POSDesno(My.Resources.Porez)
                            End If
                            POSCrtaWIN(False)
                            ' Each row of SqlPorezi4 is one Stopa and Neoporezivo pair with its
                            ' base and tax, summed over the bills and the RacuniK part.
                            DtPom = SelectResult(SqlPorezi4, False, Nothing)
                            For I As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                                If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                                ' Rows with Neoporezivo set print the exempt label instead of a
                                ' rate, with the same base and tax columns.
                                If DtPom.Rows(I).Item("Neoporezivo") = False Then
                                    ' Stopa prints with two decimals and a percent sign, so a
                                    ' Stopa of 25 shows as 25.00 % in a culture that uses a dot
                                    ' for decimals.
                                    p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                                    ' Subtracting the text width makes bases of any length end at
                                    ' x 2000, so 12.50 and 1,234.50 share a right edge.
                                    p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                    p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                    POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                                Else
                                    p.Write(My.Resources.NEOPOREZIVO)
                                    p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                    p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                    POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                                End If
                            Next
                        End If
                        'OPOREZIVI POTROŠAČKI
                        DtPom = SelectResult(SqlPorezi4RSR, False, Nothing)
                        ' The consumption tax block prints only when VrstaPoreza 1 rows exist.
                        If DtPom.Rows.Count > 0 Then

                            p.Print()
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                Blok = POS_Sredina("PREGLED DAVKA NA POTROŠNJU", False, myPrinter.ZnakovaUredu, False, False)
                            Else
                                Blok = POS_Sredina(My.Resources.POREZ_NA_POTROŠNJU, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                            POSCrtaWIN(False)
                            For I As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                                If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                                p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                                ' The rate goes at the left and the name, cut to 12 characters, at
                                ' x 800. The base is right-aligned at x 3000 and the tax at the
                                ' right edge. A name wider than the gap runs into the base column.
                                p.CurrentX = 800 : p.Write(Left(DtPom.Rows(I).Item("Naziv").ToString, 12).ToString)
                                p.CurrentX = 3000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                            Next
                        End If
                        ' The rule closes the tax block even when the VrstaPoreza 1 table printed
                        ' nothing.
                        POSCrtaWIN(False)
                    Else
                        ' In the split branch, the VrstaPoreza 0 tables read SqlPoreziBezVirmana
                        ' and SqlPoreziSamoVirmani. Only the closed-Z and date-range modes build
                        ' these, and only when RazdvojiVirmane is True.
                        If mSUSPDV <> 0 Then
                            'GET POREZI
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                Blok = POS_Sredina("PREGLED DAVKA BEZ VIRMANA", False, myPrinter.ZnakovaUredu, False, False)
                            Else
                                Blok = POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_BEZ_VIRM, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                            POSCrtaWIN(False)
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                p.Write("DDV")
                                p.CurrentX = 2000 - p.TextWidth("Osnova")
                                p.Write("Osnova")
                                POSDesno("Obrač.DDV")
                            Else
                                p.Write(My.Resources.STOPA)
                                p.CurrentX = 2000 - p.TextWidth(My.Resources.Osnovica)
                                p.Write(My.Resources.Osnovica)
                                POSDesno(My.Resources.Porez)
                            End If
                            POSCrtaWIN(False)
                            DtPom = SelectResult(SqlPoreziBezVirmana, False, Nothing)
                            For I As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                                If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                                ' The split tables carry no Neoporezivo column, so every row
                                ' prints as a rate, with no exempt label.
                                p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                                p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                            Next
                            POSCrtaWIN(False)
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                Blok = POS_Sredina("PREGLED DAVKA SAMO VIRMANI", False, myPrinter.ZnakovaUredu, False, False)
                            Else
                                Blok = POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_SAMO_VIR, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                            POSCrtaWIN(False)
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                p.Write("DDV")
                                p.CurrentX = 2000 - p.TextWidth("Osnova")
                                p.Write("Osnova")
                                POSDesno("Obrač.DDV")
                            Else
                                p.Write(My.Resources.STOPA)
                                p.CurrentX = 2000 - p.TextWidth(My.Resources.Osnovica)
                                p.Write(My.Resources.Osnovica)
                                POSDesno(My.Resources.Porez)
                            End If
                            POSCrtaWIN(False)
                            DtPom = SelectResult(SqlPoreziSamoVirmani, False, Nothing)
                            For I As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                                If IsDBNull(DtPom.Rows(I)(My.Resources.Porez)) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                                p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                                p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                            Next
                        End If
                        'OPOREZIVI POTROŠAČKI
                        DtPom = SelectResult(SqlRSRBezVirmana, False, Nothing)
                        ' Each VrstaPoreza 1 table prints only when its query has rows, so a side
                        ' without such tax leaves no heading.
                        If DtPom.Rows.Count > 0 Then

                            p.Print()
                            POSCrtaWIN(False)
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                Blok = POS_Sredina("PREGLED DAVKA NA POTROŠNJU BEZ VIRMANA", False, myPrinter.ZnakovaUredu, False, False)
                            Else
                                Blok = POS_Sredina(My.Resources.POREZ_NA_POTROŠNJU_BEZ_VIRMANA, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                            POSCrtaWIN(False)
                            For I As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                                If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                                p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                                p.CurrentX = 800 : p.Write(Left(DtPom.Rows(I).Item("Naziv").ToString, 12).ToString)
                                p.CurrentX = 3000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                            Next
                        End If
                        DtPom = SelectResult(SqlRSRSamoVirmani, False, Nothing)
                        If DtPom.Rows.Count > 0 Then
                            p.Print()
                            POSCrtaWIN(False)
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                Blok = POS_Sredina("PREGLED DAVKA NA POTROŠNJU SAMO VIRMANI", False, myPrinter.ZnakovaUredu, False, False)
                            Else
                                Blok = POS_Sredina(My.Resources.POREZ_NA_POTROŠNJU_SAMO_VIRMAN, False, myPrinter.ZnakovaUredu, False, False)
                            End If
                            POSCrtaWIN(False)
                            For I As Integer = 0 To DtPom.Rows.Count - 1
                                If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                                If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                                p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                                p.CurrentX = 800 : p.Write(Left(DtPom.Rows(I).Item("Naziv").ToString, 12).ToString)
                                p.CurrentX = 3000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                                p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                                POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                            Next
                        End If
                        POSCrtaWIN(False)
                    End If
                End If

                ' RazradaPorezaPiceHranaUsluga defaults to "1". The three tables use the per-item
                ' queries built for open bills, a closed Z and date ranges.
                If mSUSPDV <> 0 And GetSetting(myEXEname, "Param", "RazradaPorezaPiceHranaUsluga", "1") = "1" Then
                    'GET POREZI    -piće
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Blok = POS_Sredina("PREGLED DAVKA-PIĆE", False, myPrinter.ZnakovaUredu, False, False)
                    Else
                        Blok = POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_PIĆE, False, myPrinter.ZnakovaUredu, False, False)
                    End If

                    ' Each of the three tables repeats the rate, base and tax header of the main
                    ' table.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("DDV")
                        p.CurrentX = 2000 - p.TextWidth("Osnova")
                        p.Write("Osnova")
                        POSDesno("Obrač.DDV")
                    Else
                        p.Write(My.Resources.STOPA)
                        p.CurrentX = 2000 - p.TextWidth(My.Resources.Osnovica)
                        p.Write(My.Resources.Osnovica)
                        POSDesno(My.Resources.Porez)
                    End If
                    POSCrtaWIN(False)
                    ' SqlPorezi5Usluga holds the Hrana = 0 items outside Vrsta 1, and this is the
                    ' table printed under the drinks heading. Go by the filter, not the variable
                    ' name.
                    DtPom = SelectResult(SqlPorezi5Usluga, False, Nothing)
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                        If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                        ' The three per-item tables keep the taxable and exempt split of the main
                        ' table, because their queries also group by Neoporezivo.
                        If DtPom.Rows(I).Item("Neoporezivo") = False Then
                            p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                            p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                            p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                            POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                        Else
                            p.Write(My.Resources.NEOPOREZIVO)
                            p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                            p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                            POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                        End If
                    Next
                    POSCrtaWIN(False)


                    'GET POREZI    -hrana
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Blok = POS_Sredina("PREGLED DAVKA-HRANA", False, myPrinter.ZnakovaUredu, False, False)
                    Else
                        Blok = POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_HRANA, False, myPrinter.ZnakovaUredu, False, False)
                    End If
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("DDV")
                        p.CurrentX = 2000 - p.TextWidth("Osnova")
                        p.Write("Osnova")
                        POSDesno("Obrač.DDV")
                    Else
                        p.Write(My.Resources.STOPA)
                        p.CurrentX = 2000 - p.TextWidth(My.Resources.Osnovica)
                        p.Write(My.Resources.Osnovica)
                        POSDesno(My.Resources.Porez)
                    End If
                    POSCrtaWIN(False)
                    ' SqlPorezi5 holds the Hrana = 1 items outside Vrsta 1, which form the food
                    ' table.
                    DtPom = SelectResult(SqlPorezi5, False, Nothing)
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                        If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                        If DtPom.Rows(I).Item("Neoporezivo") = False Then
                            p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                            p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                            p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                            POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                        Else
                            p.Write(My.Resources.NEOPOREZIVO)
                            p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                            p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                            POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                        End If
                    Next
                    POSCrtaWIN(False)


                    'GET POREZI    -usluga itd.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Blok = POS_Sredina("PREGLED DAVKA-USLUGA", False, myPrinter.ZnakovaUredu, False, False)
                    Else
                        Blok = POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_USLUGA, False, myPrinter.ZnakovaUredu, False, False)
                    End If
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write("DDV")
                        p.CurrentX = 2000 - p.TextWidth("Osnova")
                        p.Write("Osnova")
                        POSDesno("Obrač.DDV")
                    Else
                        p.Write(My.Resources.STOPA)
                        p.CurrentX = 2000 - p.TextWidth(My.Resources.Osnovica)
                        p.Write(My.Resources.Osnovica)
                        POSDesno(My.Resources.Porez)
                    End If
                    POSCrtaWIN(False)
                    ' SqlPorezi5itd holds all Vrsta 1 items, whatever their Hrana value, which
                    ' form the service table.
                    DtPom = SelectResult(SqlPorezi5itd, False, Nothing)
                    For I As Integer = 0 To DtPom.Rows.Count - 1
                        If IsDBNull(DtPom.Rows(I).Item("Osn")) = True Then BrutoPromet = 0 Else BrutoPromet = CDec(DtPom.Rows(I).Item("Osn"))
                        If IsDBNull(DtPom.Rows(I).Item("Porez")) = True Then PorezIznos = 0 Else PorezIznos = CDec(DtPom.Rows(I).Item("Porez"))
                        If DtPom.Rows(I).Item("Neoporezivo") = False Then
                            p.Write(Format(DtPom.Rows(I).Item("Stopa"), "#,##0.00").ToString & " %")
                            p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                            p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                            POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                        Else
                            p.Write(My.Resources.NEOPOREZIVO)
                            p.CurrentX = 2000 - p.TextWidth(Format(BrutoPromet, "#,##0.00").ToString)
                            p.Write(Format(BrutoPromet, "#,##0.00").ToString)
                            POSDesno(Format(PorezIznos, "#,##0.00").ToString)
                        End If
                    Next
                End If

                ' This closing rule prints for every report that is not a waiter settlement, even
                ' when all the tax tables were skipped.
                POSCrtaWIN(False)
            End If
        Catch ex As Exception
            ' Any unhandled error ends the report here with a message box. Lines already written
            ' to p stay, and the sections after the failing step are not printed.
            moj_msgbox(My.Resources.GREŠKA_DetaljiObračuna & vbCrLf & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


End Module
