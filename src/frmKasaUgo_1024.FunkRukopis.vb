' Saves a captured image as JPEG bytes into the order row chosen in dgvKasaUgo and sets FAX_J=1 in
' Narudzbe, and also in NarudzbeCook when the NarudzbeCook setting is "1". Both updates run on the
' shared myConnection inside mTransaction.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting.Native
Imports CrystalDecisions.ReportSource
Imports System.IO
Imports System
Imports System.IO.Ports
Imports System.Drawing
Imports SmartPOS.GRCMidCSC
Imports IN2_connector
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Public Sub FunkRukopis()
        Call LogoutTimer()
        ' With no rows there is no order ID to update, so the method exits before requesting an
        ' image.
        If dgvKasaUgo.RowCount = 0 Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim img As Image
        img = frmFax.Fax()
        ' If no image comes back, the method ends without writing anything to the database.
        If IsNothing(img) Then
            Exit Sub
        End If

        Dim cmdUpdate As SqlCommand
        cmdUpdate = New SqlCommand("", myConnection, mTransaction)
        ' Because i stays 0, the parameter name is "@ImgByteA0". Only that name is joined into the
        ' SQL text; the bytes stay a parameter value.
        Dim imgParam As New SqlParameter("@ImgByteA" & i, SqlDbType.Image)
        Dim jpegStream As MemoryStream = New MemoryStream()
        img.Save(jpegStream, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim data() As Byte = jpegStream.ToArray()
        imgParam.Value = data
        cmdUpdate.Parameters.Add(imgParam)
        ' A selected row takes priority; with no selection, the last row in the grid is updated.
        If dgvKasaUgo.SelectedRows.Count > 0 Then
            cmdUpdate.Parameters.AddWithValue("@ID", dgvKasaUgo.SelectedRows(0).Cells("ID").Value)
            cmdUpdate.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & imgParam.ParameterName & " where ID=@ID"
            cmdUpdate.ExecuteNonQuery()
            ' The default "0" means the NarudzbeCook update runs only when the setting is exactly
            ' "1". It reuses the same command and parameters.
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                cmdUpdate.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & imgParam.ParameterName & " where ID=@ID"
                cmdUpdate.ExecuteNonQuery()
            End If

        Else
            cmdUpdate.Parameters.AddWithValue("@ID", dgvKasaUgo.Rows(dgvKasaUgo.RowCount - 1).Cells("ID").Value)
            cmdUpdate.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & imgParam.ParameterName & " where ID=@ID"
            cmdUpdate.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                cmdUpdate.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & imgParam.ParameterName & " where ID=@ID"
                cmdUpdate.ExecuteNonQuery()
            End If

        End If
    End Sub
    Private Sub FunkMinimiziraj()
        Me.WindowState = FormWindowState.Minimized
    End Sub
End Class
