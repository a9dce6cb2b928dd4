' Drives the till form's on-screen keypad, payment and partner buttons, and the keyboard shortcuts
' of the bill grid. Keypad buttons build text in txtEAN, which doubles as barcode entry and as
' quantity input for btnPribroji. Several handlers call SpremiPrethodni and then NovaStavka before
' checking dgvKasa.RowCount, so the current line is committed before the bill is inspected. Bill
' and partner state lives in controls (nudIDRacuna, nudIDPartnera, nudPopust, lblIznosRacuna) that
' the payment, discount and wholesale handlers read and reset. Payment passes a chain of gates,
' any of which can stop it before KrajRacuna finishes the bill.
Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each keypad digit appends to txtEAN and gives it focus back, so the next key press or scan
    ''' lands in the same box.
    ''' </summary>
    Private Sub btn9_Click(sender As System.Object, e As System.EventArgs) Handles btn9.Click
        txtEAN.Text = txtEAN.Text + "9"
        txtEAN.Focus()
    End Sub

    Private Sub btn0_Click(sender As System.Object, e As System.EventArgs) Handles btn0.Click
        txtEAN.Text = txtEAN.Text + "0"
        txtEAN.Focus()
    End Sub

    ''' <summary>
    ''' The comma lets a fractional quantity be typed; btnPribroji later checks and parses this text
    ''' with IsNumeric and CType.
    ''' </summary>
    Private Sub btnZarez_Click(sender As System.Object, e As System.EventArgs) Handles btnZarez.Click
        txtEAN.Text = txtEAN.Text + ","
        txtEAN.Focus()
    End Sub

    Private Sub btnBackspace_Click(sender As System.Object, e As System.EventArgs) Handles btnBackspace.Click
        ' Removes the last character, e.g. "123" becomes "12"; a one-character or empty box is
        ' simply cleared. Focus is not returned here, unlike the digit buttons.
        If Len(txtEAN.Text) > 1 Then
            txtEAN.Text = Mid(txtEAN.Text, 1, Len(txtEAN.Text) - 1)
        Else
            txtEAN.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Commits the pending line first; only when the bill then has no rows does it blank the
    ''' customer display, show the main menu form and close the till. With rows present nothing else
    ''' happens.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        SpremiPrethodni()
        NovaStavka()
        If dgvKasa.RowCount > 0 Then
        Else
            PosDisp("", "", "", "", "", False)
            My.Forms.frmIzbornik.Show()
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Each check below can leave with Exit Sub, so their order decides which prompt the operator
    ''' sees first; KrajRacuna runs only when every gate passes.
    ''' </summary>
    Private Sub btnNaplata_Click(sender As System.Object, e As System.EventArgs) Handles btnNaplata.Click
        'Provjera fiskalizacije
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Or GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then 'Hrvatska  ' BiH
            ' Applies only when the Drzava setting is "0" or "2"; No is the default button, so
            ' pressing Enter cancels payment.
            If Not myFiskalizirano Then
                If moj_msgbox(My.Resources.BLAGAJNA_NIJE_FISKALIZIRANA1 & vbCrLf & vbCrLf & _
                     My.Resources.ŽELITE_LI_NASTAVITI1, My.Resources.VAŽNO, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub

            End If
        End If

        'Provjera radnog vremena MT
        If GetSetting(myEXEname, "Param", "UpozoriNaRadnoVrijemeMT", "0") = "1" Then
            ' Only runs when UpozoriNaRadnoVrijemeMT is "1"; outside hours the operator may still
            ' choose to close the bill.
            If Not RadnoVrijemeMT() Then
                If moj_msgbox(My.Resources.RADNO_VRIJEME_VAŠE_POSLOVNICE_ & vbCrLf & vbCrLf & _
                    My.Resources.ŽELITE_LI_ZAKLJUČITI_RAČUN, My.Resources.PROVJERA_RADNOG_VREMENA_POSLOV, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            End If
        End If

        'SATI RADA
        If Not RadnoVrijemeOperatera() Then
            ' The warning is always shown; the bill can still be closed only if permission 338 is
            ' granted, otherwise a second message is shown and payment stops.
            moj_msgbox(My.Resources.DJELATNIK_RADI_VIŠE_SATI_OD_DE, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            If Not DozvolaOK(338, myID, False) Then 'DOZVOLA ZA KNJIŽENJE ODMOR
                moj_msgbox(My.Resources.DJELATNIK_RADI_VIŠE_SATI_OD_DE & vbCrLf & vbCrLf & _
                          My.Resources.NEMATE_OVLASTI_ZA_ZAKLJUČENJE_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        'SATI RADA
        If Not SatiOdmoraOperatera() Then
            ' Same pattern as the working-hours check, using permission 339 to override a
            ' rest-period conflict.
            moj_msgbox(My.Resources.DJELATNIK_RADI_U_VRIJEME_ODMOR, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            If Not DozvolaOK(339, myID, False) Then 'DOZVOLA ZA KNJIŽENJE ODMOR
                moj_msgbox(My.Resources.DJELATNIK_RADI_U_VRIJEME_ODMOR & vbCrLf & vbCrLf & _
                          My.Resources.NEMATE_OVLASTI_ZA_ZAKLJUČENJE_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        txtEAN.Select()

        'DOZVOLA ZA DOVRŠAVANJE RAČUNA
        If Not DozvolaOK(205, myID, True) Then Exit Sub

        'provjera 0 racuna
        If CDec(lblIznosRacuna.Text) = 0 Then
            If GetSetting(myEXEname, "Param", "DozvoliRacunSNulom", "0") = "0" Then
                Poruka(My.Resources.RAČUN_S_IZNOSOM_NULA_NE_MOŽE_S)
                ' Pending window messages are processed before focus returns to txtEAN.
                My.Application.DoEvents()
                txtEAN.Select()
                Exit Sub
            End If
        End If

        'PARTNER - ako imam upisan partnera
        If nudIDPartnera.Value <> 0 Then
            If moj_msgbox(My.Resources.ŽELITE_LI_ZAVRŠITI_RAČUN, My.Resources.RAČUN, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        End If


        ' Shows the total on the customer display, e.g. 1234.5 becomes "1,234.50" with the current
        ' culture's separators.
        PosDisp("", Format(CDec(lblIznosRacuna.Text), "#,##0.00"), "", "", My.Resources.UKUPNO3, False)

        ' The second screen is updated only when option 241 reads "1".
        If read_opt(1, 241, False) = "1" Then ' prodaja
            My.Forms.frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.UKUPNO3
            My.Forms.frm_2nd_screen_800_480_prodaja.lblIznos.Text = Format(CDec(lblIznosRacuna.Text), "#,##0.00")
        End If

        KrajRacuna()

        ' The whole-bill discount is reset after KrajRacuna so it does not carry into the next
        ' bill.
        nudPopustCijeliRacun.Value = 0
    End Sub

    ''' <summary>
    ''' Uses the number typed in txtEAN as the quantity of the line picked from the list, then
    ''' recomputes the line amount as quantity × price × (1 − discount/100); e.g. 2 × 10.00 with 15
    ''' % gives 17.00.
    ''' </summary>
    Private Sub btnPribroji_Click(sender As System.Object, e As System.EventArgs) Handles btnPribroji.Click
        Dim dt As DataTable
        txtEAN.Select()
        If nudPR_IDArtikla.Value = 0 Then Exit Sub 'artikl nije odabran iz liste već je upisano EAN-om

        If Not IsNumeric(txtEAN.Text) Then
            Exit Sub
        End If

        ' Quantity is kept with three decimals and txtEAN is emptied so the next entry starts
        ' fresh.
        txtPrKolicina.Text = Format(CType(txtEAN.Text, Decimal), "#,##0.000")
        txtEAN.Text = vbNullString
        lblPrIznos.Text = Format(CDec(txtPrKolicina.Text) * CDec(lblPrMPC.Text) * (1 - ((CDec(lblPrPopust.Text)) / 100)), "#,##0.00")

        ' With an empty grid the bill total is just this line; otherwise this line's amount is
        ' added to the stored sum of RacuniS amounts for the bill.
        If dgvKasa.RowCount = 0 Then
            lblIznosRacuna.Text = lblPrIznos.Text
        Else
            dt = SelectResult("SELECT SUM(RacuniS.Iznos) AS Iznos FROM RacuniS WHERE RacuniS.ID = " & nudIDRacuna.Value, False, Nothing)

            ' SUM returns NULL when the bill has no stored lines, so only the line amount is used
            ' then.
            If (IsDBNull(dt.Rows(0).Item("Iznos"))) Then
                lblIznosRacuna.Text = Format(lblPrIznos.Text, "#,##0.00")
            Else
                lblIznosRacuna.Text = Format(lblPrIznos.Text + dt.Rows(0).Item("Iznos"), "#,##0.00")
            End If
            dt = Nothing
        End If

        ' Customer display gets unit price, line amount, quantity with three decimals and the
        ' article name.
        PosDisp(Format(CDec(lblPrMPC.Text), "#,##0.00"), Format(CDec(txtPrKolicina.Text) * CDec(lblPrMPC.Text) * (1 - ((CDec(lblPrPopust.Text)) / 100)), "#,##0.00"), Format(CDec(txtPrKolicina.Text), "#0.000"), "", lblPR_Naziv.Text, False)

    End Sub

    ''' <summary>
    ''' Requires a line picked from the list; its quantity, price, name and the partner with its
    ''' rebate are copied into frmPopustTRG before the modal dialog opens.
    ''' </summary>
    Private Sub btnPopust_Click(sender As System.Object, e As System.EventArgs) Handles btnPopust.Click
        txtEAN.Select()
        If nudPR_IDArtikla.Value = 0 Then Exit Sub 'artikl nije odabran - ovo vec nema smisla

        My.Forms.frmPopustTRG.lblKolicina.Text = txtPrKolicina.Text
        My.Forms.frmPopustTRG.lblMPC.Text = lblPrMPC.Text
        My.Forms.frmPopustTRG.lblNazivArtikla.Text = lblPR_Naziv.Text
        My.Forms.frmPopustTRG.nudIDPartnera.Value = nudIDPartnera.Value
        My.Forms.frmPopustTRG.nudRabatPartnera.Value = nudPopust.Value
        My.Forms.frmPopustTRG.ShowDialog()

    End Sub

    ''' <summary>
    ''' Commits the pending line, then opens the note dialog for the bill's last line, using the row
    ''' count as BrStavke, in fixed-text mode (chkOtvoreniOpis off).
    ''' </summary>
    Private Sub btnNapomena_Click(sender As Object, e As EventArgs) Handles btnNapomena.Click
        Try
            SpremiPrethodni()
            NovaStavka()
            If dgvKasa.RowCount > 0 Then

                My.Forms.frmNapomenaTrg.lblTekst.Text = My.Resources.NAPOMENA_NA_RAČUNU_STAVKE
                My.Forms.frmNapomenaTrg.btnOdustani.Enabled = True
                My.Forms.frmNapomenaTrg.nudIDRacuna.Value = nudIDRacuna.Value
                My.Forms.frmNapomenaTrg.nudBrStavke.Value = dgvKasa.RowCount
                My.Forms.frmNapomenaTrg.chkOtvoreniOpis.Checked = False
                My.Forms.frmNapomenaTrg.ShowDialog()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts a wholesale bill: needs permission 206 and an empty bill, then asks for a partner and
    ''' loads its Adresar record into the partner labels and nudPopust.
    ''' </summary>
    Private Sub btnVirman_Click(sender As Object, e As EventArgs) Handles btnVirman.Click
        Dim IDPartnera As Long
        Dim dtPartnera As DataTable


        'DOZVOLA ZA FORMIRANJE VELE ?
        If Not DozvolaOK(206, myID, True) Then Exit Sub

        Try
            'PREBACI BROJ ZADNJE ODABRANE STAVKE NA PRETHODNU STAVKU I POTOM NAPRAVI NOVU STAVKU
            SpremiPrethodni()
            NovaStavka()

            ' Any existing row blocks this, because the partner must be chosen before items are
            ' added.
            If (dgvKasa.RowCount > 0) Then
                moj_msgbox(My.Resources.STAVKE_NA_RAČUNU_VEĆ_POSTOJE & vbCrLf & _
                        My.Resources.ZA_VELEPRODAJNI_RAČUN_PRVO_ODA, My.Resources.VP_RAČUN, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
            End If

            'Nadji partnera
            IDPartnera = My.Forms.frmFindKupac.FindKupac(True, False)
            ' FindKupac returning 0 means the search was cancelled, so all partner fields are
            ' cleared.
            If IDPartnera = 0 Then
                'PREKINUTO PRONALAZENJE PARTNERA         
                BrisiPartnera()
                Exit Sub
            Else
                nudIDPartnera.Value = IDPartnera
            End If

            ' Rows(0) is read directly; an empty result throws, which the Catch turns into a
            ' cleared partner and a message.
            dtPartnera = SelectResult("Select * from Adresar where ID=" & nudIDPartnera.Value, False, Nothing)

            '******************************************************************************************************
            '*********************************   PROVJERA STATUSA PARTNERA   ******************************************
            '******************************************************************************************************
            If dtPartnera.Rows(0).Item("Aktivan") = 0 Then
                ' For an inactive partner the reason is shown and No is the default; declining
                ' resets only the partner ID.
                If moj_msgbox(My.Resources.Kupac_dobavljač & UCase(dtPartnera.Rows(0).Item("NazivTvrtke")) & My.Resources._nije_aktivan & vbCrLf & vbCrLf & _
                    UCase(dtPartnera.Rows(0).Item("RazlogNeaktivnosti")) & vbCrLf & vbCrLf & _
                    My.Resources.Želite_li_odabranom_partneru_i, My.Resources.NAPOMENA_O_PARTNERU, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = vbNo Then
                    nudIDPartnera.Value = 0
                    Exit Sub
                End If
            End If

            '***************************************************************************************************************


            lblNazivPartnera.Text = dtPartnera.Rows(0).Item("NazivTvrtke")
            lblOdgoda.Text = My.Resources.ODGODA0 & dtPartnera.Rows(0).Item("Odgoda")
            lblPopustPartnera.Text = My.Resources.POPUST1 & dtPartnera.Rows(0).Item("Rabat") & "%"
            ' nudPopust keeps the partner rebate, which btnPopust passes on to frmPopustTRG.
            nudPopust.Value = dtPartnera.Rows(0).Item("Rabat")

        Catch ex As Exception
            BrisiPartnera()
            Poruka(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Resets every partner field together so the ID, rebate and labels never disagree.
    ''' </summary>
    Public Sub BrisiPartnera()
        nudIDPartnera.Value = 0
        nudPopust.Value = 0
        lblNazivPartnera.Text = ""
        lblPopustPartnera.Text = ""
        lblOdgoda.Text = ""
    End Sub

    ''' <summary>
    ''' Handles grid shortcuts: Esc returns to txtEAN, Delete cancels a line, Ctrl+A and F4 open the
    ''' note dialog for the selected line, and Space toggles Gratis.
    ''' </summary>
    Private Sub dgvKasa_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles dgvKasa.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                dgvKasa.ClearSelection()
                txtEAN.Focus()
                Exit Sub
            End If

            ' Deleting needs permission 201, an open bill with rows and a confirmation; the first
            ' selected row's BrStavke goes to PonistiStavku.
            If e.KeyCode = Keys.Delete Then
                'DOZVOLA ZA BRISANJE STAVKE 
                If Not DozvolaOK(201, myID, True) Then Exit Sub
                If nudIDRacuna.Value = 0 Or dgvKasa.RowCount = 0 Then Exit Sub

                If moj_msgbox(My.Resources.ŽELITE_LI_OBRISATI_ODABRANU_ST, My.Resources.BRISANJE_STAVKE_SA_RAČUNA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                PonistiStavku(dgvKasa.SelectedRows(0).Cells("BrStavke").Value)
            End If

            ' Opens the note dialog for the selected line with chkOtvoreniOpis on, as an extra
            ' item description.
            If Control.ModifierKeys And Keys.Control And e.KeyCode = Keys.A Then

                If nudIDRacuna.Value = 0 Or dgvKasa.RowCount = 0 Then Exit Sub
                txtEAN.Select()

                If dgvKasa.RowCount > 0 Then

                    My.Forms.frmNapomenaTrg.lblTekst.Text = My.Resources.DODATNI_OPIS_ARTIKLA
                    My.Forms.frmNapomenaTrg.btnOdustani.Enabled = True
                    My.Forms.frmNapomenaTrg.nudIDRacuna.Value = nudIDRacuna.Value
                    My.Forms.frmNapomenaTrg.nudBrStavke.Value = dgvKasa.SelectedRows(0).Cells("BrStavke").Value
                    My.Forms.frmNapomenaTrg.chkOtvoreniOpis.Checked = True
                    My.Forms.frmNapomenaTrg.ShowDialog()

                End If
            End If

            ' Same dialog as Ctrl+A but titled as a bill-line note and with chkOtvoreniOpis off.
            If e.KeyCode = Keys.F4 Then

                If nudIDRacuna.Value = 0 Or dgvKasa.RowCount = 0 Then Exit Sub
                txtEAN.Select()

                If dgvKasa.RowCount > 0 Then

                    My.Forms.frmNapomenaTrg.lblTekst.Text = My.Resources.NAPOMENA_NA_RAČUNU_STAVKE
                    My.Forms.frmNapomenaTrg.btnOdustani.Enabled = True
                    My.Forms.frmNapomenaTrg.nudIDRacuna.Value = nudIDRacuna.Value
                    My.Forms.frmNapomenaTrg.nudBrStavke.Value = dgvKasa.SelectedRows(0).Cells("BrStavke").Value
                    My.Forms.frmNapomenaTrg.chkOtvoreniOpis.Checked = False
                    My.Forms.frmNapomenaTrg.ShowDialog()

                End If
            End If

            ' Only when 11Gratis is "1", each row whose Gratis cell is selected is flipped, and
            ' OznaciGratis receives the new state with that row's ID and BrStavke.
            If e.KeyCode = Keys.Space Then
                If GetSetting(myEXEname, "Param", "11Gratis", "0") = "1" Then
                    If dgvKasa.RowCount > 0 Then
                        For i = 0 To dgvKasa.Rows.Count - 1
                            If dgvKasa.Rows(i).Cells("Gratis").Selected Then

                                If dgvKasa.Rows(i).Cells("Gratis").Value = False Then
                                    dgvKasa.Rows(i).Cells("Gratis").Value = True
                                    OznaciGratis(True, dgvKasa.Rows(i).Cells("ID").Value, dgvKasa.Rows(i).Cells("BrStavke").Value)
                                Else
                                    dgvKasa.Rows(i).Cells("Gratis").Value = False
                                    OznaciGratis(False, dgvKasa.Rows(i).Cells("ID").Value, dgvKasa.Rows(i).Cells("BrStavke").Value)
                                End If
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
