' Prints the item lines of one receipt to the Windows printer object p. It reads the items with
' SelectResult from either the Mpr* tables or the Racuni* tables, and registry settings read
' through GetSetting decide what each line shows. IspisStavkeRačunaWIN first loads the items, the
' receipt total and the per-article tax links, then walks the items once. For each item it picks
' one branch for receipts whose total is zero and another for all other receipts, and inside each
' it picks a free-layout printer or a slip printer (myPrinter.ESCslip set). POSIspis, POSDesno,
' POSCrtaWIN and SplitLinesWIN all write to the same p, so each step leaves the current position
' where the next one starts. Any exception ends the printout and is shown in a message box.
Partial Module modPOSIspisi
    ''' <summary>
    ''' With BrStavke left at 99999 it prints every item of receipt IDRačuna; any other value prints
    ''' only the item with that BrStavke. Zbirno sums rows per article and options. Zakljuceni
    ''' switches every query to MprStavke, MPRPorezi and MprMenu instead of RacuniS, RacuniPorezi
    ''' and RacuniMenu. A non-empty DetaljnoStavkeTekst is printed in place of the item lines.
    ''' OslobodjenoPoreza blanks the porezipdv category and its note. Example: a call with IDRačuna
    ''' 15 and BrStavke 1 prints the PodaciRačuna block and then item 1 of receipt 15.
    ''' </summary>
    Private Sub IspisStavkeRačunaWIN(ByVal IDRačuna As Long, Optional ByVal BrStavke As Integer = 99999, Optional ByVal Zbirno As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal DetaljnoStavkeTekst As String = "", Optional ByVal OslobodjenoPoreza As Boolean = False)
        Dim tabStavke As DataTable = Nothing
        ' Praznine holds the item index at which the current slip page is full, and aLineUSlipu
        ' counts the slip pages already closed. Both are used only when myPrinter.ESCslip is set,
        ' and both persist across loop passes, so they must stay outside the loop.
        Dim Praznine As Integer = 0
        Dim aLineUSlipu As Integer = 0
        ' StopaPDV is rebuilt for every item from two category codes: the porezipdv category
        ' followed by the porezipp category. The price line prints it right after the unit price,
        ' so an item whose lookups fail shows "?" in that position.
        Dim StopaPDV As String
        ' s1 holds the printed item name plus any option names for the current row. s1str, s2,
        ' sz1, sz2 and sz3 below receive Opis1 to Opis5 of the same row and are overwritten on
        ' each pass.
        Dim s1 As String = ""
        Dim s1str As String = ""
        Dim s2 As String = ""
        Dim StaraVrstaPlacanja As String = ""
        ' Carries the neopornapomena text of the item's porezipdv row. SplitLinesWIN wraps it and
        ' it is printed under the item name. It is blanked whenever the article has no tax row or
        ' OslobodjenoPoreza is set.
        Dim StaraVrstaPlacanjaNaziv As String = ""
        Dim sz1 As String = ""
        Dim sz2 As String = ""
        Dim sz3 As String = ""
        ' sNazivCijene and StraniNazivRacuna are reset at the top of every item. The slip layout
        ' prints them after the amount line, so without the reset a slip line could repeat the
        ' action or foreign name of an earlier item.
        Dim sNazivCijene As String = ""
        Dim StraniNazivRacuna As String = ""
        ' SQL fragment appended to the item and total queries. It is either empty or a condition
        ' that drops rows whose Iznos is zero, and it begins with " and " so it can follow the ID
        ' condition directly.
        Dim uvjetIspisaStavki As String = ""


        'ova dio određuje da li se prikazuje artikli s popustom 100% ili ne
        If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
            If Zakljuceni Then
                uvjetIspisaStavki = " and MPRStavke.Iznos <> 0 "
            Else
                uvjetIspisaStavki = " and RacuniS.Iznos <> 0 "
            End If
        Else
            uvjetIspisaStavki = ""
        End If
        ' All queries and all printing run inside this Try. The first exception ends the item
        ' output at that point, and the Catch at the end reports it instead of passing it to the
        ' caller.
        Try

            ' 99999 is the value that means every item. Any other number selects rows by that
            ' BrStavke alone, and in that case neither Zbirno nor the IspisStavkiNaRacunuOrderBy
            ' setting is consulted.
            If BrStavke = 99999 Then
                ' Summed mode groups by article, Vrsta, price, name, discount, price type, action
                ' name, all five option pairs, Opis1 to Opis5 and Hrana, and adds up Kolicina and
                ' Iznos. Rows therefore merge only when all of these agree. Example: one article
                ' entered as 1 and then 2 at the same price, with no options, becomes a single row
                ' with kolicina 3. The grouped rows carry no BrStavke, which is why the menu
                ' detail later looks rows up again by article.
                If Zbirno Then
                    If Zakljuceni Then
                        ' IspisStavkiNaRacunuOrderBy defaults to "1". In summed mode "1" and "2"
                        ' both sort by Artikli.Hrana ascending and "3" sorts descending. Any other
                        ' value leaves tabStavke as Nothing, so reading its Rows in the loop
                        ' raises, and the outer Catch shows the message.
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            tabStavke = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & uvjetIspisaStavki & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            tabStavke = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & uvjetIspisaStavki & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            tabStavke = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & uvjetIspisaStavki & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                        End If
                    Else
                        ' The same three summed queries, run against RacuniS and joined to Artikli
                        ' on IDArtikla. Because this is an inner join, item rows whose article is
                        ' missing from Artikli are not returned.
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            tabStavke = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & uvjetIspisaStavki & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            tabStavke = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & uvjetIspisaStavki & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            tabStavke = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & uvjetIspisaStavki & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                        End If
                    End If
                Else
                    ' Unsummed reads: "1" keeps entry order by BrStavke and returns only the item
                    ' table's own columns. "2" and "3" join Artikli to add Hrana and sort on it
                    ' ascending or descending. Rows with equal Hrana come back in whatever order
                    ' the database returns them.
                    If Zakljuceni Then
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            tabStavke = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & uvjetIspisaStavki & " Order BY BrStavke", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            tabStavke = SelectResult("SELECT MprStavke.*,Artikli.Hrana FROM MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID WHERE MprStavke.ID=" & IDRačuna & uvjetIspisaStavki & " Order BY Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            tabStavke = SelectResult("SELECT MprStavke.*,Artikli.Hrana FROM MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID WHERE MprStavke.ID=" & IDRačuna & uvjetIspisaStavki & " Order BY Artikli.Hrana desc", False, Nothing)
                        End If

                    Else
                        ' Unsummed reads of RacuniS with the same three orderings. Only setting
                        ' "1" does not join Artikli, so only that query also returns rows whose
                        ' article is missing.
                        If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            tabStavke = SelectResult("SELECT * FROM RacuniS WHERE ID=" & IDRačuna & uvjetIspisaStavki & " Order BY BrStavke", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            tabStavke = SelectResult("SELECT RacuniS.*,Artikli.Hrana FROM RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID WHERE RacuniS.ID=" & IDRačuna & uvjetIspisaStavki & " Order BY Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            tabStavke = SelectResult("SELECT RacuniS.*,Artikli.Hrana FROM RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID WHERE RacuniS.ID=" & IDRačuna & uvjetIspisaStavki & " Order BY Artikli.Hrana desc", False, Nothing)
                        End If
                    End If
                End If
            Else
                ' Single-item read, used when the caller prints one item at a time. If
                ' uvjetIspisaStavki excludes the row because its Iznos is zero, the table is empty
                ' and nothing is printed for that item.
                If Zakljuceni Then
                    tabStavke = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & uvjetIspisaStavki & " and BrStavke=" & BrStavke & " Order BY BrStavke", False, Nothing)
                Else
                    tabStavke = SelectResult("SELECT * FROM RACUNIS WHERE ID=" & IDRačuna & uvjetIspisaStavki & " and BrStavke=" & BrStavke & " Order BY BrStavke", False, Nothing)
                End If
            End If

            ' tabZbroj holds one row with the sum of Iznos over the same rows the item list uses,
            ' filter included. Its value decides which of the two per-item branches runs, so it
            ' must be read before the loop begins.
            Dim tabZbroj As DataTable
            If Zakljuceni Then
                tabZbroj = SelectResult("Select sum(Iznos) as Iznos from MprStavke where ID=" & IDRačuna & uvjetIspisaStavki, False, Nothing)
            Else
                tabZbroj = SelectResult("Select sum(Iznos) as Iznos from RacuniS where ID=" & IDRačuna & uvjetIspisaStavki, False, Nothing)
            End If

            ' tabPorezi links each article to the PorezID of its VrstaPoreza 0 tax rows. The join
            ' on both ID and BrStavke ties each tax row to its own item, and the grouping leaves
            ' one row per article and tax. The loop later uses the first row that matches an
            ' article.
            Dim tabPorezi As DataTable
            If Zakljuceni Then
                tabPorezi = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID", False, Nothing)
            Else
                tabPorezi = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID", False, Nothing)
            End If


            ' When items are printed one by one, item 1 is where the PodaciRačuna block is
            ' printed, so it appears directly above the first item. With the default 99999 this
            ' block is not printed here.
            If BrStavke = 1 Then
                POSIspis(PodaciRačuna(IDRačuna, False, False, False, False, False, False, True), False, "")
            End If
            ' A non-empty DetaljnoStavkeTekst replaces all item lines with that one text. The
            ' queries above have already run, but none of their results are used on this path.
            If DetaljnoStavkeTekst <> "" Then
                p.Print(DetaljnoStavkeTekst)
            Else

                ' One pass per item row. Each pass prints the text lines (name, tax note, foreign
                ' name, descriptions, action name, barcode and code), then the quantity and price
                ' line with any discount, then any menu detail. It then handles slip paging and
                ' the optional picture. An empty item table prints nothing here.
                For i As Integer = 0 To tabStavke.Rows.Count - 1
                    StraniNazivRacuna = ""
                    sNazivCijene = ""

                    'iznos nil nula
                    If tabZbroj.Rows(0)("Iznos") = 0 Then
                        ' Finds the first tabPorezi row for this article and loads that tax's
                        ' category and note from porezipdv. tabPorezDIO stays Nothing when the
                        ' article has no linked tax row.
                        Dim tabPorezDIO As DataTable = Nothing
                        For j = 0 To tabPorezi.Rows.Count - 1
                            If tabPorezi.Rows(j)("IDArtikla") = tabStavke.Rows(i)("IDArtikla") Then
                                tabPorezDIO = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & tabPorezi.Rows(j)("PorezID"), False, Nothing)
                                Exit For
                            End If
                        Next
                        ' There are three outcomes for the first part of StopaPDV. With no tax row
                        ' for the article it is "". When the PorezID has no porezipdv row it is
                        ' "?". Otherwise it is that row's Kategorija and note, unless
                        ' OslobodjenoPoreza blanks both.
                        If Not IsNothing(tabPorezDIO) Then
                            If tabPorezDIO.Rows.Count > 0 Then
                                If OslobodjenoPoreza Then
                                    StopaPDV = ""
                                    StaraVrstaPlacanjaNaziv = ""
                                Else
                                    StopaPDV = CStr(tabPorezDIO.Rows(0)("Kategorija"))
                                    StaraVrstaPlacanjaNaziv = CStr(tabPorezDIO.Rows(0)("neopornapomena"))
                                End If
                            Else
                                StopaPDV = "?"
                                StaraVrstaPlacanjaNaziv = ""
                            End If


                        Else
                            StopaPDV = ""
                            StaraVrstaPlacanjaNaziv = ""
                        End If
                        ' The porezipp category of the article is appended, or "?" when there is
                        ' none. Example: a porezipdv Kategorija "A" with porezipp "C" prints "AC",
                        ' and the same article without a porezipp row prints "A?".
                        tabPorezDIO = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                        If tabPorezDIO.Rows.Count <> 0 Then
                            StopaPDV = StopaPDV & tabPorezDIO.Rows(0)("Kategorija")
                        Else
                            StopaPDV = StopaPDV & "?"
                        End If
                        tabPorezDIO = Nothing
                        ' NazivKasa is used when it has any characters, otherwise NazivArtikla.
                        ' Either is cut to myPrinter.ZnakovaUredu characters, so with 32 a
                        ' 40-character name keeps its first 32. Rows(0) is read directly, so a
                        ' missing article row raises and ends the printout through the outer
                        ' Catch.
                        Dim tab1 As DataTable = SelectResult("select NAzivKasa from Artikli where id=" & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                        If Len(tab1.Rows(0)("nazivKasa")) > 0 Then
                            s1 = Mid(tab1.Rows(0)("NazivKasa"), 1, myPrinter.ZnakovaUredu).ToString
                        Else
                            s1 = Mid(tabStavke.Rows(i)("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                        End If

                        ' IspisOpcija "1" appends option names to the name line, and "2" puts them
                        ' on a new line through vbLf. Options are added after truncation, so the
                        ' result can exceed ZnakovaUredu. Example: "Pizza" with options "Large"
                        ' and "Spicy" becomes "Pizza-Large,Spicy".
                        If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                s1 = s1 & vbLf
                            End If
                            Dim TabOpcije As DataTable = Nothing
                            ' Each group and option pair is looked up separately, and a pair with
                            ' no OpcijeArtiklaGastro row adds nothing. The first option is joined
                            ' with "-" and later ones with ",", so when option 1 is missing,
                            ' option 2 follows the name after a comma.
                            TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe1") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID1"), False, Nothing)
                            If TabOpcije.Rows.Count > 0 Then
                                s1 = s1 & "-" & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                            End If
                            TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe2") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID2"), False, Nothing)
                            If TabOpcije.Rows.Count > 0 Then
                                s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                            End If
                            TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe3") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID3"), False, Nothing)
                            If TabOpcije.Rows.Count > 0 Then
                                s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                            End If
                            TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe4") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID4"), False, Nothing)
                            If TabOpcije.Rows.Count > 0 Then
                                s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                            End If
                            TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe5") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID5"), False, Nothing)
                            If TabOpcije.Rows.Count > 0 Then
                                s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                            End If
                        End If
                        ' On a free-layout printer the name and the wrapped tax note are printed
                        ' here, each on its own line. The slip layout instead writes s1 at the
                        ' start of the quantity line further down.
                        If IsNothing(myPrinter.ESCslip) Then
                            p.Print(s1)

                            ' SplitLinesWIN breaks the note into pieces that fit p.Width. Pieces
                            ' that are Nothing or empty are skipped, so an empty note adds no
                            ' blank line.
                            Dim t As String() = SplitLinesWIN(StaraVrstaPlacanjaNaziv, p, p.Width)
                            For a As Integer = 0 To t.Length - 1
                                If Not IsNothing(t(a)) Then
                                    If Len(t(a)) > 0 Then
                                        p.Print(t(a))
                                    End If
                                End If
                            Next
                        End If
                        ' With NaRacunuIspisujStraniNazivArtikla "1", the article's StraniNaziv,
                        ' cut to ZnakovaUredu, is printed under the name on free-layout printers.
                        ' It is also kept in StraniNazivRacuna so the slip layout can print it
                        ' after the amount.
                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                            Dim tab As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                            If Len(tab.Rows(0)("StraniNaziv")) Then
                                StraniNazivRacuna = Mid(tab.Rows(0)("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                If IsNothing(myPrinter.ESCslip) Then
                                    p.Print(StraniNazivRacuna)
                                End If

                            End If

                        End If


                        ' Opis1 to Opis5 are read into strings and printed joined on one line with
                        ' no separator. They print only when Opis1 has text, so text in Opis2 to
                        ' Opis5 alone does not appear.
                        s1str = tabStavke.Rows(i)("Opis1")
                        s2 = tabStavke.Rows(i)("Opis2")
                        sz1 = tabStavke.Rows(i)("Opis3")
                        sz2 = tabStavke.Rows(i)("Opis4")
                        sz3 = tabStavke.Rows(i)("Opis5")

                        If Len(s1str) > 0 Then
                            p.Print(s1str & s2 & sz1 & sz2 & sz3)
                        End If


                        ' With IspisNazivaAkcije "1", NazivAkcije, cut to ZnakovaUredu, is printed
                        ' for items whose VrstaCijene is one of the eight listed codes. Other
                        ' price types print no action name. Like the foreign name, the value is
                        ' stored for the slip layout.
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                            If (tabStavke.Rows(i)("VrstaCijene") = 11 Or tabStavke.Rows(i)("VrstaCijene") = 12 Or tabStavke.Rows(i)("VrstaCijene") = 13 Or tabStavke.Rows(i)("VrstaCijene") = 14 Or tabStavke.Rows(i)("VrstaCijene") = 15 Or tabStavke.Rows(i)("VrstaCijene") = 23 Or tabStavke.Rows(i)("VrstaCijene") = 24 Or tabStavke.Rows(i)("VrstaCijene") = 25) Then
                                sNazivCijene = Mid(tabStavke.Rows(i)("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                If IsNothing(myPrinter.ESCslip) Then
                                    p.Print(sNazivCijene)
                                End If
                            End If
                        End If

                        ' These four are declared inside the loop, so the EAN and code strings
                        ' start empty for every item and never carry over from the previous one.
                        Dim tablZakEANArtiklaToPRint As DataTable
                        Dim strZakEANArtiklaToPRint As String = ""
                        Dim tablSifraArtiklaToPRint As DataTable
                        Dim strSifraArtiklaToPRint As String = ""

                        ' BarcodeTekstNaRacunu "1" loads the article's EAN marked GlavniEAN = 1.
                        ' If several rows qualify, only the first returned is used.
                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            tablZakEANArtiklaToPRint = Nothing
                            tablZakEANArtiklaToPRint = SelectResult(" Select EAN from EAN where IDArtikla = " & tabStavke.Rows(i)("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                            If tablZakEANArtiklaToPRint.Rows.Count > 0 Then
                                strZakEANArtiklaToPRint = tablZakEANArtiklaToPRint.Rows(0)("EAN")
                            End If

                        End If

                        ' SifraNaRacunu "1" loads the article's Sifra. The two settings are
                        ' independent, and the line below combines whatever was found.
                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            tablSifraArtiklaToPRint = Nothing
                            tablSifraArtiklaToPRint = SelectResult(" Select Sifra from Artikli where ID = " & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                            If tablSifraArtiklaToPRint.Rows.Count > 0 Then
                                strSifraArtiklaToPRint = tablSifraArtiklaToPRint.Rows(0)("Sifra")
                            End If

                        End If

                        ' With both values present it prints "EAN ( code )", with only the code "(
                        ' code )", and with only the EAN the EAN alone; with neither it prints
                        ' nothing. Example: EAN "123" and code "A7" print "123 ( A7 )".
                        If strZakEANArtiklaToPRint <> "" And strSifraArtiklaToPRint <> "" Then
                            p.Print(strZakEANArtiklaToPRint & " ( " & strSifraArtiklaToPRint & " )")
                        ElseIf strZakEANArtiklaToPRint = "" And strSifraArtiklaToPRint <> "" Then
                            p.Print("( " & strSifraArtiklaToPRint & " )")
                        ElseIf strZakEANArtiklaToPRint <> "" And strSifraArtiklaToPRint = "" Then
                            p.Print(strZakEANArtiklaToPRint)
                        End If



                        ' Free-layout price line: the quantity is right-aligned to end at X 1000,
                        ' " x " starts at 1200, the unit price is right-aligned to end at 2500 and
                        ' the tax code starts at 3000. Example: if TextWidth of "2.000" is 400,
                        ' CurrentX becomes 600 and the text ends at 1000.
                        If IsNothing(myPrinter.ESCslip) Then
                            ' Printers with at least 40 characters per line and narrower ones get
                            ' identical columns in this free-layout branch; ZnakovaUredu otherwise
                            ' only limits how many characters of a name are kept.
                            If myPrinter.ZnakovaUredu >= 40 Then
                                p.CurrentX = 1000 - p.TextWidth(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                p.Write(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                p.CurrentX = 1200
                                p.Write(" x ")
                                p.CurrentX = 2500 - p.TextWidth(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                p.Write(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                p.CurrentX = 3000
                                p.Write(StopaPDV.ToString)
                                ' At Popust 100 the discount formula used elsewhere would divide
                                ' by 1 - 100/100 = 0. This branch instead shows Kolicina * MPC and
                                ' then the same value negated. Example: 2 x 5.00 prints 10.00,
                                ' then -100.00% with -10.00. The inner check on Popust is always
                                ' true here.
                                If tabStavke.Rows(i)("Popust") = 100 Then
                                    'iznos nil nula
                                    POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    If tabStavke.Rows(i)("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                        POSDesno(Format(-tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    End If


                                Else
                                    ' Normal case: the gross Kolicina * MPC first, then a discount
                                    ' line for any non-zero Popust. A negative Popust is a
                                    ' surcharge: it is labelled "+", and its amount comes out
                                    ' positive.
                                    POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    If tabStavke.Rows(i)("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                        ' The discount is rebuilt from the discounted Iznos: Iznos
                                        ' / (1 - Popust/100) gives the undiscounted value, and
                                        ' multiplying by Popust/100 gives the discount. Example:
                                        ' Iznos 90 and Popust 10 give 90 / 0.9 * 0.1 = 10, printed
                                        ' -10.00. Iznos 110 and Popust -10 print 10.00.
                                        POSDesno(Format(-tabStavke.Rows(i)("Iznos") / (1 - tabStavke.Rows(i)("Popust") / 100) * tabStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString)
                                    End If
                                End If

                                'detaljni ispis menu artikla
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And tabStavke.Rows(i)("Vrsta") = 4 Then
                                    ' Menu detail runs only with DetaljanIspisMenuArtikla "1" and
                                    ' a Vrsta of 4. Unsummed rows carry their BrStavke, so their
                                    ' components come straight from the menu table for that item,
                                    ' in RBMenu order.
                                    If Not Zbirno Then
                                        'določi da li su zaključeni ili nisu
                                        Dim tabArtikalMenu As DataTable = Nothing
                                        If Zakljuceni Then
                                            tabArtikalMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            tabArtikalMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If
                                        ' Each component prints its quantity right-aligned to X
                                        ' 1000, " x " at 1200 and its Naziv from 1500, ending the
                                        ' line with vbLf. A POSCrtaWIN separator follows only when
                                        ' there was at least one component.
                                        For k As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                            p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.Write(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.CurrentX = 1200
                                            p.Write(" x ")
                                            p.CurrentX = 1500
                                            p.Write(tabArtikalMenu.Rows(k)("Naziv").ToString & vbLf)
                                        Next
                                        If tabArtikalMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                        End If


                                    Else
                                        'zbirni raspored stavki , na izvrsenje se dodio brstavke 
                                        Dim tabStavkaBrojiReda As DataTable = Nothing
                                        ' Summed rows have no BrStavke, so every original row of
                                        ' this article is fetched in BrStavke order and the
                                        ' components of each are printed as a separate block.
                                        ' Example: a menu article entered once with quantity 1 and
                                        ' once with 2 prints two blocks, headed 1.000 x and 2.000
                                        ' x.
                                        If Zakljuceni Then
                                            tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                        Else
                                            tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                        End If


                                        For k As Integer = 0 To tabStavkaBrojiReda.Rows.Count - 1
                                            Dim tabArtikalMenu As DataTable
                                            If Zakljuceni Then
                                                tabArtikalMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                tabArtikalMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If

                                            ' A separator and the row's own quantity head each
                                            ' block. Rows without components print neither, so
                                            ' they leave no trace in the detail.
                                            If tabArtikalMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.Write(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x " & vbLf)
                                            End If
                                            ' The components of one original row, in RBMenu order,
                                            ' using the same three columns as in unsummed mode.
                                            For p1 As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                p.Write(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x ")
                                                p.CurrentX = 1500
                                                p.Write(tabArtikalMenu.Rows(p1)("Naziv").ToString & vbLf)

                                            Next
                                        Next
                                    End If
                                End If
                            Else
                                'narucni formati

                                p.CurrentX = 1000 - p.TextWidth(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                ' Narrower printers: the same column positions, discount handling
                                ' and menu detail as the branch above, so a layout change must be
                                ' made in both.
                                p.Write(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                p.CurrentX = 1200
                                p.Write(" x ")
                                p.CurrentX = 2500 - p.TextWidth(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                p.Write(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                p.CurrentX = 3000
                                p.Write(StopaPDV.ToString)
                                ' Same guard against dividing by 1 - Popust/100 = 0: a 100 percent
                                ' line shows the gross value and its full negation instead of the
                                ' rebuilt discount.
                                If tabStavke.Rows(i)("Popust") = 100 Then
                                    'iznos nil nula
                                    POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    If tabStavke.Rows(i)("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                        POSDesno(Format(-tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    End If


                                Else
                                    POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    If tabStavke.Rows(i)("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                        ' Same rebuild of the discount from the discounted Iznos.
                                        ' Example: Iznos 75 and Popust 25 give 75 / 0.75 * 0.25 =
                                        ' 25, printed -25.00 beside -25.00%.
                                        POSDesno(Format(-tabStavke.Rows(i)("Iznos") / (1 - tabStavke.Rows(i)("Popust") / 100) * tabStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString)
                                    End If
                                End If

                                ' Menu detail for narrower printers, identical to the free-layout
                                ' case: components by BrStavke when unsummed, and per original row
                                ' when summed.
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And tabStavke.Rows(i)("Vrsta") = 4 Then
                                    If Not Zbirno Then
                                        'određi da li su zaključeni 
                                        Dim tabArtikalMenu As DataTable = Nothing
                                        If Zakljuceni Then
                                            tabArtikalMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            tabArtikalMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If
                                        ' Components of an unsummed menu row; RBMenu keeps them in
                                        ' their stored sequence.
                                        For k As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                            p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.Write(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.CurrentX = 1200
                                            p.Write(" x ")
                                            p.CurrentX = 1500
                                            p.Write(tabArtikalMenu.Rows(k)("Naziv").ToString & vbLf)
                                        Next
                                        If tabArtikalMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                        End If


                                    Else
                                        'zbirni raspored stavki , na izvrsenje se dodio brstavke 
                                        Dim tabStavkaBrojiReda As DataTable = Nothing
                                        ' In summed mode the article's individual rows are re-read
                                        ' without the zero-amount filter, so components of rows
                                        ' left out of the main list can still appear here.
                                        If Zakljuceni Then
                                            tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                        Else
                                            tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                        End If


                                        For k As Integer = 0 To tabStavkaBrojiReda.Rows.Count - 1
                                            Dim tabArtikalMenu As DataTable
                                            If Zakljuceni Then
                                                tabArtikalMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                tabArtikalMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If


                                            ' The quantity header is drawn only for rows that have
                                            ' components.
                                            If tabArtikalMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.Write(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x " & vbLf)
                                            End If
                                            For p1 As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                p.Write(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x ")
                                                p.CurrentX = 1500
                                                p.Write(tabArtikalMenu.Rows(p1)("Naziv").ToString & vbLf)

                                            Next
                                        Next

                                    End If
                                End If

                            End If
                        Else
                            ''''''za 36char formu
                            p.Write(s1)
                            ' Slip printer: name, quantity, "x", price and tax code share one
                            ' line, each starting at a fixed X (4000, 5000, 6000, 7000) rather
                            ' than being right-aligned. The foreign name and action name held back
                            ' above are printed after the amount.
                            p.CurrentX = 4000
                            p.Write(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                            p.CurrentX = 5000
                            p.Write("x")
                            p.CurrentX = 6000
                            p.Write(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                            p.CurrentX = 7000
                            p.Write(StopaPDV.ToString)

                            'iznos nil nula
                            If tabStavke.Rows(i)("Popust") = 100 Then
                                ' Same Popust 100 handling as on free-layout printers, with the
                                ' held-back names placed between the amount and the discount line.
                                POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)


                                ' Non-empty only when the foreign-name setting is on and the
                                ' article has a StraniNaziv.
                                If StraniNazivRacuna <> "" Then
                                    p.Print(StraniNazivRacuna)
                                End If
                                ' Non-empty only when the action-name setting is on and the price
                                ' type is one of the listed codes.
                                If sNazivCijene <> "" Then
                                    p.Print(sNazivCijene)
                                End If
                                If tabStavke.Rows(i)("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                    POSDesno(Format(-tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                End If
                            Else
                                ' Normal slip case: gross amount, held-back names, then the
                                ' rebuilt discount when Popust is not zero.
                                POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)

                                If StraniNazivRacuna <> "" Then
                                    p.Print(StraniNazivRacuna)
                                End If
                                If sNazivCijene <> "" Then
                                    p.Print(sNazivCijene)
                                End If
                                If tabStavke.Rows(i)("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                    ' Example: Iznos 45 and Popust 10 give 45 / 0.9 * 0.1 = 5,
                                    ' printed -5.00 under -10.00%.
                                    POSDesno(Format(-tabStavke.Rows(i)("Iznos") / (1 - tabStavke.Rows(i)("Popust") / 100) * tabStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString)
                                End If
                            End If

                            'detaljni ispis menu artikla
                            If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And tabStavke.Rows(i)("Vrsta") = 4 Then
                                If Not Zbirno Then
                                    'određi da li su zaključeni ili nisu
                                    Dim tabArtikalMenu As DataTable = Nothing
                                    If Zakljuceni Then
                                        tabArtikalMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                    Else
                                        ' Components of this row's BrStavke in RBMenu order,
                                        ' followed by a separator when any exist.
                                        tabArtikalMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                    End If
                                    For k As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                        p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                        p.Write(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                        p.CurrentX = 1200
                                        p.Write(" x ")
                                        p.CurrentX = 1500
                                        p.Write(tabArtikalMenu.Rows(k)("Naziv").ToString & vbLf)
                                    Next
                                    If tabArtikalMenu.Rows.Count > 0 Then
                                        POSCrtaWIN(False)
                                    End If


                                Else
                                    'zbirni raspored stavki , na izvrsenje se dodio brstavke 
                                    Dim tabStavkaBrojiReda As DataTable = Nothing
                                    If Zakljuceni Then
                                        ' Per original row of the article, in BrStavke order,
                                        ' because the summed row cannot name one item.
                                        tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                    Else
                                        tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                    End If


                                    For k As Integer = 0 To tabStavkaBrojiReda.Rows.Count - 1
                                        Dim tabArtikalMenu As DataTable
                                        If Zakljuceni Then
                                            tabArtikalMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                        Else
                                            tabArtikalMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                        End If

                                        ' A block header is written only for rows that have
                                        ' components.
                                        If tabArtikalMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                            p.CurrentX = 1000 - p.TextWidth(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.Write(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.CurrentX = 1200
                                            p.Write(" x " & vbLf)
                                        End If
                                        For p1 As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                            p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                            p.Write(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                            p.CurrentX = 1200
                                            p.Write(" x ")
                                            p.CurrentX = 1500
                                            p.Write(tabArtikalMenu.Rows(p1)("Naziv").ToString & vbLf)

                                        Next
                                    Next
                                End If
                            End If
                        End If
                    Else
                        'iznos nil nula
                        If tabStavke.Rows(i)("Kolicina") <> 0 Then

                            ' Receipts with a non-zero total: rows with Kolicina 0 print no text
                            ' or price lines, but slip paging and the picture step below still run
                            ' for them, because those steps follow this If. The VAT category and
                            ' note are found as in the zero-total branch.
                            Dim tabPorezDIO As DataTable = Nothing
                            For j = 0 To tabPorezi.Rows.Count - 1
                                If tabPorezi.Rows(j)("IDArtikla") = tabStavke.Rows(i)("IDArtikla") Then
                                    tabPorezDIO = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & tabPorezi.Rows(j)("PorezID"), False, Nothing)
                                    Exit For
                                End If
                            Next
                            ' The same three outcomes: "" with no linked tax row, "?" with a
                            ' missing porezipdv row, and the category and note otherwise, unless
                            ' OslobodjenoPoreza blanks them.
                            If Not IsNothing(tabPorezDIO) Then
                                If tabPorezDIO.Rows.Count > 0 Then
                                    If OslobodjenoPoreza Then
                                        StopaPDV = ""
                                        StaraVrstaPlacanjaNaziv = ""

                                    Else
                                        StopaPDV = CStr(tabPorezDIO.Rows(0)("Kategorija"))
                                        StaraVrstaPlacanjaNaziv = CStr(tabPorezDIO.Rows(0)("neopornapomena"))
                                    End If
                                Else
                                    StopaPDV = "?"
                                    StaraVrstaPlacanjaNaziv = ""
                                End If


                            Else
                                StopaPDV = ""
                                StaraVrstaPlacanjaNaziv = ""
                            End If

                            ' The porezipp category is appended to StopaPDV, or "?" when the
                            ' article has none, the same as in the zero-total branch.
                            tabPorezDIO = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                            If tabPorezDIO.Rows.Count <> 0 Then
                                StopaPDV = StopaPDV & tabPorezDIO.Rows(0)("Kategorija")
                            Else
                                StopaPDV = StopaPDV & "?"
                            End If

                            tabPorezDIO = Nothing
                            ' This branch always names the item by its NazivArtikla;
                            ' Artikli.NazivKasa is not consulted here, unlike the zero-total
                            ' branch.
                            s1 = Mid(tabStavke.Rows(i)("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString

                            ' Option names are appended exactly as in the zero-total branch. When
                            ' IspisOpcija is "0", the Else sets the name again to the same
                            ' truncated NazivArtikla.
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                                If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                    s1 = s1 & vbLf
                                End If
                                Dim TabOpcije As DataTable = Nothing
                                ' The first found option is attached with "-" and the later ones
                                ' with ",".
                                TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe1") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID1"), False, Nothing)
                                If TabOpcije.Rows.Count > 0 Then
                                    s1 = s1 & "-" & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                                End If

                                TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe2") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID2"), False, Nothing)

                                If TabOpcije.Rows.Count > 0 Then
                                    s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                                End If

                                TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe3") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID3"), False, Nothing)
                                If TabOpcije.Rows.Count > 0 Then
                                    s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                                End If

                                TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe4") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID4"), False, Nothing)
                                If TabOpcije.Rows.Count > 0 Then
                                    s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                                End If

                                TabOpcije = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & tabStavke.Rows(i)("OpcijaIDGrupe5") & " and IDOpcije = " & tabStavke.Rows(i)("OpcijaID5"), False, Nothing)
                                If TabOpcije.Rows.Count > 0 Then
                                    s1 = s1 & "," & Trim(TabOpcije.Rows(0)("NazivOpcije"))
                                End If
                            Else
                                s1 = Mid(tabStavke.Rows(i)("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                            End If


                            'iznos nil nula
                            If IsNothing(myPrinter.ESCslip) Then
                                ' Free-layout name line. Here the tax note is wrapped and printed
                                ' only when it has text, so SplitLinesWIN is not called for an
                                ' empty note.
                                p.Print(s1)
                                If Len(StaraVrstaPlacanjaNaziv) > 0 Then
                                    Dim t As String() = SplitLinesWIN(StaraVrstaPlacanjaNaziv, p, p.Width)

                                    For a As Integer = 0 To t.Length - 1
                                        If Not IsNothing(t(a)) Then
                                            If Len(t(a)) > 0 Then
                                                p.Print(t(a))
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                            ' Foreign name, printed now on free-layout printers and held for the
                            ' slip layout, as above.
                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                                Dim tab As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                                If Len(tab.Rows(0)("StraniNaziv")) Then
                                    StraniNazivRacuna = Mid(tab.Rows(0)("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                    If IsNothing(myPrinter.ESCslip) Then
                                        p.Print(StraniNazivRacuna)
                                    End If

                                End If

                            End If


                            ' Descriptions print only when Opis1 has text; Opis2 to Opis5 follow
                            ' it with no separator.
                            s1str = tabStavke.Rows(i)("Opis1")
                            s2 = tabStavke.Rows(i)("Opis2")
                            sz1 = tabStavke.Rows(i)("Opis3")
                            sz2 = tabStavke.Rows(i)("Opis4")
                            sz3 = tabStavke.Rows(i)("Opis5")

                            If Len(s1str) > 0 Then
                                p.Print(s1str & s2 & sz1 & sz2 & sz3)
                            End If


                            ' The action name is printed only for the listed VrstaCijene codes and
                            ' is kept for the slip layout.
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                                If (tabStavke.Rows(i)("VrstaCijene") = 11 Or tabStavke.Rows(i)("VrstaCijene") = 12 Or tabStavke.Rows(i)("VrstaCijene") = 13 Or tabStavke.Rows(i)("VrstaCijene") = 14 Or tabStavke.Rows(i)("VrstaCijene") = 15 Or tabStavke.Rows(i)("VrstaCijene") = 23 Or tabStavke.Rows(i)("VrstaCijene") = 24 Or tabStavke.Rows(i)("VrstaCijene") = 25) Then
                                    sNazivCijene = Mid(tabStavke.Rows(i)("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                    If IsNothing(myPrinter.ESCslip) Then
                                        p.Print(sNazivCijene)
                                    End If
                                End If
                            End If

                            ' Declared per item so that the EAN and code from the previous item
                            ' never reach this one.
                            Dim tablZakEANArtiklaToPRint As DataTable
                            Dim strZakEANArtiklaToPRint As String = ""
                            Dim tablSifraArtiklaToPRint As DataTable
                            Dim strSifraArtiklaToPRint As String = ""

                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                tablZakEANArtiklaToPRint = Nothing
                                tablZakEANArtiklaToPRint = SelectResult(" Select EAN from EAN where IDArtikla = " & tabStavke.Rows(i)("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                                If tablZakEANArtiklaToPRint.Rows.Count > 0 Then
                                    strZakEANArtiklaToPRint = tablZakEANArtiklaToPRint.Rows(0)("EAN")
                                End If

                            End If

                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                tablSifraArtiklaToPRint = Nothing
                                tablSifraArtiklaToPRint = SelectResult(" Select Sifra from Artikli where ID = " & tabStavke.Rows(i)("IDArtikla"), False, Nothing)
                                If tablSifraArtiklaToPRint.Rows.Count > 0 Then
                                    strSifraArtiklaToPRint = tablSifraArtiklaToPRint.Rows(0)("Sifra")
                                End If

                            End If

                            ' The same four combinations of EAN and code as in the zero-total
                            ' branch.
                            If strZakEANArtiklaToPRint <> "" And strSifraArtiklaToPRint <> "" Then
                                p.Print(strZakEANArtiklaToPRint & " ( " & strSifraArtiklaToPRint & " )")
                            ElseIf strZakEANArtiklaToPRint = "" And strSifraArtiklaToPRint <> "" Then
                                p.Print("( " & strSifraArtiklaToPRint & " )")
                            ElseIf strZakEANArtiklaToPRint <> "" And strSifraArtiklaToPRint = "" Then
                                p.Print(strZakEANArtiklaToPRint)
                            End If

                            ' Free-layout price line, with columns ending or starting at 1000,
                            ' 1200, 2500 and 3000. Example: a price "12.50" with TextWidth 500
                            ' starts at 2000 and ends at 2500.
                            If IsNothing(myPrinter.ESCslip) Then
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    p.CurrentX = 1000 - p.TextWidth(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)

                                    p.Write(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                    p.CurrentX = 1200
                                    p.Write(" x ")
                                    p.CurrentX = 2500 - p.TextWidth(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)

                                    p.Write(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    p.CurrentX = 3000
                                    p.Write(StopaPDV.ToString)

                                    'iznos nil nula
                                    If tabStavke.Rows(i)("Popust") = 100 Then
                                        ' Full value, then at Popust 100 "-100.00%" with its
                                        ' negation, avoiding the zero divisor of the general
                                        ' formula.
                                        POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                        If tabStavke.Rows(i)("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                            POSDesno(Format(-tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                        End If
                                    Else
                                        ' The general case: gross amount, then the rebuilt
                                        ' discount for any non-zero Popust.
                                        POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                        If tabStavke.Rows(i)("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                            ' Example: Iznos 180 and Popust 10 give 180 / 0.9 *
                                            ' 0.1 = 20, printed -20.00.
                                            POSDesno(Format(-tabStavke.Rows(i)("Iznos") / (1 - tabStavke.Rows(i)("Popust") / 100) * tabStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString)
                                        End If
                                    End If

                                    'detaljni ispis menu artikla
                                    If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And tabStavke.Rows(i)("Vrsta") = 4 Then
                                        ' Unsummed menu detail for this BrStavke; a separator
                                        ' closes the list when there were components.
                                        If Not Zbirno Then
                                            'određi da li su zaključeni 
                                            Dim tabArtikalMenu As DataTable = Nothing
                                            If Zakljuceni Then
                                                tabArtikalMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            Else
                                                tabArtikalMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            End If
                                            For k As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)

                                                p.Write(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x ")
                                                p.CurrentX = 1500
                                                p.Write(tabArtikalMenu.Rows(k)("Naziv").ToString & vbLf)
                                            Next
                                            If tabArtikalMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                            End If


                                        Else
                                            'zbirni raspored stavki , na izvrsenje se dodio brstavke 
                                            Dim tabStavkaBrojiReda As DataTable = Nothing
                                            ' Summed mode re-reads the article's individual rows
                                            ' to reach each row's menu components.
                                            If Zakljuceni Then
                                                tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                            Else
                                                tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                            End If


                                            For k As Integer = 0 To tabStavkaBrojiReda.Rows.Count - 1
                                                Dim tabArtikalMenu As DataTable
                                                If Zakljuceni Then
                                                    tabArtikalMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                                Else
                                                    tabArtikalMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                                End If

                                                ' Header with the row's own quantity, drawn only
                                                ' when that row has components.
                                                If tabArtikalMenu.Rows.Count > 0 Then
                                                    POSCrtaWIN(False)
                                                    p.CurrentX = 1000 - p.TextWidth(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                    p.Write(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                    p.CurrentX = 1200
                                                    p.Write(" x " & vbLf)
                                                End If
                                                For p1 As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                    p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                    p.Write(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                    p.CurrentX = 1200
                                                    p.Write(" x ")
                                                    p.CurrentX = 1500
                                                    p.Write(tabArtikalMenu.Rows(p1)("Naziv").ToString & vbLf)

                                                Next
                                            Next
                                        End If
                                    End If
                                Else
                                    'narucni formati
                                    p.CurrentX = 1000 - p.TextWidth(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)

                                    ' Narrower free-layout printers repeat the wide layout
                                    ' exactly, including the right-aligned quantity and price.
                                    p.Write(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                    p.CurrentX = 1200
                                    p.Write(" x ")
                                    p.CurrentX = 2500 - p.TextWidth(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)

                                    p.Write(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    p.CurrentX = 3000
                                    p.Write(StopaPDV.ToString)

                                    'iznos nil nula
                                    If tabStavke.Rows(i)("Popust") = 100 Then
                                        ' Popust 100 handled as gross and its negation, as in the
                                        ' wide layout.
                                        POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                        If tabStavke.Rows(i)("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                            POSDesno(Format(-tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                        End If
                                    Else
                                        ' Gross amount first; the discount line follows only for a
                                        ' non-zero Popust.
                                        POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                        If tabStavke.Rows(i)("Popust") <> 0 Then
                                            p.CurrentX = 1000
                                            p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                            POSDesno(Format(-tabStavke.Rows(i)("Iznos") / (1 - tabStavke.Rows(i)("Popust") / 100) * tabStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString)
                                        End If
                                    End If

                                    'detaljni ispis menu artikla
                                    If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And tabStavke.Rows(i)("Vrsta") = 4 Then
                                        ' Menu detail for narrower printers, the same as in the
                                        ' wide layout of this branch.
                                        If Not Zbirno Then
                                            'određi da li su zaključeni 
                                            Dim tabArtikalMenu As DataTable = Nothing
                                            If Zakljuceni Then
                                                tabArtikalMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            Else
                                                tabArtikalMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            End If
                                            For k As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)

                                                p.Write(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x ")
                                                p.CurrentX = 1500
                                                p.Write(tabArtikalMenu.Rows(k)("Naziv").ToString & vbLf)
                                            Next
                                            If tabArtikalMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                            End If


                                        Else
                                            'zbirni raspored stavki , na izvrsenje se dodio brstavke 
                                            Dim tabStavkaBrojiReda As DataTable = Nothing
                                            ' Individual rows of the article, in entry order, for
                                            ' summed menus.
                                            If Zakljuceni Then
                                                tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                            Else
                                                tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                            End If


                                            For k As Integer = 0 To tabStavkaBrojiReda.Rows.Count - 1
                                                Dim tabArtikalMenu As DataTable
                                                If Zakljuceni Then
                                                    tabArtikalMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                                Else
                                                    tabArtikalMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                                End If

                                                ' Block header: separator, then the row's quantity
                                                ' and " x " on a line of its own.
                                                If tabArtikalMenu.Rows.Count > 0 Then
                                                    POSCrtaWIN(False)
                                                    p.CurrentX = 1000 - p.TextWidth(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                    p.Write(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                    p.CurrentX = 1200
                                                    p.Write(" x " & vbLf)
                                                End If
                                                For p1 As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                    p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                    p.Write(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                    p.CurrentX = 1200
                                                    p.Write(" x ")
                                                    p.CurrentX = 1500
                                                    p.Write(tabArtikalMenu.Rows(p1)("Naziv").ToString & vbLf)

                                                Next
                                            Next
                                        End If
                                    End If
                                End If


                            Else
                                ''''''za 36char formu
                                p.Write(s1)
                                ' In this branch the slip columns right-align the quantity to end
                                ' at 4000 and the price to end at 5000, with "  x  " at 4000 and
                                ' the tax code at 5000. The zero-total slip layout starts each at
                                ' a fixed X instead. Example: "2.000" with width 500 starts at
                                ' 3500.
                                p.CurrentX = 4000 - p.TextWidth(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                p.Write(Format(tabStavke.Rows(i)("Kolicina"), "#,##0.000").ToString)
                                p.CurrentX = 4000
                                p.Write("  x  ")
                                p.CurrentX = 5000 - p.TextWidth(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                p.Write(Format(tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                p.CurrentX = 5000
                                p.Write(StopaPDV.ToString)

                                'iznos nil nula
                                If tabStavke.Rows(i)("Popust") = 100 Then
                                    ' At Popust 100 the gross value is printed, the held-back
                                    ' names follow, then -100.00% and the negated value.
                                    POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)


                                    If StraniNazivRacuna <> "" Then
                                        p.Print(StraniNazivRacuna)
                                    End If
                                    If sNazivCijene <> "" Then
                                        p.Print(sNazivCijene)
                                    End If
                                    If tabStavke.Rows(i)("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                        POSDesno(Format(-tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    End If
                                Else
                                    ' Gross amount, held-back names, then the rebuilt discount for
                                    ' any non-zero Popust.
                                    POSDesno(Format(tabStavke.Rows(i)("Kolicina") * tabStavke.Rows(i)("MPC"), "#,##0.00").ToString)
                                    If StraniNazivRacuna <> "" Then
                                        p.Print(StraniNazivRacuna)
                                    End If
                                    If sNazivCijene <> "" Then
                                        p.Print(sNazivCijene)
                                    End If
                                    If tabStavke.Rows(i)("Popust") <> 0 Then
                                        p.CurrentX = 1000
                                        p.Write(IIf(tabStavke.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(tabStavke.Rows(i)("Popust")), "#,##0.00") & "%")
                                        ' Example: Iznos 95 and Popust 5 give 95 / 0.95 * 0.05 =
                                        ' 5, printed -5.00 under -5.00%.
                                        POSDesno(Format(-tabStavke.Rows(i)("Iznos") / (1 - tabStavke.Rows(i)("Popust") / 100) * tabStavke.Rows(i)("Popust") / 100, "#,##0.00").ToString)
                                    End If
                                End If

                                'detaljni ispis menu artikla
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And tabStavke.Rows(i)("Vrsta") = 4 Then
                                    ' Slip menu detail in this branch uses the free-layout
                                    ' positions 1000, 1200 and 1500.
                                    If Not Zbirno Then
                                        'određi da li su zaključeni 
                                        Dim tabArtikalMenu As DataTable = Nothing
                                        If Zakljuceni Then
                                            tabArtikalMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & IDRačuna & " and MprMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            tabArtikalMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & IDRačuna & " and RacuniMenu.BrStavke = " & tabStavke.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If
                                        For k As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                            p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)

                                            p.Write(Format(tabArtikalMenu.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                            p.CurrentX = 1200
                                            p.Write(" x ")
                                            p.CurrentX = 1500
                                            p.Write(tabArtikalMenu.Rows(k)("Naziv").ToString & vbLf)
                                        Next
                                        If tabArtikalMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                        End If


                                    Else
                                        'zbirni raspored stavki , na izvrsenje se dodio brstavke 
                                        Dim tabStavkaBrojiReda As DataTable = Nothing
                                        ' Summed slip rows are expanded per original row of the
                                        ' article.
                                        If Zakljuceni Then
                                            tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from MPRStavke where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                        Else
                                            tabStavkaBrojiReda = SelectResult("Select BrStavke,Kolicina from RacuniS where ID=" & IDRačuna & " and IDArtikla=" & tabStavke.Rows(i)("IDArtikla") & " order by BrStavke", False, Nothing)
                                        End If


                                        For k As Integer = 0 To tabStavkaBrojiReda.Rows.Count - 1
                                            Dim tabArtikalMenu As DataTable
                                            If Zakljuceni Then
                                                tabArtikalMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & IDRačuna & " and MPRMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                tabArtikalMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & IDRačuna & " and RacuniMenu.BrStavke =" & tabStavkaBrojiReda.Rows(k)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If

                                            ' Each block header appears only for rows that have
                                            ' components.
                                            If tabArtikalMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.Write(Format(tabStavkaBrojiReda.Rows(k)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x " & vbLf)
                                            End If
                                            For p1 As Integer = 0 To tabArtikalMenu.Rows.Count - 1
                                                p.CurrentX = 1000 - p.TextWidth(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                p.Write(Format(tabArtikalMenu.Rows(p1)("Kolicina"), "#,##0.000").ToString)
                                                p.CurrentX = 1200
                                                p.Write(" x ")
                                                p.CurrentX = 1500
                                                p.Write(tabArtikalMenu.Rows(p1)("Naziv").ToString & vbLf)

                                            Next
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Slip paging counts item rows, not printed lines: after every SlipBrojRedova
                    ' items the page is closed. Example: SlipBrojRedova 20 breaks after i = 19,
                    ' then after 39 and 59.
                    If Not IsNothing(myPrinter.ESCslip) Then
                        If aLineUSlipu = 0 Then
                            ' For aLineUSlipu 0 the general formula below, SlipBrojRedova * (0 +
                            ' 1) - 1, gives the same value.
                            Praznine = myPrinter.SlipBrojRedova - 1
                        Else
                            Praznine = myPrinter.SlipBrojRedova * (aLineUSlipu + 1) - 1
                        End If
                        ' A break draws a separator and a blank line, prints the
                        ' My.Resources.Stranica label with the count of closed pages, then
                        ' FeedSlipHeader + 3 blank lines. Example: FeedSlipHeader 2 feeds 5 blank
                        ' lines.
                        If i = Praznine Then
                            aLineUSlipu = aLineUSlipu + 1
                            POSCrtaWIN(False)
                            p.Print()
                            p.Print(My.Resources.Stranica & aLineUSlipu)

                            For k = 1 To myPrinter.FeedSlipHeader + 3
                                p.Print()
                            Next
                        End If
                    End If


                    ' Item pictures are printed only when read_opt(1, 236, False) returns "1". The
                    ' step runs after the item's text, so a picture appears under its item.
                    If read_opt(1, 236, False) = "1" Then

                        Dim slika As Image = Nothing

                        ' The article ID goes in as the @IDArtikla parameter, and the command runs
                        ' on myConnection within mTransaction.
                        Dim sqlcmd As New SqlClient.SqlCommand("select image from images where mjesto_primjene=2 and id_primjene= @IDArtikla", myConnection, mTransaction)
                        sqlcmd.Parameters.AddWithValue("@IDArtikla", tabStavke.Rows(i)("IDArtikla"))
                        Dim slikaStream As IO.MemoryStream = Nothing
                        Try

                            ' ExecuteScalar returns Nothing when the article has no picture row
                            ' and DBNull when the column is null. Either makes these lines throw, as
                            ' do bytes Image.FromStream cannot read. The empty Catch turns all of
                            ' these into "no picture", and the item text already printed is
                            ' unaffected.
                            slikaStream = New IO.MemoryStream(CType(sqlcmd.ExecuteScalar, Byte()))
                            slika = Image.FromStream(slikaStream)

                            If Not IsNothing(slika) Then
                                ' The picture is centred: half of ScaleWidth minus half the
                                ' picture width, scaled by 15 into p's units, placed 100 below the
                                ' current line. Example: ScaleWidth 4000 and a 100-pixel-wide
                                ' picture give 2000 - 750 = 1250.
                                p.PaintPicture(slika, p.ScaleWidth / 2 - (slika.Width * 15) / 2, p.CurrentY + 100)
                                ' CurrentY moves past the picture plus 100 so the next item starts
                                ' below it. Example: a 60-pixel-high picture moves it by 60 * 15 +
                                ' 100 = 1000.
                                p.CurrentY = p.CurrentY + slika.Height * 15 + 100
                            End If

                        Catch ex As Exception

                        Finally
                            ' Finally releases the picture, the stream and the command whether
                            ' drawing succeeded or failed.
                            If Not IsNothing(slika) Then slika.Dispose()
                            If Not IsNothing(slikaStream) Then slikaStream.Dispose()
                            sqlcmd.Dispose()
                        End Try

                    End If
                Next
            End If


            ' The item table is released once all items are printed.
            tabStavke = Nothing
        Catch ex As Exception
            ' On any error the table is released and the message is shown under the
            ' Ispis_stavke_računa title. The output already written to p is left as it is, and the
            ' exception is not passed on to the caller.
            tabStavke = Nothing
            moj_msgbox(ex.Message, My.Resources.Ispis_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

End Module
