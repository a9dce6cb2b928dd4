''' <summary>
''' Big screen between sales: shows the logo that frmLoginUGO.Postavi_big_screen_logo stores in
''' images (mjesto_primjene 0, id_primjene 1). frm_big_screen closes it when a department is shown.
''' </summary>
Public Class frm_big_screen_main

    Private Sub frm_big_screen_main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pb_logo.Image = Nothing
        Dim cmd As New SqlClient.SqlCommand("select image from images where mjesto_primjene=0 and id_primjene=1", myConnection, mTransaction)
        Try
            pb_logo.Image = Image.FromStream(New IO.MemoryStream(CType(cmd.ExecuteScalar, Byte())))
        Catch ex As Exception
        End Try
    End Sub

End Class
