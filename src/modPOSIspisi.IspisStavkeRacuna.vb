' Turns the items of one bill into raw printer text for a receipt or slip printer whose width
' comes from myPrinter. IspisStavkeRačuna reads its settings through GetSetting at each use, loads
' the item rows, the filtered bill total and the VAT links, then walks the rows once. For each row
' it appends the name, notes, codes, a price line, an optional discount line and menu components,
' in a wide, narrow or slip layout. On a slip printer it also closes pages by counting rows, and
' it can append an image per item. StavkeZbirnogRetka serves the grouped mode: it narrows an
' article's raw items to those summed into one grouped row, so their menu components can still be
' listed.
Imports System.Math

Partial Module modPOSIspisi


    ''' <summary>
    ''' Builds the raw printer text for the items of bill IDRačuna. Zakljuceni picks the closed-bill
    ''' tables (MprStavke, MPRPorezi, MprMenu) over the open-bill ones (RacuniS, RacuniPorezi,
    ''' RacuniMenu). BrStavke 99999 means all items; any other value prints only that item. Every
    ''' line ends with vbLf. The result is "" when printing is handed to IspisStavkeRačunaWIN or
    ''' when anything fails, which is shown.
    ''' </summary>
    Public Function IspisStavkeRačuna(IDRačuna As Long, Optional BrStavke As Integer = 99999, Optional Zbirno As Boolean = False, Optional Zakljuceni As Boolean = False, Optional DetaljnoStavkeTekst As String = "", Optional OslobodjenoPoreza As Boolean = False, Optional SlipPrinter As Boolean = False) As String
        ' GetSetting reads the Visual Basic registry settings of this program. "0" hands printing
        ' to IspisStavkeRačunaWIN and returns "". SlipPrinter is not passed on.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ' The parameters are passed in the same order, so the WIN variant gets the same bill,
            ' item selection and modes. Nothing it produces flows back into this text.
            Call IspisStavkeRačunaWIN(IDRačuna, BrStavke, Zbirno, Zakljuceni, DetaljnoStavkeTekst, OslobodjenoPoreza)
            Return ""
        End If

        ' Stays Nothing unless one of the query branches below matches. Its columns differ by
        ' mode: grouped rows have no BrStavke column, so later code reads BrStavke only on paths
        ' where Zbirno is False.
        Dim MyRstStavke As DataTable = Nothing
        ' Both tax texts are set again for every printed item by the tax lookup, so no item
        ' inherits the previous item's category. KatTekst ends up as the VAT part followed by the
        ' porezipp part.
        Dim KatTekst As String = ""
        Dim KatNeOporNapomena As String = ""
        ' Rebuilt for each printed item from the register name or the stored item name, then
        ' extended with option names. On a slip it is also the text cut to 40 columns inside the
        ' price line.
        Dim NazStavke As String = ""
        Dim StranaNazStavke As String = ""
        Dim NazivArtiklaAkcija As String = ""
        ' The five description holders are filled only on the non-slip path, which is also the
        ' only place they are used.
        Dim Opis1 As String = ""
        Dim Opis2 As String = ""
        Dim Opis3 As String = ""
        Dim Opis4 As String = ""
        Dim Opis5 As String = ""
        ' Counts slip pages already closed and is also the printed page number. It only grows, by
        ' one per footer, and stays 0 when SlipPrinter is False.
        Dim FRows As Integer = 0
        ' Recomputed from FRows before each slip paging test, so it always holds the last row
        ' index of the page now being filled.
        Dim ZadnjiRed As Integer = 0
        ' Pasted straight after the other WHERE conditions, so it must be empty or begin with "
        ' and ". The same text is reused by the item, total and grouped-component lookups, which
        ' keeps all three on one set of rows.
        Dim sWhere As String = ""

        ' The zero-amount filter names the table chosen by Zakljuceni. It is also applied to the
        ' bill total below, so the zero-total test sees the same rows as the item list.
        If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
            If Zakljuceni Then
                ' Qualified with the item table name so one fragment fits both the plain item
                ' queries and the ones joined with Artikli.
                sWhere = " and MPRStavke.Iznos <> 0 "
            Else
                sWhere = " and RacuniS.Iznos <> 0 "
            End If
        Else
            sWhere = ""
        End If

        ' The Try begins after the hand-off test and the sWhere choice, so only the queries and
        ' the item formatting are covered by the message box below.
        Try
            ' IspisStavkiNaRacunuOrderBy "1" orders by item number, "2" by Artikli.Hrana ascending
            ' and "3" descending. In grouped mode "1" and "2" both order by Hrana. Any other value
            ' leaves MyRstStavke as Nothing; the loop then throws, and the Catch shows the error and
            ' returns "".
            If BrStavke = 99999 Then
                ' Grouped mode sums Kolicina and Iznos per article. Rows that differ in price,
                ' discount, price kind, promotion, options or descriptions stay apart, so one
                ' article can still take several lines. This result has no BrStavke column.
                If Zbirno Then
                    If Zakljuceni Then
                        ' GetSetting is called again in each ElseIf, so the registry value is read
                        ' once per test until one of them matches.
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' Example: two identical items with Kolicina 1 and Iznos 5.00 become
                            ' one row with kolicina 2 and Iznos 10.00. Two items at MPC 5.00 with
                            ' Popust 0 and Popust 10 stay two rows. The alias is lower-case
                            ' kolicina, yet later reads of Kolicina still find it, because
                            ' DataTable column lookup ignores case when no exact match exists.
                            MyRstStavke = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & sWhere & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            MyRstStavke = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & sWhere & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            ' Only the ORDER BY direction differs from the two queries above. Rows
                            ' with equal Hrana come back in whatever order the database returns
                            ' them.
                            MyRstStavke = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & sWhere & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                        End If
                    Else
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' Open-bill twin of the grouped query above. The columns and grouping
                            ' match, so the loop reads both alike, and StavkeZbirnogRetka later
                            ' compares against these same grouping columns.
                            MyRstStavke = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & sWhere & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            MyRstStavke = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & sWhere & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            MyRstStavke = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & sWhere & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                        End If
                    End If
                Else
                    If Zakljuceni Then
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' Order "1" selects only item columns with no Artikli join, so an item
                            ' whose article is gone still appears and reaches the NazivKasa lookup
                            ' below. Orders "2" and "3" drop such an item through the inner join.
                            MyRstStavke = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & sWhere & " Order BY BrStavke", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            ' MprStavke.* keeps BrStavke, which the menu lookups need when Zbirno
                            ' is False. Hrana is added only for sorting.
                            MyRstStavke = SelectResult("SELECT MprStavke.*,Artikli.Hrana FROM MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID WHERE MprStavke.ID=" & IDRačuna & sWhere & " Order BY Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            ' Ungrouped rows keep one line per item, so several items of one
                            ' article print as separate blocks even when adjacent in this order.
                            MyRstStavke = SelectResult("SELECT MprStavke.*,Artikli.Hrana FROM MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID WHERE MprStavke.ID=" & IDRačuna & sWhere & " Order BY Artikli.Hrana desc", False, Nothing)
                        End If
                    Else
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            MyRstStavke = SelectResult("SELECT * FROM RacuniS WHERE ID=" & IDRačuna & sWhere & " Order BY BrStavke", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            ' Items with the same Hrana value come back in database order, not
                            ' necessarily by item number.
                            MyRstStavke = SelectResult("SELECT RacuniS.*,Artikli.Hrana FROM RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID WHERE RacuniS.ID=" & IDRačuna & sWhere & " Order BY Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            MyRstStavke = SelectResult("SELECT RacuniS.*,Artikli.Hrana FROM RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID WHERE RacuniS.ID=" & IDRačuna & sWhere & " Order BY Artikli.Hrana desc", False, Nothing)
                        End If
                    End If
                End If
            Else
                ' Single-item mode ignores Zbirno in the query and never reads the sort setting,
                ' so this path always sets MyRstStavke. A BrStavke that does not exist, or one
                ' removed by the zero-amount filter, gives an empty table and no item text.
                If Zakljuceni Then
                    ' Single-item mode; the ORDER BY matters only if several rows share that
                    ' BrStavke.
                    MyRstStavke = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & sWhere & " and BrStavke=" & BrStavke & " Order BY BrStavke", False, Nothing)
                Else
                    MyRstStavke = SelectResult("SELECT * FROM RACUNIS WHERE ID=" & IDRačuna & sWhere & " and BrStavke=" & BrStavke & " Order BY BrStavke", False, Nothing)
                End If
            End If

            ' Total over the same sWhere filter as the items. It ignores BrStavke, so in
            ' single-item mode it is still the whole bill's total.
            Dim MyRstVrijedNaFC As DataTable
            If Zakljuceni Then
                ' The total is read only inside the item loop, so a bill with no matching items
                ' never touches it. With items present, it decides for each row which of the two
                ' print branches runs.
                MyRstVrijedNaFC = SelectResult("Select sum(Iznos) as Iznos from MprStavke where ID=" & IDRačuna & sWhere, False, Nothing)
            Else
                MyRstVrijedNaFC = SelectResult("Select sum(Iznos) as Iznos from RacuniS where ID=" & IDRačuna & sWhere, False, Nothing)
            End If

            ' Not limited by sWhere or BrStavke, so an article's VAT match can come from any of
            ' its items on the bill, including a zero-amount item that is not printed.
            Dim myRstPdv As DataTable

            If Zakljuceni Then
                ' Only VAT-type taxes (VrstaPoreza = 0). The grouping leaves each article/tax pair
                ' once however many items share it.
                myRstPdv = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID", False, Nothing)
            Else
                ' Joining on both ID and BrStavke ties each tax row to its own item. The article
                ' ID comes from the item side of the join.
                myRstPdv = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID", False, Nothing)
            End If

            ' In single-item mode, item 1 first sends the bill header straight to the printer
            ' through POSIspis. The header therefore goes out before the caller prints the
            ' returned item text.
            If BrStavke = 1 Then
                ' The header goes out only after the item, total and tax queries have succeeded.
                ' If the item loop fails afterwards, the header stays printed while this call
                ' returns "", since the Catch cannot take back what POSIspis already sent.
                POSIspis(PodaciRačuna(IDRačuna, False, False, False, False, False, False, True), False, "")
            End If

            ' Ready-made text replaces all per-item output, including slip page breaks and logos.
            ' The queries above still run, and if one throws, the result is "".
            If DetaljnoStavkeTekst <> "" Then
                ' Only one vbLf is appended, so a multi-line DetaljnoStavkeTekst must already
                ' carry its own inner line breaks.
                IspisStavkeRačuna = IspisStavkeRačuna & DetaljnoStavkeTekst & vbLf
            Else
                ' i is the zero-based row position in the query's sort order. The slip paging
                ' below uses it directly, so the chosen sort decides which items share a page.
                For i As Integer = 0 To MyRstStavke.Rows.Count - 1
                    ' Cleared per item because the slip layout prints them after the price line.
                    ' Without this, the previous item's foreign or promotion name would repeat on
                    ' an item that has none.
                    StranaNazStavke = ""
                    NazivArtiklaAkcija = ""
                    ' Both branches print the same layout. When the filtered bill total is zero,
                    ' zero-quantity items are printed too. On a non-zero bill they are skipped by
                    ' the Kolicina <> 0 test in the other branch.
                    If MyRstVrijedNaFC.Rows(0)("Iznos") = 0 Then

                        ' Reused in turn for the VAT category, the porezipp category and later the
                        ' menu components. Each use assigns it fresh before reading, so no lookup
                        ' sees another's rows.
                        Dim rstTarifaPDV As DataTable = Nothing
                        ' Takes the first VAT tax found for this article anywhere on the bill. If
                        ' items of one article carry different VAT taxes, each printed row gets
                        ' the category of the first match.
                        For Each dr As DataRow In myRstPdv.Rows
                            ' myRstPdv has no ORDER BY, so when one article carries several VAT
                            ' taxes, which one is found first depends on the order the database
                            ' returns.
                            If dr.Item("IDArtikla") = MyRstStavke.Rows(i)("IDArtikla") Then
                                ' The Exit For below stops after the first match, so at most one
                                ' porezipdv query runs per item.
                                rstTarifaPDV = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & dr.Item("PorezID"), False, Nothing)
                                Exit For
                            End If
                        Next
                        ' Three outcomes. With no VAT row for the article the category is empty. A
                        ' PorezID missing from porezipdv gives "?". A tax-exempt bill
                        ' (OslobodjenoPoreza) blanks both the category and the non-taxable note.
                        If Not IsNothing(rstTarifaPDV) Then
                            If rstTarifaPDV.Rows.Count > 0 Then
                                If OslobodjenoPoreza = True Then
                                    KatTekst = ""
                                    KatNeOporNapomena = ""
                                Else
                                    ' Example: VAT category A followed by porezipp category B
                                    ' gives AB, which fills the 2-column category field on the
                                    ' price line exactly.
                                    KatTekst = rstTarifaPDV.Rows(0)("Kategorija")
                                    KatNeOporNapomena = rstTarifaPDV.Rows(0).Item("neopornapomena")
                                End If

                            Else
                                KatTekst = "?"
                                KatNeOporNapomena = ""
                            End If
                        Else
                            KatTekst = ""
                            KatNeOporNapomena = ""
                        End If

                        ' The porezipp category is appended in every case, or "?" when the article
                        ' has no porezipp row. An exempt bill therefore still shows the porezipp
                        ' part or "?". The combined text is padded to 2 columns on the price line.
                        rstTarifaPDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                        If rstTarifaPDV.Rows.Count <> 0 Then
                            KatTekst = KatTekst & rstTarifaPDV.Rows(0)("Kategorija")
                        Else
                            KatTekst = KatTekst & "?"
                        End If

                        ' Cleared here. The menu code assigns it again before reading, so this
                        ' value has no effect on later steps of the item.
                        rstTarifaPDV = Nothing
                        ' Rows(0) assumes the article still exists in Artikli. If it does not, the
                        ' exception ends the loop and the whole result is "". NazivKasa wins over
                        ' the stored NazivArtikla, and both are cut to the line width.
                        Dim rstNazivKase As DataTable = SelectResult("select NAzivKasa from Artikli where id=" & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                        If Len(rstNazivKase.Rows(0).Item("nazivKasa")) > 0 Then

                            ' Example: with ZnakovaUredu 32, a 45-character register name keeps
                            ' its first 32 characters, while a 20-character name passes unchanged
                            ' because Mid$ stops at the end of the string.
                            NazStavke = Mid$(rstNazivKase.Rows(0).Item("NazivKasa"), 1, myPrinter.ZnakovaUredu).ToString
                        Else
                            ' The stored NazivArtikla is used only when NazivKasa is empty. In
                            ' grouped mode NazivArtikla is also a grouping column, so each
                            ' distinct stored name forms its own row.
                            NazStavke = Mid$(MyRstStavke.Rows(i)("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                        End If

                        ' IspisOpcija "0" prints no options, "2" puts them on a new line after the
                        ' name, and any other value appends them to the name line. The first found
                        ' option is prefixed with "-" and the rest with ",". If option 1 has no
                        ' match, the text starts with ",". Options are added after the width cut,
                        ' so this line can exceed ZnakovaUredu.
                        If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                            ' With "2" the vbLf goes into NazStavke itself, so on a slip printer
                            ' that break lands inside the 40-column name field of the price line.
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                NazStavke = NazStavke & vbLf
                            End If
                            Dim rstOpcije As DataTable = Nothing
                            ' Each slot is a group/option pair from the row, matched in
                            ' OpcijeArtiklaGastro. All five slots are queried whenever options are
                            ' on, so each printed item costs five extra queries, and a slot that
                            ' matches no row adds nothing.
                            rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe1") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID1"), False, Nothing)
                            If rstOpcije.Rows.Count > 0 Then
                                ' Trim strips surrounding spaces from the option name before it is
                                ' joined.
                                NazStavke = NazStavke & "-" & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                            End If
                            rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe2") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID2"), False, Nothing)
                            If rstOpcije.Rows.Count > 0 Then
                                NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                            End If
                            rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe3") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID3"), False, Nothing)
                            If rstOpcije.Rows.Count > 0 Then
                                NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                            End If
                            rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe4") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID4"), False, Nothing)
                            If rstOpcije.Rows.Count > 0 Then
                                NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                            End If
                            rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe5") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID5"), False, Nothing)
                            If rstOpcije.Rows.Count > 0 Then
                                NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                            End If
                        End If
                        ' Only the non-slip layout prints the name and the non-taxable note as
                        ' separate lines. The slip layout prints the name inside the price line.
                        If SlipPrinter = False Then
                            IspisStavkeRačuna = IspisStavkeRačuna & NazStavke & vbLf
                            ' KatNeOporNapomena is filled only from porezipdv, so this note prints
                            ' only when the article has a VAT link and the bill is not tax exempt.
                            If Len(KatNeOporNapomena) > 0 Then
                                IspisStavkeRačuna = IspisStavkeRačuna & KatNeOporNapomena & vbLf
                            End If
                        End If
                        ' Runs only after the NazivKasa lookup has already found the article, so
                        ' Rows(0) here has a row. An empty StraniNaziv leaves StranaNazStavke at
                        ' the empty value set at the top of the item.
                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                            Dim rstStraniNaziv As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                            If Len(rstStraniNaziv.Rows(0)("StraniNaziv")) <> 0 Then
                                ' Kept even on a slip printer, where it is not printed here but
                                ' after the price line.
                                StranaNazStavke = Mid$(rstStraniNaziv.Rows(0)("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                If SlipPrinter = False Then
                                    IspisStavkeRačuna = IspisStavkeRačuna & StranaNazStavke & vbLf
                                End If
                            End If
                        End If

                        ' Descriptions print only when Opis1 has text. Opis2 to Opis5 are joined
                        ' without separators and are dropped whenever Opis1 is empty. A slip
                        ' printer gets no descriptions at all.
                        If SlipPrinter = False Then
                            Opis1 = MyRstStavke.Rows(i)("Opis1")
                            Opis2 = MyRstStavke.Rows(i)("Opis2")
                            Opis3 = MyRstStavke.Rows(i)("Opis3")
                            Opis4 = MyRstStavke.Rows(i)("Opis4")
                            Opis5 = MyRstStavke.Rows(i)("Opis5")

                            If Len(Opis1) > 0 Then IspisStavkeRačuna = IspisStavkeRačuna & Opis1 & Opis2 & Opis3 & Opis4 & Opis5 & vbLf
                        End If
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                            ' The promotion name is printed only for these VrstaCijene values, and
                            ' is cut to the line width.
                            If MyRstStavke.Rows(i)("VrstaCijene") = 11 Or MyRstStavke.Rows(i)("VrstaCijene") = 12 Or MyRstStavke.Rows(i)("VrstaCijene") = 13 Or MyRstStavke.Rows(i)("VrstaCijene") = 14 Or MyRstStavke.Rows(i)("VrstaCijene") = 15 Or MyRstStavke.Rows(i)("VrstaCijene") = 23 Or MyRstStavke.Rows(i)("VrstaCijene") = 24 Or MyRstStavke.Rows(i)("VrstaCijene") = 25 Then
                                ' Example: ZnakovaUredu 42 and a 60-character promotion name keep
                                ' its first 42 characters. VrstaCijene values outside the eight
                                ' listed leave NazivArtiklaAkcija empty, so no promotion line
                                ' prints in any layout.
                                NazivArtiklaAkcija = Mid$(MyRstStavke.Rows(i)("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                If SlipPrinter = False Then
                                    IspisStavkeRačuna = IspisStavkeRačuna & NazivArtiklaAkcija & vbLf
                                End If
                            End If
                        End If

                        ' Barcode and code are not gated by SlipPrinter. They print on their own
                        ' line before the price line in every layout. Only the main EAN (GlavniEAN
                        ' = 1) is used.
                        Dim Barcode As String = ""
                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            Dim rsBarcode As DataTable = Nothing
                            ' If several main EAN rows exist for the article, the first returned
                            ' row is used. The query sets no order.
                            rsBarcode = SelectResult(" Select EAN from EAN where IDArtikla = " & MyRstStavke.Rows(i)("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                            If rsBarcode.Rows.Count > 0 Then
                                Barcode = rsBarcode.Rows(0)("EAN")
                            End If
                        End If
                        Dim Šifra As String = ""
                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            Dim rsŠifra As DataTable = Nothing
                            ' The Rows.Count test leaves the code empty when no Artikli row comes
                            ' back.
                            rsŠifra = SelectResult(" Select Sifra from Artikli where ID = " & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                            If rsŠifra.Rows.Count > 0 Then
                                Šifra = rsŠifra.Rows(0)("Sifra")
                            End If
                        End If
                        ' Output is "EAN ( code )", "( code )" or "EAN"; nothing is printed when
                        ' both are empty.
                        If Barcode <> "" And Šifra <> "" Then
                            ' The barcode and code line is not cut to ZnakovaUredu, unlike the
                            ' name lines above it.
                            IspisStavkeRačuna = IspisStavkeRačuna & Barcode & " ( " & Šifra & " )" & vbLf
                        ElseIf Barcode = "" And Šifra <> "" Then
                            IspisStavkeRačuna = IspisStavkeRačuna & "( " & Šifra & " )" & vbLf
                        ElseIf Barcode <> "" And Šifra = "" Then
                            IspisStavkeRačuna = IspisStavkeRačuna & Barcode & vbLf
                        End If

                        If SlipPrinter = False Then
                            ' Exactly 40 columns already takes the wide layout, leaving 40 - 28 =
                            ' 12 columns for the amount. At 39 columns the narrow layout applies,
                            ' leaving 39 - 21 = 18.
                            If myPrinter.ZnakovaUredu >= 40 Then
                                ' With a 100% discount Iznos is zero and the reverse formula used
                                ' for other discounts would divide by 1 - 100/100 = 0. The
                                ' discount is therefore shown as the full gross Kolicina × MPC.
                                ' The inner Popust <> 0 test is always true in this branch.
                                If MyRstStavke.Rows(i)("Popust") = 100 Then
                                    ' Wide layout takes 28 fixed columns: quantity 10, " x " 3,
                                    ' price 10, three spaces, tax category padded to 2. The gross
                                    ' amount is padded to ZnakovaUredu - 28 so it ends at the
                                    ' right margin; 42 columns leave a 14-character field. A
                                    ' category longer than 2 characters pushes the amount past the
                                    ' margin.
                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 28) & vbLf
                                    ' Example: Kolicina 2, MPC 5.00 and Popust 100 print 10.00 on
                                    ' the price line, then "-", "100.00%" and -10.00 on the
                                    ' discount line. "100.00" is exactly the 6-column percentage
                                    ' field.
                                    If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                        ' Discount line: 8 spaces, the sign, the percentage padded
                                        ' to 6 and "%" make 16 columns, and the amount fills the
                                        ' rest of the line.
                                        IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                Else
                                    ' Example at 42 columns: quantity 2.000 padded to 10, " x ",
                                    ' price 12.50 padded to 10, three spaces and a 2-column
                                    ' category make 28. The gross 25.00 is padded to 14, ending at
                                    ' column 42. The price line always shows Kolicina × MPC before
                                    ' any discount.
                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 28) & vbLf
                                    If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                        ' Rebuilds the discount amount from the stored net Iznos:
                                        ' gross = Iznos / (1 - Popust/100), discount = gross ×
                                        ' Popust/100, printed negated. Example: Iznos 90.00 and
                                        ' Popust 10 give gross 100.00, printed as "-", " 10.00%"
                                        ' and -10.00. A negative Popust gets "+" and a positive
                                        ' amount: Iznos 110.00 and Popust -10 give gross 100.00,
                                        ' printed as "+", " 10.00%" and 10.00.
                                        IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Iznos") / (1 - MyRstStavke.Rows(i)("Popust") / 100) * MyRstStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                End If

                                ' Menu contents for Vrsta 4 items, only when
                                ' DetaljanIspisMenuArtikla is "1". Per-item mode reads the
                                ' components by the row's BrStavke, ordered by RBMenu.
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And MyRstStavke.Rows(i)("Vrsta") = 4 Then
                                    ' Zbirno, not the row shape, picks the path. With Zbirno True
                                    ' and a single BrStavke the row comes from SELECT * and still
                                    ' has the grouping columns, so StavkeZbirnogRetka returns
                                    ' every item of the article that matches it, not only the
                                    ' requested one.
                                    If Zbirno = False Then
                                        If Zakljuceni Then
                                            ' Unlike the grouped path, this path lists components
                                            ' directly under the price or discount line and closes
                                            ' them with one dotted rule.
                                            rstTarifaPDV = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            rstTarifaPDV = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If
                                        ' Component lines have quantity 10, " x ", then the name
                                        ' padded to ZnakovaUredu - 13. Names are not cut, so long
                                        ' ones run past the line width.
                                        For j = 0 To rstTarifaPDV.Rows.Count - 1
                                            ' The name field is ZnakovaUredu - 13 wide, being 10
                                            ' for the quantity and 3 for " x ". At 42 columns a
                                            ' component name is padded to 29.
                                            IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                        Next j
                                        ' The dotted rule closes the component list only when the
                                        ' menu had components.
                                        If rstTarifaPDV.Rows.Count > 0 Then
                                            ' One dot per column, so the rule always matches the
                                            ' width used by the other rules and the page footer.
                                            For j = 1 To myPrinter.ZnakovaUredu
                                                IspisStavkeRačuna = IspisStavkeRačuna & "."
                                            Next
                                            IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                        End If
                                    Else
                                        ' A grouped (Zbirno) row carries no BrStavke. Every
                                        ' original item summed into this row is looked up instead
                                        ' and printed as a dotted rule, its quantity, then its
                                        ' components.
                                        Dim rstNazivKase1 As DataTable = Nothing
                                        If Zakljuceni Then
                                            ' This lookup applies sWhere, and StavkeZbirnogRetka
                                            ' keeps only the items whose grouping columns match
                                            ' this grouped row.
                                            rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                        Else
                                            rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                        End If
                                        ' Each original item prints its own block. A grouped row
                                        ' made of three menu items with components lists three
                                        ' blocks in BrStavke order.
                                        For k = 0 To rstNazivKase1.Rows.Count - 1
                                            If Zakljuceni Then
                                                ' Components are found by the original item's
                                                ' BrStavke, which the grouped row itself lacks, so
                                                ' the raw items had to be read again.
                                                rstTarifaPDV = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                rstTarifaPDV = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If
                                            ' An original item with no components prints nothing,
                                            ' not even its quantity line. Here the dotted rule
                                            ' comes before each block, and no rule follows the
                                            ' last one.
                                            If rstTarifaPDV.Rows.Count > 0 Then
                                                For j = 1 To myPrinter.ZnakovaUredu
                                                    IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                Next
                                                IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                                ' This is the original item's own Kolicina, not the
                                                ' grouped sum. Example: items of 1 and 2 summed into
                                                ' a grouped row of 3 show 1.000 x and 2.000 x.
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstNazivKase1.Rows(k)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & vbLf
                                            End If
                                            For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                            Next j
                                        Next k
                                    End If
                                End If
                            Else
                                If MyRstStavke.Rows(i)("Popust") = 100 Then
                                    ' Narrow layout under 40 columns takes 21 fixed columns (7 + 3
                                    ' + 8 + 1 + 2), so the amount gets ZnakovaUredu - 21; 32
                                    ' columns leave 11. A quantity of 1,000 or more ("1,000.000",
                                    ' 9 characters) overflows the 7-column field. Below 21 columns
                                    ' PadLeft gets a negative width and throws, and the Catch then
                                    ' returns "".
                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(8) & " " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                                    ' The narrow discount line keeps the 16-column prefix of the
                                    ' wide one. At 32 columns the amount is padded to 16.
                                    If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                        IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                Else
                                    ' Example at 32 columns: quantity 2.000 padded to 7, " x ",
                                    ' price 12.50 padded to 8, a space and a 2-column category
                                    ' make 21. The gross 25.00 is padded to 11, ending at column
                                    ' 32.
                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(8) & " " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                                    If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                        ' Same reverse calculation as in the wide layout, padded
                                        ' to ZnakovaUredu - 16.
                                        IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Iznos") / (1 - MyRstStavke.Rows(i)("Popust") / 100) * MyRstStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                End If
                                ' The menu component output matches the wide layout. Only the
                                ' price line above it differs between layouts.
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And MyRstStavke.Rows(i)("Vrsta") = 4 Then
                                    If Zbirno = False Then
                                        If Zakljuceni Then
                                            rstTarifaPDV = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            rstTarifaPDV = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If
                                        For j = 0 To rstTarifaPDV.Rows.Count - 1
                                            IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                        Next j
                                        If rstTarifaPDV.Rows.Count > 0 Then
                                            For j = 1 To myPrinter.ZnakovaUredu
                                                IspisStavkeRačuna = IspisStavkeRačuna & "."
                                            Next
                                            IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                        End If
                                    Else
                                        Dim rstNazivKase1 As DataTable = Nothing
                                        If Zakljuceni Then
                                            rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                        Else
                                            rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                        End If
                                        For k = 0 To rstNazivKase1.Rows.Count - 1
                                            If Zakljuceni Then
                                                rstTarifaPDV = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                rstTarifaPDV = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If
                                            If rstTarifaPDV.Rows.Count > 0 Then
                                                For j = 1 To myPrinter.ZnakovaUredu
                                                    IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                Next
                                                IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstNazivKase1.Rows(k)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & vbLf
                                            End If
                                            For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                            Next j
                                        Next k
                                    End If
                                End If
                            End If
                        Else
                            If MyRstStavke.Rows(i)("Popust") = 100 Then
                                ' A slip printer puts the name on the price line in a 40-column
                                ' field plus one space (41), then the 28-column
                                ' quantity/price/category block. That leaves ZnakovaUredu - 69 for
                                ' the amount; 80 columns leave 11. Below 69 columns PadLeft throws
                                ' and the whole result becomes "".
                                IspisStavkeRačuna = IspisStavkeRačuna & Mid$(NazStavke, 1, 40).ToString.PadRight(40, " ") & " " & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 41 - 28) & vbLf
                                ' On a slip the foreign name and promotion name were collected but
                                ' not printed earlier. They follow the item line here, which is
                                ' why both are cleared at the start of every item.
                                IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (StranaNazStavke = ""), Mid$(StranaNazStavke, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                ' On a slip the promotion name sits between the price line and the
                                ' discount line, while the other layouts print it above the
                                ' barcode and price lines.
                                IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (NazivArtiklaAkcija = ""), Mid$(NazivArtiklaAkcija, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                ' The discount line is not widened for the slip. It still uses the
                                ' 16-column prefix plus ZnakovaUredu - 16, so at 80 columns the
                                ' amount is padded to 64.
                                If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                    IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            Else
                                ' Example at 80 columns: a 40-column name field and a space make
                                ' 41. Quantity 1.000 in 10, " x ", price 1.50 in 10, three spaces
                                ' and a 2-column category add 28, for 69. The amount 1.50 is
                                ' padded to 11, ending at column 80.
                                IspisStavkeRačuna = IspisStavkeRačuna & Mid$(NazStavke, 1, 40).ToString.PadRight(40, " ") & " " & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 41 - 28) & vbLf
                                ' Mid$ cuts to ZnakovaUredu again, although the stored value was
                                ' already cut to that width when it was read.
                                IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (StranaNazStavke = ""), Mid$(StranaNazStavke, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (NazivArtiklaAkcija = ""), Mid$(NazivArtiklaAkcija, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                    ' In grouped mode this runs on the summed Iznos. That works
                                    ' because Popust is a grouping column: two items of Iznos
                                    ' 45.00 at Popust 10 sum to 90.00, giving gross 100.00 and a
                                    ' printed -10.00.
                                    IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Iznos") / (1 - MyRstStavke.Rows(i)("Popust") / 100) * MyRstStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            End If
                            ' Slip components use ZnakovaUredu for padding and rules, so on an
                            ' 80-column slip each component name is padded to 67 columns.
                            If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And MyRstStavke.Rows(i)("Vrsta") = 4 Then
                                If Zbirno = False Then
                                    If Zakljuceni Then
                                        rstTarifaPDV = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                    Else
                                        rstTarifaPDV = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                    End If
                                    For j = 0 To rstTarifaPDV.Rows.Count - 1
                                        IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                    Next j
                                    If rstTarifaPDV.Rows.Count > 0 Then
                                        For j = 1 To myPrinter.ZnakovaUredu
                                            IspisStavkeRačuna = IspisStavkeRačuna & "."
                                        Next
                                        IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                    End If
                                Else
                                    Dim rstNazivKase1 As DataTable = Nothing
                                    If Zakljuceni Then
                                        rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                    Else
                                        rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                    End If
                                    For k = 0 To rstNazivKase1.Rows.Count - 1
                                        If Zakljuceni Then
                                            rstTarifaPDV = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                        Else
                                            rstTarifaPDV = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                        End If
                                        If rstTarifaPDV.Rows.Count > 0 Then
                                            For j = 1 To myPrinter.ZnakovaUredu
                                                IspisStavkeRačuna = IspisStavkeRačuna & "."
                                            Next
                                            IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                            IspisStavkeRačuna = IspisStavkeRačuna & Format(rstNazivKase1.Rows(k)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & vbLf
                                        End If
                                        For j = 0 To rstTarifaPDV.Rows.Count - 1
                                            IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                        Next j
                                    Next k
                                End If
                            End If
                        End If
                    Else
                        ' Skipped zero-quantity items still reach the slip paging step below and
                        ' count toward the page length. They print no item logo.
                        If MyRstStavke.Rows(i)("Kolicina") <> 0 Then
                            ' This branch repeats the zero-total branch step for step, with the
                            ' whole item gated on Kolicina. A layout change made in one branch
                            ' does not reach the other.
                            Dim rstTarifaPDV As DataTable = Nothing
                            ' The scan walks the bill's VAT links from the start for every printed
                            ' item and stops at the first match for this article.
                            For Each dr As DataRow In myRstPdv.Rows
                                If dr.Item("IDArtikla") = MyRstStavke.Rows(i)("IDArtikla") Then
                                    rstTarifaPDV = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & dr.Item("PorezID"), False, Nothing)
                                    Exit For
                                End If
                            Next

                            ' Same tax category rules as the zero-total branch: empty with no VAT
                            ' row, "?" for an unknown PorezID, blank on an exempt bill.
                            If Not IsNothing(rstTarifaPDV) Then
                                If rstTarifaPDV.Rows.Count > 0 Then
                                    If OslobodjenoPoreza = True Then
                                        KatTekst = ""
                                        KatNeOporNapomena = ""
                                    Else
                                        KatTekst = rstTarifaPDV.Rows(0)("Kategorija")
                                        KatNeOporNapomena = rstTarifaPDV.Rows(0).Item("neopornapomena")
                                    End If
                                Else
                                    KatTekst = "?"
                                    KatNeOporNapomena = ""
                                End If
                            Else
                                KatTekst = ""
                                KatNeOporNapomena = ""
                            End If

                            ' porezipp part appended as in the other branch, or "?" when missing.
                            rstTarifaPDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                            ' The count test makes a missing porezipp link print "?" rather than
                            ' fail.
                            If rstTarifaPDV.Rows.Count <> 0 Then
                                KatTekst = KatTekst & rstTarifaPDV.Rows(0)("Kategorija")
                            Else
                                KatTekst = KatTekst & "?"
                            End If

                            rstTarifaPDV = Nothing
                            Dim rstNazivKase As DataTable = SelectResult("select NAzivKasa from Artikli where id=" & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                            If Len(rstNazivKase.Rows(0).Item("nazivKasa")) > 0 Then

                                NazStavke = Mid$(rstNazivKase.Rows(0).Item("NazivKasa"), 1, myPrinter.ZnakovaUredu).ToString
                            Else
                                NazStavke = Mid$(MyRstStavke.Rows(i)("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                            End If

                            ' GetSetting is called again for every item, so the option style is
                            ' read fresh each time rather than once per bill.
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                                If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                    NazStavke = NazStavke & vbLf
                                End If
                                Dim rstOpcije As DataTable = Nothing
                                ' Only the first slot gets "-". Example: slots 1 and 3 matching
                                ' large and ice give Name-large,ice, while only slot 2 matching
                                ' gives Name,large.
                                rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe1") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID1"), False, Nothing)
                                If rstOpcije.Rows.Count > 0 Then
                                    NazStavke = NazStavke & "-" & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                                End If
                                rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe2") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID2"), False, Nothing)
                                If rstOpcije.Rows.Count > 0 Then
                                    NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                                End If
                                rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe3") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID3"), False, Nothing)
                                If rstOpcije.Rows.Count > 0 Then
                                    NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                                End If
                                rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe4") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID4"), False, Nothing)
                                If rstOpcije.Rows.Count > 0 Then
                                    NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                                End If
                                rstOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & MyRstStavke.Rows(i)("OpcijaIDGrupe5") & " and IDOpcije = " & MyRstStavke.Rows(i)("OpcijaID5"), False, Nothing)
                                If rstOpcije.Rows.Count > 0 Then
                                    NazStavke = NazStavke & "," & Trim(rstOpcije.Rows(0)("NazivOpcije"))
                                End If
                            End If
                            ' The name and note lines go out only on non-slip printers. On a slip,
                            ' NazStavke is used inside the price line instead.
                            If SlipPrinter = False Then
                                IspisStavkeRačuna = IspisStavkeRačuna & NazStavke & vbLf
                                If Len(KatNeOporNapomena) > 0 Then
                                    IspisStavkeRačuna = IspisStavkeRačuna & KatNeOporNapomena & vbLf
                                End If
                            End If
                            ' The value is stored even when not printed here, because the slip
                            ' price line further down appends it.
                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                                Dim rstStraniNaziv As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                                If Len(rstStraniNaziv.Rows(0)("StraniNaziv")) <> 0 Then
                                    StranaNazStavke = Mid$(rstStraniNaziv.Rows(0)("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                    If SlipPrinter = False Then
                                        IspisStavkeRačuna = IspisStavkeRačuna & StranaNazStavke & vbLf
                                    End If
                                End If
                            End If
                            ' Descriptions come from the row itself. In grouped mode they are
                            ' grouping columns, so two items that differ only in description text
                            ' print as separate rows.
                            If SlipPrinter = False Then
                                Opis1 = MyRstStavke.Rows(i)("Opis1")
                                Opis2 = MyRstStavke.Rows(i)("Opis2")
                                Opis3 = MyRstStavke.Rows(i)("Opis3")
                                Opis4 = MyRstStavke.Rows(i)("Opis4")
                                Opis5 = MyRstStavke.Rows(i)("Opis5")

                                If Len(Opis1) > 0 Then IspisStavkeRačuna = IspisStavkeRačuna & Opis1 & Opis2 & Opis3 & Opis4 & Opis5 & vbLf
                            End If
                            ' In grouped mode VrstaCijene and NazivAkcije are grouping columns, so
                            ' items under different promotions never merge into one row.
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                                If MyRstStavke.Rows(i)("VrstaCijene") = 11 Or MyRstStavke.Rows(i)("VrstaCijene") = 12 Or MyRstStavke.Rows(i)("VrstaCijene") = 13 Or MyRstStavke.Rows(i)("VrstaCijene") = 14 Or MyRstStavke.Rows(i)("VrstaCijene") = 15 Or MyRstStavke.Rows(i)("VrstaCijene") = 23 Or MyRstStavke.Rows(i)("VrstaCijene") = 24 Or MyRstStavke.Rows(i)("VrstaCijene") = 25 Then
                                    NazivArtiklaAkcija = Mid$(MyRstStavke.Rows(i)("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                    If SlipPrinter = False Then
                                        IspisStavkeRačuna = IspisStavkeRačuna & NazivArtiklaAkcija & vbLf
                                    End If
                                End If
                            End If

                            ' Declared inside the item scope, so each item starts with an empty
                            ' barcode and code.
                            Dim Barcode As String = ""
                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                Dim rsBarcode As DataTable = Nothing
                                rsBarcode = SelectResult(" Select EAN from EAN where IDArtikla = " & MyRstStavke.Rows(i)("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                                If rsBarcode.Rows.Count > 0 Then
                                    Barcode = rsBarcode.Rows(0)("EAN")
                                End If
                            End If
                            Dim Šifra As String = ""
                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                Dim rsŠifra As DataTable = Nothing
                                rsŠifra = SelectResult(" Select Sifra from Artikli where ID = " & MyRstStavke.Rows(i)("IDArtikla"), False, Nothing)
                                If rsŠifra.Rows.Count > 0 Then
                                    Šifra = rsŠifra.Rows(0)("Sifra")
                                End If
                            End If
                            If Barcode <> "" And Šifra <> "" Then
                                IspisStavkeRačuna = IspisStavkeRačuna & Barcode & " ( " & Šifra & " )" & vbLf
                            ElseIf Barcode = "" And Šifra <> "" Then
                                IspisStavkeRačuna = IspisStavkeRačuna & "( " & Šifra & " )" & vbLf
                            ElseIf Barcode <> "" And Šifra = "" Then
                                IspisStavkeRačuna = IspisStavkeRačuna & Barcode & vbLf
                            End If

                            If SlipPrinter = False Then
                                ' Same 40-column threshold as the other branch: 40 columns and up
                                ' take the 28-column block.
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    ' Same 100% discount handling as above: the discount shows the
                                    ' full gross because the reverse formula would divide by zero.
                                    If MyRstStavke.Rows(i)("Popust") = 100 Then
                                        ' Example: Kolicina 3, MPC 4.00 and Popust 100 print the
                                        ' gross 12.00 on the price line.
                                        IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 28) & vbLf
                                        If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                            ' On the 100% path the discount amount is the negated
                                            ' gross, so the price and discount lines cancel to
                                            ' zero on paper, as in the example above with -12.00.
                                            IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If
                                    Else
                                        ' The net Iznos appears only through the discount line's
                                        ' reverse calculation below, never as its own amount.
                                        IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 28) & vbLf
                                        If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                            ' Same reverse calculation: Iznos 90.00 with Popust 10
                                            ' prints -10.00.
                                            IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Iznos") / (1 - MyRstStavke.Rows(i)("Popust") / 100) * MyRstStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If
                                    End If

                                    ' Menu detail needs both the global setting and Vrsta 4 on the
                                    ' row. Rows of any other Vrsta never query the menu tables.
                                    If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And MyRstStavke.Rows(i)("Vrsta") = 4 Then
                                        If Zbirno = False Then
                                            If Zakljuceni Then
                                                rstTarifaPDV = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            Else
                                                rstTarifaPDV = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            End If
                                            For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                            Next j
                                            If rstTarifaPDV.Rows.Count > 0 Then
                                                For j = 1 To myPrinter.ZnakovaUredu
                                                    IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                Next
                                                IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                            End If
                                        Else
                                            Dim rstNazivKase1 As DataTable = Nothing
                                            If Zakljuceni Then
                                                ' The per-article query is filtered again with
                                                ' sWhere, so zero-amount items left out of the
                                                ' grouped sum are left out here as well.
                                                rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                            Else
                                                rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                            End If
                                            For k = 0 To rstNazivKase1.Rows.Count - 1
                                                If Zakljuceni Then
                                                    rstTarifaPDV = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                                Else
                                                    rstTarifaPDV = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                                End If
                                                If rstTarifaPDV.Rows.Count > 0 Then
                                                    For j = 1 To myPrinter.ZnakovaUredu
                                                        IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                    Next
                                                    IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                                    ' The quantity line ends with " x " and a line
                                                    ' break. The component lines below use the same
                                                    ' 10-column quantity field.
                                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(rstNazivKase1.Rows(k)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & vbLf
                                                End If
                                                For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                                Next j
                                            Next k
                                        End If
                                    End If
                                Else
                                    If MyRstStavke.Rows(i)("Popust") = 100 Then
                                        ' Same 21-column narrow layout; widths below 21 make
                                        ' PadLeft throw.
                                        IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(8) & " " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                                        If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                            IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If
                                    Else
                                        ' The price field is 8 wide, so a price of 12,345.67 (9
                                        ' characters) pushes the rest of the line one column
                                        ' right.
                                        IspisStavkeRačuna = IspisStavkeRačuna & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(8) & " " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                                        If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                            IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Iznos") / (1 - MyRstStavke.Rows(i)("Popust") / 100) * MyRstStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                        End If
                                    End If
                                    If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And MyRstStavke.Rows(i)("Vrsta") = 4 Then
                                        If Zbirno = False Then
                                            If Zakljuceni Then
                                                rstTarifaPDV = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            Else
                                                rstTarifaPDV = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            End If
                                            For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                            Next j
                                            If rstTarifaPDV.Rows.Count > 0 Then
                                                For j = 1 To myPrinter.ZnakovaUredu
                                                    IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                Next
                                                IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                            End If
                                        Else
                                            Dim rstNazivKase1 As DataTable = Nothing
                                            If Zakljuceni Then
                                                rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                            Else
                                                rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                            End If
                                            For k = 0 To rstNazivKase1.Rows.Count - 1
                                                If Zakljuceni Then
                                                    rstTarifaPDV = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                                Else
                                                    rstTarifaPDV = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                                End If
                                                If rstTarifaPDV.Rows.Count > 0 Then
                                                    For j = 1 To myPrinter.ZnakovaUredu
                                                        IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                    Next
                                                    IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(rstNazivKase1.Rows(k)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & vbLf
                                                End If
                                                For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                    IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                                Next j
                                            Next k
                                        End If
                                    End If
                                End If
                            Else
                                If MyRstStavke.Rows(i)("Popust") = 100 Then
                                    ' Same 69-column slip line; widths below 69 make PadLeft
                                    ' throw.
                                    IspisStavkeRačuna = IspisStavkeRačuna & Mid$(NazStavke, 1, 40).ToString.PadRight(40, " ") & " " & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 41 - 28) & vbLf
                                    IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (StranaNazStavke = ""), Mid$(StranaNazStavke, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (NazivArtiklaAkcija = ""), Mid$(NazivArtiklaAkcija, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                        IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                Else
                                    ' The slip line shows at most 40 characters of NazStavke, even
                                    ' though it was cut to ZnakovaUredu earlier. At 80 columns,
                                    ' characters 41 to 80 of a long name are not printed.
                                    IspisStavkeRačuna = IspisStavkeRačuna & Mid$(NazStavke, 1, 40).ToString.PadRight(40, " ") & " " & Format(MyRstStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(10) & "   " & KatTekst.ToString.PadRight(2) & Format(MyRstStavke.Rows(i)("Kolicina") * MyRstStavke.Rows(i)("MPC"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 41 - 28) & vbLf
                                    IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (StranaNazStavke = ""), Mid$(StranaNazStavke, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    IspisStavkeRačuna = IspisStavkeRačuna & IIf(Not (NazivArtiklaAkcija = ""), Mid$(NazivArtiklaAkcija, 1, myPrinter.ZnakovaUredu) & vbLf, "")
                                    If MyRstStavke.Rows(i)("Popust") <> 0 Then
                                        IspisStavkeRačuna = IspisStavkeRačuna & "        " & IIf(MyRstStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Abs(MyRstStavke.Rows(i)("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-MyRstStavke.Rows(i)("Iznos") / (1 - MyRstStavke.Rows(i)("Popust") / 100) * MyRstStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                End If
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And MyRstStavke.Rows(i)("Vrsta") = 4 Then
                                    If Zbirno = False Then
                                        If Zakljuceni Then
                                            rstTarifaPDV = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            rstTarifaPDV = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & MyRstStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If
                                        For j = 0 To rstTarifaPDV.Rows.Count - 1
                                            IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                        Next j
                                        If rstTarifaPDV.Rows.Count > 0 Then
                                            For j = 1 To myPrinter.ZnakovaUredu
                                                IspisStavkeRačuna = IspisStavkeRačuna & "."
                                            Next
                                            IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                        End If
                                    Else
                                        Dim rstNazivKase1 As DataTable = Nothing
                                        If Zakljuceni Then
                                            rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                        Else
                                            rstNazivKase1 = StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & MyRstStavke.Rows(i)("IDArtikla") & sWhere & " order by BrStavke", False, Nothing), MyRstStavke.Rows(i))
                                        End If
                                        For k = 0 To rstNazivKase1.Rows.Count - 1
                                            If Zakljuceni Then
                                                rstTarifaPDV = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                rstTarifaPDV = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & rstNazivKase1.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If
                                            If rstTarifaPDV.Rows.Count > 0 Then
                                                For j = 1 To myPrinter.ZnakovaUredu
                                                    IspisStavkeRačuna = IspisStavkeRačuna & "."
                                                Next
                                                IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstNazivKase1.Rows(k)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & vbLf
                                            End If
                                            For j = 0 To rstTarifaPDV.Rows.Count - 1
                                                IspisStavkeRačuna = IspisStavkeRačuna & Format(rstTarifaPDV.Rows(j)("Kolicina"), "#,##0.000").ToString.PadLeft(10, " ") & " x " & rstTarifaPDV.Rows(j)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 13, " ") & vbLf
                                            Next j
                                        Next k
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Paging counts rows of MyRstStavke, not printed lines. An item that spans
                    ' several lines (options, barcode, menu contents) counts once, and
                    ' zero-quantity items skipped on a non-zero bill still count.
                    If SlipPrinter Then
                        If FRows = 0 Then
                            ' ZadnjiRed is the zero-based index of the last item on the current
                            ' page, and FRows counts pages already closed. With SlipBrojRedova 20
                            ' it is 19 on the first page and 39 on the second. The FRows = 0 case
                            ' gives the same value as the general formula.
                            ZadnjiRed = myPrinter.SlipBrojRedova - 1
                        Else
                            ' Example: SlipBrojRedova 20 and FRows 2 give 20 × 3 - 1 = 59, so the
                            ' third page closes after row index 59.
                            ZadnjiRed = myPrinter.SlipBrojRedova * (FRows + 1) - 1
                        End If

                        ' Reset for every row. Only the final-page test below sets it.
                        Dim CurrPageHasEndingRows As Boolean = False
                        ' On the final page only, a page with more than 8 items is closed after
                        ' its 9th item, and the remaining items move to one more page. Position on
                        ' the page is (i+1) Mod SlipBrojRedova. Example: SlipBrojRedova 20 and 15
                        ' items gives one expected page, so the break comes after item 9. Items 10
                        ' to 15 then print on page 2, where the test fails because FRows is 1.
                        ' With SlipBrojRedova of 9 or less the Mod never exceeds 8, so this early
                        ' break never fires.
                        If Math.Ceiling(MyRstStavke.Rows.Count / myPrinter.SlipBrojRedova) = FRows + 1 Then
                            ' Example: 50 items with SlipBrojRedova 20 give 3 expected pages.
                            ' Pages one and two close at indexes 19 and 39, and page three closes
                            ' early at index 48 because 49 Mod 20 is 9, leaving index 49 alone on
                            ' a fourth page. With exactly 20 items, the first page already closes
                            ' at index 8.
                            If (i + 1) Mod myPrinter.SlipBrojRedova > 8 Then CurrPageHasEndingRows = True
                        End If
                        ' After an early break FRows equals the expected page count, so neither
                        ' test can hit again. The extra page made by an early break therefore ends
                        ' without a footer from this loop.
                        If i = ZadnjiRed Or CurrPageHasEndingRows Then
                            ' FRows is raised before the footer, so the first page is labelled 1.
                            FRows = FRows + 1
                            ' Page footer: a dashed rule of the line width, the Stranica resource
                            ' text and page number, the slip end-of-paper escape, then
                            ' FeedSlipHeader + 3 + FeedSlipHeader_AddExtraRowsOn_n_Page line
                            ' feeds.
                            For j = 1 To myPrinter.ZnakovaUredu
                                ' One dash per column, matching the width of the dotted menu
                                ' rules.
                                IspisStavkeRačuna = IspisStavkeRačuna & "-"
                            Next
                            IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                            ' The resource text and the number are joined with no separator, so
                            ' any space between them must be part of the Stranica resource.
                            IspisStavkeRačuna = IspisStavkeRačuna & My.Resources.Stranica & FRows & vbLf
                            ' The ESC2String result is appended as is, with no vbLf after it,
                            ' before the feed lines.
                            IspisStavkeRačuna = IspisStavkeRačuna & ESC2String(myPrinter.ESCSlipKrajPapira)
                            ' Example: FeedSlipHeader 4 and FeedSlipHeader_AddExtraRowsOn_n_Page 1
                            ' give 4 + 3 + 1 = 8 line feeds after the footer.
                            For j = 1 To myPrinter.FeedSlipHeader + 3 + myPrinter.FeedSlipHeader_AddExtraRowsOn_n_Page
                                IspisStavkeRačuna = IspisStavkeRačuna & vbLf
                            Next
                        End If
                    End If

                    ' Logos are looked up per printed row with mjesto_primjene = 2 and the article
                    ' ID, and only the first image is used. The logo comes after any page footer
                    ' for this row, so it can land at the top of the next slip page.
                    If read_opt(1, 236, False) = "1" AndAlso (MyRstVrijedNaFC.Rows(0)("Iznos") = 0 OrElse MyRstStavke.Rows(i)("Kolicina") <> 0) Then
                        ' The lookup is by article, not by item. Every printed row of the same
                        ' article, for example two grouped rows of one article at different
                        ' prices, gets the same image again.
                        Dim rst_logo As DataTable = SelectResult("select image from images where mjesto_primjene=2 and id_primjene=" & MyRstStavke.Rows(i).Item("IDArtikla"), False, Nothing)
                        If rst_logo.Rows.Count > 0 Then
                            Dim logo As Image = Nothing
                            ' Only the first returned row is converted. The query sets no order.
                            logo = byteArrayToImage(rst_logo.Rows(0).Item("image"))

                            ' The GetLogo result is followed by a single vbLf.
                            IspisStavkeRačuna = IspisStavkeRačuna & GetLogo(logo) & vbLf
                        End If
                    End If

                Next
            End If
            ' Reached only when the loop finished. On an exception the Catch runs instead.
            MyRstStavke = Nothing
        Catch ex As Exception
            ' Any error is shown and discards all text built so far, so the caller receives ""
            ' rather than a partial list.
            moj_msgbox(ex.Message, My.Resources.Ispis_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            IspisStavkeRačuna = ""
        End Try

    End Function

    ''' <summary>
    ''' Keeps only the items of rstStavke whose grouping columns match the grouped row ZbirniRed.
    ''' </summary>
    Friend Function StavkeZbirnogRetka(rstStavke As DataTable, ZbirniRed As DataRow) As DataTable
        ' These are the grouped query's grouping columns minus IDArtikla, which the caller's SQL
        ' already fixes, and Artikli.Hrana, which belongs to the article and is the same for all
        ' its items. A column added to that GROUP BY needs adding here too, or items from
        ' different grouped rows would be listed under one row.
        Dim Kolone() As String = {"Vrsta", "MPC", "NazivArtikla", "Popust", "VrstaCijene", "NazivAkcije", "OpcijaIDGrupe1", "OpcijaID1", "OpcijaIDGrupe2", "OpcijaID2", "OpcijaIDGrupe3", "OpcijaID3", "OpcijaIDGrupe4", "OpcijaID4", "OpcijaIDGrupe5", "OpcijaID5", "Opis1", "Opis2", "Opis3", "Opis4", "Opis5"}
        ' Select() with no filter returns an array of the current rows, so removing rows from the
        ' table inside this loop does not disturb the enumeration.
        For Each Red As DataRow In rstStavke.Select()
            For Each Kolona As String In Kolone
                ' Object.Equals compares type and value, and DBNull.Value equals itself, so two
                ' empty columns match, as GROUP BY puts NULLs together. Example: a grouped row
                ' with MPC 2.50 and Popust 0 keeps items 3 and 7 that have those values and drops
                ' item 5 with Popust 10.
                If Not Object.Equals(Red(Kolona), ZbirniRed(Kolona)) Then
                    ' Rows are removed from the table passed in, so the caller's table changes in
                    ' place. One differing column is enough, and Exit For skips the rest.
                    rstStavke.Rows.Remove(Red)
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance it received, now holding only matching items. When nothing
        ' matches, an empty table comes back and the menu loop prints nothing for this row.
        Return rstStavke
    End Function

End Module
