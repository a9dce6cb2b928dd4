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

    ''' <summary>
    ''' Stores a handwritten image on the selected order, or on the last grid row when none is
    ''' selected. Returns without writing if the grid is empty or no image is captured.
    ''' </summary>
    Public Sub FunkRukopis()
        Call LogoutTimer()
        If dgvKasaUgo.RowCount = 0 Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim img As Image
        img = frmFax.Fax()
        If IsNothing(img) Then
            Exit Sub
        End If

        Dim cmdProverava As SqlCommand
        cmdProverava = New SqlCommand("", myConnection, mTransaction)
        ' i stays 0, so the parameter is "@ImgByteA0". Its name is spliced into each UPDATE text,
        ' so both tables get the same image bytes.
        Dim x As New SqlParameter("@ImgByteA" & i, SqlDbType.Image)
        Dim foo As MemoryStream = New MemoryStream()
        img.Save(foo, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim data() As Byte = foo.ToArray()
        x.Value = data
        cmdProverava.Parameters.Add(x)
        If dgvKasaUgo.SelectedRows.Count > 0 Then
            cmdProverava.Parameters.AddWithValue("@ID", dgvKasaUgo.SelectedRows(0).Cells("ID").Value)
            cmdProverava.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & x.ParameterName & " where ID=@ID"
            cmdProverava.ExecuteNonQuery()
            ' Only the exact value "1" enables the kitchen copy. A missing setting defaults to
            ' "0".
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                cmdProverava.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & x.ParameterName & " where ID=@ID"
                cmdProverava.ExecuteNonQuery()
            End If

        Else
            ' RowCount is at least 1 here, so the last index is valid.
            cmdProverava.Parameters.AddWithValue("@ID", dgvKasaUgo.Rows(dgvKasaUgo.RowCount - 1).Cells("ID").Value)
            cmdProverava.CommandText = "Update Narudzbe set FAX_J=1, Fax = " & x.ParameterName & " where ID=@ID"
            cmdProverava.ExecuteNonQuery()
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                cmdProverava.CommandText = "Update NarudzbeCook set FAX_J=1, Fax = " & x.ParameterName & " where ID=@ID"
                cmdProverava.ExecuteNonQuery()
            End If

        End If
    End Sub
    Private Sub FunkMinimiziraj()
        Me.WindowState = FormWindowState.Minimized
    End Sub
End Class
