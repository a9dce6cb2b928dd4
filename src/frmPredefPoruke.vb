''' <summary>
''' Picker of a predefined kitchen message (PredefPoruke).
''' </summary>
Public Class frmPredefPoruke

    Private mbCancel As Boolean

    ''' <summary>
    ''' Shows the messages meant for drinks (Vrsta 1), food (2) or other items (3), or all of them
    ''' (any other Vrsta), and returns the chosen one as "IDłPorukałFalse": the message ID, its
    ''' text and False, meaning the text annotates the order line rather than adding a line.
    ''' Returns Nothing when cancelled or when there is nothing to choose.
    ''' </summary>
    Public Function FindPoruka(ByVal Vrsta As Integer) As String
        Dim sFilter As String = ""
        If Vrsta = 1 Then
            sFilter = " where Pice=1"
        ElseIf Vrsta = 2 Then
            sFilter = " where Hrana=1"
        ElseIf Vrsta = 3 Then
            sFilter = " where Ostalo=1"
        End If
        dgvPoruke.DataSource = SelectResult("Select ID,Poruka from PredefPoruke" & sFilter & " order by Poruka", False, Nothing)
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mbCancel = True
        End Try
        If mbCancel Or dgvPoruke.SelectedRows.Count = 0 Then Return Nothing
        Return dgvPoruke.SelectedRows(0).Cells("colID").Value & "ł" & dgvPoruke.SelectedRows(0).Cells("colPoruka").Value & "ł" & CStr(False)
    End Function

    Private Sub dgvPoruke_DataBindingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPoruke.DataBindingComplete, Me.Activated
        dgvPoruke.ClearSelection()
    End Sub

    Private Sub btnOdaberi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.ClickButtonArea
        If dgvPoruke.SelectedRows.Count = 0 Then Exit Sub
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvPoruke_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPoruke.DoubleClick
        btnOdaberi_ClickButtonArea(sender, Nothing)
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnUP_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea
        If dgvPoruke.RowCount = 0 Then Exit Sub
        dgvPoruke.FirstDisplayedScrollingRowIndex = Math.Max(0, dgvPoruke.FirstDisplayedScrollingRowIndex - 10)
    End Sub

    Private Sub btnDown_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        If dgvPoruke.RowCount = 0 Then Exit Sub
        dgvPoruke.FirstDisplayedScrollingRowIndex = Math.Min(dgvPoruke.RowCount - 1, dgvPoruke.FirstDisplayedScrollingRowIndex + 10)
    End Sub
End Class
