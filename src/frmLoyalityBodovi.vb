''' <summary>
''' Runs a modal numeric keypad dialog where the user picks how many loyalty points to use, capped
''' at a maximum the caller passes in. IskoristiLoyalityBodove fills the labels, preloads the cap,
''' shows the form and reads txtNum once it closes. The digit, backspace, OK and cancel handlers
''' edit txtNum and close the form. The mbCancel field carries the outcome across the modal call: it
''' starts True, and only a confirmed positive amount in ok sets it False, so the caller gets that
''' amount or -1.
''' </summary>
Public Class frmLoyalityBodovi
    ''' <summary>
    ''' Set True before ShowDialog, so every way of closing other than a confirmed ok is read as a
    ''' cancel.
    ''' </summary>
    Private mbCancel As Boolean

    Public Function IskoristiLoyalityBodove(ByVal LoyalityKartica As String, ByVal LoyalityNapomena As String, ByVal Tekst As String, ByVal UkupnoBodova As Integer, ByVal MaksZaIskoristiti As Integer) As Integer
        Dim rsTmp As DataTable = Nothing
        lblLoyalityKartica.Text = LoyalityKartica
        lblLoyalityNapomena.Text = LoyalityNapomena
        lblNaziv.Text = Tekst
        ' The up-down control holds the cap: both validations compare against its Value, and
        ' txtNum is reset to it after a bad entry. For example, MaksZaIskoristiti 150 preloads
        ' "150".
        nudMaksZaIskoristiti.Value = MaksZaIskoristiti
        txtNum.Text = MaksZaIskoristiti.ToString

        mbCancel = True
        Try
            ' Blocks until the form closes. Exceptions raised while the dialog runs are discarded,
            ' which leaves mbCancel as it was last set.
            Me.ShowDialog()
        Catch ex As Exception

        End Try

        ' These checks repeat the ones in ok, which clears mbCancel only after they pass. If
        ' either error branch does run, the function reaches its end without a Return and yields
        ' 0.
        If Not mbCancel Then
            If Not IsNumeric(txtNum.Text) Then
                Call Poruka(My.Resources.GREŠKA_PRI_UNOSU)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
                txtNum.Text = nudMaksZaIskoristiti.Value
                txtNum.Focus()
            ElseIf CLng(txtNum.Text) > nudMaksZaIskoristiti.Value Then
                Call Poruka(My.Resources.TRENUTNO_MOŽETE_ISKORISTITI & nudMaksZaIskoristiti.Value & My.Resources._BOD_a_ova)
                My.Application.DoEvents()
                System.Threading.Thread.Sleep(2000)
                txtNum.Text = nudMaksZaIskoristiti.Value
                txtNum.Focus()
            Else
                ' The value has already passed the cap check, so narrowing it to Integer keeps it;
                ' "40" returns 40.
                Return CInt(CLng(txtNum.Text))
            End If
        Else
            ' -1 marks a cancel, a refused confirmation or an entry of zero or less, keeping it
            ' apart from any valid count.
            Return -1
        End If
    End Function

    Private Sub btnBackspace_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.MouseUp
        backspace()
    End Sub
    Sub backspace()
        ' Clears the whole field, not just the last character.
        txtNum.Clear()
    End Sub

    ''' <summary>
    ''' Maps Enter, Delete/Back and Escape to the same actions as the on-screen buttons. Any
    ''' exception thrown by those actions is ignored.
    ''' </summary>
    Private Sub txtNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                ok()
            ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                backspace()
            ElseIf e.KeyCode = Keys.Escape Then
                Odustani()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        Odustani()
    End Sub
    Public Sub Odustani()
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        ok()
    End Sub
    ''' <summary>
    ''' Checks run in this order: non-numeric text, then a value above the cap, then zero or less,
    ''' which closes as a cancel, and only then the Yes/No confirmation.
    ''' </summary>
    Public Sub ok()
        If Not IsNumeric(txtNum.Text) Then
            Call Poruka(My.Resources.GREŠKA_PRI_UNOSU)
            ' DoEvents handles pending UI messages before the thread sleeps for one second. After
            ' that, txtNum goes back to the cap and regains focus.
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            txtNum.Text = nudMaksZaIskoristiti.Value
            txtNum.Focus()
        ElseIf CLng(txtNum.Text) > nudMaksZaIskoristiti.Value Then
            Call Poruka(My.Resources.TRENUTNO_MOŽETE_ISKORISTITI & nudMaksZaIskoristiti.Value & My.Resources._BOD_a_ova)
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(2000)
            txtNum.Text = nudMaksZaIskoristiti.Value
            txtNum.Focus()
        Else
            ' "0" passes the cap check but closes as a cancel, so the caller gets -1.
            If CLng(txtNum.Text) <= 0 Then
                mbCancel = True
                Me.Close()
            Else
                ' Answering No also closes the form with mbCancel True.
                If moj_msgbox(My.Resources.ŽELITE_LI_ISKORISTITI_LOYALITY & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.LOYALITY_BODOVI, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = vbNo Then
                    mbCancel = True
                    Me.Close()
                Else
                    ' Reset explicitly. mbCancel is set to True when the dialog opens, so any other
                    ' way of closing counts as a cancel.
                    mbCancel = False
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub btn1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn1.MouseUp
        ' When all of the text is selected, the digit replaces it: with "150" selected, pressing 1
        ' gives "1". Otherwise the digit is appended, so "15" becomes "151". An empty field also
        ' matches, since 0 equals 0.
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "1"
    End Sub

    Private Sub btn2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn2.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "2"
    End Sub

    Private Sub btn3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn3.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "3"
    End Sub

    Private Sub btn4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn4.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "4"
    End Sub

    Private Sub btn5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn5.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "5"
    End Sub

    Private Sub btn6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "6"
    End Sub

    Private Sub btn7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn7.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "7"
    End Sub

    Private Sub btn8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn8.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "8"
    End Sub

    Private Sub btn9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn9.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "9"
    End Sub

    ''' <summary>
    ''' Follows the same replace-or-append rule. Leading zeros stay in the text, and IsNumeric and
    ''' CLng read "007" as 7.
    ''' </summary>
    Private Sub btn0_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn0.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then
            txtNum.Clear()
        End If

        txtNum.Text = txtNum.Text & "0"
    End Sub
End Class
