''' <summary>
''' Applies a reduction to one line total (lblMPC times lblKolicina) as either a percentage or a
''' fixed amount, then writes the reduced line total and its percentage back to frmKasa. Load runs
''' Postavi, which computes lblIznos and disables the input until a mode is picked with the radio
''' buttons or F2/F3. Picking a mode resets both inputs and then pre-fills them through
''' PostaviRabatPartnera. Potvrda, reached by Enter or Escape in nudPopust or by Button2, computes
''' the result, rebuilds the receipt total and closes the form.
''' </summary>
Public Class frmPopustTRG
    Private Sub rbPostotak_CheckedChanged(sender As Object, e As EventArgs) Handles rbPostotak.CheckedChanged
        If rbPostotak.Checked = True Then
            lblPopustZnak.Text = "%"
            ' Percent mode caps the input at 100 and leaves Minimum unchanged.
            nudPopust.Maximum = 100
            rbPostotak.BackColor = Color.Silver
            rbIznos.BackColor = Color.WhiteSmoke
            nudPopust1.Value = 0
            nudPopust.Enabled = True
            nudPopust.Value = 0
            Call PostaviRabatPartnera()
            nudPopust.Select(0, Len(nudPopust.Value))
            nudPopust.Focus()
        End If
    End Sub

    Private Sub rbIznos_CheckedChanged(sender As Object, e As EventArgs) Handles rbIznos.CheckedChanged
        If rbIznos.Checked = True Then
            lblPopustZnak.Text = "kn"
            ' A positive total becomes the ceiling, so a total of 150.00 allows 0 to 150.00.
            ' Otherwise the total becomes the floor, so a total of -20 sets Minimum to -20.
            If CDec(lblIznos.Text) > 0 Then
                nudPopust.Maximum = CDec(lblIznos.Text)
            Else
                nudPopust.Minimum = CDec(lblIznos.Text)
            End If
            rbPostotak.BackColor = Color.WhiteSmoke
            rbIznos.BackColor = Color.Silver
            nudPopust1.Value = 0
            nudPopust.Enabled = True
            ' The input is zeroed before PostaviRabatPartnera, so it stays at 0 when nudIDPartnera
            ' is 0.
            nudPopust.Value = 0
            Call PostaviRabatPartnera()
            nudPopust.Select(0, Len(nudPopust.Value))
            nudPopust.Focus()
        End If
    End Sub

    Private Sub frmPopustTRG_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmPopustTRG_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            rbPostotak.Checked = True
        ElseIf e.KeyCode = Keys.F3 Then
            rbIznos.Checked = True
        ElseIf e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub frmPopustTRG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Postavi()
    End Sub

    Private Sub Postavi()
        ' The total is stored as formatted text, for example 12.50 × 3 gives "37.50". Other
        ' methods parse it back with CDec.
        lblIznos.Text = Format(CDec(lblMPC.Text) * CDec(lblKolicina.Text), "#,##0.00")
        rbPostotak.BackColor = Color.WhiteSmoke
        rbPostotak.Checked = False
        rbIznos.BackColor = Color.WhiteSmoke
        rbIznos.Checked = False
        nudPopust1.Value = 0
        ' Input stays disabled until a mode handler enables it.
        nudPopust.Enabled = False
        nudPopust.Value = 0
        nudPopust.Select(0, Len(nudPopust.Value))
        nudPopust.Focus()
    End Sub

    Public Sub PostaviRabatPartnera()
        ' A nonzero nudIDPartnera triggers the pre-fill. Percent mode copies nudRabatPartnera
        ' directly, and amount mode converts it: a total of 200 at rate 5 gives 10.00.
        If nudIDPartnera.Value <> 0 Then
            If rbPostotak.Checked = True Then
                nudPopust.Value = nudRabatPartnera.Value
            Else
                nudPopust.Value = Format(CDec(lblIznos.Text) * nudRabatPartnera.Value / 100, "#,##0.00")
            End If
        End If
    End Sub

    Private Sub nudPopust_KeyDown(sender As Object, e As KeyEventArgs) Handles nudPopust.KeyDown
        ' Escape confirms here, while Escape at form level only closes.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            Call Potvrda()
        End If
    End Sub

    Private Sub Potvrda()
        If rbPostotak.Checked = True Then
            ' In both branches nudPopust1 ends up holding the reduction as a percentage, which
            ' frmKasa.lblPrPopust shows with five decimals.
            nudPopust1.Value = Format(nudPopust.Value, "#,##0.00000")
            frmKasa.lblPrIznos.Text = CDec(lblIznos.Text) * (1 - (nudPopust.Value / 100))
            frmKasa.lblPrIznos.Text = Format(CDec(frmKasa.lblPrIznos.Text), "#,##0.00")
            frmKasa.lblPrPopust.Text = Format(nudPopust1.Value, "#,##0.00000")
        Else
            If CDec(lblIznos.Text) = 0 Then
                nudPopust1.Value = 0
            Else
                ' For example, 10 off 200 gives 5.00000. A zero total is handled first so there is
                ' no division by zero.
                nudPopust1.Value = Format((nudPopust.Value / CDec(lblIznos.Text)) * 100, "#,##0.00000")
            End If
            frmKasa.lblPrIznos.Text = CDec(lblIznos.Text) - nudPopust.Value
            frmKasa.lblPrIznos.Text = Format(CDec(frmKasa.lblPrIznos.Text), "#,##0.00")
            frmKasa.lblPrPopust.Text = Format(nudPopust1.Value, "#,##0.00000")
        End If
        ' With no grid rows, the line total alone becomes the receipt total. Otherwise it is added
        ' to the SUM of RacuniS.Iznos for frmKasa.nudIDRacuna, and a NULL sum means no stored
        ' rows.
        If frmKasa.dgvKasa.RowCount = 0 Then
            frmKasa.lblIznosRacuna.Text = frmKasa.lblPrIznos.Text
        Else
            Dim dt As DataTable
            dt = modPCKasa.SelectResult("SELECT SUM(RacuniS.Iznos) AS Iznos FROM RacuniS WHERE RacuniS.ID = " & frmKasa.nudIDRacuna.Value, False, Nothing)
            If IsDBNull(dt.Rows(0).Item("Iznos")) Then
                frmKasa.lblIznosRacuna.Text = Format(frmKasa.lblPrIznos.Text, "#,##0.00")
            Else
                frmKasa.lblIznosRacuna.Text = Format(frmKasa.lblPrIznos.Text + dt.Rows(0).Item("Iznos"), "#,##0.00")
            End If
            dt = Nothing
        End If
        ' The form closes first, then focus returns to the barcode box.
        Me.Close()
        frmKasa.txtEAN.Select()
    End Sub

    Private Sub nudPopust_ValueChanged(sender As Object, e As EventArgs) Handles nudPopust.ValueChanged

    End Sub

    Private Sub btnIzlaz_Click(sender As Object, e As EventArgs) Handles btnIzlaz.Click
        frmKasa.txtEAN.Select()
        Me.Close()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        ' Values above the rounded total in amount mode, or outside the control's bounds in
        ' percent mode, become 0 instead of being assigned, because an out-of-range Value
        ' assignment would throw.
        Dim iznosX As Decimal = frmKolicina.Num(True, My.Resources.UNESITE_VRIJEDNOST, False, 0D, False, False, False, -1L, -1D, False)
        If rbIznos.Checked = True Then
            If Math.Round(CDec(lblIznos.Text), 2) < Math.Round(iznosX, 2) Then
                nudPopust.Value = 0
                Exit Sub
            Else
                nudPopust.Value = iznosX
            End If
        ElseIf iznosX > nudPopust.Maximum Or iznosX < nudPopust.Minimum Then
            nudPopust.Value = 0
        Else
            nudPopust.Value = iznosX
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call Potvrda()
    End Sub
End Class
