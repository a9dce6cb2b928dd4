''' <summary>
''' Picker of a customer from Adresar2, asked for when an article on the bill requires a customer.
''' </summary>
Public Class frmFindAdresar2

    ''' <summary>
    ''' Stays True unless btnOdaberi closes the form with a row selected.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Shows the list modally and returns the chosen customer's SIFRA, or "" when cancelled.
    ''' </summary>
    Public Function FindAdresar2() As String
        txtInput.Clear()
        ' Clear raises TextChanged only when the box held text, so the list is loaded here
        ' explicitly.
        Prikaz()
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mbCancel = True
        End Try
        ' Cancelling, or confirming with no row selected, gives "".
        If mbCancel Or dgvAdresar.SelectedRows.Count = 0 Then Return ""
        Return dgvAdresar.SelectedRows(0).Cells("colSIFRA").Value.ToString
    End Function

    ''' <summary>
    ''' Lists the customers whose name, code or OIB contains the search text.
    ''' </summary>
    Private Sub Prikaz()
        Dim dt As New DataTable
        ' One @p0 serves all three LIKE tests, so a search for 12 matches a name, code or OIB
        ' containing 12.
        Using cmd As New SqlClient.SqlCommand("Select SIFRA,NAZIV,ADRESA,OIB from Adresar2 where NAZIV like @p0 or SIFRA like @p0 or OIB like @p0 order by NAZIV", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@p0", "%" & txtInput.Text & "%")
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        dgvAdresar.DataSource = dt
    End Sub

    Private Sub dgvAdresar_DataBindingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAdresar.DataBindingComplete, Me.Activated
        ' Clearing the selection after every rebind and on activation means no customer is
        ' preselected, so btnOdaberi needs an explicit pick.
        dgvAdresar.ClearSelection()
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        Prikaz()
    End Sub

    Private Sub btnTipkovnica_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTipkovnica.ClickButtonArea
        Dim sTekst As String = frmTipkovnica.ABC(False, False, False, False, False, txtInput.Text)
        If sTekst IsNot Nothing Then txtInput.Text = sTekst
    End Sub

    Private Sub btnOdaberi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.ClickButtonArea
        ' Without a selected row the form stays open.
        If dgvAdresar.SelectedRows.Count = 0 Then Exit Sub
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvAdresar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAdresar.DoubleClick
        ' A double-click confirms exactly as btnOdaberi does; that handler does not read e.
        btnOdaberi_ClickButtonArea(sender, Nothing)
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnUP_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea
        If dgvAdresar.RowCount = 0 Then Exit Sub
        ' Scrolls up by 10 rows, clamped at row 0; from first row 4 it goes to row 0.
        dgvAdresar.FirstDisplayedScrollingRowIndex = Math.Max(0, dgvAdresar.FirstDisplayedScrollingRowIndex - 10)
    End Sub

    Private Sub btnDown_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        If dgvAdresar.RowCount = 0 Then Exit Sub
        ' Scrolls down by 10 rows, clamped to the last row.
        dgvAdresar.FirstDisplayedScrollingRowIndex = Math.Min(dgvAdresar.RowCount - 1, dgvAdresar.FirstDisplayedScrollingRowIndex + 10)
    End Sub
End Class
