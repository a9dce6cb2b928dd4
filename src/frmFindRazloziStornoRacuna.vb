''' <summary>
''' Shows a modal list of active reasons from RazloziStornoRacuna and returns the description the
''' user picks. FindRazloziStornoRacuna loads the grid, sets mbCancel to True and opens the form as
''' a dialog. The key, click and double-click handlers set mbCancel to False to accept or True to
''' cancel, then close the form. Typing in txtInput filters the grid by a LIKE match on Opis. After
''' the dialog returns, the function reads Opis from the selected row, or returns an empty string on
''' cancel, an empty grid or any exception.
''' </summary>
Public Class frmFindRazloziStornoRacuna
    ''' <summary>
    ''' FindRazloziStornoRacuna reads this result flag after ShowDialog returns; it is preset to
    ''' True, so closing the window in any other way counts as a cancel.
    ''' </summary>
    Public mbCancel As Boolean

    Private Sub frmFindRazloziStornoRacuna_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then 'pritisnuta enter
            ' Marks the Enter keystroke as handled so it is not passed on as a key press once the
            ' form starts closing.
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then 'Iskljuci formu
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 sends focus back to the search box.
            txtInput.Select()
            Exit Sub
        End If
    End Sub

    Private Sub frmFindRazloziStornoRacuna_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The registry setting NacinRada defaults to "1", so only an explicit "0" switches to the
        ' blue colour scheme.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Dim ctl As Object
            For Each ctl In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                ElseIf TypeOf ctl Is GroupBox Then
                    ' Only one level of nesting is recoloured: direct children of a GroupBox, not
                    ' controls nested deeper.
                    For Each ctl2 In ctl.controls
                        ctl2.forecolor = Color.MidnightBlue
                    Next ' ctl2
                End If
            Next ' ctl

            Me.btnOdustani.BackColor = Color.LightSteelBlue
            Me.btnOdaberi.BackColor = Color.LightSteelBlue
            Me.btnTipkovnica.BackColor = Color.LightSteelBlue
            Me.GroupBox1.BackColor = Color.LightSteelBlue
            Me.GroupBox2.BackColor = Color.LightSteelBlue
        End If
    End Sub

    Private Sub txtInput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.GotFocus
        ' A pale yellow background marks the search box while it has focus; LostFocus restores
        ' white.
        txtInput.BackColor = Color.FromArgb(255, 255, 192)
    End Sub

    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
        ' Up or Down moves focus to the grid, so the arrow keys then change the selected row.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            dgv.Select()
        End If
    End Sub
    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        txtInput.BackColor = Color.White
    End Sub
    Private Sub txtInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        ' The grid is requeried on every change to the text. Single quotes are doubled, so typing
        ' O'B yields '%O''B%'. An empty box matches all active rows.
        dgv.DataSource = SelectResult("Select ID, Opis from RazloziStornoRacuna WHERE Aktivno=1 and Opis like '%" & Replace(txtInput.Text, "'", "''") & "%' order by ID", False, Nothing)
    End Sub

    Private Sub dgv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown
        If e.KeyCode = Keys.Enter Then 'pritisnuta enter
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then 'Iskljuci formu
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            txtInput.Select()
            Exit Sub
        ElseIf e.KeyCode = Keys.Back Then
            ' Backspace in the grid removes the last search character, which raises TextChanged
            ' and refilters the grid. Empty text is left as it is.
            If Len(txtInput.Text) <> 0 Then
                txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - 1)
            End If
        ElseIf e.KeyCode = Keys.OemSemicolon Then
            txtInput.Text = txtInput.Text + "Č"
            Exit Sub
        ElseIf e.KeyCode = Keys.OemOpenBrackets Then
            txtInput.Text = txtInput.Text + "Š"
            Exit Sub
        ElseIf e.KeyCode = Keys.OemCloseBrackets Then
            txtInput.Text = txtInput.Text + "Đ"
            Exit Sub
        ElseIf e.KeyCode = Keys.OemPipe Then
            txtInput.Text = txtInput.Text + "Ž"
            Exit Sub
        ElseIf e.KeyCode = Keys.OemQuotes Then
            txtInput.Text = txtInput.Text + "Ć"
            Exit Sub
        End If
    End Sub

    Private Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub
    Private Sub btnTipkovnica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipkovnica.Click

        'FIND
        txtInput.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
        ' The text returned by frmTipkovnica.ABC replaces the search and refilters the grid.
        ' Selecting all of it lets the next typed key overwrite it.
        txtInput.Select(0, Len(txtInput.Text))
        txtInput.Focus()


    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Scrolls up a page of 10 rows. Near the top it goes to row 0 instead of a negative index,
        ' and only when the grid has rows.
        If dgv.FirstDisplayedScrollingRowIndex <= 10 Then
            If dgv.Rows.Count > 0 Then dgv.FirstDisplayedScrollingRowIndex = 0
            Exit Sub
        End If
        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 10
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' Scrolls down only if the target row exists. With 25 rows, starting at 12 gives 22 < 25,
        ' so it scrolls to 22; starting at 15 gives 25, so it stays.
        If dgv.FirstDisplayedScrollingRowIndex + 10 >= dgv.Rows.Count Then
            Exit Sub
        End If
        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 10

    End Sub
    Public Function FindRazloziStornoRacuna() As String
        Try
            dgv.DataSource = SelectResult("Select ID, Opis from RazloziStornoRacuna where Aktivno=1 ORDER BY ID", False, Nothing)
            mbCancel = True
            Try
                ' Exceptions raised while the dialog is shown are ignored, and mbCancel keeps its
                ' last value.
                Me.ShowDialog()
            Catch ex As Exception

            End Try
            If mbCancel = False Then
                If dgv.Rows.Count = 0 Then
                    FindRazloziStornoRacuna = ""
                Else
                    ' Returns Opis, not ID. If no row is selected, indexing SelectedRows fails and
                    ' the outer Catch returns an empty string.
                    FindRazloziStornoRacuna = CStr(dgv.SelectedRows(0).Cells("Opis").Value)
                End If
            Else
                FindRazloziStornoRacuna = ""
            End If

        Catch ex As Exception
            FindRazloziStornoRacuna = ""
        End Try
    End Function
End Class
