' Shows a modal picker of table-opening entries for the MT setting, lets the user set a quantity
' per row, and returns the chosen ID and quantity pairs. FindOtvaranjeStola fills the grid, opens
' the form with ShowDialog, and reads mbCancel once the form closes. The OK, Cancel, Enter and
' Escape handlers set mbCancel before they close the form.
Imports CButtonLib

Public Class frmFindOtvaranjeStola
    ''' <summary>
    ''' Starts as False, so a close that passes through none of the handlers counts as confirmation.
    ''' </summary>
    Private mbCancel As Boolean
    Private Sub frmFindOtvaranjeStola_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub
    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Pages up by nine rows and clamps at the top. For example, a first visible row of 5 goes
        ' to 0, and 20 goes to 11.
        If dgv.FirstDisplayedScrollingRowIndex <= 9 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 9
        End If
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Does not page down when the jump would pass the last row. With 25 rows, 18 stays put and
        ' 10 becomes 19.
        If (dgv.FirstDisplayedScrollingRowIndex + 9) >= dgv.Rows.Count Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 9
    End Sub

    Public Function FindOtvaranjeStola(ByVal mStol As String) As DataTable
        Dim mRet As New DataTable()

        ' The MT value comes from the saved application settings, with 0 as the default. Val turns
        ' text that is not numeric into 0.
        mRet = modPCKasa.SelectResult("Select ID,Naziv as Opis from OtvaranjeStolaG where MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " order by Naziv", False, Nothing)
        Me.dgv.DataSource = mRet
        mRet = Nothing
        dgv.Columns.Item("ID").Visible = False
        Try
            lblNatpis.Text = My.Resources.OTVARANJE_STOLA_STOL & mStol
            ' Blocks until a handler closes the form. A display failure is swallowed, and the
            ' mbCancel value decides the result.
            Me.ShowDialog()
        Catch ex As Exception

        End Try
        If Not mbCancel Then
            Dim mvcKolicina As DataColumn
            Dim mvcID As DataColumn
            ' An empty grid gives Nothing, the same result as a cancel.
            If dgv.Rows.Count = 0 Then Return Nothing
            Dim mRetTbl As New DataTable()
            mvcID = New DataColumn("ID", GetType(Integer))
            mvcKolicina = New DataColumn("Kolicina", GetType(Decimal))
            mRetTbl.Columns.Add(mvcID)
            mRetTbl.Columns.Add(mvcKolicina)
            Dim i As Integer
            For i = 0 To dgv.Rows.Count - 1
                ' Only rows with a quantity above zero are returned, so a confirmed dialog can
                ' still give a table with no rows.
                If dgv.Rows.Item(i).Cells("Kolicina").Value > 0 Then
                    Dim dataRow As DataRow = mRetTbl.NewRow()
                    dataRow("ID") = dgv.Rows.Item(i).Cells("ID").Value()
                    dataRow("Kolicina") = dgv.Rows.Item(i).Cells("kolicina").Value()
                    mRetTbl.Rows.Add(dataRow)
                End If
            Next
            Return mRetTbl
        Else
            Return Nothing
        End If

    End Function

    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Stops the grid's own Enter handling from moving the selection before the form
            ' closes.
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        mbCancel = True
        Me.Close()

    End Sub

    Private Sub frmFindOtvaranjeStola_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Clears the default selection so no row looks chosen when the form opens.
        dgv.ClearSelection()
    End Sub

    Private Sub dgv_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellContentClick
        Dim mBrojOsoba As Integer

        If e.ColumnIndex = 0 Then

            ' Changes the selected row rather than the clicked one, so this needs a row to be
            ' selected.
            dgv.SelectedRows(0).Cells("kolicina").Value = dgv.SelectedRows(0).Cells("kolicina").Value + 1


        End If
        If e.ColumnIndex = 2 Then
            ' Keeps the quantity from going below zero.
            If dgv.SelectedRows(0).Cells("kolicina").Value = 0 Then Exit Sub
            dgv.SelectedRows(0).Cells("kolicina").Value = dgv.SelectedRows(0).Cells("kolicina").Value - 1


        End If
        If e.ColumnIndex = 1 Then
            ' Replaces the quantity with the number typed on the numeric pad.
            mBrojOsoba = frmFindTastNum.FindTastNum("BROJ OSOBA")
            dgv.SelectedRows(0).Cells("kolicina").Value = mBrojOsoba
        End If


    End Sub

    Private Sub btnOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub


End Class
