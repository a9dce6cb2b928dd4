''' <summary>
''' Runs a modal on-screen numeric keypad and returns the number typed. FindTastNum sets the
''' caption, shows the form, and then reads txtBroj and mbCancel once the form closes. Digit buttons
''' append to txtBroj, the backspace button empties it, and the OK, Odustani and Escape handlers set
''' mbCancel before closing. The caller gets 0 on cancel, on empty input or on input that does not
''' parse.
''' </summary>
Public Class frmFindTastNum

    ''' <summary>
    ''' Read after the dialog closes. Only the OK handler sets it False.
    ''' </summary>
    Private mbCancel As Boolean
    Private Sub btn1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn1.MouseUp
        txtBroj.Text = txtBroj.Text & "1"
    End Sub

    Private Sub btn2_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn2.MouseUp
        txtBroj.Text = txtBroj.Text & "2"
    End Sub

    Private Sub brn3_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles brn3.MouseUp
        txtBroj.Text = txtBroj.Text & "3"
    End Sub

    Private Sub btn4_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn4.MouseUp
        txtBroj.Text = txtBroj.Text & "4"
    End Sub

    Private Sub btn5_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn5.MouseUp
        txtBroj.Text = txtBroj.Text & "5"
    End Sub

    Private Sub btn6_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.MouseUp
        txtBroj.Text = txtBroj.Text & "6"
    End Sub

    Private Sub btn7_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn7.MouseUp
        txtBroj.Text = txtBroj.Text & "7"
    End Sub

    Private Sub btn8_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn8.MouseUp
        txtBroj.Text = txtBroj.Text & "8"
    End Sub

    Private Sub btn9_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn9.MouseUp
        txtBroj.Text = txtBroj.Text & "9"
    End Sub
    Private Sub btn0_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn0.MouseUp
        txtBroj.Text = txtBroj.Text & "0"
    End Sub

    ''' <summary>
    ''' This clears the whole entry, not just the last digit.
    ''' </summary>
    Private Sub btnBackspace_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.MouseUp
        txtBroj.Clear()
    End Sub

    Private Sub frmFindTastNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Public Function FindTastNum(ByVal Natpis As String) As Integer

        ' Defaults to cancelled, so closing the form by any other route gives 0.
        mbCancel = True
        Try
            lblNatpis.Text = Natpis
            ' Blocks until a close handler runs. An exception is swallowed here, so mbCancel stays
            ' True and the result is 0.
            Me.ShowDialog()
        Catch ex As Exception

        End Try
        If mbCancel = False Then
            If Len(txtBroj.Text) = 0 Then
                Return 0
            Else
                Dim nBroj As Integer
                ' For example, "123" returns 123, while "99999999999" overflows Integer, fails
                ' TryParse and returns 0.
                If Integer.TryParse(txtBroj.Text, nBroj) Then Return nBroj
                Return 0
            End If
        Else
            Return 0
        End If

    End Function

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        ' Marks the entry as accepted before closing, so FindTastNum parses txtBroj.
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub frmFindTastNum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmFindTastNum_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' A form closed after ShowDialog is not disposed, so a reused instance would keep its old
        ' digits. Clearing the box here starts each call empty.
        txtBroj.Clear()
    End Sub

    Private Sub btnOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub
End Class
