''' <summary>
''' A modal colour-pair picker: boja_tipke opens the form with ShowDialog and blocks until it
''' closes. Each of the sixteen numbered button handlers stores its number in mTipka, clears
''' mbCancel and closes the form, while btnOdustani sets mbCancel and closes it. After the dialog
''' returns, the stored number picks which button's BackColor and ForeColor are returned as signed
''' ARGB integers joined by ";". Both fields are only written by the handlers and are never reset
''' before ShowDialog, so a second call on the same instance starts with the previous call's values.
''' </summary>
Public Class frmBojaTipki
    ''' <summary>
    ''' True only after btnOdustani is clicked. It defaults to False, so closing with the window's
    ''' own close box is not treated as a cancel, and the result then depends on mTipka alone.
    ''' </summary>
    Private mbCancel As Boolean
    ''' <summary>
    ''' Holds 0 while no button has been chosen, or 1 to 16 to name ButtonN. boja_tipke's Select
    ''' Case maps each number to the button with the same suffix.
    ''' </summary>
    Private mTipka As Integer = 0

    ''' <summary>
    ''' Every colour-button handler follows this pattern: record the number, clear any earlier
    ''' cancel, then Close. This ends ShowDialog and returns control to boja_tipke.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        mTipka = 1
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' mTipka is left untouched here. The cancel flag alone makes boja_tipke return "".
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        mTipka = 2
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        mTipka = 3
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        mTipka = 4
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        mTipka = 5
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        mTipka = 6
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        mTipka = 7
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        mTipka = 8
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button16 down to Button9 are wired in descending order. Each uses the same number as its
    ''' suffix, which must match the matching Case in boja_tipke.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        mTipka = 16
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        mTipka = 15
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        mTipka = 14
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        mTipka = 13
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        mTipka = 12
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        mTipka = 11
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        mTipka = 10
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        mTipka = 9
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' The result is read from the buttons' current colours after the form closes, not from stored
    ''' values. Recolouring a button in the designer therefore changes what this returns.
    ''' </summary>
    Public Function boja_tipke() As String
        Me.ShowDialog()
        If Not mbCancel Then
            ' Example: if Button3 is clicked and its BackColor is opaque red and its ForeColor is
            ' opaque black, ToArgb gives -65536 and -16777216, so the result is
            ' "-65536;-16777216".
            Select Case mTipka
                Case 1
                    Return Button1.BackColor.ToArgb.ToString + ";" + Button1.ForeColor.ToArgb.ToString

                Case 2
                    Return Button2.BackColor.ToArgb.ToString + ";" + Button2.ForeColor.ToArgb.ToString

                Case 3
                    Return Button3.BackColor.ToArgb.ToString + ";" + Button3.ForeColor.ToArgb.ToString

                Case 4
                    Return Button4.BackColor.ToArgb.ToString + ";" + Button4.ForeColor.ToArgb.ToString

                Case 5
                    Return Button5.BackColor.ToArgb.ToString + ";" + Button5.ForeColor.ToArgb.ToString

                Case 6
                    Return Button6.BackColor.ToArgb.ToString + ";" + Button6.ForeColor.ToArgb.ToString

                Case 7
                    Return Button7.BackColor.ToArgb.ToString + ";" + Button7.ForeColor.ToArgb.ToString

                Case 8
                    Return Button8.BackColor.ToArgb.ToString + ";" + Button8.ForeColor.ToArgb.ToString

                Case 9
                    Return Button9.BackColor.ToArgb.ToString + ";" + Button9.ForeColor.ToArgb.ToString

                Case 10
                    Return Button10.BackColor.ToArgb.ToString + ";" + Button10.ForeColor.ToArgb.ToString

                Case 11
                    Return Button11.BackColor.ToArgb.ToString + ";" + Button11.ForeColor.ToArgb.ToString

                Case 12
                    Return Button12.BackColor.ToArgb.ToString + ";" + Button12.ForeColor.ToArgb.ToString

                Case 13
                    Return Button13.BackColor.ToArgb.ToString + ";" + Button13.ForeColor.ToArgb.ToString

                Case 14
                    Return Button14.BackColor.ToArgb.ToString + ";" + Button14.ForeColor.ToArgb.ToString

                Case 15
                    Return Button15.BackColor.ToArgb.ToString + ";" + Button15.ForeColor.ToArgb.ToString

                Case 16
                    Return Button16.BackColor.ToArgb.ToString + ";" + Button16.ForeColor.ToArgb.ToString

                ' Reached when mTipka is still 0. This happens on a fresh instance closed without
                ' clicking any button.
                Case Else
                    Return ""
            End Select
        Else
            ' Cancel also yields "", so callers cannot tell a cancel apart from a close with no
            ' choice.
            Return ""
        End If
    End Function
End Class
