''' <summary>
''' Works as a menu for master data screens: the combo box index picks which dialog Odabir opens,
''' via the OK button or Enter. Escape, typed or sent by the ESC button, shows frmIzbornik and
''' closes this form.
''' </summary>
Public Class frmMaticniPodaciTRG

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        frmIzbornik.Show()
        Me.Close()
    End Sub

    Private Sub frmMaticniPodaciTRG_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            frmIzbornik.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter Then
            Odabir()
        End If

    End Sub

    ''' <summary>
    ''' Indexes 0 to 9 each open one modal dialog and wait until it closes; any other index,
    ''' including -1 with nothing selected, opens nothing.
    ''' </summary>
    Public Sub Odabir()
        Select Case cboFunk.SelectedIndex
            Case 0
                frmArtikliTrg.ShowDialog()

            Case 1
                frmAdresar.ShowDialog()

            Case 2
                frmOdjeli.ShowDialog()

            Case 3
                frmOperatori.ShowDialog()

            Case 4
                frmVrstePlacanja.ShowDialog()

            Case 5
                frmJMJ.ShowDialog()

            Case 6
                frmPoreziPDV.ShowDialog()

            Case 7
                frmMT_Kasa.ShowDialog()

            Case 8
                frmMT.ShowDialog()

            Case 9
                frmPDVOslobodjenja.ShowDialog()


        End Select
    End Sub
    

    Private Sub frmMaticniPodaciTRG_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Preselects the first entry so that OK or Enter opens frmArtikliTrg before the user
        ' changes the selection.
        cboFunk.SelectedIndex = 0

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Odabir()
    End Sub

    Private Sub btnESC_Click(sender As Object, e As EventArgs) Handles btnESC.Click
        ' Sends the Escape key rather than closing directly, so the KeyDown handler's Escape
        ' branch does the return to frmIzbornik.
        SendKeys.Send("{Esc}")
    End Sub

    Private Sub cboFunk_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFunk.SelectedIndexChanged

    End Sub
End Class
