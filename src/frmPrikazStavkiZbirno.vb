''' <summary>
''' Closes when the OK button is released with the mouse; on load, if RezolucijaW is at least 1366,
''' it widens itself and the Naziv column, then centres on screen.
''' </summary>
Public Class frmPrikazStavkiZbirno

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        Me.Close()
    End Sub

    Private Sub frmPrikazStavkiZbirno_Load(sender As Object, e As EventArgs) Handles Me.Load
        If RezolucijaW >= 1366 Then
            Me.Width = 1366
            dgvKasaUgo.Columns("Naziv").Width = 855
            ' Centring must follow the width change, because it uses the new 1366 width.
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        End If
    End Sub
End Class
