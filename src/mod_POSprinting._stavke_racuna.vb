' Draws every line item of one receipt, _rn_id, on a print page through crtaj, and takes its data
' and layout from class state and from settings read with GetSetting. _rn_zakljuceni picks the
' MprStavke, MprMenu and MPRPorezi family of tables or the RacuniS, RacuniMenu and RacuniPorezi
' family. _rn_stavkeZbirno picks grouped or per-line rows, and the settings pick the sort order,
' zero filtering and the optional extra lines. The filtered receipt total and the article-to-VAT
' pairs are loaded once before the loop. Each row then builds its tax letters, name, options,
' notes, promotion and code text, and draws quantity, price, amount and discount in a wide, narrow
' or slip layout, followed by optional menu components and slip page footers. Any exception ends
' the loop and is reported in a message box.
#Region "Imports"
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data
Imports System.IO.StringReader
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Math
Imports WindowsApplication10
Imports Donn.Esc
Imports LoyCardConnector
Imports Gma.QrCodeNet.Encoding.Windows.Forms
#End Region

Partial Module mod_POSprinting

    Partial Public Class myPrn


#Region "Ispis stavki racuna "
        ''' <summary>
        ''' Draws every line item of receipt _rn_id. When _rn_zakljuceni is set, the MprStavke,
        ''' MprMenu and MPRPorezi tables are used; otherwise RacuniS, RacuniMenu and RacuniPorezi.
        ''' </summary>
        Private Sub _stavke_racuna(ByVal sender As Object, ByVal args As PrintPageEventArgs)

            Dim tabela As String = IIf(_rn_zakljuceni, "MprStavke", "RacuniS")
            ' i indexes the rows of ds and also drives the slip page break at the end of each
            ' pass. y is shared by the VAT search, the component loops and the blank-line feed.
            ' Each of those loops finishes before the next one starts, so reusing y never disturbs
            ' an enclosing loop, which uses i or x instead.
            Dim dsTmp As DataTable, ds As DataTable = Nothing, i As Integer, y As Integer
            ' ds5 is filled once per call and only read after that. ds6 is scratch space for each
            ' item: first the porezipdv row that gives the VAT letter, then the porezipp row that
            ' gives the PP letter.
            Dim ds5 As DataTable, ds6 As DataTable
            ' sPorez is assigned in every branch of the VAT test before the PP letter is appended,
            ' so no letters carry over from the previous item.
            Dim sPorez As String = "", sOpPor As String = ""
            Dim s2 As String = "", sAkcija As String = ""
            Dim sx As String = "", nx As Integer = 0
            ' page and rb are local, so slip page numbering starts again from zero on every call.
            Dim page As Integer = 0, rb As Integer = 0
            ' sArtikalNaziv is rebuilt for every item that is printed. sStraniArtikalNaziv is only
            ' set when a foreign name exists, which is why it is cleared at the top of each pass.
            Dim sArtikalNaziv As String = "", sStraniArtikalNaziv As String = ""
            Dim sOpis1 As String = "", sOpis2 As String = "", sOpis3 As String = ""
            Dim sOpis4 As String = "", sOpis5 As String = ""
            ' An empty uslov leaves every item query and the total query exactly as written.
            Dim uslov As String = ""

            ' With NeIspisujStavkeSNula set to "1", lines whose Iznos is 0 are left out. uslov is
            ' added to the item query and to the total below, so the zero-total test sees the same
            ' set of lines. The tax lookup and the component lookups do not use it.
            If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
                ' The column is qualified with a table that appears in the FROM clause of the
                ' closed-receipt queries it is appended to.
                If _rn_zakljuceni Then
                    uslov = " and MPRStavke.Iznos <> 0 "
                Else
                    ' The open-receipt counterpart qualifies Iznos with RacuniS, matching the
                    ' table of every open-receipt query.
                    uslov = " and RacuniS.Iznos <> 0 "
                End If
            Else
                uslov = ""
            End If

            ' Everything from the first query to the last footer runs inside this Try. A failed
            ' query, or a failed conversion on any row, ends the loop at that row and goes to the
            ' message box below.
            Try

                ' Grouped mode returns one row per distinct article, kind, price, discount, price
                ' kind, promotion, option pairs and notes, with Kolicina and Iznos summed.
                ' Example: two lines of 1 × 2.50 for the same article and options become one row
                ' of 2 × 2.50 with Iznos 5.00.
                If _rn_stavkeZbirno Then
                    ' The three closed-receipt queries differ from the three open-receipt ones
                    ' only in the table name. Within each family, the three settings differ only
                    ' in the final ORDER BY.
                    If _rn_zakljuceni Then
                        ' In grouped mode, IspisStavkiNaRacunuOrderBy "1" and "2" both sort by
                        ' Artikli.Hrana ascending, and "3" sorts descending. Any other value
                        ' leaves ds as Nothing. The first ds.Rows access then throws, the Catch
                        ' reports it, and no item is drawn.
                        If GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' MPC and the option and note columns are grouping keys, so lines
                            ' merge only when all of them match. Example: the same article sold
                            ' once at 2.50 and once at 3.00 stays as two rows, each with its own
                            ' summed Kolicina and Iznos. Because of the inner join, a line whose
                            ' IDArtikla has no Artikli row does not appear in grouped output.
                            ds = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & _rn_id & uslov & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            ' GetSetting is called again for each ElseIf test, so the setting is
                            ' read up to three times before a query is chosen.
                            ds = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & _rn_id & uslov & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            ' Only the trailing desc differs from the query above. Rows with equal
                            ' Hrana have no further sort key, so their relative order is left to
                            ' the database.
                            ds = SelectResult("select IDArtikla,MprStavke.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & _rn_id & uslov & " Group by IDArtikla,MprStavke.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                        End If
                    Else
                        ' Open-receipt grouping uses the same columns and sort choices as the
                        ' closed-receipt branch above.
                        If GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' RacuniS.ID is matched to _rn_id for every line of the receipt.
                            ' BrStavke, which tells the lines apart, is not selected here because
                            ' it is not a grouping key.
                            ds = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & _rn_id & uslov & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            ds = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & _rn_id & uslov & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            ds = SelectResult("select IDArtikla,RacuniS.Vrsta,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana from RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & _rn_id & uslov & " Group by IDArtikla,RacuniS.Vrsta,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                        End If
                    End If
                Else
                    ' Ungrouped option "1" keeps entry order by BrStavke and does not join
                    ' Artikli. Options "2" and "3" join Artikli only to sort by Hrana. Every
                    ' variant keeps BrStavke, which the per-line component lookup needs.
                    If _rn_zakljuceni Then
                        If GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' Option "1" returns every MprStavke column, so later code reads
                            ' BrStavke, the option pairs, the Opis columns, VrstaCijene and
                            ' NazivAkcije from the same row. With no join, a line whose article is
                            ' missing from Artikli is still returned here, while options "2" and
                            ' "3" drop it through the inner join.
                            ds = SelectResult("SELECT * FROM MprStavke WHERE ID=" & _rn_id & uslov & " Order BY BrStavke", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            ' Artikli.Hrana is added beside MprStavke.*, so each row carries every
                            ' line column plus the sort column.
                            ds = SelectResult("SELECT MprStavke.*,Artikli.Hrana FROM MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID WHERE MprStavke.ID=" & _rn_id & uslov & " Order BY Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            ds = SelectResult("SELECT MprStavke.*,Artikli.Hrana FROM MprStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID WHERE MprStavke.ID=" & _rn_id & uslov & " Order BY Artikli.Hrana desc", False, Nothing)
                        End If
                    Else
                        If GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                            ' Open-receipt entry-order query, with the same columns available to
                            ' the per-line code as the closed-receipt one.
                            ds = SelectResult("SELECT * FROM RacuniS WHERE ID=" & _rn_id & uslov & " Order BY BrStavke", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                            ds = SelectResult("SELECT RacuniS.*,Artikli.Hrana FROM RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID WHERE RacuniS.ID=" & _rn_id & uslov & " Order BY Artikli.Hrana", False, Nothing)
                        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                            ds = SelectResult("SELECT RacuniS.*,Artikli.Hrana FROM RacuniS inner join Artikli on RacuniS.IDArtikla=Artikli.ID WHERE RacuniS.ID=" & _rn_id & uslov & " Order BY Artikli.Hrana desc", False, Nothing)
                        End If
                    End If
                End If


                ' This sums the same filtered lines as the item query. It is read only inside the
                ' loop. An empty receipt, where SUM gives NULL, has no rows to loop over, so the
                ' NULL is never compared.
                If _rn_zakljuceni Then
                    ' Removing lines whose Iznos is 0 cannot change a sum, so this total equals
                    ' the unfiltered one. Example: lines of 5.00, -5.00 and 0.00 sum to 0 with or
                    ' without uslov.
                    dsTmp = SelectResult("Select sum(Iznos) as Iznos from MprStavke where ID=" & _rn_id & uslov, False, Nothing)
                Else
                    dsTmp = SelectResult("Select sum(Iznos) as Iznos from RacuniS where ID=" & _rn_id & uslov, False, Nothing)
                End If

                ' ds5 pairs each article on this receipt with its VAT PorezID (VrstaPoreza = 0
                ' only), one row per article and tax pair. It is loaded once, so each item only
                ' queries porezipdv for the matching ID.
                If _rn_zakljuceni Then
                    ' The join matches both ID and BrStavke, so each tax row is tied to its own
                    ' line before grouping removes duplicate article and PorezID pairs. Example:
                    ' three lines of one article, all taxed with the same PorezID, give a single
                    ' ds5 row.
                    ds5 = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & _rn_id & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID", False, Nothing)
                Else
                    ' Open-receipt version of the same VAT pairing, over RacuniS and RacuniPorezi.
                    ds5 = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & _rn_id & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID", False, Nothing)
                End If

                ' dsTmp.Rows(0)("Iznos") is read again on every pass but cannot change during the
                ' loop, so all rows of one receipt take the same branch. Example: a receipt with
                ' +1 × 5.00 and -1 × 5.00 of one article totals 0, so both lines print through the
                ' first branch, with the NazivKasa name where one is set.
                For i = 0 To ds.Rows.Count - 1
                    ' Cleared for each row because it is only assigned when a foreign name exists,
                    ' and the slip layout prints it whenever it is non-empty.
                    sStraniArtikalNaziv = ""
                    ' Cleared for the same reason. Only the listed price kinds set it, and the
                    ' slip layout prints any non-empty value after the amount.
                    sAkcija = ""

                    ' The filtered receipt total selects one of two layouts. At 0, every row is
                    ' printed, zero quantities included, and the name prefers Artikli.NazivKasa.
                    ' Otherwise rows with Kolicina 0 are skipped and the name always comes from
                    ' the line's NazivArtikla.
                    If dsTmp.Rows(0)("Iznos") = 0 Then

                        ' Reset before the search, so an article with no ds5 match takes the ""
                        ' branch instead of reusing the previous item's table.
                        ds6 = Nothing

                        ' The first ds5 row for the article wins. That query has no ORDER BY, so
                        ' if an article carries more than one VAT PorezID on the receipt, which
                        ' one is picked is not fixed.
                        For y = 0 To ds5.Rows.Count - 1
                            ' Both sides are Object values taken from DataRows, so VB compares
                            ' them late-bound, and numeric IDs compare by value even if their
                            ' column types differ.
                            If ds5.Rows(y)("IDArtikla") = ds.Rows(i)("IDArtikla") Then
                                ' The matching PorezID is concatenated into the SQL text, and the
                                ' result holds that VAT rate's kategorija and neopornapomena
                                ' columns.
                                ds6 = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & ds5.Rows(y)("PorezID"), False, Nothing)
                                Exit For
                            End If
                        Next

                        ' sPorez rules: an article with no VAT row gives "". A PorezID with no
                        ' porezipdv row gives "?". A tax-exempt receipt (_rn_odlobodjeno_poreza)
                        ' gives "" even when a category is found.
                        If Not IsNothing(ds6) Then
                            ' An empty result here means the PorezID found in ds5 has no porezipdv
                            ' row.
                            If ds6.Rows.Count > 0 Then
                                If _rn_odlobodjeno_poreza Then
                                    sPorez = ""
                                    s2 = ""
                                Else
                                    sPorez = ds6.Rows(0)("Kategorija")
                                    s2 = ds6.Rows(0)("neopornapomena")
                                End If
                            Else
                                sPorez = "?"
                                s2 = ""
                            End If
                        Else
                            ' No ds5 row for the article means none of its lines carries a
                            ' VrstaPoreza 0 tax row, so the VAT part stays empty and only the PP
                            ' letter follows.
                            sPorez = ""
                            s2 = ""
                        End If

                        ' The article's PP category letter, found through its pp column, is
                        ' appended after the VAT letter; with no porezipp match, "?" is appended.
                        ' Example: VAT "A" and PP "E" print "AE". An exempt receipt with no PP
                        ' match prints "?".
                        ds6 = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & ds.Rows(i)("IDArtikla"), False, Nothing)
                        ' VB applies = before Not, so this reads Not (ds6.Rows.Count = 0), which
                        ' is true when a porezipp row was found.
                        If Not ds6.Rows.Count = 0 Then
                            ' Only the first porezipp row is used. The category is appended
                            ' directly, so the VAT and PP letters print with no separator between
                            ' them.
                            sPorez = sPorez & ds6.Rows(0)("Kategorija")
                        Else
                            sPorez = sPorez & "?"
                        End If
                        ' Cleared after use. The VAT search for the next item also starts from
                        ' Nothing.
                        ds6 = Nothing

                        ' Rows(0) assumes the article still exists in Artikli. An empty result
                        ' throws here, and the Catch ends the printout at this item.
                        Dim dsNazTmp As DataTable = SelectResult("select NAzivKasa from Artikli where id=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)

                        If Len(dsNazTmp.Rows(0).Item("nazivKasa")) > 0 Then
                            ' Mid cuts the name to myPrinter.ZnakovaUredu characters. Example: a
                            ' 45-character name on a 40-character printer keeps the first 40.
                            ' Options are appended after the cut, so their length is not limited
                            ' by it.
                            sArtikalNaziv = Mid(dsNazTmp.Rows(0).Item("NazivKasa"), 1, myPrinter.ZnakovaUredu).ToString
                        Else
                            ' Example: an article whose NazivKasa is empty falls back to the
                            ' line's NazivArtikla, which is cut to the same width.
                            sArtikalNaziv = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                        End If

                        ' IspisOpcija "0" prints no options, and "2" puts them on the next line
                        ' through a vbLf after the name. Any other non-zero value keeps them on
                        ' the name line. Option 1 is joined with "-" and options 2 to 5 with ",",
                        ' e.g. "Pizza-Large,Extra cheese".
                        If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                            ' The setting is read a second time to tell "2" apart from the other
                            ' non-zero values.
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                ' The vbLf is added before any option text, so the first option's
                                ' "-" starts the next line, as in "Pizza" followed by a line feed
                                ' and "-Large". Mid has already cut the name, so the line feed is
                                ' never cut away.
                                sArtikalNaziv = sArtikalNaziv & vbLf
                            End If
                            ' One DataTable variable is reused for all five option lookups, and
                            ' each lookup replaces the previous result.
                            Dim ds41 As DataTable = Nothing

                            ' Each pair is looked up on its own, and an unmatched pair adds
                            ' nothing. The separator belongs to the slot, not to the first match:
                            ' if only option 2 matches, the name reads "Pizza,Large", with no "-".
                            ds41 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe1") & " and IDOpcije = " & ds.Rows(i)("OpcijaID1"), False, Nothing)
                            ' Only the first matching NazivOpcije row is used for each slot.
                            If ds41.Rows.Count > 0 Then
                                ' Trim drops the leading and trailing spaces of NazivOpcije before
                                ' it is joined.
                                sArtikalNaziv = sArtikalNaziv & "-" & Trim(ds41.Rows(0)("NazivOpcije"))
                            End If
                            ds41 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe2") & " and IDOpcije = " & ds.Rows(i)("OpcijaID2"), False, Nothing)
                            If ds41.Rows.Count > 0 Then
                                sArtikalNaziv = sArtikalNaziv & "," & Trim(ds41.Rows(0)("NazivOpcije"))
                            End If
                            ds41 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe3") & " and IDOpcije = " & ds.Rows(i)("OpcijaID3"), False, Nothing)
                            If ds41.Rows.Count > 0 Then
                                sArtikalNaziv = sArtikalNaziv & "," & Trim(ds41.Rows(0)("NazivOpcije"))
                            End If
                            ds41 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe4") & " and IDOpcije = " & ds.Rows(i)("OpcijaID4"), False, Nothing)
                            If ds41.Rows.Count > 0 Then
                                sArtikalNaziv = sArtikalNaziv & "," & Trim(ds41.Rows(0)("NazivOpcije"))
                            End If
                            ds41 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe5") & " and IDOpcije = " & ds.Rows(i)("OpcijaID5"), False, Nothing)
                            If ds41.Rows.Count > 0 Then
                                sArtikalNaziv = sArtikalNaziv & "," & Trim(ds41.Rows(0)("NazivOpcije"))
                            End If
                        End If

                        ' Without a slip printer the name is drawn now. In slip mode it is held
                        ' and drawn later on the same line as the quantity and price.
                        If IsNothing(myPrinter.ESCslip) Then
                            ' In the page layouts the name is drawn before the foreign name,
                            ' notes, promotion and code text, so those lines print under the name
                            ' and above the quantity row.
                            crtaj(sArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                        End If


                        ' The foreign name is drawn here, at x 20, only without a slip printer. In
                        ' slip mode it is drawn after the amount.
                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                            ' Rows(0) assumes the article row exists, as with NazivKasa above. A
                            ' missing row throws and ends the printout.
                            Dim dsArtikal As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                            ' An empty StraniNaziv leaves sStraniArtikalNaziv at "" from the
                            ' reset, so the slip layout skips it as well.
                            If Not Len(dsArtikal.Rows(0).Item("StraniNaziv")) = 0 Then
                                ' Cut to the line width like the main name. Example: a
                                ' 50-character foreign name on a 40-character printer keeps its
                                ' first 40 characters.
                                sStraniArtikalNaziv = Mid(dsArtikal.Rows(0).Item("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                If IsNothing(myPrinter.ESCslip) Then
                                    crtaj(sStraniArtikalNaziv, args, 20, True, 10, FontStyle.Regular)
                                End If
                            End If
                        End If

                        ' Notes print only when Opis1 is non-empty. Opis2 to Opis5 are joined onto
                        ' it with no separator and never print on their own.
                        sOpis1 = ds.Rows(i)("Opis1")
                        ' Each Opis value is converted from Object to String on assignment. A NULL
                        ' column arrives as DBNull, which that conversion rejects with an
                        ' exception, so the printout ends through the Catch.
                        sOpis2 = ds.Rows(i)("Opis2")
                        sOpis3 = ds.Rows(i)("Opis3")
                        sOpis4 = ds.Rows(i)("Opis4")
                        sOpis5 = ds.Rows(i)("Opis5")

                        If Len(sOpis1) > 0 Then
                            crtaj(sOpis1 & sOpis2 & sOpis3 & sOpis4 & sOpis5, args, 0, True, 10, FontStyle.Regular)
                        End If

                        ' Only price kinds 11 to 15 and 23 to 25 print NazivAkcije, cut to the
                        ' line width. Without a slip printer it is drawn here; in slip mode it is
                        ' drawn after the amount.
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                            ' VB's Or does not short-circuit, so all eight comparisons run. Any
                            ' single match selects the promotion name.
                            If ds.Rows(i)("VrstaCijene") = 11 Or ds.Rows(i)("VrstaCijene") = 12 Or ds.Rows(i)("VrstaCijene") = 13 Or ds.Rows(i)("VrstaCijene") = 14 Or ds.Rows(i)("VrstaCijene") = 15 Or ds.Rows(i)("VrstaCijene") = 23 Or ds.Rows(i)("VrstaCijene") = 24 Or ds.Rows(i)("VrstaCijene") = 25 Then
                                ' The promotion name is cut to myPrinter.ZnakovaUredu characters.
                                ' Example: a 60-character name on a 32-character printer keeps its
                                ' first 32.
                                sAkcija = Mid(ds.Rows(i).Item("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                If IsNothing(myPrinter.ESCslip) Then
                                    crtaj(sAkcija, args, 0, True, 10, FontStyle.Regular)
                                End If
                            End If
                        End If

                        ' The explicit initializer matters. A local declared inside a loop body
                        ' keeps its value from the previous pass unless it is initialized, so
                        ' without = "" one item's EAN could print under the next item.
                        Dim sBarkod As String = ""

                        ' Only the article's main EAN (GlavniEAN = 1) is used. This line and the
                        ' code line are not gated on ESCslip, so they print in slip mode as well.
                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            Dim dsBarkod As DataTable = Nothing
                            ' IDArtikla is concatenated into the SQL. When several EAN rows are
                            ' flagged GlavniEAN = 1, only the first one returned is printed.
                            dsBarkod = SelectResult(" Select EAN from EAN where IDArtikla = " & ds.Rows(i)("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                            If dsBarkod.Rows.Count > 0 Then
                                sBarkod = dsBarkod.Rows(0).Item("EAN")
                            End If
                        End If

                        ' Reinitialized on each pass for the same reason as sBarkod.
                        Dim sSifraArtikla As String = ""

                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            Dim dsSifra As DataTable = Nothing
                            ' Unlike the NazivKasa and StraniNaziv lookups, an article with no
                            ' Artikli row leaves the code empty instead of throwing, because the
                            ' row count is checked first.
                            dsSifra = SelectResult(" Select Sifra from Artikli where ID = " & ds.Rows(i)("IDArtikla"), False, Nothing)
                            If dsSifra.Rows.Count > 0 Then
                                sSifraArtikla = dsSifra.Rows(0).Item("Sifra")
                            End If
                        End If

                        ' Barcode and code together print as "EAN ( code )". Code only prints "(
                        ' code )", barcode only prints the EAN alone, and neither prints nothing.
                        If sBarkod <> "" And sSifraArtikla <> "" Then
                            ' Example: EAN "123" with code "A12" prints "123 ( A12 )", and code
                            ' "A12" alone prints "( A12 )".
                            crtaj(sBarkod & " ( " & sSifraArtikla & " )", args, 0, True, 10, FontStyle.Regular)
                        ElseIf sBarkod = "" And sSifraArtikla <> "" Then
                            crtaj("( " & sSifraArtikla & " )", args, 0, True, 10, FontStyle.Regular)
                        ElseIf sBarkod <> "" And sSifraArtikla = "" Then
                            crtaj(sBarkod, args, 0, True, 10, FontStyle.Regular)
                        End If

                        ' The EAN and code text above is drawn before this test, so it appears in
                        ' both modes. Only the quantity row and its neighbours depend on ESCslip.
                        If IsNothing(myPrinter.ESCslip) Then
                            ' Printers with 40 or more characters per line get the column layout:
                            ' " x " at 1200 and the tax letters at 3000. The quantity x is 1000
                            ' minus sirina_teksta of the same text, and the price x is 2500 minus
                            ' it, so longer values start further left. Amount and discount lines
                            ' pass _ravnaj_desno as x.
                            If myPrinter.ZnakovaUredu >= 40 Then
                                ' Quantity uses three decimals and thousands grouping, e.g. 1234.5
                                ' becomes "1,234.500". Format follows the current culture, so
                                ' another culture may swap the comma and the point. If
                                ' sirina_teksta returns 300, the text starts at 700 and ends at
                                ' 1000.
                                crtaj(Format(ds.Rows(i)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                crtaj(" x ", args, 1200, False, 10, FontStyle.Regular)
                                ' In this branch MPC also uses three decimals, so 2.5 prints
                                ' "2.500". The narrow layout and the non-zero path print prices
                                ' with two decimals.
                                crtaj(Format(ds.Rows(i)("MPC"), "#,##0.000"), args, 2500 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("MPC"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                ' sPorez is already a String, so ToString returns the same text.
                                ' The letters start at the fixed x 3000, with no width correction.
                                crtaj(sPorez.ToString, args, 3000, False, 10, FontStyle.Regular)

                                ' A 100% discount cannot use the net-amount formula, because the
                                ' divisor 1 - 100/100 is 0. Here the gross is Kolicina × MPC and
                                ' the discount is that value negated. Example: 2 × 5.00 prints
                                ' 10.00, then "-100.00%" and -10.00.
                                If ds.Rows(i)("Popust") = 100 Then
                                    ' With Popust 100 the gross is Kolicina × MPC. Example: 3 ×
                                    ' 1.20 prints 3.60.
                                    crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    ' Inside this branch Popust is 100, so this test always passes
                                    ' and the discount lines are drawn.
                                    If ds.Rows(i)("Popust") <> 0 Then
                                        ' A negative Popust prints "+" before its absolute value,
                                        ' and a positive one prints "-". Example: -5 prints
                                        ' "+5.00%". Here the text is always "-100.00%".
                                        crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, False, 10, FontStyle.Regular)
                                        ' The unary minus applies to Kolicina before the
                                        ' multiplication, which gives the same product negated.
                                        ' Example: 3 × 1.20 prints -3.60.
                                        crtaj(Format(-ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    End If
                                Else
                                    ' The gross shown is Kolicina × MPC, while the discount amount
                                    ' below is derived from the net Iznos.
                                    crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    ' With Popust 0 no percent or discount line is drawn, so an
                                    ' undiscounted item shows only its amount.
                                    If ds.Rows(i)("Popust") <> 0 Then
                                        ' With a negative Popust the formula below yields a
                                        ' positive figure. Example: Iznos 105.00 at -5% gives 105
                                        ' / 1.05 = 100 gross, and 100 × -0.05 = -5, which prints
                                        ' as 5.00 after negation. Format rounds to two places, so
                                        ' Iznos 100.00 at 25% prints -33.33.
                                        crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                        ' The discount is worked back from the net line amount.
                                        ' The gross is Iznos / (1 - Popust/100) and the discount
                                        ' is gross × Popust/100, printed negated. Example: Iznos
                                        ' 90.00 at 10% gives 90 / 0.9 = 100, then × 0.10 = 10,
                                        ' printed as -10.00.
                                        crtaj(Format(-ds.Rows(i)("Iznos") / (1 - ds.Rows(i)("Popust") / 100) * ds.Rows(i)("Popust") / 100, "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    End If
                                End If

                                ' Component lines print only when DetaljanIspisMenuArtikla is "1"
                                ' and the line's Vrsta is 4. VB's And evaluates both sides, so
                                ' Vrsta is read even when the setting is off.
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And ds.Rows(i)("Vrsta") = 4 Then
                                    ' Ungrouped: components of this one line, found by its
                                    ' BrStavke and kept in RBMenu order. POSCrtaWIN(False) follows
                                    ' the list only when the list had rows.
                                    If Not _rn_stavkeZbirno Then
                                        Dim dsMenu As DataTable
                                        If _rn_zakljuceni Then
                                            ' Components are joined to Artikli for their Naziv, so
                                            ' a component whose article is missing from Artikli is
                                            ' left out of the list. BrStavke comes from the
                                            ' ungrouped row, and every ungrouped query includes
                                            ' it.
                                            dsMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & _rn_id _
                                                               & " and MprMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            dsMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & _rn_id _
                                                               & " and RacuniMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If

                                        ' Each component draws its quantity right-aligned to end
                                        ' at 1000, then " x " and its name at 1500. Example: a
                                        ' menu of 1 soup and 2 rolls draws two rows in RBMenu
                                        ' order.
                                        For y = 0 To dsMenu.Rows.Count - 1
                                            ' Components reuse the quantity and " x " columns,
                                            ' with the component name at 1500.
                                            crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                            crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                            crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                        Next

                                        If dsMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                        End If
                                    Else
                                        ' The grouped row has no BrStavke. The lines summed into
                                        ' this row (same grouping columns) are therefore read again
                                        ' in BrStavke order, and each line's quantity is drawn before
                                        ' its own components.
                                        Dim dsMpr As DataTable = Nothing

                                        If _rn_zakljuceni Then
                                            ' The query selects every line of this article on the
                                            ' receipt, filtered by uslov and ordered by BrStavke.
                                            ' The grouped row ds.Rows(i) is passed beside it, and
                                            ' the table StavkeZbirnogRetka returns supplies the
                                            ' BrStavke values read below.
                                            dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                        Else
                                            dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                        End If

                                        ' x walks the lines returned for this grouped row. If none
                                        ' are returned, no component block is drawn.
                                        For x As Integer = 0 To dsMpr.Rows.Count - 1
                                            Dim dsMenu As DataTable

                                            If _rn_zakljuceni Then
                                                ' This is the same component query as in the
                                                ' ungrouped case, keyed by each returned line's
                                                ' BrStavke instead of the displayed row's.
                                                dsMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & _rn_id & " and MPRMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                dsMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & _rn_id & " and RacuniMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If
                                            ' A line with no components draws nothing here, not
                                            ' even its quantity.
                                            If dsMenu.Rows.Count > 0 Then
                                                ' Here POSCrtaWIN(False) comes before each line's
                                                ' block, while the ungrouped case calls it after the
                                                ' list.
                                                POSCrtaWIN(False)
                                                ' The line's own quantity heads its component list.
                                                ' Example: two separate menu lines of 1 each, summed
                                                ' into a grouped row of 2, draw two blocks that each
                                                ' start with 1.000.
                                                crtaj(Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                            End If


                                            ' Runs zero times when the line has no components,
                                            ' matching the header that was skipped above.
                                            For y = 0 To dsMenu.Rows.Count - 1
                                                crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                                crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                            Next

                                        Next

                                    End If
                                End If
                            Else
                                ' Printers under 40 characters per line keep the same x positions
                                ' as the wide layout. Here MPC uses two decimals, so 2.5 prints
                                ' "2.50".
                                crtaj(Format(ds.Rows(i)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                crtaj(Format(ds.Rows(i)("MPC"), "#,##0.00"), args, 2500 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("MPC"), "#,##0.00"), _font), True, 10, FontStyle.Regular)
                                crtaj(sPorez.ToString, args, 3000, True, 10, FontStyle.Regular)

                                ' Same 100% rule as the wide layout: the gross is Kolicina × MPC,
                                ' and the discount is its negation.
                                If ds.Rows(i)("Popust") = 100 Then
                                    crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    If ds.Rows(i)("Popust") <> 0 Then
                                        crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                        crtaj(Format(-ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    End If
                                Else
                                    crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    If ds.Rows(i)("Popust") <> 0 Then
                                        crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                        ' Same net-to-gross derivation. Example: Iznos 45.00 at
                                        ' 10% gives 50.00 gross, printed as -5.00.
                                        crtaj(Format(-ds.Rows(i)("Iznos") / (1 - ds.Rows(i)("Popust") / 100) * ds.Rows(i)("Popust") / 100, "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    End If
                                End If

                                ' Components follow the same rules as in the wide layout: one list
                                ' per line in ungrouped mode, and one block per returned line in
                                ' grouped mode.
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And ds.Rows(i)("Vrsta") = 4 Then
                                    If Not _rn_stavkeZbirno Then
                                        Dim dsMenu As DataTable
                                        If _rn_zakljuceni Then
                                            dsMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & _rn_id _
                                                               & " and MprMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            dsMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & _rn_id _
                                                               & " and RacuniMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If

                                        ' The component quantity, " x " and name reuse the 1000,
                                        ' 1200 and 1500 columns of the item row.
                                        For y = 0 To dsMenu.Rows.Count - 1
                                            crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                            crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                            crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                        Next

                                        If dsMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                        End If
                                    Else
                                        Dim dsMpr As DataTable = Nothing

                                        If _rn_zakljuceni Then
                                            ' The grouped row is resolved to its lines the same
                                            ' way as in the wide layout.
                                            dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                        Else
                                            dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                        End If

                                        For x As Integer = 0 To dsMpr.Rows.Count - 1
                                            Dim dsMenu As DataTable

                                            If _rn_zakljuceni Then
                                                dsMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & _rn_id & " and MPRMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                dsMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & _rn_id & " and RacuniMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If
                                            If dsMenu.Rows.Count > 0 Then
                                                ' As in the wide layout, POSCrtaWIN(False) precedes
                                                ' each line that has components.
                                                POSCrtaWIN(False)
                                                crtaj(Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                            End If


                                            For y = 0 To dsMenu.Rows.Count - 1
                                                crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                                crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                            Next

                                        Next

                                    End If
                                End If
                            End If
                        Else
                            ' Slip layout on the zero-total path draws the name at 0, the quantity
                            ' at 4000, "x" at 5000, the price at 6000 and the tax letters at 7000,
                            ' all at fixed x with no width correction. The amount follows.
                            crtaj(sArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                            ' The slip quantity starts at 4000 with no width correction, so longer
                            ' quantities end further right. Example: "12.000" ends later than
                            ' "1.000".
                            crtaj(Format(ds.Rows(i)("Kolicina"), "#,##0.000"), args, 4000, True, 10, FontStyle.Regular)
                            crtaj("x", args, 5000, True, 10, FontStyle.Regular)
                            ' The price uses two decimals here and follows the same fixed-start
                            ' rule.
                            crtaj(Format(ds.Rows(i)("MPC"), "#,##0.00"), args, 6000, True, 10, FontStyle.Regular)

                            crtaj(sPorez.ToString, args, 7000, True, 10, FontStyle.Regular)

                            ' Same 100% rule; the held foreign name and promotion print between
                            ' the amount and the discount.
                            If ds.Rows(i)("Popust") = 100 Then
                                ' The amount is Kolicina × MPC, as in the page layouts.
                                crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)

                                ' In slip mode the foreign name and the promotion were held back
                                ' above; they are drawn here, after the amount.
                                If Not sStraniArtikalNaziv = "" Then
                                    crtaj(sStraniArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                                End If

                                If Not sAkcija = "" Then
                                    crtaj(sAkcija, args, 0, True, 10, FontStyle.Regular)
                                End If

                                ' Always true inside the Popust = 100 branch, so a free item
                                ' always shows "-100.00%" and its negated gross.
                                If ds.Rows(i)("Popust") <> 0 Then
                                    crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                    crtaj(Format(-ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                End If
                            Else
                                ' Gross amount before the held lines. The discount below is worked
                                ' back from Iznos.
                                crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)

                                If Not sStraniArtikalNaziv = "" Then
                                    crtaj(sStraniArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                                End If

                                If Not sAkcija = "" Then
                                    crtaj(sAkcija, args, 0, True, 10, FontStyle.Regular)
                                End If

                                If ds.Rows(i)("Popust") <> 0 Then
                                    crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                    ' Same derivation as above. Example: Iznos 180.00 at 10% gives
                                    ' 200.00 gross, printed as -20.00.
                                    crtaj(Format(-ds.Rows(i)("Iznos") / (1 - ds.Rows(i)("Popust") / 100) * ds.Rows(i)("Popust") / 100, "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                End If
                            End If


                            ' Slip mode uses the same component logic as the page layouts. The
                            ' components are drawn after the discount lines.
                            If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And ds.Rows(i)("Vrsta") = 4 Then
                                If Not _rn_stavkeZbirno Then
                                    Dim dsMenu As DataTable
                                    If _rn_zakljuceni Then
                                        dsMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & _rn_id _
                                                           & " and MprMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                    Else
                                        dsMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & _rn_id _
                                                           & " and RacuniMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                    End If

                                    ' Ungrouped slip components list every row of this line in
                                    ' RBMenu order.
                                    For y = 0 To dsMenu.Rows.Count - 1
                                        crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                        crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                        crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                    Next

                                    If dsMenu.Rows.Count > 0 Then
                                        POSCrtaWIN(False)
                                    End If
                                Else
                                    Dim dsMpr As DataTable = Nothing

                                    If _rn_zakljuceni Then
                                        ' The grouped row is resolved to its lines the same way as
                                        ' in the page layouts.
                                        dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                    Else
                                        dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                    End If

                                    For x As Integer = 0 To dsMpr.Rows.Count - 1
                                        Dim dsMenu As DataTable

                                        If _rn_zakljuceni Then
                                            dsMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & _rn_id & " and MPRMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                        Else
                                            dsMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & _rn_id & " and RacuniMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                        End If
                                        If dsMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                            ' The line's quantity heads its block, right-aligned
                                            ' to end at 1000.
                                            crtaj(Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                            crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                        End If


                                        For y = 0 To dsMenu.Rows.Count - 1
                                            crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                            crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                            crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                        Next

                                    Next

                                End If
                            End If
                        End If

                    Else

                        ' Zero-quantity rows are skipped here, but i still advances for them. They
                        ' therefore still count toward the slip page break.
                        If ds.Rows(i)("Kolicina") <> 0 Then
                            ' This path repeats the VAT and PP lookup of the zero-total path, and
                            ' the VAT search starts from Nothing for each printed row.
                            ds6 = Nothing

                            For y = 0 To ds5.Rows.Count - 1
                                If ds5.Rows(y)("IDArtikla") = ds.Rows(i)("IDArtikla") Then
                                    ds6 = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & ds5.Rows(y)("PorezID"), False, Nothing)
                                    Exit For
                                End If
                            Next

                            ' The same three outcomes as above apply: no VAT pair gives "", a
                            ' missing porezipdv row gives "?", and an exempt receipt gives "".
                            If Not IsNothing(ds6) Then
                                If ds6.Rows.Count > 0 Then
                                    If _rn_odlobodjeno_poreza Then
                                        sPorez = ""
                                        s2 = ""
                                    Else
                                        sPorez = ds6.Rows(0)("Kategorija")
                                        s2 = ds6.Rows(0)("neopornapomena")
                                    End If
                                Else
                                    ' A PorezID with no porezipdv row prints "?" as the VAT
                                    ' letter, e.g. "?E" when the PP letter is E.
                                    sPorez = "?"
                                    s2 = ""
                                End If
                            Else
                                sPorez = ""
                                s2 = ""
                            End If

                            ' The PP letter is appended as on the zero-total path. An article with
                            ' no pp match adds "?", so VAT "A" becomes "A?".
                            ds6 = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & ds.Rows(i)("IDArtikla"), False, Nothing)
                            If Not ds6.Rows.Count = 0 Then
                                sPorez = sPorez & ds6.Rows(0)("Kategorija")
                            Else
                                sPorez = sPorez & "?"
                            End If
                            ds6 = Nothing

                            ' Unlike the zero-total layout, this path never consults
                            ' Artikli.NazivKasa.
                            sArtikalNaziv = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString

                            ' Options use the same lookups, slots and separators as the zero-total
                            ' path.
                            If GetSetting(myEXEname, "Param", "IspisOpcija", "0") <> "0" Then
                                If GetSetting(myEXEname, "Param", "IspisOpcija", "0") = "2" Then
                                    sArtikalNaziv = sArtikalNaziv & vbLf
                                End If
                                Dim ds4 As DataTable = Nothing

                                ' The option pairs come from the same row as the name. In grouped
                                ' mode they are grouping keys, so each combination of options gets
                                ' its own name line.
                                ds4 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe1") & " and IDOpcije = " & ds.Rows(i)("OpcijaID1"), False, Nothing)
                                If ds4.Rows.Count > 0 Then
                                    sArtikalNaziv = sArtikalNaziv & "-" & Trim(ds4.Rows(0)("NazivOpcije"))
                                End If
                                ds4 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe2") & " and IDOpcije = " & ds.Rows(i)("OpcijaID2"), False, Nothing)
                                If ds4.Rows.Count > 0 Then
                                    sArtikalNaziv = sArtikalNaziv & "," & Trim(ds4.Rows(0)("NazivOpcije"))
                                End If
                                ds4 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe3") & " and IDOpcije = " & ds.Rows(i)("OpcijaID3"), False, Nothing)
                                If ds4.Rows.Count > 0 Then
                                    sArtikalNaziv = sArtikalNaziv & "," & Trim(ds4.Rows(0)("NazivOpcije"))
                                End If
                                ds4 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe4") & " and IDOpcije = " & ds.Rows(i)("OpcijaID4"), False, Nothing)
                                If ds4.Rows.Count > 0 Then
                                    sArtikalNaziv = sArtikalNaziv & "," & Trim(ds4.Rows(0)("NazivOpcije"))
                                End If
                                ds4 = SelectResult("SELECT NazivOpcije from OpcijeArtiklaGastro where IDGrupe=" & ds.Rows(i)("OpcijaIDGrupe5") & " and IDOpcije = " & ds.Rows(i)("OpcijaID5"), False, Nothing)
                                If ds4.Rows.Count > 0 Then
                                    sArtikalNaziv = sArtikalNaziv & "," & Trim(ds4.Rows(0)("NazivOpcije"))
                                End If
                            Else
                                ' Assigns the same cut name as before the option test, so with
                                ' IspisOpcija "0" the name carries no options.
                                sArtikalNaziv = Mid(ds.Rows(i).Item("NazivArtikla"), 1, myPrinter.ZnakovaUredu).ToString
                            End If

                            ' The page layouts draw the name now. The slip layout draws it later,
                            ' beside the quantity.
                            If IsNothing(myPrinter.ESCslip) Then
                                crtaj(sArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                            End If

                            ' Same foreign-name rule as the zero-total path, but drawn at x 0.
                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                                ' Rows(0) assumes the article exists in Artikli. A missing row
                                ' throws and ends the printout.
                                Dim dsArtikal As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & ds.Rows(i).Item("IDArtikla"), False, Nothing)
                                If Not Len(dsArtikal.Rows(0).Item("StraniNaziv")) = 0 Then
                                    sStraniArtikalNaziv = Mid(dsArtikal.Rows(0).Item("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                                    If IsNothing(myPrinter.ESCslip) Then
                                        crtaj(sStraniArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                                    End If
                                End If
                            End If

                            ' The same NULL rule as on the zero-total path applies: each Opis
                            ' column must be non-NULL for its assignment to succeed.
                            sOpis1 = ds.Rows(i)("Opis1")
                            sOpis2 = ds.Rows(i)("Opis2")
                            sOpis3 = ds.Rows(i)("Opis3")
                            sOpis4 = ds.Rows(i)("Opis4")
                            sOpis5 = ds.Rows(i)("Opis5")

                            If Len(sOpis1) > 0 Then
                                crtaj(sOpis1 & sOpis2 & sOpis3 & sOpis4 & sOpis5, args, 0, True, 10, FontStyle.Regular)
                            End If

                            ' Promotion names follow the same price-kind rule as above, and are
                            ' held back for slip mode.
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                                If ds.Rows(i)("VrstaCijene") = 11 Or ds.Rows(i)("VrstaCijene") = 12 Or ds.Rows(i)("VrstaCijene") = 13 Or ds.Rows(i)("VrstaCijene") = 14 Or ds.Rows(i)("VrstaCijene") = 15 Or ds.Rows(i)("VrstaCijene") = 23 Or ds.Rows(i)("VrstaCijene") = 24 Or ds.Rows(i)("VrstaCijene") = 25 Then
                                    sAkcija = Mid(ds.Rows(i).Item("NazivAkcije"), 1, myPrinter.ZnakovaUredu)
                                    If IsNothing(myPrinter.ESCslip) Then
                                        crtaj(sAkcija, args, 0, True, 10, FontStyle.Regular)
                                    End If
                                End If
                            End If

                            Dim sBarkod As String = ""

                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                Dim dsBarkod As DataTable = Nothing
                                ' Main EAN lookup as above. Only the first row returned is used.
                                dsBarkod = SelectResult(" Select EAN from EAN where IDArtikla = " & ds.Rows(i)("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                                If dsBarkod.Rows.Count > 0 Then
                                    sBarkod = dsBarkod.Rows(0).Item("EAN")
                                End If
                            End If

                            Dim sSifraArtikla As String = ""

                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                Dim dsSifra As DataTable = Nothing
                                ' Code lookup as above. An article with no row leaves the code
                                ' empty.
                                dsSifra = SelectResult(" Select Sifra from Artikli where ID = " & ds.Rows(i)("IDArtikla"), False, Nothing)
                                If dsSifra.Rows.Count > 0 Then
                                    sSifraArtikla = dsSifra.Rows(0).Item("Sifra")
                                End If
                            End If

                            ' The same three combinations print as on the zero-total path. If both
                            ' values are empty, nothing is drawn.
                            If sBarkod <> "" And sSifraArtikla <> "" Then
                                crtaj(sBarkod & " ( " & sSifraArtikla & " )", args, 0, True, 10, FontStyle.Regular)
                            ElseIf sBarkod = "" And sSifraArtikla <> "" Then
                                crtaj("( " & sSifraArtikla & " )", args, 0, True, 10, FontStyle.Regular)
                            ElseIf sBarkod <> "" And sSifraArtikla = "" Then
                                crtaj(sBarkod, args, 0, True, 10, FontStyle.Regular)
                            End If

                            ' Only rows with a non-zero Kolicina reach this point. The column
                            ' positions match the zero-total path.
                            If IsNothing(myPrinter.ESCslip) Then
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    crtaj(Format(ds.Rows(i)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                    crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                    ' MPC uses two decimals in this path's wide layout, so 2.5
                                    ' prints "2.50".
                                    crtaj(Format(ds.Rows(i)("MPC"), "#,##0.00"), args, 2500 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("MPC"), "#,##0.00"), _font), True, 10, FontStyle.Regular)
                                    crtaj(sPorez.ToString, args, 3000, True, 10, FontStyle.Regular)

                                    ' Same 100% rule as the zero-total path, since Iznos / (1 - 1)
                                    ' cannot be used.
                                    If ds.Rows(i)("Popust") = 100 Then
                                        ' The gross for a free item. Example: 2 × 4.00 prints
                                        ' 8.00, then "-100.00%" and -8.00.
                                        crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        If ds.Rows(i)("Popust") <> 0 Then
                                            crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                            crtaj(Format(-ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        End If
                                    Else
                                        ' Gross amount shown before the discount. For a discounted
                                        ' line it is Kolicina × MPC, not Iznos.
                                        crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        If ds.Rows(i)("Popust") <> 0 Then
                                            crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                            ' Same derivation. Example: Iznos 72.00 at 20% gives
                                            ' 90.00 gross, printed as -18.00.
                                            crtaj(Format(-ds.Rows(i)("Iznos") / (1 - ds.Rows(i)("Popust") / 100) * ds.Rows(i)("Popust") / 100, "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        End If
                                    End If

                                    ' Component lines follow the same rules as on the zero-total
                                    ' path.
                                    If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And ds.Rows(i)("Vrsta") = 4 Then
                                        If Not _rn_stavkeZbirno Then
                                            Dim dsMenu As DataTable
                                            If _rn_zakljuceni Then
                                                dsMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & _rn_id _
                                                                   & " and MprMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            Else
                                                dsMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & _rn_id _
                                                                   & " and RacuniMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            End If

                                            For y = 0 To dsMenu.Rows.Count - 1
                                                crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                                crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                            Next

                                            If dsMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                            End If
                                        Else
                                            Dim dsMpr As DataTable = Nothing

                                            If _rn_zakljuceni Then
                                                dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                            Else
                                                ' The grouped row is resolved to its lines the same
                                                ' way as on the zero-total path.
                                                dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                            End If

                                            For x As Integer = 0 To dsMpr.Rows.Count - 1
                                                Dim dsMenu As DataTable

                                                If _rn_zakljuceni Then
                                                    dsMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & _rn_id & " and MPRMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                                Else
                                                    dsMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & _rn_id & " and RacuniMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                                End If
                                                If dsMenu.Rows.Count > 0 Then
                                                    POSCrtaWIN(False)
                                                    crtaj(Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                                    crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                                End If


                                                For y = 0 To dsMenu.Rows.Count - 1
                                                    crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), True, 10, FontStyle.Regular)
                                                    crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                                    crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                                Next

                                            Next

                                        End If
                                    End If
                                Else
                                    ' Narrow layout of the non-zero path. It keeps the same x
                                    ' positions and prints prices with two decimals.
                                    crtaj(Format(ds.Rows(i)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                    crtaj(" x ", args, 1200, False, 10, FontStyle.Regular)
                                    crtaj(Format(ds.Rows(i)("MPC"), "#,##0.00"), args, 2500 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("MPC"), "#,##0.00"), _font), False, 10, FontStyle.Regular)
                                    crtaj(sPorez.ToString, args, 3000, False, 10, FontStyle.Regular)

                                    ' Same 100% rule; the discount equals minus Kolicina × MPC.
                                    If ds.Rows(i)("Popust") = 100 Then
                                        crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        ' Always true inside the Popust = 100 branch.
                                        If ds.Rows(i)("Popust") <> 0 Then
                                            crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, False, 10, FontStyle.Regular)
                                            crtaj(Format(-ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        End If
                                    Else
                                        crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        If ds.Rows(i)("Popust") <> 0 Then
                                            crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, False, 10, FontStyle.Regular)
                                            ' Same derivation as the wide layout, e.g. Iznos 90.00
                                            ' at 10% prints -10.00.
                                            crtaj(Format(-ds.Rows(i)("Iznos") / (1 - ds.Rows(i)("Popust") / 100) * ds.Rows(i)("Popust") / 100, "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                        End If
                                    End If

                                    ' Component lines for the narrow layout follow the same rules
                                    ' as the wide one.
                                    If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And ds.Rows(i)("Vrsta") = 4 Then
                                        If Not _rn_stavkeZbirno Then
                                            Dim dsMenu As DataTable
                                            If _rn_zakljuceni Then
                                                dsMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & _rn_id _
                                                                   & " and MprMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            Else
                                                dsMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & _rn_id _
                                                                   & " and RacuniMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                            End If

                                            For y = 0 To dsMenu.Rows.Count - 1
                                                crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, False, 10, FontStyle.Regular)
                                                crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, False, 10, FontStyle.Regular)
                                            Next

                                            If dsMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                            End If
                                        Else
                                            Dim dsMpr As DataTable = Nothing

                                            If _rn_zakljuceni Then
                                                ' The grouped row is resolved to its lines as above,
                                                ' and uslov again drops lines whose Iznos is 0.
                                                dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                            Else
                                                dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                            End If

                                            For x As Integer = 0 To dsMpr.Rows.Count - 1
                                                Dim dsMenu As DataTable

                                                If _rn_zakljuceni Then
                                                    dsMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & _rn_id & " and MPRMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                                Else
                                                    dsMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & _rn_id & " and RacuniMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                                End If
                                                If dsMenu.Rows.Count > 0 Then
                                                    POSCrtaWIN(False)
                                                    crtaj(Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                                    crtaj(" x ", args, 1200, False, 10, FontStyle.Regular)
                                                End If


                                                For y = 0 To dsMenu.Rows.Count - 1
                                                    crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                                    crtaj(" x ", args, 1200, False, 10, FontStyle.Regular)
                                                    crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, False, 10, FontStyle.Regular)
                                                Next

                                            Next

                                        End If
                                    End If
                                End If
                            Else
                                ' Slip layout on this path draws the name, then the quantity
                                ' right-aligned to end near 4000 and "  x  " at 4000. The price is
                                ' right-aligned to end near 5000, with the tax letters at 5000.
                                crtaj(sArtikalNaziv, args, 0, False, 10, FontStyle.Regular)
                                ' Example: if sirina_teksta returns 500, the quantity starts at
                                ' 3500 and ends at 4000, where "  x  " begins.
                                crtaj(Format(ds.Rows(i)("Kolicina"), "#,##0.000"), args, 4000 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                crtaj("  x  ", args, 4000, True, 10, FontStyle.Regular)
                                ' Example: if sirina_teksta returns 400, the price starts at 4600
                                ' and ends at 5000, just before the tax letters.
                                crtaj(Format(ds.Rows(i)("MPC"), "#,##0.00"), args, 5000 - sirina_teksta(args.Graphics, Format(ds.Rows(i)("MPC"), "#,##0.00"), _font), False, 10, FontStyle.Regular)

                                crtaj(sPorez.ToString, args, 5000, True, 10, FontStyle.Regular)

                                ' Same 100% rule in the slip layout; the held foreign name and
                                ' promotion follow the amount.
                                If ds.Rows(i)("Popust") = 100 Then
                                    ' Gross amount for a free item in the slip layout, followed by
                                    ' the held lines and the "-100.00%" discount.
                                    crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)

                                    If Not sStraniArtikalNaziv = "" Then
                                        crtaj(sStraniArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                                    End If

                                    If Not sAkcija = "" Then
                                        crtaj(sAkcija, args, 0, True, 10, FontStyle.Regular)
                                    End If

                                    If ds.Rows(i)("Popust") <> 0 Then
                                        crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                        crtaj(Format(-ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    End If
                                Else
                                    ' The amount is Kolicina × MPC, and the discount line below is
                                    ' derived from Iznos.
                                    crtaj(Format(ds.Rows(i)("Kolicina") * ds.Rows(i)("MPC"), "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)

                                    If Not sStraniArtikalNaziv = "" Then
                                        crtaj(sStraniArtikalNaziv, args, 0, True, 10, FontStyle.Regular)
                                    End If

                                    If Not sAkcija = "" Then
                                        crtaj(sAkcija, args, 0, True, 10, FontStyle.Regular)
                                    End If

                                    If ds.Rows(i)("Popust") <> 0 Then
                                        crtaj(IIf(ds.Rows(i)("Popust") < 0, "+", "-") & Format(Math.Abs(ds.Rows(i)("Popust")), "#,##0.00") & "%", args, 1000, True, 10, FontStyle.Regular)
                                        ' Same derivation. Example: Iznos 95.00 at 5% gives 100.00
                                        ' gross, printed as -5.00.
                                        crtaj(Format(-ds.Rows(i)("Iznos") / (1 - ds.Rows(i)("Popust") / 100) * ds.Rows(i)("Popust") / 100, "#,##0.00"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                                    End If
                                End If


                                ' The same component logic as the other layouts, drawn after the
                                ' discount lines.
                                If GetSetting(myEXEname, "Param", "DetaljanIspisMenuArtikla", "0") = "1" And ds.Rows(i)("Vrsta") = 4 Then
                                    If Not _rn_stavkeZbirno Then
                                        Dim dsMenu As DataTable
                                        If _rn_zakljuceni Then
                                            dsMenu = SelectResult("select Naziv, Kolicina from MprMenu inner join Artikli on MprMenu.IDartikla=Artikli.ID where MprMenu.ID =  " & _rn_id _
                                                               & " and MprMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        Else
                                            dsMenu = SelectResult("select Naziv, Kolicina from RacuniMenu inner join Artikli on Racunimenu.IDartikla=Artikli.ID where RacuniMenu.ID =  " & _rn_id _
                                                               & " and RacuniMenu.BrStavke = " & ds.Rows(i)("BrStavke") & " order by RBMenu", False, Nothing)
                                        End If

                                        For y = 0 To dsMenu.Rows.Count - 1
                                            crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                            crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                            crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                        Next

                                        If dsMenu.Rows.Count > 0 Then
                                            POSCrtaWIN(False)
                                        End If
                                    Else
                                        Dim dsMpr As DataTable = Nothing

                                        If _rn_zakljuceni Then
                                            ' The grouped row is resolved to its lines as in the
                                            ' other layouts.
                                            dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from MPRStavke where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                        Else
                                            dsMpr = modPOSIspisi.StavkeZbirnogRetka(SelectResult("Select * from RacuniS where ID=" & _rn_id & " and IDArtikla=" & ds.Rows(i)("IDArtikla") & uslov & " order by BrStavke", False, Nothing), ds.Rows(i))
                                        End If

                                        For x As Integer = 0 To dsMpr.Rows.Count - 1
                                            Dim dsMenu As DataTable

                                            If _rn_zakljuceni Then
                                                dsMenu = SelectResult(" Select Artikli.Naziv, MPRMenu.Kolicina from MPRMenu inner join Artikli on MPRMenu.IDartikla=Artikli.ID  where MPRMenu.ID =" & _rn_id & " and MPRMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by MPRMenu.RBMenu", False, Nothing)
                                            Else
                                                dsMenu = SelectResult(" Select Artikli.Naziv, RacuniMenu.Kolicina from RacuniMenu inner join Artikli on RacuniMenu.IDartikla=Artikli.ID  where RacuniMenu.ID =" & _rn_id & " and RacuniMenu.BrStavke =" & dsMpr.Rows(x)("BrStavke") & " order by RacuniMenu.RBMenu", False, Nothing)
                                            End If
                                            ' A line without components draws no header, so only
                                            ' lines with components appear under a grouped row.
                                            If dsMenu.Rows.Count > 0 Then
                                                POSCrtaWIN(False)
                                                crtaj(Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMpr.Rows(x)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, False, 10, FontStyle.Regular)
                                            End If


                                            For y = 0 To dsMenu.Rows.Count - 1
                                                crtaj(Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), args, 1000 - sirina_teksta(args.Graphics, Format(dsMenu.Rows(y)("Kolicina"), "#,##0.000"), _font), False, 10, FontStyle.Regular)
                                                crtaj(" x ", args, 1200, True, 10, FontStyle.Regular)
                                                crtaj(dsMenu.Rows(y)("Naziv").ToString, args, 1500, True, 10, FontStyle.Regular)
                                            Next

                                        Next

                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Slip paging counts result rows, not printed lines, with rb = SlipBrojRedova
                    ' × (page + 1) - 1. The page = 0 branch gives the same value, SlipBrojRedova -
                    ' 1. Example: with SlipBrojRedova 10, breaks come after rows 9, 19 and 29,
                    ' however many lines the options, codes or components of those items take.
                    If Not IsNothing(myPrinter.ESCslip) Then
                        If page = 0 Then
                            rb = myPrinter.SlipBrojRedova - 1
                        Else
                            rb = myPrinter.SlipBrojRedova * (page + 1) - 1
                        End If

                        ' Page footer, drawn in this order: POSCrtaWIN(False), a blank line, the
                        ' Stranica label with the new page number, then FeedSlipHeader + 3 blank
                        ' lines.
                        If i = rb Then
                            ' page counts the footers printed so far. After the last row no footer
                            ' is drawn unless that row falls on a break. Example: 25 rows with
                            ' SlipBrojRedova 10 get footers after rows 9 and 19 only.
                            page = page + 1
                            POSCrtaWIN(False)
                            crtaj("", args, 0, True, 10, FontStyle.Regular)
                            ' The Stranica resource text is followed directly by the new page
                            ' number, which is 1 on the first footer.
                            crtaj(My.Resources.Stranica & page, args, 0, True, 10, FontStyle.Regular)
                            ' FeedSlipHeader + 3 empty lines follow. Example: FeedSlipHeader 2
                            ' feeds 5 lines.
                            For y = 1 To myPrinter.FeedSlipHeader + 3
                                crtaj("", args, 0, True, 10, FontStyle.Regular)
                            Next
                        End If
                    End If
                Next

                ' Clears the item table reference once every row has been drawn.
                ds = Nothing
            Catch ex As Exception

                ' Cleared on the error path as well, before the message is shown.
                ds = Nothing
                ' The message shows only ex.Message. Items drawn before the failure are not
                ' withdrawn.
                moj_msgbox(ex.Message, My.Resources.Ispis_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End Sub
#End Region

    End Class

End Module
