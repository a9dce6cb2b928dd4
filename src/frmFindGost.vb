''' <summary>
''' Lets the user pick a guest from the Gosti table, filtering by name as they type, and returns the
''' chosen ID from FindGost. FindGost fills the grid, shows the form modally and then reads mbCancel
''' and the mode flags, which the buttons and key handlers set before closing. Typing while the grid
''' has focus is appended to txtInput, whose TextChanged handler re-runs the query. F2 and F3 open
''' frmNoviGost to add or edit a guest.
''' </summary>
Public Class frmFindGost
    Public mbCancel As Boolean
    Public mGost As Long = 0
#Region "event handlers & misc"
    Public mIzmjenaGosta As Boolean = False
    Public mNoviGost As Boolean = False
    Private Sub txtInput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.GotFocus
        ' Light yellow (255,255,192) marks the search box while it has focus; LostFocus restores
        ' white.
        txtInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    End Sub

    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            dgvGosti.Select()
        End If
    End Sub

    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        txtInput.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        ' Matches the typed text anywhere in the name, so "ana" becomes '%ana%'. Doubling single
        ' quotes keeps a name such as O'Brien inside the SQL string literal. The grid is rebound
        ' each time, so Grid must run again to reapply the column layout.
        dgvGosti.DataSource = SelectResult("Select ID,ImeGosta,Grad from Gosti WHERE ImeGosta like '%" & Replace(txtInput.Text, "'", "''") & "%' order by ImeGosta", False, Nothing)
        Grid()
    End Sub

    Private Sub dgvGosti_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvGosti.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvGosti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvGosti.KeyDown
        ' Enter accepts and Escape cancels. SuppressKeyPress keeps the grid from handling Enter
        ' itself, so the selected row stays the one the user chose.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F5 Then
            txtInput.Select()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            ' Up and Down are left to the grid's own row navigation.
            Exit Sub
        Else
            If e.KeyCode = System.Windows.Forms.Keys.Back Then
                ' The Len check avoids calling Mid with a length of -1 when the box is already
                ' empty.
                If Len(txtInput.Text) Then txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - 1)
            ElseIf e.KeyCode = Keys.OemSemicolon Then
                txtInput.Text = txtInput.Text & "Č"
            ElseIf e.KeyCode = Keys.OemOpenBrackets Then
                txtInput.Text = txtInput.Text & "Š"
            ElseIf e.KeyCode = Keys.OemCloseBrackets Then
                txtInput.Text = txtInput.Text & "Đ"
            ElseIf e.KeyCode = Keys.OemPipe Then
                txtInput.Text = txtInput.Text & "Ž"
            ElseIf e.KeyCode = Keys.OemQuotes Then
                txtInput.Text = txtInput.Text & "Ć"
            ElseIf (e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) Or (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or e.KeyCode = Keys.Space Then
                ' Keys.A to Z are codes 65 to 90 and D0 to D9 are 48 to 57, so Chr turns them into
                ' uppercase letters and digits. Any change to Text fires TextChanged and
                ' re-filters the grid.
                txtInput.Text = txtInput.Text & Chr(e.KeyCode)
            End If
        End If
    End Sub

#End Region

    Public Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
        ' mbCancel is read by FindGost once ShowDialog returns.
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    Public Function FindGost() As Long

        mNoviGost = False
        mIzmjenaGosta = False
        mGost = 0
        lblNaslov.Text = My.Resources.PRETRAŽIVANJE_UNOS_IZMJENA_GOS ' PRETRAŽIVANJE, UNOS, IZMJENA GOSTA"
        btnNoviGost.Visible = True
        btnIzmjenaGosta.Visible = True
        dgvGosti.DataSource = SelectResult("Select ID,ImeGosta,Grad from Gosti ORDER BY ImeGosta", False, Nothing)
        ' The queued Down key is processed after the dialog opens, which moves the grid selection.
        System.Windows.Forms.SendKeys.Send("{DOWN}")
        Grid()
        ' Cancel is the default, so closing the form any way other than an accept path returns 0.
        mbCancel = True
        Me.ShowDialog()
        If Not mbCancel Then
            ' The selected grid row decides the result unless a new or edit mode flag is set and
            ' mGost is nonzero; in that case mGost is returned.
            If (Not mNoviGost And Not mIzmjenaGosta) Or mGost = 0 Then
                ' With an empty grid the function exits and returns the Long default of 0.
                If dgvGosti.Rows.Count = 0 Then Exit Function
                FindGost = dgvGosti.SelectedRows(0).Cells("ID").Value
            Else
                If dgvGosti.Rows.Count = 0 Then Exit Function
                FindGost = mGost
            End If
        Else
            ' Nothing converts to 0 for a Long, so a cancelled search returns 0.
            FindGost = Nothing
        End If
        Me.Close()
    End Function

    Public Sub Grid()
        ' The indexes follow the column order of the SELECT (ID, ImeGosta, Grad). ID is hidden but
        ' still read by name.
        dgvGosti.Columns(0).Visible = False
        dgvGosti.Columns(1).Width = 300
        dgvGosti.Columns(2).Width = 235
        dgvGosti.Columns(1).HeaderText = My.Resources.IME_GOSTA ' "IME GOSTA"
        dgvGosti.Columns(2).HeaderText = My.Resources.GRAD ' "GRAD"

    End Sub

    Private Sub btnTipkovnica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipkovnica.Click
        txtInput.Text = frmTipkovnica.ABC(False, False, False, True, False, "")
        ' Selecting all the text lets the next keystroke replace the on-screen keyboard's result.
        txtInput.Select(0, Len(txtInput.Text))
        txtInput.Focus()
    End Sub

    Private Sub btnNoviGost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviGost.Click
        ' The flags tell FindGost which mode was used before the dialog closed.
        mNoviGost = True
        mIzmjenaGosta = False
        ' Every field is cleared because frmNoviGost is shared and may still hold the last guest
        ' shown.
        frmNoviGost.nudIDGosta.Value = 0
        frmNoviGost.txtMB.Text = ""
        frmNoviGost.txtOIB.Text = ""
        frmNoviGost.txtNaziv.Text = ""
        frmNoviGost.txtAdresa.Text = ""
        frmNoviGost.nudPTT.Value = 0
        frmNoviGost.txtGrad.Text = ""
        frmNoviGost.txtDrzava.Text = ""
        frmNoviGost.txtTel1.Text = ""
        frmNoviGost.txtTel2.Text = ""
        frmNoviGost.txtTel3.Text = ""
        frmNoviGost.txtEmail.Text = ""
        frmNoviGost.lblNaslov.Text = My.Resources.UNOS_NOVOG_GOSTA 'Unos novog gosta
        frmNoviGost.chkNoviGost.Checked = True
        frmNoviGost.txtMB.Focus()
        Call frmNoviGost.ShowDialog()
    End Sub

    Private Sub btnIzmjenaGosta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzmjenaGosta.Click
        mNoviGost = False
        mIzmjenaGosta = True
        Dim tmp As DataTable
        ' Editing needs a selected row; with an empty grid nothing opens, although the edit flag
        ' has already been set.
        If dgvGosti.RowCount > 0 Then
            frmNoviGost.nudIDGosta.Value = dgvGosti.SelectedRows(0).Cells("ID").Value
            ' The grid holds only three columns, so the full record is loaded again by its ID.
            tmp = SelectResult("Select * from Gosti where id=" & dgvGosti.SelectedRows(0).Cells("ID").Value, False, Nothing)
            frmNoviGost.txtMB.Text = tmp.Rows(0).Item("MB")
            frmNoviGost.txtOIB.Text = tmp.Rows(0).Item("PB")
            frmNoviGost.txtNaziv.Text = tmp.Rows(0).Item("ImeGosta")
            frmNoviGost.txtAdresa.Text = tmp.Rows(0).Item("Adresa")
            frmNoviGost.nudPTT.Value = tmp.Rows(0).Item("PTT")
            frmNoviGost.txtGrad.Text = tmp.Rows(0).Item("Grad")
            frmNoviGost.txtDrzava.Text = tmp.Rows(0).Item("Drzava")
            frmNoviGost.txtTel1.Text = tmp.Rows(0).Item("Tel1")
            frmNoviGost.txtTel2.Text = tmp.Rows(0).Item("Tel2")
            frmNoviGost.txtTel3.Text = tmp.Rows(0).Item("Tel3")
            frmNoviGost.txtEmail.Text = tmp.Rows(0).Item("Email")
            frmNoviGost.lblNaslov.Text = My.Resources.IZMJENA_ODABRANOG_GOSTA '    "Izmjena odabranog gosta"
            frmNoviGost.chkNoviGost.Checked = False
            frmNoviGost.txtMB.Focus()
            Call frmNoviGost.ShowDialog()
        End If
    End Sub

    Private Sub frmFindGost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 and F3 call the same code as the new and edit buttons.
        If e.KeyCode = Keys.F2 Then
            btnNoviGost_Click(sender, e)
        ElseIf e.KeyCode = Keys.F3 Then
            btnIzmjenaGosta_Click(sender, e)
        End If
    End Sub

    Private Sub frmFindGost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' The size is fixed before the path is built, because the corner arcs are placed from
        ' Width and Height.
        Me.Height = 549
        Me.Width = 581


        Dim gpath As New System.Drawing.Drawing2D.GraphicsPath
        ' Lets make our path
        ' The arcs make the corners rounded.
        gpath.StartFigure()
        ' Each arc uses a 40x40 bounding box, which gives corners with a 20-pixel radius. The
        ' lines join the ends of the arcs to trace the outline clockwise.
        gpath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        gpath.AddLine(40, 0, Me.Width - 40, 0)
        gpath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        gpath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        gpath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        gpath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        gpath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        gpath.CloseFigure()
        ' Now make the form shaped to the path.
        Me.Region = New System.Drawing.Region(gpath)

    End Sub

    Private Sub lblNaslov_Click(sender As Object, e As EventArgs) Handles lblNaslov.Click

    End Sub
End Class
