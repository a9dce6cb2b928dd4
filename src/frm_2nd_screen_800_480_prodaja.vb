''' <summary>
''' Customer screen (800 x 480) during a sale. second_screen_refresh fills the grid, the total and
''' the picture of the last item; the tills write their messages to lbl_tekst.
''' </summary>
Public Class frm_2nd_screen_800_480_prodaja

    Private Sub dgv_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        ' The newest item is the last row; keep it in view.
        If dgv.RowCount > 0 Then dgv.FirstDisplayedScrollingRowIndex = dgv.RowCount - 1
    End Sub

End Class
