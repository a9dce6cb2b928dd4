' Finds this till's receipts whose totals or VAT rates do not match and loads them into dgv, where
' btnOK_MouseUp reverses and reissues the marked ones. Prikazi builds one SQL string from the MT
' and BrKase registry settings and the two date pickers, runs it through SelectResult, and binds
' the resulting DataTable to the grid. It is called from the form's Load handler and again at the
' end of btnOK_MouseUp, so the grid is reloaded after each processing run. The ID, Zakljuceni and
' SlanjePU columns it returns are passed to Storno and KreirajNoviRacun, and SlanjePU also decides
' which rows chkNefiskalni_CheckedChanged marks.
Partial Public Class frmKontrolaRacuna
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the grid for this till's MT and Kasa settings within the picked date range. It lists
    ''' receipts whose item total differs from their payments, or whose recorded VAT rate differs
    ''' from the article's rate, and shows the row count.
    ''' </summary>
    Private Sub Prikazi()

        ' The SQL text is built in one expression, with every value placed straight into the
        ' string. MT and Kasa come from Val(GetSetting(..., "0")), so a missing or non-numeric
        ' setting gives 0 and matches only receipts stored with 0. The date bounds get fixed times
        ' so that both end days are fully covered. For example, Od on the 1st and Do on the 30th
        ' give 'yyyy-MM-01 00:00:00' to 'yyyy-MM-30 23:59:59', whatever time of day the pickers
        ' hold.
        Dim sSQL As String = ""
        ' The branches differ in their payment and ZKI filters. SlanjePU 1 branches require a
        ' non-empty ZKI that is not '$' and count payments whose Vrsta is not 2 to 5. SlanjePU 0
        ' branches reject only '$' and count payments whose Vrsta is above 1. A payment of Vrsta 1
        ' counts only for SlanjePU 1, Vrsta 3 only for SlanjePU 0, and Vrsta 6 for both. The tax
        ' branches join payments, which repeats a receipt once per payment. The outer group by z
        ' folds rows that share every column, so a receipt failing both checks with the same flags
        ' appears once.
        Dim DT As DataTable = Nothing
        ' The Try covers building the string as well as running it, so an error from GetSetting or
        ' Format also reaches the handler. IznosS multiplies quantity, price and both discounts
        ' and rounds to two decimals. For example, 2 × 10.00 × (1 − 10/100) × (1 − 5/100) gives
        ' 17.10, and the receipt is listed when its summed counted payments are not exactly 17.10.
        ' In the tax branches a receipt is listed when any item with VrstaPoreza 0 has a stored
        ' Stopa that differs from the current PoreziPDV rate of its article.
        Try
            ' This is called with False before the query and with True after a successful
            ' load or in the handler below, so an exception also makes the True call.
            poruka_radim(False, "", "")
            ' Lets the form repaint before the query blocks the UI thread.
            My.Application.DoEvents()

            ' The query has eight branches joined by UNION ALL. Branches over the MPR tables set
            ' Zakljuceni to 1, and branches over the Racuni tables set it to 0. Four branches
            ' compare item totals with payments, and four compare tax rates.
            sSQL = "select z.ID, z.Datum, z.Sat, z.DatumRacuna, z.BrRacuna, z.Zakljuceni, z.SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (select y.ID, y.Datum, y.Sat, y.DatumRacuna, y.BrRacuna, 1 as Zakljuceni, 1 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (Select x.ID , x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna, SUM(MPRPlacanja.Iznos) as IznosP, x.IznosS from" & vbLf & _
            " (Select MPRGlava.ID, MPRGlava.Datum, MPRGlava.Sat, MPRGlava.DatumRacuna, MPRGlava.BrRacuna," & vbLf & _
            " Round(SUM(MPRStavke.Kolicina * MPRStavke.MPC *(1-MPRStavke.Popust/100) * (1-MPRGlava.Popust/100)),2) as IznosS" & vbLf & _
            " from MPRStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID" & vbLf & _
            " Where MPRGlava.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and MPRGlava.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$'" & vbLf & _
            " and MPRGlava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and MPRGlava.Storno = 0" & vbLf & _
            " and MPRGlava.StornoVezaID = 0" & vbLf & _
            " Group by MPRGlava.ID, MPRGlava.Datum, MPRGlava.Sat, MPRGlava.DatumRacuna, MPRGlava.BrRacuna)x" & vbLf & _
            " inner join MPRPlacanja on x.ID = MPRPlacanja.ID" & vbLf & _
            " inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID" & vbLf & _
            " and (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5)" & vbLf & _
            " Group by x.ID, x.IznosS, x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna)y" & vbLf & _
            " where y.IznosS <> y.IznosP" & vbLf & _
            " UNION ALL" & vbLf & _
            " select y.ID, y.Datum, y.Sat, y.DatumRacuna, y.BrRacuna, 0 as Zakljuceni, 1 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (Select x.ID , x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna, SUM(RacuniP.Iznos) as IznosP, x.IznosS from" & vbLf & _
            " (Select RacuniG.ID, RacuniG.Datum, RacuniG.Sat, RacuniG.DatumRacuna, RacuniG.BrRacuna," & vbLf & _
            " Round(SUM(RacuniS.Kolicina * RacuniS.MPC *(1-RacuniS.Popust/100) * (1-RacuniG.Popust/100)),2) as IznosS" & vbLf & _
            " from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID" & vbLf & _
            " Where RacuniG.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and RacuniG.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$'" & vbLf & _
            " and RacuniG.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and RacuniG.Storno = 0" & vbLf & _
            " and RacuniG.StornoVezaID = 0" & vbLf & _
            " Group by RacuniG.ID, RacuniG.Datum, RacuniG.Sat, RacuniG.DatumRacuna, RacuniG.BrRacuna)x" & vbLf & _
            " inner join RacuniP on x.ID = RacuniP.ID" & vbLf & _
            " inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID" & vbLf & _
            " and (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5)" & vbLf & _
            " Group by x.ID, x.IznosS, x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna)y" & vbLf & _
            " where y.IznosS <> y.IznosP" & vbLf & _
            " UNION ALL" & vbLf & _
            " select y.ID, y.Datum, y.Sat, y.DatumRacuna, y.BrRacuna, 1 as Zakljuceni, 0 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (Select x.ID , x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna, SUM(MPRPlacanja.Iznos) as IznosP, x.IznosS from" & vbLf & _
            " (Select MPRGlava.ID, MPRGlava.Datum, MPRGlava.Sat, MPRGlava.DatumRacuna, MPRGlava.BrRacuna," & vbLf & _
            " Round(SUM(MPRStavke.Kolicina * MPRStavke.MPC *(1-MPRStavke.Popust/100) * (1-MPRGlava.Popust/100)),2) as IznosS" & vbLf & _
            " from MPRStavke inner join MPRGlava on MPRStavke.ID = MPRGlava.ID" & vbLf & _
            " Where MPRGlava.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and MPRGlava.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and MPRGlava.ZKI <> '$'" & vbLf & _
            " and MPRGlava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and MPRGlava.Storno = 0" & vbLf & _
            " and MPRGlava.StornoVezaID = 0" & vbLf & _
            " Group by MPRGlava.ID, MPRGlava.Datum, MPRGlava.Sat, MPRGlava.DatumRacuna, MPRGlava.BrRacuna)x" & vbLf & _
            " inner join MPRPlacanja on x.ID = MPRPlacanja.ID" & vbLf & _
            " inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID" & vbLf & _
            " and (VrstePlacanja.Vrsta > 1)" & vbLf & _
            " Group by x.ID, x.IznosS, x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna)y" & vbLf & _
            " where y.IznosS <> y.IznosP" & vbLf & _
            " UNION ALL" & vbLf & _
            " select y.ID, y.Datum, y.Sat, y.DatumRacuna, y.BrRacuna, 0 as Zakljuceni, 0 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (Select x.ID , x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna, SUM(RacuniP.Iznos) as IznosP, x.IznosS from" & vbLf & _
            " (Select RacuniG.ID, RacuniG.Datum, RacuniG.Sat, RacuniG.DatumRacuna, RacuniG.BrRacuna," & vbLf & _
            " Round(SUM(RacuniS.Kolicina * RacuniS.MPC *(1-RacuniS.Popust/100) * (1-RacuniG.Popust/100)),2) as IznosS" & vbLf & _
            " from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID" & vbLf & _
            " Where RacuniG.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and RacuniG.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and RacuniG.ZKI <> '$'" & vbLf & _
            " and RacuniG.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and RacuniG.Storno = 0" & vbLf & _
            " and RacuniG.StornoVezaID = 0" & vbLf & _
            " Group by RacuniG.ID, RacuniG.Datum, RacuniG.Sat, RacuniG.DatumRacuna, RacuniG.BrRacuna)x" & vbLf & _
            " inner join RacuniP on x.ID = RacuniP.ID" & vbLf & _
            " inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID" & vbLf & _
            " and (VrstePlacanja.Vrsta > 1)" & vbLf & _
            " Group by x.ID, x.IznosS, x.Datum, x.Sat, x.DatumRacuna, x.BrRacuna)y" & vbLf & _
            " where y.IznosS <> y.IznosP" & vbLf & _
            " UNION ALL" & vbLf & _
            " Select x.ID, RacuniG.Datum, RacuniG.Sat, RacuniG.DatumRacuna, RacuniG.BrRacuna, 0 as Zakljuceni," & vbLf & _
            " 1 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (select RacuniPorezi.ID, Artikli.ID as IDArtikla, PoreziPDV.Stopa as PorezArt, " & vbLf & _
            " RacuniPorezi.Stopa as PorezRac from Artikli" & vbLf & _
            " inner join PoreziPDV on PoreziPDV.ID = Artikli.Porez" & vbLf & _
            " inner join RacuniS on RacuniS.IDArtikla = Artikli.ID" & vbLf & _
            " inner join RacuniPorezi on RacuniPorezi.ID = RacuniS.ID" & vbLf & _
            " and RacuniPorezi.BrStavke = RacuniS.BrStavke" & vbLf & _
            " where RacuniPorezi.VrstaPoreza=0" & vbLf & _
            " Group by RacuniPorezi.ID,Artikli.ID, PoreziPDV.Stopa, RacuniPorezi.Stopa)x" & vbLf & _
            " inner join RacuniG on RacuniG.ID = x.ID" & vbLf & _
            " inner join RacuniP on RacuniP.ID = x.ID " & vbLf & _
            " inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID " & vbLf & _
            " Where RacuniG.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and RacuniG.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' " & vbLf & _
            " and RacuniG.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and RacuniG.Storno = 0" & vbLf & _
            " and RacuniG.StornoVezaID = 0" & vbLf & _
            " and (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 " & vbLf & _
            " and VrstePlacanja.Vrsta <> 5)" & vbLf & _
            " and x.PorezArt <> x.PorezRac" & vbLf & _
            " UNION ALL" & vbLf & _
            " Select x.ID, MPRGlava.Datum, MPRGlava.Sat, MPRGlava.DatumRacuna, MPRGlava.BrRacuna, 1 as Zakljuceni," & vbLf & _
            " 1 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (select MPRPorezi.ID, Artikli.ID as IDArtikla,PoreziPDV.Stopa as PorezArt, " & vbLf & _
            " MPRPorezi.Stopa as PorezRac from Artikli" & vbLf & _
            " inner join PoreziPDV on PoreziPDV.ID = Artikli.Porez" & vbLf & _
            " inner join MPRStavke on MPRStavke.IDArtikla = Artikli.ID" & vbLf & _
            " inner join MPRPorezi on MPRPorezi.ID = MPRStavke.ID" & vbLf & _
            " and MPRPorezi.BrStavke = MPRStavke.BrStavke" & vbLf & _
            " where MPRPorezi.VrstaPoreza=0" & vbLf & _
            " Group by MPRPorezi.ID,Artikli.ID, PoreziPDV.Stopa, MPRPorezi.Stopa)x" & vbLf & _
            " inner join MPRGlava on MPRGlava.ID = x.ID" & vbLf & _
            " inner join MPRPlacanja on MPRPlacanja.ID = x.ID " & vbLf & _
            " inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & vbLf & _
            " Where MPRGlava.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and MPRGlava.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' " & vbLf & _
            " and MPRGlava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and MPRGlava.Storno = 0" & vbLf & _
            " and MPRGlava.StornoVezaID = 0" & vbLf & _
            " and (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 " & vbLf & _
            " and VrstePlacanja.Vrsta <> 5)" & vbLf & _
            " and x.PorezArt <> x.PorezRac" & vbLf & _
            " UNION ALL" & vbLf & _
            " Select x.ID, RacuniG.Datum, RacuniG.Sat, RacuniG.DatumRacuna, RacuniG.BrRacuna, 0 as Zakljuceni," & vbLf & _
            " 0 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (select RacuniPorezi.ID, Artikli.ID as IDArtikla, PoreziPDV.Stopa as PorezArt, " & vbLf & _
            " RacuniPorezi.Stopa as PorezRac from Artikli" & vbLf & _
            " inner join PoreziPDV on PoreziPDV.ID = Artikli.Porez" & vbLf & _
            " inner join RacuniS on RacuniS.IDArtikla = Artikli.ID" & vbLf & _
            " inner join RacuniPorezi on RacuniPorezi.ID = RacuniS.ID" & vbLf & _
            " and RacuniPorezi.BrStavke = RacuniS.BrStavke" & vbLf & _
            " where RacuniPorezi.VrstaPoreza=0" & vbLf & _
            " Group by RacuniPorezi.ID,Artikli.ID, PoreziPDV.Stopa, RacuniPorezi.Stopa)x" & vbLf & _
            " inner join RacuniG on RacuniG.ID = x.ID" & vbLf & _
            " inner join RacuniP on RacuniP.ID = x.ID " & vbLf & _
            " inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID " & vbLf & _
            " Where RacuniG.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and RacuniG.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and RacuniG.ZKI <> '$' " & vbLf & _
            " and RacuniG.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and RacuniG.Storno = 0" & vbLf & _
            " and RacuniG.StornoVezaID = 0" & vbLf & _
            " and (VrstePlacanja.Vrsta > 1)" & vbLf & _
            " and x.PorezArt <> x.PorezRac" & vbLf & _
            " UNION ALL" & vbLf & _
            " Select x.ID, MPRGlava.Datum, MPRGlava.Sat, MPRGlava.DatumRacuna, MPRGlava.BrRacuna, 1 as Zakljuceni," & vbLf & _
            " 0 as SlanjePU, 'GREŠKA U RAČUNU' as Greska from" & vbLf & _
            " (select MPRPorezi.ID, Artikli.ID as IDArtikla, PoreziPDV.Stopa as PorezArt, " & vbLf & _
            " MPRPorezi.Stopa as PorezRac from Artikli" & vbLf & _
            " inner join PoreziPDV on PoreziPDV.ID = Artikli.Porez" & vbLf & _
            " inner join MPRStavke on MPRStavke.IDArtikla = Artikli.ID" & vbLf & _
            " inner join MPRPorezi on MPRPorezi.ID = MPRStavke.ID" & vbLf & _
            " and MPRPorezi.BrStavke = MPRStavke.BrStavke" & vbLf & _
            " where MPRPorezi.VrstaPoreza=0" & vbLf & _
            " Group by MPRPorezi.ID,Artikli.ID, PoreziPDV.Stopa, MPRPorezi.Stopa)x" & vbLf & _
            " inner join MPRGlava on MPRGlava.ID = x.ID" & vbLf & _
            " inner join MPRPlacanja on MPRPlacanja.ID = x.ID " & vbLf & _
            " inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & vbLf & _
            " Where MPRGlava.MT = " & Val(GetSetting(myEXEname, "Param", "MT", "0")) & vbLf & _
            " and MPRGlava.Kasa = " & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & vbLf & _
            " and MPRGlava.ZKI <> '$' " & vbLf & _
            " and MPRGlava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "'" & vbLf & _
            " and MPRGlava.Storno = 0" & vbLf & _
            " and MPRGlava.StornoVezaID = 0" & vbLf & _
            " and (VrstePlacanja.Vrsta > 1)" & vbLf & _
            " and x.PorezArt <> x.PorezRac)z" & vbLf & _
            " group by z.ID, z.Datum, z.Sat, z.DatumRacuna, z.BrRacuna, z.Zakljuceni, z.SlanjePU" & vbLf & _
            " order by Datum, BrRacuna"
            ' Any exception from the query goes to the handler below, before the grid is touched.
            DT = SelectResult(sSQL, False, Nothing)

            ' Replaces the previous result. If an exception occurs earlier, this line is not
            ' reached and the grid keeps the old rows.
            Me.dgv.DataSource = DT
            ' Clears the selection left after binding so that no receipt shows as chosen.
            dgv.ClearSelection()
            ' Counts grid rows, not distinct receipts, so a receipt split by SlanjePU counts
            ' twice.
            lblUkupno.Text = "Ukupno: " & Me.dgv.RowCount
            ' Processes pending paint messages so that the new rows and the Ukupno label are drawn
            ' while the busy message is still shown. The next line then removes that message.
            My.Application.DoEvents()
            ' Closes the busy message on the success path. The catch block makes the same call, so
            ' the False call at the start of the Try is matched whichever way it ends, and the
            ' form is not left in the busy state.
            poruka_radim(True, "", "")

        Catch ex As Exception
            ' Shows the error message. The grid and the count keep the previous result.
            poruka_radim(True, "", "")
            ' Prikazi returns normally after this message, so Load and btnOK_MouseUp carry on as
            ' if the reload had finished. After a processing run, a failed reload leaves the grid
            ' showing rows from before the reversals, with their old Odabir marks. The message
            ' text adds ex.Message after a blank line.
            moj_msgbox("GREŠKA PRI KONTROLI RAČUNA." & vbCrLf & vbCrLf & ex.Message, "KONTROLA RAČUNA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
