' Turns the stored lines of one bill into one string of printer text, with each item ending in
' vbLf. The function picks a single SQL read of the open or closed item tables from mSUSPDV, its
' flags and a sort setting. It then loads the bill total, the per-article tax rates and the header
' discount before walking the rows. Per row it builds a two-part tax category, takes unit price
' and line value from mIzracunajFinParametre, and lays them out in columns sized by
' myPrinter.ZnakovaUredu, in roll or slip form depending on myPrinter.ESCslip. GetSetting values
' switch optional parts on, and slip output gets page breaks every SlipBrojRedova records.
Partial Module modPOSIspisi
    ''' <summary>
    ''' Builds the raw printer text for a bill's item lines. BrStavke = 99999 (the default) selects
    ''' all lines; any other value selects only that line. Zbirno merges lines per article.
    ''' Zakljuceni reads MprStavke/MPRPorezi/MPRGlava instead of RacuniS/RacuniPorezi/RacuniG.
    ''' BezPoreza drops the VAT part of the category. Any exception is shown and returns "".
    ''' </summary>
    Public Function IspisStavkeRačuna_Virman(ByVal IDRačuna As Int64, Optional ByVal BrStavke As Integer = 99999, Optional ByVal Zbirno As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal BezPoreza As Boolean = False) As String
        ' With RacuniRAWIspis = "0" the lines are handled by IspisStavkeRačuna_VirmanWIN and this
        ' returns "", so callers receive no raw text in that mode.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            ' The WIN variant gets the same five arguments and is called as a statement, so
            ' nothing it might return reaches this function's caller, and none of the queries
            ' below run in this mode.
            IspisStavkeRačuna_VirmanWIN(IDRačuna, BrStavke, Zbirno, Zakljuceni, BezPoreza)
            Return ""
        End If
        ' Each row of DatT becomes one printed item. Its column set differs by branch: grouped
        ' reads carry Artikli.Hrana and no BrStavke, and per-line reads the reverse. The loop
        ' reads neither column, so both shapes work.
        Dim DatT As DataTable = Nothing
        ' Text is only ever appended to Ispis, never trimmed or reordered, so the order of appends
        ' inside the loop is exactly the printed order of lines.
        Dim Ispis As String = ""
        ' NeoporNapomena is assigned on every category path before any print step reads it, so a
        ' note from one item never carries into the next.
        Dim NeoporNapomena As String = ""
        ' TxtNaziv holds the name cut to 30 and padded when prices are hidden, and cut to
        ' ZnakovaUredu otherwise. It is rebuilt for every printed row.
        Dim TxtNaziv As String = ""
        Dim StraniNaziv As String = ""
        Dim NazivAkcije As String = ""
        ' This holds a SQL fragment rather than a flag. It stays empty when the setting is off,
        ' which leaves every query's WHERE clause unchanged.
        Dim NeIspujujStavkeSNula As String = ""
        ' BrStranice counts the slip page breaks already written. It starts at 0 and is used both
        ' to place the next break and as the printed page number.
        Dim BrStranice As Integer = 0
        ' ZadnjiRed is the Slog index of the last record on the current slip page, and it is
        ' recomputed on every pass while ESCslip is set.
        Dim ZadnjiRed As Integer = 0
        ' The five description texts are overwritten from the current row before being tested, and
        ' they are read only on roll printers.
        Dim Opis1txt As String = ""
        Dim Opis2txt As String = ""
        Dim Opis3txt As String = ""
        Dim Opis4txt As String = ""
        Dim Opis5txt As String = ""
        ' StopaPDV takes the rate of the matching VrstaPoreza = 0 tax row and StopaPDV2 that of
        ' the VrstaPoreza = 1 row. Both go to mIzracunajFinParametre unless BezPoreza is set.
        Dim StopaPDV As Decimal = 0
        Dim StopaPDV2 As Decimal = 0
        ' DatV carries only the header discount. DatV1 and DatV2 are the per-article rate tables,
        ' searched linearly for every item row.
        Dim DatV As DataTable
        Dim DatV1, DatV2 As DataTable
        ' DT receives a single row holding the summed line amounts of the bill.
        Dim DT As DataTable
        ' Kateg is built as the VAT part followed by the PP part, so its usual width is two
        ' characters, matching the PadRight(2) category column.
        Dim Kateg As String
        Dim Slog As Integer
        ' VPC is the unit price and VPVuk the line value printed in the zero-total branch. Both
        ' are taken from row 0 of the fin table.
        Dim VPC, VPVuk As Decimal
        ' KatPP is reused for two lookups within one row: first the porezipdv category and note,
        ' then the porezipp category.
        Dim KatPP As DataTable
        ' PoStopi is True only when mSUSPDV is nonzero, all lines are read and BezPoreza is False,
        ' which is exactly when DatT's Stopa comes from a joined tax row. For example, mSUSPDV =
        ' 1, BrStavke = 99999 and BezPoreza False give True. Any single BrStavke gives False, so
        ' SELECT * rows are matched to rates by article alone.
        Dim PoStopi As Boolean = (mSUSPDV <> 0 And BrStavke = 99999 And Not BezPoreza)

        ' This fragment is appended to every item WHERE clause and must name the same table as its
        ' query, hence the Zakljuceni switch. It also applies to the total in DT and to
        ' single-line reads, so a zero-amount line requested through BrStavke yields no text.
        If GetSetting(myEXEname, "Param", "NeIspisujStavkeSNula", "0") = "1" Then
            If Zakljuceni Then
                NeIspujujStavkeSNula = " and MPRStavke.Iznos <> 0 "
            Else
                NeIspujujStavkeSNula = " and RacuniS.Iznos <> 0 "
            End If
        Else
            NeIspujujStavkeSNula = ""
        End If

        ' The Try spans every query and every append. A single failure anywhere, such as a failed
        ' cast of a database value or a negative PadLeft width, drops all text built so far and
        ' ends in the Catch below.
        Try
            ' With mSUSPDV nonzero, the non-BezPoreza queries join the tax rows. With mSUSPDV
            ' zero, every query reads item rows only, with Stopa 0 and Osnovica equal to Iznos
            ' (grouped) or 0 (per line).
            If mSUSPDV <> 0 Then
                ' Any other value, including 0 or a negative number, takes the single-line SELECT
                ' * branch. It yields one row if a line with that number exists on the bill and
                ' passes the zero-amount filter, and no rows otherwise.
                If BrStavke = 99999 Then
                    ' Zbirno is checked only in the all-lines case; with a single BrStavke it has
                    ' no effect.
                    If Zbirno Then
                        ' Zakljuceni decides the table family for each read: MprStavke with
                        ' MPRPorezi when True, RacuniS with RacuniPorezi when False.
                        If Zakljuceni Then
                            If Not BezPoreza Then
                                ' Only IspisStavkiNaRacunuOrderBy values 1, 2 and 3 set DatT.
                                ' Values 1 and 2 both order by Artikli.Hrana ascending; 3 orders
                                ' descending. Any other value leaves DatT as Nothing, and the
                                ' exception in the loop is shown and the function returns "".
                                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                    ' Grouping keys include price, discount, UkIznos, price type
                                    ' and descriptions, so lines of one article merge only when
                                    ' all of these match. Kolicina, Iznos and Osnovica are summed.
                                    ' The VrstaPoreza = 0 condition in WHERE drops lines with no
                                    ' such tax row.
                                    DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, " & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                            "from MprStavke left join MPRPorezi on MprStavke.ID=MPRPorezi.ID and MprStavke.BrStavke=MPRPorezi.BrStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & _
                                                            IDRačuna & NeIspujujStavkeSNula & " and MPRPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije," & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                    DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, " & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                            "from MprStavke left join MPRPorezi on MprStavke.ID=MPRPorezi.ID and MprStavke.BrStavke=MPRPorezi.BrStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & _
                                                            IDRačuna & NeIspujujStavkeSNula & " and MPRPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije," & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                    DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, " & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                            "from MprStavke left join MPRPorezi on MprStavke.ID=MPRPorezi.ID and MprStavke.BrStavke=MPRPorezi.BrStavke inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID=" & _
                                                            IDRačuna & NeIspujujStavkeSNula & " and MPRPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije," & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                                End If
                            Else
                                ' Under BezPoreza the grouped read has no tax join, so lines
                                ' without a tax row stay in, unlike the read above. Stopa is the
                                ' constant 0 and is left out of the GROUP BY.
                                If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                    DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                            "0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                            "from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                    DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                            "0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                            "from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                                ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                    DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                            "0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                            "from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                            "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc", False, Nothing)
                                End If
                            End If
                        ElseIf Not BezPoreza Then
                            ' This is the open-bill version of the grouped read with tax, over
                            ' RacuniS and RacuniPorezi. The three sort values behave as in the
                            ' closed-bill block.
                            If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS left join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & _
                                                        IDRačuna & NeIspujujStavkeSNula & " and RacuniPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije," & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS left join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & _
                                                        IDRačuna & NeIspujujStavkeSNula & " and RacuniPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije," & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla, MPC, Popust, Sum(Osnovica) as Osnovica, Stopa, VrstaCijene, NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS left join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID=" & _
                                                        IDRačuna & NeIspujujStavkeSNula & " and RacuniPorezi.VrstaPoreza=0 Group by IDArtikla,MPC,NazivArtikla,Popust,Stopa,VrstaCijene,NazivAkcije," & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana Order by Artikli.Hrana desc", False, Nothing)
                            End If
                        Else
                            ' This is the open-bill version of the grouped read without a tax
                            ' join, with Osnovica as sum(Iznos) and Stopa as 0.
                            If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc", False, Nothing)
                            End If
                        End If
                    Else
                        ' Per-line reads ignore IspisStavkiNaRacunuOrderBy and always come in
                        ' line-number order. Each DatT row is one bill line, so an article entered
                        ' twice prints twice.
                        If Zakljuceni Then
                            If Not BezPoreza Then
                                ' Per-line reads keep bill order (BrStavke). The inner join on
                                ' VrstaPoreza = 0 leaves out lines without such a tax row.
                                DatT = SelectResult(" SELECT MprStavke.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,Osnovica,Stopa, VrstaCijene, NazivAkcije, " &
                                                    "Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa " & _
                                                    "FROM MprStavke inner join MprPorezi on MprStavke.ID=MprPorezi.ID and MprStavke.BrStavke=MprPorezi.BrStavke WHERE MprStavke.ID=" & _
                                                    IDRačuna & NeIspujujStavkeSNula & " and MPRPorezi.VrstaPoreza=0 Order BY BrStavke", False, Nothing)
                            Else
                                ' Without tax, per-line reads return Osnovica and Stopa as 0,
                                ' while the grouped reads return Osnovica as sum(Iznos).
                                DatT = SelectResult(" SELECT MprStavke.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, " &
                                                    "Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa " & _
                                                    "FROM MprStavke WHERE MprStavke.ID=" & IDRačuna & NeIspujujStavkeSNula & "" & _
                                                    " Order BY BrStavke", False, Nothing)
                            End If
                        Else
                            ' These are the open-bill per-line reads, with the same shapes as the
                            ' closed-bill pair above.
                            If Not BezPoreza Then
                                DatT = SelectResult(" SELECT RacuniS.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,Osnovica,Stopa, VrstaCijene, NazivAkcije, " &
                                                    "Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa " & _
                                                    "FROM RacuniS inner join RacuniPorezi on RacuniS.ID=RacuniPorezi.ID and RacuniS.BrStavke=RacuniPorezi.BrStavke WHERE RacuniS.ID=" & _
                                                    IDRačuna & NeIspujujStavkeSNula & " and RacuniPorezi.VrstaPoreza=0 Order BY BrStavke", False, Nothing)
                            Else
                                DatT = SelectResult(" SELECT RacuniS.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, " &
                                                    "Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa " & _
                                                    "FROM RacuniS WHERE RacuniS.ID=" & IDRačuna & NeIspujujStavkeSNula & "" & _
                                                    " Order BY BrStavke", False, Nothing)
                            End If
                        End If
                    End If
                Else
                    ' Because the read is SELECT *, the item table itself must hold every column
                    ' the loop reads on the active path, such as NazivArtikla, UkIznos, Ambalaza,
                    ' Popust, VrstaCijene, NazivAkcije and Opis1 to Opis5. Stopa is never compared
                    ' here, since PoStopi is False.
                    If Zakljuceni Then
                        ' A single line is read with SELECT * and no tax join.
                        DatT = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & NeIspujujStavkeSNula & " and BrStavke=" & BrStavke, False, Nothing)
                    Else
                        DatT = SelectResult("SELECT * FROM RacuniS WHERE ID=" & IDRačuna & NeIspujujStavkeSNula & " and BrStavke=" & BrStavke, False, Nothing)
                    End If
                End If
            Else
                ' The queries here are the same text as the BezPoreza reads in the VAT branch, and
                ' BezPoreza itself is not tested. It still affects the category and the rates
                ' passed to mIzracunajFinParametre in the loop.
                If BrStavke = 99999 Then
                    If Zbirno Then
                        If Zakljuceni Then
                            If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from MprStavke Inner join Artikli on MprStavke.IDArtikla=Artikli.ID where MprStavke.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "MprStavke.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc", False, Nothing)
                            End If
                        Else
                            ' This is the open-bill grouped read without VAT, with the same three
                            ' sort values as the closed-bill block above.
                            If GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "1" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "2" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana", False, Nothing)
                            ElseIf GetSetting(myEXEname, "Param", "IspisStavkiNaRacunuOrderBy", "1") = "3" Then
                                DatT = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, " & _
                                                        "0 as Stopa, VrstaCijene, NazivAkcije, RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana " & _
                                                        "from RacuniS Inner join Artikli on RacuniS.IDArtikla=Artikli.ID where RacuniS.ID = " & IDRačuna & NeIspujujStavkeSNula & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije, " & _
                                                        "RacuniS.Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,Artikli.Hrana order by Artikli.Hrana desc", False, Nothing)
                            End If
                        End If
                    Else
                        ' Per-line reads without VAT come in line-number order, with Osnovica and
                        ' Stopa fixed at 0.
                        If Zakljuceni Then
                            DatT = SelectResult(" SELECT MprStavke.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, " & _
                                                "Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa " & _
                                                "FROM MprStavke WHERE MprStavke.ID=" & IDRačuna & NeIspujujStavkeSNula & "" & _
                                                " Order BY BrStavke", False, Nothing)
                        Else
                            DatT = SelectResult(" SELECT RacuniS.BrStavke,IDArtikla,Kolicina,Iznos,NazivArtikla,MPC,Popust,0 as Osnovica,0 as Stopa, VrstaCijene, NazivAkcije, " & _
                                                "Ambalaza,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa " & _
                                                "FROM RacuniS WHERE RacuniS.ID=" & IDRačuna & NeIspujujStavkeSNula & "" & _
                                                " Order BY BrStavke", False, Nothing)
                        End If
                    End If
                Else
                    ' These single-line reads are identical to the ones in the VAT branch.
                    If Zakljuceni Then
                        DatT = SelectResult("SELECT * FROM MprStavke WHERE ID=" & IDRačuna & NeIspujujStavkeSNula & " and BrStavke=" & BrStavke, False, Nothing)
                    Else
                        DatT = SelectResult("SELECT * FROM RacuniS WHERE ID=" & IDRačuna & NeIspujujStavkeSNula & " and BrStavke=" & BrStavke, False, Nothing)
                    End If
                End If
            End If

            ' DT sums the whole bill even when BrStavke picks a single line, so that line takes
            ' the zero-total or nonzero-total branch by the bill's total, not its own amount. DT
            ' is read only inside the loop. Since DatT's rows pass the same filter, any row there
            ' means at least one item row is summed here.
            If Zakljuceni Then
                ' The bill total serves only to pick the zero-total or nonzero-total branch in the
                ' loop.
                DT = SelectResult("Select sum(Iznos) as Iznos from MprStavke where ID=" & IDRačuna & NeIspujujStavkeSNula, False, Nothing)
            Else
                DT = SelectResult("Select sum(Iznos) as Iznos from RacuniS where ID=" & IDRačuna & NeIspujujStavkeSNula, False, Nothing)
            End If

            ' Rate lookups cover every line of the bill, since the zero-amount filter is not
            ' applied here. DatV1 holds tax rows with VrstaPoreza = 0, whose category and rate
            ' become Kateg and StopaPDV. DatV2 holds VrstaPoreza = 1, whose rate becomes
            ' StopaPDV2.
            If Zakljuceni Then
                ' Both rate queries filter on the tax table's ID rather than the item table's, and
                ' the join keys make these the same bill. They are built once per call and
                ' searched again for every row.
                DatV1 = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke " & _
                    "where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa", False, Nothing)
                ' PorezID is part of the grouping, but only Stopa is read from DatV2, and the
                ' per-row match uses the article alone. An article with two VrstaPoreza = 1 rates
                ' therefore takes whichever row comes first.
                DatV2 = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke " & _
                    "where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 1 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa", False, Nothing)
            Else
                ' These are the open-bill equivalents of the two rate reads.
                DatV1 = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke " & _
                    "where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa", False, Nothing)
                DatV2 = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke " & _
                    "where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 1 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa", False, Nothing)
            End If

            Dim PopustG As Decimal = 0
            If Zakljuceni Then
                ' The bill-level discount is passed to every fin calculation; it is 0 when the
                ' header row is missing.
                DatV = SelectResult("Select Popust as PopustG from MPRGlava where ID=" & IDRačuna, False, Nothing)
            Else
                DatV = SelectResult("Select Popust as PopustG from RacuniG where ID=" & IDRačuna, False, Nothing)
            End If
            ' Only the first header row is read. A DBNull Popust would fail the conversion to
            ' Decimal and end in the Catch.
            If DatV.Rows.Count > 0 Then
                PopustG = DatV.Rows(0).Item("PopustG")
            Else
                PopustG = 0
            End If

            ' Each pass appends all text for one DatT row and then checks for a slip page break. A
            ' row can make up to five further SelectResult calls (porezipdv, porezipp, foreign
            ' name, EAN, Sifra), so long bills cost several queries per item.
            For Slog = 0 To DatT.Rows.Count - 1 Step 1
                ' Reset for each row, so a row whose article has no match in DatV1 or DatV2 is
                ' computed with rate 0 rather than the previous row's rate.
                StopaPDV = 0
                StopaPDV2 = 0
                ' Slip printing appends StraniNaziv and NazivAkcije after the price line whenever
                ' they are non-empty. Without these resets, an article lacking either would repeat
                ' the previous item's text.
                StraniNaziv = ""
                NazivAkcije = ""

                ' A bill whose line amounts sum to zero prints every row, including zero-quantity
                ' ones. Any other total takes the Else branch, which skips rows with Kolicina = 0.
                ' Apart from that, both branches build the same lines.
                If DT.Rows(0).Item("Iznos") = 0 Then
                    ' KatPP is cleared so the IsNothing test below shows whether any DatV1 row
                    ' matched this article; otherwise the previous row's porezipdv result would be
                    ' reused.
                    KatPP = Nothing
                    ' The first matching row wins. DatV1 has one row per distinct article, tax and
                    ' rate, with no ORDER BY. When DatT carries the line's VAT rate, the match also
                    ' requires that rate, so an article sold at two VAT rates gets its own row.
                    For Red As Integer = 0 To DatV1.Rows.Count - 1 Step 1
                        ' For example, take DatV1 rows (article 7, tax 1, rate 25) and (article 7,
                        ' tax 2, rate 13) with PoStopi True. A DatT row for article 7 with Stopa
                        ' 13 matches the second row. With PoStopi False, the first row seen is
                        ' used whatever its rate.
                        If DatV1.Rows(Red).Item("IDArtikla") = DatT.Rows(Slog).Item("IDArtikla") AndAlso (Not PoStopi OrElse DatV1.Rows(Red).Item("Stopa") = DatT.Rows(Slog).Item("Stopa")) Then
                            ' porezipdv gives the VAT category and the note (neopornapomena)
                            ' printed under the item name when non-empty.
                            KatPP = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & DatV1.Rows(Red).Item("PorezID"), False, Nothing)
                            ' StopaPDV is set only on a match and keeps its reset value 0 when no
                            ' row matches.
                            StopaPDV = DatV1.Rows(Red).Item("Stopa")
                            Exit For
                        End If
                    Next
                    For Red As Integer = 0 To DatV2.Rows.Count - 1 Step 1
                        ' The VrstaPoreza = 1 match ignores PoStopi and the line's rate; only the
                        ' article counts.
                        If DatV2.Rows(Red).Item("IDArtikla") = DatT.Rows(Slog).Item("IDArtikla") Then
                            StopaPDV2 = DatV2.Rows(Red).Item("Stopa")
                            Exit For
                        End If
                    Next
                    ' Kateg starts from the VAT category. It is "" when the article has no
                    ' VrstaPoreza = 0 tax row, "?" when that tax ID has no porezipdv row, and also
                    ' "" under BezPoreza. The PP category is appended below in every case.
                    If Not IsNothing(KatPP) Then
                        If KatPP.Rows.Count > 0 Then
                            If BezPoreza Then
                                Kateg = ""
                                NeoporNapomena = ""
                            Else
                                Kateg = KatPP.Rows(0).Item("Kategorija")
                                NeoporNapomena = KatPP.Rows(0).Item("neopornapomena")
                            End If
                        Else
                            Kateg = "?"
                            NeoporNapomena = ""
                        End If
                    Else
                        Kateg = ""
                        NeoporNapomena = ""
                    End If

                    ' The PP category, or "?" when the article has none, is appended even under
                    ' BezPoreza. For example, VAT "A" with no PP row gives "A?". PadRight(2) below
                    ' does not cut longer values, so a three-character Kateg shifts the amount
                    ' column right by one.
                    KatPP = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & DatT.Rows(Slog).Item("IDArtikla"), False, Nothing)
                    If Not KatPP.Rows.Count = 0 Then
                        ' Only the first porezipp row is used. VAT "A" and PP "B" give "AB", which
                        ' fills the two-column category field exactly. Under BezPoreza, Kateg is
                        ' only the PP part, for example "B".
                        Kateg = Kateg & KatPP.Rows(0).Item("Kategorija")
                    Else
                        Kateg = Kateg & "?"
                    End If

                    Dim fin As DataTable
                    ' Under BezPoreza the rates come from the row's own PDVStopa and PPStopa
                    ' columns instead of DatV1/DatV2. fin supplies the VPC and VPV values printed
                    ' on the price line.
                    If BezPoreza Then
                        ' The arguments are the row's quantity, UkIznos, Ambalaza, the two rates
                        ' and Popust, then PopustG, a flag that is True whenever mSUSPDV is
                        ' nonzero, BezPoreza and a constant False.
                        fin = mIzracunajFinParametre(DatT.Rows(Slog).Item("Kolicina"), DatT.Rows(Slog).Item("UkIznos"), DatT.Rows(Slog).Item("Ambalaza"), _
                        DatT.Rows(Slog).Item("PDVStopa"), DatT.Rows(Slog).Item("PPStopa"), DatT.Rows(Slog).Item("Popust"), _
                        PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    Else
                        ' With tax shown, the rates are StopaPDV and StopaPDV2 found above. An
                        ' article with no matching tax rows is therefore computed at rates 0 and
                        ' 0.
                        fin = mIzracunajFinParametre(DatT.Rows(Slog).Item("Kolicina"), DatT.Rows(Slog).Item("UkIznos"), DatT.Rows(Slog).Item("Ambalaza"), _
                    StopaPDV, StopaPDV2, DatT.Rows(Slog).Item("Popust"), _
                    PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    End If

                    ' Only row 0 of fin is read. VPC becomes the unit price on the price line, and
                    ' VPVuk serves as both the printed line value and the base of the discount
                    ' amount.
                    VPC = fin.Rows(0).Item("VPC")
                    VPVuk = fin.Rows(0).Item("VPV")

                    ' With this setting at "1", only name, quantity and note are printed. fin is
                    ' still computed but its values go unused, and Kateg, barcode, code, foreign
                    ' name, action name, descriptions and the discount line are all skipped.
                    If GetSetting(myEXEname, "Param", "NeIspisujCijeneVirman", "0") = "1" Then
                        ' A 45-character name keeps its first 30 characters, and a 12-character
                        ' one is padded with 18 spaces, so the quantity always starts in the same
                        ' column.
                        TxtNaziv = Mid(DatT.Rows(Slog).Item("NazivArtikla"), 1, 30).ToString.PadRight(30)
                        If IsNothing(myPrinter.ESCslip) Then
                            ' Roll layout without prices is a fixed 42 columns (30 name, 2 spaces,
                            ' 10 quantity) whatever ZnakovaUredu is.
                            Ispis = Ispis & TxtNaziv & _
                              "  " & Format((DatT.Rows(Slog).Item("Kolicina")), "#,##0.000").ToString.PadLeft(10) & vbLf
                            ' The note is printed whole on its own line, without being cut to
                            ' ZnakovaUredu.
                            If Len(NeoporNapomena) > 0 Then
                                Ispis = Ispis & NeoporNapomena & vbLf
                            End If
                        Else
                            ' Slip layout without prices: a 40-column name, two spaces, then the
                            ' quantity in ZnakovaUredu - 52 columns. The line is ZnakovaUredu - 10
                            ' wide, e.g. 70 on an 80-column slip. ZnakovaUredu below 52 makes
                            ' PadLeft throw.
                            Ispis = Ispis & Mid(TxtNaziv, 1, 40).PadRight(40, " ") & _
                             "  " & Format((DatT.Rows(Slog).Item("Kolicina")), "#,##0.000").ToString.PadLeft(myPrinter.ZnakovaUredu - 10 - 42) & vbLf
                            If Len(NeoporNapomena) > 0 Then
                                Ispis = Ispis & NeoporNapomena & vbLf
                            End If
                        End If

                    Else
                        ' The name is cut to ZnakovaUredu so it fits one roll line. On slip
                        ' printers this value is cut again to 40 for the price line.
                        TxtNaziv = Mid((DatT.Rows(Slog).Item("NazivArtikla")), 1, myPrinter.ZnakovaUredu)
                        ' On slip printers the name, foreign name and action name are not written
                        ' as separate lines here. The name goes onto the price line and the other
                        ' two follow it. The descriptions are not printed on slips at all.
                        If IsNothing(myPrinter.ESCslip) Then
                            ' On roll printers the order is name, note, foreign name,
                            ' descriptions, action name, then the barcode and code line, the price
                            ' line and the discount line.
                            Ispis = Ispis & TxtNaziv & vbLf
                            If Len(NeoporNapomena) > 0 Then
                                Ispis = Ispis & NeoporNapomena & vbLf
                            End If
                        End If

                        ' The foreign name is fetched only when this setting is "1". On slip
                        ' printers it is held in StraniNaziv and printed after the price line
                        ' instead.
                        If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                            Dim DTSN As DataTable
                            DTSN = SelectResult("Select StraniNaziv from Artikli where ID=" & DatT.Rows(Slog).Item("IDArtikla"), False, Nothing)
                            ' The foreign name comes from a separate query per row and is printed
                            ' only when non-empty.
                            If Not Len(DTSN.Rows(0).Item("StraniNaziv")) = 0 Then
                                StraniNaziv = Mid((DTSN.Rows(0).Item("StraniNaziv")), 1, myPrinter.ZnakovaUredu).ToString
                                If IsNothing(myPrinter.ESCslip) Then
                                    ' On roll printers the foreign name follows the name and note
                                    ' lines directly.
                                    Ispis = Ispis & StraniNaziv & vbLf
                                End If
                            End If
                        End If

                        ' The Opis columns are read only on roll printers, so on slips they are
                        ' never touched.
                        If IsNothing(myPrinter.ESCslip) Then
                            Opis1txt = DatT.Rows(Slog).Item("Opis1")
                            Opis2txt = DatT.Rows(Slog).Item("Opis2")
                            Opis3txt = DatT.Rows(Slog).Item("Opis3")
                            Opis4txt = DatT.Rows(Slog).Item("Opis4")
                            Opis5txt = DatT.Rows(Slog).Item("Opis5")

                            ' Descriptions print only when Opis1 is non-empty. All five are then
                            ' joined on one line with no separator and not cut to ZnakovaUredu.
                            ' Text in Opis2 to Opis5 with an empty Opis1 is not printed.
                            If Len(Opis1txt) > 0 Then
                                Ispis = Ispis & Opis1txt & Opis2txt & Opis3txt & Opis4txt & Opis5txt & vbLf
                            End If
                        End If

                        ' Action names print only with this setting at "1" and only for the price
                        ' codes tested below.
                        If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                            ' Only these VrstaCijene codes print NazivAkcije, cut to 40
                            ' characters.
                            If DatT.Rows(Slog).Item("VrstaCijene") = 11 Or DatT.Rows(Slog).Item("VrstaCijene") = 12 Or DatT.Rows(Slog).Item("VrstaCijene") = 13 Or DatT.Rows(Slog).Item("VrstaCijene") = 14 Or DatT.Rows(Slog).Item("VrstaCijene") = 15 Or DatT.Rows(Slog).Item("VrstaCijene") = 23 Or DatT.Rows(Slog).Item("VrstaCijene") = 24 Or DatT.Rows(Slog).Item("VrstaCijene") = 25 Then
                                ' On roll printers the cut to 40 is the only limit; on slips the
                                ' 40-character value is cut again to ZnakovaUredu.
                                NazivAkcije = Mid(DatT.Rows(Slog).Item("NazivAkcije"), 1, 40)
                                If IsNothing(myPrinter.ESCslip) Then
                                    Ispis = Ispis & NazivAkcije & vbLf
                                End If
                            End If
                        End If

                        ' Barcodetxt is declared inside the row, so an EAN from the previous item
                        ' never carries over.
                        Dim Barcodetxt As String = ""

                        If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                            Dim dtean As DataTable = Nothing
                            ' Only the article's main EAN (GlavniEAN = 1) is used; if there are
                            ' several, the first row is taken.
                            dtean = SelectResult(" Select EAN from EAN where IDArtikla = " & DatT.Rows(Slog).Item("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                            ' An article with no main EAN leaves Barcodetxt empty, and then only
                            ' the code, if any, is printed.
                            If dtean.Rows.Count > 0 Then
                                Barcodetxt = dtean.Rows(0).Item("EAN")
                            End If
                        End If

                        ' The code text gets the same per-row reset as the barcode text.
                        Dim sifratxt As String = ""

                        If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                            Dim sifra As DataTable = Nothing
                            ' The code costs one extra query per row and is taken from the first
                            ' row returned.
                            sifra = SelectResult(" Select Sifra from Artikli where ID = " & DatT.Rows(Slog).Item("IDArtikla"), False, Nothing)
                            ' An article with no matching Artikli row leaves sifratxt empty, so
                            ' only the barcode, if any, is printed.
                            If sifra.Rows.Count > 0 Then
                                sifratxt = sifra.Rows(0).Item("Sifra")
                            End If
                        End If

                        ' Barcode and Sifra share one line: "EAN ( Sifra )", "( Sifra )" or "EAN".
                        ' Nothing is added when both are empty. The line is written for roll and
                        ' slip printers alike, before the price line.
                        If Not Barcodetxt = "" And Not sifratxt = "" Then
                            Ispis = Ispis & Barcodetxt & " ( " & sifratxt & " )" & vbLf
                        ElseIf Barcodetxt = "" And Not sifratxt = "" Then
                            Ispis = Ispis & "( " & sifratxt & " )" & vbLf
                        ElseIf Not Barcodetxt = "" And sifratxt = "" Then
                            Ispis = Ispis & Barcodetxt & vbLf
                        End If

                        If IsNothing(myPrinter.ESCslip) Then
                            ' At exactly 40 columns the wide layout is used; 39 or fewer falls to
                            ' the narrow one.
                            If myPrinter.ZnakovaUredu >= 40 Then
                                ' Roll line layout: quantity 10, " x ", unit price 10, three
                                ' spaces and Kateg 2 make 28 columns, then the line value
                                ' right-aligned in the rest. For ZnakovaUredu = 40 the value gets
                                ' 12 columns, and the line is exactly 40 wide while the values fit
                                ' their fields.
                                Ispis = Ispis & Format(DatT.Rows(Slog).Item("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & _
                                 Format(VPC, "#,##0.00").ToString.PadLeft(10) & "   " & Kateg.ToString.PadRight(2) & Format(VPVuk, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 28) & vbLf
                                ' In grouped reads Popust is a grouping key, so every merged line
                                ' shares it, and the percentage applies to their summed value.
                                If Not DatT.Rows(Slog).Item("Popust") = 0 Then
                                    ' The discount line starts with 16 characters: 8 spaces, a
                                    ' sign, a 6-wide percent and "%". The amount follows,
                                    ' right-aligned in ZnakovaUredu - 16, and reduces to
                                    ' -Round(VPVuk * Popust / 100, 2). For VPVuk 200.00 and Popust
                                    ' 10 it shows "- 10.00%" and -20.00. A negative Popust prints
                                    ' "+" and a positive amount: Popust -5 on 100.00 gives "+
                                    ' 5.00%" and 5.00.
                                    Ispis = Ispis & "        " & IIf(DatT.Rows(Slog).Item("Popust") < 0, "+", "-") & Format(Math.Abs(DatT.Rows(Slog).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-(VPVuk - (VPVuk - Math.Round(VPVuk * DatT.Rows(Slog).Item("Popust") / 100, 2))), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            Else
                                ' Narrow roll layout: 7 + 3 + 8 + 1 + 2 = 21 columns before the
                                ' value, which gets ZnakovaUredu - 21, e.g. 11 columns on a
                                ' 32-character printer. ZnakovaUredu below 21 makes PadLeft throw,
                                ' and the Catch returns "".
                                Ispis = Ispis & Format(DatT.Rows(Slog).Item("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " x " & _
                                Format(VPC, "#,##0.00").ToString.PadLeft(8) & " " & Kateg.ToString.PadRight(2) & Format(VPVuk, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                                ' The narrow layout keeps the same 16-character discount prefix.
                                ' On a 32-character printer the amount gets 16 columns, and the
                                ' line stays 32 wide while the amount fits.
                                If Not DatT.Rows(Slog).Item("Popust") = 0 Then
                                    Ispis = Ispis & "        " & IIf(DatT.Rows(Slog).Item("Popust") < 0, "+", "-") & Format(Math.Abs(DatT.Rows(Slog).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-(VPVuk - (VPVuk - Math.Round(VPVuk * DatT.Rows(Slog).Item("Popust") / 100, 2))), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            End If
                        Else
                            ' Slip printers get name and prices on one line: the name padded to 40
                            ' plus a space (41), the 28-column price block, then the value in
                            ' ZnakovaUredu - 69. An 80-column slip leaves 11 for the value. Below
                            ' 69, PadLeft throws and the whole result becomes "".
                            Ispis = Ispis & Mid(TxtNaziv, 1, 40).ToString.PadRight(40, " ") & " " & _
                              Format((DatT.Rows(Slog).Item("Kolicina")), "#,##0.000").ToString.PadLeft(10) & " x " & _
                              Format(VPC, "#,##0.00").ToString.PadLeft(10) & "   " & Kateg.ToString.PadRight(2) & Format(VPVuk, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 41 - 28) & vbLf

                            ' Slip only: the foreign name and action name follow the price line,
                            ' each cut to ZnakovaUredu.
                            Ispis = Ispis & IIf(Not StraniNaziv = "", Mid(StraniNaziv, 1, myPrinter.ZnakovaUredu) & vbLf, "")

                            Ispis = Ispis & IIf(Not NazivAkcije = "", Mid(NazivAkcije, 1, myPrinter.ZnakovaUredu) & vbLf, "")

                            ' On slips the discount line follows the foreign and action names,
                            ' whereas on rolls it comes straight after the price line.
                            If Not DatT.Rows(Slog).Item("Popust") = 0 Then
                                Ispis = Ispis & "        " & IIf(DatT.Rows(Slog).Item("Popust") < 0, "+", "-") & Format(Math.Abs(DatT.Rows(Slog).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-(VPVuk - (VPVuk - Math.Round(VPVuk * DatT.Rows(Slog).Item("Popust") / 100, 2))), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                            End If
                        End If
                    End If
                Else
                    ' Rows with zero quantity are left out when the bill total is nonzero.
                    If DatT.Rows(Slog).Item("Kolicina") <> 0 Then
                        ' KatPDV plays the role KatPP plays in the zero-total branch. It is
                        ' declared per row, so it starts as Nothing each time.
                        Dim KatPDV As DataTable = Nothing
                        ' This is the same rate match as in the zero-total branch, including the
                        ' PoStopi rate check.
                        For Red As Integer = 0 To DatV1.Rows.Count - 1 Step 1
                            If DatV1.Rows(Red).Item("IDArtikla") = DatT.Rows(Slog).Item("IDArtikla") AndAlso (Not PoStopi OrElse DatV1.Rows(Red).Item("Stopa") = DatT.Rows(Slog).Item("Stopa")) Then
                                KatPDV = SelectResult("select kategorija,neopornapomena from porezipdv where ID=" & DatV1.Rows(Red).Item("PorezID"), False, Nothing)
                                StopaPDV = DatV1.Rows(Red).Item("Stopa")
                                Exit For
                            End If
                        Next
                        ' The VrstaPoreza = 1 rate is matched by article alone, as in the
                        ' zero-total branch.
                        For Red As Integer = 0 To DatV2.Rows.Count - 1 Step 1
                            If DatV2.Rows(Red).Item("IDArtikla") = DatT.Rows(Slog).Item("IDArtikla") Then
                                StopaPDV2 = DatV2.Rows(Red).Item("Stopa")
                                Exit For
                            End If
                        Next
                        ' Category and note follow the zero-total branch case by case.
                        If Not IsNothing(KatPDV) Then
                            If KatPDV.Rows.Count > 0 Then
                                If BezPoreza Then
                                    Kateg = ""
                                    NeoporNapomena = ""
                                Else
                                    Kateg = KatPDV.Rows(0).Item("Kategorija")
                                    NeoporNapomena = KatPDV.Rows(0).Item("neopornapomena")
                                End If
                            Else
                                Kateg = "?"
                                NeoporNapomena = ""
                            End If
                        Else
                            Kateg = ""
                            NeoporNapomena = ""
                        End If

                        ' The PP part is appended the same way, with "?" when the article has no
                        ' porezipp row.
                        KatPDV = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & DatT.Rows(Slog).Item("IDArtikla"), False, Nothing)
                        If Not KatPDV.Rows.Count = 0 Then
                            Kateg = Kateg & KatPDV.Rows(0).Item("Kategorija")
                        Else
                            Kateg = Kateg & "?"
                        End If

                        Dim fin As DataTable
                        ' This is the same fin call as in the zero-total branch: the row's own
                        ' rate columns under BezPoreza, and the rates found above otherwise.
                        If BezPoreza Then
                            fin = mIzracunajFinParametre(DatT.Rows(Slog).Item("Kolicina"), DatT.Rows(Slog).Item("UkIznos"), DatT.Rows(Slog).Item("Ambalaza"), _
                            DatT.Rows(Slog).Item("PDVStopa"), DatT.Rows(Slog).Item("PPStopa"), DatT.Rows(Slog).Item("Popust"), _
                            PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                        Else
                            fin = mIzracunajFinParametre(DatT.Rows(Slog).Item("Kolicina"), DatT.Rows(Slog).Item("UkIznos"), DatT.Rows(Slog).Item("Ambalaza"), _
                            StopaPDV, StopaPDV2, DatT.Rows(Slog).Item("Popust"), _
                            PopustG, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                        End If


                        ' These are the same values as VPC and VPVuk in the zero-total branch.
                        Dim VPCfis As Decimal = fin.Rows(0).Item("VPC")
                        ' VPVfis is both the printed line value and the base of the discount
                        ' amount below.
                        Dim VPVfis As Decimal = fin.Rows(0).Item("VPV")

                        ' The price-hidden layout here is identical to the one in the zero-total
                        ' branch.
                        If GetSetting(myEXEname, "Param", "NeIspisujCijeneVirman", "0") = "1" Then
                            TxtNaziv = Mid(DatT.Rows(Slog).Item("NazivArtikla"), 1, 30).ToString.PadRight(30)
                            If IsNothing(myPrinter.ESCslip) Then
                                Ispis = Ispis & TxtNaziv & _
                            "  " & Format((DatT.Rows(Slog).Item("Kolicina")), "#,##0.000").ToString.PadLeft(10) & vbLf
                                If Len(NeoporNapomena) > 0 Then
                                    Ispis = Ispis & NeoporNapomena & vbLf
                                End If
                            Else
                                Ispis = Ispis & Mid(TxtNaziv, 1, 40).PadRight(40, " ") & _
                                 "  " & Format((DatT.Rows(Slog).Item("Kolicina")), "#,##0.000").ToString.PadLeft(myPrinter.ZnakovaUredu - 10 - 42) & vbLf
                                If Len(NeoporNapomena) > 0 Then
                                    Ispis = Ispis & NeoporNapomena & vbLf
                                End If
                            End If

                        Else
                            ' The name is cut to ZnakovaUredu for roll printing and cut again to
                            ' 40 on the slip price line.
                            TxtNaziv = Mid((DatT.Rows(Slog).Item("NazivArtikla")), 1, myPrinter.ZnakovaUredu).ToString
                            If IsNothing(myPrinter.ESCslip) Then
                                Ispis = Ispis & TxtNaziv & vbLf
                                If Len(NeoporNapomena) > 0 Then
                                    Ispis = Ispis & NeoporNapomena & vbLf
                                End If
                            End If

                            ' Foreign-name lookup and placement work as in the zero-total branch.
                            If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                                Dim dtsn As DataTable
                                dtsn = SelectResult("Select StraniNaziv from Artikli where ID=" & DatT.Rows(Slog).Item("IDArtikla"), False, Nothing)
                                If Not Len(dtsn.Rows(0).Item("StraniNaziv")) = 0 Then
                                    StraniNaziv = Mid((dtsn.Rows(0).Item("StraniNaziv")), 1, myPrinter.ZnakovaUredu).ToString
                                    If IsNothing(myPrinter.ESCslip) Then
                                        Ispis = Ispis & StraniNaziv & vbLf
                                    End If
                                End If
                            End If

                            ' Descriptions print only on roll printers and only when Opis1 is
                            ' non-empty.
                            If IsNothing(myPrinter.ESCslip) Then
                                Opis1txt = DatT.Rows(Slog).Item("Opis1")
                                Opis2txt = DatT.Rows(Slog).Item("Opis2")
                                Opis3txt = DatT.Rows(Slog).Item("Opis3")
                                Opis4txt = DatT.Rows(Slog).Item("Opis4")
                                Opis5txt = DatT.Rows(Slog).Item("Opis5")

                                If Len(Opis1txt) > 0 Then
                                    Ispis = Ispis & Opis1txt & Opis2txt & Opis3txt & Opis4txt & Opis5txt & vbLf
                                End If
                            End If

                            ' The same eight price codes and 40-character cut apply as in the
                            ' zero-total branch.
                            If GetSetting(myEXEname, "Param", "IspisNazivaAkcije", "0") = "1" Then
                                If DatT.Rows(Slog).Item("VrstaCijene") = 11 Or DatT.Rows(Slog).Item("VrstaCijene") = 12 Or DatT.Rows(Slog).Item("VrstaCijene") = 13 Or DatT.Rows(Slog).Item("VrstaCijene") = 14 Or DatT.Rows(Slog).Item("VrstaCijene") = 15 Or DatT.Rows(Slog).Item("VrstaCijene") = 23 Or DatT.Rows(Slog).Item("VrstaCijene") = 24 Or DatT.Rows(Slog).Item("VrstaCijene") = 25 Then
                                    NazivAkcije = Mid(DatT.Rows(Slog).Item("NazivAkcije"), 1, 40)
                                    If IsNothing(myPrinter.ESCslip) Then
                                        Ispis = Ispis & NazivAkcije & vbLf
                                    End If
                                End If
                            End If

                            ' Barcode, code and their shared line follow the zero-total branch.
                            Dim Barcodetxt As String = ""
                            If GetSetting(myEXEname, "Param", "BarcodeTekstNaRacunu", "0") = "1" Then
                                Dim dtean As DataTable = Nothing
                                dtean = SelectResult(" Select EAN from EAN where IDArtikla = " & DatT.Rows(Slog).Item("IDArtikla") & " and GlavniEAN = 1", False, Nothing)
                                If dtean.Rows.Count > 0 Then
                                    Barcodetxt = dtean.Rows(0).Item("EAN")
                                End If
                            End If

                            Dim sifratxt As String = ""
                            If GetSetting(myEXEname, "Param", "SifraNaRacunu", "0") = "1" Then
                                Dim sifra As DataTable = Nothing
                                sifra = SelectResult(" Select Sifra from Artikli where ID = " & DatT.Rows(Slog).Item("IDArtikla"), False, Nothing)
                                If sifra.Rows.Count > 0 Then
                                    sifratxt = sifra.Rows(0).Item("Sifra")
                                End If
                            End If

                            If Not Barcodetxt = "" And Not sifratxt = "" Then
                                Ispis = Ispis & Barcodetxt & " ( " & sifratxt & " )" & vbLf
                            ElseIf Barcodetxt = "" And Not sifratxt = "" Then
                                Ispis = Ispis & "( " & sifratxt & " )" & vbLf
                            ElseIf Not Barcodetxt = "" And sifratxt = "" Then
                                Ispis = Ispis & Barcodetxt & vbLf
                            End If

                            ' Same roll and slip layouts and column counts as in the zero-total
                            ' branch.
                            If IsNothing(myPrinter.ESCslip) Then
                                ' For example, with ZnakovaUredu 48, the quantity, " x ", price,
                                ' three spaces and Kateg take 28 columns, and VPVfis is
                                ' right-aligned in the remaining 20.
                                If myPrinter.ZnakovaUredu >= 40 Then
                                    Ispis = Ispis & Format(DatT.Rows(Slog).Item("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " x " & Format(VPCfis, "#,##0.00").ToString.PadLeft(10) & _
                                     "   " & Kateg.ToString.PadRight(2) & Format(VPVfis, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 28) & vbLf
                                    If Not DatT.Rows(Slog).Item("Popust") = 0 Then
                                        Ispis = Ispis & "        " & IIf(DatT.Rows(Slog).Item("Popust") < 0, "+", "-") & Format(Math.Abs(DatT.Rows(Slog).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-(VPVfis - (VPVfis - Math.Round(VPVfis * DatT.Rows(Slog).Item("Popust") / 100, 2))), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                Else
                                    ' Rolls under 40 columns use the narrow layout, with the value
                                    ' right-aligned in ZnakovaUredu - 21.
                                    Ispis = Ispis & Format(DatT.Rows(Slog).Item("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " x " & Format(VPCfis, "#,##0.00").ToString.PadLeft(8) & _
                                     " " & Kateg.ToString.PadRight(2) & Format(VPVfis, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                                    If Not DatT.Rows(Slog).Item("Popust") = 0 Then
                                        Ispis = Ispis & "        " & IIf(DatT.Rows(Slog).Item("Popust") < 0, "+", "-") & Format(Math.Abs(DatT.Rows(Slog).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-(VPVfis - (VPVfis - Math.Round(VPVfis * DatT.Rows(Slog).Item("Popust") / 100, 2))), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                    End If
                                End If
                            Else
                                ' On slips the quantity starts at column 42, after the
                                ' 40-character name and a space.
                                Ispis = Ispis & Mid(TxtNaziv, 1, 40).ToString.PadRight(40, " ") & " " & _
                                  Format((DatT.Rows(Slog).Item("Kolicina")), "#,##0.000").ToString.PadLeft(10) & " x " & _
                                  Format(VPCfis, "#,##0.00").ToString.PadLeft(10) & "   " & Kateg.ToString.PadRight(2) & Format(VPVfis, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 41 - 28) & vbLf

                                ' As in the zero-total branch, the foreign name and then the
                                ' action name each get their own line after the slip price line.
                                Ispis = Ispis & IIf(Not StraniNaziv = "", Mid(StraniNaziv, 1, myPrinter.ZnakovaUredu) & vbLf, "")

                                Ispis = Ispis & IIf(Not NazivAkcije = "", Mid(NazivAkcije, 1, myPrinter.ZnakovaUredu) & vbLf, "")

                                ' The slip discount line comes after the names.
                                If Not DatT.Rows(Slog).Item("Popust") = 0 Then
                                    Ispis = Ispis & "        " & IIf(DatT.Rows(Slog).Item("Popust") < 0, "+", "-") & Format(Math.Abs(DatT.Rows(Slog).Item("Popust")), "#,##0.00").PadLeft(6, " ") & "%" & Format(-(VPVfis - (VPVfis - Math.Round(VPVfis * DatT.Rows(Slog).Item("Popust") / 100, 2))), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & vbLf
                                End If
                            End If
                        End If
                    End If
                End If

                ' Page breaks apply only to slip printers, where ESCslip is set.
                If Not IsNothing(myPrinter.ESCslip) Then
                    ' On the first page the last record index is SlipBrojRedova - 1. With
                    ' SlipBrojRedova 15 that is 14, and after one break it becomes 29.
                    If BrStranice = 0 Then
                        ZadnjiRed = myPrinter.SlipBrojRedova - 1
                    Else
                        ' For BrStranice = 0 this gives the same value as the line above; both
                        ' reduce to SlipBrojRedova * (BrStranice + 1) - 1.
                        ZadnjiRed = myPrinter.SlipBrojRedova * (BrStranice + 1) - 1
                    End If
                    ' Page breaks count item records (Slog), not printed lines, so a slip page
                    ' holds SlipBrojRedova items however many extra lines each one adds (foreign
                    ' name, action name, discount, barcode). With SlipBrojRedova = 20 the break
                    ' follows Slog 19, 39, 59. Rows skipped for zero quantity still count. No
                    ' break is added after the last row unless it falls exactly on such a
                    ' boundary.
                    If Slog = ZadnjiRed Then
                        BrStranice += 1
                        ' The break block is a dashed rule ZnakovaUredu wide, the page label with
                        ' the page number (1 for the first break), the slip end sequence from
                        ' ESCSlipKrajPapira, then FeedSlipHeader + 3 line feeds.
                        For Red As Integer = 1 To myPrinter.ZnakovaUredu
                            ' A ZnakovaUredu of 0 or less writes no dashes, only the line feed
                            ' that follows.
                            Ispis = Ispis & "-"
                        Next
                        Ispis = Ispis & vbLf
                        ' My.Resources.Stranica is joined directly to the number, so any space
                        ' between label and number must be part of the resource text.
                        Ispis = Ispis & My.Resources.Stranica & BrStranice & vbLf
                        ' ESC2String's output is placed inline in Ispis, so the caller sends
                        ' control codes and text in one string.
                        Ispis = Ispis & ESC2String(myPrinter.ESCSlipKrajPapira)
                        ' With FeedSlipHeader 2 this writes 5 line feeds; a FeedSlipHeader of -3
                        ' or less writes none.
                        For Red As Integer = 1 To myPrinter.FeedSlipHeader + 3 Step 1
                            Ispis = Ispis & vbLf
                        Next
                    End If
                End If
            Next
            ' Every item line ends in vbLf. The result is "" when DatT has no rows.
            Return Ispis
        Catch ex As Exception
            ' Partial text in Ispis is discarded. The caller cannot tell this "" from a bill with
            ' no printable rows or from the RacuniRAWIspis = "0" path.
            moj_msgbox(ex.Message, My.Resources.Ispis_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return ""
        End Try
    End Function
End Module
