Imports System.Data.SqlClient

Partial Public Class frmArtikliTrg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the shown article through BrisanjeArtikli, which asks first and refuses an article
    ''' that documents still use; the form is then cleared and the list reloaded.
    ''' </summary>
    Private Sub btnBrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisi.Click
        If DozvolaOK(322, myID, True) = False Then Exit Sub
        If BrisanjeArtikli(Convert.ToInt64(nudIDArtikla.Value)) = True Then
            Prazni()
            UcitajArtikle()
            btnSpremi.Enabled = False
            btnBrisi.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the barcode typed in txtEAN to the shown, already saved article as an extra (not main)
    ''' EAN. A barcode that any article already has is refused.
    ''' </summary>
    Private Sub btnDodajEAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDodajEAN.Click
        If nudIDArtikla.Value = 0 Or txtEAN.Text.Trim = "" Then Exit Sub
        Dim tbl As New DataTable
        Using reader As SqlDataReader = NaredbaEAN("Select IDArtikla from EAN where EAN=@EAN", txtEAN.Text.Trim).ExecuteReader()
            tbl.Load(reader)
        End Using
        If tbl.Rows.Count > 0 Then
            moj_msgbox(My.Resources.EAN_Barcode_već_postoji_u_bazi & vbCrLf & My.Resources.ID_Artikla & tbl.Rows(0)("IDArtikla"), My.Resources.EAN_BARCODE)
            txtEAN.Focus()
            Exit Sub
        End If
        NaredbaEAN("Insert into EAN (IDArtikla, EAN, GlavniEAN) Values (@IDArtikla, @EAN, 0)", txtEAN.Text.Trim).ExecuteNonQuery()
        txtEAN.Clear()
        PrikaziEAN()
    End Sub

    ''' <summary>
    ''' Removes the barcode selected in dgEAN from the shown article.
    ''' </summary>
    Private Sub btnBrisiEAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiEAN.Click
        If dgEAN.SelectedRows.Count = 0 Then Exit Sub
        NaredbaEAN("Delete from EAN where IDArtikla=@IDArtikla and EAN=@EAN", CStr(dgEAN.SelectedRows(0).Cells("EAN").Value)).ExecuteNonQuery()
        PrikaziEAN()
    End Sub

    ''' <summary>
    ''' Lists the shown article's barcodes in dgEAN again, as PrikaziArtikl does.
    ''' </summary>
    Private Sub PrikaziEAN()
        Dim tbl As New DataTable
        Using reader As SqlDataReader = NaredbaEAN("Select GlavniEAN, Ean from EAN where IDArtikla=@IDArtikla", "").ExecuteReader()
            tbl.Load(reader)
        End Using
        dgEAN.DataSource = tbl
        GridEan()
    End Sub

    Private Function NaredbaEAN(ByVal Sql As String, ByVal EAN As String) As SqlCommand
        Dim cmd As New SqlCommand(Sql, myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@IDArtikla", Convert.ToInt64(nudIDArtikla.Value))
        cmd.Parameters.AddWithValue("@EAN", EAN)
        Return cmd
    End Function

    Private Sub txtPretragaPoSifri_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPretragaPoSifri.TextChanged
        ' Like the name search, this one does not apply the department filter.
        Dim tbl As New DataTable
        Dim cmd As New SqlCommand("Select ID,Naziv,Sifra as 'Šifra' from Artikli where Sifra like @Sifra and (Vrsta >= 9 or Vrsta = 1) order by Naziv", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@Sifra", "%" & txtPretragaPoSifri.Text & "%")
        Using reader As SqlDataReader = cmd.ExecuteReader()
            tbl.Load(reader)
        End Using
        dgArtikli.DataSource = tbl
        dgArtikli.ClearSelection()
        Grid()
    End Sub

    ''' <summary>
    ''' The field with focus has its text selected and a light yellow background, as on the other
    ''' input fields of this form.
    ''' </summary>
    Private Sub Polje_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAmbalaza.GotFocus, nudIDArtiklaVanjski.GotFocus, nudIDOdjelaVanjski.GotFocus,
        nudMPC.GotFocus, txtEAN.GotFocus, txtPretragaPoSifri.GotFocus, txtSifraBarcode.GotFocus
        sender.Select(0, Len(sender.Text))
        sender.BackColor = Color.FromArgb(255, 255, 192)
    End Sub

    Private Sub Polje_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIDArtiklaVanjski.LostFocus, nudIDOdjelaVanjski.LostFocus, nudMPC.LostFocus,
        txtEAN.LostFocus, txtPretragaPoSifri.LostFocus, txtSifra.LostFocus, txtSifraBarcode.LostFocus
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Enter moves on to the next field, as Tab does.
    ''' </summary>
    Private Sub Polje_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkDozvoljenUnosCijeneUsluga.KeyDown, chkOtvoreniOpis.KeyDown,
        nudIDArtiklaVanjski.KeyDown, nudIDOdjelaVanjski.KeyDown, nudMPC.KeyDown, txtEAN.KeyDown, txtSifra.KeyDown, txtSifraBarcode.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    ''' <summary>
    ''' Change and click events of the input fields and the barcode grid. As on frmArtikli, a
    ''' change only takes effect when the article is saved, so these do nothing.
    ''' </summary>
    Private Sub cboPorez_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPorez.SelectedIndexChanged

    End Sub

    Private Sub chkDozvoljenUnosCijeneUsluga_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDozvoljenUnosCijeneUsluga.CheckedChanged

    End Sub

    Private Sub chkOtvoreniOpis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtvoreniOpis.CheckedChanged

    End Sub

    Private Sub dgEAN_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgEAN.CellContentClick

    End Sub

    Private Sub dgEAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgEAN.Click

    End Sub

    Private Sub nudAmbalaza_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAmbalaza.ValueChanged

    End Sub

    Private Sub nudDirTipka_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDirTipka.ValueChanged

    End Sub

    Private Sub nudIDArtiklaVanjski_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIDArtiklaVanjski.ValueChanged

    End Sub

    Private Sub nudIDOdjelaVanjski_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIDOdjelaVanjski.ValueChanged

    End Sub

    Private Sub nudMPC_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMPC.ValueChanged

    End Sub

    Private Sub txtEAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEAN.TextChanged

    End Sub

    Private Sub txtNazivArtikla_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNazivArtikla.TextChanged

    End Sub

    Private Sub txtSifra_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSifra.TextChanged

    End Sub

    Private Sub txtSifraBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSifraBarcode.TextChanged

    End Sub

End Class
