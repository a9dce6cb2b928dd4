''' <summary>
''' Customer screen (800 x 480) between sales: shows the logo that frmLoginUGO stores in images
''' (mjesto_primjene 0, id_primjene 1). Without that row the screen stays black.
''' </summary>
Public Class frm_2nd_screen_800_480_main

    Private Sub frm_2nd_screen_800_480_main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pb_logo.Image = Nothing
        Dim cmd As New SqlClient.SqlCommand("select image from images where mjesto_primjene=0 and id_primjene=1", myConnection, mTransaction)
        Try
            pb_logo.Image = Image.FromStream(New IO.MemoryStream(CType(cmd.ExecuteScalar, Byte())))
        Catch ex As Exception
        End Try
    End Sub

End Class
