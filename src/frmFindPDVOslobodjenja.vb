' Modal picker that loads the ID, Naziv and Opis columns of PDVOslobodjenja into a grid and
' returns the chosen row's ID. FindPDVOslobodjenja fills the grid, marks the result as cancelled,
' then blocks on ShowDialog. Enter and OK set mbCancel to False before closing; Escape and
' Odustani set it to True. Once the dialog returns, mbCancel decides whether the selected ID, -1
' or 0 is returned.
Imports System.Data.SqlClient
Public Class frmFindPDVOslobodjenja

    Private Sub dgv_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    Private Sub dgv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.Click
        If dgv.Rows.Count = 0 Then Exit Sub
        ' Shows the first selected row's Opis in the label. The guard above checks only the row
        ' count, not the selection.
        lblTekstRacun.Text = Convert.ToString(dgv.SelectedRows(0).Cells("Opis").Value)

        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Set True before the dialog opens, so only a confirming close sets it to False.
    ''' </summary>
    Private mbCancel As Boolean

    Private Sub frmFindPDVOslobodjenja_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub frmFindPDVOslobodjenja_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The NacinRada setting defaults to "1" when absent, so only a stored "0" recolors the
        ' form. Only direct children in Me.Controls are walked.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Object In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                    ctl.backcolor = Color.LightSteelBlue
                End If
            Next
            dgv.BackgroundColor = Color.LightSteelBlue
        End If

    End Sub

    Private Sub dgv_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        If dgv.RowCount > 0 Then
            ' Scrolls back to the top after each binding, so the grid opens at its first row.
            dgv.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Pages up 12 rows and clamps at the top: a top index of 8 goes to 0, and 20 goes to 8.
        If dgv.FirstDisplayedScrollingRowIndex <= 12 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex -= 12
        End If

    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Pages down only while the new top index stays inside the grid: with 30 rows, 12 goes to
        ' 24, and 24 stays.
        If dgv.FirstDisplayedScrollingRowIndex + 12 >= dgv.Rows.Count Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex += 12
    End Sub

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        mbCancel = True
        Me.Close()
    End Sub

    Function FindPDVOslobodjenja() As Integer
        dgv.DataSource = SelectResult("Select ID,Naziv,Opis from PDVOslobodjenja order by ID", False, Nothing)

        ' Any close that does not set False, such as the window's close box, returns 0.
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try

        If mbCancel = False Then
            ' -1 separates a confirmed but empty grid from a cancel, which returns 0.
            If dgv.Rows.Count = 0 Then Return -1
            Return dgv.SelectedRows.Item(0).Cells("ID").Value
        Else
            Return 0
        End If
    End Function

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea

    End Sub
End Class
