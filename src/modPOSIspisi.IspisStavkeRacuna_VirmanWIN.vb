' Prints the item lines of one bill. It first picks a query from the flags: closed or open bill,
' all lines or one line, grouped per article or line by line, and with or without tax. It then
' loads the bill total, the VrstaPoreza 0 and VrstaPoreza 1 rates per article, and the header
' discount, and walks the rows. For each row it resolves the tax category and rates, takes unit
' and line values from mIzracunajFinParametre, and writes the name, notes, extra texts, quantity,
' price, category, total and discount through p, POSDesno and POSCrtaWIN. A zero bill total
' selects a path that prints every row; any other total selects a path that skips zero-quantity
' rows and uses other columns.
Imports SmartPOS.modPCKasa
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Forms

Partial Module modPOSIspisi

    ''' <summary>
    ''' BrStavke 99999 means every line of the bill; any other value selects only the line with that
    ''' BrStavke. Zbirno takes effect only with 99999. Zakljuceni reads MprStavke, MPRPorezi and
    ''' MPRGlava instead of RacuniS, RacuniPorezi and RacuniG. BezPoreza drops the tax join when
    ''' mSUSPDV is non-zero, and it blanks the VAT category and note text in the row loop.
    ''' </summary>
    Private Sub IspisStavkeRačuna_VirmanWIN(ByVal IDRačuna As Long, Optional ByVal BrStavke As Integer = 99999, Optional ByVal Zbirno As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal BezPoreza As Boolean = False)
        Dim Stavke As System.Data.DataTable = Nothing
        Dim Ispis As String = ""
        Dim Ispis2 As String = ""
        Dim Opis1 As String = ""
        Dim Opis2 As String = ""
        Dim Opis3 As String = ""
        Dim Opis4 As String = ""
        Dim Opis5 As String = ""
        ' Slip paging state. Linija counts the page labels printed so far, and BrStavkica holds
        ' the row index at which the next label is due. Both start at zero and persist across
        ' rows.
        Dim BrStavkica As Integer = 0
        Dim Linija As Integer = 0
        ' Every path in the row loop overwrites this before use, so a note from one row never
        ' leaks into the next.
        Dim NeoporNapomena As String = ""
        Dim StraniNaziv As String = ""
        Dim nazivakcije As String = ""
        Dim filter As String = ""
        Dim PDV13legal As System.Data.DataTable
        Dim PDV08legal As System.Data.DataTable
        ' Stopa1 takes the VrstaPoreza 0 rate and Stopa2 the VrstaPoreza 1 rate of the current
        ' article. Both are reset to 0 per row, so an article with no matching tax row is passed
        ' to mIzracunajFinParametre with rate 0.
        Dim Stopa1, Stopa2 As Decimal
        ' True only when every line of a taxed bill is printed with tax. In that case each Stavke
        ' row carries the Stopa of its VrstaPoreza 0 tax row, and the rate matching in the row
        ' loop relies on it.
        Dim PoStopi As Boolean = (mSUSPDV <> 0 And BrStavke = 99999 And Not BezPoreza)
        Dim kategorijap As String
        Dim Komadi As System.Data.DataTable
        Dim KomadiTemp As System.Data.DataTable

        ' The zero-amount filter names the stavke table explicitly because the joined queries
        ' below have more than one Iznos column. The same text is appended to every Stavke and
        ' DataUkupno query, but not to the PDV13legal and PDV08legal lookups.
        If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
            If Zakljuceni Then
                filter = " and MPRStavke.Iznos <> 0 "
            Else
                filter = " and RacuniS.Iznos <> 0 "
            End If
        Else
            filter = ""
        End If

        Try
            'Ispis stavki ako nije virman
            Dim DataUkupno As System.Data.DataTable

            ' With a non-zero mSUSPDV the queries join the tax tables unless BezPoreza is set. The
            ' Else branch at the bottom covers the untaxed case.
            If mSUSPDV <> 0 Then
                ' The 99999 sentinel selects whole-bill printing; any other BrStavke falls to the
                ' single-line SELECT * queries further down.
                If BrStavke = 99999 Then
                    ' Grouped mode sums Kolicina, Iznos and Osnovica per combination of the
                    ' grouped columns. Two lines of the same article with the same MPC, Popust,
                    ' Stopa and descriptions merge into one row, for example 2 + 3 pieces become
                    ' 5. A difference in any grouped column keeps them as separate rows.
                    If Zbirno Then
                        If Zakljuceni Then
                            If BezPoreza = False Then
                                ' The setting is read again on each test. Values "1" and "2" give
                                ' the same ascending order by Artikli.Hrana, and "3" gives the
                                ' descending one. Any other value assigns no query, so Stavke
                                ' stays Nothing, the row loop throws, and the Catch shows the
                                ' error box.
                                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                    ' The condition MPRPorezi.VrstaPoreza=0 in the WHERE clause
                                    ' removes rows whose left join found no tax row. Only lines
                                    ' that have a VrstaPoreza 0 tax entry appear, each with that
                                    ' entry's Stopa.
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke left join MPRPorezi on MprStavke.ID=MPRPorezi.ID and MprStavke.BrStavke=MPRPorezi.BrStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & filter & " and MPRPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije,MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke left join MPRPorezi on MprStavke.ID=MPRPorezi.ID and MprStavke.BrStavke=MPRPorezi.BrStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & filter & " and MPRPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije,MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke left join MPRPorezi on MprStavke.ID=MPRPorezi.ID and MprStavke.BrStavke=MPRPorezi.BrStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & IDRačuna & filter & " and MPRPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije,MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana desc")
                                End If
                            Else
                                ' Without tax no tax table is joined. Osnovica is the summed Iznos
                                ' and Stopa is the constant 0, so lines are not split or filtered
                                ' by tax rows.
                                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc")
                                End If
                            End If
                        Else
                            ' Same three orderings as the closed-bill branch above, read from
                            ' RacuniS and RacuniPorezi for a bill that is still open.
                            If BezPoreza = False Then
                                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS left join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & filter & " and RacuniPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije,RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS left join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & filter & " and RacuniPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije,RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS left join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & IDRačuna & filter & " and RacuniPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije,RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana desc")
                                End If
                            Else
                                ' Untaxed grouped rows of an open bill. As with the closed bill,
                                ' Stopa is fixed at 0 and Osnovica equals the summed Iznos.
                                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                    Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc")
                                End If
                            End If
                        End If
                    Else
                        ' Line-by-line mode keeps each line separate in BrStavke order. The inner
                        ' join keeps only lines that have a VrstaPoreza 0 tax row.
                        If Zakljuceni Then
                            If BezPoreza = False Then
                                Stavke = SelectResult(" SELECT MprStavke.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,Osnovica,Stopa, VrstaCijene, NazivAkcije, Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa FROM MprStavke inner join MprPorezi on MprStavke.ID=MprPorezi.ID and MprStavke.BrStavke=MprPorezi.BrStavke WHERE MprStavke.ID=" & IDRačuna & filter & " and MPRPorezi.VrstaPoreza=0" & " Order BY BrStavke", False, Nothing)
                            Else
                                ' Untaxed closed-bill lines: Osnovica and Stopa are returned as 0
                                ' and no tax table is touched, so every line passing the filter is
                                ' listed.
                                Stavke = SelectResult(" SELECT MprStavke.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa FROM MprStavke WHERE MprStavke.ID=" & IDRačuna & filter & " Order BY BrStavke", False, Nothing)
                            End If
                        Else
                            If BezPoreza = False Then
                                ' Open-bill equivalent of the taxed line-by-line query, with the
                                ' same VrstaPoreza 0 restriction and BrStavke ordering.
                                Stavke = SelectResult(" SELECT RacuniS.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,Osnovica,Stopa, VrstaCijene, NazivAkcije, Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa FROM RacuniS inner join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke WHERE RacuniS.ID=" & IDRačuna & filter & " and RacuniPorezi.VrstaPoreza=0" & " Order BY BrStavke", False, Nothing)

                            Else
                                Stavke = SelectResult(" SELECT RacuniS.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa FROM RacuniS WHERE RacuniS.ID=" & IDRačuna & filter & " Order BY BrStavke", False, Nothing)
                            End If
                        End If

                    End If
                Else
                    ' Single-line mode fetches the whole stavke row, and PoStopi is False, so the
                    ' rate check in the loop compares article ids only. If the filter removes that
                    ' line, Stavke is empty and nothing is printed.
                    If Zakljuceni Then
                        Stavke = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & filter & " and BrStavke=" & BrStavke, False, Nothing)
                    Else
                        Stavke = SelectResult("SELECT * FROM RacuniS WHERE ID=" & IDRačuna & filter & " and BrStavke=" & BrStavke, False, Nothing)
                    End If
                End If

            Else
                ' When mSUSPDV is 0 no query joins a tax table and Stopa is always 0. BezPoreza
                ' does not change which query runs here; it only affects the category and note
                ' text and the rates passed in the loop.
                If BrStavke = 99999 Then
                    If Zbirno Then
                        If Zakljuceni Then
                            If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc")
                            End If
                        Else
                            If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana")
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                Stavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & filter & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc")
                            End If
                        End If
                    Else
                        If Zakljuceni Then
                            Stavke = SelectResult(" SELECT MprStavke.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa FROM MprStavke WHERE MprStavke.ID=" & IDRačuna & filter & " Order BY BrStavke", False, Nothing)
                        Else
                            Stavke = SelectResult(" SELECT RacuniS.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa FROM RacuniS WHERE RacuniS.ID=" & IDRačuna & filter & " Order BY BrStavke", False, Nothing)
                        End If

                    End If
                Else
                    If Zakljuceni Then
                        Stavke = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & filter & " and BrStavke=" & BrStavke, False, Nothing)
                    Else
                        Stavke = SelectResult("SELECT * FROM RacuniS WHERE ID=" & IDRačuna & filter & " and BrStavke=" & BrStavke, False, Nothing)
                    End If
                End If

            End If

            ' The total covers every line of the bill that passes the filter, even when only one
            ' BrStavke is printed. Its value alone decides which of the two printing paths below
            ' every row takes.
            If Zakljuceni Then
                DataUkupno = SelectResult("Select sum(Iznos) as Iznos from MprStavke where ID=" & IDRačuna & filter, False, Nothing)
            Else
                DataUkupno = SelectResult("Select sum(Iznos) as Iznos from RacuniS where ID=" & IDRačuna & filter, False, Nothing)
            End If

            ' Distinct (article, tax id, rate) triples for the two tax kinds. An article with
            ' several rates yields several rows, and the loop below takes the first one that
            ' matches.
            If Zakljuceni Then
                PDV13legal = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa")
                PDV08legal = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 1 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa")
            Else
                PDV13legal = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa")
                PDV08legal = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 1 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa")
            End If

            ' Bill-level discount from the header row. It is passed unchanged to
            ' mIzracunajFinParametre for every line, and stays 0 when the header row is missing.
            Dim PopustG As Decimal = 0
            Dim DataPopustG As System.Data.DataTable
            If Zakljuceni Then
                DataPopustG = SelectResult("Select Popust as PopustG from MPRGlava where ID=" & (IDRačuna))
            Else
                DataPopustG = SelectResult("Select Popust as PopustG from RacuniG where ID=" & (IDRačuna))
            End If

            If DataPopustG.Rows.Count > 0 Then PopustG = DataPopustG.Rows(0).Item("PopustG") Else PopustG = 0

            ' Rows are printed in the order the chosen query returned them. The paging check at
            ' the end of the loop counts every row, including rows the second path skips.
            For i = 0 To Stavke.Rows.Count - 1
                ' Per-row reset. The slip branches print StraniNaziv and nazivakcije only when
                ' non-empty, so without it a previous row's texts would repeat on lines that have
                ' none.
                Stopa1 = 0
                Stopa2 = 0
                StraniNaziv = ""
                nazivakcije = ""
                ' Rows(0) always exists because an aggregate without GROUP BY returns one row. A
                ' zero total sends every row through the first path; otherwise the second path
                ' prints only rows with a non-zero Kolicina.
                If DataUkupno.Rows(0).Item("Iznos") = 0 Then
                    Dim poreziPDV As System.Data.DataTable
                    poreziPDV = Nothing
                    ' The first matching row per article is used. When Stavke carries the line's VAT
                    ' rate, the match also requires that rate, so an article sold at two VAT rates
                    ' gets its own row.
                    For b = 0 To PDV13legal.Rows.Count - 1
                        If PDV13legal.Rows(b).Item("IDArtikla") = Stavke.Rows(i).Item("IDArtikla") AndAlso (Not PoStopi OrElse PDV13legal.Rows(b).Item("Stopa") = Stavke.Rows(i).Item("Stopa")) Then
                            poreziPDV = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & PDV13legal.Rows(b).Item("PorezID"))
                            Stopa1 = PDV13legal.Rows(b).Item("Stopa")

                            Exit For
                        End If
                    Next

                    ' VrstaPoreza 1 rows are matched on the article alone, never on the rate, so
                    ' the first such row's rate becomes Stopa2 whatever PoStopi says.
                    For b = 0 To PDV08legal.Rows.Count - 1
                        If PDV08legal.Rows(b).Item("IDArtikla") = Stavke.Rows(i).Item("IDArtikla") Then
                            Stopa2 = PDV08legal.Rows(b).Item("Stopa")

                            Exit For
                        End If
                    Next



                    ' A missing VrstaPoreza 0 row leaves category and NeoporNapomena empty. A tax id
                    ' with no porezipdv row gives "?". BezPoreza blanks both even when a row
                    ' exists.
                    If Not IsNothing(poreziPDV) Then
                        If poreziPDV.Rows.Count > 0 Then
                            If BezPoreza Then
                                kategorijap = ""
                                NeoporNapomena = ""
                            Else
                                kategorijap = poreziPDV.Rows(0).Item("Kategorija")
                                NeoporNapomena = poreziPDV.Rows(0).Item("neopornapomena")
                            End If

                        Else
                            kategorijap = "?"
                            NeoporNapomena = ""
                        End If
                    Else
                        kategorijap = ""
                        NeoporNapomena = ""
                    End If

                    ' poreziPDV is reused for the category of the article's PP tax, which is
                    ' appended to the VAT category. For example, VAT category "A" and no PP row
                    ' give "A?", and a missing VAT row with PP "B" gives "B".
                    poreziPDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & Stavke.Rows(i).Item("IDArtikla"))
                    If poreziPDV.Rows.Count <> 0 Then
                        kategorijap &= poreziPDV.Rows(0).Item("Kategorija")
                    Else
                        kategorijap = kategorijap & "?"
                    End If

                    If BezPoreza Then
                        ' Without tax, the rates stored on the line itself (PDVStopa, PPStopa) are
                        ' used. Otherwise the rates found in the tax tables are used. mSUSPDV is
                        ' passed as a True/False flag.
                        KomadiTemp = mIzracunajFinParametre(Stavke.Rows(i).Item("Kolicina"), Stavke.Rows(i).Item("UkIznos"), Stavke.Rows(i).Item("Ambalaza"), Stavke.Rows(i).Item("PDVStopa"), Stavke.Rows(i).Item("PPStopa"), Stavke.Rows(i).Item("Popust"), PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    Else
                        KomadiTemp = mIzracunajFinParametre(Stavke.Rows(i).Item("Kolicina"), Stavke.Rows(i).Item("UkIznos"), Stavke.Rows(i).Item("Ambalaza"), Stopa1, Stopa2, Stavke.Rows(i).Item("Popust"), PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    End If


                    ' Only the first row of the table from mIzracunajFinParametre is read. VPC is
                    ' printed as the unit price and VPV as the line total, and VPV is also the
                    ' base of the discount amount.
                    Dim VPC As Decimal = KomadiTemp.Rows(0).Item("VPC")
                    Dim VPV As Decimal = KomadiTemp.Rows(0).Item("VPV")

                    ' In this mode only the name, the quantity and the NeoporNapomena lines are printed,
                    ' with no prices, category or discount. The name is cut and padded to 30
                    ' characters. Here slip and non-slip printers get the same output.
                    If GetSetting(myEXEname, "Param", "NeIspisujCijeneVirman", "0") = "1" Then
                        'Ispis artikala prije završetka
                        Ispis = Mid(Stavke.Rows(i).Item("NazivArtikla"), 1, 30).ToString.PadRight(30)
                        If IsNothing(myPrinter.ESCslip) Then
                            p.Write(Ispis)
                            POSDesno(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                            ' NeoporNapomena is split to the printer width. Pieces that are Nothing or
                            ' empty are skipped, so an empty NeoporNapomena adds no blank lines.
                            Dim pparray() As String = SplitLinesWIN(NeoporNapomena, p, p.Width)
                            For j As Integer = 0 To pparray.Length - 1
                                If Not IsNothing(pparray(j)) Then
                                    If Len(pparray(j)) > 0 Then
                                        p.Print(pparray(j))
                                    End If
                                End If
                            Next
                        Else
                            p.Write(Ispis)
                            POSDesno(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                            Dim pparray() As String = SplitLinesWIN(NeoporNapomena, p, p.Width)
                            For j As Integer = 0 To pparray.Length - 1
                                If Not IsNothing(pparray(j)) Then
                                    If Len(pparray(j)) > 0 Then
                                        p.Print(pparray(j))
                                    End If
                                End If
                            Next
                        End If

                    Else
                        ' The name is cut to the printer's character count and is not padded.
                        ' Non-slip printers print it here on its own line; slip printers write it
                        ' later, in front of the quantity.
                        Ispis = Mid(Stavke.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu)
                        'Ispis artikala prije završetka
                        If IsNothing(myPrinter.ESCslip) Then
                            p.Print(Ispis)


                            Dim pparray() As String = SplitLinesWIN(NeoporNapomena, p, p.Width)
                            For j As Integer = 0 To pparray.Length - 1
                                If Not IsNothing(pparray(j)) Then
                                    If Len(pparray(j)) > 0 Then
                                        p.Print(pparray(j))
                                    End If
                                End If
                            Next
                        End If
                        ' An extra Artikli lookup per row. A non-empty foreign name goes out at
                        ' once on non-slip printers; slip printers keep it in StraniNaziv and
                        ' print it after the price line.
                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                            Dim StraniNazivPodatak = modPCKasa.SelectResult("Select StraniNaziv from Artikli where ID=" & Stavke.Rows(i).Item("IDArtikla"))
                            If Len(StraniNazivPodatak.Rows(0).Item("StraniNaziv")) <> 0 Then
                                StraniNaziv = Mid(StraniNazivPodatak.Rows(0).Item("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                If IsNothing(myPrinter.ESCslip) Then
                                    p.Print(StraniNaziv)
                                End If
                            End If
                        End If

                        ' The five description parts are joined into one line, but only when Opis1
                        ' is non-empty. Text in Opis2 to Opis5 alone is not printed.
                        Opis1 = Stavke.Rows(i).Item("Opis1")
                        Opis2 = Stavke.Rows(i).Item("Opis2")
                        Opis3 = Stavke.Rows(i).Item("Opis3")
                        Opis4 = Stavke.Rows(i).Item("Opis4")
                        Opis5 = Stavke.Rows(i).Item("Opis5")

                        If Len(Opis1) > 0 Then
                            p.Print((Opis1 & Opis2 & Opis3 & Opis4 & Opis5))
                        End If
                        ' Only the listed VrstaCijene codes print the action name, cut to 40
                        ' characters. As with the foreign name, slip printers defer it until after
                        ' the price line.
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then

                            If Stavke.Rows(i).Item("VrstaCijene") = 11 Or Stavke.Rows(i).Item("VrstaCijene") = 12 Or Stavke.Rows(i).Item("VrstaCijene") = 13 Or Stavke.Rows(i).Item("VrstaCijene") = 14 Or Stavke.Rows(i).Item("VrstaCijene") = 15 Or Stavke.Rows(i).Item("VrstaCijene") = 23 Or Stavke.Rows(i).Item("VrstaCijene") = 24 Or Stavke.Rows(i).Item("VrstaCijene") = 25 Then

                                nazivakcije = Mid(Stavke.Rows(i).Item("NazivAkcije"), 1, 40)
                                If IsNothing(myPrinter.ESCslip) Then
                                    p.Print(nazivakcije)
                                End If
                            End If
                        End If

                        Dim EANfull As String = ""
                        ' Only the EAN flagged GlavniEAN = 1 is printed. When the article has
                        ' none, EANfull stays empty and only the code can appear.
                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            Dim EANdt As System.Data.DataTable = Nothing
                            EANdt = modPCKasa.SelectResult(" Select EAN from EAN where IDArtikla = " & Stavke.Rows(i).Item("IDArtikla") & " and GlavniEAN = 1")
                            If EANdt.Rows.Count > 0 Then
                                EANfull = EANdt.Rows(0).Item("EAN")
                            End If
                        End If
                        Dim SifraArt As String = ""

                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            Dim SifraDT As System.Data.DataTable = Nothing
                            SifraDT = modPCKasa.SelectResult(" Select Sifra from Artikli where ID = " & Stavke.Rows(i).Item("IDArtikla"))
                            If SifraDT.Rows.Count > 0 Then
                                SifraArt = SifraDT.Rows(0).Item("Sifra")
                            End If
                        End If
                        ' Four cases: both texts give "EAN ( code )", only the code gives "( code
                        ' )", only the EAN gives the EAN alone, and neither prints nothing. This
                        ' line is printed for both printer kinds.
                        If EANfull <> "" And SifraArt <> "" Then
                            p.Print(EANfull & " ( " & SifraArt & " )")
                        Else
                            If EANfull = "" And SifraArt <> "" Then
                                p.Print("( " & SifraArt & " )")
                            Else
                                If EANfull <> "" And SifraArt = "" Then
                                    p.Print(EANfull)
                                End If
                            End If
                        End If

                        ' CurrentX is set in the units of p, and each number is right-aligned by
                        ' starting it at a column minus its own TextWidth.
                        If IsNothing(myPrinter.ESCslip) Then
                            If myPrinter.ZnakovaUredu >= 40 Then
                                ' The quantity ends at 1000 and "  x" starts there. The unit price
                                ' ends at 2500 and the category starts at 2700. For example, a
                                ' quantity text 300 units wide starts at 700.
                                p.CurrentX = 1000 - p.TextWidth(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                p.Write(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                'Ispravak kolicina redni broj
                                p.CurrentX = 1000
                                p.Write("  x")
                                'Ispravka bug ispisa množine 
                                p.CurrentX = 2500 - p.TextWidth(Format(VPC, "#,##0.00").ToString)
                                p.Write(Format(VPC, "#,##0.00").ToString)
                                p.CurrentX = 2700
                                p.Write(kategorijap.ToString)

                                POSDesno(Format(VPV, "#,##0.00").ToString)
                                ' A discount line is added only for a non-zero line Popust. A
                                ' negative Popust is a surcharge and is shown with "+".
                                If Stavke.Rows(i).Item("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00") & "%")

                                    ' The nested subtraction reduces to minus the rounded
                                    ' discount. With VPV 100.00 and Popust 10: Round(100*10/100,
                                    ' 2) = 10.00, 100 - 10 = 90, 100 - 90 = 10, negated gives
                                    ' -10.00. With Popust -5 it prints "+5.00%" and 5.00.
                                    POSDesno(Format(-(VPV - (VPV - Math.Round(((VPV * Stavke.Rows(i).Item("Popust")) / 100), 2))), "#,##0.00").ToString)
                                End If
                            Else
                                ' Below 40 characters per line the columns are the same as in the
                                ' wider branch, so the two branches produce identical output.
                                p.CurrentX = 1000 - p.TextWidth(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                p.Write(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                'Ispravak kolicina redni broj
                                p.CurrentX = 1000
                                p.Write("  x")
                                'Ispravka bug ispisa množine 
                                p.CurrentX = 2500 - p.TextWidth(Format(VPC, "#,##0.00").ToString)
                                p.Write(Format(VPC, "#,##0.00").ToString)
                                p.CurrentX = 2700
                                p.Write(kategorijap.ToString)


                                POSDesno(Format(VPV, "#,##0.00").ToString)
                                If Stavke.Rows(i).Item("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00") & "%")

                                    POSDesno(Format(-(VPV - (VPV - Math.Round(((VPV * Stavke.Rows(i).Item("Popust")) / 100), 2))), "#,##0.00").ToString)
                                End If
                            End If
                        Else
                            ' On a slip printer the name, quantity, "x", unit price and category
                            ' all share one line, and the columns move right (2500, 2600, 3500,
                            ' 3600) to leave room for the name.
                            p.Write(Ispis)
                            p.CurrentX = 2500 - p.TextWidth(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                            p.Write(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                            'Ispravak za ESC slip
                            p.CurrentX = 2600
                            p.Write("x")
                            'Ispravka bug ispisa množine 
                            p.CurrentX = 3500 - p.TextWidth(Format(VPC, "#,##0.00").ToString)
                            p.Write(Format(VPC, "#,##0.00").ToString)
                            p.CurrentX = 3600
                            p.Write(kategorijap.ToString)
                            POSDesno(Format(VPV, "#,##0.00").ToString)
                            ' Texts held back during the name phase are printed here, below the
                            ' price line, only when set for this row.
                            If StraniNaziv <> "" Then
                                p.Print(StraniNaziv)
                            End If
                            If nazivakcije <> "" Then
                                p.Print(nazivakcije)
                            End If
                            ' The slip discount line uses the same sign rule and amount formula as
                            ' the non-slip branches, with the percentage starting at 1000.
                            If Stavke.Rows(i).Item("Popust") <> 0 Then
                                p.CurrentX = 1000
                                p.Write(IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00") & "%")

                                POSDesno(Format(-(VPV - (VPV - Math.Round(((VPV * Stavke.Rows(i).Item("Popust")) / 100), 2))), "#,##0.00").ToString)
                            End If
                        End If
                    End If
                Else
                    'Stavka ako su u pitanju virmani
                    If Stavke.Rows(i).Item("Kolicina") <> 0 Then
                        ' Reached only when Kolicina is non-zero; zero-quantity rows print nothing
                        ' in this path. The tax lookups below repeat the first path's rules,
                        ' including the PoStopi rate match.
                        Dim PDV As System.Data.DataTable = Nothing
                        For b = 0 To PDV13legal.Rows.Count - 1
                            If PDV13legal.Rows(b).Item("IDArtikla") = Stavke.Rows(i).Item("IDArtikla") AndAlso (Not PoStopi OrElse PDV13legal.Rows(b).Item("Stopa") = Stavke.Rows(i).Item("Stopa")) Then
                                PDV = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & PDV13legal.Rows(b).Item("PorezID"))
                                Stopa1 = PDV13legal.Rows(b).Item("Stopa")

                                Exit For
                            End If
                        Next

                        ' As in the first path, the VrstaPoreza 1 rate is taken from the first row
                        ' for the article, regardless of rate.
                        For b = 0 To PDV08legal.Rows.Count - 1
                            If PDV08legal.Rows(b).Item("IDArtikla") = Stavke.Rows(i).Item("IDArtikla") Then
                                Stopa2 = PDV08legal.Rows(b).Item("Stopa")

                                Exit For
                            End If
                        Next

                        ' Same category and note rules as the first path: no VrstaPoreza 0 row
                        ' gives empty texts, a tax id without a porezipdv row gives "?", and
                        ' BezPoreza blanks both.
                        If Not IsNothing(PDV) Then
                            If PDV.Rows.Count > 0 Then
                                If BezPoreza Then
                                    kategorijap = ""
                                    NeoporNapomena = ""
                                Else
                                    kategorijap = PDV.Rows(0).Item("Kategorija")
                                    NeoporNapomena = PDV.Rows(0).Item("neopornapomena")
                                End If

                            Else
                                kategorijap = "?"
                                NeoporNapomena = ""
                            End If
                        Else
                            kategorijap = ""
                            NeoporNapomena = ""
                        End If

                        ' PDV is reused for the PP category, which is appended with the same "?"
                        ' fallback as in the first path.
                        PDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & Stavke.Rows(i).Item("IDArtikla"))
                        If PDV.Rows.Count <> 0 Then
                            kategorijap &= PDV.Rows(0).Item("Kategorija")
                        Else
                            kategorijap = kategorijap & "?"
                        End If

                        ' Same choice of rates as in the first path: line-stored rates without
                        ' tax, table rates otherwise.
                        If BezPoreza Then
                            Komadi = mIzracunajFinParametre(Stavke.Rows(i).Item("Kolicina"), Stavke.Rows(i).Item("UkIznos"), Stavke.Rows(i).Item("Ambalaza"), Stavke.Rows(i).Item("PDVStopa"), Stavke.Rows(i).Item("PPStopa"), Stavke.Rows(i).Item("Popust"), PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                        Else
                            Komadi = mIzracunajFinParametre(Stavke.Rows(i).Item("Kolicina"), Stavke.Rows(i).Item("UkIznos"), Stavke.Rows(i).Item("Ambalaza"), Stopa1, Stopa2, Stavke.Rows(i).Item("Popust"), PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                        End If


                        Dim VPC As Decimal = Komadi.Rows(0).Item("VPC")
                        Dim VPV As Decimal = Komadi.Rows(0).Item("VPV")

                        ' In this path with prices hidden, only non-slip printers get the padded
                        ' name, the quantity and the notes. A slip printer prints nothing for the
                        ' row, unlike in the first path.
                        If GetSetting(myEXEname, "Param", "NeIspisujCijeneVirman", "0") = "1" Then
                            'Ispis artikala prije završetka
                            Ispis = Mid(Stavke.Rows(i).Item("NazivArtikla"), 1, 30).ToString.PadRight(30)
                            If IsNothing(myPrinter.ESCslip) Then
                                p.Write(Ispis)
                                POSDesno(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                Dim pparray() As String = SplitLinesWIN(NeoporNapomena, p, p.Width)
                                For j As Integer = 0 To pparray.Length - 1
                                    If Not IsNothing(pparray(j)) Then
                                        If Len(pparray(j)) > 0 Then
                                            p.Print(pparray(j))
                                        End If
                                    End If
                                Next
                            End If

                        Else
                            ' Name cut to the printer width. Non-slip printers print it with the
                            ' notes at once; slip printers write it at the start of the price line
                            ' further down.
                            Ispis = Mid(Stavke.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                            'Ispis artikala prije završetka
                            If IsNothing(myPrinter.ESCslip) Then
                                p.Print(Ispis)
                                Dim pparray() As String = SplitLinesWIN(NeoporNapomena, p, p.Width)
                                For j As Integer = 0 To pparray.Length - 1
                                    If Not IsNothing(pparray(j)) Then
                                        If Len(pparray(j)) > 0 Then
                                            p.Print(pparray(j))
                                        End If
                                    End If
                                Next
                            End If
                            ' Same deferred handling of the foreign name as in the first path.
                            ' Slip printers print it after the price line.
                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                                Dim StraniNazivPodatak = modPCKasa.SelectResult("Select StraniNaziv from Artikli where ID=" & Stavke.Rows(i).Item("IDArtikla"))
                                If Len(StraniNazivPodatak.Rows(0).Item("StraniNaziv")) <> 0 Then
                                    StraniNaziv = Mid(StraniNazivPodatak.Rows(0).Item("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                    If IsNothing(myPrinter.ESCslip) Then
                                        p.Print(StraniNaziv)
                                    End If
                                End If
                            End If


                            Opis1 = Stavke.Rows(i).Item("Opis1")
                            Opis2 = Stavke.Rows(i).Item("Opis2")
                            Opis3 = Stavke.Rows(i).Item("Opis3")
                            Opis4 = Stavke.Rows(i).Item("Opis4")
                            Opis5 = Stavke.Rows(i).Item("Opis5")

                            ' As in the first path, the description line appears only when Opis1
                            ' is non-empty.
                            If Len(Opis1) > 0 Then
                                p.Print((Opis1 & Opis2 & Opis3 & Opis4 & Opis5))
                            End If
                            ' Same price-type codes and 40-character cut as in the first path;
                            ' slip output is deferred.
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then

                                If Stavke.Rows(i).Item("VrstaCijene") = 11 Or Stavke.Rows(i).Item("VrstaCijene") = 12 Or Stavke.Rows(i).Item("VrstaCijene") = 13 Or Stavke.Rows(i).Item("VrstaCijene") = 14 Or Stavke.Rows(i).Item("VrstaCijene") = 15 Or Stavke.Rows(i).Item("VrstaCijene") = 23 Or Stavke.Rows(i).Item("VrstaCijene") = 24 Or Stavke.Rows(i).Item("VrstaCijene") = 25 Then
                                    nazivakcije = Mid(Stavke.Rows(i).Item("NazivAkcije"), 1, 40)
                                    If IsNothing(myPrinter.ESCslip) Then
                                        p.Print(nazivakcije)
                                    End If
                                End If
                            End If

                            Dim EANfull As String = ""
                            ' Barcode and code lookups match the first path and print for both
                            ' printer kinds.
                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                Dim EANdt As System.Data.DataTable = Nothing
                                EANdt = modPCKasa.SelectResult(" Select EAN from EAN where IDArtikla = " & Stavke.Rows(i).Item("IDArtikla") & " and GlavniEAN = 1")
                                If EANdt.Rows.Count > 0 Then
                                    EANfull = EANdt.Rows(0).Item("EAN")
                                End If
                            End If
                            Dim SifraArt As String = ""
                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                Dim SifraDT As System.Data.DataTable = Nothing
                                SifraDT = modPCKasa.SelectResult(" Select Sifra from Artikli where ID = " & Stavke.Rows(i).Item("IDArtikla"))
                                If SifraDT.Rows.Count > 0 Then
                                    SifraArt = SifraDT.Rows(0).Item("Sifra")
                                End If
                            End If
                            If EANfull <> "" And SifraArt <> "" Then
                                p.Print(EANfull & " ( " & SifraArt & " )")
                            Else
                                If EANfull = "" And SifraArt <> "" Then
                                    p.Print("( " & SifraArt & " )")
                                Else
                                    If EANfull <> "" And SifraArt = "" Then
                                        p.Print(EANfull)
                                    End If
                                End If
                            End If

                            ' In this path the quantity ends at 1500 and "x" starts at 1600. The
                            ' unit price ends at 2500 and the category starts at 2600, closer
                            ' together than in the first path.
                            If IsNothing(myPrinter.ESCslip) Then
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    p.CurrentX = 1500 - p.TextWidth(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                    p.Write(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                    'Ispravak kolicina redni broj
                                    p.CurrentX = 1600
                                    p.Write("x")
                                    'Ispravka bug ispisa množine 
                                    p.CurrentX = 2500 - p.TextWidth(Format(VPC, "#,##0.00").ToString)
                                    p.Write(Format(VPC, "#,##0.00").ToString)
                                    p.CurrentX = 2600
                                    p.Write(kategorijap.ToString)

                                    POSDesno(Format(VPV, "#,##0.00").ToString)
                                    ' The signed percentage ends at 1500 and "%" starts at 1600,
                                    ' so the discount figure lines up under the quantity and the
                                    ' sign under the "x". The amount uses the same rounding
                                    ' formula.
                                    If Stavke.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1500 - p.TextWidth((IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00")))
                                        p.Write(IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00"))
                                        p.CurrentX = 1600
                                        p.Write("%")
                                        POSDesno(Format(-(VPV - (VPV - Math.Round(((VPV * Stavke.Rows(i).Item("Popust")) / 100), 2))), "#,##0.00").ToString)
                                    End If
                                Else
                                    ' Below 40 characters per line the positions are identical to
                                    ' the wider branch above.
                                    p.CurrentX = 1500 - p.TextWidth(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                    p.Write(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                    'Ispravak kolicina redni broj
                                    p.CurrentX = 1600
                                    p.Write("x")
                                    'Ispravka bug ispisa množine 
                                    p.CurrentX = 2500 - p.TextWidth(Format(VPC, "#,##0.00").ToString)
                                    p.Write(Format(VPC, "#,##0.00").ToString)
                                    p.CurrentX = 2600
                                    p.Write(kategorijap.ToString)


                                    POSDesno(Format(VPV, "#,##0.00").ToString)
                                    If Stavke.Rows(i).Item("Popust") <> 0 Then
                                        p.CurrentX = 1500 - p.TextWidth((IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00")))
                                        p.Write(IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00"))
                                        p.CurrentX = 1600
                                        p.Write("%")

                                        POSDesno(Format(-(VPV - (VPV - Math.Round(((VPV * Stavke.Rows(i).Item("Popust")) / 100), 2))), "#,##0.00").ToString)
                                    End If
                                End If

                            Else
                                ' The slip layout is the same as in the first path: the name, then
                                ' the columns at 2500, 2600, 3500 and 3600, then deferred texts
                                ' and the discount.
                                p.Write(Ispis)
                                p.CurrentX = 2500 - p.TextWidth(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                p.Write(Format(Stavke.Rows(i).Item("Kolicina"), "#,##0.000").ToString)
                                'Ispravak za ESC slip
                                p.CurrentX = 2600
                                p.Write("x")
                                'Ispravka bug ispisa množine 
                                p.CurrentX = 3500 - p.TextWidth(Format(VPC, "#,##0.00").ToString)
                                p.Write(Format(VPC, "#,##0.00").ToString)
                                p.CurrentX = 3600
                                p.Write(kategorijap.ToString)

                                POSDesno(Format(VPV, "#,##0.00").ToString)
                                If StraniNaziv <> "" Then
                                    p.Print(StraniNaziv)
                                End If
                                If nazivakcije <> "" Then
                                    p.Print(nazivakcije)
                                End If
                                ' The slip discount keeps the combined "sign, number, %" text
                                ' starting at 1000, unlike the split non-slip columns of this
                                ' path.
                                If Stavke.Rows(i).Item("Popust") <> 0 Then
                                    p.CurrentX = 1000
                                    p.Write(IIf(Stavke.Rows(i).Item("Popust") < 0, "+", "-") & Format(Math.Abs(Stavke.Rows(i).Item("Popust")), "#,##0.00") & "%")

                                    POSDesno(Format(-(VPV - (VPV - Math.Round(((VPV * Stavke.Rows(i).Item("Popust")) / 100), 2))), "#,##0.00").ToString)
                                End If
                            End If
                        End If
                    End If
                End If

                ' Paging runs only for slip printers and counts every Stavke row, printed or
                ' skipped, by its zero-based index.
                If Not IsNothing(myPrinter.ESCslip) Then
                    ' The first label is due at row SlipBrojRedova - 1, and each later one at
                    ' SlipBrojRedova*(Linija+1) - 1. With 20 rows per page, labels follow rows 19,
                    ' 39, 59 and so on.
                    If (Linija = 0) Then
                        BrStavkica = ((myPrinter.SlipBrojRedova - 1))
                    Else
                        BrStavkica = (((myPrinter.SlipBrojRedova * (Linija + 1)) - 1))
                    End If
                    ' On reaching the boundary the page number is advanced first, so the label
                    ' printed after the separator and blank line shows 1, 2, 3.
                    If (i = BrStavkica) Then
                        Linija = (Linija + 1)
                        POSCrtaWIN(False)
                        p.Print()
                        p.Print(My.Resources.Stranica & CStr(Linija))
                    End If
                End If
            Next
            ' The table reference is dropped after a normal finish, as it is on the error path.
            Stavke = Nothing
        Catch ex As Exception
            ' Any failure in a query, a conversion or a print call stops printing at that row.
            ' Rows already sent stay on the output, and the error text is shown in a message box
            ' titled from the resources.
            Stavke = Nothing
            moj_msgbox(ex.Message, My.Resources.Ispis_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
    End Sub

End Module
