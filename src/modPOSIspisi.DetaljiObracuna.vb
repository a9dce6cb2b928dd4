' Builds the plain-text settlement report for one till (MT, Kasa) that goes raw to the receipt
' printer, or hands the job to the Windows printing routine when the RacuniRAWIspis setting is
' "0". The work runs in two phases inside one Try. First, one of four branches (waiter, open bills
' with Z = 0, a closed Z, or a date range) fills a set of local SQL strings and, for some kinds,
' the cash figures and the Polog flag. Then a fixed sequence of sections runs those strings
' through SelectResult and appends padded lines to ZAGLAVLJE. OBJ, the SQL strings, RacunikOrMPRK
' and the two split flags carry the branch's choices into the printing phase, so a branch must set
' a section's query before that section reads it. Every line width derives from
' myPrinter.ZnakovaUredu, many labels switch on the Drzava setting, and any exception returns an
' empty string.
#Region "Imports"
Imports System.IO.IsolatedStorage
Imports System.IO.Ports
Imports SmartPOS.POSPrinter
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports SmartSRVConector.SmartSrvModul
Imports LoyaltyBarcode_net35
#End Region
Partial Module modPOSIspisi
    ''' <summary>
    ''' Builds the raw printer text of the settlement report and returns it with a trailing newline.
    ''' The report kind is chosen by the first rule that matches: ObrKonobara, then Z = 0, then any
    ''' other Z except 999999999, then a date range when both DatumOD and DatumDo differ from
    ''' "01011000". Those two values are the "not given" defaults, so passing them explicitly
    ''' behaves exactly like omitting them.
    ''' </summary>
    Public Function DetaljiObračuna(ByVal MT As Integer, ByVal Kasa As Integer, Optional ByVal Z As Integer = 999999999, Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", Optional ByVal ObrKonobara As Boolean = False, _
                                   Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Godina As Integer = 0, Optional ByVal ObracunSmjene As Boolean = False, Optional ByVal RazdvojiPrometPoDanima As Boolean = False, Optional ByVal RazdvojiVirmane As Boolean = False) As String
        ' When RacuniRAWIspis is "0", the Windows printing routine does the work and this function
        ' returns an empty string. That is the same value it returns on any exception, so an empty
        ' result alone does not show what happened.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ' DetaljiObračunaWIN gets all eleven arguments exactly as the caller passed them. The
            ' Racunik and MPRK checks that can turn RazdvojiVirmane and RazdvojiPrometPoDanima off
            ' run only further down, so on this path the caller's original split flags are handed
            ' on unchanged.
            DetaljiObračunaWIN(MT, Kasa, Z, DatumOD, DatumDo, ObrKonobara, Zakljuceni, Godina, ObracunSmjene, RazdvojiPrometPoDanima, RazdvojiVirmane)
            Return ""
        End If
        '///
        Dim OBJ As Integer = 0
        ' tbl holds the result of almost every query below, and each SelectResult call replaces
        ' it. Code that reads tbl must therefore finish before the next query is issued. The two
        ' operator loops in the employee section depend on this, because both read the same
        ' SQL_Operateri result.
        Dim tbl As DataTable = Nothing
        ' Each SQL_ string is filled by whichever report-kind branch matches and is consumed later
        ' in the printing phase. A string the branch does not set keeps its initial Nothing or ""
        ' value. The sections that test for that skip themselves, and the others pass the value to
        ' SelectResult as it is.
        Dim SQL_Brutto As String = Nothing
        Dim SQL_Netto As String = Nothing
        Dim SQL_Vrste_Placanja As String = Nothing
        Dim SQL_Kupci As String = Nothing
        ' SQL_Operateri lists the issued total per operator from the bill heads. SQL_Djelatnici is
        ' the same list narrowed by an inner join to bills that also have RacuniK or MPRK rows,
        ' and it prints as a separate list in the employee section.
        Dim SQL_Operateri As String = Nothing
        Dim SQL_Djelatnici As String = Nothing
        ' SQL_PopustNaStavke and SQL_PopustNaRacun feed the two discount lines. When both results
        ' are non-zero they also feed the combined discount line, which is why the two results are
        ' kept in separate variables.
        Dim SQL_PopustNaStavke As String = Nothing
        ' SQL_Dostave and SQL_Dostavljaci get real queries only for open bills and closings. The
        ' waiter and date-range branches set them to "", and the printing code then skips both the
        ' delivery total and the courier section.
        Dim SQL_Dostave As String = Nothing
        Dim SQL_Dostavljaci As String = Nothing
        ' SQL_Ambalaza is set by each of the four report kinds, so the packaging line has a query
        ' whichever branch ran.
        Dim SQL_Ambalaza As String = Nothing
        ' SQL_BrojRacuna starts as "" and gets a query only when IspisBrojaIzdanihRacunaNaObracunu
        ' is "1" and neither Racunik nor MPRK has rows, so "" is its normal state. The test before
        ' printing treats "" and Nothing alike.
        Dim SQL_BrojRacuna As String = ""
        Dim SQL_PopustNaRacun As String = Nothing
        ' SQL_Zadnji_PovratPoreza holds the refund sum printed after the totals block. The waiter
        ' branch does not set it, so that block receives Nothing. The block's own Try with an
        ' empty Catch keeps any failure there from emptying the report.
        Dim SQL_Zadnji_PovratPoreza As String = Nothing
        ' SQL_BrelRacuna asks for the lowest and highest BrRacuna. The waiter branch never sets
        ' it, and the other branches set it only while RacunikOrMPRK is False.
        Dim SQL_BrelRacuna As String = Nothing
        ' Set only for a date range with per-day output and no virman split. It returns one Datum
        ' and Brutto row per calendar day, and the per-day printer reads both columns.
        Dim SQL_Brutto_PoDanima As String = Nothing
        ' SQL_Brutto_BezVirmana and SQL_Brutto_Virman hold one of two shapes. A closing, or a date
        ' range without per-day output, gets a single-sum query. A date range with per-day output
        ' gets a per-day table. Both shapes return a Brutto column, and the per-day shape adds
        ' Datum.
        Dim SQL_Brutto_BezVirmana As String = Nothing
        Dim SQL_Brutto_Virman As String = Nothing
        ' SQL_Porez is the VAT recap used when payments are not split. It returns one row per pair
        ' of Stopa and Neoporezivo, and the recap printer tests Neoporezivo on every row.
        Dim SQL_Porez As String = Nothing
        ' The two Osn_Porez strings are the VAT recaps for the non-virman and virman sides of the
        ' split. They group by Stopa only and have no Neoporezivo column, so their printer never
        ' shows the exempt label.
        Dim SQL_Porez_Osn_Porez As String = Nothing
        Dim SQL_Porez_Osn_Porez_Virman As String = Nothing
        ' SQL_PorezNaPotrosnju is the consumption tax recap without a split. The BezVirmana and
        ' Virmana strings are its split counterparts, and they are read only when RazdvojiVirmane
        ' is still True at print time.
        Dim SQL_PorezNaPotrosnju As String = Nothing
        Dim SQL_PorezNaPotrosnjuBezVirmana As String = Nothing
        Dim SQL_PorezNaPotrosnjuVirmana As String = Nothing
        ' SQL_BrojOsoba starts as "" so the guest line can test for it. The waiter branch leaves
        ' it that way, and the other three branches set a query that cannot return NULL.
        Dim SQL_BrojOsoba As String = ""

        '/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/
        'ISPIS računa
        '\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/
        Dim ZAGLAVLJE As String = ""
        ' E is a scratch amount shared by nearly every printed line. Each section assigns it
        ' before printing and maps a DBNull result to 0, so a value left over from an earlier
        ' section is never printed by the next one.
        Dim E As Decimal
        E = 0
        ' R1_V holds the tax-amount column of a recap row, while E holds that row's base in the
        ' same loop.
        Dim R1_V As Decimal
        R1_V = 0
        ' mDatumZBO is read once, before anything else. It feeds the year fallback of the Z header
        ' lookup and the fiscal date line of the header for a Z of 0 or below. The open-bill
        ' refund queries call ZBO_Datum(MT) separately instead.
        Dim mDatumZBO As Date = DatumZBO()
        ' mAdd stays "" unless a shift report is asked for, so by default concatenating it leaves
        ' the open-bill queries unchanged. The waiter, closing and date-range queries never
        ' include it.
        Dim mAdd As String = ""
        ' mAdd is spliced into the open-bill queries and limits rows to Smjena = 0. It begins with
        ' a space and "and", so it may only follow a complete WHERE condition.
        If ObracunSmjene = True Then mAdd = " and Smjena = 0 "
        Dim Gotovina As Decimal = 0.0
        Dim uObracunu As Decimal = 0.0
        ' Akontacije holds the summed PovratPoreza refunds that are subtracted from the cash
        ' figure before the drawer line is printed.
        Dim Akontacije As Decimal = 0.0
        ' UkGotovina holds the payments with IDPlacanja = 0, the one payment ID that counts toward
        ' the drawer total.
        Dim UkGotovina As Decimal = 0.0
        ' Ukupno is UkGotovina minus Akontacije. The drawer line adds the float to it, so only
        ' Ukupno and the Polog row reach the printed total.
        Dim Ukupno As Decimal = 0
        ' Polog gates the whole drawer block. Only the Z = 0 and closing branches can set it True,
        ' and each does so only at the end of its own Try.
        Dim Polog As Boolean = False
        Dim RacunikOrMPRK As Boolean = False ' U RACUNIK MOGU POSTOJATI RACUNI KOJI SU NA MPRGLAVA
        ' dt serves only the two presence checks on Racunik and MPRK. Its rows are not read.
        Dim dt As DataTable = Nothing
        Try
            ' Any row at all in Racunik, or in MPRK below, is enough to switch modes; the rows
            ' themselves are not inspected. From then on the caller's RazdvojiVirmane and
            ' RazdvojiPrometPoDanima are overridden to False. RacunikOrMPRK later also suppresses
            ' the bill count and the bill number range.
            dt = SelectResult("Select * from Racunik", False, Nothing)
            If dt.Rows.Count > 0 Then
                RacunikOrMPRK = True
                ' The arguments are ByVal, so these overrides change only the local copies. The
                ' caller's variables keep their values, and later sections here read the
                ' overridden ones.
                RazdvojiVirmane = False
                RazdvojiPrometPoDanima = False   '9.5.2012.
            End If
            ' MPRK is checked on its own, so rows in either table give the same result. Both
            ' checks run even when the first one already matched.
            dt = SelectResult("Select * from MPRK", False, Nothing)
            If dt.Rows.Count > 0 Then
                RacunikOrMPRK = True
                RazdvojiVirmane = False
                RazdvojiPrometPoDanima = False   '9.5.2012.
            End If

            ' A Z above 0, other than 999999999, gets a header carrying the bill date of that
            ' closing. If no MprGlava row matches, d.Rows(0) throws and the outer Catch returns an
            ' empty report.
            If Z <> 999999999 And Z > 0 Then
                Dim d As DataTable
                ' Only this header lookup falls back to the year of mDatumZBO when Godina is 0.
                ' The Z queries further down filter on Godina exactly as it was passed.
                If Godina = 0 Then
                    ' With Godina = 0 the lookup year is taken from mDatumZBO. Finding a closing
                    ' from another year for the header therefore needs its Godina passed
                    ' explicitly.
                    d = SelectResult(" select top 1 datum from mprglava where z=" & Z & " and MT=" & MT & " and Kasa=" & Kasa & " and Godina=" & mDatumZBO.Year, False, Nothing)
                Else
                    d = SelectResult(" select top 1 datum from mprglava where z=" & Z & " and MT=" & MT & " and Kasa=" & Kasa & " and Godina=" & Godina, False, Nothing)
                End If
                '///
                ZAGLAVLJE = (My.Resources.Kasa & Kasa.ToString).PadRight(10) & (My.Resources.Datum & Format(d.Rows(0)(0), "dd.MM.yyyy")).PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                ' The print time is right-aligned across the full width ZnakovaUredu, on a second
                ' header line under the till and bill date.
                ZAGLAVLJE = ZAGLAVLJE & (My.Resources.Ispis1 & Format(Date.Now, "dd.MM.yyyy HH:mm:ss")).PadLeft(myPrinter.ZnakovaUredu, CChar(" ")) & vbLf
            Else
                ' Here 999999999 means no Z was given, and the header carries only the print time.
                ' Any Z of 0 or below falls to the Else and shows the fiscal date instead.
                If Z = 999999999 Then
                    ' The "dd.MM.yyyy HH:mm:ss" pattern always yields 19 characters, and this
                    ' right part is padded to ZnakovaUredu − 19 instead of − 10. At a width of 40
                    ' it is padded to 21, or kept at its own length when the label plus timestamp
                    ' is longer.
                    ZAGLAVLJE = (My.Resources.Kasa & Kasa.ToString).PadRight(10) & (My.Resources.Ispis1 & Format(Date.Now, "dd.MM.yyyy HH:mm:ss")).PadLeft(myPrinter.ZnakovaUredu - 19) & vbLf
                Else
                    ' A Z of 0 or below lands here. The first header line shows the fiscal date
                    ' from mDatumZBO, and the second line shows the print time right-aligned
                    ' across the full width.
                    ZAGLAVLJE = (My.Resources.Kasa & Kasa.ToString).PadRight(10) & (My.Resources.Fiskalni_datum0 & Format(mDatumZBO, "dd.MM.yyyy")).PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                    ZAGLAVLJE = ZAGLAVLJE & (My.Resources.Ispis1 & Format(Date.Now, "dd.MM.yyyy HH:mm:ss")).PadLeft(myPrinter.ZnakovaUredu, CChar(" ")) & vbLf
                End If
            End If

            ' The dash rule is always exactly ZnakovaUredu characters, the same full width the
            ' padded columns fill. Every section below repeats this loop.
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                ' Appending one dash per pass builds a rule of exactly ZnakovaUredu dashes, the
                ' same string as StrDup(ZnakovaUredu, "-").
                ZAGLAVLJE = ZAGLAVLJE & "-"
            Next

            ' The header lines above end with vbLf alone, while the shift and Z lines and all
            ' later sections use vbCrLf or vbNewLine, so the returned text contains both line
            ' endings.
            ZAGLAVLJE = ZAGLAVLJE & vbLf
            ' ObrKonobara is tested first, so a waiter report is built even when Z or the dates
            ' are also given. Apart from the header above, those arguments are then not used by
            ' any query in this branch.
            If ObrKonobara = True Then
                ' OBJ records which report kind was built and steers the printing below. It is 0
                ' for open bills, 2 for a Z closing, and 3 for both the waiter report and the date
                ' range. Any code that tests OBJ = 3 therefore also runs for the waiter report
                ' unless it checks ObrKonobara separately.
                OBJ = 3
                ' Both splits are forced off for the waiter report, so no split SQL string is set
                ' here, and no per-day or split section can read one later.
                RazdvojiVirmane = False
                RazdvojiPrometPoDanima = False

                ' Every aggregate in this branch has two halves joined by UNION ALL. The first
                ' half takes bills straight from RacuniG. The second reaches the same bills again
                ' through RacuniK. UNION ALL keeps both halves, so a bill that has a RacuniK row
                ' contributes once per half, plus once more for each extra RacuniK row. When both
                ' halves are empty the outer sum over x is NULL, and the printing code reads that
                ' as 0.
                SQL_Brutto = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from RacuniP where ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT &
                             " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) " & "UNION ALL " &
                             "Select sum(Iznos) as Brutto from RacuniP " &
                             "inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID " &
                             "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                             "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"

                ' The waiter netto sums the VAT base (VrstaPoreza = 0) of the current user's
                ' unclosed waiter bills over the same two halves as SQL_Brutto, so the brutto and
                ' netto lines count the same bill set.
                SQL_Netto = " select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from RacuniPorezi where VrstaPoreza=0 and ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) UNION ALL " &
                            "Select sum(Osnovica) as Netto from RacuniPorezi " &
                            "inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID " &
                            "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                            "where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"

                ' Each half already groups by payment type. The outer query merges the two groups
                ' for each type and sorts by IDPlacanja, so the print order follows payment IDs,
                ' not names.
                SQL_Vrste_Placanja = " Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (" &
                                     "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto " &
                                     "from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                                     "where RacuniP.ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) " &
                                     "GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv " &
                                     "UNION ALL " &
                                     "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto " &
                                     "from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                                     "inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID " &
                                     "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                                     "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 " &
                                     "GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv)x " &
                                     "Group by x.Naziv,x.IDPlacanja ORDER BY x.IDPlacanja"

                ' SQL_Kupci covers only bills with a customer set (Kupac <> 0) and has no RacuniK
                ' half. Its totals cannot be matched line for line with SQL_Vrste_Placanja.
                SQL_Kupci = "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto " &
                            "from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                            "where RacuniP.ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0 and RacuniG.Kupac <> 0 ) " &
                            "GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv ORDER BY RacuniP.IDPlacanja"

                ' VAT rows are those with VrstaPoreza = 0; the consumption-tax queries use
                ' VrstaPoreza = 1. Grouping by Stopa and Neoporezivo gives each rate and exemption
                ' flag its own line.
                SQL_Porez = " Select sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa,x.Neoporezivo from  " &
                            "(Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa, Neoporezivo from RacuniPorezi " &
                            "where VrstaPoreza=0 and ID IN " &
                            "(Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) " &
                            "GROUP BY Stopa,Neoporezivo " &
                            "UNION ALL " &
                            "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa, Neoporezivo from RacuniPorezi " &
                            "inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID " &
                            "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                            "where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 " &
                            "GROUP BY Stopa,Neoporezivo)x " &
                            "GROUP BY x.Stopa,x.Neoporezivo"

                ' PoreziPP is left-joined, so consumption tax rows without a PoreziPP entry are
                ' still summed.
                SQL_PorezNaPotrosnju = " Select x.PorezID,x.Naziv,sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi " &
                                       "left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID " &
                                       "where VrstaPoreza=1 and RacuniPorezi.ID IN " &
                                       "(Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) " &
                                       "GROUP BY PorezID,Naziv,Stopa " &
                                       "UNION ALL " &
                                       "Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi " &
                                       "left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID " &
                                       "inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID " &
                                       "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                                       "where VrstaPoreza=1 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 " &
                                       "GROUP BY PorezID,Naziv,Stopa)x " &
                                       "GROUP BY x.PorezID,x.Naziv,x.Stopa"

                ' The other waiter queries filter on Konobar, but this one filters on Operater =
                ' myID. It therefore lists bills the current user issued, not bills assigned to
                ' them as waiter.
                SQL_Operateri = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP " &
                                "INNER join RacuniG on RacuniP.ID=RacuniG.ID " &
                                "LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID " &
                                "where RacuniG.Operater = " & myID & " And RacuniG.MT = " & MT & " And RacuniG.Kasa = " & Kasa & " and KonobarZakljucen = 0 " &
                                "GROUP BY RacuniG.Operater,Operateri.ImeOperatera"

                ' The inner join on RacuniK keeps only bills that have at least one RacuniK row.
                ' Those bills are limited to Konobar = myID but grouped by issuing operator, so
                ' several operator names can appear on a waiter report.
                SQL_Djelatnici = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP " &
                                 "INNER join RacuniG on RacuniP.ID=RacuniG.ID " &
                                 "LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID " &
                                 "inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID " &
                                 "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 " &
                                 "GROUP BY RacuniG.Operater,Operateri.ImeOperatera"

                ' The line discount is quantity times price times the percent. For example, 2
                ' pieces at 10.00 with Popust 15 give 2 × 10.00 × 15 / 100 = 3.00. Lines with
                ' Popust = 0 are filtered out, which leaves the sum unchanged.
                SQL_PopustNaStavke = " Select sum(x.PopustKn) as PopustKn from (Select sum(RacuniS.Kolicina*RacuniS.MPC*RacuniS.popust/100) as PopustKn from RacuniS " & "where ID IN (Select ID from RacuniG " &
                                     "where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0 ) and RacuniS.Popust <> 0 UNION ALL " &
                                     "Select sum(RacuniS.Kolicina*RacuniS.MPC*RacuniS.popust/100) as PopustKn from RacuniS " &
                                     "inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID " &
                                     "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                                     "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0 and RacuniS.Popust <> 0)x"

                ' Deliveries are not broken out for the waiter report. The empty strings make both
                ' the delivery total and the courier section skip themselves.
                SQL_Dostave = ""
                SQL_Dostavljaci = ""
                ' Packaging is Kolicina times the Ambalaza amount of each line, summed over both
                ' halves. For example, 6 units with Ambalaza 0.50 add 6 × 0.50 = 3.00.
                SQL_Ambalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS where ID IN (Select ID from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0) " & "UNION ALL " &
                               "Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS " &
                               "inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID " &
                               "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                               "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"

                ' The bill discount applies to the amount left after the line discount. For
                ' example, 2 × 10.00 with a 10 % line discount and a 5 % bill discount gives 20.00
                ' × 0.90 × 0.05 = 0.90. Lines on bills without a bill discount add 0.
                SQL_PopustNaRacun = " Select sum(x.PopustRacuna) as PopustRacuna from (Select sum " &
                                    "(RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG " &
                                    "INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID " &
                                    "where RacuniG.Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0 " &
                                    "UNION ALL " &
                                    "Select sum (RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG " &
                                    "INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID " &
                                    "inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID " &
                                    "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & " and RacuniG.Konobar=" & myID & " AND RacuniG.KonobarZakljucen = 0)x"

                ' The bill count is queried only when neither Racunik nor MPRK holds rows and
                ' IspisBrojaIzdanihRacunaNaObracunu is "1". Otherwise SQL_BrojRacuna stays "" and
                ' the line is not printed.
                If Not RacunikOrMPRK Then
                    ' The setting is read only when this branch runs. Its default "0" keeps the
                    ' bill count off.
                    If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                        ' COUNT(ID) on RacuniG counts bill heads once each. It has no RacuniK
                        ' half, so it does not follow the double counting of the sums above.
                        SQL_BrojRacuna = "Select COUNT(ID) as UkRacuna from RacuniG where Konobar=" & myID & " AND MT=" & MT & " AND Kasa=" & Kasa & " and KonobarZakljucen = 0"
                    End If
                End If
                ' The waiter report never prints the cash drawer block. SQL_BrojOsoba also stays
                ' "", so the guest count is left out.
                Polog = False
            ElseIf Z = 0 Then
                ' Z = 0 reports open bills from RacuniG, RacuniP and RacuniS, not from the MPR
                ' tables that closings and date ranges read.
                OBJ = 0
                ' Only the virman split is forced off for open bills. RazdvojiPrometPoDanima may
                ' stay True, but every per-day printer also requires OBJ = 3, so it has no effect
                ' on this report kind.
                RazdvojiVirmane = False
                ' The second half wraps its sum in isnull(...,0). With no open bills the outer sum
                ' is therefore 0 instead of NULL, and the printed line is 0.00 either way because
                ' the printer maps NULL to 0.
                SQL_Brutto = " Select sum(x.Brutto) as Brutto from (" &
                             "Select sum(Iznos) as Brutto from RacuniP " &
                             "where ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd & ") " &
                             "UNION ALL " &
                             "Select isnull(sum(Iznos),0) as Brutto from RacuniP " &
                             "inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID " &
                             "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                             "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & ")x"

                ' The open-bill netto uses the VAT base (VrstaPoreza = 0) over the same two halves
                ' as the brutto, with mAdd applied in both, so a shift report narrows both figures
                ' alike.
                SQL_Netto = " Select sum(x.Netto) as Netto from (" &
                            "Select sum(Osnovica) as Netto from RacuniPorezi " &
                            " where VrstaPoreza=0 and ID IN (Select ID from RacuniG " &
                            "where MT=" & MT & " AND Kasa=" & Kasa & mAdd & ") " &
                            "UNION ALL " &
                            "Select sum(Osnovica) as Netto from RacuniPorezi " &
                            "inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID " &
                            "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                            "where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & ")x"

                SQL_Vrste_Placanja = " Select x.Naziv,x.IDPlacanja, sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                                     "where RacuniP.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd & ") " &
                                     "GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv " &
                                     "UNION ALL " &
                                     "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                                     "inner join RacuniK on RacuniK.IDRacuna=RacuniP.ID " &
                                     "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                                     "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & " " &
                                     "GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv)x " &
                                     "Group by x.Naziv,x.IDPlacanja ORDER BY x.IDPlacanja"

                ' Kupac <> 0 selects bills with a customer set. The result feeds only the optional
                ' R1 payment table that R1naObracunima switches on.
                SQL_Kupci = "Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto " &
                            "from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                            "where RacuniP.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd & " and RacuniG.Kupac <> 0) " &
                            "GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv ORDER BY RacuniP.IDPlacanja"

                SQL_Porez = " Select sum(x.Osn) as Osn,SUM(x.Porez) as Porez,x.Stopa,x.Neoporezivo from (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi " &
                            "where VrstaPoreza=0 and ID IN " &
                            "(Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd & ") " &
                            "GROUP BY Stopa,Neoporezivo " &
                            "UNION ALL " &
                            "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from RacuniPorezi " &
                            "inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID " &
                            "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                            "where VrstaPoreza=0 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & " " &
                            "GROUP BY Stopa,Neoporezivo)x " &
                            "GROUP BY x.Stopa,x.Neoporezivo"

                ' The outer query groups by PorezID, Naziv and Stopa, which merges the two halves
                ' into one row per consumption tax and rate.
                SQL_PorezNaPotrosnju = " Select x.PorezID, x.Naziv, Sum(x.Osn) as Osn, sum(x.Porez) as Porez, x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi " &
                                       "left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID " &
                                       "where VrstaPoreza=1 and RacuniPorezi.ID IN " &
                                       "(Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd & ") " &
                                       "GROUP BY PorezID,Naziv,Stopa " &
                                       "UNION ALL " &
                                       "Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from RacuniPorezi " &
                                       "left join PoreziPP on RacuniPorezi.POREZID=PoreziPP.ID " &
                                       "inner join RacuniK on RacuniK.IDRacuna=RacuniPorezi.ID " &
                                       "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                                       "where VrstaPoreza=1 and RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & " " &
                                       "GROUP BY PorezID,Naziv,Stopa)x " &
                                       "GROUP BY x.PorezID,x.Naziv,Stopa"

                ' For open bills the operator list covers every operator on the till, not just the
                ' current user, grouped by RacuniG.Operater.
                SQL_Operateri = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP " &
                                "INNER join RacuniG on RacuniP.ID=RacuniG.ID " &
                                "LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID " &
                                "where RacuniG.MT = " & MT & " And RacuniG.Kasa = " & Kasa & mAdd & " " &
                                "GROUP BY RacuniG.Operater,Operateri.ImeOperatera"

                ' This list has the same grouping as SQL_Operateri, limited by the inner join to
                ' open bills that have a RacuniK row.
                SQL_Djelatnici = "Select RacuniG.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from RacuniP " &
                                 "INNER join RacuniG on RacuniP.ID=RacuniG.ID " &
                                 "LEFT JOIN Operateri on RacuniG.Operater=Operateri.ID " &
                                 "inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID " &
                                 "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & " " &
                                 "GROUP BY RacuniG.Operater,Operateri.ImeOperatera"

                ' This uses the same line-discount formula as the waiter branch, applied to every
                ' open bill of the till with mAdd in both halves.
                SQL_PopustNaStavke = " Select sum(x.PopustKn) as PopustKn from (Select sum(RacuniS.Kolicina*RacuniS.MPC * RacuniS.popust/100) as PopustKn from RacuniS " & "where ID IN (Select ID from RacuniG " &
                                     "where MT=" & MT & " AND Kasa=" & Kasa & mAdd & " ) and RacuniS.Popust <> 0 UNION ALL " &
                                     "Select sum(RacuniS.Kolicina*RacuniS.MPC * RacuniS.popust/100) as PopustKn from RacuniS " &
                                     "inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID " &
                                     "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                                     "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & " and RacuniS.Popust <> 0)x"

                ' The delivery total sums the RacuniS lines of bills with Dostava = 1. The courier
                ' breakdown in SQL_Dostavljaci sums the RacuniP payments of the same bills, so the
                ' two figures come from different tables.
                SQL_Dostave = "Select sum(Iznos) as UkDostava from RacuniS " &
                              "where ID IN (Select ID from RacuniG " &
                              "where MT=" & MT & " AND Kasa=" & Kasa & mAdd & " and Dostava = 1)"

                ' A courier ID without a Dostavljaci row gets a NULL Ime through the LEFT JOIN,
                ' and the courier printer shows such a row as "???".
                SQL_Dostavljaci = "Select RacuniG.Dostavljac, Dostavljaci.Ime, Sum(Iznos) as UkDostava from RacuniP " &
                                  "INNER join RacuniG on RacuniP.ID=RacuniG.ID " &
                                  "LEFT JOIN Dostavljaci on RacuniG.Dostavljac=Dostavljaci.ID " &
                                  "where RacuniG.MT = " & MT & " And RacuniG.Kasa = " & Kasa & mAdd & " and RacuniG.Dostava = 1 " &
                                  "GROUP BY RacuniG.Dostavljac,Dostavljaci.Ime"

                SQL_Ambalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS where ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd & ") " & "UNION ALL " &
                               "Select sum(Kolicina*Ambalaza) as Ambalaza from RacuniS " &
                               "inner join RacuniK on RacuniK.IDRacuna=RacuniS.ID " &
                               "inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna " &
                               "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & ")x"

                SQL_PopustNaRacun = " Select sum(x.PopustRacuna) as PopustRacuna from (Select sum " &
                                    "(RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG " &
                                    "INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID " &
                                    "where MT=" & MT & " AND Kasa=" & Kasa & mAdd &
                                    " UNION ALL " &
                                    "Select sum (RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100) * RacuniG.Popust/100) as PopustRacuna from RacuniG " &
                                    "INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID " &
                                    "inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID " &
                                    "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & ")x"

                ' For open bills, the refund line looks at the Z one above Zadnji_Z for the fiscal
                ' year, filtered on that same fiscal year. It does not use the Z that Akontacije
                ' picks from the open bills below.
                SQL_Zadnji_PovratPoreza = "Select sum (IznosPovrata) PovPor from PovratPoreza " &
                                          "where mt=" & MT & " and Kasa=" & Kasa & " and Godina=" & Year(ZBO_Datum(MT)) & " and Z=" & (Zadnji_Z(Year(ZBO_Datum(MT))) + 1)

                ' isnull makes this return 0 instead of NULL when there are no bills, so the guest
                ' line prints 0 rather than being skipped.
                SQL_BrojOsoba = "select isnull(sum(Broj_osoba),0) Uk from RacuniG where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd

                ' The bill count and the bill range are built only when neither Racunik nor MPRK
                ' holds rows, the same condition the closing and date-range branches use.
                If RacunikOrMPRK = False Then

                    If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                        ' This counts the open RacuniG heads, with mAdd applied, so a shift report
                        ' counts only bills with Smjena = 0.
                        SQL_BrojRacuna = "Select COUNT(ID) as UkRacuna from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd
                    End If

                    ' The bill number range shows only the smallest and largest BrRacuna, so gaps
                    ' are hidden. Numbers 101, 102 and 187 print as "101-187".
                    SQL_BrelRacuna = "Select MIN(BrRacuna) as Prvi, MAX(BrRacuna) as Zadnji from RacuniG where MT=" & MT & " AND Kasa=" & Kasa & mAdd

                End If

                ' The shift line goes into the header block, after the opening rule and before any
                ' totals. Only this open-bill branch prints it.
                If ObracunSmjene = True Then
                    '/// Proračunaj smjenu
                    tbl = SelectResult("Select Max(Smjena) as Smj from RacuniG where MT=" & (0 + GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & (0 + Kasa), False, Nothing)
                    ' The MT for this lookup comes from the MT setting, not from the MT argument.
                    ' Adding it to 0 turns the setting text into a number, and Kasa is taken from
                    ' the argument.
                    Dim Smjena As Integer = 0
                    If IsDBNull(tbl.Rows(0).Item("Smj")) Then
                        Smjena = 0
                    Else
                        ' The Max(Smjena) value is converted implicitly to Integer, so a stored
                        ' value that is not a whole number is rounded by that conversion.
                        Smjena = tbl.Rows(0).Item("Smj")
                    End If
                    ' The printed shift is one above the highest stored Smjena. A maximum of 4
                    ' prints 5, and a till with no bills prints 1.
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.SMJENA.ToString.PadRight(20) & (Smjena + 1).ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbCrLf
                    ' The shift line and its rule end with vbCrLf, unlike the vbLf endings of the
                    ' header lines above it.
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbCrLf

                End If

                '///AKONTACIJE
                Try
                    ' Akontacije are the tax refunds booked for the highest Z found among this
                    ' till's open bills, in the year of ZBO_Datum(MT). With no open bills the
                    ' subquery yields NULL. Z = NULL then matches nothing, and the refunds count
                    ' as 0.
                    tbl = SelectResult("Select SUM(PovratPoreza.IznosPovrata) as PovratPoreza from PovratPoreza " &
                                       "where PovratPoreza.MT = " & MT & " and PovratPoreza.Kasa= " & Kasa & " and Godina=" & Year(ZBO_Datum(MT)) & " and Z= (Select TOP 1 RacuniG.Z from RacuniG" &
                                       " where RacuniG.MT = " & MT & " and RacuniG.Kasa= " & Kasa & mAdd & " group by RacuniG.Z order by RacuniG.Z desc)", False, Nothing)
                    If IsDBNull(tbl.Rows(0).Item("PovratPoreza")) Then
                        Akontacije = 0.0
                    Else
                        Akontacije = tbl.Rows(0).Item("PovratPoreza")
                    End If
                    '///
                    tbl = SelectResult(" Select sum(x.UkGotovina) as UkGotovina from (Select sum(RacuniP.Iznos) as UkGotovina from RacuniP inner join RacuniG on RacuniG.id = RacuniP.id " &
                                       "where RacuniG.MT = " & MT & " and RacuniG.Kasa = " & Kasa & mAdd & " and RacuniP.IDPlacanja = 0 " &
                                       "UNION ALL " &
                                       "Select sum(RacuniP.Iznos) as UkGotovina from RacuniP inner join RacuniG on RacuniG.id = RacuniP.id " &
                                       "inner join RacuniK on RacuniK.IDRacuna=RacuniG.ID " &
                                       "where RacuniG.MT=" & MT & " AND RacuniG.Kasa=" & Kasa & mAdd & " and RacuniP.IDPlacanja = 0)x", False, Nothing)
                    ' Cash is the payments with IDPlacanja = 0, summed over the same two halves
                    ' and the same mAdd filter as the brutto total.
                    If IsDBNull(tbl.Rows(0).Item("UkGotovina")) Then
                        UkGotovina = 0.0
                    Else
                        UkGotovina = tbl.Rows(0).Item("UkGotovina")
                    End If
                    '////
                    Ukupno = UkGotovina - Akontacije
                    ' Polog becomes True only after both queries succeed. If either one throws,
                    ' the empty Catch leaves Polog False. The drawer block is then dropped without
                    ' notice while the rest of the report still prints.
                    Polog = True
                Catch ex As Exception
                End Try
                '///
            ElseIf Z <> 999999999 Then
                ' A Z closing reads the archived MPR tables, filtered by Z and Godina. Every query
                ' here compares Godina exactly as passed.
                OBJ = 2
                ' The split by payment kind puts VrstePlacanja.Vrsta = 3 on the virman side and
                ' everything else on the other. A bill paid partly each way appears on both sides.
                If RazdvojiVirmane Then
                    ' Vrsta comes from VrstePlacanja through an inner join, so a payment whose
                    ' IDPlacanja has no VrstePlacanja row falls on neither side of the split.
                    SQL_Brutto_BezVirmana = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID " &
                                            "INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja " &
                                            "where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta <> 3"

                    ' Both split sums compare Godina exactly as passed, with no fallback for 0,
                    ' unlike the header lookup.
                    SQL_Brutto_Virman = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID " &
                                        "INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja " &
                                        "where MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta = 3"

                    ' Joining MPRPlacanja onto the tax rows repeats each tax row once for every
                    ' matching payment row of the bill. These split recaps therefore follow the
                    ' payment rows, not the bills.
                    SQL_Porez_Osn_Porez = "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID " &
                                          "INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID " &
                                          "INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja " &
                                          "where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta <> 3" &
                                          " GROUP BY Stopa"

                    ' Worked case for the payment-row effect: one bill with a VAT base of 100.00
                    ' paid partly in cash and partly by card, both non-virman, has two MPRPlacanja
                    ' rows, so this side shows a base of 200.00 for that bill.
                    SQL_Porez_Osn_Porez_Virman = " Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID " &
                                                 "INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID " &
                                                 "INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja " &
                                                 "where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " AND dbo.VrstePlacanja.Vrsta = 3" &
                                                 " GROUP BY Stopa"

                    ' PoreziPP is joined with a LEFT JOIN, so a consumption tax without a PoreziPP
                    ' entry still appears. Its NULL Naziv prints as empty text, because ToString
                    ' on DBNull gives "".
                    SQL_PorezNaPotrosnjuBezVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina &
                                                     " AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"

                    SQL_PorezNaPotrosnjuVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi  left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT & " AND dbo.MPRGlava.Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina &
                                                  " AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                End If

                ' This is the same two-half UNION ALL pattern as for open bills, with MPRK in
                ' place of RacuniK.
                SQL_Brutto = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from MPRPlacanja where ID IN " &
                             "(Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")" & " UNION ALL " &
                             "Select sum(Iznos) as Brutto from MPRPlacanja " &
                             "inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID " &
                             "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                             "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"

                ' The closing netto reads MprPorezi rows with VrstaPoreza = 0, the same tax kind
                ' the open-bill netto uses, over both the MprGlava and the MPRK halves.
                SQL_Netto = " Select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from MprPorezi where VrstaPoreza=0 and ID IN " &
                            "(Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")" & " UNION ALL " &
                            "Select sum(Osnovica) as Netto from MprPorezi " &
                            "inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID " &
                            "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                            "where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"

                SQL_Vrste_Placanja = " Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " &
                                     "where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") " &
                                     "GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv " &
                                     "UNION ALL " &
                                     "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " &
                                     "inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID " &
                                     "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                                     "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina &
                                     " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv)x " &
                                     " Group by x.Naziv,x.IDPlacanja ORDER BY x.IDPlacanja"

                SQL_Kupci = "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto " &
                            "from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " &
                            "where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " and MprGlava.Kupac <> 0 ) " &
                            "GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv ORDER BY MprPlacanja.IDPlacanja"

                SQL_Porez = " Select sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa,x.Neoporezivo from (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi " &
                            "where VrstaPoreza=0 and ID IN " &
                            "(Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") " &
                            "GROUP BY Stopa,Neoporezivo " &
                            "UNION ALL " &
                            "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi " &
                            "inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID " &
                            "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                            "where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " " &
                            "GROUP BY Stopa,Neoporezivo)x " &
                            "GROUP BY x.Stopa,x.Neoporezivo"

                SQL_PorezNaPotrosnju = " Select x.PorezID,x.Naziv,sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi " &
                                       "left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID " &
                                       "where VrstaPoreza=1 and MprPorezi.ID IN " &
                                       "(Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") " &
                                       "GROUP BY PorezID,Naziv,Stopa " &
                                       "UNION ALL " &
                                       "Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi " &
                                       "left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID " &
                                       "inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID " &
                                       "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                                       "where VrstaPoreza=1 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " " &
                                       "GROUP BY PorezID,Naziv,Stopa)x " &
                                       "GROUP BY x.PorezID,x.Naziv,x.Stopa"

                ' For a closing, the operator list covers every bill of that Z and Godina, whoever
                ' was the waiter, just as the open-bill list does.
                SQL_Operateri = "Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MprPlacanja " &
                                "INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID " &
                                "LEFT JOIN Operateri on MprGlava.Operater=Operateri.ID " &
                                "where MprGlava.MT = " & MT & " And MprGlava.Kasa = " & Kasa & " and MprGlava.Z=" & Z & " AND Godina=" & Godina & " " &
                                "GROUP BY MprGlava.Operater,Operateri.ImeOperatera"

                ' As in the other branches, the inner join on MPRK keeps only closed bills that
                ' have an MPRK row.
                SQL_Djelatnici = "Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MPRPlacanja " &
                                 "INNER join MPRGlava on MPRPlacanja.ID=MPRGlava.ID " &
                                 "LEFT JOIN Operateri on MPRGlava.Operater=Operateri.ID " &
                                 "inner join MPRK on MPRK.IDRacuna=MPRGlava.ID " &
                                 "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " " &
                                 "GROUP BY MPRGlava.Operater,Operateri.ImeOperatera"

                SQL_PopustNaStavke = " Select sum(x.PopustKn) as PopustKn from (Select sum(MprStavke.Kolicina*MprStavke.MPC * MprStavke.popust/100) as PopustKn from MPRStavke " &
                                     "where ID IN (Select ID from MprGlava " &
                                     "where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina &
                                     " ) and MPRStavke.Popust <> 0 UNION ALL " &
                                     "Select sum(MprStavke.Kolicina*MprStavke.MPC * MprStavke.popust/100) as PopustKn from MPRStavke " &
                                     "inner join MPRK on MPRK.IDRacuna=MPRStavke.ID " &
                                     "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                                     "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & "  and MPRStavke.Popust <> 0)x"

                ' For a closing, the delivery total sums MPRStavke lines and the courier list sums
                ' MPRPlacanja payments of bills with Dostava = 1, the same pairing as for open
                ' bills.
                SQL_Dostave = "Select sum(Iznos) as UkDostava from MPRStavke " &
                              "where ID IN (Select ID from MprGlava " &
                              "where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina &
                              " and Dostava = 1)"

                ' The courier totals group by MprGlava.Dostavljac and the courier name, with the
                ' name supplied by a LEFT JOIN to Dostavljaci.
                SQL_Dostavljaci = "Select MprGlava.Dostavljac, Dostavljaci.Ime, Sum(Iznos) as UkDostava from MPRPlacanja " &
                                  "INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID " &
                                  "LEFT JOIN Dostavljaci on MprGlava.Dostavljac=Dostavljaci.ID " &
                                  "where MprGlava.MT = " & MT & " And MprGlava.Kasa = " & Kasa & " and MprGlava.Z=" & Z & " AND Godina=" & Godina & " and MprGlava.Dostava = 1 " &
                                  "GROUP BY MprGlava.Dostavljac,Dostavljaci.Ime"

                SQL_Ambalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke where ID IN (Select ID from MprGlava " &
                               "where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ") " & "UNION ALL " &
                               "Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke " &
                               "inner join MPRK on MPRK.IDRacuna=MPRStavke.ID " &
                               "inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna " &
                               "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"

                ' The bill discount formula matches the open-bill version, with MPRK in place of
                ' RacuniK in the second half.
                SQL_PopustNaRacun = " Select sum(x.PopustRacuna) as PopustRacuna from (Select Sum(MPRStavke.Kolicina * MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava " &
                                    "INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID " &
                                    " where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & " UNION ALL " &
                                    "Select Sum(MPRStavke.Kolicina * MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava " &
                                    "INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID " &
                                    "inner join MPRK on MPRK.IDRacuna=MPRStavke.ID " &
                                    "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & ")x"

                ' For a closing, the refund line and Akontacije both use this exact Z and Godina,
                ' so the two figures agree.
                SQL_Zadnji_PovratPoreza = "Select sum (IznosPovrata) PovPor from PovratPoreza " &
                                          "where mt=" & MT & " and Kasa=" & Kasa & " and Z=" & Z & " and Godina=" & Godina
                ' isnull returns 0 rather than NULL when the closing has no bills, so the guest
                ' line prints 0.
                SQL_BrojOsoba = "select isnull(sum(Broj_osoba),0) Uk from MprGlava " &
                                "where mt=" & MT & " and Kasa=" & Kasa & " and Z=" & Z & " and Godina=" & Godina

                If RacunikOrMPRK = False Then
                    If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                        ' The count reads MprGlava heads of this Z and Godina only. MPRK rows add
                        ' nothing to it.
                        SQL_BrojRacuna = "Select COUNT(ID) as UkRacuna from MprGlava " &
                                         "where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina
                    End If
                End If

                ' The bill range sits in its own If, apart from the count, so it does not depend
                ' on the IspisBrojaIzdanihRacunaNaObracunu setting. Only RacunikOrMPRK controls
                ' it.
                If RacunikOrMPRK = False Then
                    SQL_BrelRacuna = "Select MIN(BrRacuna) as Prvi, MAX(BrRacuna) as Zadnji from MprGlava " &
                                     "where MT=" & MT & " AND Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina
                End If

                ' When Drzava is "2", built-in labels replace the My.Resources strings. The same
                ' test repeats for most labels below, but a few lines use a resource or fixed text
                ' for both settings.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ' Z is right-aligned in ZnakovaUredu − 20 after a 20-character label. At a
                    ' width of 40, a Z of 57 prints as the label, 18 spaces and 57.
                    ZAGLAVLJE = ZAGLAVLJE & "Št. zaključka (Z):".ToString.PadRight(20) & Z.ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbCrLf
                Else
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Broj_obračuna_Z.ToString.PadRight(20) & Z.ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbCrLf
                End If
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    ZAGLAVLJE = ZAGLAVLJE & "-"
                Next
                ZAGLAVLJE = ZAGLAVLJE & vbCrLf

                ' The drawer figures for a closing have their own Try. A failure here leaves Polog
                ' False and the report continues, whereas the same failure outside would empty the
                ' whole report.
                Try
                    tbl = SelectResult("Select SUM(PovratPoreza.IznosPovrata) as PovratPoreza from PovratPoreza " &
                                       "where PovratPoreza.MT = " & MT & " and PovratPoreza.Kasa= " & Kasa & " and PovratPoreza.Godina=" & Godina & " and PovratPoreza.Z=" & Z, False, Nothing)
                    If IsDBNull(tbl.Rows(0).Item("PovratPoreza")) Then
                        Akontacije = 0.0
                    Else
                        Akontacije = tbl.Rows(0).Item("PovratPoreza")
                    End If
                    ' Cash for a closing is the IDPlacanja = 0 payments of MprGlava rows with this
                    ' Z and Godina, summed over both halves.
                    tbl = SelectResult(" Select sum(x.UkGotovina) as UkGotovina from (Select sum(MPRPlacanja.Iznos) as UkGotovina from MPRPlacanja inner join MPRGlava on MPRGlava.id = MPRPlacanja.id " &
                                       "where MPRGlava.MT = " & MT & " and MPRGlava.Kasa = " & Kasa & " and MPRPlacanja.IDPlacanja = 0 and MPRGlava.Godina=" & Godina & " and MPRGlava.Z=" & Z &
                                       " UNION ALL " &
                                       "Select sum(MPRPlacanja.Iznos) as UkGotovina from MPRPlacanja inner join MPRGlava on MPRGlava.id = MPRPlacanja.id " &
                                       "inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID " &
                                       "where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa & " AND Z=" & Z & " AND Godina=" & Godina & " and MPRPlacanja.IDPlacanja = 0)x", False, Nothing)
                    If IsDBNull(tbl.Rows(0).Item("UkGotovina")) Then
                        UkGotovina = 0.0
                    Else
                        UkGotovina = tbl.Rows(0).Item("UkGotovina")
                    End If
                    ' Worked example: 500.00 cash and 20.00 refunded give Ukupno 480.00. With a
                    ' 100.00 float, the drawer line later prints 580.00.
                    Ukupno = UkGotovina - Akontacije
                    Polog = True
                Catch ex As Exception
                End Try
            ElseIf DatumOD <> "01011000" And DatumDo <> "01011000" Then
                ' Both dates are converted once. Every query then takes the range from the start
                ' of the first day to 23:59:59 of the last day. A timestamp later than 23:59:59 on
                ' the last day, including fractions of that second, falls outside the range.
                Dim Dat_OD As Date = IzrDatum(DatumOD)
                ' IzrDatum turns each argument into a Date. Only its date part reaches the
                ' queries, because the start is formatted as yyyy-MM-dd and the end as yyyy-MM-dd
                ' 23:59:59.
                Dim Dat_DO As Date = IzrDatum(DatumDo)
                ' OBJ = 3 is shared with the waiter report. The per-day printers test OBJ = 3
                ' together with the split flags, and the waiter branch has already forced both
                ' flags off, so those printers do not run for it.
                OBJ = 3
                ' Only these two split variants combine with per-day output: per-day alone, or
                ' per-day with the virman split. Without per-day output, the next block builds
                ' single-total versions instead.
                If RazdvojiPrometPoDanima And Not RazdvojiVirmane Then
                    ' For per-day totals, the inner query groups by the full Datum timestamp. The
                    ' outer query groups by the first ten characters of style 126, which are
                    ' yyyy-MM-dd, so all bills of one day merge into one row. Because the text
                    ' starts with the year, sorting it sorts by date.
                    SQL_Brutto_PoDanima = "SELECT x.Datum, SUM(x.Brutto) AS Brutto FROM (SELECT convert(VARCHAR(10),MPRGlava.Datum,126) as Datum, sum(Iznos) as Brutto from MPRPlacanja INNER JOIN dbo.MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID  where MprGlava.MT=" & MT &
                                          " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                          "' GROUP BY dbo.MPRGlava.Datum)x GROUP BY x.Datum ORDER BY x.Datum"
                ElseIf RazdvojiPrometPoDanima And RazdvojiVirmane Then
                    ' With per-day output and the virman split, each side gets its own per-day
                    ' table, filtered on VrstePlacanja.Vrsta the same way as the closing split.
                    SQL_Brutto_BezVirmana = "SELECT x.Datum, SUM(x.Brutto) AS Brutto FROM (SELECT convert(VARCHAR(10),MPRGlava.Datum,126) as Datum, sum(Iznos) as Brutto from MPRPlacanja INNER JOIN dbo.MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja  where MprGlava.MT=" & MT &
                                            " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                            "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY dbo.MPRGlava.Datum)x GROUP BY x.Datum ORDER BY x.Datum"

                    SQL_Brutto_Virman = "SELECT x.Datum, SUM(x.Brutto) AS Brutto FROM (SELECT convert(VARCHAR(10),MPRGlava.Datum,126) as Datum, sum(Iznos) as Brutto from MPRPlacanja INNER JOIN dbo.MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja  where MprGlava.MT=" & MT &
                                        " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                        "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY dbo.MPRGlava.Datum)x GROUP BY x.Datum ORDER BY x.Datum"

                    ' In the per-day split case the VAT and consumption recaps are single sums
                    ' over the whole range. Only the brutto totals are broken out by day.
                    SQL_Porez_Osn_Porez = "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT &
                                          " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                          "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY Stopa"

                    SQL_Porez_Osn_Porez_Virman = " Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT &
                                                 " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                                 "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY Stopa"

                    SQL_PorezNaPotrosnjuBezVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT &
                                                     " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                                     "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"

                    SQL_PorezNaPotrosnjuVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi  left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT &
                                                  " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                                  "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                End If

                ' This block and the one above never both run, because they need opposite values
                ' of RazdvojiPrometPoDanima. With both flags False, neither block runs and no
                ' split string is set.
                If Not RazdvojiPrometPoDanima And RazdvojiVirmane Then
                    ' Without per-day output, the split totals are single sums over the same date
                    ' bounds as the main queries.
                    SQL_Brutto_BezVirmana = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MprGlava.MT=" & MT &
                                            " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                            "' AND dbo.VrstePlacanja.Vrsta <> 3"

                    SQL_Brutto_Virman = " Select sum(Iznos) as Brutto from MPRPlacanja INNER JOIN MPRGlava ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MprGlava.MT=" & MT &
                                        " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                        "' AND dbo.VrstePlacanja.Vrsta = 3"

                    SQL_Porez_Osn_Porez = "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT &
                                          " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                          "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY Stopa"

                    SQL_Porez_Osn_Porez_Virman = " Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=0 AND MprGlava.MT=" & MT &
                                                 " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                                 "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY Stopa"

                    SQL_PorezNaPotrosnjuBezVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT &
                                                     " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                                     "' AND dbo.VrstePlacanja.Vrsta <> 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"

                    SQL_PorezNaPotrosnjuVirmana = " SELECT dbo.MPRPorezi.PorezID, PoreziPP.Naziv, Sum(MprPorezi.Osnovica) as Osn, sum(MprPorezi.IznosPoreza) as Porez, MprPorezi.Stopa from MPRPorezi  left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID INNER JOIN dbo.MPRGlava ON dbo.MPRPorezi.ID = dbo.MPRGlava.ID   INNER JOIN dbo.MPRPlacanja ON dbo.MPRPlacanja.ID = dbo.MPRGlava.ID INNER JOIN dbo.VrstePlacanja ON dbo.VrstePlacanja.ID = dbo.MPRPlacanja.IDPlacanja where MPRPorezi.VrstaPoreza=1 AND MprGlava.MT=" & MT &
                                                  " AND dbo.MPRGlava.Kasa=" & Kasa & " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") &
                                                  "' AND dbo.VrstePlacanja.Vrsta = 3 GROUP BY MprPorezi.PorezID,PoreziPP.Naziv,MprPorezi.Stopa"
                End If

                ' The bounds are written into the SQL as text literals built with Format, and
                ' BETWEEN includes both ends. A bill stamped exactly at midnight at the start of
                ' the first day is counted.
                SQL_Brutto = " Select sum(x.Brutto) as Brutto from (Select sum(Iznos) as Brutto from MPRPlacanja where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                             " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "') UNION ALL " &
                             "Select sum(Iznos) as Brutto from MPRPlacanja inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                             " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "')x"

                SQL_Netto = " Select sum(x.Netto) as Netto from (Select sum(Osnovica) as Netto from MprPorezi where VrstaPoreza=0 and ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                            " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "') UNION ALL " &
                            "Select sum(Osnovica) as Netto from MprPorezi inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                            " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "')x"

                ' The outer GROUP BY lists IDPlacanja before Naziv here, unlike the other
                ' branches. The ORDER BY still sorts the printed lines by payment ID.
                SQL_Vrste_Placanja = " Select x.Naziv,x.IDPlacanja,sum(x.Netto) as Netto from (Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                                     " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "') GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv UNION ALL " &
                                     "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID inner join MPRK on MPRK.IDRacuna=MPRPlacanja.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                                     " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv)x GROUP BY x.IDPlacanja,x.Naziv ORDER BY x.IDPlacanja"

                SQL_Kupci = "Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID where MPRPlacanja.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                            " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' and MprGlava.Kupac <> 0 ) GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv  ORDER BY MPRPlacanja.IDPlacanja"

                SQL_Porez = " Select sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa,x.Neoporezivo from (Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi where VrstaPoreza=0 and ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                            " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "') GROUP BY Stopa,Neoporezivo UNION ALL " &
                            "Select Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa,Neoporezivo from MPRPorezi inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=0 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                            " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' GROUP BY Stopa,Neoporezivo)x GROUP BY x.Stopa,x.Neoporezivo"

                SQL_PorezNaPotrosnju = " Select x.PorezID,x.Naziv,sum(x.Osn) as Osn,sum(x.Porez) as Porez,x.Stopa from (Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID where VrstaPoreza=1 and MprPorezi.ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                                       " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "') GROUP BY PorezID,Naziv,Stopa UNION ALL " &
                                       "Select PorezID, PoreziPP.Naziv, Sum(Osnovica) as Osn, sum(IznosPoreza) as Porez, Stopa from MPRPorezi left join PoreziPP on MprPorezi.POREZID=PoreziPP.ID inner join MPRK on MPRK.IDRacuna=MPRPorezi.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where VrstaPoreza=1 and MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                                       " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' GROUP BY PorezID,Naziv,Stopa)x GROUP BY x.PorezID,x.Naziv,x.Stopa"

                ' Operators for a range are grouped over the MPRGlava bills in the range. There is
                ' no year filter, so a range may span years.
                SQL_Operateri = "Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MPRPlacanja INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID LEFT JOIN Operateri on MprGlava.Operater=Operateri.ID where MprGlava.MT=" & MT & " AND MprGlava.Kasa=" & Kasa &
                                " AND MprGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' GROUP BY MprGlava.Operater,Operateri.ImeOperatera"

                ' As in the closing branch, the inner join on MPRK limits this list to closed
                ' bills that have an MPRK row.
                SQL_Djelatnici = " Select MPRGlava.Operater, Operateri.ImeOperatera, Sum(Iznos) as Izn from MPRPlacanja INNER join MprGlava on MPRPlacanja.ID=MprGlava.ID LEFT JOIN Operateri on MprGlava.Operater=Operateri.ID inner join MPRK on MPRK.IDRacuna=MPRGlava.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                                 " AND MPRGlava.Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' GROUP BY MprGlava.Operater,Operateri.ImeOperatera"

                SQL_PopustNaStavke = " Select sum(x.PopustKn) as PopustKn from (Select sum(Kolicina*MPC*MprStavke.Popust/100) as PopustKn from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                                     " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' ) and MPRStavke.Popust <> 0 UNION ALL " &
                                     "Select sum(Kolicina*MPC*MprStavke.Popust/100) as PopustKn from MPRStavke inner join MPRK on MPRK.IDRacuna=MPRStavke.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                                     " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' and MPRStavke.Popust <> 0)x"

                ' Date-range reports leave out the delivery breakdown as well.
                SQL_Dostave = ""
                SQL_Dostavljaci = ""

                SQL_Ambalaza = " Select sum(x.Ambalaza) as Ambalaza from (Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke where ID IN (Select ID from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                               " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "') UNION ALL " &
                               "Select sum(Kolicina*Ambalaza) as Ambalaza from MPRStavke inner join MPRK on MPRK.IDRacuna=MPRStavke.ID inner join MPRGlava on MPRGlava.ID=MPRK.IDRacuna where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                               " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "')x"

                SQL_PopustNaRacun = " Select sum(x.PopustRacuna) as PopustRacuna from (Select Sum(MPRStavke.Kolicina*MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID  where MT=" & MT & " AND Kasa=" & Kasa &
                                    " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "' UNION ALL " &
                                    "Select Sum(MPRStavke.Kolicina*MprStavke.MPC * (1-MprStavke.Popust/100) * MprGlava.Popust/100 ) as PopustRacuna from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID inner join MPRK on MPRK.IDRacuna=MPRStavke.ID where MPRGlava.MT=" & MT & " AND MPRGlava.Kasa=" & Kasa &
                                    " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "')x"

                ' Refunds for a range are picked by the PovratPoreza Datum column, not by Z, so
                ' any refund dated inside the range is counted, whichever closing it belongs to.
                SQL_Zadnji_PovratPoreza = "Select sum (IznosPovrata) PovPor from PovratPoreza where mt=" & MT & " and Kasa=" & Kasa &
                                          " and Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "'"

                SQL_BrojOsoba = "select isnull(sum(Broj_osoba),0) Uk from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                                " and Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "'"

                If RacunikOrMPRK = False Then
                    If GetSetting(myEXEname, "Param", "IspisBrojaIzdanihRacunaNaObracunu", "0") = "1" Then
                        ' The count covers MprGlava heads whose Datum lies inside the same bounds
                        ' as every other range query.
                        SQL_BrojRacuna = "Select COUNT(ID) as UkRacuna from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                                         " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "'"
                    End If
                    SQL_BrelRacuna = "Select MIN(BrRacuna) as Prvi, MAX(BrRacuna) as Zadnji from MprGlava where MT=" & MT & " AND Kasa=" & Kasa &
                                     " AND Datum between '" & Format(Dat_OD, "yyyy-MM-dd") & "' AND '" & Format(Dat_DO, "yyyy-MM-dd 23:59:59") & "'"
                End If
                ' Date-range reports never print the drawer block, because no cash figure is
                ' computed for them.
                Polog = False
            End If

            '//////////////racunaj
            '/////////////
            Dim UkupnoBrutto As Decimal = 0

            ' The per-day tables print before the overall Brutto line, and only when OBJ is 3.
            If OBJ = 3 And RazdvojiPrometPoDanima And Not RazdvojiVirmane Then
                ' Per-day rows come back ordered by the yyyy-MM-dd text, so the table prints in
                ' date order.
                tbl = SelectResult(SQL_Brutto_PoDanima, False, Nothing)
                ' An empty result skips the whole per-day block, title and total row included.
                If tbl.Rows.Count > 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("BRUTTO PROMET-SVI NAČINI PLAČIL", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.BRUTTO_PROMET_SVE_VRSTE_PLAĆAN, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    End If
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ' The heading row puts Datum3 in a 20-character column and right-aligns
                        ' the total heading in the remaining ZnakovaUredu − 20, the same split
                        ' used by the day rows below.
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Datum3.ToString.PadRight(20) & "Skupaj:".ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Datum3.ToString.PadRight(20) & My.Resources.Ukupno5.ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    ' Each day row adds its amount to UkupnoBrutto, which prints as the table
                    ' total after the loop.
                    For ii As Integer = 0 To tbl.Rows.Count - 1
                        If IsDBNull(tbl.Rows(ii).Item("Brutto")) = True Then
                            E = 0.0
                        Else
                            E = tbl.Rows(ii).Item("Brutto")
                        End If
                        UkupnoBrutto = UkupnoBrutto + E
                        ' The Datum column holds the yyyy-MM-dd text from the query.
                        ' Convert.ToDateTime parses it back so it can print as dd.MM.yyyy.
                        ZAGLAVLJE = ZAGLAVLJE & Format(Convert.ToDateTime(tbl.Rows(ii).Item("Datum")), "dd.MM.yyyy").ToString.PadRight(20) & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                        ' Every day row is followed by its own rule, so a table of three days
                        ' prints three rules among its rows.
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next

                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    Next

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ' The table total sums only the per-day rows, which have no MPRK half. It
                        ' can therefore differ from the Brutto promet line printed next, which
                        ' includes that half.
                        ZAGLAVLJE = ZAGLAVLJE & "SKUPAJ:".ToString.PadRight(20) & Format(UkupnoBrutto, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.UKUPNO.ToString.PadRight(20) & Format(UkupnoBrutto, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If
            ElseIf OBJ = 3 And RazdvojiPrometPoDanima And RazdvojiVirmane Then
                ' The non-virman per-day table prints first and the virman one second. Each prints
                ' only if its own query returns rows.
                tbl = SelectResult(SQL_Brutto_BezVirmana, False, Nothing)
                If tbl.Rows.Count > 0 Then
                    ' This title and the virman title below use the resource text for every Drzava
                    ' setting.
                    ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.BRUTTO_PROMET_SVE_OSIM_VIRMANA, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Datum3.ToString.PadRight(20) & "Skupaj:".ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Datum3.ToString.PadRight(20) & My.Resources.Ukupno5.ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    For ii As Integer = 0 To tbl.Rows.Count - 1
                        If IsDBNull(tbl.Rows(ii).Item("Brutto")) = True Then
                            E = 0.0
                        Else
                            E = tbl.Rows(ii).Item("Brutto")
                        End If
                        UkupnoBrutto = UkupnoBrutto + E
                        ZAGLAVLJE = ZAGLAVLJE & Format(Convert.ToDateTime(tbl.Rows(ii).Item("Datum")), "dd.MM.yyyy").ToString.PadRight(20) & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next

                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    Next

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & "SKUPAJ:".ToString.PadRight(20) & Format(UkupnoBrutto, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.UKUPNO.ToString.PadRight(20) & Format(UkupnoBrutto, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If

                tbl = SelectResult(SQL_Brutto_Virman, False, Nothing)
                If tbl.Rows.Count > 0 Then
                    ' UkupnoBrutto is reset so the virman table shows its own total, not a running
                    ' total across both tables.
                    UkupnoBrutto = 0.0
                    ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.BRUTTO_PROMET_VIRMANI, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Datum3.ToString.PadRight(20) & "Skupaj:".ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Datum3.ToString.PadRight(20) & My.Resources.Ukupno5.ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    ' The virman day rows use the same layout and the same NULL-to-0 rule as the
                    ' non-virman table above.
                    For ii As Integer = 0 To tbl.Rows.Count - 1

                        If IsDBNull(tbl.Rows(ii).Item("Brutto")) = True Then
                            E = 0.0
                        Else
                            E = tbl.Rows(ii).Item("Brutto")
                        End If
                        UkupnoBrutto = UkupnoBrutto + E
                        ZAGLAVLJE = ZAGLAVLJE & Format(Convert.ToDateTime(tbl.Rows(ii).Item("Datum")), "dd.MM.yyyy").ToString.PadRight(20) & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next

                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    Next

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & "SKUPAJ:".ToString.PadRight(20) & Format(UkupnoBrutto, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.UKUPNO.ToString.PadRight(20) & Format(UkupnoBrutto, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                End If
            End If

            ' SQL_Brutto has no GROUP BY, so Rows(0) always exists and only its value can be NULL.
            tbl = SelectResult(SQL_Brutto, False, Nothing)

            '///////// ispis UKUPNO BRUTTO
            If IsDBNull(tbl.Rows(0).Item("Brutto")) = True Then
                E = 0.0
            Else
                E = tbl.Rows(0).Item("Brutto")
            End If
            ' Each label line has three parts: a 19-character label, a colon, and the amount
            ' right-aligned in ZnakovaUredu - 20 characters, which keeps the colon in column 20.
            ' At a width of 40, the value 1234.5 becomes "1,234.50" padded to 20 characters.
            ' Separators follow the current culture, so a Croatian culture prints "1.234,50".
            ZAGLAVLJE = ZAGLAVLJE & "Brutto promet".ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

            ' The split brutto lines print only without the per-day option. With it, the same
            ' split has already printed as per-day tables.
            If ((OBJ = 2) Or (OBJ = 3)) And RazdvojiVirmane And Not RazdvojiPrometPoDanima Then
                ' These single-sum split queries have no GROUP BY, so Rows(0) exists and an empty
                ' side prints 0.00.
                tbl = SelectResult(SQL_Brutto_BezVirmana, False, Nothing)
                If IsDBNull(tbl.Rows(0).Item("Brutto")) = True Then
                    E = 0.0
                Else
                    E = tbl.Rows(0).Item("Brutto")
                End If

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ZAGLAVLJE = ZAGLAVLJE & "Brutto brez virmana".ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                Else
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Brutto_bez_virmana.ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If

                tbl = SelectResult(SQL_Brutto_Virman, False, Nothing)
                If IsDBNull(tbl.Rows(0).Item("Brutto")) = True Then
                    E = 0.0
                Else
                    E = tbl.Rows(0).Item("Brutto")
                End If
                ' The virman-only line uses the resource label for every Drzava setting.
                ZAGLAVLJE = ZAGLAVLJE & My.Resources.Brutto_samo_virmani.ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine

            End If

            ' The netto line and the VAT recap appear only when mSUSPDV is non-zero. The
            ' consumption tax recap does not depend on mSUSPDV.
            If mSUSPDV <> 0 Then
                ' Netto uses the same NULL-to-0 rule, so a till with no VAT rows prints 0.00 as
                ' long as mSUSPDV is non-zero.
                tbl = SelectResult(SQL_Netto, False, Nothing)
                If IsDBNull(tbl.Rows(0).Item("Netto")) = True Then E = 0.0 Else E = tbl.Rows(0).Item("Netto")
                ZAGLAVLJE = ZAGLAVLJE & My.Resources.Netto_promet.ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If

            Dim PopustRacuna As Decimal = 0.0
            ' PopustRacuna is kept apart from E because the combined discount line needs both
            ' figures at once, after E has been reused for the line discount.
            tbl = SelectResult(SQL_PopustNaRacun, False, Nothing)
            If IsDBNull(tbl.Rows(0).Item("PopustRacuna")) Then PopustRacuna = 0.0 Else PopustRacuna = tbl.Rows(0).Item("PopustRacuna")
            ' A zero bill discount is left off the report entirely.
            If Not PopustRacuna = 0 Then
                ZAGLAVLJE = ZAGLAVLJE & My.Resources.Popust_računa1.ToString.PadRight(19) & ":" & Format(PopustRacuna, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If

            ' From here down, E carries the line discount into the combined total below. Nothing
            ' may overwrite E in between, or the combined line will add the wrong figure.
            tbl = SelectResult(SQL_PopustNaStavke, False, Nothing)
            If IsDBNull(tbl.Rows(0).Item("PopustKn")) = True Then
                E = 0.0
            Else
                E = tbl.Rows(0).Item("PopustKn")
            End If
            ' A zero line discount is left off, the same rule the bill discount line uses.
            If Not E = 0 Then
                ZAGLAVLJE = ZAGLAVLJE & My.Resources.Popust_stavaka1.ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If

            ' The combined line appears only when both discounts are non-zero. For example, 3.00
            ' on lines plus 0.90 on bills prints 3.90.
            If Not E = 0 And Not PopustRacuna = 0 Then
                ZAGLAVLJE = ZAGLAVLJE & My.Resources.Ukupno_popust.ToString.PadRight(19) & ":" & Format(E + PopustRacuna, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If

            ' The delivery total prints only when the setting allows it and the report kind built
            ' a delivery query. Waiter and date-range reports leave that query empty.
            If GetSetting(myEXEname, "Param", "ObracunDostavljaci", "1") = "1" Then
                If SQL_Dostave <> "" Then
                    tbl = SelectResult(SQL_Dostave, False, Nothing)
                    If IsDBNull(tbl.Rows(0).Item("UkDostava")) = True Then
                        E = 0.0
                    Else
                        E = tbl.Rows(0).Item("UkDostava")
                    End If
                    ' Once its query runs, the delivery total prints even when it is 0.00.
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Ukupno_dostava.ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If
            End If
            ' Packaging reads SQL_Ambalaza, which every report kind sets. Its total has no MPRK or
            ' RacuniK exclusion, because both halves are summed.
            tbl = SelectResult(SQL_Ambalaza, False, Nothing)
            If IsDBNull(tbl.Rows(0).Item("Ambalaza")) = True Then
                E = 0.0
            Else
                E = tbl.Rows(0).Item("Ambalaza")
            End If
            ' Packaging always prints, even when it is 0.00.
            ZAGLAVLJE = ZAGLAVLJE & My.Resources.Ambalaža0.ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

            If Not SQL_BrojRacuna = "" Then
                tbl = SelectResult(SQL_BrojRacuna, False, Nothing)
                If IsDBNull(tbl.Rows(0).Item("UkRacuna")) = True Then
                    E = 0.0
                Else
                    E = tbl.Rows(0).Item("UkRacuna")
                End If
                ' The count comes from an integer COUNT, so the Decimal prints without decimals.
                ZAGLAVLJE = ZAGLAVLJE & My.Resources.Izdanih_računa.ToString.PadRight(19) & ":" & (E).ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If
            ' SQL_BrojOsoba is set for open bills, closings and date ranges, and stays "" for the
            ' waiter report.
            If Not SQL_BrojOsoba = "" Then
                tbl = SelectResult(SQL_BrojOsoba, False, Nothing)
                If IsDBNull(tbl.Rows(0).Item("Uk")) = True Then
                    E = 0.0
                Else
                    E = tbl.Rows(0).Item("Uk")
                End If
                ' The guest label is fixed text for every Drzava setting. When the sum arrives as
                ' a whole-number type, the Decimal has no decimal places, so 12 guests print as
                ' 12.
                ZAGLAVLJE = ZAGLAVLJE & "Gosti:".ToString.PadRight(19) & ":" & (E).ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If
            If Not SQL_BrelRacuna = "" Then
                ' Od_Racun and Do_Racun receive MIN and MAX through implicit conversion to
                ' Integer.
                Dim Od_Racun As Integer = 0
                Dim Do_Racun As Integer = 0
                ' MIN and MAX without a GROUP BY return exactly one row, so Rows(0) exists even
                ' when the range has no bills.
                tbl = SelectResult(SQL_BrelRacuna, False, Nothing)
                ' With no bills, MIN and MAX are NULL and the range prints as "0-0". BrRacuna
                ' values are converted to Integer.
                If IsDBNull(tbl.Rows(0).Item("Prvi")) = True Then
                    Od_Racun = 0
                Else
                    Od_Racun = tbl.Rows(0).Item("Prvi")
                End If
                If IsDBNull(tbl.Rows(0).Item("Zadnji")) = True Then
                    Do_Racun = 0
                Else
                    Do_Racun = tbl.Rows(0).Item("Zadnji")
                End If
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Izdani_računi.ToString.PadRight(19) & ":" & (Od_Racun.ToString & "-" & Do_Racun.ToString).PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                Else
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Brojevi_računa.ToString.PadRight(19) & ":" & (Od_Racun.ToString & "-" & Do_Racun.ToString).PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                End If

                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If
            ' This rule closes the totals block before the refund line and the drawer block.
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                ZAGLAVLJE = ZAGLAVLJE & "-"
            Next
            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            Try
                ' The refund line shows only when at least one PovratPoreza row matched. Any
                ' failure in this block is swallowed so the rest of the report still prints.
                tbl = SelectResult(SQL_Zadnji_PovratPoreza, False, Nothing)
                ' A SUM over no matching rows is NULL, which hides the line. A matching row whose
                ' amount is 0 still prints 0.00.
                If (Not IsDBNull(tbl.Rows(0).Item("PovPor"))) Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & "Povrat davka".ToString.PadRight(19) & ":" & Format(tbl.Rows(0).Item("PovPor"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.Povrat_poreza.ToString.PadRight(19) & ":" & Format(tbl.Rows(0).Item("PovPor"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    End If

                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If
            Catch ex As Exception
            End Try

            '\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\/\
            If Polog = True Then
                Dim Polog1 As Decimal = 0.0

                Dim Tbl1 As DataTable = Nothing
                ' Only the first Polog row for the till is used. Without a row, the float line is
                ' left out, but the drawer total still prints with a float of 0. A NULL Polog
                ' value throws, and the whole report then comes back empty.
                Tbl1 = SelectResult("Select Polog from Polog where MT=" & MT & " and Kasa=" & Kasa, False, Nothing)
                If Tbl1.Rows.Count > 0 Then
                    Polog1 = Tbl1.Rows(0).Item("Polog")
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Polog0.ToString.PadRight(19) & ":" & Format(Polog1, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                Else
                    ' Without a Polog row the float counts as 0, so the drawer line equals Ukupno.
                    Polog1 = 0.0
                End If

                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ' The drawer total is the cash payments, minus the refunds, plus the float.
                    ZAGLAVLJE = ZAGLAVLJE & "Ukupno v ladici".ToString.PadRight(19) & ":" & Format(Ukupno + Polog1, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                Else
                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.Ukupno_u_ladici.ToString.PadRight(19) & ":" & Format(Ukupno + Polog1, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If

                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    ZAGLAVLJE = ZAGLAVLJE & "-"
                Next
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
            End If
            '/////////NAČINI PLAČANJA

            If GetSetting(myEXEname, "Param", "ObracunNaciniPlacanja", "1") = "1" Then
                ' The payment section, and the R1 table inside it, print only when
                ' ObracunNaciniPlacanja is "1", its default.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("RAZČLENITEV PO NAČINI PLAČIL", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                Else
                    ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.RAZRADA_PO_NAČINIMA_PLAĆANJA, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                End If
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    ZAGLAVLJE = ZAGLAVLJE & "-"
                Next
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                ' One line is printed for each payment type returned, in IDPlacanja order.
                tbl = SelectResult(SQL_Vrste_Placanja, False, Nothing)
                For ii As Integer = 0 To tbl.Rows.Count - 1
                    If IsDBNull(tbl.Rows(ii).Item("Netto")) = True Then
                        E = 0.0
                    Else
                        E = tbl.Rows(ii).Item("Netto")
                    End If
                    ' Payment names are cut to 19 characters so the colon stays in column 20.
                    ZAGLAVLJE = ZAGLAVLJE & Mid(tbl.Rows(ii).Item("Naziv"), 1, 19).ToString.PadRight(19, CChar(" ")) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                Next

                ' This rule closes the main payment table, whether or not the R1 table follows.
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    ZAGLAVLJE = ZAGLAVLJE & "-"
                Next
                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                '/////R1na obracunima
                If GetSetting(myEXEname, "Param", "R1naObracunima", "0") = "1" Then
                    ' This second payment table lists only bills that have a customer, and prints
                    ' only when R1naObracunima is "1".
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("RAZČLENITEV PO NAČINI PLAČIL (R1/R2)", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.RAZRADA_PO_NAČINIMA_PLAĆANJA_R, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    End If
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    ' Every report kind sets SQL_Kupci, so this table prints for any of them once
                    ' R1naObracunima is on.
                    tbl = SelectResult(SQL_Kupci, False, Nothing)
                    For ii As Integer = 0 To tbl.Rows.Count - 1
                        If IsDBNull(tbl.Rows(ii).Item("Netto")) = True Then
                            E = 0.0
                        Else
                            E = tbl.Rows(ii).Item("Netto")
                        End If
                        ZAGLAVLJE = ZAGLAVLJE & Mid(tbl.Rows(ii).Item("Naziv"), 1, 19).ToString.PadRight(19, CChar(" ")) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    Next

                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                End If
            End If

            '//////////RAZRADA PO DJELATNICIMA///////////////////////////////////////////////////////////////////////////

            If Not ObrKonobara Then
                ' Employee sections never print on the waiter report.
                If GetSetting(myEXEname, "Param", "ObracunDjelatnici", "1") = "1" Then
                    ' tbl_Placa and tbl_RasdvojiPromet hold the per-operator sub-tables. Each is
                    ' reset to Nothing before it is used for the next operator.
                    Dim tbl_Placa As DataTable
                    Dim tbl_RasdvojiPromet As DataTable
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("RAZČLENITEV PO UPORABNIKI", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.RAZRADA_PO_DJELATNICIMA_IZDANI, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    End If
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    ' Operators print in the order the database returns the groups, because
                    ' SQL_Operateri has no ORDER BY.
                    tbl = SelectResult(SQL_Operateri, False, Nothing)
                    For ii As Integer = 0 To tbl.Rows.Count - 1
                        If IsDBNull(tbl.Rows(ii).Item("Izn")) = True Then
                            E = 0.0
                        Else
                            E = tbl.Rows(ii).Item("Izn")
                        End If
                        ' An operator missing from Operateri prints as "???".
                        ZAGLAVLJE = ZAGLAVLJE & IIf(IsDBNull(tbl.Rows(ii).Item("ImeOperatera")) = True, "???", tbl.Rows(ii).Item("ImeOperatera")).ToString.PadRight(19, CChar(" ")) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                        '///RAZDVOJI RAZRADU PLACANJA DJELATNICIMA PO DANIMA
                        If GetSetting(myEXEname, "Param", "RazradaVrstaPlacanjaOperatera", "0") = "1" Then
                            ' The optional per-operator payment breakdown matches bills by Konobar
                            ' against the Operater value from SQL_Operateri. An operator gets
                            ' lines only for bills whose Konobar holds that same ID. The three
                            ' branches follow OBJ: open bills, date range, or a Z closing with its
                            ' Godina.
                            tbl_Placa = Nothing
                            ' For open bills this sub-query reads RacuniG only, with no RacuniK
                            ' half and no mAdd filter, so a shift report still lists all of the
                            ' operator's open bills here.
                            If OBJ = 0 Then 'bez datuma i bez konobara
                                tbl_Placa = SelectResult("Select VrstePlacanja.Naziv, RacuniP.IDPlacanja, sum(Iznos) as Netto " & "from RacuniP LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " & "where RacuniP.ID IN (Select ID from RacuniG where Konobar=" & tbl.Rows(ii).Item("Operater") & " AND MT=" & MT & " AND Kasa=" & Kasa & ")" & " GROUP BY RacuniP.IDPlacanja, VrstePlacanja.Naziv ORDER BY RacuniP.IDPlacanja", False, Nothing)
                            ElseIf OBJ = 3 Then 'ZA UGOSTITELJSTVO
                                ' Dat_OD and Dat_DO are scoped to the date-range branch, so the
                                ' strings are parsed again here.
                                Dim D_DatumOD As Date = IzrDatum(DatumOD)
                                ' The range is rebuilt with the same bounds as the main queries:
                                ' the start day at its beginning and the end day up to 23:59:59.
                                Dim D_DatumDo As Date = IzrDatum(DatumDo)
                                tbl_Placa = SelectResult("Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto " & "from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & "where MPRPlacanja.ID IN (Select ID from MPRGlava where Konobar=" & tbl.Rows(ii).Item("Operater") & " AND MT=" & MT & " AND Kasa=" & Kasa & " and MPRGlava.Datum between '" & Format(D_DatumOD, "yyyy-MM-dd") & "' and '" & Format(D_DatumDo, "yyyy-MM-dd 23:59:59") & "')" & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv ORDER BY MPRPlacanja.IDPlacanja", False, Nothing)
                            Else
                                ' The Else serves the closing, OBJ = 2, and reads MPRGlava with
                                ' its Z and Godina exactly as passed.
                                tbl_Placa = SelectResult("Select VrstePlacanja.Naziv, MPRPlacanja.IDPlacanja, sum(Iznos) as Netto " & "from MPRPlacanja LEFT JOIN VrstePlacanja ON MPRPlacanja.IDPlacanja=VrstePlacanja.ID " & "where MPRPlacanja.ID IN (Select ID from MPRGlava where Konobar=" & tbl.Rows(ii).Item("Operater") & " AND MT=" & MT & " AND Kasa=" & Kasa & " and MPRGlava.Z=" & Z & " AND MPRGlava.Godina=" & Godina & ")" & " GROUP BY MPRPlacanja.IDPlacanja, VrstePlacanja.Naziv ORDER BY MPRPlacanja.IDPlacanja", False, Nothing)
                            End If
                            ' An operator with no bills under a matching Konobar gets neither
                            ' lines nor a closing rule.
                            If tbl_Placa.Rows.Count > 0 Then
                                For jj As Integer = 0 To tbl_Placa.Rows.Count - 1
                                    If IsDBNull(tbl_Placa.Rows(jj).Item("Netto")) = True Then
                                        E = 0.0
                                    Else
                                        E = tbl_Placa.Rows(jj).Item("Netto")
                                    End If
                                    ' These names are not cut to 19 characters, so a longer name
                                    ' shifts the amount to the right.
                                    ZAGLAVLJE = ZAGLAVLJE & tbl_Placa.Rows(jj).Item("Naziv").ToString.PadRight(19, CChar(" ")) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Next
                                For i As Integer = 1 To myPrinter.ZnakovaUredu
                                    ZAGLAVLJE = ZAGLAVLJE & "-"
                                Next
                                ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                            End If
                        End If
                        '///RAZDVOJI RAZRADU PLACANJA DJELATNICIMA PO DANIMA
                    Next

                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        ' The efficiency heading prints even when no operator rows follow it.
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("RAZČLENITEV PO UČINKU", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    Else
                        ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.RAZRADA_DJELATNIKA_PO_UČINKU, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                    End If
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                    ' This second pass reads tbl, which still holds the SQL_Operateri result. tbl
                    ' must not be reassigned before this loop, because the Djelatnici query
                    ' further down overwrites it.
                    For ii As Integer = 0 To tbl.Rows.Count - 1
                        ' This pass prints each operator name followed by a colon and no amount.
                        ' Amounts appear only in the breakdown lines below the name, and only for
                        ' open bills.
                        ZAGLAVLJE = ZAGLAVLJE & IIf(IsDBNull(tbl.Rows(ii).Item("ImeOperatera")), "???", tbl.Rows(ii).Item("ImeOperatera")).ToString.PadRight(19, CChar(" ")) & ":" & vbNewLine
                        '///RAZDVOJI RAZRADU PLACANJA DJELATNICIMA PO DANIMA

                        If GetSetting(myEXEname, "Param", "RazradaVrstaPlacanjaOperatera", "0") = "1" Then
                            tbl_RasdvojiPromet = Nothing
                            If OBJ = 0 Then 'bez datuma i bez konobara
                                ' This efficiency breakdown is built only for open bills. For
                                ' every other report kind tbl_RasdvojiPromet stays Nothing, so
                                ' only the operator names print. Each line amount is quantity ×
                                ' price × (1 − line %) × (1 − bill %). For example, 3 × 4.00 with
                                ' no line discount and a 10 % bill discount gives 10.80. Lines are
                                ' matched to the operator by RacuniS.idoper, not by the bill's
                                ' operator. Subquery x has one row per bill and payment type, so a
                                ' bill paid two ways has its lines counted under both payment
                                ' names.
                                tbl_RasdvojiPromet = SelectResult(" select x.Naziv, SUM(RacuniS.kolicina*RacuniS.mpc *(1-RacuniS.Popust/100) * (1-x.PopustG/100)) as Netto from (" &
                                                                  "Select RacuniG.ID, max(RacuniG.Popust) as PopustG,VrstePlacanja.Naziv, RacuniP.IDPlacanja from RacuniP " &
                                                                  "inner join RacuniG on RacuniG.ID=RacuniP.ID " &
                                                                  " LEFT JOIN VrstePlacanja ON RacuniP.IDPlacanja=VrstePlacanja.ID " &
                                                                  " where RacuniP.ID IN (Select ID from RacuniG where MT=" & MT & " AND Kasa=" & Kasa &
                                                                  ") " & " GROUP BY RacuniG.ID,RacuniP.IDPlacanja, VrstePlacanja.Naziv)x" &
                                                                  " inner join RacuniS on RacuniS.ID=x.ID" &
                                                                  " where RacuniS.idoper=" & tbl.Rows(ii).Item("Operater") &
                                                                  " group by x.Naziv", False, Nothing)
                            End If
                            ' IsNothing covers every report kind other than open bills, where the
                            ' query is never run and only the name line prints.
                            If Not IsNothing(tbl_RasdvojiPromet) Then
                                If tbl_RasdvojiPromet.Rows.Count > 0 Then
                                    For jj As Integer = 0 To tbl_RasdvojiPromet.Rows.Count - 1
                                        If IsDBNull(tbl_RasdvojiPromet.Rows(jj).Item("Netto")) = True Then
                                            E = 0.0
                                        Else
                                            E = tbl_RasdvojiPromet.Rows(jj).Item("Netto")
                                        End If
                                        ' As in the payment breakdown, these names are padded but
                                        ' not cut, so a name over 19 characters pushes its amount
                                        ' past the line width.
                                        ZAGLAVLJE = ZAGLAVLJE & tbl_RasdvojiPromet.Rows(jj).Item("Naziv").ToString.PadRight(19, CChar(" ")) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                    Next
                                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                                        ZAGLAVLJE = ZAGLAVLJE & "-"
                                    Next
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            End If
                        End If
                        '///RAZDVOJI RAZRADU PLACANJA DJELATNICIMA PO DANIMA
                    Next

                    ' When the payment breakdowns are on, each already ends with its own rule. The
                    ' extra rule is added only when they are off.
                    If GetSetting(myEXEname, "Param", "RazradaVrstaPlacanjaOperatera", "0") = "0" Then
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    End If

                    ' Comparing a String with = Nothing treats Nothing and "" alike. Open-bill,
                    ' closing and date-range reports all set SQL_Djelatnici, so for them this
                    ' section always prints.
                    If Not SQL_Djelatnici = Nothing Then
                        ' When the payment breakdowns are off, this rule follows the rule printed
                        ' just above, so two rules in a row introduce the RacuniK or MPRK operator
                        ' list.
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                        '///samo za promet manje vrijednosti racuniči/////////
                        tbl = SelectResult(SQL_Djelatnici, False, Nothing)
                        For ii As Integer = 0 To tbl.Rows.Count - 1
                            If IsDBNull(tbl.Rows(ii).Item("Izn")) = True Then
                                E = 0.0
                            Else
                                E = tbl.Rows(ii).Item("Izn")
                            End If
                            ZAGLAVLJE = ZAGLAVLJE & IIf(IsDBNull(tbl.Rows(ii).Item("ImeOperatera")) = True, "???", tbl.Rows(ii).Item("ImeOperatera")).ToString.PadRight(19, CChar(" ")) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20, CChar(" "))
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                        Next

                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    End If
                End If

                '/////////////ISPIS DOSTAVLJAČA za račune
                If GetSetting(myEXEname, "Param", "ObracunDostavljaci", "1") Then
                    ' The enclosing test converts the setting string to Boolean: "1" becomes True
                    ' and "0" becomes False. Any other non-numeric text throws, and the report
                    ' comes back empty.
                    If Not SQL_Dostavljaci = "" Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("RAZČLENITEV PO DOSTAVLJAČIMA", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                        Else
                            ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.RAZRADA_PO_DOSTAVLJAČIMA, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                        End If
                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                        ' Couriers print in database order with their payment totals. A missing
                        ' courier name prints as "???".
                        tbl = SelectResult(SQL_Dostavljaci, False, Nothing)
                        For ii As Integer = 0 To tbl.Rows.Count - 1
                            If IsDBNull(tbl.Rows(ii).Item("UkDostava")) = True Then
                                E = 0.0
                            Else
                                E = tbl.Rows(ii).Item("UkDostava")
                            End If
                            ZAGLAVLJE = ZAGLAVLJE & IIf(IsDBNull(tbl.Rows(ii).Item("Ime")) = True, "???", tbl.Rows(ii).Item("Ime")).ToString.PadRight(19) & ":" & Format(E, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20)
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                        Next

                        For i As Integer = 1 To myPrinter.ZnakovaUredu
                            ZAGLAVLJE = ZAGLAVLJE & "-"
                        Next
                        ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                    End If
                End If
                ' Shift reports leave out the VAT and consumption tax recaps. RazdvojiVirmane
                ' chooses between one recap and the split pair, and it is always False when
                ' Racunik or MPRK has rows.
                If ObracunSmjene = False Then
                    If RazdvojiVirmane = False Then
                        If mSUSPDV <> 0 Then
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("PREGLED DAVKA", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            Else
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.REKAPITULACIJA_POREZA0, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            End If

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            ' The column widths add up to the line width W. At 40 characters or
                            ' more they are 5 + 2 + 15 + (W − 22); below 40 they are 5 + 1 + 13 +
                            ' (W − 19). With W = 32 that gives 5 + 1 + 13 + 13.
                            If myPrinter.ZnakovaUredu >= 40 Then
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    ZAGLAVLJE = ZAGLAVLJE & "DDV  ".ToString.PadLeft(5) & "  " & "  Osnova".ToString.PadLeft(15) & "Obrač.DDV".ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ' The heading uses the STOPA, Osnovica and Porez resources
                                    ' padded to the same 5, 15 and W − 22 columns as the data
                                    ' rows, with " %" between the first two.
                                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.STOPA.ToString.PadLeft(5) & " %" & My.Resources.Osnovica.ToString.PadLeft(15) & My.Resources.Porez.ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            Else
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    ZAGLAVLJE = ZAGLAVLJE & "DDV  ".ToString.PadLeft(5) & " " & "  Osnova".ToString.PadLeft(13) & "Obrač.DDV".ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.STOPA.ToString.PadLeft(5) & "%" & My.Resources.Osnovica.ToString.PadLeft(13) & My.Resources.Porez.ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            End If
                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                            ' SQL_Porez groups by rate and the Neoporezivo flag, so an exempt
                            ' group and a taxed group at the same rate print as separate rows.
                            tbl = SelectResult(SQL_Porez, False, Nothing)
                            For ii As Integer = 0 To tbl.Rows.Count - 1
                                If IsDBNull(tbl.Rows(ii).Item("Osn")) = True Then
                                    E = 0.0
                                Else
                                    E = tbl.Rows(ii).Item("Osn")
                                End If
                                If IsDBNull(tbl.Rows(ii).Item("Porez")) = True Then
                                    R1_V = 0.0
                                Else
                                    R1_V = tbl.Rows(ii).Item("Porez")
                                End If
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ' Exempt rows print the NEOPOREZIVO text in place of the rate,
                                    ' so their line width depends on the length of that resource.
                                    If tbl.Rows(ii).Item("Neoporezivo") = False Then
                                        ' Example at width 40: a rate of 25 prints as "25.00" in 5
                                        ' columns, then " %", a base of 80.00 right-aligned in 15,
                                        ' and a tax of 20.00 right-aligned in 18, for 40
                                        ' characters in all.
                                        ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & " %" & _
                                                                Format(E, "#,##0.00").ToString.PadLeft(15) & _
                                                                Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    Else
                                        ' The NEOPOREZIVO text takes the place of both the
                                        ' 5-character rate and " %". The line reaches the full
                                        ' width only when that text is 7 characters long.
                                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.NEOPOREZIVO & _
                                                                Format(E, "#,##0.00").ToString.PadLeft(15) & _
                                                                Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    End If

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ' Below 40 the percent sign has no space before it. At width
                                    ' 32 a 25 % row is "25.00%", the base right-aligned in 13 and
                                    ' the tax in 13.
                                    If tbl.Rows(ii).Item("Neoporezivo") = False Then
                                        ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & "%" & _
                                                                Format(E, "#,##0.00").ToString.PadLeft(13) & _
                                                                Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    Else
                                        ZAGLAVLJE = ZAGLAVLJE & My.Resources.NEOPOREZIVO & _
                                                                Format(E, "#,##0.00").ToString.PadLeft(13) & _
                                                                Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    End If
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            Next
                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                        End If

                        ' The consumption tax section prints only when rows exist, and unlike VAT
                        ' it ignores mSUSPDV.
                        tbl = SelectResult(SQL_PorezNaPotrosnju, False, Nothing) '/////dav na potrosnju
                        If tbl.Rows.Count > 0 Then
                            ' A blank line separates the consumption section from whatever printed
                            ' before it. When mSUSPDV is 0, that is the employee or courier
                            ' section.
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("DAVEK NA POTROŠNJU", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            Else
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.POREZ_NA_POTROŠNJU, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            End If

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            For ii As Integer = 0 To tbl.Rows.Count - 1

                                If IsDBNull(tbl.Rows(ii).Item("Osn")) = True Then
                                    E = 0.0
                                Else
                                    E = tbl.Rows(ii).Item("Osn")
                                End If
                                If IsDBNull(tbl.Rows(ii).Item("Porez")) = True Then
                                    R1_V = 0.0
                                Else
                                    R1_V = tbl.Rows(ii).Item("Porez")
                                End If

                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ' Consumption tax lines use 5 + 2 + 12 + 12 + (W − 31) = W at
                                    ' 40 characters or more, with names cut to 12. Below 40 the
                                    ' layout is 4 + 2 + 6 + 10 + (W − 22), and amounts drop the
                                    ' thousands separator to fit, so 1234.5 prints as 1234.50.
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & "% " & _
                                                            Left(tbl.Rows(ii).Item("Naziv").ToString, 12).ToString.PadRight(12) & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(12) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 31)

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ' Example at width 32: a 3 % tax prints "3.00% ", the first 6
                                    ' characters of its name, the base right-aligned in 10 and the
                                    ' tax in 10, for 32 characters.
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(4) & "% " & _
                                                            Left(tbl.Rows(ii).Item("Naziv").ToString, 6).ToString.PadRight(6) & _
                                                            Format(E, "##0.00").ToString.PadLeft(10) & _
                                                            Format(R1_V, "##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            Next

                        End If

                    Else
                        '//////////////////////////////////////////////
                        '/RAZDVOJI VIRMANE
                        If mSUSPDV <> 0 Then
                            ' The split recaps read strings that a branch sets only while
                            ' RazdvojiVirmane was True for it. The open-bill and waiter branches
                            ' turn the flag off first, so only a closing or a date range reaches
                            ' this Else.
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("PREGLED DAVKA BEZ VIRMANA", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            Else
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_BEZ_VIRM, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            End If

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            If myPrinter.ZnakovaUredu >= 40 Then
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    ZAGLAVLJE = ZAGLAVLJE & "DDV  ".ToString.PadLeft(5) & "  " & "  Osnova".ToString.PadLeft(15) & "Obrač.DDV".ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.STOPA.ToString.PadLeft(5) & " %" & My.Resources.Osnovica.ToString.PadLeft(15) & My.Resources.Porez.ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            Else
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    ZAGLAVLJE = ZAGLAVLJE & "DDV  ".ToString.PadLeft(5) & " " & "  Osnova".ToString.PadLeft(13) & "Obrač.DDV".ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.STOPA.ToString.PadLeft(5) & "%" & My.Resources.Osnovica.ToString.PadLeft(13) & My.Resources.Porez.ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            End If
                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            ' These split recaps have no Neoporezivo column, so GROUP BY Stopa
                            ' merges exempt and taxed groups at the same rate.
                            tbl = SelectResult(SQL_Porez_Osn_Porez, False, Nothing)

                            For ii As Integer = 0 To tbl.Rows.Count - 1

                                If IsDBNull(tbl.Rows(ii).Item("Osn")) = True Then
                                    E = 0.0
                                Else
                                    E = tbl.Rows(ii).Item("Osn")
                                End If
                                If IsDBNull(tbl.Rows(ii).Item("Porez")) = True Then
                                    R1_V = 0.0
                                Else
                                    R1_V = tbl.Rows(ii).Item("Porez")
                                End If

                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ' The non-virman VAT rows use the same 5 + 2 + 15 + (W − 22)
                                    ' layout as the unsplit recap, without the exempt case.
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & " %" & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(15) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & "%" & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(13) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If

                            Next

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            '/////////SAMO VIRMANI
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("PREGLED DAVKA SAMO VIRMANI", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            Else
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.REKAPITULACIJA_POREZA_SAMO_VIR, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            End If
                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            If myPrinter.ZnakovaUredu >= 40 Then
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    ZAGLAVLJE = ZAGLAVLJE & "DDV  ".ToString.PadLeft(5) & "  " & "  Osnova".ToString.PadLeft(15) & "Obrač.DDV".ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.STOPA.ToString.PadLeft(5) & " %" & My.Resources.Osnovica.ToString.PadLeft(15) & My.Resources.Porez.ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            Else
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    ZAGLAVLJE = ZAGLAVLJE & "DDV  ".ToString.PadLeft(5) & " " & "  Osnova".ToString.PadLeft(13) & "Obrač.DDV".ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & My.Resources.STOPA.ToString.PadLeft(5) & "%" & My.Resources.Osnovica.ToString.PadLeft(13) & My.Resources.Porez.ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If
                            End If
                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            ' The virman VAT recap uses the same headings and column layout as the
                            ' non-virman one above.
                            tbl = SelectResult(SQL_Porez_Osn_Porez_Virman, False, Nothing)

                            For ii As Integer = 0 To tbl.Rows.Count - 1

                                If IsDBNull(tbl.Rows(ii).Item("Osn")) = True Then
                                    E = 0.0
                                Else
                                    E = tbl.Rows(ii).Item("Osn")
                                End If
                                If IsDBNull(tbl.Rows(ii).Item("Porez")) = True Then
                                    R1_V = 0.0
                                Else
                                    R1_V = tbl.Rows(ii).Item("Porez")
                                End If

                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & " %" & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(15) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & "%" & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(13) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 19)
                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If

                            Next

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                        End If

                        ' The non-virman consumption tax table prints only when rows exist and,
                        ' like the unsplit version, it does not depend on mSUSPDV.
                        tbl = SelectResult(SQL_PorezNaPotrosnjuBezVirmana, False, Nothing) '/////dav na potrosnju
                        If tbl.Rows.Count > 0 Then
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("PREGLED DAVKA NA POTROŠNJU BEZ VIRMANA", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            Else
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.POREZ_NA_POTROŠNJU_BEZ_VIRMANA, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            End If

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            For ii As Integer = 0 To tbl.Rows.Count - 1

                                If IsDBNull(tbl.Rows(ii).Item("Osn")) = True Then
                                    E = 0.0
                                Else
                                    E = tbl.Rows(ii).Item("Osn")
                                End If
                                If IsDBNull(tbl.Rows(ii).Item("Porez")) = True Then
                                    R1_V = 0.0
                                Else
                                    R1_V = tbl.Rows(ii).Item("Porez")
                                End If

                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & "% " & _
                                                            Left(tbl.Rows(ii).Item("Naziv").ToString, 12).ToString.PadRight(12) & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(12) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 31)

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(4) & "% " & _
                                                            Left(tbl.Rows(ii).Item("Naziv").ToString, 6).ToString.PadRight(6) & _
                                                            Format(E, "##0.00").ToString.PadLeft(10) & _
                                                            Format(R1_V, "##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If

                            Next

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                        End If

                        ' The virman consumption table ends without a rule of its own. The closing
                        ' rule below follows it directly.
                        tbl = SelectResult(SQL_PorezNaPotrosnjuVirmana, False, Nothing) '/////dav na potrosnju
                        If tbl.Rows.Count > 0 Then
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina("PREGLED DAVKA NA POTROŠNJU SAMO VIRMANI", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            Else
                                ZAGLAVLJE = ZAGLAVLJE & POS_Sredina(My.Resources.POREZ_NA_POTROŠNJU_SAMO_VIRMAN, False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                            End If

                            For i As Integer = 1 To myPrinter.ZnakovaUredu
                                ZAGLAVLJE = ZAGLAVLJE & "-"
                            Next
                            ZAGLAVLJE = ZAGLAVLJE & vbNewLine

                            For ii As Integer = 0 To tbl.Rows.Count - 1

                                If IsDBNull(tbl.Rows(ii).Item("Osn")) = True Then
                                    E = 0.0
                                Else
                                    E = tbl.Rows(ii).Item("Osn")
                                End If
                                If IsDBNull(tbl.Rows(ii).Item("Porez")) = True Then
                                    R1_V = 0.0
                                Else
                                    R1_V = tbl.Rows(ii).Item("Porez")
                                End If

                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & "% " & _
                                                            Left(tbl.Rows(ii).Item("Naziv").ToString, 12).ToString.PadRight(12) & _
                                                            Format(E, "#,##0.00").ToString.PadLeft(12) & _
                                                            Format(R1_V, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 31)

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                Else
                                    ZAGLAVLJE = ZAGLAVLJE & Format(tbl.Rows(ii).Item("Stopa"), "#,##0.00").ToString.PadLeft(4) & "% " & _
                                                            Left(tbl.Rows(ii).Item("Naziv").ToString, 6).ToString.PadRight(6) & _
                                                            Format(E, "##0.00").ToString.PadLeft(10) & _
                                                            Format(R1_V, "##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 22)

                                    ZAGLAVLJE = ZAGLAVLJE & vbNewLine
                                End If

                            Next
                        End If
                    End If

                    ' The closing rule has no newline of its own; the Return adds it.
                    For i As Integer = 1 To myPrinter.ZnakovaUredu
                        ZAGLAVLJE = ZAGLAVLJE & "-"
                    Next
                End If
            End If

            ' The final vbNewLine ends the closing rule when the recaps printed. On a shift report
            ' it ends whatever section came last.
            Return ZAGLAVLJE & vbNewLine
        Catch ex As Exception
            ' Any exception empties the result. That includes a missing header row, a NULL read
            ' where a number is expected, and a bad setting. An empty string therefore looks the
            ' same as the Windows printing path.
            Return ""
        End Try
    End Function
End Module
