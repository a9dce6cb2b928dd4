''' <summary>
''' A modal picker for choosing a partner: the caller runs FindKupac, which sets the mode, fills
''' dgvKupci and shows the form, then reads the result once the form has closed. Mode is kept in
''' mVrstaPlacanja. With 3, rows come from Adresar (customers or suppliers), and with 99999999 they
''' come from AdresarEvidencijski, limited to the MT setting. txtInput_TextChanged and Grid both
''' branch on this same value. Each change to txtInput re-queries the grid, and Grid then reapplies
''' column labels for that mode. Enter, double-click, Escape and the buttons only set mbCancel and
''' close the form. The new and edit buttons open frmNoviKupac and raise flags that steer how
''' FindKupac picks the ID it returns.
''' </summary>
Public Class frmFindKupac

    ''' <summary>
    ''' True means the dialog was dismissed without a choice. FindKupac sets it to True before
    ''' showing the form, so any close that does not clear it counts as a cancel.
    ''' </summary>
    Private mbCancel As Boolean
    ''' <summary>
    ''' Mode switch read by txtInput_TextChanged, Grid and btnNoviKupac: 3 selects the Adresar
    ''' queries and 99999999 selects the AdresarEvidencijski queries.
    ''' </summary>
    Private mVrstaPlacanja As Integer = 99999999
    ''' <summary>
    ''' Returned by FindKupac after a new or edit action. It is public so it can be assigned from
    ''' outside this class. Inside the class it is only ever reset to 0.
    ''' </summary>
    Public mKupac As Long = 0
    Private mIzmjenaKupca As Boolean = False
    Private mNoviKupac As Boolean = False
    Private mDobavljac As Boolean = False

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub txtInput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.GotFocus
        ' Gives the search box a pale yellow background while it has focus; LostFocus restores
        ' white.
        txtInput.BackColor = Color.FromArgb(255, 255, 192)
    End Sub

    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Moves focus to the grid so the arrow keys browse results straight from the search
            ' box.
            dgvKupci.Select()
        End If
    End Sub

    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        txtInput.BackColor = Color.White
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        ' Doubles each apostrophe so typed text stays inside the SQL string literal. For example,
        ' O'Neil becomes O''Neil.
        Dim Trazi As String = Replace(txtInput.Text, "'", "''")
        If mVrstaPlacanja = 99999999 Then
            ' SortNazivArtikla switches the match style. When it is False the text may appear
            ' anywhere ('%ab%' matches "Kabel"); when True it must be a prefix ('ab%' matches only
            ' names that start with "ab"). In this mode the search covers Naziv, pb and Grad.
            If GetSetting(myEXEname, "Param", "SortNazivArtikla", False) = False Then
                dgvKupci.DataSource = SelectResult("Select ID,Naziv,grad,pb oib  from AdresarEvidencijski WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and (Naziv like '%" & Trazi & "%' or pb like '%" & Trazi & "%' or Grad like '%" & Trazi & "%') and Aktivno=1 order by naziv", False, Nothing)
            Else
                dgvKupci.DataSource = SelectResult("Select ID,Naziv,grad,pb oib  from AdresarEvidencijski WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and (Naziv like '" & Trazi & "%' or pb like '" & Trazi & "%' or Grad like '" & Trazi & "%') and Aktivno=1 order by naziv", False, Nothing)
            End If
        ElseIf mVrstaPlacanja = 3 Then
            ' In mode 3 only NazivTvrtke is searched. mDobavljac decides whether the Kupac or the
            ' Dobavljac flag filters the rows.
            If Not mDobavljac Then
                If GetSetting(myEXEname, "Param", "SortNazivArtikla", False) = False Then
                    dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib from Adresar WHERE Kupac=1 and Aktivan=1 and NazivTvrtke like '%" & Trazi & "%' order by NazivTvrtke", False, Nothing)
                Else
                    dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Kupac=1 and Aktivan=1 and NazivTvrtke like '" & Trazi & "%' order by NazivTvrtke", False, Nothing)
                End If
            Else
                If GetSetting(myEXEname, "Param", "SortNazivArtikla", False) = False Then
                    dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Dobavljac=1 and Aktivan=1 and NazivTvrtke like '%" & Trazi & "%' order by NazivTvrtke", False, Nothing)
                Else
                    dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Dobavljac=1 and Aktivan=1 and NazivTvrtke like '" & Trazi & "%' order by NazivTvrtke", False, Nothing)
                End If
            End If
        End If
        ' The new DataSource rebuilds the columns, so the headers and widths have to be applied
        ' again.
        Grid()
    End Sub

    ''' <summary>
    ''' Closes without touching mbCancel, so FindKupac sees whatever value was set last.
    ''' </summary>
    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub dgvKupci_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvKupci.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keystrokes that arrive while the grid has focus are copied into txtInput. Each one therefore
    ''' fires TextChanged and re-queries, so the user can keep typing without returning to the
    ''' search box.
    ''' </summary>
    Private Sub dgvKupci_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvKupci.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            txtInput.Select()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Leaves the arrow keys to the grid's own row navigation.
            Exit Sub
        ElseIf e.KeyCode = Keys.Back Then
            ' Trims the last character and ignores an empty box; for example, "abc" becomes "ab".
            If Len(txtInput.Text) <> 0 Then
                txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - 1)
            End If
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
        ElseIf e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            ' Converts a numpad key to its digit. NumPad7 gives 7 + 48 = 55, which is "7".
            txtInput.Text = txtInput.Text & Chr(CInt(e.KeyCode) - CInt(Keys.NumPad0) + 48)
        ElseIf (e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) Or (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or e.KeyCode = Keys.Space Then
            ' For the Keys enum, A to Z, D0 to D9 and Space have the same numeric values as the
            ' ASCII characters, so Chr yields uppercase letters, digits or a space.
            txtInput.Text = txtInput.Text & Chr(e.KeyCode)
        End If
    End Sub

    Public Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the chosen partner ID, or 0 for a cancel, an empty grid or a failed PB check.
    ''' Dobavljac picks suppliers and hides the new button. The mVirman branch that follows
    ''' overwrites both mVrstaPlacanja and btnNoviKupac.Visible, so mVirman decides the mode in the
    ''' end.
    ''' </summary>
    Public Function FindKupac(Optional ByVal mVirman As Boolean = True, Optional ByVal Dobavljac As Boolean = False) As Long
        mNoviKupac = False
        mIzmjenaKupca = False
        ' Resets the per-call state so flags from an earlier use of this form instance do not leak
        ' into this one.
        mKupac = 0
        If Dobavljac Then
            mDobavljac = True
            btnNoviKupac.Visible = False
            mVrstaPlacanja = 3
        End If
        If mVirman Then
            mVrstaPlacanja = 3
            lblNaslov.Text = My.Resources.PRETRAŽIVANJE_VIRMAN
            ' In this mode the new button appears only if DozvolaOK grants permission 273 for
            ' myID.
            btnNoviKupac.Visible = DozvolaOK(273, myID, False)
            btnIzmjenaKupca.Visible = False
            If Not Dobavljac Then
                dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Kupac=1 and Aktivan=1 ORDER BY NazivTvrtke", False, Nothing)
                ' The check boxes record the partner type. btnNoviKupac later copies them into
                ' frmNoviKupac.
                chkKupac.Checked = True
                chkDobavljac.Checked = False
            Else
                dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Dobavljac=1 and Aktivan=1 ORDER BY NazivTvrtke", False, Nothing)
                chkKupac.Checked = False
                chkDobavljac.Checked = True
            End If

        Else
            mVrstaPlacanja = 99999999
            lblNaslov.Text = My.Resources.PRETRAŽIVANJE_UNOS_IZMJENA
            btnNoviKupac.Visible = True
            btnIzmjenaKupca.Visible = True
            dgvKupci.DataSource = SelectResult("Select ID,Naziv,grad,pb oib from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Aktivno=1 ORDER BY Naziv", False, Nothing)
        End If
        ' Queues a Down key press that is processed once the dialog runs, moving the highlight
        ' within the freshly loaded grid.
        SendKeys.Send("{DOWN}")
        Grid()
        mbCancel = True
        ' Blocks until the form closes. By then mbCancel, mNoviKupac, mIzmjenaKupca and the grid
        ' selection hold the user's outcome.
        ShowDialog()
        If Not mbCancel Then
            ' The grid selection is used when no new or edit action happened, or when one happened
            ' but mKupac is still 0. Example: F2 was pressed but nothing set mKupac, so the
            ' highlighted row's ID is returned.
            If (Not mNoviKupac And Not mIzmjenaKupca) Or mKupac = 0 Then
                Dim PB As DataTable
                ' An empty grid returns the default 0 without closing the form again.
                If dgvKupci.Rows.Count = 0 Then Exit Function
                ' The PB check runs only when FiskalnaBlagajna is "1", KasaPrebacena is False and
                ' FiskalniPrinter is "1", "3", "4" or "6". In every other case the ID is returned
                ' without it.
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                        If mVirman Then
                            ' PB is re-read from the same table the grid was loaded from, chosen
                            ' by mVirman.
                            PB = SelectResult("Select PB from Adresar where ID=" & dgvKupci.SelectedRows.Item(0).Cells("ID").Value, False, Nothing)
                        Else
                            PB = SelectResult("Select PB from AdresarEvidencijski where ID=" & dgvKupci.SelectedRows.Item(0).Cells("ID").Value, False, Nothing)
                        End If

                        ' A PB whose length is not 13 turns the choice into 0 after a message. For
                        ' example, a 12-character value is rejected.
                        If Len(PB.Rows(0)("PB")) <> 13 Then
                            Poruka("IBK MORA SADRŽAVATI 13 ZNAMENAKA !")
                            My.Application.DoEvents()
                            Return 0
                        End If
                        FindKupac = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
                    Else
                        FindKupac = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
                    End If
                Else
                    FindKupac = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
                End If
            Else
                ' After a new or edit action the grid is reloaded with the same query FindKupac
                ' started with, so the added or changed partner is included.
                If mVirman Then
                    If Not Dobavljac Then
                        dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Kupac=1 and Aktivan=1 ORDER BY NazivTvrtke", False, Nothing)
                    Else
                        dgvKupci.DataSource = SelectResult("Select ID,NazivTvrtke,Rabat,grad,pb oib  from Adresar WHERE Dobavljac=1 and Aktivan=1 ORDER BY NazivTvrtke", False, Nothing)
                    End If
                Else
                    dgvKupci.DataSource = SelectResult("Select ID,Naziv,grad,pb oib  from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Aktivno=1 ORDER BY Naziv", False, Nothing)
                End If
                ' If the reloaded grid is empty, the function returns 0 even when mKupac is set.
                If dgvKupci.Rows.Count = 0 Then Exit Function
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                        Dim PB As DataTable
                        If mVirman Then
                            ' Here the PB check applies to mKupac rather than to the grid
                            ' selection.
                            PB = SelectResult("Select PB from Adresar where ID=" & mKupac, False, Nothing)
                        Else
                            PB = SelectResult("Select PB from AdresarEvidencijski where ID=" & mKupac, False, Nothing)
                        End If
                        If Len(PB.Rows(0)("PB")) <> 13 Then
                            Poruka("IBK MORA SADRŽAVATI 13 ZNAMENAKA !")
                            My.Application.DoEvents()
                            Return 0
                        End If
                        FindKupac = mKupac
                    Else
                        FindKupac = mKupac
                    End If
                Else
                    FindKupac = mKupac
                End If
            End If

        Else
            FindKupac = 0
        End If
        Me.Close()
    End Function

    ''' <summary>
    ''' Column positions depend on the query. Mode 3 yields ID, NazivTvrtke, Rabat, grad, oib (five
    ''' columns); the other mode has no Rabat column and yields four. Every call hides ID.
    ''' </summary>
    Public Sub Grid()
        If mVrstaPlacanja = 3 Then
            dgvKupci.Columns(0).Visible = False

            dgvKupci.Columns(1).HeaderText = My.Resources.Naziv_partnera
            dgvKupci.Columns(1).Width = 350

            dgvKupci.Columns(2).HeaderText = My.Resources.Popust
            dgvKupci.Columns(2).Width = 100
            dgvKupci.Columns(2).DefaultCellStyle.Format = "N2"
            ' Rabat shows two decimals, and a null value is displayed as 0.
            dgvKupci.Columns(2).DefaultCellStyle.NullValue = 0
            dgvKupci.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            dgvKupci.Columns(3).HeaderText = "Grad"
            dgvKupci.Columns(3).Width = 250
            dgvKupci.Columns(4).HeaderText = "OIB"
            dgvKupci.Columns(4).Width = 200
        Else
            dgvKupci.Columns(0).Visible = False

            dgvKupci.Columns(1).HeaderText = My.Resources.Naziv_R_1
            dgvKupci.Columns(1).Width = 450

            dgvKupci.Columns(2).HeaderText = "Grad"
            dgvKupci.Columns(2).Width = 250
            dgvKupci.Columns(3).HeaderText = "OIB"
            dgvKupci.Columns(3).Width = 200
        End If
    End Sub

    Private Sub btnTipkovnica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipkovnica.Click
        ' The on-screen keyboard's result replaces the search text, which triggers a re-query.
        ' Selecting all of it lets the next keystroke overwrite it.
        txtInput.Text = My.Forms.frmTipkovnica.ABC(False, False, False, False, False, "")
        txtInput.Select(0, Len(txtInput.Text))
        txtInput.Focus()
    End Sub

    Private Sub btnNoviKupac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviKupac.Click
        ' The flags are set before frmNoviKupac opens. That leads FindKupac to reload the grid and
        ' prefer mKupac once this form is confirmed.
        mNoviKupac = True
        mIzmjenaKupca = False
        ' A partner entered in mode 3 is flagged for virman.
        My.Forms.frmNoviKupac.chkVirmanskiKupac.Checked = IIf(mVrstaPlacanja = 3, True, False)
        ' Every field on the shared frmNoviKupac instance is cleared so values from an earlier
        ' edit do not show up in a new entry.
        My.Forms.frmNoviKupac.nudIDKupca.Value = 0
        My.Forms.frmNoviKupac.txtMB.Text = ""
        My.Forms.frmNoviKupac.txtOIB.Text = ""
        My.Forms.frmNoviKupac.txtNaziv.Text = ""
        My.Forms.frmNoviKupac.txtAdresa.Text = ""
        My.Forms.frmNoviKupac.txtPTT.Text = ""
        My.Forms.frmNoviKupac.txtGrad.Text = ""
        My.Forms.frmNoviKupac.txtDrzava.Text = ""
        My.Forms.frmNoviKupac.nudIDDrzave.Value = 0
        My.Forms.frmNoviKupac.lblNaslov.Text = My.Resources.UNOS_NOVOG_PARTNERA
        My.Forms.frmNoviKupac.chkNoviKupac.Checked = True
        ' Copies the customer or supplier choice that FindKupac stored in this form's check boxes.
        My.Forms.frmNoviKupac.chkDobavljac.Checked = chkDobavljac.Checked
        My.Forms.frmNoviKupac.chkKupac.Checked = chkKupac.Checked

        My.Forms.frmNoviKupac.txtMB.Focus()
        My.Forms.frmNoviKupac.ShowDialog()
    End Sub

    Private Sub btnIzmjenaKupca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzmjenaKupca.Click
        ' The edit flag is raised even when the grid is empty. FindKupac then still takes the
        ' reload path.
        mNoviKupac = False
        mIzmjenaKupca = True
        If dgvKupci.RowCount > 0 Then
            Dim RezultatUpita As DataTable
            My.Forms.frmNoviKupac.nudIDKupca.Value = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
            ' Loads the selected row's full record from AdresarEvidencijski, limited to the MT
            ' setting, and expects exactly that row at index 0.
            RezultatUpita = SelectResult("Select * from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and id=" & dgvKupci.SelectedRows.Item(0).Cells("ID").Value, False, Nothing)
            My.Forms.frmNoviKupac.txtMB.Text = RezultatUpita.Rows(0)("MB")
            ' Column PB is the value the grid shows as OIB.
            My.Forms.frmNoviKupac.txtOIB.Text = RezultatUpita.Rows(0)("PB")
            My.Forms.frmNoviKupac.txtNaziv.Text = RezultatUpita.Rows(0)("Naziv")
            My.Forms.frmNoviKupac.txtAdresa.Text = RezultatUpita.Rows(0)("Adresa")
            My.Forms.frmNoviKupac.txtPTT.Text = RezultatUpita.Rows(0)("PTT")
            My.Forms.frmNoviKupac.txtGrad.Text = RezultatUpita.Rows(0)("Grad")
            My.Forms.frmNoviKupac.txtDrzava.Text = RezultatUpita.Rows(0)("Drzava")
            My.Forms.frmNoviKupac.nudIDDrzave.Value = RezultatUpita.Rows(0)("id_drzave")
            My.Forms.frmNoviKupac.lblNaslov.Text = My.Resources.IZMJENA_ODABRANOG_KUPCA
            My.Forms.frmNoviKupac.chkNoviKupac.Checked = False

            My.Forms.frmNoviKupac.txtMB.Focus()
            My.Forms.frmNoviKupac.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' F2 and F3 reuse the button handlers. Enter and Escape behave like they do in the grid but
    ''' also suppress the key press.
    ''' </summary>
    Private Sub frmFindKupac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnNoviKupac_Click(sender, e)
        ElseIf e.KeyCode = Keys.F3 Then
            btnIzmjenaKupca_Click(sender, e)
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub frmFindKupac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Draws a borderless 980 by 555 window with rounded corners. Each corner arc sits in a 40
        ' by 40 box, which gives a radius of 20, and the straight edges join the arcs.
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Height = 555
        Me.Width = 980
        Dim m_GP As New System.Drawing.Drawing2D.GraphicsPath
        m_GP.StartFigure()
        m_GP.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        m_GP.AddLine(40, 0, Width - 40, 0)
        m_GP.AddArc(New Rectangle(Width - 40, 0, 40, 40), -90, 90)
        m_GP.AddLine(Width, 40, Width, Height - 40)
        m_GP.AddArc(New Rectangle(Width - 40, Height - 40, 40, 40), 0, 90)
        m_GP.AddLine(Width - 40, Height, 40, Height)
        m_GP.AddArc(New Rectangle(0, Height - 40, 40, 40), 90, 90)
        m_GP.CloseFigure()
        ' Clips the form to the path, so the area outside the rounded corners is neither drawn nor
        ' clickable.
        Me.Region = New Region(m_GP)
        ' NacinRada "0" applies a blue colour scheme. The properties are set late-bound on the
        ' untyped loop variable, so each branch uses only members its control type has.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                    ctl.backcolor = Color.Transparent
                ElseIf TypeOf ctl Is GroupBox Then
                    ctl.forecolor = Color.MidnightBlue
                    ' Group boxes get their child controls recoloured too, one level deep.
                    For Each ctl2 In ctl.controls
                        ctl2.backcolor = Color.Transparent
                        ctl2.forecolor = Color.MidnightBlue
                    Next
                ElseIf TypeOf ctl Is TextBox Or TypeOf ctl Is NumericUpDown Then
                    ctl.forecolor = Color.MidnightBlue
                    ctl.backcolor = Color.WhiteSmoke
                ElseIf TypeOf ctl Is DataGridView Then
                    ctl.BackgroundColor = Color.WhiteSmoke
                    ctl.GridColor = Color.LightSteelBlue
                    ctl.DefaultCellStyle.ForeColor = Color.MidnightBlue
                    ctl.DefaultCellStyle.BackColor = Color.WhiteSmoke
                    ctl.DefaultCellStyle.SelectionBackColor = Color.MidnightBlue
                    ctl.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
                End If
            Next
        End If

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Scrolls up by 10 rows and stops at the top. A first visible row of 25 becomes 15, while
        ' 7 becomes 0.
        If dgvKupci.FirstDisplayedScrollingRowIndex <= 10 Then
            If dgvKupci.Rows.Count > 0 Then dgvKupci.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvKupci.FirstDisplayedScrollingRowIndex = dgvKupci.FirstDisplayedScrollingRowIndex - 10
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' Scrolls down by 10 rows only when that row exists. With 30 rows, starting at 25 nothing
        ' moves because 35 >= 30; with 100 rows it moves to 35.
        If dgvKupci.FirstDisplayedScrollingRowIndex + 10 >= dgvKupci.Rows.Count Then
            Exit Sub
        Else
            dgvKupci.FirstDisplayedScrollingRowIndex = dgvKupci.FirstDisplayedScrollingRowIndex + 10
        End If
    End Sub

    Private Sub lblNaslov_Click(sender As Object, e As EventArgs) Handles lblNaslov.Click

    End Sub
End Class
