''' <summary>
''' Fixed table names of this till (StoloviNaziv_DEF for MT and BrKase), which the tills show for
''' a table. A grid row opens the name for editing; saving replaces the row of that table.
''' </summary>
Public Class frmStoloviNaziv_DEF

    Private Sub frmStoloviNaziv_DEF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' NacinRada "0" switches the form to the light blue scheme. A missing setting counts as
        ' "1" and keeps the designer colours.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' The grid is filled before the editor is cleared, so the form opens with no row chosen
        ' and Brisi disabled.
        NapuniStolove()
        Postavi()
    End Sub

    Private Sub frmStoloviNaziv_DEF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape takes the same path as the Nazad button.
        If e.KeyCode = Keys.Escape Then btnNazad_Click(sender, e)
    End Sub

    Private Function NovaKomanda(ByVal sql As String) As SqlClient.SqlCommand
        Dim cmd As New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
        cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
        Return cmd
    End Function

    Private Sub NapuniStolove()
        Dim dt As New DataTable
        Try
            ' Rows come back ordered by table number.
            Dim da As New SqlClient.SqlDataAdapter(NovaKomanda("Select Stol, Naziv from StoloviNaziv_DEF where MT=@MT and Kasa=@Kasa order by Stol"))
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(ex.Message, "Nazivi stolova", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' If the query fails, dt stays empty and the grid is cleared rather than keeping old rows.
        dgvStolovi.DataSource = dt
        dgvStolovi.ClearSelection()
    End Sub

    Private Sub Postavi()
        nudStol.Value = 0
        txtNaziv.Clear()
        ' Brisi stays disabled until a grid row is clicked, so a delete always starts from a
        ' chosen table.
        btnBrisi.Enabled = False
    End Sub

    Private Sub dgvStolovi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvStolovi.Click
        ' A click on an empty grid, or with no row selected, changes nothing.
        If dgvStolovi.RowCount = 0 OrElse dgvStolovi.SelectedRows.Count = 0 Then Exit Sub
        nudStol.Value = dgvStolovi.SelectedRows(0).Cells("Stol").Value
        ' Convert.ToString turns a DBNull name into an empty string.
        txtNaziv.Text = Convert.ToString(dgvStolovi.SelectedRows(0).Cells("Naziv").Value)
        btnBrisi.Enabled = True
        txtNaziv.Focus()
    End Sub

    Private Sub btnStol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStol.Click
        ' The number picked on the keypad replaces the table number.
        nudStol.Value = frmKolicina.Num(False, "Stol", False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub btnNaziv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaziv.Click
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        ' Table 0 or a blank name is refused before any database work.
        If nudStol.Value = 0 Or Len(Trim(txtNaziv.Text)) = 0 Then
            Poruka("UPIŠITE STOL I NAZIV !")
            Exit Sub
        End If
        Try
            ' Saving is a delete followed by an insert on the same command and parameters, so each
            ' table keeps at most one name. For example, renaming table 5 from "Terasa" to "Vrt"
            ' deletes row 5 and inserts 5 with "Vrt". @Naziv is added here so that it is already
            ' present when CommandText switches to the insert.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("DELETE FROM StoloviNaziv_DEF WHERE MT=@MT and Kasa=@Kasa and Stol=@Stol")
            cmd.Parameters.AddWithValue("@Stol", CInt(nudStol.Value))
            cmd.Parameters.AddWithValue("@Naziv", Trim(txtNaziv.Text))
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO StoloviNaziv_DEF (MT, Kasa, Stol, Naziv) VALUES (@MT, @Kasa, @Stol, @Naziv)"
            cmd.ExecuteNonQuery()
            ' The grid is reloaded and the editor cleared only after both statements succeed. On
            ' an error the typed values stay on the form.
            NapuniStolove()
            Postavi()
        Catch ex As Exception
            moj_msgbox(ex.Message, "Nazivi stolova", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnBrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisi.Click
        ' The default button is No.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, "Nazivi stolova", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        Try
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("DELETE FROM StoloviNaziv_DEF WHERE MT=@MT and Kasa=@Kasa and Stol=@Stol")
            ' The delete uses the table number currently in nudStol, which may have been changed
            ' after the row was clicked.
            cmd.Parameters.AddWithValue("@Stol", CInt(nudStol.Value))
            cmd.ExecuteNonQuery()
            NapuniStolove()
            Postavi()
        Catch ex As Exception
            moj_msgbox(ex.Message, "Nazivi stolova", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        ' Closing this form shows frmOstaleFunkcije again.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

End Class
