''' <summary>
''' Popup form that closes when the form, Label1 or lblPovrat is clicked or when Escape or Enter is
''' pressed, and recolours itself on load according to a stored setting.
''' </summary>
Public Class frmIzvrat

    Private Sub frmIzvrat_Click(sender As Object, e As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub

    Private Sub frmPovrat_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Or _
        e.KeyCode = Keys.Enter Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub frmPovrat_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' With no stored NacinRada value the default "1" applies, so the designer colours stay; a
        ' stored "0" switches to the blue scheme.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Label1.ForeColor = Color.MidnightBlue
            Me.lblPovrat.ForeColor = Color.MidnightBlue
        End If
    End Sub

    Private Sub lblPovrat_Click(sender As Object, e As System.EventArgs) Handles lblPovrat.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(sender As Object, e As System.EventArgs) Handles Label1.Click
        Me.Close()
    End Sub
End Class
