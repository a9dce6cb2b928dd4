''' <summary>
''' Shows the Crystal report that the caller puts in CrystalReportViewer1.ReportSource. The
''' default instance is shared, so a later report replaces the one shown.
''' </summary>
Public Class frmCR

    Private Sub frmCR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
