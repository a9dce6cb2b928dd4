' Lets the user pick one article or all articles and a date range, lists the matching sold lines
' for the site in the MT setting, and rebuilds the normative rows of the lines the user ticks.
' txtEAN_KeyDown or Button2_Click fill nudIDArtikla and the name label. btnPrikazi_Click reads
' those and the two date pickers, first moving the start date past any closed inventory or locked
' period, then binds a three-source union to DataGridView1. The grid's chk column, set by clicking
' or by the select-all and clear-all buttons, decides which lines btnPokreni_Click handles. For
' each handled line it deletes the existing normative rows and inserts them again through one
' command bound to the shared connection and transaction, always writing NC as 0.
Imports System.Data.SqlClient

Public Class frmAzuriranjeNormativa
    ''' <summary>
    ''' Site code read once per form instance from the settings store (section Param, key MT,
    ''' default "0"). It filters the inventory, lock and list queries. The normative inserts instead
    ''' match on the MT stored on each document header.
    ''' </summary>
    Private mMT As Long = GetSetting(myEXEname, "Param", "MT", "0")
    Private Sub frmAzuriranjeNormativa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' frmRobno is shown before this form closes, so the user always lands back on it.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        frmRobno.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enter confirms the article choice. The ID, name and all-articles tick are reset first, so a
    ''' failed lookup never leaves a stale article selected. Unticking chkSviArtikli also runs its
    ''' CheckedChanged handler.
    ''' </summary>
    Private Sub txtEAN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEAN.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkSviArtikli.Checked = False
            nudIDArtikla.Value = 0
            lblNazivArtikla.Text = ""
            Dim DT1 As DataTable
            Dim sqlStr As String
            If txtEAN.Text <> "" Then
                Try
                    ' Apostrophes are doubled so an EAN containing ' stays inside the SQL literal.
                    ' Only the first matching row's IDArtikla is used. When nothing matches,
                    ' nudIDArtikla stays 0.
                    sqlStr = "Select * from EAN where EAN='" & Replace(txtEAN.Text, "'", "''") & "'"
                    DT1 = SelectResult(sqlStr, False, Nothing)
                    If DT1.Rows.Count = 0 Then
                        DT1 = Nothing
                        Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL)
                        Exit Sub
                    Else
                        nudIDArtikla.Value = DT1.Rows(0)("IDArtikla")
                    End If
                Catch ex As Exception
                    Poruka(My.Resources.GREŠKA2 & ex.Message)
                    Exit Sub
                End Try
            Else
                ' An empty box opens the article search instead. A result of 0 means nothing was
                ' chosen, and the cleared selection is kept.
                nudIDArtikla.Value = frmFindPLU.FindPLU(0, 4, 999, "", 999)
                If nudIDArtikla.Value = 0 Then Exit Sub
                ' Shows the first EAN stored for the chosen article. An article without an EAN
                ' leaves the box empty, but the selection still stands.
                sqlStr = "Select EAN from EAN where IDArtikla=" & nudIDArtikla.Value
                DT1 = SelectResult(sqlStr, False, Nothing)
                If DT1.Rows.Count > 0 Then
                    txtEAN.Text = DT1.Rows(0)("EAN")
                End If
            End If
            ' Both paths end here: the ID must exist in Artikli before its name is shown. If it is
            ' missing, the label stays empty while nudIDArtikla keeps the ID.
            sqlStr = "Select Naziv from Artikli where id=" & nudIDArtikla.Value
            DT1 = SelectResult(sqlStr, False, Nothing)
            If DT1.Rows.Count = 0 Then
                Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL0)
                Exit Sub
            Else
                lblNazivArtikla.Text = DT1.Rows(0)("Naziv")
                DT1 = Nothing
            End If
            ' Focus moves to the next control only after a successful lookup, because every
            ' failure path exits earlier.
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtEAN_TextChanged(sender As Object, e As EventArgs) Handles txtEAN.TextChanged

    End Sub

    ''' <summary>
    ''' Builds the list of lines to process. The start date may be moved forward twice before the
    ''' main query runs, so dtpDatumOd afterwards shows the range actually queried.
    ''' </summary>
    Private Sub btnPrikazi_Click(sender As Object, e As EventArgs) Handles btnPrikazi.Click
        Dim DT2 As DataTable
        ' Finds closed, non-cancelled inventories for this site dated inside the range, newest
        ' first; only the newest is checked. The end bound gets 23:59:59 so that the whole last
        ' day is included.
        DT2 = SelectResult("Select DatumZaklj from InventuraG where MT=" & mMT & " and Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' and Zakljuceno=1 and Storno=0 order by Datum DESC", False, Nothing)
        If DT2.Rows.Count > 0 Then
            ' The check compares DatumZaklj with the start date, not the inventory's Datum.
            ' Example: start 01.03, DatumZaklj 10.03 gives DateDiff 9 > 0, so the user is asked.
            ' On Yes the start becomes 11.03 at 00:00. A DatumZaklj on or before the start date
            ' prompts nothing. Answering No leaves the grid as it was.
            If DateDiff(DateInterval.Day, dtpDatumOd.Value, DT2.Rows(0)("DatumZaklj")) > 0 Then
                If moj_msgbox(My.Resources.Dana & Format(DT2.Rows(0)("DatumZaklj"), "dd.MM.yyyy") & My.Resources._je_napravljena_inventura & vbCrLf & My.Resources.Normative_možete_ažurirati_sam & vbCrLf & My.Resources.Želite_li_nastaviti, My.Resources.O_P_R_E_Z, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                dtpDatumOd.Value = Format(DateAdd(DateInterval.Day, 1, DT2.Rows(0)("DatumZaklj")), "yyyy-MM-dd 00:00:00")
            End If
        End If
        ' Runs with the start date that may already have moved. Any lock dated in the range
        ' prompts the user, with no day comparison. On Yes the start date moves to the day after
        ' the newest lock.
        DT2 = SelectResult("Select LockDatum from Lock where mt = " & mMT & " and LockDatum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' order by LockDatum DESC", False, Nothing)
        If DT2.Rows.Count > 0 Then
            If moj_msgbox(My.Resources.Dana & Format(DT2.Rows(0)("LockDatum"), "dd.MM.yyyy") & My.Resources._je_zaključan_poslovni_period & vbCrLf & My.Resources.Normative_možete_ažurirati_sam0 & vbCrLf & My.Resources.Želite_li_nastaviti, My.Resources.O_P_R_E_Z, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            dtpDatumOd.Value = Format(DateAdd(DateInterval.Day, 1, DT2.Rows(0)("LockDatum")), "yyyy-MM-dd 00:00:00")
        End If
        ' Shows the busy indicator. Errors while showing it are swallowed so they never stop the
        ' query; the matching call with True follows the binding.
        Try
            poruka_radim(False, "", "")
            My.Application.DoEvents()
        Catch ex As Exception
        End Try
        Dim sqlStr As String
        Dim DT1 As DataTable
        ' The two variants differ only in the IDArtikla filter. Each union branch tags its rows
        ' with Vrsta ('MPR', 'R' or 'HOT'), which btnPokreni_Click uses to choose the target
        ' tables. Artikli.Vrsta is aliased VrstaArtikla and decides whether a line takes the menu
        ' path. The later code reads cells by these alias names, so they must keep them.
        If chkSviArtikli.Checked = False Then
            sqlStr = " Select MprGlava.ID, 'MPR' as Vrsta, Datum, BrRacuna, BrStavke, Kolicina, IDArtikla, NazivArtikla, Artikli.Vrsta as VrstaArtikla " & _
                " from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID " & _
                " inner join Artikli on MPRStavke.IDArtikla = Artikli.ID " & _
                " where IDArtikla=" & nudIDArtikla.Value & " and MT=" & mMT & " and mprglava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                " UNION ALL Select RacuniG.ID, 'R' as Vrsta, Datum, BrRacuna, BrStavke, Kolicina, IDArtikla, NazivArtikla, Artikli.Vrsta as VrstaArtikla " & _
                " from RacuniG INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID " & _
                " inner join Artikli on RacuniS.IDArtikla = Artikli.ID " & _
                " where IDArtikla=" & nudIDArtikla.Value & " and MT=" & mMT & " and RacuniG.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                " UNION ALL  Select H_Glava.ID, 'HOT' as Vrsta, Datum, BrRacuna, BrStavke, Kolicina, IDArtikla, NazivArtikla, Artikli.Vrsta as VrstaArtikla " & _
                " from H_Glava INNER JOIN H_Stavke on H_Glava.ID=H_Stavke.ID " & _
                " inner join Artikli on H_Stavke.IDArtikla = Artikli.ID " & _
                " where IDArtikla=" & nudIDArtikla.Value & " and MT=" & mMT & " and H_Glava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                " ORDER BY 1"
            ' ORDER BY 1 sorts on header ID across all three sources, so lines from different
            ' sources that share an ID sit next to each other.
            DT1 = SelectResult(sqlStr, False, Nothing)
        Else
            ' All-articles variant: nudIDArtikla is ignored and only site and date filter the
            ' lines.
            sqlStr = " Select MprGlava.ID, 'MPR' as Vrsta, Datum, BrRacuna, BrStavke, Kolicina, IDArtikla, NazivArtikla, Artikli.Vrsta as VrstaArtikla " & _
                " from MprGlava INNER JOIN MprStavke on MprGlava.ID=MprStavke.ID " & _
                " inner join Artikli on MPRStavke.IDArtikla = Artikli.ID " & _
                " where MT=" & mMT & " and mprglava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                " UNION ALL Select RacuniG.ID, 'R' as Vrsta, Datum, BrRacuna, BrStavke, Kolicina, IDArtikla, NazivArtikla, Artikli.Vrsta as VrstaArtikla " & _
                " from RacuniG INNER JOIN RacuniS on RacuniG.ID=RacuniS.ID " & _
                " inner join Artikli on RacuniS.IDArtikla = Artikli.ID " & _
                " where MT=" & mMT & " and RacuniG.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                " UNION ALL  Select H_Glava.ID, 'HOT' as Vrsta, Datum, BrRacuna, BrStavke, Kolicina, IDArtikla, NazivArtikla, Artikli.Vrsta as VrstaArtikla " & _
                " from H_Glava INNER JOIN H_Stavke on H_Glava.ID=H_Stavke.ID " & _
                " inner join Artikli on H_Stavke.IDArtikla = Artikli.ID " & _
                " where MT=" & mMT & " and H_Glava.Datum between '" & Format(dtpDatumOd.Value, "yyyy-MM-dd") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 23:59:59") & "' " & _
                " ORDER BY 1"
            DT1 = SelectResult(sqlStr, False, Nothing)
        End If

        ' The chk column read by the other handlers is not among the selected columns; ticks live
        ' only on the grid rows.
        DataGridView1.DataSource = DT1
        poruka_radim(True, "", "")
    End Sub

    ''' <summary>
    ''' Any click in a non-empty grid flips the chk value of the first selected row.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.RowCount > 0 Then
            If DataGridView1.SelectedRows(0).Cells("chk").Value = True Then
                DataGridView1.SelectedRows(0).Cells("chk").Value = False
            Else
                DataGridView1.SelectedRows(0).Cells("chk").Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticks every row so the whole list is processed.
    ''' </summary>
    Private Sub btnOdaberiSve_Click(sender As Object, e As EventArgs) Handles btnOdaberiSve.Click
        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).Cells("chk").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Clears every tick.
    ''' </summary>
    Private Sub btnBrisiSve_Click(sender As Object, e As EventArgs) Handles btnBrisiSve.Click
        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).Cells("chk").Value = False
        Next
    End Sub

    ''' <summary>
    ''' Processes ticked rows in grid order after a confirmation. Each line is handled by
    ''' delete-then-insert on the normative table that matches its Vrsta, so running it again
    ''' replaces rows instead of duplicating them.
    ''' </summary>
    Private Sub btnPokreni_Click(sender As Object, e As EventArgs) Handles btnPokreni.Click
        If moj_msgbox("JESTE LI SIGURNI ?", "AŽURIRANJE NORMATIVA", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        Dim DT3, DT2 As DataTable
        ' One command object serves every delete and insert. It is bound to myConnection and
        ' mTransaction, so all the writes go through that shared transaction.
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim sqlStr As String = ""


        Try
            prog1.Value = 0
            prog1.Visible = True
            ' The bar's maximum is the row count. Its value is set to the index before each row,
            ' and lblIDProg shows the header ID being processed.
            prog1.Maximum = DataGridView1.Rows.Count
            lblIDProg.Text = 0
            lblIDProg.Visible = True

            Dim i As Integer
            sqlStr = ""
            DT3 = Nothing
            For i = 0 To DataGridView1.RowCount - 1
                prog1.Value = i
                ' Unticked rows are skipped without any database call.
                If DataGridView1.Rows(i).Cells("chk").Value = True Then
                    lblIDProg.Text = DataGridView1.Rows(i).Cells("ID").Value
                    Application.DoEvents()
                    If DataGridView1.Rows(i).Cells("Vrsta").Value = "HOT" Then
                        ' Removes the existing H_Norm rows for this (ID, BrStavke) pair before
                        ' they are rebuilt.
                        cmd.CommandText = "Delete from H_Norm where ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                        cmd.ExecuteNonQuery()
                        ' Lines whose article has VrstaArtikla 4 are expanded through their H_Menu
                        ' components. Every other value uses a single INSERT…SELECT from H_Stavke.
                        If DataGridView1.Rows(i).Cells("VrstaArtikla").Value = 4 Then

                            ' For each component, normative rows come first from a NormG header
                            ' for the document's own MT (nmt). The MT = -1 rows (ndf) join only
                            ' when no NormG header exists for that MT and article; ISNULL then
                            ' falls back to 0. So a site header without NormS rows yields
                            ' IDSastojka 0 rather than the -1 rows.
                            sqlStr = " select mnu.kolicina,isnull(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,isnull(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,isnull(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto " & _
                                "from H_Menu mnu inner join H_Glava rg on mnu.ID=rg.id " & _
                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on mnu.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=mnu.idartikla) " & _
                                "where mnu.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and mnu.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                            DT2 = SelectResult(sqlStr, False, Nothing)
                            ' If the line has no menu rows, the delete above still happened, so
                            ' the line ends with no normative rows.
                            If DT2.Rows.Count > 0 Then
                                For j As Integer = 0 To DT2.Rows.Count - 1
                                    sqlStr = " Insert into H_Norm ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ, NC ) values ( " & _
                                        DataGridView1.Rows(i).Cells("ID").Value & "," & DataGridView1.Rows(i).Cells("BrStavke").Value & "," & _
                                        Replace(DataGridView1.Rows(i).Cells("Kolicina").Value * IIf(DT2.Rows(j)("Kolicina") < 0, -DT2.Rows(j)("Kolicina"), DT2.Rows(j)("Kolicina")), ",", ".") & "," & _
                                        DataGridView1.Rows(i).Cells("IDArtikla").Value & "," & DT2.Rows(j)("IDSastojka") & "," & Replace(DT2.Rows(j)("NormativNeto"), ",", ".") & ",0)"
                                    cmd.CommandText = sqlStr
                                    cmd.ExecuteNonQuery()
                                Next
                            End If
                        Else
                            ' Quantity comes from H_Stavke itself, not from the grid. Left joins
                            ' keep the line, so an article with no normative still gets one row
                            ' with IDSastojka 0 and Normativ 0. Only NormativNeto is written; the
                            ' bruto value is not used.
                            cmd.CommandText = "Insert into H_Norm ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ, NC ) " & _
                                "select n.id,n.BrStavke,n.kolicina,n.IDArtikla,isnull(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,0 " & _
                                "from H_Stavke n inner join H_Glava rg on n.ID=rg.id " & _
                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on n.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on n.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=n.idartikla) " & _
                                "where n.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and n.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                            cmd.ExecuteNonQuery()
                        End If
                    ElseIf DataGridView1.Rows(i).Cells("Vrsta").Value = "MPR" Then
                        ' Same delete-then-rebuild for retail lines, using MprNorm, MprMenu and
                        ' MPRStavke.
                        cmd.CommandText = "Delete from MprNorm where ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                        cmd.ExecuteNonQuery()
                        If DataGridView1.Rows(i).Cells("VrstaArtikla").Value = 4 Then
                            ' Same site-first, then MT = -1, then 0 resolution as the other menu
                            ' query, keyed on the MPRGlava MT.
                            sqlStr = " select mnu.kolicina,ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,ISNULL(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto " & _
                                "from MprMenu mnu inner join MPRGlava rg on mnu.ID=rg.id " & _
                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on mnu.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=mnu.idartikla) " & _
                                "where mnu.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and mnu.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                            DT2 = SelectResult(sqlStr, False, Nothing)
                            If DT2.Rows.Count > 0 Then
                                For j As Integer = 0 To DT2.Rows.Count - 1
                                    ' Same quantity rule as the HOT menu path: grid line Kolicina
                                    ' times the absolute component quantity, with a decimal point.
                                    sqlStr = " Insert into MPRNorm ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ, NC ) values ( " & _
                                        DataGridView1.Rows(i).Cells("ID").Value & "," & DataGridView1.Rows(i).Cells("BrStavke").Value & "," & _
                                        Replace(DataGridView1.Rows(i).Cells("Kolicina").Value * IIf(DT2.Rows(j)("Kolicina") < 0, -DT2.Rows(j)("Kolicina"), DT2.Rows(j)("Kolicina")), ",", ".") & "," & _
                                        DataGridView1.Rows(i).Cells("IDArtikla").Value & "," & DT2.Rows(j)("IDSastojka") & "," & Replace(DT2.Rows(j)("NormativNeto"), ",", ".") & ",0)"
                                    cmd.CommandText = sqlStr
                                    cmd.ExecuteNonQuery()
                                Next
                            End If
                        Else
                            ' Non-menu retail lines: one MprNorm row per resolved normative row,
                            ' or a single zero row when none exists.
                            cmd.CommandText = "Insert into MprNorm ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ, NC ) " & _
                                "select n.id,n.BrStavke,n.kolicina,n.IDArtikla,ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,0 " & _
                                "from MPRStavke n inner join MPRGlava rg on n.ID=rg.id " & _
                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on n.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on n.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=n.idartikla) " & _
                                "where n.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and n.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                            cmd.ExecuteNonQuery()
                        End If
                    ElseIf DataGridView1.Rows(i).Cells("Vrsta").Value = "R" Then
                        ' Same pattern for 'R' rows, using RacuniN, RacuniMenu and RacuniS.
                        cmd.CommandText = "Delete from RacuniN where ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                        cmd.ExecuteNonQuery()
                        If DataGridView1.Rows(i).Cells("VrstaArtikla").Value = 4 Then
                            ' Same site-first, then MT = -1, then 0 resolution, keyed on the
                            ' RacuniG MT.
                            sqlStr = " select mnu.kolicina,ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,ISNULL(ISNULL(nmt.NormativBruto,ndf.NormativBruto),0) NormativBruto " & _
                                "from RacuniMenu mnu inner join RacuniG rg on mnu.ID=rg.id " & _
                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on mnu.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                                " left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on mnu.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=mnu.idartikla) " & _
                                "where mnu.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and mnu.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                            DT2 = SelectResult(sqlStr, False, Nothing)
                            If DT2.Rows.Count > 0 Then
                                For j As Integer = 0 To DT2.Rows.Count - 1
                                    ' Same quantity rule as the other menu paths: grid line
                                    ' Kolicina times the absolute component quantity.
                                    sqlStr = " Insert into RacuniN ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ, NC ) values ( " & DataGridView1.Rows(i).Cells("ID").Value & "," & DataGridView1.Rows(i).Cells("BrStavke").Value & "," & _
                                        Replace(DataGridView1.Rows(i).Cells("Kolicina").Value * IIf(DT2.Rows(j)("Kolicina") < 0, -DT2.Rows(j)("Kolicina"), DT2.Rows(j)("Kolicina")), ",", ".") & "," & _
                                        DataGridView1.Rows(i).Cells("IDArtikla").Value & "," & DT2.Rows(j)("IDSastojka") & "," & Replace(DT2.Rows(j)("NormativNeto"), ",", ".") & ",0)"
                                    cmd.CommandText = sqlStr
                                    cmd.ExecuteNonQuery()
                                Next
                            End If
                        Else
                            ' Non-menu 'R' lines: one RacuniN row per resolved normative row, or a
                            ' single zero row when none exists.
                            cmd.CommandText = "Insert into RacuniN ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, Normativ, NC ) " & _
                                "select n.id,n.BrStavke,n.kolicina,n.IDArtikla,ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,0 " & _
                                "from RacuniS n inner join RacuniG rg on n.ID=rg.id " & _
                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on n.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                                "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on n.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=n.idartikla) " & _
                                "where n.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and n.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                            cmd.ExecuteNonQuery()
                        End If
                    ElseIf DataGridView1.Rows(i).Cells("Vrsta").Value = "OTP" Then
                        ' 'OTP' rows use OtpremnicaN, which has separate NormativNetto and
                        ' NormativBrutto columns, and no menu expansion.
                        cmd.CommandText = "Delete from OtpremnicaN where ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                        cmd.ExecuteNonQuery()
                        cmd.CommandText = "Insert into OtpremnicaN ( ID, BrStavke, Kolicina, IDArtikla, IDSastojka, NormativNetto,NormativBrutto, NC ) " & _
                            "select n.id,n.BrStavke,n.kolicina,n.IDArtikla,ISNULL(ISNULL(nmt.idsastojka,ndf.idsastojka),0) idSastojka,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativNeto,ISNULL(ISNULL(nmt.NormativNeto,ndf.NormativNeto),0) NormativBruto,0 " & _
                            "from OtpremnicaS n inner join OtpremnicaG rg on n.ID=rg.id " & _
                            "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT<>-1) nmt on n.IDArtikla=nmt.idartikla and nmt.mt=rg.mt " & _
                            "left join (select ng.idartikla,ng.mt,ns.* from NormS ns inner join NormG ng on ns.idNorm=ng.idNorm where ng.MT=-1) ndf on n.IDArtikla=ndf.idartikla and not exists (select * from NormG where MT=rg.mt and idartikla=n.idartikla) " & _
                            "where n.ID=" & DataGridView1.Rows(i).Cells("ID").Value & " and n.BrStavke=" & DataGridView1.Rows(i).Cells("BrStavke").Value
                        cmd.ExecuteNonQuery()
                    End If
                    ' Each processed row is unticked. If a later row fails, the rows still ticked
                    ' begin with the one that failed.
                    DataGridView1.Rows(i).Cells("chk").Value = False
                    Application.DoEvents()
                End If
            Next

            ' Hides the progress controls once every ticked row has been handled.
            lblIDProg.Text = 0
            lblIDProg.Visible = False
            prog1.Value = 0
            prog1.Visible = False

            ' Rows were written with NC 0, so the message asks the user to update NC afterwards.
            moj_msgbox("AŽURIRANJE USPJEŠNO ZAVRŠENO !" & vbCrLf & vbCrLf & "NAKON KREIRANJA NORMATIVA AŽURIRAJTE NC", "AŽURIRANJE NORMATIVA ZA PRODANU ROBU", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ' The first failing statement ends the loop, so no later rows are processed. The
            ' progress controls are hidden and the exception text is shown.
            lblIDProg.Text = 0
            lblIDProg.Visible = False
            prog1.Value = 0
            prog1.Visible = False
            moj_msgbox(ex.Message, "GREŠKA PRI AŽURIRANJU NORMATIVA ZA PRODANU ROBU", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Ticking clears the EAN box and shows the all-articles text. nudIDArtikla keeps its value,
    ''' but the list query ignores it while the box is ticked.
    ''' </summary>
    Private Sub chkSviArtikli_CheckedChanged(sender As Object, e As EventArgs) Handles chkSviArtikli.CheckedChanged
        If chkSviArtikli.Checked = True Then
            txtEAN.Clear()
            lblNazivArtikla.Text = My.Resources.SVI_ARTIKLI
        Else
            lblNazivArtikla.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Start date entered through the numeric date dialog and parsed by IzrDatum. It is formatted
    ''' as dd.MM.yyyy and converted back to a Date under the current culture, so the picker holds
    ''' midnight of that day.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim UneseniDatum As String = ""
        UneseniDatum = frmKolicina.NumDatum(False, My.Resources.DATUM_OD, False, 0D, False, False)
        dtpDatumOd.Value = Format(IzrDatum(UneseniDatum), "dd.MM.yyyy")
    End Sub

    ''' <summary>
    ''' End date entered the same way. Dropping the time is harmless because the queries add
    ''' 23:59:59 to the end date.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim UneseniDatum As String = ""
        UneseniDatum = frmKolicina.NumDatum(False, My.Resources.DATUM_DO, False, 0D, False, False)
        dtpDatumDo.Value = Format(IzrDatum(UneseniDatum), "dd.MM.yyyy")
    End Sub

    ''' <summary>
    ''' Button version of the article pick. Unlike the Enter key, it does not move focus, and it
    ''' keeps the ID when the name is missing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        txtEAN.Clear()
        chkSviArtikli.Checked = False
        nudIDArtikla.Value = 0
        lblNazivArtikla.Text = ""
        Dim DT1 As DataTable
        Dim sqlStr As String
        If txtEAN.Text <> "" Then
            Try
                sqlStr = "Select * from EAN where EAN='" & Replace(txtEAN.Text, "'", "''") & "'"
                DT1 = SelectResult(sqlStr, False, Nothing)
                If DT1.Rows.Count = 0 Then
                    DT1 = Nothing
                    Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL)
                    Exit Sub
                Else
                    nudIDArtikla.Value = DT1.Rows(0)("IDArtikla")
                End If
            Catch ex As Exception
                Poruka(My.Resources.GREŠKA2 & ex.Message)
                Exit Sub
            End Try
        Else
            ' With the box just cleared, the choice comes from the article search. A result of 0
            ' leaves the selection empty.
            nudIDArtikla.Value = frmFindPLU.FindPLU(0, 4, 999, "", 999)
            If nudIDArtikla.Value = 0 Then Exit Sub
            sqlStr = "Select EAN from EAN where IDArtikla=" & nudIDArtikla.Value
            DT1 = SelectResult(sqlStr, False, Nothing)
            If DT1.Rows.Count > 0 Then
                txtEAN.Text = DT1.Rows(0)("EAN")
            End If
        End If
        ' Confirms the chosen ID exists and shows its name, as the Enter-key path does.
        sqlStr = "Select Naziv from Artikli where id=" & nudIDArtikla.Value
        DT1 = SelectResult(sqlStr, False, Nothing)
        If DT1.Rows.Count = 0 Then
            Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL0)
        Else
            lblNazivArtikla.Text = DT1.Rows(0)("Naziv")
            DT1 = Nothing
        End If
    End Sub
End Class
