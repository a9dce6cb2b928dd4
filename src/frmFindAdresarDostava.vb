' A lookup dialog for delivery addresses, filtered to the MT and till number (BrKase) stored in
' the application settings. FindAdresarDostava fills the grid, shows the form modally and returns
' the chosen row's "ID,ID2" key, or Nothing on cancel. The key comes from txtKupac, which only
' dgvKupci_SelectionChanged fills. While DignutaSlusalica is True, every query is also limited to
' rows whose BrojTelefona equals Telefon exactly. The name and phone boxes requery on each change.
' The buttons open frmNoviAdresarDostava either to add an address (ID2 = 0) or to edit the
' selected row.
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Public Class frmFindAdresarDostava
    ''' <summary>
    ''' True when the dialog was dismissed without choosing a row, False when a row was chosen.
    ''' FindAdresarDostava reads it after ShowDialog.
    ''' </summary>
    Private mbCancel As Boolean
    Private Sub txtInput_GotFocus(sender As Object, e As System.EventArgs) Handles txtInput.GotFocus
        ' Highlights the search box while it has focus; txtInput_LostFocus sets it back to white.
        txtInput.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    End Sub
    Private Sub txtInput_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        ' Up and Down move focus to the grid so the arrows browse rows straight from the search
        ' box; the keys typed there afterwards are still added to txtInput by dgvKupci_KeyDown.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            dgvKupci.Select()
        End If
    End Sub
    Private Sub txtInput_LostFocus(sender As Object, e As System.EventArgs) Handles txtInput.LostFocus
        txtInput.BackColor = Color.White
    End Sub
    Private Sub txtInput_TextChanged(sender As Object, e As System.EventArgs) Handles txtInput.TextChanged
        ' Like the first load in FindAdresarDostava, this narrows to Telefon only while
        ' DignutaSlusalica is True.
        If DignutaSlusalica = False Then
            ' Each change replaces the grid's whole DataSource with a new query. Name matching is
            ' a substring match, with quotes doubled so a name such as O'Brien stays inside the
            ' literal. The phone box is ignored here, so typing a name drops any phone filter set
            ' before.
            dgvKupci.DataSource = SelectResult("Select AdresarDostavaDodatno.ID,ID2,AdresarDostava.BrojTelefona,AdresarDostavaDodatno.MT,AdresarDostavaDodatno.Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2 from AdresarDostavaDodatno left join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID WHERE AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and AdresarDostava.Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Naziv like '%" & Replace(txtInput.Text, "'", "''") & "%' order by ID,ID2", False, Nothing)
        Else
            ' Phone is an exact match on Telefon and is sorted by ID2 only, because these rows all
            ' share that number.
            dgvKupci.DataSource = SelectResult("Select AdresarDostavaDodatno.ID,ID2,AdresarDostava.BrojTelefona,AdresarDostavaDodatno.MT,AdresarDostavaDodatno.Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2 from AdresarDostavaDodatno left join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID WHERE AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and AdresarDostava.Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and AdresarDostava.BrojTelefona='" & Replace(Telefon, "'", "''") & "' and Naziv like '%" & Replace(txtInput.Text, "'", "''") & "%' order by ID2", False, Nothing)
        End If
    End Sub
    Private Sub btnSpremi_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub dgvKupci_DoubleClick(sender As Object, e As System.EventArgs) Handles dgvKupci.DoubleClick
        ' Double-clicking a row accepts it, like Odaberi; the key returned is whatever txtKupac
        ' holds at close.
        mbCancel = False
        Me.Close()
    End Sub
    Private Sub dgvKupci_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgvKupci.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marks Enter handled and suppresses its character, so nothing else acts on it before
            ' the form closes with the current row.
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            txtInput.Select()
        ElseIf e.KeyCode = Keys.F6 Then
            txtInputBrTelefona.Select()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Returns early so arrow keys keep their normal grid navigation instead of falling
            ' through to the typing branches below.
            Return
        ElseIf e.KeyCode = Keys.Back Then
            ' Len returns 0 for an empty box, which converts to False, so Backspace on empty text
            ' does nothing; otherwise "abc" becomes "ab" and TextChanged requeries.
            If Len(txtInput.Text) Then
                txtInput.Text = Mid$(txtInput.Text, 1, Len(txtInput.Text) - 1)
            End If
        ElseIf e.KeyCode = Keys.OemSemicolon Then
            ' These keys add the letters Č, Š, Đ, Ž and Ć to the search text, so typing in the
            ' grid goes on filtering by name.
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
            ' Chr of the key code gives uppercase letters and plain digits regardless of Shift.
            ' Other keys are not appended.
            txtInput.Text = txtInput.Text & Chr(e.KeyCode)
        End If
    End Sub
    Public Sub btnOdaberi_Click(sender As System.Object, e As System.EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub
    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub
    Function FindAdresarDostava() As String
        Dim sReturn As String
        ' And binds tighter than Or, and either Telefon = Nothing or Telefon <> Nothing is always
        ' true, so this whole test holds exactly when DignutaSlusalica is False. The same test
        ' recurs in btnNoviKupac_Click.
        If Telefon = Nothing And DignutaSlusalica = False Or Telefon <> Nothing And DignutaSlusalica = False Then
            ' Without the phone restriction the grid lists every address for this MT and till,
            ' ordered by master ID and then ID2.
            dgvKupci.DataSource = SelectResult("Select AdresarDostavaDodatno.ID,ID2,AdresarDostava.BrojTelefona,AdresarDostavaDodatno.MT,AdresarDostavaDodatno.Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2 from AdresarDostavaDodatno left join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID WHERE AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and AdresarDostava.Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " order by ID,ID2", False, Nothing)
        Else
            dgvKupci.DataSource = SelectResult("Select AdresarDostavaDodatno.ID,ID2,AdresarDostava.BrojTelefona,AdresarDostavaDodatno.MT,AdresarDostavaDodatno.Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2 from AdresarDostavaDodatno left join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID WHERE AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and AdresarDostava.Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and AdresarDostava.BrojTelefona='" & Replace(Telefon, "'", "''") & "' order by ID2", False, Nothing)
        End If
        ' The Down keystroke is only queued. It reaches whichever control has focus once
        ' ShowDialog's message loop runs, after Load has cleared the selection.
        SendKeys.Send("{DOWN}")
        ' Preset to True so any close that does not set it, for example the window's close button,
        ' counts as a cancel and returns Nothing.
        mbCancel = True
        Me.ShowDialog()
        If mbCancel = False Then
            ' A row with ID 12 and ID2 3 gives "12,3". An empty txtKupac (nothing selected) also
            ' returns Nothing, even after Enter or Odaberi.
            If txtKupac.Text = "" Then sReturn = Nothing Else sReturn = txtKupac.Text
        Else
            sReturn = Nothing
        End If
        Me.Close()
        Return sReturn
    End Function
    Private Sub btnTipkovnica_Click(sender As System.Object, e As System.EventArgs) Handles btnTipkovnica.Click
        ' The on-screen keyboard's text replaces the search box. That assignment fires TextChanged
        ' and requeries, and selecting the text lets the next entry overwrite it.
        txtInput.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
        txtInput.Select(0, Len(txtInput.Text))
        txtInput.Focus()
    End Sub
    Private Sub btnNoviKupac_Click(sender As System.Object, e As System.EventArgs) Handles btnNoviKupac.Click
        Dim bAdresa As Boolean
        ' Without an active phone: a selected row means a new delivery address under that row's
        ' master ID and phone, with the phone locked. No selection means an entirely new address
        ' with an editable phone.
        If Telefon = Nothing And DignutaSlusalica = False Or Telefon <> Nothing And DignutaSlusalica = False Then
            bAdresa = False
            For i As Integer = 0 To dgvKupci.RowCount - 1
                If dgvKupci.Rows.Item(i).Selected = True Then
                    bAdresa = True
                    Exit For
                End If
            Next
            If bAdresa = False Then
                ' ID 0 together with ID2 0 marks a brand-new entry with no existing master record;
                ' every text field is cleared, because frmNoviAdresarDostava is reused and may
                ' still hold the last entry.
                frmNoviAdresarDostava.nudID.Value = 0
                frmNoviAdresarDostava.nudID2.Value = 0
                frmNoviAdresarDostava.txtTelefon.Clear()
                frmNoviAdresarDostava.txtNaziv.Clear()
                frmNoviAdresarDostava.txtAdresa.Clear()
                frmNoviAdresarDostava.txtGrad.Clear()
                frmNoviAdresarDostava.txtKontaktOsoba.Clear()
                frmNoviAdresarDostava.txtOIB.Clear()
                frmNoviAdresarDostava.txtEmail.Clear()
                frmNoviAdresarDostava.txtOdjel.Clear()
                frmNoviAdresarDostava.txtKat.Clear()
                frmNoviAdresarDostava.txtNapomena1.Clear()
                frmNoviAdresarDostava.txtNapomena2.Clear()
                frmNoviAdresarDostava.txtTelefon.Enabled = True
                frmNoviAdresarDostava.btnTelefon.Enabled = True
                frmNoviAdresarDostava.lblNaslov.Text = My.Resources.UNOS_NOVE_ADRESE_DOSTAVE
                frmNoviAdresarDostava.txtNaziv.Focus()
                frmNoviAdresarDostava.ShowDialog()
            Else
                ' Keeps the selected master ID and phone but sets ID2 to 0, so
                ' frmNoviAdresarDostava receives a new sub-address rather than an edit of this
                ' one.
                frmNoviAdresarDostava.nudID.Value = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
                frmNoviAdresarDostava.nudID2.Value = 0
                frmNoviAdresarDostava.txtTelefon.Text = dgvKupci.SelectedRows.Item(0).Cells("BrojTelefona").Value
                frmNoviAdresarDostava.txtNaziv.Clear()
                frmNoviAdresarDostava.txtAdresa.Clear()
                frmNoviAdresarDostava.txtGrad.Clear()
                frmNoviAdresarDostava.txtKontaktOsoba.Clear()
                frmNoviAdresarDostava.txtOIB.Clear()
                frmNoviAdresarDostava.txtEmail.Clear()
                frmNoviAdresarDostava.txtOdjel.Clear()
                frmNoviAdresarDostava.txtKat.Clear()
                frmNoviAdresarDostava.txtNapomena1.Clear()
                frmNoviAdresarDostava.txtNapomena2.Clear()
                frmNoviAdresarDostava.txtTelefon.Enabled = False
                frmNoviAdresarDostava.btnTelefon.Enabled = False
                frmNoviAdresarDostava.lblNaslov.Text = My.Resources.UNOS_NOVE_ADRESE_DOSTAVE
                frmNoviAdresarDostava.txtNaziv.Focus()
                frmNoviAdresarDostava.ShowDialog()
            End If
        Else
            ' With an active phone and no matching rows, the new entry is prefilled with Telefon
            ' and the phone stays editable.
            If dgvKupci.RowCount = 0 Then
                frmNoviAdresarDostava.nudID.Value = 0
                frmNoviAdresarDostava.nudID2.Value = 0
                frmNoviAdresarDostava.txtTelefon.Text = Telefon
                frmNoviAdresarDostava.txtNaziv.Clear()
                frmNoviAdresarDostava.txtAdresa.Clear()
                frmNoviAdresarDostava.txtGrad.Clear()
                frmNoviAdresarDostava.txtKontaktOsoba.Clear()
                frmNoviAdresarDostava.txtOIB.Clear()
                frmNoviAdresarDostava.txtEmail.Clear()
                frmNoviAdresarDostava.txtOdjel.Clear()
                frmNoviAdresarDostava.txtKat.Clear()
                frmNoviAdresarDostava.txtNapomena1.Clear()
                frmNoviAdresarDostava.txtNapomena2.Clear()
                frmNoviAdresarDostava.txtTelefon.Enabled = True
                frmNoviAdresarDostava.btnTelefon.Enabled = True
                frmNoviAdresarDostava.lblNaslov.Text = My.Resources.UNOS_NOVE_ADRESE_DOSTAVE
                frmNoviAdresarDostava.txtNaziv.Focus()
                frmNoviAdresarDostava.ShowDialog()
            Else
                bAdresa = False
                For i As Integer = 0 To dgvKupci.RowCount - 1
                    If dgvKupci.Rows.Item(i).Selected = True Then
                        bAdresa = True
                        Exit For
                    End If
                Next
                If bAdresa = False Then
                    ' With an active phone and rows present, a row must be selected first; the
                    ' message is shown and nothing opens.
                    Poruka(My.Resources.ODABERITE_ADRESU_DOSTAVE)
                    My.Application.DoEvents()
                Else
                    frmNoviAdresarDostava.nudID.Value = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
                    frmNoviAdresarDostava.nudID2.Value = 0
                    frmNoviAdresarDostava.txtTelefon.Text = dgvKupci.SelectedRows.Item(0).Cells("BrojTelefona").Value
                    frmNoviAdresarDostava.txtNaziv.Clear()
                    frmNoviAdresarDostava.txtAdresa.Clear()
                    frmNoviAdresarDostava.txtGrad.Clear()
                    frmNoviAdresarDostava.txtKontaktOsoba.Clear()
                    frmNoviAdresarDostava.txtOIB.Clear()
                    frmNoviAdresarDostava.txtEmail.Clear()
                    frmNoviAdresarDostava.txtOdjel.Clear()
                    frmNoviAdresarDostava.txtKat.Clear()
                    frmNoviAdresarDostava.txtNapomena1.Clear()
                    frmNoviAdresarDostava.txtNapomena2.Clear()
                    frmNoviAdresarDostava.txtTelefon.Enabled = False
                    frmNoviAdresarDostava.btnTelefon.Enabled = False
                    frmNoviAdresarDostava.lblNaslov.Text = My.Resources.UNOS_NOVE_ADRESE_DOSTAVE
                    frmNoviAdresarDostava.txtNaziv.Focus()
                    frmNoviAdresarDostava.ShowDialog()
                End If
            End If
        End If
    End Sub
    Private Sub btnIzmjenaKupca_Click(sender As System.Object, e As System.EventArgs) Handles btnIzmjenaKupca.Click
        ' Editing needs at least one row and a selected row; each missing condition shows its own
        ' message.
        Dim bMasterRow As Boolean
        Dim dt As DataTable
        If dgvKupci.RowCount = 0 Then
            Poruka(My.Resources.NE_POSTOJI_ADRESA_DOSTAVE_ZA_I)
            My.Application.DoEvents()
        Else
            bMasterRow = False
            For i As Integer = 0 To dgvKupci.RowCount - 1
                If dgvKupci.Rows.Item(i).Selected = True Then
                    bMasterRow = True
                    Exit For
                End If
            Next
            If bMasterRow = False Then
                Poruka(My.Resources.ODABERITE_ADRESU_DOSTAVE)
                My.Application.DoEvents()
            Else
                dt = Nothing
                If dgvKupci.RowCount > 0 Then
                    frmNoviAdresarDostava.nudID.Value = dgvKupci.SelectedRows.Item(0).Cells("ID").Value
                    ' Unlike the add path, both keys are copied here so frmNoviAdresarDostava
                    ' receives this exact address for editing.
                    frmNoviAdresarDostava.nudID2.Value = dgvKupci.SelectedRows.Item(0).Cells("ID2").Value
                    ' At least one row must match MT, Kasa, ID and ID2, and the fields read below
                    ' must not be DBNull, or the assignments throw. Here MT and Kasa default to 0
                    ' when unset, as in the list queries.
                    dt = SelectResult("Select * from AdresarDostavaDodatno where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and ID=" & dgvKupci.SelectedRows.Item(0).Cells("ID").Value & " and ID2=" & dgvKupci.SelectedRows.Item(0).Cells("ID2").Value, False, Nothing)
                    ' The phone comes from the grid's joined column, because the detail row read
                    ' from AdresarDostavaDodatno alone is not used for it here.
                    frmNoviAdresarDostava.txtTelefon.Text = dgvKupci.SelectedRows.Item(0).Cells("BrojTelefona").Value
                    frmNoviAdresarDostava.txtNaziv.Text = dt.Rows(0)("Naziv")
                    frmNoviAdresarDostava.txtAdresa.Text = dt.Rows(0)("Adresa")
                    frmNoviAdresarDostava.txtGrad.Text = dt.Rows(0)("Grad")
                    frmNoviAdresarDostava.txtKontaktOsoba.Text = dt.Rows(0)("KontaktOsoba")
                    frmNoviAdresarDostava.txtOIB.Text = dt.Rows(0)("OIB")
                    frmNoviAdresarDostava.txtEmail.Text = dt.Rows(0)("Email")
                    frmNoviAdresarDostava.txtOdjel.Text = dt.Rows(0)("Odjel")
                    frmNoviAdresarDostava.txtKat.Text = dt.Rows(0)("Kat")
                    frmNoviAdresarDostava.txtNapomena1.Text = dt.Rows(0)("Napomena1")
                    frmNoviAdresarDostava.txtNapomena2.Text = dt.Rows(0)("Napomena2")
                    frmNoviAdresarDostava.txtTelefon.Enabled = False
                    frmNoviAdresarDostava.btnTelefon.Enabled = False
                    ' A different title marks edit mode; the phone field and its button are locked
                    ' as when adding a sub-address.
                    frmNoviAdresarDostava.lblNaslov.Text = My.Resources.IZMJENA_ODABRANE_ADRESE_DOSTAV
                    frmNoviAdresarDostava.txtNaziv.Focus()
                    frmNoviAdresarDostava.ShowDialog()
                End If
            End If
        End If
    End Sub
    Private Sub frmFindAdresarDostava_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape and the F5/F6 focus keys work form-wide as well, matching the grid's own key
        ' handling.
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            txtInput.Select()
        ElseIf e.KeyCode = Keys.F6 Then
            txtInputBrTelefona.Select()
        End If
    End Sub
    Private Sub btnUp_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click
        ' Scrolls up one page of 18 rows: a first visible row of 40 becomes 22; from 10 it snaps
        ' to 0. The row-count check keeps an empty grid from being scrolled.
        If dgvKupci.FirstDisplayedScrollingRowIndex > 18 Then
            dgvKupci.FirstDisplayedScrollingRowIndex = dgvKupci.FirstDisplayedScrollingRowIndex - 18
        Else
            If dgvKupci.Rows.Count > 0 Then dgvKupci.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub
    Private Sub btnDown_Click(sender As System.Object, e As System.EventArgs) Handles btnDown.Click
        ' Scrolls down 18 rows only while that stays inside the list: at row 40 with 50 rows, 58
        ' >= 50, so nothing moves. An empty grid reports -1, and 17 >= 0 likewise does nothing.
        If dgvKupci.FirstDisplayedScrollingRowIndex + 18 >= dgvKupci.Rows.Count Then
        Else
            dgvKupci.FirstDisplayedScrollingRowIndex = dgvKupci.FirstDisplayedScrollingRowIndex + 18
        End If
    End Sub
    Private Sub frmFindAdresarDostava_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' SelectionChanged fires here but finds no selected row, so txtKupac is cleared.
        dgvKupci.ClearSelection()
    End Sub
    Private Sub dgvKupci_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKupci.CellContentClick
    End Sub
    ''' <summary>
    ''' This is the only place txtKupac gets its "ID,ID2" value, which FindAdresarDostava returns.
    ''' With no selected row, such as after ClearSelection or a new DataSource, txtKupac is
    ''' cleared.
    ''' </summary>
    Private Sub dgvKupci_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvKupci.SelectionChanged
        Try
            ' Any exception, such as a missing ID or ID2 column, is swallowed and leaves txtKupac
            ' as it was.
            If dgvKupci.RowCount > 0 And dgvKupci.SelectedRows.Count > 0 Then txtKupac.Text = dgvKupci.SelectedRows.Item(0).Cells("ID").Value & "," & dgvKupci.SelectedRows.Item(0).Cells("ID2").Value Else txtKupac.Text = ""
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtInputBrTelefona_TextChanged(sender As Object, e As System.EventArgs) Handles txtInputBrTelefona.TextChanged
        If DignutaSlusalica = False Then
            ' Phone search is a substring match on BrojTelefona, so "385" finds every number
            ' containing it. Like the name search, it replaces the grid and ignores the other box.
            dgvKupci.DataSource = SelectResult("Select AdresarDostavaDodatno.ID,ID2,AdresarDostava.BrojTelefona,AdresarDostavaDodatno.MT,AdresarDostavaDodatno.Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2 from AdresarDostavaDodatno left join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID WHERE AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and AdresarDostava.Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and AdresarDostava.BrojTelefona like '%" & Replace(txtInputBrTelefona.Text, "'", "''") & "%' order by ID,ID2", False, Nothing)
        Else
            ' Here the exact Telefon match already fixes the number, so the LIKE can only keep or
            ' drop those same rows.
            dgvKupci.DataSource = SelectResult("Select AdresarDostavaDodatno.ID,ID2,AdresarDostava.BrojTelefona,AdresarDostavaDodatno.MT,AdresarDostavaDodatno.Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2 from AdresarDostavaDodatno left join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID WHERE AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and AdresarDostava.Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and AdresarDostava.BrojTelefona='" & Replace(Telefon, "'", "''") & "' and AdresarDostava.BrojTelefona like '%" & Replace(txtInputBrTelefona.Text, "'", "''") & "%' order by ID2", False, Nothing)
        End If
    End Sub
    Private Sub btnTraziPoTel_Click(sender As System.Object, e As System.EventArgs) Handles btnTraziPoTel.Click
        ' Same as btnTipkovnica_Click, but for the phone box. Setting the text triggers the phone
        ' requery, and the text is selected so new input replaces it.
        txtInputBrTelefona.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
        txtInputBrTelefona.Select(0, Len(txtInputBrTelefona.Text))
        txtInputBrTelefona.Focus()
    End Sub
End Class
