''' <summary>
''' Form that closes itself when its exit button receives a left-mouse release while the pointer is
''' still over that button.
''' </summary>
Public Class frm_rezervacije_stolova_detalji

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub CButton1_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub frm_rezervacije_stolova_detalji_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub btnIzlaz_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.ClickButtonArea

    End Sub

    Private Sub btnIzlaz_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIzlaz.MouseUp
        ' Acting on MouseUp and checking ClientRectangle lets the user cancel by dragging off the
        ' button before releasing, and other mouse buttons do nothing.
        If e.Button = MouseButtons.Left AndAlso btnIzlaz.ClientRectangle.Contains(e.Location) Then Me.Close()
    End Sub

    Private Sub btnDalje_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs)

    End Sub
End Class
