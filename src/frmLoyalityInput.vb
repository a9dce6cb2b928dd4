''' <summary>
''' Entry of a loyalty card number or user code on the keypad and card readers of
''' frmAutorizacijaInputVIPStol.
''' </summary>
Public Class frmLoyalityInput
    Inherits frmAutorizacijaInputVIPStol

    Private mOdustao As Boolean
    Private mRucno As Boolean

    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSveVrati.Click
        mOdustao = True
    End Sub

    Private Sub Rucni_unos(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click, btnABC.Click, txtInput.KeyPress
        mRucno = True
    End Sub

    ''' <summary>
    ''' Shows the dialog with Naslov as its caption and returns the entry without the card reader's
    ''' prefix and suffix, or "" when cancelled. mSlova offers the letter keyboard as well as the
    ''' digits. mKartica is not used by the form. With mRucniID the result is "entry§1" when the
    ''' entry was typed by hand and "entry§0" when it came from a card reader.
    ''' </summary>
    Public Function Loyality(ByVal Naslov As String, Optional ByVal mSlova As Boolean = True, Optional ByVal mKartica As Boolean = False, Optional ByVal mRucniID As Boolean = False) As String
        mOdustao = False
        mRucno = False
        lblTekst.Text = Naslov
        btnABC.Visible = mSlova
        txtInput.Clear()
        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try
        If mOdustao Or Len(Trim(txtInput.Text)) = 0 Then Return ""
        If mRucniID Then Return txtInput.Text & "§" & IIf(mRucno, 1, 0)
        Return txtInput.Text
    End Function
End Class
