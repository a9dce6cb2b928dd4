''' <summary>
''' Shows a centered, topmost message form that closes itself on the first Timer1 tick, with a light
''' steel blue background when the "NacinRada" setting is "0".
''' </summary>
Public Class frmPoruka
    Private Sub frmPoruka_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Drawing.Color.LightSteelBlue
        End If
        ' Width is recomputed on every activation, so label text changed after load still fits,
        ' and the form is then recentered for its new width.
        Me.Width = lblPoruka.Width + 100
        Me.CenterToScreen()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub

    Private Sub frmPoruka_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Drawing.Color.LightSteelBlue
        End If
        Me.CenterToScreen()
        Me.TopMost = True
    End Sub
End Class
