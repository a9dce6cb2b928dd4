''' <summary>
''' The plain on-screen keyboard: frmTipkovnicaFunk without its customer, operator, message and
''' address pickers, opened on a starting text.
''' </summary>
Public Class frmTipkovnica
    Inherits frmTipkovnicaFunk

    ''' <summary>
    ''' Shows the keyboard modally with Tekst already typed (selected, so a key press replaces it)
    ''' and returns the text, or Nothing when cancelled.
    ''' </summary>
    Public Shadows Function ABC(Optional ByVal PasswordCh As Boolean = False, Optional ByVal mZaVan As Boolean = True, Optional ByVal mDostava As Boolean = True, Optional ByVal mNaDvaTanjura As Boolean = True, Optional ByVal mVelikiTextBox As Boolean = False, Optional ByVal Tekst As String = "") As String
        chkSlobodniNaziv.Visible = False
        chkKupacVirman.Visible = False
        TextBox1.Text = Tekst
        Return MyBase.ABC(PasswordCh, mZaVan, mDostava, mNaDvaTanjura, mVelikiTextBox)
    End Function
End Class
