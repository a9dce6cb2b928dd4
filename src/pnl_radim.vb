''' <summary>
''' Wait panel shown by poruka_radim through SplashScreenManager. The manager passes the caption
''' and description given to poruka_radim; an empty one keeps the text set in the designer.
''' </summary>
Public Class pnl_radim

    Public Overrides Sub SetCaption(ByVal caption As String)
        MyBase.SetCaption(caption)
        Me.lblCaption.Text = caption
    End Sub

    Public Overrides Sub SetDescription(ByVal description As String)
        MyBase.SetDescription(description)
        Me.lblDescription.Text = description
    End Sub

    Private Sub pnl_radim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Same colours as frmRadim: the retail mode (NacinRada "0") uses the light theme.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Me.lblCaption.ForeColor = Color.MidnightBlue
            Me.lblDescription.ForeColor = Color.MidnightBlue
        End If
    End Sub

End Class
