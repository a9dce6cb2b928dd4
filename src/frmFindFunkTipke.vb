''' <summary>
''' A modal picker that lets the user tick function keys from cboFunk's items, skipping four
''' resource values, and returns the ticked IDs as a comma-separated string. A caller runs
''' FunkTipke, which builds an ID/Funk table, stores the preselected IDs, binds the table to dgv and
''' shows the dialog. Binding fires DataBindingComplete, which pre-ticks the matching rows. The
''' buttons, Enter, double-click and Escape set mbCancel before closing, and FunkTipke then reads
''' the Odabir ticks unless mbCancel is set.
''' </summary>
Public Class frmFindFunkTipke

    ''' <summary>
    ''' True after the cancel button or Escape, False after accepting; FunkTipke returns "" when
    ''' True.
    ''' </summary>
    Dim mbCancel As Boolean
    ''' <summary>
    ''' Preselected IDs, read by dgv_DataBindingComplete.
    ''' </summary>
    Dim myFunkcijskeTipke As String = ""

    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOdustani.Click

        mbCancel = True
        Me.Close()

    End Sub

    Private Sub frmFindOper_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If

    End Sub

    Private Sub btnOdaberi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click

        mbCancel = False
        Me.Close()

    End Sub

    Public Function FunkTipke(ByVal mFunkcije As String) As String

        Dim mData As New DataTable

        Dim dataTableColumn1 As New DataColumn("ID", GetType(Int32))
        Dim dataTableColumn2 As New DataColumn("Funk", GetType(String))

        mData.Columns.Add(dataTableColumn1)
        mData.Columns.Add(dataTableColumn2)

        For i As Integer = 0 To cboFunk.Items.Count - 1
            If cboFunk.Items(i) <> My.Resources.POLA_POLA _
                And cboFunk.Items(i) <> My.Resources.PARKING _
                   And cboFunk.Items(i) <> My.Resources.REKLAMACIJA _
                      And cboFunk.Items(i) <> My.Resources.BEZ_FUNKCIJE Then
                Dim dataTableRow As DataRow = mData.NewRow()
                ' The ID is the 1-based position in cboFunk, so skipped items leave gaps: an item
                ' at index 3 gets ID 4. IndexOf returns the first match, so duplicate texts share
                ' an ID.
                dataTableRow("ID") = cboFunk.Items.IndexOf(cboFunk.Items(i)) + 1
                dataTableRow("Funk") = cboFunk.Items(i)
                mData.Rows.Add(dataTableRow)
            End If
        Next

        ' Must be set before the DataSource assignment, because binding fires DataBindingComplete,
        ' which reads it.
        myFunkcijskeTipke = mFunkcije

        Me.dgv.DataSource = mData

        ' Exceptions from ShowDialog are swallowed, and the result then depends only on mbCancel.
        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try

        If Not mbCancel Then

            If dgv.Rows.Count = 0 Then
                Return ""
            Else
                Dim OdabraneTipke As String = ""

                For i As Integer = 0 To dgv.RowCount - 1
                    If dgv.Rows(i).Cells("Odabir").Value = True Then OdabraneTipke = OdabraneTipke & "," & dgv.Rows(i).Cells("ID").Value
                Next

                ' Drops the leading comma, so ",2,5" becomes "2,5"; with nothing ticked it gives
                ' "".
                Return Mid(OdabraneTipke, 2)
            End If

        Else
            Return ""
        End If

    End Function

    Private Sub dgv_Click(sender As Object, e As EventArgs) Handles dgv.Click
        If dgv.RowCount > 0 AndAlso dgv.SelectedRows.Count > 0 Then
            ' Toggles the tick on the first selected row.
            If dgv.SelectedRows(0).Cells("Odabir").Value = True Then
                dgv.SelectedRows(0).Cells("Odabir").Value = False
            Else
                dgv.SelectedRows(0).Cells("Odabir").Value = True
            End If
        End If
    End Sub

    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        If myFunkcijskeTipke <> "" Then
            Dim Filter() As Object = Split(myFunkcijskeTipke, ",")

            If dgv.Rows.Count > 0 Then
                For i = 0 To dgv.Rows.Count - 1
                    For j = 0 To Filter.Length - 1
                        ' VB's loose comparison matches the integer ID against the string piece,
                        ' so "2,5" ticks the rows with IDs 2 and 5.
                        If dgv.Rows(i).Cells("ID").Value = Filter(j) Then
                            dgv.Rows(i).Cells("Odabir").Value = True
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        dgv.ClearSelection()
    End Sub

    Private Sub dgv_DoubleClick(sender As Object, e As EventArgs) Handles dgv.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If dgv.RowCount = 0 Then Exit Sub

        ' Pages up by 15 rows, clamping at the first row.
        If dgv.FirstDisplayedScrollingRowIndex <= 15 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex -= 15
        End If
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If dgv.RowCount = 0 Then Exit Sub

        ' Does not scroll when the next page would start past the last row.
        If dgv.FirstDisplayedScrollingRowIndex + 15 >= dgv.Rows.Count Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex += 15
    End Sub

    Private Sub frmFindFunkTipke_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
