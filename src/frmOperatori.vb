' Keeps the operator list editable in place. The grid lists operators, a click loads one row into
' the fields, and saving writes Operateri and then re-links the operator to this cost centre in
' MTOper. nudID carries the state: 0 means the next save inserts, and any other value means it
' updates that row. Postavi, EnableKontrole and DisableKontrole switch between the idle and the
' editing state, and every successful save returns the form to idle. The stored NacinRada setting
' decides both which login fields are shown and which of them Provjera requires.
Imports System.Data.SqlClient

''' <summary>
''' Operators (Operateri) of the cost centre. A grid row opens the operator for editing; NOVI
''' UNOS starts a new one. OPCIJE DJELATNIKA opens the operator's rights (frmOpcijeOperatora).
''' Retail mode (NacinRada "0") logs in with user name and password, the other modes with the
''' short till password. With Tag "PRVO_POKRETANJE" the form is a step of the first-run set-up:
''' DALJE goes on to the cost centre (frmMT), ODUSTANI back to frmSetup.
''' </summary>
Public Class frmOperatori

    Private Sub frmOperatori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Retail mode recolours labels, check boxes and buttons. Other controls keep their
        ' colours.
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
        ' Only the current mode's login fields are shown. The hidden ones are still loaded and
        ' saved with their values.
        Dim trg As Boolean = GetSetting(myEXEname, "Param", "NacinRada", "1") = "0"
        lblKratkaSifra.Visible = Not trg
        txtKratkaSifra.Visible = Not trg
        btnKratkaSifra.Visible = Not trg
        lblUserName.Visible = trg
        txtUserName.Visible = trg
        btnUserName.Visible = trg
        lblPwd.Visible = trg
        txtZaporka.Visible = trg
        btnPwd.Visible = trg
        ' The opener must set Tag before Load, because DALJE exists only on the first-run path.
        btnDalje.Visible = (Me.Tag = "PRVO_POKRETANJE")

        ' The order matters: the grid is filled first, then the fields reset to a new entry with
        ' nudID 0, then they are locked until NOVI UNOS or a grid click.
        NapuniOperatere()
        Postavi()
        DisableKontrole()
    End Sub

    Private Sub frmOperatori_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' An enabled txtIme marks the editing state. Escape then drops the entry without
            ' saving; otherwise it acts as ODUSTANI.
            If txtIme.Enabled Then
                DisableKontrole()
                Postavi()
            Else
                btnOdustani_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub NapuniOperatere()
        ' The administrator (AD = 1) is kept by frmAdminOperater and is not listed here.
        dgvOperateri.DataSource = SelectResult("Select ID, ImeOperatera, Aktivno from Operateri where isnull(AD,0) = 0 order by ID", False, Nothing)
        ' No row is selected after loading, so nothing looks chosen before the user clicks.
        dgvOperateri.ClearSelection()
    End Sub

    Private Sub Postavi()
        ' nudID 0 makes the next save an insert.
        nudID.Value = 0
        txtIme.Clear()
        txtImeOper.Clear()
        txtPrezimeOper.Clear()
        txtOIB.Clear()
        txtKratkaSifra.Clear()
        txtUserName.Clear()
        txtZaporka.Clear()
        chkAktivno.Checked = True
        btnSpremi.Enabled = False
        ' Rights need a saved operator, so OPCIJE DJELATNIKA stays off until a row is loaded from
        ' the grid.
        btnOpcije.Enabled = False
        btnNoviUnos.Enabled = True
    End Sub

    Private Sub EnableKontrole()
        For Each ctl As Control In New Control() {txtIme, txtImeOper, txtPrezimeOper, txtOIB, txtKratkaSifra, txtUserName, txtZaporka, chkAktivno,
                                                   btnIme, btnImeOper, btnPrezimeOper, btnOIB, btnKratkaSifra, btnUserName, btnPwd}
            ctl.Enabled = True
        Next
        ' The ID is never typed; it comes from the grid or from the insert.
        nudID.Enabled = False
    End Sub

    Private Sub DisableKontrole()
        For Each ctl As Control In New Control() {txtIme, txtImeOper, txtPrezimeOper, txtOIB, txtKratkaSifra, txtUserName, txtZaporka, chkAktivno,
                                                   btnIme, btnImeOper, btnPrezimeOper, btnOIB, btnKratkaSifra, btnUserName, btnPwd}
            ctl.Enabled = False
        Next
        nudID.Enabled = False
    End Sub

    Private Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        Postavi()
        EnableKontrole()
        btnSpremi.Enabled = True
        btnNoviUnos.Enabled = False
        txtIme.Focus()
    End Sub

    Private Sub dgvOperateri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOperateri.Click
        ' Without a selected row there is nothing to load.
        If dgvOperateri.RowCount = 0 OrElse dgvOperateri.SelectedRows.Count = 0 Then Exit Sub
        ' The full row is read again from the database, because the grid shows only ID, name and
        ' the active flag.
        Dim cmd As New SqlCommand("Select * from Operateri where ID=@ID", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@ID", dgvOperateri.SelectedRows(0).Cells("ID").Value)
        Dim dt As New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_DJELATNI & vbNewLine & vbNewLine & ex.Message, My.Resources.DJELATNICI0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        If dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = dt.Rows(0)
        nudID.Value = r("ID")
        ' Convert.ToString turns NULL columns into empty text.
        txtIme.Text = Convert.ToString(r("ImeOperatera"))
        txtImeOper.Text = Convert.ToString(r("ImeOper"))
        txtPrezimeOper.Text = Convert.ToString(r("PrezimeOper"))
        txtOIB.Text = Convert.ToString(r("OIB"))
        txtKratkaSifra.Text = Convert.ToString(r("KratkaSifra"))
        txtUserName.Text = Convert.ToString(r("UserName"))
        txtZaporka.Text = Convert.ToString(r("Pwd"))
        ' A NULL Aktivno loads as inactive.
        chkAktivno.Checked = Not IsDBNull(r("Aktivno")) AndAlso CBool(r("Aktivno"))
        EnableKontrole()
        btnSpremi.Enabled = True
        btnOpcije.Enabled = True
        btnNoviUnos.Enabled = False
        txtIme.Focus()
    End Sub

    Private Function Provjera() As Boolean
        ' The checks stop at the first failure, which focuses that field and returns False. The
        ' function returns True only when all checks pass.
        Provjera = False
        ' Outside retail, the short till code is required and must be numeric. In retail, only the
        ' user name is required and the password may be empty.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
            If Len(txtKratkaSifra.Text) = 0 Then
                Poruka(My.Resources.UPIŠITE_KRATKU_ŠIFRU)
                txtKratkaSifra.Focus()
                Exit Function
            ElseIf Not IsNumeric(txtKratkaSifra.Text) Then
                Poruka(My.Resources.KRATKA_ŠIFRA_JE_ISKLJUČIVO_BRO)
                txtKratkaSifra.Clear()
                txtKratkaSifra.Focus()
                Exit Function
            End If
        Else
            If Len(txtUserName.Text) = 0 Then
                Poruka(My.Resources.UPIŠITE_KORISNIČKO_IME)
                txtUserName.Focus()
                Exit Function
            End If
        End If
        ' OIB must be exactly 11 characters and numeric. "12345678901" passes, while the
        ' 10-character "1234567890" fails.
        If Len(txtOIB.Text) <> 11 Or Not IsNumeric(txtOIB.Text) Then
            Poruka(My.Resources.OIB_DJELATNIKA_MORA_SADRŽAVATI)
            txtOIB.Focus()
            Exit Function
        End If
        If Len(txtIme.Text) = 0 Then
            Poruka(My.Resources.UPIŠITE_IME_DJELATNIKA)
            txtIme.Focus()
            Exit Function
        End If
        Provjera = True
    End Function

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        If Not Provjera() Then Exit Sub
        ' Answering No leaves the entry open and unchanged.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Djelatnici, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        Dim sqlcmd As New SqlCommand("", myConnection, mTransaction)
        ' Every field is sent whatever the mode, so the short code and the user name with its
        ' password are all stored.
        sqlcmd.Parameters.AddWithValue("@ImeOperatera", txtIme.Text)
        sqlcmd.Parameters.AddWithValue("@User", My.User.Name)
        sqlcmd.Parameters.AddWithValue("@Datum", Date.Now)
        sqlcmd.Parameters.AddWithValue("@KratkaSifra", txtKratkaSifra.Text)
        sqlcmd.Parameters.AddWithValue("@Aktivno", chkAktivno.Checked)
        sqlcmd.Parameters.AddWithValue("@OIB", txtOIB.Text)
        sqlcmd.Parameters.AddWithValue("@UserName", txtUserName.Text)
        sqlcmd.Parameters.AddWithValue("@Pwd", txtZaporka.Text)
        sqlcmd.Parameters.AddWithValue("@ImeOper", txtImeOper.Text)
        sqlcmd.Parameters.AddWithValue("@PrezimeOper", txtPrezimeOper.Text)
        Try
            If nudID.Value = 0 Then
                ' A new operator gets an empty Sifra and AD 0, which keeps it inside the grid's AD
                ' filter, and UserOrg/DatumOrg record who created it. An update fills
                ' UserLast/DatumLast instead.
                sqlcmd.CommandText = "INSERT INTO Operateri (Sifra, ImeOperatera, UserOrg, DatumOrg, KratkaSifra, Aktivno, OIB, AD, UserName, Pwd, ImeOper, PrezimeOper) " &
                                     "VALUES ('', @ImeOperatera, @User, @Datum, @KratkaSifra, @Aktivno, @OIB, 0, @UserName, @Pwd, @ImeOper, @PrezimeOper); SELECT ID FROM Operateri WHERE (ID = SCOPE_IDENTITY())"
                ' The new ID goes into nudID before the MTOper step needs it.
                nudID.Value = sqlcmd.ExecuteScalar
            Else
                sqlcmd.CommandText = "UPDATE Operateri SET ImeOperatera = @ImeOperatera, UserLast = @User, DatumLast = @Datum, KratkaSifra = @KratkaSifra, Aktivno = @Aktivno, " &
                                     "OIB = @OIB, UserName = @UserName, Pwd = @Pwd, ImeOper = @ImeOper, PrezimeOper = @PrezimeOper WHERE ID = @ID"
                sqlcmd.Parameters.AddWithValue("@ID", nudID.Value)
                sqlcmd.ExecuteNonQuery()
            End If

            ' The operator belongs to this cost centre and is marked as changed, as frmAdminOperater does.
            sqlcmd.Parameters.Clear()
            sqlcmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            sqlcmd.Parameters.AddWithValue("@IDOper", nudID.Value)
            ' Deleting first leaves exactly one MTOper row for this cost centre and operator, for
            ' new operators and for repeated saves alike.
            sqlcmd.CommandText = "DELETE from MTOper where MT=@MT and IDOper=@IDOper"
            sqlcmd.ExecuteNonQuery()
            sqlcmd.CommandText = "INSERT INTO MTOper (MT, IDOper, Promjena) Values (@MT,@IDOper,1)"
            sqlcmd.ExecuteNonQuery()

            ' Only a fully successful save resets the form. If the MTOper step fails after an
            ' insert, nudID already holds the new ID, so the next save updates that row instead of
            ' inserting another.
            NapuniOperatere()
            Postavi()
            DisableKontrole()
            Poruka(My.Resources.OSNOVNE_POSTAVKE_USPJEŠNO_SPRE)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_DJELATNIKA & vbNewLine & vbNewLine & ex.Message, My.Resources.DJELATNICI0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnOpcije_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije.Click
        If nudID.Value = 0 Then Exit Sub
        ' The operator is passed by setting controls on the default instance before it is shown as
        ' a dialog.
        frmOpcijeOperatora.nudIDOper.Value = nudID.Value
        frmOpcijeOperatora.txtIme.Text = txtIme.Text
        frmOpcijeOperatora.ShowDialog()
    End Sub

    Private Sub btnDalje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDalje.Click
        ' frmMT gets the first-run Tag before it is shown, so it also runs as a set-up step.
        frmMT.Tag = "PRVO_POKRETANJE"
        frmMT.Show()
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' First run goes back to set-up. A modal opener stays open behind this dialog, so only a
        ' modeless form opens the menu for the current mode.
        If Me.Tag = "PRVO_POKRETANJE" Then
            frmSetup.Show()
        ElseIf Not Me.Modal Then
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmMaticniPodaciTRG.Show() Else frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub btnIme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIme.Click
        ' The keyboard starts empty, so the field is replaced with what is typed rather than
        ' edited.
        txtIme.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnImeOper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImeOper.Click
        txtImeOper.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnPrezimeOper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrezimeOper.Click
        txtPrezimeOper.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnOIB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOIB.Click
        ' The numeric entry's result is converted to text for the OIB field.
        txtOIB.Text = CStr(frmKolicina.Num(False, My.Resources.OIB_OPERATERA, False, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub btnKratkaSifra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKratkaSifra.Click
        ' The short till code is taken from numeric entry and stored as text.
        txtKratkaSifra.Text = CStr(frmKolicina.Num(False, My.Resources.LOZINKA_ZA_KASU, True, 0D, False, False, False, -1L, -1D, False))
    End Sub

    Private Sub btnUserName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserName.Click
        txtUserName.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnPwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPwd.Click
        txtZaporka.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

End Class
