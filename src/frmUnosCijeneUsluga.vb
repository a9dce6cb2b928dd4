''' <summary>
''' A modal-style form for entering a service price that is written back into frmKasa's current
''' line. Enter, Escape, btnIzlaz and btnPotvrda all end in Izlaz, which copies the price, zeroes
''' the discount, computes the line amount and the receipt total, then closes. Load and Activated
''' preselect the price text for overtyping.
''' </summary>
Public Class frmUnosCijeneUsluga

    Private Sub nudCijena_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudCijena.KeyDown

    End Sub

    Private Sub nudCijena_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCijena.ValueChanged

    End Sub

    Private Sub frmUnosCijeneUsluga_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Selecting all text lets the first keystroke replace the shown price whenever the form
        ' regains focus.
        nudCijena.Select(0, Len(nudCijena.Text))
        nudCijena.Focus()
    End Sub

    Private Sub frmUnosCijeneUsluga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape commits the price exactly like Enter.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            Call Izlaz()
        End If
    End Sub

    Private Sub Izlaz()
        frmKasa.lblPrMPC.Text = Format(nudCijena.Value, "#,##0.00")
        frmKasa.lblPrPopust.Text = "0,00"
        ' Quantity times price, e.g. "2" and 12.5 give 25, which the next line formats with two
        ' decimals.
        frmKasa.lblPrIznos.Text = Convert.ToDecimal(frmKasa.txtKolicina.Text) * nudCijena.Value
        frmKasa.lblPrIznos.Text = Format(Convert.ToDecimal(frmKasa.lblPrIznos.Text), "#,##0.00")
        ' With an empty grid the receipt total equals this line's amount.
        If frmKasa.dgvKasa.RowCount = 0 Then
            frmKasa.lblIznosRacuna.Text = frmKasa.lblPrIznos.Text
        Else
            ' SUM over no matching rows returns DBNull, which the next check treats as nothing
            ' stored yet.
            Dim DT As DataTable = SelectResult("SELECT SUM(RacuniS.Iznos) AS Iznos FROM RacuniS WHERE RacuniS.ID = " & frmKasa.nudIDRacuna.Value, False, Nothing)
            If IsDBNull(DT.Rows(0).Item("Iznos")) Then
                frmKasa.lblIznosRacuna.Text = Format(frmKasa.lblPrIznos.Text, "#,##0.00")
            Else : frmKasa.lblIznosRacuna.Text = Format(frmKasa.lblPrIznos.Text + DT.Rows(0).Item("Iznos"), "#,##0.00")
            End If

            DT = Nothing
        End If
        Me.Close()
    End Sub

    Private Sub frmUnosCijeneUsluga_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nudCijena.Select(0, Len(nudCijena.Text))
        nudCijena.Focus()
    End Sub

    Private Sub btnIzlaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzlaz.Click
        Call Izlaz()
    End Sub

    Private Sub btnPotvrda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPotvrda.Click
        Call Izlaz()
    End Sub

    Private Sub btnNUM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNUM.Click
        ' The value returned by frmKolicina.Num, given the current price, becomes the new price.
        nudCijena.Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, nudCijena.Value, False, False, False, -1L, -1D, False)
        nudCijena.Select(0, 20)
        nudCijena.Focus()
    End Sub

End Class
