''' <summary>
''' Shows rows of the UplateIsplate table in a grid, limited to the configured MT, the BLAG cash
''' register, the latest Z and the year of DatumZBO(), with summed totals in three labels. Users can
''' page through the grid and storno a selected row. Each filter button repaints the three button
''' gradients so that only the chosen one is red, then calls Prikazi with 0 (all rows), 1 (Uplata=1)
''' or 2 (Uplata=0). Prikazi keeps that choice in mVrstaDok so a storno can reload the same view.
''' Grid selection is cleared after every binding, so storno needs the user to click a row first.
''' </summary>
Public Class frmPregledUplataIsplata
    ''' <summary>
    ''' Filter last passed to Prikazi: 0 means all rows, 1 means Uplata=1 and 2 means Uplata=0. It
    ''' stays 0 until Load runs.
    ''' </summary>
    Private mVrstaDok As Integer = 0
    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp

        If (dgv.RowCount = 0) Then Exit Sub
        ' Pages up by nine rows, snapping to the top when nine or fewer rows lie above. For
        ' example, index 5 or 9 goes to 0, while index 20 goes to 11.
        If (dgv.FirstDisplayedScrollingRowIndex <= 9) Then
            dgv.FirstDisplayedScrollingRowIndex = 0
            Exit Sub
        End If

        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 9

    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp

        If (dgv.RowCount = 0) Then Exit Sub
        ' Pages down by nine only when the target row exists. With 30 rows, index 18 moves to 27,
        ' but index 21 stays put because 21 + 9 = 30 is not below 30.
        If (dgv.FirstDisplayedScrollingRowIndex + 9 >= dgv.Rows.Count) Then Exit Sub

        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 9

    End Sub

    Private Sub btnKraj_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.ClickButtonArea

    End Sub

    Private Sub btnKraj_MouseUp(sender As Object, e As MouseEventArgs) Handles btnKraj.MouseUp
        Me.Close()
    End Sub

    Private Sub frmPregledUplataIsplata_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The inactive gradient runs from dark red to pale yellow, and the active one from dark
        ' red to bright red. Load marks btnSve active to match the Prikazi(0) call below, and each
        ' filter handler rebuilds the same pair.
        Dim myButtonFillBlendNeaktivan As New CButtonLib.cBlendItems
        Dim myButtonFillBlendAktivan As New CButtonLib.cBlendItems

        With myButtonFillBlendNeaktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(238, 232, 170)}
            .iPoint = {0.0F, 1.0F}
        End With

        With myButtonFillBlendAktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(255, 0, 0)}
            .iPoint = {0.0F, 1.0F}
        End With


        Me.btnUplata.ColorFillBlend = myButtonFillBlendNeaktivan
        Me.btnIsplata.ColorFillBlend = myButtonFillBlendNeaktivan
        Me.btnSve.ColorFillBlend = myButtonFillBlendAktivan

        Prikazi(0)
    End Sub

    Private Sub Prikazi(VrstaDok As Int32)
        ' Stored before the Try block, so mVrstaDok changes even if the queries fail, and a later
        ' storno reloads with this filter.
        mVrstaDok = VrstaDok
        Try
            ' MT and the register number are read from the registry section "Param" under
            ' myEXEname and default to "0". CLng throws on non-numeric stored text, and the Catch
            ' below reports that error.
            Dim MT As Int64 = CLng(GetSetting(modPCKasa.myEXEname, "Param", "MT", "0"))
            Dim Kasa As Int64 = CLng(GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0"))
            Dim Z As Integer = Zadnji_Z(Year(DatumZBO()))
            Dim Godina As Integer = Year(DatumZBO())
            Dim strWhere As String = ""
            ' The same strWhere is appended to both queries, so the grid and the totals cover the
            ' same rows. Any value other than 1 or 2 leaves it empty and shows everything.
            If VrstaDok = 1 Then
                strWhere = " and ui.Uplata=1"
            ElseIf VrstaDok = 2 Then
                strWhere = " and ui.Uplata=0"
            End If

            Dim dtUplateIsplate As System.Data.DataTable
            ' Rows are ordered newest first by Broj, and Kasa is matched as 'BLAG' plus the
            ' number; for example, BrKase 2 gives 'BLAG2'. The computed UplataIsplata column holds
            ' the text 'UPLATA' or 'ISPLATA', which the storno handler reads back.
            dtUplateIsplate = SelectResult(" Select ui.ID,case when ui.Uplata=1 then 'UPLATA' else 'ISPLATA' end as UplataIsplata ,ui.Broj,ui.Datum, vui.Opis,ui.Napomena,ui.IznosUplata,ui.IznosIsplata,ui.Storno " &
                                   "from UplateIsplate ui inner join VrsteUplataIsplata vui on vui.ID=ui.IDUplateIsplate " &
                                   "where ui.MT=" & MT & " and ui.Kasa='BLAG" & Kasa & "' and ui.Z=" & Z & " and ui.Godina=" & Godina & strWhere & " order by ui.Broj desc", False, Nothing)

            dgv.DataSource = dtUplateIsplate


            Dim dtUkupno As System.Data.DataTable
            Dim vreUplata As Decimal
            Dim vreIsplata As Decimal
            Dim vreSaldo As Decimal

            ' Ukupno adds IznosUplata and IznosIsplata per row rather than subtracting them. SUM
            ' over no matching rows yields NULL, which the IsDBNull checks below turn into 0.
            dtUkupno = SelectResult("Select SUM(ui.IznosUplata) as IznosUplata, SUM(ui.IznosIsplata) as IznosIsplata, " &
                                    "SUM(ui.IznosUplata+ui.IznosIsplata) as Ukupno from UplateIsplate ui " &
                                     "where ui.MT=" & MT & " and ui.Kasa='BLAG" & Kasa & "' and ui.Z=" & Z & " and ui.Godina=" & Godina & strWhere, False, Nothing)
            If (dtUkupno.Rows.Count > 0) Then

                vreUplata = If(IsDBNull(dtUkupno.Rows(0).Item("IznosUplata")), 0D, CDec(dtUkupno.Rows(0).Item("IznosUplata")))
                vreIsplata = If(IsDBNull(dtUkupno.Rows(0).Item("IznosIsplata")), 0D, CDec(dtUkupno.Rows(0).Item("IznosIsplata")))
                vreSaldo = If(IsDBNull(dtUkupno.Rows(0).Item("Ukupno")), 0D, CDec(dtUkupno.Rows(0).Item("Ukupno")))

                ' The "#,##0.00" pattern uses the current culture's separators. The Else branch
                ' writes the literal "0,00" instead.
                lblUplata.Text = Format(vreUplata, "#,##0.00")
                lblIsplata.Text = Format(vreIsplata, "#,##0.00")
                lblSaldo.Text = Format(vreSaldo, "#,##0.00")
            Else
                lblUplata.Text = "0,00"
                lblIsplata.Text = "0,00"
                lblSaldo.Text = "0,00"
            End If

            ' Rows flagged Storno are painted red with gold text. This has to run after the
            ' DataSource assignment, because binding rebuilds the rows and their styles.
            For i As Int32 = 0 To dgv.RowCount - 1
                If dgv.Rows(i).Cells("Storno").Value = True Then
                    dgv.Rows(i).DefaultCellStyle.BackColor = Color.Red
                    dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Gold
                End If
            Next i
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_UPLATA_ISPL & vbCrLf & vbCrLf & ex.Message, My.Resources.UPLATE_ISPLATE0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnUplata_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUplata.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Marks btnUplata active and the other two inactive, then lists only Uplata=1 rows.
    ''' </summary>
    Private Sub btnUplata_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUplata.MouseUp

        Dim myButtonFillBlendNeaktivan As New CButtonLib.cBlendItems
        Dim myButtonFillBlendAktivan As New CButtonLib.cBlendItems

        With myButtonFillBlendNeaktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(238, 232, 170)}
            .iPoint = {0.0F, 1.0F}
        End With

        With myButtonFillBlendAktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(255, 0, 0)}
            .iPoint = {0.0F, 1.0F}
        End With


        Me.btnUplata.ColorFillBlend = myButtonFillBlendAktivan
        Me.btnIsplata.ColorFillBlend = myButtonFillBlendNeaktivan
        Me.btnSve.ColorFillBlend = myButtonFillBlendNeaktivan


        Prikazi(1)
    End Sub

    Private Sub btnIsplata_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIsplata.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Marks btnIsplata active and the other two inactive, then lists only Uplata=0 rows.
    ''' </summary>
    Private Sub btnIsplata_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIsplata.MouseUp
        Dim myButtonFillBlendNeaktivan As New CButtonLib.cBlendItems
        Dim myButtonFillBlendAktivan As New CButtonLib.cBlendItems

        With myButtonFillBlendNeaktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(238, 232, 170)}
            .iPoint = {0.0F, 1.0F}
        End With

        With myButtonFillBlendAktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(255, 0, 0)}
            .iPoint = {0.0F, 1.0F}
        End With


        Me.btnUplata.ColorFillBlend = myButtonFillBlendNeaktivan
        Me.btnIsplata.ColorFillBlend = myButtonFillBlendAktivan
        Me.btnSve.ColorFillBlend = myButtonFillBlendNeaktivan

        Prikazi(2)
    End Sub

    Private Sub btnStorno_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStorno.ClickButtonArea

    End Sub

    Private Sub btnStorno_MouseUp(sender As Object, e As MouseEventArgs) Handles btnStorno.MouseUp
        ' Exits quietly on an empty grid. Otherwise it needs at least one selected row and shows
        ' the ODABERITE_DOKUMENT_UPLATE_ISPL message through Poruka when none is selected.
        If (dgv.RowCount = 0) Then Exit Sub

        Dim bOdabranRed As Boolean = False
        For i As Int32 = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                bOdabranRed = True
                Exit For
            End If
        Next

        If bOdabranRed = False Then
            Poruka(My.Resources.ODABERITE_DOKUMENT_UPLATE_ISPL)
            My.Application.DoEvents()
            Exit Sub
        End If


        ' Only an explicit No answer cancels; any other result goes on to the storno.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.STORNO, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If
        Try
            ' Sends UplatiIsplati whether the first selected row's UplataIsplata text is "UPLATA",
            ' along with that row's ID and True in the fourth argument. Prikazi(mVrstaDok) then
            ' reloads the current filter, so totals and red storno rows reflect the change. An
            ' exception from either call is shown under the STORNO title.
            UplatiIsplati(0, IIf(dgv.SelectedRows(0).Cells("UplataIsplata").Value = "UPLATA", True, False), 0, True, dgv.SelectedRows(0).Cells("ID").Value)
            Prikazi(mVrstaDok)
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    Private Sub btnKopija_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKopija.ClickButtonArea
        ' Runs the same empty-grid and selected-row checks as the storno handler, showing the same
        ' Poruka message when no row is selected.
        If (dgv.RowCount = 0) Then Exit Sub

        Dim bOdabranRed As Boolean = False
        For i As Int32 = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                bOdabranRed = True
                Exit For
            End If
        Next

        If bOdabranRed = False Then
            Poruka(My.Resources.ODABERITE_DOKUMENT_UPLATE_ISPL)
            My.Application.DoEvents()
            Exit Sub
        End If
    End Sub


    Private Sub btnSve_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSve.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Marks btnSve active and the other two inactive, then lists all rows, as Load does.
    ''' </summary>
    Private Sub btnSve_MouseUp(sender As Object, e As MouseEventArgs) Handles btnSve.MouseUp
        Dim myButtonFillBlendNeaktivan As New CButtonLib.cBlendItems
        Dim myButtonFillBlendAktivan As New CButtonLib.cBlendItems

        With myButtonFillBlendNeaktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(238, 232, 170)}
            .iPoint = {0.0F, 1.0F}
        End With

        With myButtonFillBlendAktivan
            .iColor = {System.Drawing.Color.FromArgb(64, 0, 0),
                       System.Drawing.Color.FromArgb(255, 0, 0)}
            .iPoint = {0.0F, 1.0F}
        End With

        Me.btnUplata.ColorFillBlend = myButtonFillBlendNeaktivan
        Me.btnIsplata.ColorFillBlend = myButtonFillBlendNeaktivan
        Me.btnSve.ColorFillBlend = myButtonFillBlendAktivan

        Prikazi(0)
    End Sub

    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        ' Fires after each DataSource assignment in Prikazi, so every reload starts with no row
        ' selected and the storno check requires a fresh click.
        dgv.ClearSelection()
    End Sub
End Class
