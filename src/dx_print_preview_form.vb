''' <summary>
''' Preview of the XtraReport that dx_ispis puts in DocumentViewer1.DocumentSource.
''' </summary>
Public Class dx_print_preview_form

    Private Sub dx_print_preview_form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
