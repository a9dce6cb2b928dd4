' Event handlers for a multi-payment form: they prepare the payment grid and amount fields when
' the form activates, reset them when it closes, and map keys to actions. On activation the first
' grid row whose Vrsta cell is 0 is hidden. When moze_subvencija is set, the bill amount, capped
' at 22.7, goes into the first row whose Vrsta is 6 and is counted as received. The
' discount-amount field is narrowed to the bill's range on activation and widened again on close
' so it can be zeroed. Escape sets mbCancel and closes the form; function keys trigger the EFT
' actions, discount resets and the F10 mode toggle.
Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by the Escape key in this file, just before the form closes.
    ''' </summary>
    Private mbCancel As Boolean
    ''' <summary>
    ''' Read on activation to decide whether the capped amount is pre-filled as already received.
    ''' </summary>
    Private moze_subvencija As Boolean

#Region "Methods"

    Private Sub frmVisestrukoPlacanje_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        btnPotvrda.Enabled = True
        For i As Integer = 0 To dgv1.Rows.Count - 1
            If dgv1.Rows(i).Cells("Vrsta").Value = 0 Then
                ' A DataGridView cannot hide the row that holds the current cell, so the current
                ' cell is cleared first; only the first matching row is hidden.
                dgv1.CurrentCell = Nothing
                dgv1.Rows(i).Visible = False
                Exit For
            End If
        Next
        dgv1.ClearSelection()

        ' Caps the amount at 22.7, e.g. a bill of 30.00 gives 22.7 and a bill of 15.00 gives
        ' 15.00.
        Dim iznosRac As Decimal = IIf(Convert.ToDouble(nudIznosRacuna.Value) >= 22.7, 22.7, nudIznosRacuna.Value)
        If moze_subvencija Then
            For i As Integer = 0 To dgv1.RowCount - 1
                If dgv1.Rows(i).Cells("Vrsta").Value = 6 Then
                    dgv1.Rows(i).Cells("iznos").Value = iznosRac
                    Exit For
                End If
            Next
            nudPrimljeniIznos.Value = iznosRac
            ' With the 30.00 example, 22.7 is received and 7.30 remains.
            nudPreostaliIznos.Value = nudIznosRacuna.Value - iznosRac
        End If
        nudPopustCijeliRacun.Minimum = 0
        nudPopustCijeliRacun.Maximum = 100
        ' A negative bill (a refund) gets a range of exactly that amount, e.g. -10 to -10; a bill
        ' of 50 gets 0 to 50.
        nudPopustRacunIznos.Minimum = If(nudIznosRacuna.Value < 0, nudIznosRacuna.Value, 0)
        nudPopustRacunIznos.Maximum = nudIznosRacuna.Value

        nudPreostaliIznos.Focus()
        ' Selecting the text lets the first keystroke replace the shown value.
        nudPreostaliIznos.Select(0, 20)
    End Sub


    Private Sub frmVisestrukoPlacanje_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        nudPopustCijeliRacun.Value = 0
        ' The range is widened before zeroing so that 0 always falls inside it, whatever range
        ' Activated set.
        nudPopustRacunIznos.Minimum = -99999999999999D
        nudPopustRacunIznos.Maximum = 99999999999999D
        nudPopustRacunIznos.Value = 0
        AdvanceCheckk = False
        poruka_radim(True, "", "")
        CloseMySerialPort()
    End Sub

    Private Sub frmVisestrukoPlacanje_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            PosDisp("", "", "", "", "", False)
            mbCancel = True
            Me.Close()
        ElseIf (e.KeyCode = Keys.F1) And btnEFT1.Visible Then
            eft1()
        ElseIf (e.KeyCode = Keys.F2) And btnEFT2.Visible = True Then
            eft2()
        ElseIf (e.KeyCode = Keys.F3) And btnEFT3.Visible Then
            eft3()
        ElseIf (e.KeyCode = Keys.F4) And btnEFT4.Visible Then
            eft4()
        ElseIf (e.KeyCode = Keys.F5) And btnEFT5.Visible Then
            eft5()
        ElseIf (e.KeyCode = Keys.F6) And btnEFT6.Visible Then
            eft6()
        ElseIf (e.KeyCode = Keys.F7) And btnEFT7.Visible Then
            eft7()
        ElseIf (e.KeyCode = Keys.F8) And btnEFT8.Visible Then
            eft8()
        ElseIf e.KeyCode = Keys.F9 Then
            ' Both discounts are cleared (the amount discount to 0, or to the nearest allowed value
            ' when its range excludes 0) and the totals are restored from the main till label, so
            ' only the newly typed percentage applies.
            nudPopustCijeliRacun.Value = 0
            nudPopustRacunIznos.Value = Math.Max(Math.Min(0D, nudPopustRacunIznos.Maximum), nudPopustRacunIznos.Minimum)

            nudPopustCijeliRacun.Select(0, Len(nudPopustCijeliRacun.Text))
            ' Parses the main till label with the current culture; non-numeric text makes this
            ' throw.
            nudIznosRacuna.Value = Convert.ToDecimal(frmKasa.lblIznosRacuna.Text)
            nudPrimljeniIznos.Value = 0
            nudPreostaliIznos.Value = Convert.ToDecimal(frmKasa.lblIznosRacuna.Text)

            nudPopustCijeliRacun.Focus()
        ElseIf e.KeyCode = Keys.F12 Then

            ' Same reset as F9, but focus and selection go to the amount-discount field instead of
            ' the percentage.
            nudPopustCijeliRacun.Value = 0
            nudPopustRacunIznos.Value = Math.Max(Math.Min(0D, nudPopustRacunIznos.Maximum), nudPopustRacunIznos.Minimum)

            nudPopustRacunIznos.Select(0, Len(nudPopustRacunIznos.Text))
            nudIznosRacuna.Value = Convert.ToDecimal(frmKasa.lblIznosRacuna.Text)
            nudPrimljeniIznos.Value = 0
            nudPreostaliIznos.Value = Convert.ToDecimal(frmKasa.lblIznosRacuna.Text)

            nudPopustRacunIznos.Focus()

        ElseIf e.KeyCode = Keys.F11 Then
            If btnR1.Visible Then
                'PROMJENA R1 if btnR1.Visible... ako je false, ne moze se korisititi tipka
                TRG_R1()
            End If

        ElseIf e.KeyCode = Keys.F10 Then
            Dim EFT_button_color_2 As New CButtonLib.cBlendItems
            ' The Tag flips between "1" and "0"; any other value, including none, is treated as
            ' not "1" and becomes "1".
            If btnNaplatiSve.Tag = "1" Then
                btnNaplatiSve.Tag = "0"
                btnNaplatiSve.Text = My.Resources.EFT_NAPLATI_DIO_F10
                ' The NacinRada setting, default "1", picks the gradient's outer colours: light
                ' blue when it is "0", dark red otherwise.
                If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
                    ' The middle stop, at about 0.506, is red in this branch and green when the
                    ' Tag becomes "1".
                    EFT_button_color_2.iColor() = New Color() {Color.FromArgb(176, 196, 222), Color.FromArgb(128, 0, 0), Color.FromArgb(176, 196, 222)}
                    EFT_button_color_2.iPoint() = New Single() {0.0!, 0.5061728!, 1.0!}
                    btnNaplatiSve.ColorFillBlend = EFT_button_color_2
                Else
                    EFT_button_color_2.iColor() = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
                    EFT_button_color_2.iPoint() = New Single() {0.0!, 0.5061728!, 1.0!}
                    btnNaplatiSve.ColorFillBlend = EFT_button_color_2
                End If
            Else
                btnNaplatiSve.Tag = "1"
                btnNaplatiSve.Text = My.Resources.EFT_NAPLATI_SVE_F10
                If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0" Then
                    EFT_button_color_2.iColor() = New Color() {Color.FromArgb(176, 196, 222), Color.FromArgb(0, 128, 0), Color.FromArgb(176, 196, 222)}
                    EFT_button_color_2.iPoint() = New Single() {0.0!, 0.5061728!, 1.0!}
                    btnNaplatiSve.ColorFillBlend = EFT_button_color_2
                Else
                    EFT_button_color_2.iColor() = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
                    EFT_button_color_2.iPoint() = New Single() {0.0!, 0.5061728!, 1.0!}
                    btnNaplatiSve.ColorFillBlend = EFT_button_color_2
                End If


            End If
        End If

    End Sub

#End Region

End Class
