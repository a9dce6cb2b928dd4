''' <summary>
''' Shows a modal picker of active Dostavljaci rows and returns the chosen ID. FindDostavljaci fills
''' the grid, sets its columns, and blocks in ShowDialog. The mbCancel flag, set by Escape,
''' btnOdustani, btnOdaberi or a double-click, then decides the result: the selected ID, or 999999
''' on cancel.
''' </summary>
Public Class frmFindDostavljaci_1024

    ''' <summary>
    ''' True only when Escape or btnOdustani closed the dialog, and FindDostavljaci reads it after
    ''' ShowDialog returns.
    ''' </summary>
    Dim mbCancel As Boolean
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        Me.mbCancel = True
        Me.Close()
    End Sub
    Private Sub frmFindDostavljaci_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub btnOdaberi_Click(sender As Object, e As EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Public Function FindDostavljaci() As Int64
        Me.dgvDostavljaci.DataSource = SelectResult("Select ID, Ime from Dostavljaci where aktivan=1 ORDER BY Ime", False, Nothing)
        SendKeys.Send("{DOWN}")
        Grid()
        Try
            Me.ShowDialog()
        Catch ex As Exception
        End Try

        If mbCancel = False Then
            If dgvDostavljaci.Rows.Count = 0 Then
                ' An empty grid yields 0, since False converts to 0 for an Int64 result.
                Return False
            Else
                FindDostavljaci = dgvDostavljaci.SelectedRows(0).Cells("ID").Value

            End If
        Else
            ' 999999 marks a cancelled choice and stays distinct from the 0 returned for an empty
            ' grid.
            FindDostavljaci = 999999
        End If
        Me.Close()
    End Function
    Public Sub Grid()
        ' Column 0 holds ID from the query. It is hidden but still read by FindDostavljaci.
        dgvDostavljaci.Columns(0).Visible = False
        dgvDostavljaci.Columns(1).Width = 992
    End Sub

    Private Sub dgvDostavljaci_DoubleClick(sender As Object, e As EventArgs) Handles dgvDostavljaci.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub
End Class
