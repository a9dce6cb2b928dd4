''' <summary>
''' Maintains the JMJ table's list of names with an IDJMJ key, using a grid of existing rows and an
''' edit area made of nudID and txtNaziv. The form is idle after load, Escape or a save. From idle,
''' a grid click loads a row for editing and btnNoviUnos starts a new entry. nudID is the shared
''' state: 0 means btnSpremi inserts, while any other value names the row to update. Each save
''' reloads the grid through NapuniJMJ and then resets the edit area.
''' </summary>
Public Class frmJMJ
    Private Sub nudID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudID.GotFocus
        nudID.BackColor = Color.FromArgb(255, 255, 192)
        nudID.Select(0, Len(nudID.Text))
    End Sub

    Private Sub nudID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudID.KeyDown
        ' Enter acts like Tab, so pressing it moves focus to the next control in tab order.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub nudID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudID.LostFocus
        nudID.BackColor = Color.White
    End Sub

    Private Sub nudID_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudID.ValueChanged

    End Sub

    Private Sub txtNaziv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNaziv.GotFocus
        txtNaziv.BackColor = Color.FromArgb(255, 255, 192)
        txtNaziv.Select(0, Len(txtNaziv.Text))
    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtNaziv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNaziv.LostFocus
        txtNaziv.BackColor = Color.White
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' NacinRada comes from the stored settings and defaults to "1" when it is absent. Only "0"
        ' returns to frmMaticniPodaciTRG; any other value opens frmOstaleFunkcije before this form
        ' closes.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmMaticniPodaciTRG.Show() Else frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub frmJMJ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' An enabled txtNaziv means an entry is being edited. In that case Escape clears it
            ' and returns to the idle button state. From idle, Escape closes the form.
            If txtNaziv.Enabled = True Then
                DisableKontrole()
                Postavi()
                btnNoviUnos.Focus()
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmJMJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every mode except "0" recolours the form. Only labels and buttons placed directly inside
        ' group boxes are recoloured; other controls keep their designer colours.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
            'boje
            Me.BackColor = Color.FromArgb(64, 0, 0)
            For Each ctl In Me.Controls
                If TypeOf (ctl) Is GroupBox Then
                    For Each grpCtl In ctl.controls
                        ' Select Case True runs the first case whose condition is True.
                        Select Case True
                            Case TypeOf (grpCtl) Is Label Or TypeOf (grpCtl) Is Button
                                grpCtl.backcolor = Color.FromArgb(64, 0, 0)
                                grpCtl.forecolor = Color.FromArgb(255, 255, 192)
                        End Select
                    Next
                End If
            Next
        End If
        ' The edit area is disabled and cleared before the grid is filled, so the form opens with
        ' no row selected for editing.
        DisableKontrole()
        Postavi()
        NapuniJMJ()
        btnBrisi.Enabled = False
        btnSpremi.Enabled = False
        btnNoviUnos.Enabled = True
    End Sub

    Private Sub Postavi()
        nudID.Value = 0
        txtNaziv.Clear()
        btnBrisi.Enabled = False
        btnSpremi.Enabled = False
        btnNoviUnos.Enabled = True
        btnOdustani.Enabled = True
    End Sub

    Private Sub PostaviNoviUnos()
        txtNaziv.Clear()
        btnBrisi.Enabled = False
        btnSpremi.Enabled = True
        btnNoviUnos.Enabled = False
        btnOdustani.Enabled = True
        ' Setting nudID to 0 marks the entry as new, which sends btnSpremi down the INSERT branch.
        nudID.Enabled = False
        nudID.Value = 0
        txtNaziv.Select(0, Len(txtNaziv.Text))
        txtNaziv.Focus()
    End Sub

    Private Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        EnableKontrole()
        PostaviNoviUnos()
    End Sub

    Private Sub dgvJMJ_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvJMJ.CellContentClick

    End Sub

    Private Sub dgvJMJ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvJMJ.Click
        ' This guard keeps SelectedRows(0) from being read on an empty grid. The column names "ID"
        ' and "Naziv" are the aliases from NapuniJMJ's query.
        If dgvJMJ.RowCount > 0 Then
            EnableKontrole()
            ' A nonzero ID makes the next save an update. For example, clicking a row with ID 5
            ' leads to UPDATE ... where IDJMJ = 5.
            nudID.Value = dgvJMJ.SelectedRows(0).Cells("ID").Value
            txtNaziv.Text = dgvJMJ.SelectedRows(0).Cells("Naziv").Value
            nudID.Enabled = False
            btnBrisi.Enabled = True
            btnSpremi.Enabled = True
            btnNoviUnos.Enabled = False
            txtNaziv.Select(0, Len(txtNaziv.Text))
            txtNaziv.Focus()
        End If
    End Sub

    Private Sub EnableKontrole()
        ' nudID stays disabled in both edit states, so the ID is set only by code: from the grid
        ' or back to 0.
        nudID.Enabled = False
        txtNaziv.Enabled = True
    End Sub

    Private Sub DisableKontrole()
        nudID.Enabled = False
        txtNaziv.Enabled = False
    End Sub


    Private Sub btnSpremi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpremi.Click
        'provjera radi li korisnik koristeci svoju dozvolu ili padajucom logikom
        If nudID.Value = 0 Then
            If Not DozvolaOK(2, myID, True) Then Exit Sub
        Else
            If Not DozvolaOK(3, myID, True) Then Exit Sub
        End If

        'provjera namjere
        If moj_msgbox("Jeste li sigurni da želite snimiti podatke za jedinične mjere ?", "Jedinične mjere", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            'ne zeli snimiti
            Exit Sub
        End If

        Dim Sql As String = ""
        ' The command is created with the shared connection and transaction, and its text is set
        ' later inside each branch.
        Dim com As New SqlClient.SqlCommand(Sql, myConnection, mTransaction)

        If nudID.Value = 0 Then
            'insert
            Try
                Sql = " INSERT INTO JMJ ( NazivJMJ )  VALUES ( @NazivJMJ );SELECT IDJMJ,NazivJMJ FROM JMJ WHERE (IDJMJ = SCOPE_IDENTITY())"
                com.CommandText = Sql
                com.Parameters.AddWithValue("@NazivJMJ", txtNaziv.Text)
                ' ExecuteScalar returns the first column of the first row from the trailing
                ' SELECT, which is the new IDJMJ. PostaviNakonSpremanja resets it to 0 straight
                ' afterwards.
                nudID.Value = com.ExecuteScalar
                NapuniJMJ()
                PostaviNakonSpremanja()
                Poruka("PODACI JEDINIČNIH MJERA SNIMLJENI !")
            Catch ex As Exception
                moj_msgbox("GREŠKA PRI SNIMANJU JEDINIČNIH MJERA !", "Jedinične mjere", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try
        Else
            'update
            Try
                Sql = " UPDATE JMJ  SET " & _
                      "NazivJMJ = @NazivJMJ " & _
                      "where IDJMJ = " & nudID.Value
                com.CommandText = Sql
                com.Parameters.AddWithValue("@NazivJMJ", txtNaziv.Text)
                com.ExecuteNonQuery()
                NapuniJMJ()
                PostaviNakonSpremanja()
                Poruka("PODACI JEDINIČNIH MJERA SNIMLJENI !")
            Catch ex As Exception
                moj_msgbox("GREŠKA PRI SNIMANJU JEDINIČNIH MJERA !", "Jedinične mjere", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try
        End If
        ' This runs after success and after a caught error. On an error, the typed values remain
        ' but the text box becomes disabled.
        DisableKontrole()
    End Sub


    Private Sub NapuniJMJ()
        dgvJMJ.DataSource = SelectResult("Select IDJMJ as ID, NazivJMJ as Naziv from JMJ order by IDJMJ", False, Nothing)
    End Sub

    Private Sub PostaviNakonSpremanja()
        btnSpremi.Enabled = False
        btnNoviUnos.Enabled = True
        btnBrisi.Enabled = False
        btnOdustani.Enabled = True
        ' Focus goes to btnNoviUnos, so Enter or Space can start the next entry at once.
        btnNoviUnos.Select()
        nudID.Value = 0
        txtNaziv.Clear()
    End Sub


    Private Sub btnNaziv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaziv.Click
        ' Whatever frmTipkovnica.ABC returns replaces the entire name text.
        Me.txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

End Class
