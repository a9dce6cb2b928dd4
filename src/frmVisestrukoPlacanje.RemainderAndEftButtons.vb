' Splits payment of a bill whose total sits in nudIznosRacuna across the rows of dgv1, where each
' row carries a payment type (Vrsta), an amount (Iznos) and a check flag (Odabir), and the unpaid
' part is kept in nudPreostaliIznos. A grid click hands off to one of two split routines,
' depending on fiscal registry settings. Virman and Repka put the whole bill on one selected row
' type and close the form. Confirming through the button or Enter sets mNaplatiGotovina and runs
' Provjera(999); the exit button sets mbCancel to True, while Virman and Repka set it to False
' before closing. EFT buttons 1 to 5 each read their own registry flag under "Param" before
' sending either the whole remainder or a typed part to the EFT routine, together with the
' register number taken from frmKasa.
Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds up the Iznos cell of every grid row, checked or not. Example: a bill of 100 with rows
    ''' of 30 and 50 gives 80 paid and a remainder of 20; rows of 60 and 70 give 130 paid, so the
    ''' remainder is set to 0.
    ''' </summary>
    Private Sub IzracunajPreostaliIznos()
        Dim Uplaceno As Decimal = 0.0
        For lIndex As Integer = 0 To dgv1.RowCount - 1
            ' Cell values are Objects, so each one is converted to Decimal at run time as it is
            ' added.
            Uplaceno += dgv1.Rows(lIndex).Cells("Iznos").Value
        Next lIndex
        ' The remaining amount is written while it stays above zero. Once the rows cover the
        ' bill or exceed it, the control is set to zero (a negative bill keeps its remaining amount).
        If nudIznosRacuna.Value - Uplaceno > 0 Then nudPreostaliIznos.Value = nudIznosRacuna.Value - Uplaceno Else If nudIznosRacuna.Value > 0 Then nudPreostaliIznos.Value = 0
    End Sub

    ''' <summary>
    ''' A click on the grid starts a split payment unless no row is selected or the selected row has
    ''' Vrsta 6; in those cases the empty first branch does nothing.
    ''' </summary>
    Private Sub dgv1_Click(sender As Object, e As EventArgs) Handles dgv1.Click
        If dgv1.SelectedRows.Count = 0 OrElse dgv1.SelectedRows(0).Cells("Vrsta").Value = 6 Then
        ElseIf GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            ' Only fiscal printer setting "3" uses VisestrukoBIH. Every other printer value, and
            ' every non-fiscal case below, uses VisestrukoHR.
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                VisestrukoBIH()
            Else
                VisestrukoHR()
            End If
        Else
            VisestrukoHR()
        End If
    End Sub


    ''' <summary>
    ''' Naplata samo virmanom
    ''' </summary>
    Private Function Virman() As Boolean

        ' Every row that is not selected is zeroed and unchecked first, so only a selected row can
        ' keep an amount.
        For lIndex As Integer = 0 To dgv1.RowCount - 1
            If Not dgv1.Rows(lIndex).Selected Then
                dgv1.Rows(lIndex).Cells("Iznos").Value = 0
                dgv1.Rows(lIndex).Cells("Odabir").Value = False
            End If
        Next lIndex
        ' Only a selected row of Vrsta 3 receives the full bill and is checked. If the selected
        ' row is of another type, no row carries an amount after these loops.
        For lIndex As Integer = 0 To dgv1.RowCount - 1
            If dgv1.Rows(lIndex).Cells("Vrsta").Value = 3 And dgv1.Rows(lIndex).Selected Then
                dgv1.Rows(lIndex).Cells("Iznos").Value = nudIznosRacuna.Value
                dgv1.Rows(lIndex).Cells("Odabir").Value = True
            End If
        Next lIndex

        ' With NacinRada "0", which is also the default here, a customer must be picked before the
        ' form closes. FindKupac returning 0 means none was chosen.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "0" Then
            Dim iIDPartner As Int64 = frmFindKupac.FindKupac(True, False)
            ' Without a customer, all rows are reset, the selection is cleared, the form stays
            ' open and False is returned.
            If iIDPartner = 0 Then
                For lIndex As Integer = 0 To dgv1.Rows.Count - 1
                    dgv1.Rows(lIndex).Cells("Iznos").Value = 0
                    dgv1.Rows(lIndex).Cells("Odabir").Value = False
                Next
                dgv1.ClearSelection()
                Return False
            Else
                ' The chosen partner and this form's whole-bill discount are copied back to
                ' frmKasa before closing.
                frmKasa.nudIDPartnera.Value = iIDPartner
                frmKasa.nudPopustCijeliRacun.Value = nudPopustCijeliRacun.Value
            End If
        End If
        ' mbCancel False marks the close as a completed choice; btnIzlaz sets it True instead.
        mbCancel = False
        Me.Close()
    End Function

    ''' <summary>
    ''' Works like Virman, but for rows of Vrsta 2 and without the customer lookup, so it always
    ''' closes the form with mbCancel False.
    ''' </summary>
    Private Function Repka() As Boolean
        Dim Uplaceno As Decimal = 0.0
        Dim index As Integer
        For index = 0 To dgv1.RowCount - 1
            If Not dgv1.Rows(index).Selected Then
                dgv1.Rows(index).Cells("Iznos").Value = 0
                dgv1.Rows(index).Cells("Odabir").Value = False
            End If
        Next

        For index = 0 To dgv1.RowCount - 1
            If dgv1.Rows(index).Cells("Vrsta").Value = 2 And dgv1.Rows(index).Selected Then
                dgv1.Rows(index).Cells("Iznos").Value = nudIznosRacuna.Value
                dgv1.Rows(index).Cells("Odabir").Value = True
            End If
        Next

        mbCancel = False
        Me.Close()
    End Function

    ''' <summary>
    ''' Enter confirms exactly as btnPotvrda does. The NacinRada default here is "1", unlike
    ''' Virman's "0", so an unset setting skips copying the discount to frmKasa.
    ''' </summary>
    Private Sub nudPreostaliIznos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudPreostaliIznos.KeyDown
        If e.KeyCode = Keys.Enter Then
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmKasa.nudPopustCijeliRacun.Value = nudPopustCijeliRacun.Value
            mNaplatiGotovina = True
            Provjera(999)
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Up or Down moves focus to the grid and selects the second row, or the first row when
            ' only one exists. With 5 rows the index is Min(1, 4) = 1; with 1 row it is Min(1, 0)
            ' = 0.
            If dgv1.RowCount > 0 Then
                dgv1.Select()
                dgv1.Rows(Math.Min(1, dgv1.RowCount - 1)).Selected = True
            End If
        End If
    End Sub

    Private Sub btnIzlaz_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.MouseUp
        ' Exit blanks PosDisp with empty strings, flags the form as cancelled and closes it.
        PosDisp("", "", "", "", "", False)
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnPotvrda_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnPotvrda.MouseUp

        ' A disabled button raises no further MouseUp, so a second release cannot start Provjera
        ' again; this handler never re-enables the button.
        btnPotvrda.Enabled = False

        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmKasa.nudPopustCijeliRacun.Value = nudPopustCijeliRacun.Value
        mNaplatiGotovina = True
        Provjera(999)
    End Sub

    Private Sub btnNUM_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNUM.MouseUp
        ' Opens the numeric pad seeded with the current remainder and writes back whatever it
        ' returns. Selecting 20 characters from the start covers the shown text, so the next
        ' keystroke replaces it.
        nudPreostaliIznos.Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, nudPreostaliIznos.Value, False, False, False, -1L, -1D, False)
        nudPreostaliIznos.Select(0, 20)
        nudPreostaliIznos.Focus()
    End Sub

    ''' <summary>
    ''' eft1 is a plain Sub, so the same charge logic can be reached from elsewhere as well as from
    ''' this handler.
    ''' </summary>
    Private Sub btnEFT1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEFT1.MouseUp
        eft1()

    End Sub

    ''' <summary>
    ''' Charges through EFT slot 1 only when registry flag EFT1 is "1"; otherwise nothing is sent.
    ''' The grid selection is cleared first. With btnNaplatiSve.Tag "1" the whole remainder is sent;
    ''' any other Tag makes the cashier type a part.
    ''' </summary>
    Sub eft1()

        dgv1.ClearSelection()
        Dim iKase As Int64 = frmKasa.nudBrKase.Value
        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT1", "0") = "1" Then
                ' A zero bill sends nothing and shows no message.
                If nudIznosRacuna.Value = 0 Then Exit Sub
                ' A remainder above the bill is refused and reset to the bill. Example: bill 30
                ' and remainder 40 show the message, set the remainder to 30 and charge nothing,
                ' so the button must be pressed again.
                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If
                EFT_HypercomOptimumT4220(iKase, 0, nudPreostaliIznos.Value, 1, btnEFT1.Tag)
            End If
        Else
            If GetSetting(myEXEname, "Param", "EFT1", "0") = "1" Then
                Dim unosenIznos As Decimal = 0.0
                ' txtNum is filled with the remainder before Num opens, while Num itself is passed
                ' 0 as its value argument.
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                unosenIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                ' Example with a remainder of 40: typing 25 sends 25, typing 50 shows the
                ' over-remainder message and sends nothing, and typing 0 exits silently.
                If unosenIznos <= nudPreostaliIznos.Value Then
                    If unosenIznos = 0 Then Exit Sub
                    ' The same bill-versus-remainder check as in the pay-all branch runs before
                    ' any typed amount is charged.
                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If
                    ' Each EFT button passes its own Tag as the last argument, next to the
                    ' register number and the amount.
                    EFT_HypercomOptimumT4220(iKase, 0, unosenIznos, 1, btnEFT1.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards to eft2 in the same way that button 1 forwards to eft1.
    ''' </summary>
    Private Sub btnEFT2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEFT2.MouseUp
        eft2()
    End Sub
    ''' <summary>
    ''' Identical to eft1, but gated by registry flag EFT2 and passing btnEFT2.Tag.
    ''' </summary>
    Sub eft2()

        dgv1.ClearSelection()
        Dim iKase As Int64 = frmKasa.nudBrKase.Value
        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT2", "0") = "1" Then
                If nudIznosRacuna.Value = 0 Then Exit Sub
                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If
                EFT_HypercomOptimumT4220(iKase, 0, nudPreostaliIznos.Value, 1, btnEFT2.Tag)
            End If
        Else
            If GetSetting(myEXEname, "Param", "EFT2", "0") = "1" Then
                Dim unosenIznos As Decimal = 0.0
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                ' As in eft1, the typed amount must be non-zero and no larger than the remainder
                ' before it is charged.
                unosenIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                If unosenIznos <= nudPreostaliIznos.Value Then
                    If unosenIznos = 0 Then Exit Sub
                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If
                    EFT_HypercomOptimumT4220(iKase, 0, unosenIznos, 1, btnEFT2.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards to eft3.
    ''' </summary>
    Private Sub btnEFT3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEFT3.MouseUp
        eft3()
    End Sub
    ''' <summary>
    ''' Identical to eft1, but gated by registry flag EFT3 and passing btnEFT3.Tag.
    ''' </summary>
    Sub eft3()

        dgv1.ClearSelection()
        Dim iKase As Int64 = frmKasa.nudBrKase.Value
        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT3", "0") = "1" Then
                If nudIznosRacuna.Value = 0 Then Exit Sub
                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If
                EFT_HypercomOptimumT4220(iKase, 0, nudPreostaliIznos.Value, 1, btnEFT3.Tag)
            End If
        Else
            If GetSetting(myEXEname, "Param", "EFT3", "0") = "1" Then
                Dim unosenIznos As Decimal = 0.0
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                unosenIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                ' A typed amount above the remainder only shows a message; the remainder itself is
                ' left unchanged.
                If unosenIznos <= nudPreostaliIznos.Value Then
                    If unosenIznos = 0 Then Exit Sub
                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If
                    EFT_HypercomOptimumT4220(iKase, 0, unosenIznos, 1, btnEFT3.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards to eft4.
    ''' </summary>
    Private Sub btnEFT4_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEFT4.MouseUp
        eft4()
    End Sub

    ''' <summary>
    ''' Identical to eft1, but gated by registry flag EFT4 and passing btnEFT4.Tag.
    ''' </summary>
    Sub eft4()

        dgv1.ClearSelection()
        Dim iKase As Int64 = frmKasa.nudBrKase.Value
        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT4", "0") = "1" Then
                If nudIznosRacuna.Value = 0 Then Exit Sub
                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If
                EFT_HypercomOptimumT4220(iKase, 0, nudPreostaliIznos.Value, 1, btnEFT4.Tag)
            End If
        Else
            ' When EFT4 is not "1", the empty Else lets the press pass with no prompt and no
            ' message.
            If GetSetting(myEXEname, "Param", "EFT4", "0") = "1" Then
                Dim unosenIznos As Decimal = 0.0
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                unosenIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                If unosenIznos <= nudPreostaliIznos.Value Then
                    If unosenIznos = 0 Then Exit Sub
                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If
                    EFT_HypercomOptimumT4220(iKase, 0, unosenIznos, 1, btnEFT4.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards to eft5.
    ''' </summary>
    Private Sub btnEFT5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEFT5.MouseUp
        eft5()
    End Sub

    ''' <summary>
    ''' Identical to eft1, but gated by registry flag EFT5 and passing btnEFT5.Tag.
    ''' </summary>
    Sub eft5()

        dgv1.ClearSelection()
        Dim iKase As Int64 = frmKasa.nudBrKase.Value
        ' As in the other slots, the pay-all branch is chosen by the Tag string of btnNaplatiSve,
        ' not by the state of this button.
        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT5", "0") = "1" Then
                If nudIznosRacuna.Value = 0 Then Exit Sub
                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If
                EFT_HypercomOptimumT4220(iKase, 0, nudPreostaliIznos.Value, 1, btnEFT5.Tag)
            End If
        Else
            If GetSetting(myEXEname, "Param", "EFT5", "0") = "1" Then
                Dim unosenIznos As Decimal = 0.0
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                unosenIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                If unosenIznos <= nudPreostaliIznos.Value Then
                    If unosenIznos = 0 Then Exit Sub
                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If
                    EFT_HypercomOptimumT4220(iKase, 0, unosenIznos, 1, btnEFT5.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards the button release to eft6, in the same way that buttons 1 to 5 forward to their
    ''' own routines.
    ''' </summary>
    Private Sub btnEFT6_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEFT6.MouseUp
        eft6()
    End Sub

End Class
