' Lists receipts in the dgvGlave grid and lets the operator cancel (storno) a selected one, or
' leave to another form via OK or Escape. Load sets visibility, layout and colours from GetSetting
' values and DozvolaOK permission checks, then calls Prikaz. btnStorno_Click runs a chain of
' guards, each exiting early: closed business unit, no open fiscal day, a negative amount under
' the Drzava setting, the operator ID, permission, no selection, an already cancelled receipt and
' the user's confirmation. It then cancels through StornirajRacun for fiscal printers 1, 3 and 4,
' or through Storno with an optional reason. chkFunk chooses the form btnOK opens, and it is
' cleared only after that choice, since btnOK shows the next form before calling Close.
Partial Public Class frmMojiRacuniZaklj_1024
    Inherits System.Windows.Forms.Form

    Private Sub frmMojiRacuniZaklj_1024_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        chkFunk.Checked = False
    End Sub

    Private Sub frmMojiRacuniZaklj_1024_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape goes through btnOK_Click so it navigates exactly as the OK button does; any
            ' exception from that navigation is swallowed.
            If e.KeyCode = Keys.Escape Then Me.btnOK_Click(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMojiRacuniZaklj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Rezolucija()

        cboVrsta.SelectedIndex = 0

        Dim dtOperateri As DataTable
        ' The inner join lists only operators who are the Operater of at least one MPRGlava row,
        ' and UNION removes the duplicate rows an operator with several receipts would give; the
        ' extra row with ID 0 is the all-cashiers entry.
        dtOperateri = SelectResult("Select 0 as ID, '_SVI BLAGAJNICI' as Ime from Operateri union select Operateri.ID, ImeOperatera from Operateri inner join MPRGlava on Operateri.id = MPRGlava.Operater order by Ime", False, Nothing)

        With cboKonobar
            .ValueMember = "ID"
            .DisplayMember = "Ime"
            .DataSource = dtOperateri
        End With
        ' Permission 257 controls both filter combos, while permission 268 separately controls the
        ' amount panel.
        cboKonobar.Visible = DozvolaOK(257, myID, False)
        cboVrsta.Visible = DozvolaOK(257, myID, False)
        PanelIznos.Visible = DozvolaOK(268, myID, False)

        If GetSetting(myEXEname, "Param", "NacinRada", "0") = ("2") Then lblEsc.Visible = True Else lblEsc.Visible = False

        ' HEXBrRacuna picks exactly one of the two receipt-number columns to show: BrojHEX when it
        ' is 1, Broj otherwise.
        If GetSetting(myEXEname, "Param", "HEXBrRacuna", "0") = ("1") Then dgvGlave.Columns("Broj").Visible = False : dgvGlave.Columns("BrojHEX").Visible = True Else dgvGlave.Columns("Broj").Visible = True : dgvGlave.Columns("BrojHEX").Visible = False


        ' When linked to a telephone exchange, the Play column and WMP player appear, and room is
        ' made by narrowing Operater from 400 to 320 and cboVrsta from 490 to 279 wide.
        If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
            dgvGlave.Columns("Play").Visible = True
            dgvGlave.Columns("Operater").Width = 320
            cboVrsta.Size = New Size(279, 32)
            WMP.Visible = True
        Else

            dgvGlave.Columns("Play").Visible = False
            dgvGlave.Columns("Operater").Width = 400
            cboVrsta.Size = New Size(490, 32)
            WMP.Visible = False
        End If

        ' On a fiscal register that has not been switched over (KasaPrebacena False), printer type
        ' 6 keeps the copy and R1 buttons and relabels R1 to send to the fiscal printer; any other
        ' printer type hides both.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then

            btnVirman.Text = My.Resources.PROMJENI_PLAĆANJE

            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") <> 6 Then
                btnKopija.Visible = False
                btnR1.Visible = False
            Else
                btnR1.Text = "Pošalji u fiskalni printer"
            End If

        Else

            btnVirman.Text = My.Resources.VIRMAN

        End If


        ' This recolours only direct children of the form and one level inside group boxes and
        ' panels, so controls nested deeper keep their colours; it also hides Stol and sets Iznos
        ' to 276, overriding the 250 set by Rezolucija.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = ("0") Then

            Me.BackColor = Color.LightSteelBlue

            Dim myControl As Object
            For Each myControl In Me.Controls

                If TypeOf myControl Is Label Or TypeOf myControl Is Button Or TypeOf myControl Is CheckBox Then
                    myControl.forecolor = Color.MidnightBlue

                ElseIf TypeOf myControl Is GroupBox Or TypeOf myControl Is Panel Then
                    Dim myControlVrhovni As Object

                    For Each myControlVrhovni In myControl.controls

                        myControlVrhovni.forecolor = Color.MidnightBlue

                    Next
                End If

            Next

            btnStorno.UseVisualStyleBackColor = True
            chkKonobar_Placanje.UseVisualStyleBackColor = True
            btnKopija.UseVisualStyleBackColor = True
            btnR1.UseVisualStyleBackColor = True
            btnVirman.UseVisualStyleBackColor = True
            btnOK.UseVisualStyleBackColor = True

            GroupBox2.BackColor = Color.LightSteelBlue
            GroupBox3.BackColor = Color.LightSteelBlue
            PanelIznos.BackColor = Color.LightSteelBlue


            dgvGlave.Columns("Stol").Visible = False
            dgvGlave.Columns("Iznos").Width = 276

        End If

        ' Prikaz is called only after every column, filter and visibility setting above has been
        ' applied.
        Prikaz()

    End Sub

    ''' <summary>
    ''' Runs only when RezolucijaW is at least 1366: widens the form to 1366 and centres it in the
    ''' primary working area, e.g. a 1920-wide area gives Left = (1920 - 1366) / 2 = 277; Load may
    ''' later override these column widths.
    ''' </summary>
    Sub Rezolucija()

        If RezolucijaW < 1366 Then
            Exit Sub

        End If

        Me.Width = 1366


        dgvGlave.Columns("Broj").Width = 175
        dgvGlave.Columns("Sat").Width = 200
        dgvGlave.Columns("Stol").Width = 230
        dgvGlave.Columns("Iznos").Width = 250

        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' In NacinRada 0 the form always returns to frmIzbornik and chkFunk is ignored; otherwise
        ' a checked chkFunk opens frmKasaUgo_1024 and an unchecked one opens frmOstaleFunkcije.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = ("0") Then
            frmIzbornik.Show()
            Me.Close()
            Exit Sub

        End If

        If chkFunk.Checked = False Then
            frmOstaleFunkcije.Show()
            Me.Close()

        ElseIf chkFunk.Checked Then
            frmKasaUgo_1024.Show()
            Me.Close()

        End If

    End Sub


    Private Sub btnStorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStorno.Click

        If MTZatvoreno(CLng(GetSetting(myEXEname, "Param", "MT", "1"))) Then moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) : Exit Sub

        ' DateSerial(2000, 1, 1) marks that no fiscal day is open; the check below relies on
        ' DatumZBO returning exactly this date in that case.
        Dim DatumZBO As Date = DateSerial(2000, 1, 1)

        DatumZBO = modPCKasa.DatumZBO()

        If DatumZBO = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            Exit Sub

        End If


        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And KasaPrebacena = False Then
            ' With Drzava 1 on a register not switched over, a selected receipt whose Iznos is
            ' below zero cannot be cancelled.
            If dgvGlave.SelectedRows.Count > 0 AndAlso dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
                Call moj_msgbox("NE MOŽETE STORNIRATI OVAJ RAČUN !!!", My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' Operator ID 99999999 leaves without any message.
        If myID = 99999999 Then
            Exit Sub
        End If
        ' Cancelling needs permission 348 in NacinRada 0 and permission 234 in every other mode.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = ("0") Then
            If DozvolaOK(348, myID, True) = False Then
                Exit Sub
            End If

        Else
            If DozvolaOK(234, myID, True) = False Then
                Exit Sub
            End If
        End If

        If dgvGlave.SelectedRows.Count = 0 Then
            Call Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If


        Dim dtStorno As DataTable
        dtStorno = Nothing
        ' The Storno flag is read from MPRGlava rather than from the grid, so a receipt cancelled
        ' since the grid was loaded is still caught. MPRGlava has no IDOrg column: a closed
        ' receipt's ID is the IDOrg it had in RacuniG.
        dtStorno = SelectResult("Select Storno, ID as IDOrg from MPRGlava where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)

        ' Any non-zero Storno value counts as already cancelled.
        If dtStorno.Rows(0).Item("Storno") <> 0 Then
            Call moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_VEĆ_STORNIRA, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.STORNO_RAČUNA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        ' Fiscal printers 1, 3 and 4 cancel through StornirajRacun with the IDOrg read above and
        ' then refresh via Prikaz, so they skip the reason prompt and the Storno call.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Or _
            GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Or _
            GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then

                StornirajRacun(CLng(dtStorno.Rows(0).Item("IDOrg")))
                Prikaz()
                Exit Sub
            End If
        End If

        Dim Razlog As String = ""
        ' A reason is required only when ObavezanRazlogStornoRacuna is 1, and an empty result from
        ' the picker aborts; otherwise Razlog stays empty.
        If GetSetting(myEXEname, "Param", "ObavezanRazlogStornoRacuna", "0") = "1" Then
            Razlog = frmFindRazloziStornoRacuna.FindRazloziStornoRacuna()
            If Razlog = "" Then
                Call moj_msgbox(My.Resources.RAZLOG_STORNO_RAČUNA_JE_OBAVEZ, My.Resources.RAZLOG_STORNO_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' Storno gets the grid's receipt ID and its amount as Decimal; this path does not call
        ' Prikaz afterwards.
        Storno(CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), CDec(dgvGlave.SelectedRows(0).Cells("Iznos").Value), False, Razlog, Nothing, True)

    End Sub


End Class
