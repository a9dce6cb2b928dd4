''' <summary>
''' VAT rates (PoreziPDV). A grid row opens the rate for editing; NOVI UNOS starts a new one.
''' Saving marks the row with Promjena = 1 and reloads the rates the tills use (InitPoreza).
''' </summary>
Public Class frmPoreziPDV

    Private Sub frmPoreziPDV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is CheckBox Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' The grid is filled, the fields reset to a new entry with nudID 0, and then they are
        ' locked until NOVI UNOS or a grid click.
        NapuniPorezi()
        Postavi()
        DisableKontrole()
    End Sub

    Private Sub frmPoreziPDV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' An open entry is cancelled first; a second Escape leaves the form.
            If txtNaziv.Enabled Then
                DisableKontrole()
                Postavi()
            Else
                btnOdustani_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub NapuniPorezi()
        ' The grid shows only ID, name, rate and the active flag. The other columns are read when
        ' a row is clicked.
        dgvPorezi.DataSource = SelectResult("Select ID, Naziv, Stopa, Aktivno from PoreziPDV order by ID", False, Nothing)
        dgvPorezi.ClearSelection()
    End Sub

    Private Sub Postavi()
        ' nudID 0 makes the next save an insert.
        nudID.Value = 0
        txtNaziv.Clear()
        nudStopa.Value = 0
        txtKategorija.Clear()
        ' A new rate starts with the receipt label PDV%, active and taxable.
        txtNazivRacun.Text = "PDV%"
        chkAktivno.Checked = True
        chkNeoporezivo.Checked = False
        txtNeoporNapomena.Clear()
        btnSpremi.Enabled = False
        btnNoviUnos.Enabled = True
        ' ODUSTANI stays available in both states.
        btnOdustani.Enabled = True
    End Sub

    Private Sub EnableKontrole()
        ' The ID stays locked in both states because it comes from the grid or the insert.
        nudID.Enabled = False
        txtNaziv.Enabled = True
        nudStopa.Enabled = True
        txtKategorija.Enabled = True
        txtNazivRacun.Enabled = True
        chkAktivno.Enabled = True
        chkNeoporezivo.Enabled = True
        txtNeoporNapomena.Enabled = True
        btnNaziv.Enabled = True
        btnNazivRacun.Enabled = True
        btnNeoporNapomena.Enabled = True
    End Sub

    Private Sub DisableKontrole()
        nudID.Enabled = False
        txtNaziv.Enabled = False
        nudStopa.Enabled = False
        txtKategorija.Enabled = False
        txtNazivRacun.Enabled = False
        chkAktivno.Enabled = False
        chkNeoporezivo.Enabled = False
        txtNeoporNapomena.Enabled = False
        btnNaziv.Enabled = False
        btnNazivRacun.Enabled = False
        btnNeoporNapomena.Enabled = False
    End Sub

    Private Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        Postavi()
        EnableKontrole()
        btnSpremi.Enabled = True
        btnNoviUnos.Enabled = False
        txtNaziv.Focus()
    End Sub

    Private Sub dgvPorezi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPorezi.Click
        ' Without a selected row there is nothing to load.
        If dgvPorezi.RowCount = 0 OrElse dgvPorezi.SelectedRows.Count = 0 Then Exit Sub
        ' The full row is read again, because Kategorija, NazivRacun and the exemption fields are
        ' not in the grid.
        Dim cmd As New SqlClient.SqlCommand("Select * from PoreziPDV where ID=@ID", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@ID", dgvPorezi.SelectedRows(0).Cells("ID").Value)
        Dim dt As New DataTable
        Try
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(ex.Message, "Porezi PDV", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        If dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = dt.Rows(0)
        nudID.Value = r("ID")
        ' Convert.ToString turns NULL text columns into empty strings. NULL flags below load as
        ' unchecked.
        txtNaziv.Text = Convert.ToString(r("Naziv"))
        nudStopa.Value = r("Stopa")
        txtKategorija.Text = Convert.ToString(r("Kategorija"))
        txtNazivRacun.Text = Convert.ToString(r("NazivRacun"))
        chkAktivno.Checked = Not IsDBNull(r("Aktivno")) AndAlso CBool(r("Aktivno"))
        chkNeoporezivo.Checked = Not IsDBNull(r("Neoporezivo")) AndAlso CBool(r("Neoporezivo"))
        txtNeoporNapomena.Text = Convert.ToString(r("NeoporNapomena"))
        EnableKontrole()
        btnSpremi.Enabled = True
        btnNoviUnos.Enabled = False
        ' Loading a row enters the editing state, so Escape now cancels it first.
        txtNaziv.Focus()
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        ' Only an empty name stops the save; a rate of 0 is accepted.
        If Len(txtNaziv.Text) = 0 Then
            Poruka("UPIŠITE NAZIV POREZA !")
            txtNaziv.Focus()
            Exit Sub
        End If
        ' Answering No keeps the entry open and unchanged.
        If moj_msgbox("Jeste li sigurni da želite snimiti porez ?", "Porezi PDV", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        Dim com As New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' The same parameters serve insert and update. @ID is added only for the update.
        com.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
        com.Parameters.AddWithValue("@Stopa", nudStopa.Value)
        com.Parameters.AddWithValue("@Kategorija", txtKategorija.Text)
        com.Parameters.AddWithValue("@NazivRacun", txtNazivRacun.Text)
        com.Parameters.AddWithValue("@Aktivno", chkAktivno.Checked)
        com.Parameters.AddWithValue("@Neoporezivo", chkNeoporezivo.Checked)
        com.Parameters.AddWithValue("@NeoporNapomena", txtNeoporNapomena.Text)
        Try
            If nudID.Value = 0 Then
                ' Both statements set Promjena to 1, so every inserted or edited rate is marked as
                ' changed. The insert reads its new ID back in the same batch.
                com.CommandText = "INSERT INTO PoreziPDV (Naziv, Stopa, Kategorija, NazivRacun, Aktivno, Neoporezivo, NeoporNapomena, Promjena) " &
                                  "VALUES (@Naziv, @Stopa, @Kategorija, @NazivRacun, @Aktivno, @Neoporezivo, @NeoporNapomena, 1); SELECT ID FROM PoreziPDV WHERE (ID = SCOPE_IDENTITY())"
                nudID.Value = com.ExecuteScalar
            Else
                com.CommandText = "UPDATE PoreziPDV SET Naziv = @Naziv, Stopa = @Stopa, Kategorija = @Kategorija, NazivRacun = @NazivRacun, " &
                                  "Aktivno = @Aktivno, Neoporezivo = @Neoporezivo, NeoporNapomena = @NeoporNapomena, Promjena = 1 WHERE ID = @ID"
                com.Parameters.AddWithValue("@ID", nudID.Value)
                com.ExecuteNonQuery()
            End If
            ' InitPoreza runs after the write, so it picks up the saved row. If it fails, the same
            ' handler reports the error even though the row is already written.
            InitPoreza()
            NapuniPorezi()
            ' After a save the form returns to idle, with nudID back at 0 and the fields locked.
            Postavi()
            DisableKontrole()
            Poruka("POREZ SNIMLJEN !")
        Catch ex As Exception
            moj_msgbox("GREŠKA PRI SNIMANJU POREZA !" & vbCrLf & vbCrLf & ex.Message, "Porezi PDV", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' frmMaticniPodaciTRG opens this form as a dialog and stays open behind it.
        If Not Me.Modal Then
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmMaticniPodaciTRG.Show() Else frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub btnNaziv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaziv.Click
        ' The keyboard starts empty, so the field is replaced with what is typed rather than
        ' edited.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnNazivRacun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazivRacun.Click
        txtNazivRacun.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnNeoporNapomena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeoporNapomena.Click
        ' The exemption note is entered the same way, replacing any earlier text.
        txtNeoporNapomena.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

End Class
