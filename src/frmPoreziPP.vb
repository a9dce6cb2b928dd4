''' <summary>
''' Consumption taxes (PoreziPP) with their rate for this cost centre (MTPP, MT from the
''' settings). Saving marks the rows with Promjena = 1 and reloads the rates (InitPoreza).
''' </summary>
Public Class frmPoreziPP

    Private Sub frmPoreziPP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only direct children of the form are recoloured, because Me.Controls does not reach
        ' controls nested in panels or group boxes.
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
        ' A missing MT setting shows and queries as "0".
        lblMT.Text = "Stopa vrijedi za mjesto troška " & GetSetting(myEXEname, "Param", "MT", "0")
        NapuniPorezi()
        Postavi()
        DisableKontrole()
    End Sub

    Private Sub frmPoreziPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' txtNaziv.Enabled serves as the edit-mode flag, since only EnableKontrole and
            ' DisableKontrole switch it. Escape cancels an edit first and leaves the form only on
            ' a second press.
            If txtNaziv.Enabled Then
                DisableKontrole()
                Postavi()
            Else
                btnOdustani_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Val reads the leading number, so "12" and "12x" both give 12 and a non-numeric setting gives
    ''' 0.
    ''' </summary>
    Private Function MT() As Integer
        Return CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))
    End Function

    Private Sub NapuniPorezi()
        ' The left join lists every tax even without a rate for this cost centre, and isnull shows
        ' those as 0. For example, a tax with an MTPP row only for MT 3 shows Stopa 0 when MT is
        ' 5.
        Dim cmd As New SqlClient.SqlCommand("Select PoreziPP.ID, PoreziPP.Naziv, isnull(MTPP.Stopa,0) as Stopa from PoreziPP left join MTPP on MTPP.PPID = PoreziPP.ID and MTPP.MT = @MT order by PoreziPP.ID", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@MT", MT())
        Dim dt As New DataTable
        Try
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(ex.Message, "Porezi na potrošnju", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
        ' On a query failure the empty table is still bound, so the grid clears rather than
        ' showing stale rows.
        dgvPorezi.DataSource = dt
        ' Clearing the selection leaves no row chosen, so dgvPorezi_Click's SelectedRows check
        ' stops clicks that land off a row.
        dgvPorezi.ClearSelection()
    End Sub

    Private Sub Postavi()
        ' An ID of 0 tells btnSpremi_Click to insert rather than update.
        nudID.Value = 0
        txtNaziv.Clear()
        nudStopa.Value = 0
        txtKategorija.Clear()
        txtNazivRacun.Text = "PP %"
        btnSpremi.Enabled = False
        btnNoviUnos.Enabled = True
        btnOdustani.Enabled = True
    End Sub

    Private Sub EnableKontrole()
        ' The ID is never editable; it only comes from the database, either through a grid click
        ' or SCOPE_IDENTITY after an insert.
        nudID.Enabled = False
        txtNaziv.Enabled = True
        nudStopa.Enabled = True
        txtKategorija.Enabled = True
        txtNazivRacun.Enabled = True
        btnNaziv.Enabled = True
        btnNazivRacun.Enabled = True
    End Sub

    Private Sub DisableKontrole()
        nudID.Enabled = False
        txtNaziv.Enabled = False
        nudStopa.Enabled = False
        txtKategorija.Enabled = False
        txtNazivRacun.Enabled = False
        btnNaziv.Enabled = False
        btnNazivRacun.Enabled = False
    End Sub

    Private Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        Postavi()
        EnableKontrole()
        btnSpremi.Enabled = True
        btnNoviUnos.Enabled = False
        txtNaziv.Focus()
    End Sub

    Private Sub dgvPorezi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPorezi.Click
        If dgvPorezi.RowCount = 0 OrElse dgvPorezi.SelectedRows.Count = 0 Then Exit Sub
        ' Name, category and receipt name come from PoreziPP. The rate is read from the grid (see
        ' nudStopa below) because it lives per cost centre in MTPP and the grid already joined it
        ' for this MT.
        Dim cmd As New SqlClient.SqlCommand("Select * from PoreziPP where ID=@ID", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@ID", dgvPorezi.SelectedRows(0).Cells("ID").Value)
        Dim dt As New DataTable
        Try
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(ex.Message, "Porezi na potrošnju", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        ' A row deleted since the grid was filled leaves the form unchanged.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = dt.Rows(0)
        nudID.Value = r("ID")
        txtNaziv.Text = Convert.ToString(r("Naziv"))
        nudStopa.Value = dgvPorezi.SelectedRows(0).Cells("Stopa").Value
        txtKategorija.Text = Convert.ToString(r("Kategorija"))
        txtNazivRacun.Text = Convert.ToString(r("NazivRacun"))
        EnableKontrole()
        btnSpremi.Enabled = True
        btnNoviUnos.Enabled = False
        txtNaziv.Focus()
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        ' Only an empty name is refused; a name of spaces passes.
        If Len(txtNaziv.Text) = 0 Then
            Poruka("UPIŠITE NAZIV POREZA !")
            txtNaziv.Focus()
            Exit Sub
        End If
        If moj_msgbox("Jeste li sigurni da želite snimiti porez ?", "Porezi na potrošnju", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        ' One command serves every statement. @ID is added only on the update path because the
        ' insert does not use it.
        Dim com As New SqlClient.SqlCommand("", myConnection, mTransaction)
        com.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
        com.Parameters.AddWithValue("@Kategorija", txtKategorija.Text)
        com.Parameters.AddWithValue("@NazivRacun", txtNazivRacun.Text)
        Try
            If nudID.Value = 0 Then
                com.CommandText = "INSERT INTO PoreziPP (Naziv, Kategorija, NazivRacun, Promjena) VALUES (@Naziv, @Kategorija, @NazivRacun, 1); SELECT ID FROM PoreziPP WHERE (ID = SCOPE_IDENTITY())"
                ' SCOPE_IDENTITY returns the identity created by this batch. Storing it in nudID
                ' lets the MTPP step and any later save treat the record as existing.
                nudID.Value = com.ExecuteScalar
            Else
                com.CommandText = "UPDATE PoreziPP SET Naziv = @Naziv, Kategorija = @Kategorija, NazivRacun = @NazivRacun, Promjena = 1 WHERE ID = @ID"
                com.Parameters.AddWithValue("@ID", nudID.Value)
                com.ExecuteNonQuery()
            End If

            ' The rate belongs to this cost centre: its MTPP row is replaced.
            com.Parameters.Clear()
            com.Parameters.AddWithValue("@MT", MT())
            com.Parameters.AddWithValue("@PPID", nudID.Value)
            com.Parameters.AddWithValue("@Stopa", nudStopa.Value)
            ' Deleting before inserting leaves one MTPP row per MT and tax from this path. A rate
            ' of 0 is still stored as a row.
            com.CommandText = "DELETE FROM MTPP WHERE MT = @MT and PPID = @PPID"
            com.ExecuteNonQuery()
            com.CommandText = "INSERT INTO MTPP (MT, PPID, Stopa) VALUES (@MT, @PPID, @Stopa)"
            com.ExecuteNonQuery()

            ' The rates are reloaded only after both writes so they include the new rate; then the
            ' grid is refilled and the form reset.
            InitPoreza()
            NapuniPorezi()
            Postavi()
            DisableKontrole()
            Poruka("POREZ SNIMLJEN !")
        Catch ex As Exception
            ' Because Postavi and DisableKontrole are not reached, the form stays in edit mode
            ' with its values, so the user can retry.
            moj_msgbox("GREŠKA PRI SNIMANJU POREZA !" & vbCrLf & vbCrLf & ex.Message, "Porezi na potrošnju", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnNaziv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaziv.Click
        ' The on-screen keyboard result replaces the whole text.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnNazivRacun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazivRacun.Click
        txtNazivRacun.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

End Class
