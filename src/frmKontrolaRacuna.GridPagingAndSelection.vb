' Pages and bulk-selects rows in the grid dgv: the up and down buttons move its first displayed
' row by 13, a check box sets or clears the Odabir cell of every row, and the show button calls
' Prikazi. Both paging handlers and the check box handler return early when the grid has no rows.
Partial Class frmKontrolaRacuna
    Inherits System.Windows.Forms.Form

    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' From row 10, going back 13 would give -3, so the grid jumps to row 0 instead.
        If dgv.FirstDisplayedScrollingRowIndex <= 13 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 13
        End If
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' At row 20 of 30 rows, 20 + 13 = 33 is past the end, so nothing moves.
        If dgv.FirstDisplayedScrollingRowIndex + 13 >= dgv.Rows.Count Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 13
    End Sub

    Private Sub chkOznaciSve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOznaciSve.CheckedChanged
        Dim i As Integer
        If dgv.RowCount = 0 Then
            ' With no rows, the box is unticked again. That raises this handler once more, but it
            ' changes nothing.
            chkOznaciSve.Checked = False
        Else
            If chkOznaciSve.Checked Then
                poruka_radim(False, "", "")
                ' Pending window messages are processed before the loop, which runs over every
                ' row.
                My.Application.DoEvents()
                For i = 0 To dgv.RowCount - 1
                    dgv.Rows(i).Cells("Odabir").Value = True
                Next
                poruka_radim(True, "", "")
            Else
                poruka_radim(False, "", "")
                My.Application.DoEvents()
                For i = 0 To dgv.RowCount - 1
                    dgv.Rows(i).Cells("Odabir").Value = False
                Next
                poruka_radim(True, "", "")
            End If
        End If
    End Sub

    Private Sub btnPrikazi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrikazi.MouseUp
        Prikazi()
    End Sub

End Class
