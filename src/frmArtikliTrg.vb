' Maintains store articles. On load it warns about missing units, departments or tax rates, fills
' the lookup combos and lists articles whose Vrsta is 1 or at least 9. Function keys reload that
' list or move focus to the search boxes, and typing in the name box re-queries by name. Clicking
' a grid row loads that article by its hidden ID and enables save and delete, which start
' disabled. Grid() is called after each DataSource change to hide the ID column and set the column
' widths.
Partial Public Class frmArtikliTrg
    Inherits System.Windows.Forms.Form

    Private Sub frmArtikliTrg_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The first Escape clears the barcode field and the form through Prazni. A second
            ' Escape, with the field already empty, closes the form.
            If txtSifraBarcode.Text <> "" Then
                txtSifraBarcode.Text = Nothing
                Prazni()
            Else
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F8 Then
            UcitajArtikle()
        ElseIf e.KeyCode = Keys.F5 Then
            txtPretraga.Focus()
        ElseIf e.KeyCode = Keys.F3 Then
            txtPretragaPoSifri.Focus()
        ElseIf e.KeyCode = Keys.F4 Then
            txtTraziSifraBarcode.Focus()
        End If
    End Sub

    Private Sub frmArtikli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save and delete stay disabled until a grid row is clicked, so neither acts before an
        ' article is displayed.
        btnSpremi.Enabled = False
        btnBrisi.Enabled = False
        ' ProvjeriMP only shows warnings, and loading continues even when the lookup tables are
        ' empty.
        ProvjeriMP()
        PuniJMJ()
        PuniOdjele()
        PuniPoreze()
        UcitajArtikle()

        nudDirTipka.Visible = False
    End Sub

    Private Sub UcitajArtikle()
        Try
            dgArtikli.CurrentCell = Nothing
            ' A SelectedValue of -1 means no department filter. Any other value limits the list to
            ' that department's ID.
            If cboOdjeliSort.SelectedValue = -1 Then
                dgArtikli.DataSource = SelectResult("Select ID,Naziv,Sifra as 'Šifra' from Artikli where (Vrsta >= 9 or Vrsta = 1)  order by Naziv", False, Nothing)
            Else
                dgArtikli.DataSource = SelectResult("Select ID,Naziv,Sifra as 'Šifra' from Artikli where (Vrsta >= 9 or Vrsta = 1) and Odjel=" & cboOdjeliSort.SelectedValue & " order by Naziv", False, Nothing)
            End If
            ' Grid() depends on the query's column order: ID, Naziv, Šifra.
            Grid()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ProvjeriMP()
        If Not PostojiJMJ() Then moj_msgbox(My.Resources.Jedinične_mjere_nisu_definiran, My.Resources.Trgovački_artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        If Not PostojiOdjel() Then moj_msgbox(My.Resources.Nisu_definirani_odjeli, My.Resources.Trgovački_artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        If Not PostojiPDV() Then moj_msgbox(My.Resources.Porez_na_dodanu_vrijednost_PDV, My.Resources.Trgovački_artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub Grid()
        ' The ID column is hidden but still present, because dgArtikli_Click reads it through
        ' Cells("ID").
        dgArtikli.Columns(0).Visible = False
        dgArtikli.Columns(1).Width = 200
        dgArtikli.Columns(2).Width = 130
    End Sub


    Private Sub txtPretraga_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPretraga.GotFocus
        ' Selecting all the text on focus lets a new search overwrite the old one as the user
        ' types.
        txtPretraga.Select(0, Len(txtPretraga.Text))
        txtPretraga.BackColor = Color.FromArgb(255, 255, 192)
    End Sub

    Private Sub txtPretraga_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPretraga.LostFocus
        txtPretraga.BackColor = Color.White
    End Sub

    Private Sub txtPretraga_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPretraga.TextChanged
        ' Doubling the quotes keeps a name like O'Brien inside the SQL literal as O''Brien. This
        ' search ignores the department filter.
        dgArtikli.DataSource = SelectResult("Select ID,Naziv,Sifra as 'Šifra' from Artikli where naziv like '%" & txtPretraga.Text.Replace("'", "''") & "%'  and (Vrsta >= 9 or Vrsta = 1) order by Naziv", False, Nothing)
        dgArtikli.ClearSelection()
        Grid()
    End Sub

    Sub PuniPoreze()
        cboPorez.DataSource = SelectResult("Select * from POREZIPDV order by ID", False, Nothing)
        cboPorez.DisplayMember = "Naziv"
        cboPorez.ValueMember = "ID"
        If cboPorez.Items.Count > 0 Then
            Try
                ' Index 4 is the fifth tax rate by ID. If fewer than five rates exist, the
                ' assignment throws, and the combo keeps its current selection.
                cboPorez.SelectedIndex = 4
            Catch ex As Exception

            End Try
        Else
            moj_msgbox(My.Resources.Unesite_poreze, My.Resources.Artikli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub dgArtikli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgArtikli.Click
        ' A click on a header or on empty space can leave no row selected, so the handler returns
        ' without changing anything.
        If dgArtikli.SelectedRows.Count = 0 Then Exit Sub
        PrikaziArtikl(Convert.ToInt64(dgArtikli.SelectedRows(0).Cells("ID").Value))
        btnSpremi.Enabled = True
        btnBrisi.Enabled = True
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Cancel reopens frmMaticniPodaciTRG before this form closes.
        frmMaticniPodaciTRG.Show()
        Me.Close()
    End Sub
End Class
