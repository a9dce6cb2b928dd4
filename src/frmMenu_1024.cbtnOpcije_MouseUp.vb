Imports System.Data.SqlClient

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks, for each option group of the article on the selected order line (the last line when
    ''' none is selected), which option to take, and writes each group and choice onto that line,
    ''' and onto its kitchen copy when the NarudzbeCook setting is "1".
    ''' </summary>
    Private Sub cbtnOpcije_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOpcije.MouseUp
        LogoutTimer()

        If dgvNarudzba.Rows.Count = 0 Then Exit Sub
        Dim Red As DataGridViewRow = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1)
        If dgvNarudzba.SelectedRows.Count > 0 Then Red = dgvNarudzba.SelectedRows(0)

        Dim tmp As DataTable = SelectResult("Select Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & CLng(Red.Cells("IDArtikla").Value), False, Nothing)
        If tmp.Rows.Count = 0 Then Exit Sub

        Dim SQLc As New SqlCommand("", myConnection, mTransaction)
        For i As Integer = 1 To 5
            Dim Grupa As Integer = tmp.Rows(0)("Opcija" & i)
            If Grupa <> 0 Then
                SQLc.Parameters.Clear()
                SQLc.Parameters.AddWithValue("@Grupa", Grupa)
                SQLc.Parameters.AddWithValue("@Opcija", frmProsireneOpcije.IDOpcije(Grupa))
                SQLc.Parameters.AddWithValue("@ID", CLng(Red.Cells("ID").Value))
                SQLc.CommandText = "Update Narudzbe set OpcijaIDGrupe" & i & "=@Grupa, OpcijaID" & i & "=@Opcija where ID=@ID"
                SQLc.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    SQLc.CommandText = "Update NarudzbeCook set OpcijaIDGrupe" & i & "=@Grupa, OpcijaID" & i & "=@Opcija where ID=@ID"
                    SQLc.ExecuteNonQuery()
                End If
            End If
        Next
    End Sub

End Class
