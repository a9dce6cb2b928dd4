' Produces the closing text of a sales document for a printer that takes raw text and escape
' codes. The text covers discount and increase summaries, totals, an optional second-currency
' total, payments, a VAT notice, a tax recap, exemption text and return fees. All data comes from
' SQL run through SelectResult against one of two table sets, chosen per call. Layout depends on
' module-level state: myPrinter for line width and bold codes, mSUSPDV, Moneta, and registry
' settings read with GetSetting. Output is built into one string in print order. On the Virman
' path each item goes through mIzracunajFinParametre, and the printed figures are rebuilt from its
' results.
Partial Module modPOSIspisi


    ''' <summary>
    ''' Builds the closing part of document IDRačuna from its stored rows and returns it as one
    ''' string. Zakljuceni selects the MPR* tables instead of the Racuni* ones in every query.
    ''' Virman switches to a path that recomputes item bases and prints a VPC total and the Virman
    ''' amount. BezPoreza changes which rates that computation uses and adds exemption text. mKupac
    ''' adds the customer's contract number. ne_ispisuj_poreze suppresses the VPC total and tax
    ''' recap, but for Virman it is later replaced from the payment type.
    ''' </summary>
    Function IspisKrajaRačuna(ByVal IDRačuna As Long, Optional ByVal Virman As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal BezPoreza As Boolean = False, Optional ByVal mKupac As Long = 0, Optional ByVal ne_ispisuj_poreze As Boolean = False) As String
        ' When the RacuniRAWIspis setting is "0", the output goes through IspisKrajaRačunaWIN
        ' instead and this function returns an empty string, so a caller appending the result adds
        ' nothing.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            IspisKrajaRačunaWIN(IDRačuna, Virman, Zakljuceni, BezPoreza, mKupac, ne_ispisuj_poreze)
            Return ""
        End If
        Dim Art_Kategorije_Popusta As System.Data.DataTable = Nothing
        Dim PorezArt As System.Data.DataTable = Nothing
        Dim StavkaIspis As System.Data.DataTable = Nothing
        Dim PlacanjaIspis As System.Data.DataTable = Nothing
        Dim Uk_Iznos As Decimal = 0D
        Dim Uk_Popusta As Decimal
        Dim pBezPDV As Decimal = 0D
        Dim pPDV As Decimal = 0D
        Dim PdvID As Integer = 0
        Dim OslobodjenjeTable As System.Data.DataTable = Nothing
        Dim PorukaOPoreskojOslobodjenju As System.Data.DataTable = Nothing
        Dim PDV_Tip As System.Data.DataTable = Nothing
        Dim Iznos_Naknada As System.Data.DataTable = Nothing
        Dim mSS As String = ""
        Dim UkIznBezPoreza As Decimal = 0D
        Dim pPovecanjeStavaka As Decimal = 0
        Dim PovecanjeRacuna As Decimal = 0
        Dim IznosBezPopusta As Decimal = 0
        Dim UkIzno_Ambalaza As Decimal = 0
        Dim Iz_Ambalaza As Decimal = 0
        Dim Ib_Ambalaze As Decimal = 0
        Dim Fin_Param As System.Data.DataTable = Nothing
        Dim mPorezi As System.Data.DataTable = Nothing
        Dim rr As Integer
        Dim ub As Integer
        Dim i As Integer
        Dim uk As Integer


        ' With NeIspisujCijeneVirman set to "1" and Virman true, the whole result is one rule of
        ' ZnakovaUredu "=" characters plus a line feed, and no query runs.
        If GetSetting(myEXEname, "Param", "NeIspisujCijeneVirman", "0") = "1" And Virman Then
            For rr = 1 To myPrinter.ZnakovaUredu
                mSS = mSS & "="
            Next
            mSS = mSS & vbLf
            Return mSS
        End If
        ' Tecaj stays 1 and DrugaValuta stays empty unless KoristiDruguValutu is "1"; the
        ' second-currency lines below are guarded by the same setting.
        Dim Tecaj As Decimal = 1D
        Dim DrugaValuta As String = ""
        Dim dt_tmp As System.Data.DataTable = Nothing
        ' The rate and currency code are read from the document's own row in MPRGlava or RacuniG,
        ' not from any current rate table.
        If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
            If Zakljuceni Then
                dt_tmp = SelectResult("Select Tecaj, DrugaValuta from MPRGlava where ID=" & IDRačuna, False, Nothing)
            Else
                dt_tmp = SelectResult("Select Tecaj, DrugaValuta from RacuniG where ID=" & IDRačuna, False, Nothing)
            End If
            Tecaj = dt_tmp.Rows(0)("Tecaj")
            DrugaValuta = dt_tmp.Rows(0)("DrugaValuta")
        End If

        ' This query and the currency query above run before the Try. A missing document row
        ' therefore raises an error to the caller instead of producing an empty result.
        If Zakljuceni Then
            OslobodjenjeTable = SelectResult("Select PDVOslID from MPRGlava where ID=" & IDRačuna, False, Nothing)
        Else
            OslobodjenjeTable = SelectResult("Select PDVOslID from RacuniG where ID=" & IDRačuna, False, Nothing)
        End If

        PdvID = OslobodjenjeTable.Rows(0)("PDVOslID")
        Dim DdTable As System.Data.DataTable = Nothing
        ' Everything from here to the end runs inside a Try whose Catch returns an empty string.
        ' Any failed query, missing first row or failed conversion below yields an empty footer.
        Try


            ' DdTable sums the payment rows, and ISNULL makes that sum 0 when there are none. For
            ' Virman, PorezArt holds the summed item Iznos together with the document-level
            ' Popust.
            If Virman Then
                If Zakljuceni Then
                    DdTable = SelectResult(" Select isnull(SUM(MprPlacanja.Iznos),0) as Iznos from MprPlacanja WHERE MprPlacanja.ID=" & IDRačuna, False, Nothing)
                    PorezArt = SelectResult("Select sum(MPRStavke.Iznos) as Iznos, MPRGlava.Popust from MprStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & IDRačuna & " group by MPRGlava.Popust", False, Nothing)
                Else
                    DdTable = SelectResult(" Select isnull(SUM(RacuniP.Iznos),0) as Iznos from RacuniP WHERE RacuniP.ID=" & IDRačuna, False, Nothing)
                    PorezArt = SelectResult("Select sum(RacuniS.Iznos) as Iznos, RacuniG.Popust from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & IDRačuna & " group by RacuniG.Popust", False, Nothing)
                End If
            Else
                If Zakljuceni Then
                    DdTable = SelectResult(" Select isnull(SUM(MprPlacanja.Iznos),0) as Iznos from MprPlacanja WHERE MprPlacanja.ID=" & IDRačuna, False, Nothing)
                    ' Iznos is the item total after each item's own Popust percentage, and
                    ' IznosBezPopusta is the same total at full MPC. Because the query groups by
                    ' the document Popust, a document with no item rows returns no row, and
                    ' Rows(0) below then falls into the Catch.
                    Art_Kategorije_Popusta = SelectResult("Select sum(MPRStavke.Kolicina*MPRStavke.MPC*(1-(MPRStavke.Popust/100))) as Iznos, MPRGlava.Popust, sum(MPRStavke.Kolicina*MPRStavke.MPC) as IznosBezPopusta from MPRStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & IDRačuna & " group by MPRGlava.Popust", False, Nothing)
                    ' Pop rebuilds each item's discount from its stored Iznos: divide by (1 -
                    ' Popust/100), round, multiply by Popust/100, round again, then sum. Example:
                    ' Iznos 90 at Popust 10 gives 90 / 0.9 = 100.00 and a discount of 10.00. At
                    ' Popust 100 the divisor would be 0, so 1 is used. A negative Popust gives a
                    ' negative Pop.
                    PDV_Tip = SelectResult(" Select round(SUM(x.Pop),2) as Pop From (Select round((round(Iznos / case when (1-(Popust/100))=0 then 1 else (1-(Popust/100)) end ,2)*Popust/100),2) as Pop from MprStavke where ID=" & IDRačuna & ")x", False, Nothing)
                Else
                    DdTable = SelectResult(" Select isnull(SUM(RacuniP.Iznos),0) as Iznos from RacuniP WHERE RacuniP.ID=" & IDRačuna, False, Nothing)
                    ' Unlike the MPR query, this one aggregates without GROUP BY and takes MAX of
                    ' the document Popust. It therefore returns one row even with no items, with
                    ' NULL sums in that case.
                    Art_Kategorije_Popusta = SelectResult("Select sum(RacuniS.Kolicina * RacuniS.MPC * (1-RacuniS.Popust/100)) as Iznos, max(RacuniG.Popust) Popust, sum(RacuniS.Kolicina * RacuniS.MPC) as IznosBezPopusta from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & IDRačuna, False, Nothing)
                    PDV_Tip = SelectResult(" Select round(SUM(x.Pop),2) as Pop From (Select round((round(Iznos / case when (1-Popust/100)=0 then 1 else (1-Popust/100) end ,2) * Popust/100),2) as Pop from RacuniS where ID=" & IDRačuna & ")x", False, Nothing)
                End If
            End If


            Dim RacUkPopusta As Decimal = 0D

            ' Uk_Iznos starts as the payment total on both paths. Virman keeps only the document
            ' Popust percentage here, because its amount is worked out after the item loop from
            ' computed bases.
            If Virman Then
                Uk_Iznos = DdTable.Rows(0)("Iznos")
                If PorezArt.Rows(0)("Popust") <> 0 Then
                    RacUkPopusta = PorezArt.Rows(0)("Popust")
                Else
                    PovecanjeRacuna = 0
                    RacUkPopusta = 0
                End If
            Else
                Uk_Iznos = DdTable.Rows(0)("Iznos")
                If Art_Kategorije_Popusta.Rows(0)("Popust") <> 0 Then
                    ' The document-level amount is a percentage of the already item-discounted
                    ' total, rounded half away from zero to cents. Example: Iznos 200.00 at Popust
                    ' 5 gives 10.00. At Popust -5 it gives -10.00, which is later printed as an
                    ' increase.
                    PovecanjeRacuna = Math.Round((Art_Kategorije_Popusta.Rows(0)("Iznos") * Art_Kategorije_Popusta.Rows(0)("Popust")) / 100, 2, MidpointRounding.AwayFromZero)
                Else
                    PovecanjeRacuna = 0
                End If
                ' SUM over no item rows returns NULL, which is treated as no item-level discount.
                If IsDBNull(PDV_Tip.Rows(0)("Pop")) Then
                    pPovecanjeStavaka = 0
                Else
                    pPovecanjeStavaka = PDV_Tip.Rows(0)("Pop")
                End If
                IznosBezPopusta = Art_Kategorije_Popusta.Rows(0)("IznosBezPopusta")
            End If
            Iz_Ambalaza = 0
            Ib_Ambalaze = 0
            UkIzno_Ambalaza = 0
            ' Virman path: items are regrouped by article, price and the other listed columns, so
            ' each group is passed once to mIzracunajFinParametre. The Ambalaza accumulators are
            ' reset before the loop.
            If Virman Then
                If Zakljuceni Then
                    StavkaIspis = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, 0 as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,UkIznos,PDVStopa,PPStopa from MprStavke where MprStavke.ID = " & IDRačuna & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije,Ambalaza,UkIznos,PDVStopa,PPStopa", False, Nothing)
                Else
                    StavkaIspis = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,UkIznos,PDVStopa,PPStopa from RacuniS where RacuniS.ID = " & IDRačuna & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije,Ambalaza,UkIznos,PDVStopa,PPStopa", False, Nothing)
                End If
                If Zakljuceni Then
                    ' mPorezi holds the rates of tax rows with VrstaPoreza 0, and PDV_Tip is
                    ' reused for those with VrstaPoreza 1. Both are keyed by IDArtikla for the
                    ' lookups in the loop.
                    mPorezi = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa", False, Nothing)
                    PDV_Tip = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 1 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa", False, Nothing)
                Else
                    mPorezi = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa", False, Nothing)
                    PDV_Tip = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 1 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa", False, Nothing)
                End If
                ' pBezPDV and pPDV are reset for each grouped item, so an article with no tax row
                ' of a kind is computed with rate 0 for that kind.
                For ub = 0 To StavkaIspis.Rows.Count - 1
                    pBezPDV = 0D
                    pPDV = 0D
                    Iznos_Naknada = Nothing
                    ' Only the first matching row is used; a second rate of the same kind for one
                    ' article is ignored.
                    For uk = 0 To mPorezi.Rows.Count - 1
                        If mPorezi.Rows(uk)("IDArtikla") = StavkaIspis.Rows(ub)("IDArtikla") Then
                            Iznos_Naknada = SelectResult("select kategorija from porezipdv where ID=" & mPorezi.Rows(uk)("PorezID"), False, Nothing)
                            pBezPDV = mPorezi.Rows(uk)("Stopa")
                            Exit For
                        End If
                    Next
                    For i = 0 To PDV_Tip.Rows.Count - 1
                        If PDV_Tip.Rows(i)("IDArtikla") = StavkaIspis.Rows(ub)("IDArtikla") Then
                            pPDV = PDV_Tip.Rows(i)("Stopa")
                            Exit For
                        End If
                    Next

                    ' With BezPoreza the rates stored on the item row (PDVStopa, PPStopa) are
                    ' passed; otherwise the rates just looked up are passed. mSUSPDV is passed as
                    ' a Boolean, True for any non-zero value.
                    If BezPoreza Then
                        Fin_Param = mIzracunajFinParametre(StavkaIspis.Rows(ub)("Kolicina"), StavkaIspis.Rows(ub)("UkIznos"), StavkaIspis.Rows(ub)("Ambalaza"), StavkaIspis.Rows(ub)("PDVStopa"), StavkaIspis.Rows(ub)("PPStopa"), StavkaIspis.Rows(ub)("Popust"), RacUkPopusta, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    Else
                        Fin_Param = mIzracunajFinParametre(StavkaIspis.Rows(ub)("Kolicina"), StavkaIspis.Rows(ub)("UkIznos"), StavkaIspis.Rows(ub)("Ambalaza"), pBezPDV, pPDV, StavkaIspis.Rows(ub)("Popust"), RacUkPopusta, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    End If


                    ' Only the first row of the returned table is read. Osnovica is summed into
                    ' Uk_Popusta, which is the running base total later printed as the VPC total.
                    ' UkIznBezPoreza is overwritten on each pass.
                    UkIznBezPoreza = Fin_Param.Rows(0)("VPC")
                    Uk_Popusta = Uk_Popusta + Fin_Param.Rows(0)("Osnovica")
                    Iz_Ambalaza = Iz_Ambalaza + StavkaIspis.Rows(ub)("Ambalaza")
                    ' The item-level amount is recomputed per item as VPV times the item Popust
                    ' percentage, rounded half away from zero. On this path pPovecanjeStavaka is 0
                    ' before the loop.
                    pPovecanjeStavaka = pPovecanjeStavaka + Math.Round(Fin_Param.Rows(0)("VPV") * StavkaIspis.Rows(ub)("Popust") / 100, 2, MidpointRounding.AwayFromZero)
                Next

                ' The document-level amount is grossed up from the summed bases as base / (1 -
                ' p/100) minus base. Example: 90.00 at 10 gives 100.00 - 90.00 = 10.00, and at -10
                ' it gives 81.82 - 90.00 = -8.18. This two-argument Math.Round rounds midpoints to
                ' even. At exactly 100 the payment total is used instead, avoiding a zero divisor.
                If RacUkPopusta <> 0 Then
                    If RacUkPopusta = 100 Then
                        PovecanjeRacuna = Uk_Iznos
                    Else
                        PovecanjeRacuna = Math.Round(Uk_Popusta / (1 - (RacUkPopusta / 100)), 2) - Uk_Popusta
                    End If
                End If

                ' A dashed rule introduces the discount lines when any amount is non-zero;
                ' otherwise a double rule follows the items directly.
                If pPovecanjeStavaka <> 0 Or PovecanjeRacuna <> 0 Then
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "-"
                    Next
                    mSS = mSS & vbLf
                Else
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' The sign chooses the wording: a negative amount prints as its absolute value
                ' under an increase label, a positive one under a discount label. Drzava "2"
                ' switches to a second set of labels. The amount is padded to ZnakovaUredu - 18,
                ' which reserves 18 columns for the label.
                If pPovecanjeStavaka < 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & My.Resources.POVEČANJE & Format(Math.Abs(pPovecanjeStavaka), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    Else
                        mSS = mSS & My.Resources.POVEĆANJE_STAVAKA & Format(Math.Abs(pPovecanjeStavaka), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf

                ElseIf pPovecanjeStavaka > 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & My.Resources.POPUST2 & Format(pPovecanjeStavaka, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    Else
                        mSS = mSS & My.Resources.POPUST_STAVAKA & Format(pPovecanjeStavaka, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' The subtotal appears only when both an item-level and a document-level amount
                ' are non-zero; it is the summed bases plus the document-level amount.
                If (pPovecanjeStavaka < 0 Or pPovecanjeStavaka > 0) And (PovecanjeRacuna < 0 Or PovecanjeRacuna > 0) Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & "VMESNI SEŠTEVEK:" & Format(Math.Round(Uk_Popusta + PovecanjeRacuna, 2), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 16) & vbLf
                    Else
                        mSS = mSS & My.Resources.MEĐUZBROJ & Format(Math.Round(Uk_Popusta + PovecanjeRacuna, 2), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' Only the increase wording depends on Drzava; a positive amount uses
                ' POPUST_RAČUNA for every Drzava value.
                If PovecanjeRacuna < 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & My.Resources.POVEČANJE_RAČUNA & Format(Math.Abs(PovecanjeRacuna), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                    Else
                        mSS = mSS & My.Resources.POVEĆANJE_RAČUNA & Format(Math.Abs(PovecanjeRacuna), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                ElseIf PovecanjeRacuna > 0 Then
                    mSS = mSS & My.Resources.POPUST_RAČUNA & Format(PovecanjeRacuna, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' The VPC total is printed without a line feed because the shared rule below
                ' starts with one. This check still reads the caller's ne_ispisuj_poreze; the
                ' Virman override happens further down.
                If Not ne_ispisuj_poreze Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & "SKUPAJ VPC:" & Format(Uk_Popusta, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 11)
                    Else
                        mSS = mSS & My.Resources.UKUPNO_VPC & Format(Uk_Popusta, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 11)
                    End If
                End If

            Else
                ' Non-Virman path: when any discount or increase exists, the full-price total is
                ' printed first between dashed rules, ahead of the amounts taken off it.
                If Not (pPovecanjeStavaka = 0) Or PovecanjeRacuna <> 0 Then

                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "-"
                    Next
                    mSS = mSS & vbLf
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & "ZNESEK BREZ POPUSTA:" & Format(Math.Abs(IznosBezPopusta), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 20) & vbLf
                    Else
                        mSS = mSS & My.Resources.IZNOS_BEZ_POPUSTA & Format(Math.Abs(IznosBezPopusta), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "-"
                    Next
                    mSS = mSS & vbLf
                Else
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' Same sign rule as on the Virman path, except a positive item discount uses
                ' POPUST_STAVAKA for every Drzava value.
                If pPovecanjeStavaka < 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & My.Resources.POVEČANJE & Format(Math.Abs(pPovecanjeStavaka), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    Else
                        mSS = mSS & My.Resources.POVEĆANJE_STAVAKA & Format(Math.Abs(pPovecanjeStavaka), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                ElseIf pPovecanjeStavaka > 0 Then
                    mSS = mSS & My.Resources.POPUST_STAVAKA & Format(pPovecanjeStavaka, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' The subtotal is the item-discounted total before the document-level amount,
                ' printed as an absolute value.
                If (pPovecanjeStavaka < 0 Or pPovecanjeStavaka > 0) And (PovecanjeRacuna < 0 Or PovecanjeRacuna > 0) Then
                    If Virman Then
                        mSS = mSS & My.Resources.MEĐUZBROJ & Format(Math.Abs(PorezArt.Rows(0)("Iznos")), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                    Else
                        mSS = mSS & My.Resources.MEĐUZBROJ & Format(Math.Abs(Art_Kategorije_Popusta.Rows(0)("Iznos")), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If


                ' The document-level line uses the same labels for every Drzava value on this
                ' path.
                If PovecanjeRacuna < 0 Then
                    mSS = mSS & My.Resources.POVEĆANJE_RAČUNA & Format(Math.Abs(PovecanjeRacuna), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                ElseIf PovecanjeRacuna > 0 Then
                    mSS = mSS & My.Resources.POPUST_RAČUNA & Format(PovecanjeRacuna, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If

                ' The total printed is the payment sum, not the item sum. On lines of 40 or more
                ' characters it is wrapped in the bold escape codes and padded against half the
                ' width. With 48 characters and a three-letter Moneta, the pad is 48 / 2 - 7 - 3 =
                ' 14. The division yields a Double converted to Integer, so width 41 gives 10.5,
                ' which rounds to 10.
                If myPrinter.ZnakovaUredu >= 40 Then
                    mSS = mSS & ESC2String(myPrinter.ESCBold) & My.Resources.UKUPNO4 & Moneta & Format(Uk_Iznos, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 7 - Len(Moneta)) & ESC2String(myPrinter.ESCUnBold)
                Else
                    mSS = mSS & My.Resources.UKUPNO4 & Moneta & Format(Uk_Iznos, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 7 - Len(Moneta))
                End If

            End If

            ' Both paths meet here: the pending line is ended and a double rule is drawn.
            mSS = mSS & vbLf
            For rr = 1 To myPrinter.ZnakovaUredu
                mSS = mSS & "="
            Next
            mSS = mSS & vbLf
            If Not Virman Then
                ' The second-currency total divides the payment total by Tecaj and labels it with
                ' the first three characters of DrugaValuta, padded to three. Example: 150.00 at
                ' Tecaj 7.5 prints 20.00. A zero Tecaj raises a division error, which ends in the
                ' Catch. The bold variant pads against half the width, like the main total.
                If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then

                    If (GetSetting(myEXEname, "Param", "DrugaValutaBold", "0") = "1") Then
                        mSS = mSS & ESC2String(myPrinter.ESCBold) & My.Resources.TOTAL & Mid(DrugaValuta, 1, 3).PadLeft(3, " ") & ":" & Format(Uk_Iznos / Tecaj, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 10) & ESC2String(myPrinter.ESCUnBold) & vbLf
                    Else
                        mSS = mSS & My.Resources.TOTAL & Mid(DrugaValuta, 1, 3).PadLeft(3, " ") & ":" & Format(Uk_Iznos / Tecaj, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                    End If
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                End If
            End If
            If Not Virman Then
                If Zakljuceni Then
                    ' The LEFT JOIN keeps payments whose IDPlacanja has no VrstePlacanja row;
                    ' their NULL Naziv prints as an empty name.
                    PlacanjaIspis = SelectResult(" Select MprPlacanja.IDPlacanja,MprPlacanja.Iznos,VrstePlacanja.Naziv, MprPlacanja.Datum, MprPlacanja.BrojRata from MprPlacanja LEFT JOIN VrstePlacanja on MprPlacanja.IDPlacanja=VrstePlacanja.ID WHERE MprPlacanja.ID=" & IDRačuna, False, Nothing)
                Else
                    PlacanjaIspis = SelectResult(" Select RacuniP.IDPlacanja,RacuniP.Iznos,VrstePlacanja.Naziv, RacuniP.Datum, RacuniP.BrojRata from RacuniP LEFT JOIN VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID WHERE RacuniP.ID=" & IDRačuna, False, Nothing)
                End If

                ' Each payment prints its name left-aligned and its amount right-aligned in the
                ' last 10 columns.
                For rr = 0 To PlacanjaIspis.Rows.Count - 1
                    ' A BrojRata other than empty or "00" adds a second line with that value and
                    ' the payment Datum as dd.MM.yyyy.
                    If PlacanjaIspis.Rows(rr)("BrojRata") <> "" And PlacanjaIspis.Rows(rr)("BrojRata") <> "00" Then
                        mSS = mSS & PlacanjaIspis.Rows(rr)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 10) & Format(PlacanjaIspis.Rows(rr)("Iznos"), "#,##0.00").ToString.PadLeft(10) & vbLf
                        mSS = mSS & "( Rata " & PlacanjaIspis.Rows(rr)("BrojRata") & " - " & Format(PlacanjaIspis.Rows(rr)("Datum"), "dd.MM.yyyy") & " )" & vbLf
                    Else
                        mSS = mSS & PlacanjaIspis.Rows(rr)("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 10) & Format(PlacanjaIspis.Rows(rr)("Iznos"), "#,##0.00").ToString.PadLeft(10) & vbLf
                    End If
                Next
                PlacanjaIspis = Nothing

                For rr = 1 To myPrinter.ZnakovaUredu
                    mSS = mSS & "-"
                Next
                mSS = mSS & vbLf
            End If

            '------------------------------Poruka Pdv------------------------------------

            If mSUSPDV = 0 Then
                ' With mSUSPDV 0 a notice is printed, its text taken from a setting with a
                ' resource string as the fallback. The flag tested here chooses between the
                ' resource heading plus PorukaNijeUSUSPDV and the PorukaNijeUSUSPDV_EU text alone.
                If Prije_01072013 Then
                    mSS = mSS & My.Resources.OBVEZNIK_NIJE_U_SUSTAVU_PDV & vbLf & GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_) & vbLf & vbLf
                Else
                    mSS = mSS & GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_) & vbLf & vbLf
                End If
            End If

            ' -------------------- Ispis Porezne Tablice---------------------------------------

            If Virman Then
                ' For Virman, ne_ispisuj_poreze is overwritten with the naknadno_fakturiranje flag
                ' of the first payment's type, so the recap and exemption text follow the payment
                ' type. A Virman document without payment rows fails here into the Catch.
                Dim neOP As System.Data.DataTable = Nothing
                If Zakljuceni Then
                    neOP = SelectResult("select VrstePlacanja.naknadno_fakturiranje from VrstePlacanja inner join MprPlacanja on MprPlacanja.IDPlacanja = VrstePlacanja.ID  where MprPlacanja.ID = " & IDRačuna, False, Nothing)
                Else
                    neOP = SelectResult("select VrstePlacanja.naknadno_fakturiranje from VrstePlacanja inner join RacuniP on RacuniP.IDPlacanja = VrstePlacanja.ID  where racuniP.ID = " & IDRačuna, False, Nothing)
                End If
                ne_ispisuj_poreze = neOP.Rows(0)("naknadno_fakturiranje")
            End If

            If Not ne_ispisuj_poreze Then
                If Zakljuceni Then
                    ' Tax rows are summed per VrstaPoreza, rate and Neoporezivo flag, in ascending
                    ' rate order, so each rate prints once with its total base and tax.
                    PorezArt = SelectResult("SELECT MPRPorezi.Stopa, SUM(MPRPorezi.Osnovica) AS Osn, SUM(MPRPorezi.IznosPoreza) AS Porez, MPRPorezi.VrstaPoreza,MPRPorezi.Neoporezivo FROM MPRPorezi WHERE MPRPorezi.ID =" & IDRačuna & " GROUP BY MPRPorezi.VrstaPoreza, MPRPorezi.Stopa,MPRPorezi.Neoporezivo ORDER BY MPRPorezi.Stopa", False, Nothing)
                Else
                    PorezArt = SelectResult("SELECT RacuniPorezi.Stopa, SUM(RacuniPorezi.Osnovica) AS Osn, SUM(RacuniPorezi.IznosPoreza) AS Porez, RacuniPorezi.VrstaPoreza,RacuniPorezi.Neoporezivo FROM RacuniPorezi WHERE RacuniPorezi.ID =" & IDRačuna & " GROUP BY RacuniPorezi.VrstaPoreza, RacuniPorezi.Stopa,RacuniPorezi.Neoporezivo ORDER BY RacuniPorezi.Stopa", False, Nothing)
                End If

                ' The recap heading is printed only when at least one tax row exists; Drzava "2"
                ' selects a different heading.
                If PorezArt.Rows.Count > 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & "PREGLED DAVKA:" & vbCrLf
                    Else
                        mSS = mSS & My.Resources.REKAPITULACIJA_POREZA & vbCrLf
                    End If
                End If
                ' Each recap line is built in full, then left-padded to ZnakovaUredu so it sits
                ' right-aligned. The rate takes 5 columns, and base and tax take 9 each, rounded
                ' to cents. VrstaPoreza 1 rows print with a "+" marker and the PP label. Other
                ' rows print only when mSUSPDV is non-zero: as a PDV line prefixed by
                ' PDVKategorija of the rate, or under NEOPOREZIVO when flagged.
                For rr = 0 To PorezArt.Rows.Count - 1
                    ' Line width picks the long (_Osn, _Por) or short (_O, _P) labels; the
                    ' BezPoreza and non-BezPoreza branches inside build identical lines.
                    If myPrinter.ZnakovaUredu >= 40 Then
                        If Not BezPoreza Then
                            If PorezArt.Rows(rr)("VrstaPoreza") = 1 Then
                                mSS = mSS & ("+".ToString.PadRight(2) & My.Resources.PP & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                mSS = mSS & vbLf
                            Else
                                If mSUSPDV <> 0 Then
                                    If PorezArt.Rows(rr)("Neoporezivo") = False Then
                                        mSS = mSS & (PDVKategorija(PorezArt.Rows(rr)("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    Else
                                        mSS = mSS & (My.Resources.NEOPOREZIVO & My.Resources._Osn & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    End If
                                End If
                            End If
                        Else
                            If PorezArt.Rows(rr)("VrstaPoreza") = 1 Then
                                mSS = mSS & ("+".ToString.PadRight(2) & My.Resources.PP & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                mSS = mSS & vbLf
                            Else
                                If mSUSPDV <> 0 Then
                                    If PorezArt.Rows(rr)("Neoporezivo") = False Then
                                        mSS = mSS & (PDVKategorija(PorezArt.Rows(rr)("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    Else
                                        mSS = mSS & (My.Resources.NEOPOREZIVO & My.Resources._Osn & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If Not BezPoreza Then
                            If PorezArt.Rows(rr)("VrstaPoreza") = 1 Then
                                mSS = mSS & ("+".ToString.PadRight(2) & My.Resources.PP & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                mSS = mSS & vbLf
                            Else
                                If mSUSPDV <> 0 Then
                                    If PorezArt.Rows(rr)("Neoporezivo") = False Then
                                        mSS = mSS & (PDVKategorija(PorezArt.Rows(rr)("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    Else
                                        mSS = mSS & (My.Resources.NEOPOREZIVO & My.Resources._O & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    End If
                                End If
                            End If
                        Else
                            If PorezArt.Rows(rr)("VrstaPoreza") = 1 Then
                                mSS = mSS & ("+".ToString.PadRight(2) & My.Resources.PP & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                mSS = mSS & vbLf
                            Else
                                If mSUSPDV <> 0 Then
                                    If PorezArt.Rows(rr)("Neoporezivo") = False Then
                                        mSS = mSS & (PDVKategorija(PorezArt.Rows(rr)("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(PorezArt.Rows(rr)("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    Else
                                        mSS = mSS & (My.Resources.NEOPOREZIVO & My.Resources._O & Format(Math.Round(PorezArt.Rows(rr)("Osn"), 2), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(Math.Round(PorezArt.Rows(rr)("Porez"), 2), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu)
                                        mSS = mSS & vbLf
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next
                'Ispis Teksta Na osnovu PDV Oslobodjenja

                If BezPoreza Then
                    ' The exemption text is looked up by the PDVOslID read at the start. A missing
                    ' row leaves it empty, but the blank line and line feed are still printed.
                    ' This runs only when the recap is printed.
                    OslobodjenjeTable = SelectResult("Select Opis from PDVOslobodjenja where ID=" & PdvID, False, Nothing)
                    Dim PorukaOslobodj As String = ""
                    If OslobodjenjeTable.Rows.Count > 0 Then
                        PorukaOslobodj = OslobodjenjeTable.Rows(0)("Opis")
                    End If
                    ' For Virman with a non-zero mKupac, the customer's BrojUgovora follows the
                    ' exemption text when it is non-empty; otherwise Adresar is not queried.
                    If Virman And mKupac <> 0 Then
                        PorukaOPoreskojOslobodjenju = SelectResult("Select BrojUgovora from Adresar where ID=" & mKupac, False, Nothing)
                        mSS = mSS & vbLf
                        mSS = mSS & PorukaOslobodj & vbLf
                        If PorukaOPoreskojOslobodjenju.Rows(0)("BrojUgovora") <> "" Then
                            mSS = mSS & My.Resources.BROJ_UGOVORA & PorukaOPoreskojOslobodjenju.Rows(0)("BrojUgovora") & vbLf
                        End If
                    Else
                        mSS = mSS & vbLf
                        mSS = mSS & PorukaOslobodj & vbLf
                    End If
                End If
            End If

            ' The return fee is quantity times Ambalaza summed over all items of the document, and
            ' it is printed only when non-zero.
            If Zakljuceni Then
                Iznos_Naknada = SelectResult("Select sum(kolicina*Ambalaza) as Amb from MprStavke where ID=" & IDRačuna, False, Nothing)
            Else
                Iznos_Naknada = SelectResult("Select sum(kolicina*Ambalaza) as Amb from RacuniS where ID=" & IDRačuna, False, Nothing)
            End If
            If Iznos_Naknada.Rows(0)("Amb") <> 0 Then
                mSS = mSS & My.Resources.Povratna_naknada & Format(Iznos_Naknada.Rows(0)("Amb"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
            End If

            ' For Virman, the amount printed is recomputed from the items as their Iznos sum less
            ' the document Popust percentage, unrounded. Example: 200.00 at 5 gives 190.00, and at
            ' -5 it gives 210.00. If the sum is NULL, the payment total from the start is kept.
            If Virman Then
                If Zakljuceni Then
                    PorezArt = SelectResult("Select sum(MPRStavke.Iznos) as Iznos, MPRGlava.Popust from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID where MPRGlava.ID=" & IDRačuna & " group by MPRGlava.Popust", False, Nothing)
                Else
                    PorezArt = SelectResult("Select sum(RacuniS.Iznos) as Iznos, RacuniG.Popust from RacuniS inner join RacuniG on RacuniG.ID = RacuniS.ID where RacuniG.ID=" & IDRačuna & " group by RacuniG.Popust", False, Nothing)
                End If
                If Not IsDBNull(PorezArt.Rows(0)("Iznos")) Then
                    Uk_Iznos = PorezArt.Rows(0)("Iznos") - ((PorezArt.Rows(0)("Iznos") * PorezArt.Rows(0)("Popust")) / 100)
                End If
                PorezArt = Nothing
                For rr = 1 To myPrinter.ZnakovaUredu
                    mSS = mSS + "="
                Next
                mSS = mSS + vbLf

                ' Both width branches print the same thing. Drzava "2" uses the RAČUN0 label with
                ' 7 reserved columns; other values use TRANSAKCIJSKI_RAČUN with 21.
                If myPrinter.ZnakovaUredu >= 40 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & My.Resources.RAČUN0 & Format(Uk_Iznos, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 7) & vbLf
                    Else
                        mSS = mSS & My.Resources.TRANSAKCIJSKI_RAČUN & Format(Uk_Iznos, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                    End If
                Else
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        mSS = mSS & My.Resources.RAČUN0 & Format(Uk_Iznos, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 7) & vbLf
                    Else
                        mSS = mSS & My.Resources.TRANSAKCIJSKI_RAČUN & Format(Uk_Iznos, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 21) & vbLf
                    End If
                End If
                ' The Virman second-currency line converts the recomputed amount and ends without
                ' a line feed.
                If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                    For rr = 1 To myPrinter.ZnakovaUredu
                        mSS = mSS & "="
                    Next
                    mSS = mSS & vbLf
                    If (GetSetting(myEXEname, "Param", "DrugaValutaBold", "0") = "1") Then
                        mSS = mSS & ESC2String(myPrinter.ESCBold) & My.Resources.TOTAL & Mid(DrugaValuta, 1, 3).PadLeft(3, " ") & ":" & Format(Uk_Iznos / Tecaj, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 10) & ESC2String(myPrinter.ESCUnBold)
                    Else
                        mSS = mSS & My.Resources.TOTAL & Mid(DrugaValuta, 1, 3).PadLeft(3, " ") & ":" & Format(Uk_Iznos / Tecaj, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10)
                    End If

                End If


            End If
            PorezArt = Nothing

            Return mSS

        Catch ex As Exception
            ' Any exception inside the Try yields an empty string, the same value the
            ' Windows-printing branch returns, so the return value alone does not tell the two
            ' apart.
            Return ""
        End Try
    End Function

End Module
