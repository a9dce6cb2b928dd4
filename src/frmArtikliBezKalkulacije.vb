''' <summary>
''' Holds public document fields such as type, number, date and two Long values; cancelling just
''' closes the form.
''' </summary>
Public Class frmArtikliBezKalkulacije
    Public mVrstaDokMSBezKalk As String
    Public mBrDokBezKalk As Long
    Public mDopremnoBezKalk As Long
    Public mOtpremnoBezKalk As Long
    Public mDatumDokBezKalk As DateTime


    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        Me.Close()
    End Sub

End Class
