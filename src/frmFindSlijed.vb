''' <summary>
''' Picker of the courses (Tanjur) of the current table whose order lines are not printed yet.
''' </summary>
Public Class frmFindSlijed

    ''' <summary>
    ''' Stays True unless btnOdaberi closes the form.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Lists the unprinted courses of table myStol on till myMT, myKasa, and returns the ticked
    ''' ones as a comma list, e.g. "1,3". Returns "" when cancelled or when nothing is ticked.
    ''' </summary>
    Public Function FindSlijed() As String
        Dim dt As New DataTable
        ' Only courses with unprinted lines (Ispisano 0) for a printer other than 0 are listed,
        ' one row per Tanjur.
        Using cmd As New SqlClient.SqlCommand("select Tanjur from Narudzbe where MT=@p0 and Kasa=@p1 and Stol=@p2 and Ispisano = 0 and Printer <> 0 group by Tanjur order by Tanjur", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@p0", myMT)
            cmd.Parameters.AddWithValue("@p1", myKasa)
            cmd.Parameters.AddWithValue("@p2", myStol)
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        ' DefaultValue is set only after Add returns, so the rows already loaded hold DBNull; the
        ' loop sets them to False so that the toggle in dgvSlijed_CellClick can negate them.
        dt.Columns.Add("Odabir", GetType(Boolean)).DefaultValue = False
        For Each r As DataRow In dt.Rows
            r("Odabir") = False
        Next
        dgvSlijed.DataSource = dt
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mbCancel = True
        End Try
        If mbCancel Then Return ""
        Dim sSlijed As String = ""
        For Each r As DataRow In dt.Rows
            ' Each ticked course is appended after a comma: ticking courses 1 and 3 builds ",1,3",
            ' Mid from position 2 drops the leading comma to give "1,3", and nothing ticked gives
            ' "".
            If r("Odabir") Then sSlijed = sSlijed & "," & r("Tanjur")
        Next
        Return Mid(sSlijed, 2)
    End Function

    Private Sub dgvSlijed_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSlijed.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' A click on any cell of a row toggles that row's tick through its bound DataRowView, and
        ' EndEdit commits the change to dt, which FindSlijed reads after the dialog closes.
        Dim r As DataRowView = dgvSlijed.Rows(e.RowIndex).DataBoundItem
        r("Odabir") = Not r("Odabir")
        r.EndEdit()
    End Sub

    Private Sub btnOdaberi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.ClickButtonArea
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnUP_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea
        If dgvSlijed.RowCount = 0 Then Exit Sub
        ' Scrolls up by 7 rows, clamped at row 0.
        dgvSlijed.FirstDisplayedScrollingRowIndex = Math.Max(0, dgvSlijed.FirstDisplayedScrollingRowIndex - 7)
    End Sub

    Private Sub btnDown_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        If dgvSlijed.RowCount = 0 Then Exit Sub
        ' Scrolls down by 7 rows, clamped to the last row.
        dgvSlijed.FirstDisplayedScrollingRowIndex = Math.Min(dgvSlijed.RowCount - 1, dgvSlijed.FirstDisplayedScrollingRowIndex + 7)
    End Sub
End Class
