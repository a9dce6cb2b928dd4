' Writes the closing block of one sales document: adjustment lines, subtotals, the total, the
' total in a second currency, payments, a VAT-status notice, a tax recap, exemption text, a
' packaging fee and, for Virman documents, a closing amount line. Every figure is read again from
' the database by the document ID. When Zakljuceni is set, the MPRGlava, MPRStavke, MprPlacanja
' and MPRPorezi tables are used; otherwise the RacuniG, RacuniS, RacuniP and RacuniPorezi tables
' with the same columns are used. In the Virman layout, pre-tax bases are rebuilt per item through
' mIzracunajFinParametre and the document discount is derived from them. The other layout takes
' the discounted totals and the amount paid straight from the queries. Settings read through
' GetSetting (Drzava, KoristiDruguValutu, DrugaValutaBold and others) pick labels and optional
' sections, and POSCrtaWIN calls separate the sections.
Partial Module modPOSIspisi

    ''' <summary>
    ''' IDRačuna selects the document. Virman switches to the pre-tax layout. Zakljuceni selects the
    ''' table family. BezPoreza takes item rates from the PDVStopa and PPStopa columns and adds the
    ''' exemption text. mKupac is read only when Virman and BezPoreza are both set, to look up a
    ''' contract number. ne_ispisuj_poreze hides the tax recap and the VPC total. Any exception
    ''' stops the rest of the output and is reported through moj_msgbox.
    ''' </summary>
    Private Sub IspisKrajaRačunaWIN(ByVal IDRačuna As Long, Optional ByVal Virman As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal BezPoreza As Boolean = False, Optional ByVal mKupac As Long = 0, Optional ByVal ne_ispisuj_poreze As Boolean = False)

        Dim dt As DataTable = Nothing
        Dim dt_r As DataTable
        ' Despite its name, this holds the DrugaValuta text that is appended to the TOTAL label
        ' when the second-currency setting is on. It stays empty otherwise.
        Dim povecanje_ili_popust As String
        ' Sum of item-level adjustments. A positive value is printed under a discount label and a
        ' negative value under an increase label; the absolute value is shown in both cases.
        Dim iznos_povecanja_ili_popusta_na_stavkama As Decimal = 0
        ' Document-level adjustment amount, with the same sign rule as the item-level sum: above
        ' zero prints as a discount, below zero as an increase.
        Dim povecanje_s_popustom As Decimal = 0
        ' In the Virman path this holds the header Popust percentage, not an amount. It is passed
        ' to mIzracunajFinParametre and used to derive povecanje_s_popustom. It stays 0 in the
        ' other path.
        Dim iznos_povecanja_ili_popusta_na_racunu As Decimal
        Dim IznosUkupanBezPopusta As Decimal = 0
        Dim dtP As DataTable
        Dim dtPorMPr As DataTable = Nothing
        Dim dtPorNar As DataTable = Nothing
        Dim dtKateg As DataTable = Nothing
        Dim dtMPRstavke As DataTable = Nothing
        Dim dtRacunStavke As DataTable
        Dim dtP1 As DataTable = Nothing
        ' Starts as the sum of payment rows. For Virman documents it is replaced near the end by
        ' the item total less the header discount, unless that item total is NULL.
        Dim ZaokruzenoZaPlacanje As Decimal = 0
        Dim IDOslobodjenja As Integer = 0
        Dim mVPV As Decimal
        Dim dtV As DataTable
        ' Divisor that converts ZaokruzenoZaPlacanje into the second currency. It is only used
        ' when KoristiDruguValutu is "1", and in that case it is loaded from the header.
        Dim Tecaj As Decimal
        Dim stopaVPC As Decimal = 0
        Dim stopaPDV As Decimal = 0
        Dim UkupnaAmbalaza As Decimal
        Dim VPV As Decimal
        Dim dtPor As DataTable
        Dim i As Integer
        Dim k As Integer
        Dim RetSt As String
        Dim j As Integer
        Dim l As Integer

        ' Leaves early only when all three hold: taxes are suppressed by the caller, the
        ' NeIspisujCijeneVirman setting is "1", and the document is Virman. In that case one
        ' POSCrtaWIN(True) call is the only output.
        If ne_ispisuj_poreze And GetSetting(modPCKasa.myEXEname, "Param", "NeIspisujCijeneVirman", "0") = "1" And Virman Then
            POSCrtaWIN (True)
            Exit Sub
        End If

        Tecaj = 1
        povecanje_ili_popust = ""
        dtV = Nothing
        ' GetSetting returns the default "0" when the key is absent, so the second-currency
        ' section is off unless it is stored explicitly.
        If GetSetting(modPCKasa.myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
            If Zakljuceni Then
                dtV = SelectResult("Select Tecaj, DrugaValuta from MPRGlava where ID=" & IDRačuna, False, Nothing)
            Else
                dtV = SelectResult("Select Tecaj, DrugaValuta from RacuniG where ID=" & IDRačuna, False, Nothing)
            End If
            ' The header row is expected to exist. The exchange rate and currency name are kept
            ' for the two second-currency total lines.
            Tecaj = dtV.Rows(0).Item("Tecaj")
            povecanje_ili_popust = dtV.Rows(0).Item("DrugaValuta")
        End If

        ' The header's VAT exemption ID is read for every document. It is used only later, when
        ' BezPoreza is set, to fetch the exemption description.
        If Zakljuceni Then
            dtKateg = SelectResult("Select PDVOslID from MPRGlava where ID=" & IDRačuna, False, Nothing)
        Else
            dtKateg = SelectResult("Select PDVOslID from RacuniG where ID=" & IDRačuna, False, Nothing)
        End If
        IDOslobodjenja = dtKateg.Rows(0).Item("PDVOslID")
        dt_r = Nothing
        Try
            If Virman = True Then
                If Zakljuceni Then
                    ' ISNULL turns "no payment rows" into 0, so ZaokruzenoZaPlacanje is 0 rather
                    ' than DBNull for an unpaid document.
                    dt_r = SelectResult(" Select isnull(SUM(MprPlacanja.Iznos),0) as Iznos from MprPlacanja WHERE MprPlacanja.ID=" & IDRačuna, False, Nothing)
                    ' Grouping by the header Popust yields one row for the single header. It
                    ' carries the sum of stored item amounts and the header discount percentage
                    ' used by the Virman branch.
                    dtP1 = SelectResult("Select sum(MPRStavke.Iznos) as Iznos, MPRGlava.Popust from MprStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & IDRačuna & " group by MPRGlava.Popust", False, Nothing)
                Else
                    dt_r = SelectResult(" Select isnull(SUM(RacuniP.Iznos),0) as Iznos from RacuniP WHERE RacuniP.ID=" & IDRačuna, False, Nothing)
                    dtP1 = SelectResult("Select sum(RacuniS.Iznos) as Iznos, RacuniG.Popust from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & IDRačuna & " group by RacuniG.Popust", False, Nothing)
                End If
            Else
                If Zakljuceni Then
                    dt_r = SelectResult(" Select isnull(SUM(MprPlacanja.Iznos),0) as Iznos from MprPlacanja WHERE MprPlacanja.ID=" & IDRačuna, False, Nothing)
                    ' Iznos is the item total after item discounts and IznosBezPopusta the total
                    ' before them. For example, quantity 2 at MPC 10 with Popust 10 gives Iznos 18
                    ' and IznosBezPopusta 20.
                    dtP = SelectResult("Select sum(MPRStavke.Kolicina*MPRStavke.MPC*(1-(MPRStavke.Popust/100))) as Iznos, MPRGlava.Popust, sum(MPRStavke.Kolicina*MPRStavke.MPC) as IznosBezPopusta from MPRStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID where MPRGlava.ID=" & IDRačuna & " group by MPRGlava.Popust", False, Nothing)
                    ' Rebuilds each item's undiscounted amount by dividing its stored Iznos by (1
                    ' - Popust/100), rounds it to 2 places, then takes Popust percent of it. For
                    ' example, Iznos 18 at Popust 10 gives 20.00 and then 2.00. The CASE divides
                    ' by 1 when Popust is 100, which avoids a division by zero. SUM over no rows
                    ' yields NULL, which is handled further down.
                    dtP1 = SelectResult(" Select round(SUM(x.Pop),2) as Pop From (Select round((round(Iznos/case when (1-(Popust/100))=0 then 1 else (1-(Popust/100)) end ,2)*Popust/100),2) as Pop from MprStavke where ID=" & IDRačuna & ")x", False, Nothing)

                Else
                    dt_r = SelectResult(" Select isnull(SUM(RacuniP.Iznos),0) as Iznos from RacuniP WHERE RacuniP.ID=" & IDRačuna, False, Nothing)
                    dtP = SelectResult("Select sum(RacuniS.Kolicina*RacuniS.MPC*(1-(RacuniS.Popust/100))) as Iznos, RacuniG.Popust, sum(RacuniS.Kolicina*RacuniS.MPC) as IznosBezPopusta from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & IDRačuna & " group by RacuniG.Popust", False, Nothing)
                    dtP1 = SelectResult(" Select round(SUM(x.Pop),2) as Pop From (Select round((round(Iznos/case when (1-(Popust/100))=0 then 1 else (1-(Popust/100)) end ,2)*Popust/100),2) as Pop from RacuniS where ID=" & IDRačuna & ")x", False, Nothing)

                End If
            End If

            iznos_povecanja_ili_popusta_na_racunu = 0

            If Virman = True Then
                ZaokruzenoZaPlacanje = dt_r.Rows(0).Item("Iznos")
                ' For Virman documents only the header percentage is taken here. The amount itself
                ' is computed after the per-item loop, because it depends on the rebuilt pre-tax
                ' total VPV.
                If (dtP1.Rows(0).Item("Popust") <> 0) Then
                    iznos_povecanja_ili_popusta_na_racunu = dtP1.Rows(0).Item("Popust")
                Else
                    povecanje_s_popustom = 0
                    iznos_povecanja_ili_popusta_na_racunu = 0
                End If
            Else
                ZaokruzenoZaPlacanje = dt_r.Rows(0).Item("Iznos")
                If (dtP.Rows(0).Item("Popust") <> 0) Then
                    ' The document discount is the header percentage of the already
                    ' item-discounted total, rounded to 2 places with midpoints away from zero.
                    ' For example, 18 at 5 percent gives 0.90, and a raw 0.905 would become 0.91.
                    povecanje_s_popustom = Math.Round((dtP.Rows(0).Item("Iznos") * dtP.Rows(0).Item("Popust") / 100), 2, MidpointRounding.AwayFromZero)
                Else
                    povecanje_s_popustom = 0
                End If
                ' Pop is DBNull when the document has no item rows; that is treated as no item
                ' discount.
                If IsDBNull(dtP1.Rows(0).Item("Pop")) Then
                    iznos_povecanja_ili_popusta_na_stavkama = 0
                Else
                    iznos_povecanja_ili_popusta_na_stavkama = dtP1.Rows(0).Item("Pop")
                End If
                ' Used only for the "amount without discount" line in the non-Virman layout.
                IznosUkupanBezPopusta = dtP.Rows(0).Item("IznosBezPopusta")
            End If

            ' VPV collects the pre-tax base of every grouped item, and UkupnaAmbalaza collects the
            ' per-group Ambalaza values.
            VPV = 0
            UkupnaAmbalaza = 0
            If Virman = True Then
                If Zakljuceni Then
                    ' Grouping by article, price, discount, price type, promotion, packaging and
                    ' rates merges repeated lines of the same article into one row with summed
                    ' quantity and amount. Lines that differ in any grouped column stay separate.
                    dtRacunStavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, 0 as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,UkIznos,PDVStopa,PPStopa from MprStavke where MprStavke.ID = " & IDRačuna & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije,Ambalaza,UkIznos,PDVStopa,PPStopa", False, Nothing)
                Else
                    dtRacunStavke = SelectResult(" select  IDArtikla ,sum(Kolicina) as kolicina, sum(Iznos) as Iznos, NazivArtikla,MPC, Popust, sum(Iznos) as Osnovica, 0 as Stopa, VrstaCijene, NazivAkcije, Ambalaza,UkIznos,PDVStopa,PPStopa from RacuniS where RacuniS.ID = " & IDRačuna & " Group by IDArtikla,MPC,NazivArtikla,Popust,VrstaCijene,NazivAkcije,Ambalaza,UkIznos,PDVStopa,PPStopa", False, Nothing)
                End If
                If Zakljuceni Then
                    ' VrstaPoreza 0 rates become stopaVPC and VrstaPoreza 1 rates become stopaPDV.
                    ' The join on ID and BrStavke ties each tax row to the article of its item
                    ' line.
                    dtPorMPr = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 0 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa", False, Nothing)
                    dtPorNar = SelectResult(" Select MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa from MPRStavke inner join MPRPorezi on MPRStavke.ID = MPRPorezi.ID and MPRStavke.BrStavke = MPRPorezi.BrStavke where MPRPorezi.ID = " & IDRačuna & " and MPRPorezi.VrstaPoreza = 1 group by MPRStavke.IDArtikla, MPRPorezi.PorezID,MPRPorezi.Stopa", False, Nothing)
                Else
                    dtPorMPr = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 0 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa", False, Nothing)
                    dtPorNar = SelectResult(" Select RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa from RacuniS inner join RacuniPorezi on RacuniS.ID = RacuniPorezi.ID and RacuniS.BrStavke = RacuniPorezi.BrStavke where RacuniPorezi.ID = " & IDRačuna & " and RacuniPorezi.VrstaPoreza = 1 group by RacuniS.IDArtikla, RacuniPorezi.PorezID,RacuniPorezi.Stopa", False, Nothing)
                End If

                ' For each grouped item, the first tax row with the same IDArtikla supplies each
                ' rate. An article with no matching row keeps a rate of 0.
                For i = 0 To dtRacunStavke.Rows.Count - 1
                    stopaVPC = 0
                    stopaPDV = 0
                    dt = Nothing
                    For k = 0 To dtPorMPr.Rows.Count - 1
                        If dtPorMPr.Rows(k).Item("IDArtikla") = dtRacunStavke.Rows(i).Item("IDArtikla") Then
                            dt = SelectResult("select kategorija from porezipdv where ID=" & dtPorMPr.Rows(k).Item("PorezID"), False, Nothing)
                            stopaVPC = dtPorMPr.Rows(k).Item("Stopa")
                            Exit For
                        End If
                    Next
                    For l = 0 To dtPorNar.Rows.Count - 1
                        If dtPorNar.Rows(l).Item("IDArtikla") = dtRacunStavke.Rows(i).Item("IDArtikla") Then
                            stopaPDV = dtPorNar.Rows(l).Item("Stopa")
                            Exit For
                        End If
                    Next
                    ' mIzracunajFinParametre receives quantity, UkIznos, Ambalaza, two rates, the
                    ' item Popust, the header percentage, a flag that is True when mSUSPDV is
                    ' nonzero, BezPoreza and False. The first row of the table it returns provides
                    ' VPC, Osnovica and VPV.
                    If BezPoreza = True Then
                        dtMPRstavke = mIzracunajFinParametre(dtRacunStavke.Rows(i).Item("Kolicina"), dtRacunStavke.Rows(i).Item("UkIznos"), dtRacunStavke.Rows(i).Item("Ambalaza"), dtRacunStavke.Rows(i).Item("PDVStopa"), dtRacunStavke.Rows(i).Item("PPStopa"), dtRacunStavke.Rows(i).Item("Popust"), iznos_povecanja_ili_popusta_na_racunu, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    Else
                        dtMPRstavke = mIzracunajFinParametre(dtRacunStavke.Rows(i).Item("Kolicina"), dtRacunStavke.Rows(i).Item("UkIznos"), dtRacunStavke.Rows(i).Item("Ambalaza"), stopaVPC, stopaPDV, dtRacunStavke.Rows(i).Item("Popust"), iznos_povecanja_ili_popusta_na_racunu, IIf(mSUSPDV = 0, False, True), BezPoreza, False)
                    End If
                    mVPV = dtMPRstavke.Rows(0).Item("VPC")

                    ' The "UKUPNO VPC" figure and the subtotal are both built from this running
                    ' sum of bases.
                    VPV += dtMPRstavke.Rows(0).Item("Osnovica")

                    UkupnaAmbalaza = UkupnaAmbalaza + dtRacunStavke.Rows(i).Item("Ambalaza")

                    ' Item discount for the group is its VPV value times the item Popust percent,
                    ' rounded to 2 places away from zero. For example, VPV 50 at Popust 10 adds
                    ' 5.00. In this path the sum starts at 0, because the query-based value is set
                    ' only in the other branch.
                    iznos_povecanja_ili_popusta_na_stavkama = iznos_povecanja_ili_popusta_na_stavkama + Math.Round((dtMPRstavke.Rows(0).Item("VPV") * dtRacunStavke.Rows(i).Item("Popust") / 100), 2, MidpointRounding.AwayFromZero)
                Next
                If iznos_povecanja_ili_popusta_na_racunu <> 0 Then
                    ' A 100 percent header discount would divide by zero below, so the whole paid
                    ' amount is used as the discount instead.
                    If iznos_povecanja_ili_popusta_na_racunu = 100 Then
                        povecanje_s_popustom = ZaokruzenoZaPlacanje
                    Else
                        ' Grosses VPV up to its pre-discount value and takes the difference. For
                        ' example, VPV 95 at 5 percent gives 95 / 0.95 = 100.00, so the discount
                        ' is 5.00; at -5 percent, VPV 105 gives 100.00, so the result is -5.00 and
                        ' prints as an increase. This Math.Round call uses .NET's default midpoint
                        ' rule, rounding to even.
                        povecanje_s_popustom = Math.Round(VPV / (1 - (iznos_povecanja_ili_popusta_na_racunu / 100)), 2) - VPV
                    End If
                End If

                ' The separator drawn before the adjustment lines depends on whether any
                ' adjustment line follows.
                If (iznos_povecanja_ili_popusta_na_stavkama <> 0) Or (povecanje_s_popustom <> 0) Then
                    POSCrtaWIN (False)
                Else
                    POSCrtaWIN (True)
                End If

                If iznos_povecanja_ili_popusta_na_stavkama < 0 Then

                    ' When the Drzava setting is "2", an alternative resource label is written;
                    ' any other value, including a missing setting, uses the default label.
                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write(My.Resources.POVEČANJE0)

                    Else
                        p.Write(My.Resources.POVEĆANJE_STAVAKA)
                    End If

                    POSDesno(Format(Math.Abs(iznos_povecanja_ili_popusta_na_stavkama), "#,##0.00").ToString())
                    POSCrtaWIN (True)

                ElseIf iznos_povecanja_ili_popusta_na_stavkama > 0 Then
                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then

                        p.Write(My.Resources.POPUST3)
                    Else

                        p.Write(My.Resources.POPUST_STAVAKA0)
                    End If
                    POSDesno(Format(Math.Abs(iznos_povecanja_ili_popusta_na_stavkama), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                End If

                ' A subtotal appears only when both item-level and document-level adjustments are
                ' nonzero. Here it is VPV plus the document adjustment, for example 95 + 5 =
                ' 100.00.
                If (iznos_povecanja_ili_popusta_na_stavkama < 0 Or iznos_povecanja_ili_popusta_na_stavkama > 0) And (povecanje_s_popustom < 0 Or povecanje_s_popustom > 0) Then
                    If Virman Then
                        If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then

                            p.Write("VMESNI SEŠTEVEK:")

                        Else
                            p.Write(My.Resources.MEĐUZBROJ)
                        End If
                        POSDesno(Format(Math.Round(VPV + povecanje_s_popustom, 2), "#,##0.00").ToString())

                    Else
                        If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then

                            p.Write("VMESNI SEŠTEVEK:")
                        Else

                            p.Write(My.Resources.MEĐUZBROJ)
                        End If
                        POSDesno(Format(Math.Round(VPV + povecanje_s_popustom, 2), "#,##0.00").ToString())

                    End If
                    POSCrtaWIN (True)
                End If

                If povecanje_s_popustom < 0 Then

                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write(My.Resources.POVEČANJE_RAČUNA)
                    Else
                        p.Write(My.Resources.POVEĆANJE_RAČUNA)
                    End If

                    POSDesno(Format(Math.Abs(povecanje_s_popustom), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                ElseIf povecanje_s_popustom > 0 Then

                    ' The document-discount label is the same for every Drzava value; only the
                    ' increase label switches.
                    p.Write(My.Resources.POPUST_RAČUNA0)
                    POSDesno(Format(Math.Abs(povecanje_s_popustom), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                End If

                ' The pre-tax total is hidden together with the tax recap when the caller
                ' suppresses taxes.
                If ne_ispisuj_poreze = False Then
                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then

                        p.Write("SKUPAJ VPC")
                    Else
                        p.Write("UKUPNO VPC")
                    End If
                    POSDesno(Format(VPV, "#,##0.00").ToString())
                End If

            Else
                ' The non-Virman layout first shows the undiscounted total, but only when some
                ' adjustment exists.
                If (iznos_povecanja_ili_popusta_na_stavkama <> 0 Or povecanje_s_popustom <> 0) Then
                    POSCrtaWIN (False)
                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then

                        p.Write("ZNESEK BREZ POPUSTA:")
                    Else

                        p.Write(My.Resources.IZNOS_BEZ_POPUSTA)
                    End If
                    POSDesno(Format(IznosUkupanBezPopusta, "#,##0.00").ToString())
                    POSCrtaWIN (False)
                Else
                    POSCrtaWIN (True)
                End If

                If iznos_povecanja_ili_popusta_na_stavkama < 0 Then

                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write(My.Resources.POVEČANJE0)
                    Else
                        p.Write(My.Resources.POVEĆANJE_STAVAKA)
                    End If
                    POSDesno(Format(Math.Abs(iznos_povecanja_ili_popusta_na_stavkama), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                ElseIf iznos_povecanja_ili_popusta_na_stavkama > 0 Then
                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then

                        p.Write(My.Resources.POPUST3)
                    Else

                        p.Write(My.Resources.POPUST_STAVAKA0)
                    End If
                    POSDesno(Format(Math.Abs(iznos_povecanja_ili_popusta_na_stavkama), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                End If

                If (iznos_povecanja_ili_popusta_na_stavkama < 0 Or iznos_povecanja_ili_popusta_na_stavkama > 0) And (povecanje_s_popustom < 0 Or povecanje_s_popustom > 0) Then

                    If Virman Then
                        p.Write(My.Resources.MEĐUZBROJ)

                        POSDesno(Format(Math.Abs(dtP1.Rows(0).Item("Iznos")), "#,##0.00").ToString())
                    Else
                        p.Write(My.Resources.MEĐUZBROJ)

                        ' Here the subtotal is the item total after item discounts and before the
                        ' document discount, for example 18.00 in the earlier example.
                        POSDesno(Format(Math.Abs(dtP.Rows(0).Item("Iznos")), "#,##0.00").ToString())

                    End If

                    POSCrtaWIN (True)
                End If

                If povecanje_s_popustom < 0 Then

                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Write(My.Resources.POVEČANJE_RAČUNA)
                    Else
                        p.Write(My.Resources.POVEĆANJE_RAČUNA)
                    End If
                    POSDesno(Format(Math.Abs(povecanje_s_popustom), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                ElseIf povecanje_s_popustom > 0 Then

                    p.Write(My.Resources.POPUST_RAČUNA0)
                    POSDesno(Format(Math.Abs(povecanje_s_popustom), "#,##0.00").ToString())
                    POSCrtaWIN (True)
                End If

                ' The amount due is written in bold at size 14, and the font returns to regular
                ' size 10 right after it.
                p.FontBold = True
                p.FontSize = 14
                p.Write(My.Resources.UKUPNO4 & " " & modPCKasa.Moneta)
                POSDesno(Format(ZaokruzenoZaPlacanje, "#,##0.00").ToString())
                p.FontBold = False
                p.FontSize = 10
            End If

            POSCrtaWIN (True)

            ' The second-currency line is converted by division, for example 150.00 at a Tecaj of
            ' 1.5 shows 100.00. Bold size 14 is applied only when DrugaValutaBold is "1".
            If Virman = False Then
                If GetSetting(modPCKasa.myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                    If GetSetting(modPCKasa.myEXEname, "Param", "DrugaValutaBold", "0") = "1" Then
                        p.FontBold = True
                        p.FontSize = 14
                    End If
                    p.Write(My.Resources.TOTAL & povecanje_ili_popust)
                    POSDesno(Format(ZaokruzenoZaPlacanje / Tecaj, "#,##0.00").ToString())
                    p.FontBold = False
                    p.FontSize = 10

                    POSCrtaWIN (True)
                End If
            End If

            If Virman = False Then
                If Zakljuceni Then
                    ' The LEFT JOIN keeps payment rows whose type has no VrstePlacanja row; Naziv
                    ' is then DBNull for them.
                    dt = SelectResult(" Select MprPlacanja.IDPlacanja,MprPlacanja.Iznos,VrstePlacanja.Naziv, MprPlacanja.Datum, MprPlacanja.BrojRata from MprPlacanja LEFT JOIN VrstePlacanja on MprPlacanja.IDPlacanja=VrstePlacanja.ID WHERE MprPlacanja.ID=" & IDRačuna, False, Nothing)
                Else
                    dt = SelectResult(" Select RacuniP.IDPlacanja,RacuniP.Iznos,VrstePlacanja.Naziv, RacuniP.Datum, RacuniP.BrojRata from RacuniP LEFT JOIN VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID WHERE RacuniP.ID=" & IDRačuna, False, Nothing)
                End If

                For j = 0 To dt.Rows.Count - 1
                    ' A payment with an installment number other than empty or "00" gets an extra
                    ' line with that number and its date in dd.MM.yyyy form. All other payments
                    ' print name and amount only.
                    If dt.Rows(j).Item("BrojRata") <> "" And dt.Rows(j).Item("BrojRata") <> "00" Then
                        p.Write(dt.Rows(j).Item("Naziv"))
                        POSDesno(Format(dt.Rows(j).Item("Iznos"), "#,##0.00").ToString())
                        p.Print("( Rata " & dt.Rows(j).Item("BrojRata") & " - " & Format(dt.Rows(j).Item("Datum"), "dd.MM.yyyy") & " )")
                    Else
                        p.Write(dt.Rows(j).Item("Naziv"))
                        POSDesno(Format(dt.Rows(j).Item("Iznos"), "#,##0.00").ToString())
                    End If
                Next

                dt = Nothing

                POSCrtaWIN (False)

            End If

            ' The notice appears only when mSUSPDV is 0. Prije_01072013 chooses both the printed
            ' heading and which setting key supplies the message. The resource text is the default
            ' when the key is absent.
            If mSUSPDV = 0 Then
                RetSt = ""
                k = 0
                If Prije_01072013 Then
                    p.Print(My.Resources.OBVEZNIK_NIJE_U_SUSTAVU_PDV)
                    RetSt = GetSetting(modPCKasa.myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_)

                    ' A message longer than ZnakovaUredu is cut into k = ceiling(length / width)
                    ' slices, printed one per line. For example, width 32 and length 70 give k = 3
                    ' and slices 1-32, 33-64 and 65-70.
                    If Len(RetSt) > modPCKasa.myPrinter.ZnakovaUredu Then
                        k = System.Convert.ToInt32(System.Math.Ceiling(Len(RetSt) / modPCKasa.myPrinter.ZnakovaUredu))
                        For l = 0 To k - 1

                            If l = 0 Then

                                p.Print(Mid(RetSt, 1, modPCKasa.myPrinter.ZnakovaUredu))

                            ElseIf l = k - 1 Then

                                p.Print(Mid(RetSt, modPCKasa.myPrinter.ZnakovaUredu * l + 1, modPCKasa.myPrinter.ZnakovaUredu))

                                j = 0
                                j = Len(RetSt) - (modPCKasa.myPrinter.ZnakovaUredu * k)
                                If j > 0 Then

                                    p.Print(Right(RetSt, j))

                                End If

                            Else
                                p.Print(Mid(RetSt, modPCKasa.myPrinter.ZnakovaUredu * l + 1, modPCKasa.myPrinter.ZnakovaUredu))

                            End If
                        Next
                    Else
                        p.Print(RetSt)
                    End If
                Else
                    p.Print("")
                    ' The default message is two resource texts joined by a line feed. The line
                    ' feed counts toward the length used for the slicing below.
                    RetSt = GetSetting(modPCKasa.myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_0 + vbLf + My.Resources.čl_90_Zakona_o_PDV_u_PDV_nije_)


                    If Len(RetSt) > modPCKasa.myPrinter.ZnakovaUredu Then
                        k = System.Convert.ToInt32(System.Math.Ceiling(Len(RetSt) / modPCKasa.myPrinter.ZnakovaUredu))
                        For l = 0 To k - 1

                            If l = 0 Then

                                p.Print(Mid(RetSt, 1, modPCKasa.myPrinter.ZnakovaUredu))

                            ElseIf l = k - 1 Then

                                p.Print(Mid(RetSt, modPCKasa.myPrinter.ZnakovaUredu * l + 1, modPCKasa.myPrinter.ZnakovaUredu))

                                j = 0
                                j = Len(RetSt) - (modPCKasa.myPrinter.ZnakovaUredu * k)
                                If j > 0 Then

                                    p.Print(Right(RetSt, j))

                                End If

                            Else
                                p.Print(Mid(RetSt, modPCKasa.myPrinter.ZnakovaUredu * l + 1, modPCKasa.myPrinter.ZnakovaUredu))

                            End If
                        Next
                    Else
                        p.Print(RetSt)
                    End If
                End If
                p.Print()

            End If

            ' The recap sums base and tax per combination of tax kind, rate and Neoporezivo flag,
            ' ordered by rate. The heading appears only when rows exist, and the bold size 8 font
            ' stays on for every row until the reset after the loop.
            If ne_ispisuj_poreze = False Then
                If Zakljuceni Then
                    dt = SelectResult("SELECT MPRPorezi.Stopa, SUM(MPRPorezi.Osnovica) AS Osn, SUM(MPRPorezi.IznosPoreza) AS Porez, MPRPorezi.VrstaPoreza,MPRPorezi.Neoporezivo FROM MPRPorezi WHERE MPRPorezi.ID =" & IDRačuna & " GROUP BY MPRPorezi.VrstaPoreza, MPRPorezi.Stopa,MPRPorezi.Neoporezivo ORDER BY MPRPorezi.Stopa", False, Nothing)

                Else
                    dt = SelectResult("SELECT RacuniPorezi.Stopa, SUM(RacuniPorezi.Osnovica) AS Osn, SUM(RacuniPorezi.IznosPoreza) AS Porez, RacuniPorezi.VrstaPoreza,RacuniPorezi.Neoporezivo FROM RacuniPorezi WHERE RacuniPorezi.ID =" & IDRačuna & " GROUP BY RacuniPorezi.VrstaPoreza, RacuniPorezi.Stopa,RacuniPorezi.Neoporezivo ORDER BY RacuniPorezi.Stopa", False, Nothing)

                End If
                If dt.Rows.Count > 0 Then
                    p.FontBold = True
                    p.FontSize = 8
                    If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
                        p.Print(My.Resources.PREGLED_DAVKA)
                    Else
                        p.Print(My.Resources.REKAPITULACIJA_POREZA)
                    End If
                End If
                ' Both BezPoreza branches lay out rows identically, so a layout change must be
                ' made in both. VrstaPoreza 1 rows always appear with a "+" marker. Other rows
                ' appear only when mSUSPDV is nonzero, and rows flagged Neoporezivo show a label
                ' instead of a rate.
                For i = 0 To dt.Rows.Count - 1
                    If BezPoreza = False Then
                        If dt.Rows(i).Item("VrstaPoreza") = 1 Then
                            p.CurrentX = 100
                            p.Write("+")
                            p.CurrentX = 300
                            p.Write(My.Resources.PP)
                            ' Right-aligns the rate so it ends at position 1200 by starting it at
                            ' 1200 minus its text width. The base is aligned the same way against
                            ' 2500.
                            p.CurrentX = 1200 - p.TextWidth(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                            p.Write(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                            p.CurrentX = 1500
                            p.Write(My.Resources.Osn)
                            p.CurrentX = 2500 - p.TextWidth(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                            p.Write(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                            p.CurrentX = 3000
                            p.Write(My.Resources.Por)
                            POSDesno(Format(dt.Rows(i).Item("Porez"), "#,##0.00").ToString())
                        Else
                            If mSUSPDV <> 0 Then
                                If dt.Rows(i).Item("Neoporezivo") = False Then
                                    p.CurrentX = 100
                                    ' The first column shows whatever PDVKategorija returns for
                                    ' this row's rate.
                                    p.Write(PDVKategorija(dt.Rows(i).Item("Stopa")).ToString)
                                    p.CurrentX = 300
                                    p.Write(My.Resources.PDV)
                                    p.CurrentX = 1200 - p.TextWidth(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                                    p.Write(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                                    p.CurrentX = 1500
                                    p.Write(My.Resources.Osn)
                                    p.CurrentX = 2500 - p.TextWidth(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.Write(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.CurrentX = 3000
                                    p.Write(My.Resources.Por)
                                    POSDesno(Format(dt.Rows(i).Item("Porez"), "#,##0.00").ToString())
                                Else
                                    p.CurrentX = 100
                                    p.Write(My.Resources.NEOPOREZIVO)
                                    p.CurrentX = 1500
                                    p.Write(My.Resources.Osn)
                                    p.CurrentX = 2500 - p.TextWidth(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.Write(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.CurrentX = 3000
                                    p.Write(My.Resources.Por)
                                    POSDesno(Format(dt.Rows(i).Item("Porez"), "#,##0.00").ToString())
                                End If
                            End If
                        End If
                    Else
                        If dt.Rows(i).Item("VrstaPoreza") = 1 Then
                            p.CurrentX = 100
                            p.Write("+")
                            p.CurrentX = 300
                            p.Write(My.Resources.PP)
                            p.CurrentX = 1200 - p.TextWidth(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                            p.Write(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                            p.CurrentX = 1500
                            p.Write(My.Resources.Osn)
                            p.CurrentX = 2500 - p.TextWidth(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                            p.Write(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                            p.CurrentX = 3000
                            p.Write(My.Resources.Por)
                            POSDesno(Format(dt.Rows(i).Item("Porez"), "#,##0.00").ToString())
                        Else
                            If mSUSPDV <> 0 Then
                                If dt.Rows(i).Item("Neoporezivo") = False Then
                                    p.CurrentX = 100
                                    p.Write(PDVKategorija(dt.Rows(i).Item("Stopa")).ToString)
                                    p.CurrentX = 300
                                    p.Write(My.Resources.PDV)
                                    p.CurrentX = 1200 - p.TextWidth(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                                    p.Write(Format(dt.Rows(i).Item("Stopa"), "#,##0.00").ToString())
                                    p.CurrentX = 1500
                                    p.Write(My.Resources.Osn)
                                    p.CurrentX = 2500 - p.TextWidth(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.Write(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.CurrentX = 3000
                                    p.Write(My.Resources.Por)
                                    POSDesno(Format(dt.Rows(i).Item("Porez"), "#,##0.00").ToString())
                                Else
                                    p.CurrentX = 100
                                    p.Write(My.Resources.NEOPOREZIVO)
                                    p.CurrentX = 1500
                                    p.Write(My.Resources.Osn)
                                    p.CurrentX = 2500 - p.TextWidth(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.Write(Format(dt.Rows(i).Item("Osn"), "#,##0.00").ToString())
                                    p.CurrentX = 3000
                                    p.Write(My.Resources.Por)
                                    POSDesno(Format(dt.Rows(i).Item("Porez"), "#,##0.00").ToString())
                                End If
                            End If
                        End If
                    End If
                Next
                p.FontBold = False
                p.FontSize = 10

                ' The exemption description comes from PDVOslobodjenja for the header's PDVOslID.
                ' It stays an empty string when no row matches.
                If BezPoreza Then
                    dtPor = SelectResult("Select Opis from PDVOslobodjenja where ID=" & IDOslobodjenja, False, Nothing)
                    Dim strPor As String = ""
                    If dtPor.Rows.Count > 0 Then

                        strPor = dtPor.Rows(0).Item("Opis")

                    End If
                    Dim dataSnameForPrint As String = ""
                    Dim iPom4 As Integer = 0
                    Dim jPom2 As Integer
                    Dim dtPom As DataTable
                    ' A Virman document with a customer also prints the customer's BrojUgovora
                    ' after the exemption text, when that number is not empty. The exemption text
                    ' is wrapped by the same slicing rule as the VAT notice.
                    If Virman = True And mKupac <> 0 Then
                        dtPom = SelectResult("Select BrojUgovora from Adresar where ID=" & mKupac, False, Nothing)

                        p.Print()
                        dataSnameForPrint = strPor

                        If Len(dataSnameForPrint) > modPCKasa.myPrinter.ZnakovaUredu Then
                            iPom4 = System.Convert.ToInt32(System.Math.Ceiling(Len(dataSnameForPrint) / modPCKasa.myPrinter.ZnakovaUredu))
                            For jPom2 = 0 To iPom4 - 1

                                If jPom2 = 0 Then
                                    p.Print(Mid(dataSnameForPrint, 1, modPCKasa.myPrinter.ZnakovaUredu))
                                ElseIf jPom2 = iPom4 - 1 Then
                                    p.Print(Mid(dataSnameForPrint, modPCKasa.myPrinter.ZnakovaUredu * jPom2 + 1, modPCKasa.myPrinter.ZnakovaUredu))
                                    j = 0
                                    j = Len(dataSnameForPrint) - (modPCKasa.myPrinter.ZnakovaUredu * iPom4)
                                    If j > 0 Then
                                        p.Print(Right(dataSnameForPrint, j))
                                    End If
                                Else
                                    p.Print(Mid(dataSnameForPrint, modPCKasa.myPrinter.ZnakovaUredu * jPom2 + 1, modPCKasa.myPrinter.ZnakovaUredu))
                                End If
                            Next
                        Else
                            p.Print(strPor)
                        End If

                        If dtPom.Rows(0).Item("BrojUgovora") <> "" Then
                            p.Print(My.Resources.BROJ_UGOVORA & dtPom.Rows(0).Item("BrojUgovora"))
                        End If
                    Else
                        p.Print()
                        dataSnameForPrint = strPor

                        If Len(dataSnameForPrint) > modPCKasa.myPrinter.ZnakovaUredu Then
                            iPom4 = System.Convert.ToInt32(System.Math.Ceiling(Len(dataSnameForPrint) / modPCKasa.myPrinter.ZnakovaUredu))
                            For jPom2 = 0 To iPom4 - 1

                                If jPom2 = 0 Then
                                    p.Print(Mid(dataSnameForPrint, 1, modPCKasa.myPrinter.ZnakovaUredu))
                                ElseIf jPom2 = iPom4 - 1 Then
                                    p.Print(Mid(dataSnameForPrint, modPCKasa.myPrinter.ZnakovaUredu * jPom2 + 1, modPCKasa.myPrinter.ZnakovaUredu))
                                    j = 0
                                    j = Len(dataSnameForPrint) - (modPCKasa.myPrinter.ZnakovaUredu * iPom4)
                                    If j > 0 Then
                                        p.Print(Right(dataSnameForPrint, j))
                                    End If
                                Else
                                    p.Print(Mid(dataSnameForPrint, modPCKasa.myPrinter.ZnakovaUredu * jPom2 + 1, modPCKasa.myPrinter.ZnakovaUredu))
                                End If
                            Next
                        Else
                            p.Print(strPor)
                        End If
                    End If

                End If
            End If
            ' The packaging fee is the sum of quantity times Ambalaza over all item lines. It is
            ' shown only when nonzero, and both Drzava branches use the same label.
            If Zakljuceni Then
                dt = SelectResult("Select sum(kolicina*Ambalaza) as Amb from MprStavke where ID=" & IDRačuna, False, Nothing)
            Else
                dt = SelectResult("Select sum(kolicina*Ambalaza) as Amb from RacuniS where ID=" & IDRačuna, False, Nothing)
            End If
            If dt.Rows(0).Item("Amb") <> 0 Then
                If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Write(My.Resources.Povratna_naknada)
                Else
                    p.Write(My.Resources.Povratna_naknada)
                End If
                POSDesno(Format(dt.Rows(0).Item("Amb"), "#,##0.00").ToString())
            End If
            'Totali

            If Virman = True Then
                ' For Virman documents the closing amount is recomputed as the item total less the
                ' header percentage, for example 200.00 at 10 percent gives 180.00. If the item
                ' sum is NULL, the payment sum read earlier is kept.
                If Zakljuceni Then
                    dt = SelectResult("Select sum(MPRStavke.Iznos) as Iznos, MPRGlava.Popust from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID where MPRGlava.ID=" & IDRačuna & " group by MPRGlava.Popust", False, Nothing)
                Else
                    dt = SelectResult("Select sum(RacuniS.Iznos) as Iznos, RacuniG.Popust from RacuniS inner join RacuniG on RacuniG.ID = RacuniS.ID where RacuniG.ID=" & IDRačuna & " group by RacuniG.Popust", False, Nothing)
                End If
                If Not IsDBNull(dt.Rows(0).Item("Iznos")) Then
                    ZaokruzenoZaPlacanje = dt.Rows(0).Item("Iznos") - (dt.Rows(0).Item("Iznos") * dt.Rows(0).Item("Popust") / 100)
                End If
                dt = Nothing

                POSCrtaWIN (True)
                p.FontSize = 12
                p.FontBold = True
                Dim vrsta_placanja_kasa As Integer
                Dim naknadno_fakturiranje As DataTable

                ' Only the first payment row's type is checked. When its naknadno_fakturiranje
                ' flag is False, the amount gets the transaction-account label; otherwise it gets
                ' the plain total label, followed by the currency Moneta.
                If Zakljuceni Then
                    dt = SelectResult("Select IDPlacanja FROM  MPRPlacanja WHERE ID = " & IDRačuna, False, Nothing)
                Else
                    dt = SelectResult("Select IDPlacanja FROM RacuniP WHERE ID = " & IDRačuna, False, Nothing)
                End If

                vrsta_placanja_kasa = dt.Rows(0).Item("IDPlacanja")
                naknadno_fakturiranje = SelectResult("Select naknadno_fakturiranje from vrsteplacanja where ID = " & vrsta_placanja_kasa, False, Nothing)
                If naknadno_fakturiranje.Rows(0).Item("naknadno_fakturiranje") = False Then
                    p.Write(My.Resources.TRANSAKCIJSKI_RAČUN0)
                Else
                    p.Write(My.Resources.UKUPNO)
                End If
                POSDesno((Format(ZaokruzenoZaPlacanje, "#,##0.00") & " " & modPCKasa.Moneta).ToString())
                p.FontSize = 10
                p.FontBold = False
                ' The second-currency total for Virman documents uses the same Tecaj division as
                ' the other layout, preceded by a separator.
                If GetSetting(modPCKasa.myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then

                    POSCrtaWIN (True)
                    If GetSetting(modPCKasa.myEXEname, "Param", "DrugaValutaBold", "0") = "1" Then
                        p.FontSize = 14
                        p.FontBold = True
                    End If

                    p.Write(My.Resources.TOTAL0 & povecanje_ili_popust)
                    POSDesno(Format(ZaokruzenoZaPlacanje / Tecaj, "#,##0.00").ToString())
                    p.FontSize = 10
                    p.FontBold = False

                End If

            End If

            dt = Nothing

        Catch ex As Exception
            ' The message combines a fixed resource text with the exception message; nothing is
            ' rethrown, so the caller carries on normally.
            moj_msgbox(My.Resources.GREŠKA_IspisKrajaRacuna & vbCrLf & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub


End Module
