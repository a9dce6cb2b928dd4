' Builds the list of a bill's items for printing and returns it as a DataTable. It reads from
' MPRStavke when zakljuceni is True and from RacuniS otherwise. A stored SortRacun setting picks
' the ORDER BY clause first. The BrStavke and Zbirno arguments then pick one of three query
' shapes: rows merged by article and options, every row as stored, or a single item number. Each
' query wraps its SELECT in a derived table x, so the ORDER BY can use the computed HrPi and odjel
' columns. IDRačuna and BrStavke are joined into the SQL text as numbers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Partial Module modPOSIspisi
    ''' <summary>
    ''' The result always carries HrPi, brstavke and odjel, so any printing code can sort or split
    ''' by them whichever branch ran. In the grouped branch, only the grouped and aggregated columns
    ''' come back. The other branches return every stored column through rs.*.
    ''' </summary>
    Public Function DajStavkeRacunaIspis(ByVal IDRačuna As Long, ByVal zakljuceni As Boolean, ByVal BrStavke As Long, ByVal Zbirno As Boolean) As DataTable
        ' Every branch below assigns rst from SelectResult, so the function returns whatever that
        ' call produced.
        Dim rst As DataTable = Nothing
        ' SortTXT is appended right after the closing ") x " of every query. It must therefore be
        ' either empty or a complete ORDER BY on columns of x.
        Dim SortTXT As String = ""
        ' SortRacun decides the ORDER BY appended to every query. A value outside 0 to 3 leaves
        ' SortTXT empty, so rows come back unsorted.
        If GetSetting(myEXEname, "Param", "SortRacun", 0) = 0 Then
            ' In grouped mode, a linked row takes MAX(veza.brstavke), the number of the item it
            ' points to. For example, a row linked to item 3 reports brstavke 3 and sorts next to
            ' item 3. The order between the two tied rows is not fixed.
            SortTXT = "ORDER BY x.brstavke"
        ElseIf GetSetting(myEXEname, "Param", "SortRacun", 0) = 1 Then
            ' HrPi is 0 only when hrana is 0. A missing article gives a NULL hrana, which falls to
            ' ELSE and yields 1. DESC therefore puts those rows first.
            SortTXT = "ORDER BY x.HrPi DESC,x.brstavke"
        ElseIf GetSetting(myEXEname, "Param", "SortRacun", 0) = 2 Then
            ' Ascending order puts rows with hrana = 0 (HrPi 0) first. Rows with other or missing
            ' hrana values come after them, each group in item-number order.
            SortTXT = "ORDER BY x.HrPi ,x.brstavke"
        ElseIf GetSetting(myEXEname, "Param", "SortRacun", 0) = 3 Then
            ' Within each department, rows go by item number and then by article ID.
            SortTXT = "ORDER BY x.odjel,x.brstavke,x.IDArtikla"

        End If

        ' 99999 means the whole bill. Any other value returns only that item number, and Zbirno is
        ' ignored.
        If BrStavke = 99999 Then
            ' Zbirno merges rows that agree on article, MPC, name, discount, price type, action
            ' name and all five option and description columns. Quantities and amounts are summed,
            ' and the largest item number is kept. Example: two plain rows of article 10 at the
            ' same price, with quantities 1 and 2, print as one line with quantity 3. For linked
            ' rows, HrPi and odjel come from the article of the item they point to, not from their
            ' own article.
            If Zbirno = True Then


                ' zakljuceni reads from MPRStavke, otherwise from RacuniS.
                If zakljuceni = True Then
                    ' Three parts are unioned. First, unlinked rows that no other row points to.
                    ' Second, rows that other rows point to through BrStavkeVeza. They are grouped
                    ' apart so that such a row never merges with a plain row of the same article.
                    ' Third, linked rows.
                    rst = SelectResult("SELECT * FROM ( SELECT MAX(CASE WHEN a.hrana=0 THEN 0 ELSE 1 END ) HrPi,MAX(brstavke) brstavke,IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5 ,MAX(a.Odjel) odjel from MPRStavke LEFT JOIN artikli a ON MPRStavke.idartikla=a.id where MPRStavke.ID=" & IDRačuna & " AND brstavke NOT IN (SELECT BrStavkeVeza FROM MPRStavke WHERE id=" & IDRačuna & ") AND BrStavkeVeza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5 " _
                                  & "UNION ALL  SELECT MAX(CASE WHEN a.hrana=0 THEN 0 ELSE 1 END ) HrPi,MAX(brstavke) brstavke,IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, " _
                                           & "           OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5 ,MAX(a.Odjel) odjel from MPRStavke LEFT JOIN artikli a ON MPRStavke.idartikla=a.id where MPRStavke.ID=" & IDRačuna & " AND brstavke IN (SELECT BrStavkeVeza FROM MPRStavke WHERE id=" & IDRačuna & ") AND BrStavkeVeza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5 " _
                                  & "UNION ALL  SELECT MAX(CASE WHEN a.hrana=0 THEN 0 ELSE 1 END ) HrPi,MAX(veza.brstavke) brstavke,MPRStavke.IDArtikla ,sum(MPRStavke.Kolicina) as kolicina, sum(MPRStavke.Iznos) as Iznos, MPRStavke.NazivArtikla,MPRStavke.MPC, MPRStavke.Popust, MPRStavke.VrstaCijene, MPRStavke.NazivAkcije, MPRStavke.OpcijaIDGrupe1, MPRStavke.OpcijaID1, MPRStavke.OpcijaIDGrupe2, " _
                                           & "           MPRStavke.OpcijaID2, MPRStavke.OpcijaIDGrupe3, MPRStavke.OpcijaID3, MPRStavke.OpcijaIDGrupe4, MPRStavke.OpcijaID4, MPRStavke.OpcijaIDGrupe5, MPRStavke.OpcijaID5, MPRStavke.Opis1,MPRStavke.Opis2,MPRStavke.Opis3,MPRStavke.Opis4,MPRStavke.Opis5 ,MAX(a.Odjel) odjel from MPRStavke LEFT JOIN MPRStavke veza ON dbo.MPRStavke.id=veza.id AND MPRStavke.BrStavkeVeza=veza.BrStavke LEFT JOIN artikli a ON veza.idartikla=a.id where MPRStavke.ID=" & IDRačuna & " AND MPRStavke.BrStavkeVeza<>0 Group by MPRStavke.IDArtikla,MPRStavke.MPC,MPRStavke.NazivArtikla,MPRStavke.Popust,MPRStavke.VrstaCijene,MPRStavke.NazivAkcije, MPRStavke.OpcijaIDGrupe1, MPRStavke.OpcijaID1, MPRStavke.OpcijaIDGrupe2, MPRStavke.OpcijaID2, MPRStavke.OpcijaIDGrupe3, MPRStavke.OpcijaID3, MPRStavke.OpcijaIDGrupe4, MPRStavke.OpcijaID4, MPRStavke.OpcijaIDGrupe5, MPRStavke.OpcijaID5,MPRStavke.Opis1,MPRStavke.Opis2,MPRStavke.Opis3,MPRStavke.Opis4,MPRStavke.Opis5 )x " & SortTXT, False, Nothing)
                Else
                    ' Same three-part grouping as above, read from RacuniS.
                    rst = SelectResult("SELECT * FROM ( SELECT MAX(CASE WHEN a.hrana=0 THEN 0 ELSE 1 END ) HrPi, MAX(brstavke) brstavke,IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5 ,MAX(a.Odjel) odjel from RacuniS LEFT JOIN artikli a ON racunis.idartikla=a.id where RacuniS.ID=" & IDRačuna & " AND brstavke NOT IN (SELECT BrStavkeVeza FROM RacuniS WHERE id=" & IDRačuna & ") AND BrStavkeVeza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5 " _
                                  & "UNION ALL  SELECT MAX(CASE WHEN a.hrana=0 THEN 0 ELSE 1 END ) HrPi,MAX(brstavke) brstavke,IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, VrstaCijene, NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, " _
                                           & "           OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5, Opis1,Opis2,Opis3,Opis4,Opis5 ,MAX(a.Odjel) odjel from RacuniS LEFT JOIN artikli a ON racunis.idartikla=a.id where RacuniS.ID=" & IDRačuna & " AND brstavke IN (SELECT BrStavkeVeza FROM RacuniS WHERE id=" & IDRačuna & ") AND BrStavkeVeza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, OpcijaIDGrupe1, OpcijaID1, OpcijaIDGrupe2, OpcijaID2, OpcijaIDGrupe3, OpcijaID3, OpcijaIDGrupe4, OpcijaID4, OpcijaIDGrupe5, OpcijaID5,Opis1,Opis2,Opis3,Opis4,Opis5 " _
                                  & "UNION ALL  SELECT MAX(CASE WHEN a.hrana=0 THEN 0 ELSE 1 END ) HrPi,MAX(veza.brstavke) brstavke,racunis.IDArtikla ,sum(racunis.Kolicina) as kolicina, sum(racunis.Iznos) as Iznos, racunis.NazivArtikla,racunis.MPC, racunis.Popust, racunis.VrstaCijene, racunis.NazivAkcije, racunis.OpcijaIDGrupe1, racunis.OpcijaID1, racunis.OpcijaIDGrupe2, " _
                                           & "           racunis.OpcijaID2, racunis.OpcijaIDGrupe3, racunis.OpcijaID3, racunis.OpcijaIDGrupe4, racunis.OpcijaID4, racunis.OpcijaIDGrupe5, racunis.OpcijaID5, racunis.Opis1,racunis.Opis2,racunis.Opis3,racunis.Opis4,racunis.Opis5 ,MAX(a.Odjel) odjel from RacuniS LEFT JOIN racunis veza ON dbo.RacuniS.id=veza.id AND racunis.BrStavkeVeza=veza.BrStavke LEFT JOIN artikli a ON veza.idartikla=a.id where racunis.ID=" & IDRačuna & " AND RacuniS.BrStavkeVeza<>0 Group by racunis.IDArtikla,racunis.MPC,racunis.NazivArtikla,racunis.Popust,racunis.VrstaCijene,racunis.NazivAkcije, racunis.OpcijaIDGrupe1, racunis.OpcijaID1, racunis.OpcijaIDGrupe2, racunis.OpcijaID2, racunis.OpcijaIDGrupe3, racunis.OpcijaID3, racunis.OpcijaIDGrupe4, racunis.OpcijaID4, racunis.OpcijaIDGrupe5, racunis.OpcijaID5,racunis.Opis1,racunis.Opis2,racunis.Opis3,racunis.Opis4,racunis.Opis5 )x " & SortTXT, False, Nothing)

                End If
            Else

                ' Here a linked row keeps its own BrStavke. Its HrPi and odjel come from its own
                ' article, not from the item it points to. Sorting by brstavke may therefore
                ' separate it from that item, unlike in grouped mode.
                If zakljuceni = True Then
                    ' Ungrouped, so every stored row is returned with its own quantity and amount.
                    rst = SelectResult("SELECT * FROM ( SELECT CASE WHEN a.hrana=0 THEN 0 ELSE 1 END HrPi,rs.*,a.odjel FROM MPRStavke rs LEFT JOIN artikli a ON rs.IDArtikla=a.ID WHERE rs.ID=" & IDRačuna & ") x " & SortTXT, False, Nothing)
                Else

                    ' Same row-by-row query as above, reading RacuniS instead of MPRStavke.
                    rst = SelectResult("SELECT * FROM ( SELECT CASE WHEN a.hrana=0 THEN 0 ELSE 1 END HrPi,rs.*,a.odjel FROM RacuniS rs LEFT JOIN artikli a ON rs.IDArtikla=a.ID WHERE rs.ID=" & IDRačuna & ") x " & SortTXT, False, Nothing)
                End If
            End If
        Else
            ' SortTXT is still appended. It only changes the result when several rows of the bill
            ' share this item number.
            If zakljuceni = True Then
                ' Only the row whose own BrStavke matches is returned. Rows linked to it are not
                ' included.
                rst = SelectResult("SELECT * FROM ( SELECT CASE WHEN a.hrana=0 THEN 0 ELSE 1 END HrPi,rs.*,a.odjel FROM MPRStavke rs LEFT JOIN artikli a ON rs.IDArtikla=a.ID WHERE rs.ID=" & IDRačuna & " and BrStavke=" & BrStavke & " ) x " & SortTXT, False, Nothing)
            Else

                ' Same single-item query as above, run against RacuniS. A number that matches no
                ' row gives an empty result rather than an error from this code.
                rst = SelectResult("SELECT * FROM ( SELECT CASE WHEN a.hrana=0 THEN 0 ELSE 1 END HrPi,rs.*,a.odjel FROM RacuniS rs LEFT JOIN artikli a ON rs.IDArtikla=a.ID WHERE rs.ID=" & IDRačuna & " and BrStavke=" & BrStavke & " ) x " & SortTXT, False, Nothing)
            End If

        End If
        ' The table goes back unchanged. Column names differ in case between branches (kolicina
        ' versus the stored name), so callers should look columns up without regard to case.
        Return rst
    End Function

End Module
