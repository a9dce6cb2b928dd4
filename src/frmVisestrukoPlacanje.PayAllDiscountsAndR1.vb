' Handles the card-terminal payment buttons, grid paging, the pay-all/pay-part toggle, whole-bill
' discounts and the R1 invoice toggle of a multi-payment form. Amounts move through three
' controls: nudIznosRacuna holds the bill total, nudPreostaliIznos holds the amount still to pay
' and nudPrimljeniIznos holds the amount received. The discount fields re-read the total from
' frmKasa's label whenever they get focus. The Tag of btnNaplatiSve ("1" or "0") decides whether
' an EFT button charges the whole remaining amount or asks for a part. A discount typed as an
' amount is turned into a percentage in mIzracunaniPopust, and the percentage field then applies
' it, so the amount field's LostFocus has to run before the percentage field's GotFocus.
Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Percentage derived from the amount typed in nudPopustRacunIznos.
    ''' nudPopustCijeliRacun_GotFocus loads it, which carries the discount from the amount field to
    ''' the percentage field.
    ''' </summary>
    Dim mIzracunaniPopust As Decimal

    Public Delegate Sub StringSubPointer(Buffer As String)

#Region "Eft"


    ''' <summary>
    ''' Starts a terminal payment for the EFT6 button, but only when the EFT6 setting is "1". With
    ''' btnNaplatiSve.Tag "1" the whole remaining amount is charged. Otherwise the user is asked for
    ''' an amount, prefilled with the remaining one. Nothing is sent when the bill total is zero
    ''' (pay-all) or the entered amount is zero (part). A remaining amount larger than the bill
    ''' total is refused with a message. The button's Tag is passed on to the terminal call.
    ''' </summary>
    Sub eft6()
        Dim mIDKase As Int64
        dgv1.ClearSelection()
        ' The register number comes from frmKasa's NumericUpDown as a Decimal. It is stored as
        ' Int64 and narrowed to Integer for the terminal call.
        mIDKase = frmKasa.nudBrKase.Value

        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT6", "0") = "1" Then
                If nudIznosRacuna.Value = 0 Then Exit Sub

                ' For example, if the bill total is 80 after a discount while the remaining amount
                ' still shows 100, a message is shown and the remaining amount is set to 80. The
                ' user must then press the button again.
                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If
                EFT_HypercomOptimumT4220(CInt(mIDKase), 0, nudPreostaliIznos.Value, 1, btnEFT6.Tag)
            End If
        Else
            If GetSetting(myEXEname, "Param", "EFT6", "0") = "1" Then
                Dim mIznos As Decimal = 0
                ' The prompt starts with the remaining amount, so accepting it unchanged charges
                ' everything still owed.
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                mIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                ' The entered amount may not exceed the remaining amount. With 50 remaining, an
                ' entry of 60 reaches the message in the Else branch, while 30 is charged as a
                ' partial payment.
                If mIznos <= nudPreostaliIznos.Value Then
                    If mIznos = 0 Then Exit Sub

                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If

                    EFT_HypercomOptimumT4220(CInt(mIDKase), 0, mIznos, 1, btnEFT6.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' The EFT7 and EFT8 buttons start their payment on MouseUp rather than Click.
    ''' </summary>
    Private Sub btnEFT7_MouseUp(sender As Object, e As MouseEventArgs) Handles btnEFT7.MouseUp
        eft7()
    End Sub
    ''' <summary>
    ''' Same flow as eft6, but gated by the EFT7 setting and passing btnEFT7.Tag. Any change to the
    ''' checks in one of these three methods needs repeating in the other two.
    ''' </summary>
    Sub eft7()

        Dim mIDKase As Int64
        dgv1.ClearSelection()

        mIDKase = frmKasa.nudBrKase.Value

        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT7", "0") = "1" Then

                If nudIznosRacuna.Value = 0 Then Exit Sub

                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If

                EFT_HypercomOptimumT4220(CInt(mIDKase), 0, nudPreostaliIznos.Value, 1, btnEFT7.Tag)
            End If
        Else

            If GetSetting(myEXEname, "Param", "EFT7", "0") = "1" Then
                Dim mIznos As Decimal = 0
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                mIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                If mIznos <= nudPreostaliIznos.Value Then
                    If mIznos = 0 Then Exit Sub

                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If

                    EFT_HypercomOptimumT4220(CInt(mIDKase), 0, mIznos, 1, btnEFT7.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If
    End Sub

    Private Sub btnEFT8_MouseUp(sender As Object, e As MouseEventArgs) Handles btnEFT8.MouseUp
        eft8()
    End Sub

    ''' <summary>
    ''' Same flow as eft7, but gated by the EFT8 setting and passing btnEFT8.Tag to the terminal
    ''' call.
    ''' </summary>
    Sub eft8()
        Dim mIDKase As Int64
        dgv1.ClearSelection()

        mIDKase = frmKasa.nudBrKase.Value

        If btnNaplatiSve.Tag = "1" Then
            If GetSetting(myEXEname, "Param", "EFT8", "0") = "1" Then

                If nudIznosRacuna.Value = 0 Then Exit Sub

                If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nudPreostaliIznos.Value = nudIznosRacuna.Value
                    Exit Sub
                End If

                EFT_HypercomOptimumT4220(CInt(mIDKase), 0, nudPreostaliIznos.Value, 1, btnEFT8.Tag)
            End If
        Else
            If GetSetting(myEXEname, "Param", "EFT8", "0") = "1" Then
                Dim mIznos As Decimal = 0
                frmKolicina.txtNum.Text = nudPreostaliIznos.Value
                mIznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0D, False, False, False, -1L, -1D, False)
                If mIznos <= nudPreostaliIznos.Value Then
                    If mIznos = 0 Then Exit Sub
                    If nudIznosRacuna.Value < nudPreostaliIznos.Value Then
                        moj_msgbox(My.Resources.UNOS_VEĆI_OD_IZNOSA_RAČUNA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        nudPreostaliIznos.Value = nudIznosRacuna.Value
                        Exit Sub
                    End If
                    EFT_HypercomOptimumT4220(CInt(mIDKase), 0, mIznos, 1, btnEFT8.Tag)
                Else
                    moj_msgbox(My.Resources.UNOS_VEĆI_OD_PREOSTALOG_IZNOSA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Pages the grid up by ten rows.
    ''' </summary>
    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp

        ' Near the top the grid jumps straight to the first visible row (the first cash row is hidden
        ' by Activated) instead of going below it.
        If dgv1.FirstDisplayedScrollingRowIndex <= 10 Then

            ' GetFirstRow returns -1 when no row is visible, so this check keeps that value from
            ' being assigned as the first displayed row.
            If dgv1.Rows.GetFirstRow(DataGridViewElementStates.Visible) >= 0 Then dgv1.FirstDisplayedScrollingRowIndex = dgv1.Rows.GetFirstRow(DataGridViewElementStates.Visible)

        Else

            ' For example, a first shown row of 25 becomes 15. Indexes of 10 or less take the
            ' branch above, so the result never goes below zero.
            dgv1.FirstDisplayedScrollingRowIndex = dgv1.FirstDisplayedScrollingRowIndex - 10

        End If

        ' After paging, the selection is cleared and mNaplatiGotovina is reset. Focus returns to
        ' the remaining amount with its text selected, so the next number typed replaces it.
        dgv1.ClearSelection()
        mNaplatiGotovina = False
        nudPreostaliIznos.Focus()
        nudPreostaliIznos.Select(0, 20)
    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp

        ' Pages down only while a row exists ten rows further on. With 25 rows and row 15 shown
        ' first, 15+10=25 is not below 25, so nothing moves. With row 14 shown first, the grid
        ' moves to row 24.
        If dgv1.FirstDisplayedScrollingRowIndex + 10 >= dgv1.Rows.Count Then

            Exit Sub

        Else

            dgv1.FirstDisplayedScrollingRowIndex = dgv1.FirstDisplayedScrollingRowIndex + 10

            dgv1.ClearSelection()
            mNaplatiGotovina = False
            nudPreostaliIznos.Focus()
            nudPreostaliIznos.Select(0, 20)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Toggles between charging everything (Tag "1") and charging a part (Tag "0"). eft6 to eft8
    ''' test this same Tag. The button text and gradient follow the new state.
    ''' </summary>
    Private Sub btnNaplatiSve_MouseUp(sender As Object, e As MouseEventArgs) Handles btnNaplatiSve.MouseUp

        dgv1.ClearSelection()

        Dim b As New CButtonLib.cBlendItems
        If btnNaplatiSve.Tag = "1" Then
            btnNaplatiSve.Tag = "0"

            btnNaplatiSve.Text = My.Resources.EFT_NAPLATI_DIO_F10
            ' The NacinRada setting, read as "1" when missing, picks the edge colour of the
            ' gradient. The middle colour shows the state: red component for part payment, green
            ' for pay-all.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then

                b.iColor = New Color() {Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                ' Gradient stops at both edges and just past the middle, where the state colour
                ' sits.
                b.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}

                btnNaplatiSve.ColorFillBlend = b
            Else
                b.iColor = New Color() {Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                b.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}

                btnNaplatiSve.ColorFillBlend = b
            End If

        Else
            btnNaplatiSve.Tag = "1"

            btnNaplatiSve.Text = My.Resources.EFT_NAPLATI_SVE_F10
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then

                b.iColor = New Color() {Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                b.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}

                btnNaplatiSve.ColorFillBlend = b
            Else
                b.iColor = New Color() {Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                b.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}

                btnNaplatiSve.ColorFillBlend = b

            End If


        End If

        dgv1.ClearSelection()
        mNaplatiGotovina = False
        nudPreostaliIznos.Focus()
        nudPreostaliIznos.Select(0, 20)
    End Sub

    ''' <summary>
    ''' Entering the percentage field loads the percentage computed from the amount discount. It
    ''' also resets the total, received amount and remaining amount to the undiscounted total from
    ''' frmKasa. Because of this reset, LostFocus applies the percentage to the full total, and
    ''' leaving and re-entering the field does not stack discounts.
    ''' </summary>
    Private Sub nudPopustCijeliRacun_GotFocus(sender As Object, e As EventArgs) Handles nudPopustCijeliRacun.GotFocus
        nudPopustCijeliRacun.Value = mIzracunaniPopust
        nudPopustCijeliRacun.Select(0, Len(nudPopustCijeliRacun.Text))
        nudIznosRacuna.Value = CDec(frmKasa.lblIznosRacuna.Text)
        nudPrimljeniIznos.Value = 0
        nudPreostaliIznos.Value = CDec(frmKasa.lblIznosRacuna.Text)

    End Sub

    Private Sub nudPopustCijeliRacun_KeyDown(sender As Object, e As KeyEventArgs) Handles nudPopustCijeliRacun.KeyDown
        ' Enter moves focus to the remaining amount, which fires LostFocus and so applies the
        ' discount.
        If e.KeyCode = Keys.Enter Then
            nudPreostaliIznos.Select(0, Len(nudPreostaliIznos.Text))
            nudPreostaliIznos.Focus()
        End If
    End Sub

    Private Sub nudPopustCijeliRacun_LostFocus(sender As Object, e As EventArgs) Handles nudPopustCijeliRacun.LostFocus

        ' A zero percentage restores the full total and clears the received amount without
        ' applying anything.
        If nudPopustCijeliRacun.Value = 0 Then
            nudPopustCijeliRacun.Value = 0
            nudPopustCijeliRacun.Select(0, Len(nudPopustCijeliRacun.Text))
            nudIznosRacuna.Value = CDec(frmKasa.lblIznosRacuna.Text)
            nudPrimljeniIznos.Value = 0
            nudPreostaliIznos.Value = CDec(frmKasa.lblIznosRacuna.Text)
            Exit Sub
        End If
        ' The percentage is applied to both the remaining amount and the total, and Math.Abs makes
        ' a negative entry act as the same discount. For example, with a total of 200, 200
        ' remaining and 10%, the discount is 200*10/100=20, giving 180 remaining and then a total
        ' of 180. The remaining amount is computed first because the next line changes
        ' nudIznosRacuna, which both lines use.
        nudPreostaliIznos.Value = (nudPreostaliIznos.Value) - ((nudIznosRacuna.Value * Math.Abs(nudPopustCijeliRacun.Value)) / 100)
        nudIznosRacuna.Value = (nudIznosRacuna.Value) - ((nudIznosRacuna.Value * Math.Abs(nudPopustCijeliRacun.Value)) / 100)
    End Sub

    Private Sub btnR1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnR1.MouseUp
        TRG_R1()
    End Sub

    ''' <summary>
    ''' Toggles whether the bill is issued as R1 (Tag 1) or not (Tag 0). The text comes from the two
    ''' hidden labels, and the gradient middle switches between green and red. While the button is
    ''' visible, switching on opens the R1 address form after a permission check. Switching off
    ''' clears the customer on the latest bill header of this location and register.
    ''' </summary>
    Sub TRG_R1()

        Dim b As New CButtonLib.cBlendItems
        If btnR1.Tag = 0 Then

            b.iColor = New Color() {Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
            b.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}

            btnR1.ColorFillBlend = b
            btnR1.Tag = 1
            btnR1.Text = lblbtnR1.Text
        Else

            b.iColor = New Color() {Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
            b.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}

            btnR1.ColorFillBlend = b
            btnR1.Tag = 0
            btnR1.Text = lblbtnBezR1.Text

        End If

        If btnR1.Visible = True And btnR1.Tag = 1 Then

            ' Without permission, the Tag, colour and text stay switched on, but the address form
            ' does not open.
            If DozvolaOK(202, myID, True) = False Then Exit Sub

            ' Prepares the address form for a new entry, with printing off and bill ID 0, before
            ' showing it.
            frmAdresarR1Evidencijski.chkIspisi.Checked = False
            frmAdresarR1Evidencijski.nudIDRacuna.Value = 0
            frmAdresarR1Evidencijski.Show()

        ElseIf btnR1.Visible = True And btnR1.Tag = 0 Then

            Dim mUpitTmp As String = ""
            Dim mCmd As SqlClient.SqlCommand
            ' The command uses the shared connection and transaction. Its text is set only after
            ' the latest bill ID has been found.
            mCmd = New SqlClient.SqlCommand(mUpitTmp, myConnection, mTransaction)
            Dim mMAXTBL As DataTable
            Dim mIDzaglavlje As Int64

            Try
                mMAXTBL = Nothing
                ' Looks up the highest header ID for the MT and BrKase settings; "+ 0" turns each
                ' stored setting into a number before it is joined into the query. When no header
                ' matches, MAX returns NULL and the method leaves without updating anything.
                mMAXTBL = SelectResult("SELECT max(ID) as Max from RacuniG WHERE MT=" & GetSetting(myEXEname, "Param", "MT") + 0 & " AND KASA=" & GetSetting(myEXEname, "Param", "BrKase") + 0, False, Nothing)
                If IsDBNull(mMAXTBL.Rows(0).Item("Max")) = True Then mMAXTBL = Nothing : Exit Sub
                mIDzaglavlje = CType(mMAXTBL.Rows(0).Item("Max"), Int64)

                mUpitTmp = "UPDATE RacuniG SET Kupac=0 WHERE ID=" & mIDzaglavlje
                mCmd.CommandText = mUpitTmp
                mCmd.ExecuteNonQuery()

            Catch ex As Exception
                ' A failure in the lookup or the update is shown to the user in a message box
                ' rather than passed up to the caller.
                moj_msgbox(My.Resources.Greška_pri_spremanju_R_1_račun & vbNewLine & ex.Message, My.Resources.Spremanje_R_1, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Entering the amount-discount field clears both discount fields and restores the total,
    ''' received and remaining amounts from frmKasa. Zero is clamped into Minimum..Maximum first,
    ''' because NumericUpDown rejects values outside that range.
    ''' </summary>
    Private Sub nudPopustRacunIznos_GotFocus(sender As Object, e As EventArgs) Handles nudPopustRacunIznos.GotFocus
        nudPopustRacunIznos.Value = Math.Max(Math.Min(0D, nudPopustRacunIznos.Maximum), nudPopustRacunIznos.Minimum)
        nudPopustRacunIznos.Select(0, Len(nudPopustRacunIznos.Text))
        nudPopustCijeliRacun.Value = 0
        nudIznosRacuna.Value = CDec(frmKasa.lblIznosRacuna.Text)
        nudPrimljeniIznos.Value = 0
        nudPreostaliIznos.Value = CDec(frmKasa.lblIznosRacuna.Text)
    End Sub

    ''' <summary>
    ''' Enter moves focus to the remaining amount, which fires LostFocus and starts the conversion
    ''' below.
    ''' </summary>
    Private Sub nudPopustRacunIznos_KeyDown(sender As Object, e As KeyEventArgs) Handles nudPopustRacunIznos.KeyDown
        If e.KeyCode = Keys.Enter Then
            nudPreostaliIznos.Select(0, Len(nudPreostaliIznos.Text))
            nudPreostaliIznos.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns the amount into a percentage of the full total; for example, 25 off 200 gives
    ''' 25/200*100 = 12.5. Focus then moves to the percentage field, whose GotFocus loads that value
    ''' and whose LostFocus applies it. A zero amount gives zero, which restores the full total
    ''' there.
    ''' </summary>
    Private Sub nudPopustRacunIznos_LostFocus(sender As Object, e As EventArgs) Handles nudPopustRacunIznos.LostFocus

        If nudPopustRacunIznos.Value <> 0 Then
            mIzracunaniPopust = nudPopustRacunIznos.Value / CDec(frmKasa.lblIznosRacuna.Text) * 100
        Else
            mIzracunaniPopust = 0
        End If
        nudPopustCijeliRacun.Focus()


    End Sub

    Private Sub btnEFT1_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnEFT1.ClickButtonArea

    End Sub

    Private Sub dgv1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub

    Private Sub btn_Subvencija_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btn_Subvencija_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPotvrda_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnPotvrda.ClickButtonArea

    End Sub

    Private Sub btnUP_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnUP.ClickButtonArea

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
    End Sub

End Class
