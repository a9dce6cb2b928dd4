''' <summary>
''' Form that positions itself at the top of the screen, near the right edge, as it loads.
''' </summary>
Public Class frm_saldo_stola

    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub frm_saldo_stola_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' On a 1920-pixel-wide screen the left edge lands at 1720, with Y = 0 at the top.
        Me.Location = New Point(My.Computer.Screen.Bounds.Width - 200, 0)
    End Sub
End Class
