''' <summary>
''' Shows a DataTable in a modal grid and returns the indexes of chosen rows. On Shown, each row's
''' "odabir" is preset from "postpaid", and clicking a postpaid row toggles "odabir". The two
''' buttons set mbCancel before closing, and find_naplata reads it once ShowDialog returns.
''' </summary>
Public Class frm_gantner_naplata
    Private mbCancel As Boolean

    Private Sub frm_gantner_naplata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Function find_naplata(ByVal mydt As DataTable) As String
        DataGridView1.DataSource = mydt
        Me.ShowDialog()
        Dim s As String = ""
        If Not mbCancel Then
            For i As Integer = 0 To DataGridView1.RowCount - 1
                ' Rows that are not postpaid are always included. For example, rows that are
                ' non-postpaid, postpaid and unchecked, and postpaid and checked give "0,2,", with
                ' a trailing comma.
                If DataGridView1.Rows(i).Cells("odabir").Value = True Or DataGridView1.Rows(i).Cells("postpaid").Value = False Then
                    s = s & i.ToString & ","
                End If
            Next
            Return s
        Else
            Return ""
        End If
    End Function
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        Me.mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        Me.mbCancel = False
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        Try
            ' With no selected row, Item(0) throws and the Catch swallows it. Selection is cleared
            ' afterwards so each click starts fresh.
            If DataGridView1.SelectedRows.Item(0).Cells("postpaid").Value = False Then
                DataGridView1.ClearSelection()
                Exit Sub
            End If
            DataGridView1.SelectedRows.Item(0).Cells("odabir").Value = Not (DataGridView1.SelectedRows.Item(0).Cells("odabir").Value)
        Catch ex As Exception

        End Try

        DataGridView1.ClearSelection()
    End Sub

    Private Sub DataGridView1_RowHeaderCellChanged(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridView1.RowHeaderCellChanged

    End Sub

    Private Sub frm_gantner_naplata_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Postpaid rows start checked; non-postpaid rows start unchecked but are still
            ' returned.
            DataGridView1.Rows(i).Cells("odabir").Value = DataGridView1.Rows(i).Cells("postpaid").Value
        Next
        DataGridView1.ClearSelection()
    End Sub
End Class
