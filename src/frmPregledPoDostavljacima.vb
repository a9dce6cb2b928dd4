''' <summary>
''' Shows delivery totals per deliverer for the location and register set in the saved settings.
''' Prikaz queries invoice headers joined to their lines, grouped by deliverer, and binds the result
''' to the grid. It then sums the count and amount columns into two labels. Load calls Prikaz, then
''' clips the borderless form to a rounded outline. Clicking the first grid column opens a modal
''' detail form for the selected deliverer, and the up/down buttons page the grid by 13 rows.
''' </summary>
Public Class frmPregledPoDostavljacima

    Private Sub frmPregledPoDostavljacima_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Prikaz()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Dim pth As New System.Drawing.Drawing2D.GraphicsPath
        pth.StartFigure()
        ' Each corner is a quarter arc in a 40x40 box, and GraphicsPath joins consecutive
        ' segments. The outline uses the form's Width and Height as they are when Load runs.
        pth.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        pth.AddLine(40, 0, Me.Width - 40, 0)
        pth.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        pth.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        pth.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        pth.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        pth.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        pth.CloseFigure()
        Me.Region = New System.Drawing.Region(pth)

        ' The Esc label is visible only when the NacinRada setting equals "2".
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then lblEsc.Visible = True Else lblEsc.Visible = False

    End Sub

    Public Sub Prikaz()
        Dim ukIznos As Decimal
        Dim dt As DataTable = Nothing
        Dim i As Integer

        ' Line amount is quantity × price × (1 − line discount/100) × (1 − invoice discount/100),
        ' for example 2 × 10 × 0.9 × 0.95 = 17.10. DISTINCT counts each invoice once even though
        ' the join repeats it per line. The left join keeps deliverers without a Dostavljaci row,
        ' with an empty Ime.
        dt = SelectResult(" select RacuniG.Dostavljac, isnull(Dostavljaci.Ime,'') as Ime, count(DISTINCT RacuniG.ID)as BrojDostava, " & _
                          "SUM(RacuniS.Kolicina*RacuniS.MPC*(1-(RacuniS.Popust/100))*(1-(RacuniG.Popust/100))) as Iznos " & _
                          " from RacuniG inner Join RacuniS on RacuniG.ID=RacuniS.ID " & _
                          " left join Dostavljaci on RacuniG.Dostavljac=Dostavljaci.ID " & _
                          " where RacuniG.MT = " & (0 + GetSetting(myEXEname, "Param", "MT", "0")) & _
                          " And RacuniG.Kasa = " & (0 + GetSetting(myEXEname, "Param", "BrKase", "0")) & _
                          " group by RacuniG.Dostavljac,Dostavljaci.Ime " & _
                          " order by Dostavljaci.Ime", False, Nothing)
        dgvDostava.DataSource = dt
        dgvDostava.ClearSelection()
        ' Totals are summed from the bound grid rows, so they match exactly what is displayed.
        For i = 0 To dgvDostava.RowCount - 1
            ukIznos = ukIznos + dgvDostava.Rows(i).Cells("Iznos").Value
        Next
        Dim ukKol As Integer = 0
        For i = 0 To dgvDostava.RowCount - 1
            ukKol = ukKol + dgvDostava.Rows(i).Cells("BrojDostava").Value
        Next
        lblIznos.Text = Format(ukIznos, "#,##0.00")
        lblBrojDostava.Text = ukKol
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub dgvDostava_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDostava.CellContentClick
        If dgvDostava.RowCount = 0 Then
            Exit Sub
        End If
        If e.ColumnIndex = 0 Then
            ' Uses the selected row rather than e.RowIndex, and loads the detail form before
            ' showing it modally.
            frmPregledPoDostavljacimaStavke.Prikaz(CInt(dgvDostava.SelectedRows(0).Cells("Dostavljac").Value), CStr(dgvDostava.SelectedRows(0).Cells("Ime").Value))
            frmPregledPoDostavljacimaStavke.ShowDialog()

        End If
    End Sub

    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgvDostava.RowCount = 0 Then Exit Sub

        ' Pages up 13 rows, clamping at the first row.
        If dgvDostava.FirstDisplayedScrollingRowIndex <= 13 Then
            dgvDostava.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvDostava.FirstDisplayedScrollingRowIndex = dgvDostava.FirstDisplayedScrollingRowIndex - 13
        End If
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgvDostava.RowCount = 0 Then Exit Sub
        ' Stops when a 13-row step would reach or pass the row count.
        If dgvDostava.FirstDisplayedScrollingRowIndex + 13 >= dgvDostava.Rows.Count Then Exit Sub
        dgvDostava.FirstDisplayedScrollingRowIndex = dgvDostava.FirstDisplayedScrollingRowIndex + 13

    End Sub

End Class
