''' <summary>
''' Collects either a date range or a single number in txtZ, then on OK takes one of three paths. It
''' can run ObracunKase once for one Z value, which is typed in or looked up in MprGlava from a lone
''' From date. It can run ObracunKase once per Godina/Z pair found in the range when
''' chkIspisiSvakiDanPosebno is ticked. Otherwise it sends the whole range to a FiskalniIspis
''' routine, IspisObracunaA4 or ObracunKase, chosen by registry settings. The date buttons and
''' LostFocus handlers reformat entries to dd.MM.yyyy through IzrDatum, and the OK branches depend
''' on this by testing for a length of 10 characters. Registry values under myEXEname/Param drive
''' both the layout at Load and the OK dispatch.
''' </summary>
Public Class frmPeriodicniObracun

    ''' <summary>
    ''' A "0" in lblTrgovina returns to frmOstaleFunkcije and any other value to frmObracun;
    ''' btnOK_Click uses the same rule when it closes, and Esc reaches this handler through the form
    ''' KeyDown handler.
    ''' </summary>
    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        If lblTrgovina.Text = "0" Then frmOstaleFunkcije.Show() Else frmObracun.Show()
        Me.Close()
    End Sub

    Private Sub btnOd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOd.Click

        ' NumDatum supplies the raw entry, and the date from IzrDatum is reformatted as
        ' dd.MM.yyyy, so 5 March 2024 becomes "05.03.2024", exactly the 10 characters btnOK_Click
        ' checks for.
        txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0, False, False)
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")

    End Sub

    Private Sub btnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDo.Click

        ' Works like btnOd_Click but fills txtDo; leaving txtDo empty while txtOd holds 10
        ' characters is what makes btnOK_Click treat the input as a single day.
        txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0, False, False)
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")

    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        ' Choosing a number clears and disables both date boxes, and btnOK_Click tests txtZ before
        ' any date, so the number takes precedence.
        txtOd.Text = "" : txtOd.Enabled = False
        txtDo.Text = "" : txtDo.Enabled = False
        txtZ.Text = frmKolicina.Num(False, My.Resources.BROJ_OBRAČUNA, False, 0, False, False, False, -1, -1, False)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            Dim dtMPRGlava As DataTable = Nothing
            ' The single-run branch is taken when a number is present, or when only a 10-character
            ' From date is given with no To date and no number; for example txtOd "05.03.2024",
            ' txtDo "" and txtZ "" enter here.
            If (txtZ.Text <> "" Or (txtZ.Text = "" And txtDo.Text = "" And Len(txtOd.Text) = 10)) Then                 'Ovdje se obračunava samo jedan z

                ' Both per-day options are reset, since this branch makes at most one ObracunKase
                ' call and does not read them.
                chkRazdvojiPrometPoDanima.Checked = False
                chkIspisiSvakiDanPosebno.Checked = False
                If ((txtDo.Text = "") And (txtOd.Text <> "")) Then
                    ' Finds the distinct Z values in MprGlava for the MT and Kasa stored in the
                    ' registry (default 0) on the From day; CONVERT style 101 followed by the cast
                    ' back to DateTime drops the time part, so every row on that date matches.
                    dtMPRGlava = SelectResult("Select Z from MprGlava where MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and cast(CONVERT(varchar,Datum,101)as DateTime) = '" & Format(CDate(txtOd.Text), "yyyy-MM-dd") & "' group by Z", False, Nothing)
                    ' Zero rows or more than one distinct Z stop with a message; only a day with
                    ' exactly one Z goes on, setting nudGodina to the From year and txtZ to that
                    ' Z.
                    If dtMPRGlava.Rows.Count = 0 Then Poruka(My.Resources.NEMA_PROMETA_ZA_ODABRANI_DATUM) : Exit Sub
                    If dtMPRGlava.Rows.Count > 1 Then Poruka(My.Resources.VIŠE_OBRAČUNA_U_ODABRANOM_DATU) : Exit Sub
                    nudGodina.Value = Year(CDate(txtOd.Text))
                    txtZ.Text = dtMPRGlava.Rows(0).Item("Z")
                End If
                ' txtZ must be numeric whether it was typed or looked up, because CInt below would
                ' otherwise throw.
                If Not IsNumeric(txtZ.Text) Then
                    Poruka(My.Resources.POGREŠAN_UNOS_BROJA_Z) : Exit Sub
                Else
                    ' Calls to poruka_radim with False and then True bracket ObracunKase, and
                    ' DoEvents processes pending UI messages before the call starts; the Catch
                    ' block closes the bracket if the call fails.
                    poruka_radim(False, "", "")
                    My.Application.DoEvents()
                    ObracunKase(CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), CInt(txtZ.Text), "01011000", "01011000", False, CInt(nudGodina.Value), False, False, "", False, chkRazdvojiVirmane.Checked)
                    poruka_radim(True, "", "")
                End If
            ElseIf (txtZ.Text = "") And (chkIspisiSvakiDanPosebno.Checked = True) Then             'Po ovom dijelu se obračunava svaki dan posebno (Z) 
                Me.chkRazdvojiPrometPoDanima.Checked = False
                If Len(txtOd.Text) <> 10 Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD) : Exit Sub
                If Len(txtDo.Text) <> 10 Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO) : Exit Sub
                If Not IsNumeric(txtOd.Text) Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD) : Exit Sub
                If Not IsNumeric(txtDo.Text) Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO) : Exit Sub
                ' BETWEEN covers the From day from 00:00:00 to the To day at 23:59:59, so
                ' 01.03.2024 to 03.03.2024 becomes '2024-03-01 00:00:00' to '2024-03-03 23:59:59';
                ' grouping and ordering by Godina,Z gives one row per distinct pair, in ascending
                ' order, each carrying its own Godina.
                Dim dtGodine As DataTable = SelectResult(" Select Godina,Z from MprGlava where MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")) & " AND Datum BETWEEN '" & Format(CDate(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(CDate(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' group by Godina,Z ORDER BY Godina,Z", False, Nothing)
                If dtGodine.Rows.Count = 0 Then Poruka(My.Resources.NEMA_PROMETA_ZA_ODABRANI_PERIO) : Exit Sub
                ' ObracunKase runs once per row, and each call has its own poruka_radim bracket.
                For i = 0 To dtGodine.Rows.Count - 1
                    poruka_radim(False, "", "")
                    My.Application.DoEvents()
                    ObracunKase(CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), dtGodine.Rows(i).Item("Z"), "01011000", "01011000", False, dtGodine.Rows(i).Item("Godina"), False, False, "", False, chkRazdvojiVirmane.Checked)
                    poruka_radim(True, "", "")
                Next
            Else
                ' This range branch is reached when there is no number, the per-day option is
                ' unticked, and either txtDo is filled or txtOd is not 10 characters long.
                If Len(txtOd.Text) <> 10 Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD) : Exit Sub
                If Len(txtDo.Text) <> 10 Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO) : Exit Sub
                If Not IsNumeric(txtOd.Text) Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD) : Exit Sub
                If Not IsNumeric(txtDo.Text) Then Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO) : Exit Sub
                ' When FiskalnaBlagajna is "1" and KasaPrebacena is false, FiskalniPrinter picks
                ' the FiskalniIspis routine; "0" and "7" both use the _0 routine, and any other
                ' value prints nothing while the form still closes.
                If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And Not (KasaPrebacena) Then
                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_0(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_1(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_2(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_3(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_4(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_5(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_6(CDate(txtOd.Text), CDate(txtDo.Text))
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                        FiskalniIspisPeriodicniObracunPoDatumu_0(CDate(txtOd.Text), CDate(txtDo.Text))
                    End If
                Else
                    ' When IspisRacunaA4 is "1", IspisObracunaA4 takes the range; otherwise
                    ' ObracunKase runs once for the whole range and receives
                    ' chkRazdvojiPrometPoDanima.
                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        IspisObracunaA4(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), 2, CDate(txtOd.Text), CDate(txtDo.Text))
                    Else
                        poruka_radim(False, "", "")
                        My.Application.DoEvents()
                        ObracunKase(CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), 999999999, CDate(txtOd.Text), CDate(txtDo.Text), False, 0, False, False, "", chkRazdvojiPrometPoDanima.Checked, chkRazdvojiVirmane.Checked)
                        poruka_radim(True, "", "")
                    End If
                End If

            End If

            ' Only reached when no branch hit Exit Sub; validation messages leave the form open so
            ' the input can be corrected.
            If lblTrgovina.Text = "0" Then frmOstaleFunkcije.Show() Else frmObracun.Show()
            Me.Close()

        Catch ex As Exception
            ' Closes any poruka_radim indicator left open by a failed call before the error is
            ' shown, and the form stays open.
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_PERIODIČNOG_ & vbNewLine & vbNewLine & ex.Message, My.Resources.PERIODIČNI_OBRAČUN, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub txtOd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOd.KeyDown
        ' Enter (key code 13) is turned into Tab, so the focus moves to the next control.
        If e.KeyCode = 13 Then System.Windows.Forms.SendKeys.Send(Chr(9))
    End Sub
    Private Sub txtOd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOd.LostFocus
        ' Only text of 10 or more characters is normalized through IzrDatum; shorter partial
        ' entries are left as typed.
        If Not Len(txtOd.Text) < 10 Then txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub txtDo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDo.KeyDown
        If e.KeyCode = 13 Then System.Windows.Forms.SendKeys.Send(Chr(9))
    End Sub
    Private Sub txtDo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDo.LostFocus
        If Not Len(txtDo.Text) < 10 Then txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub
    Private Sub txtZ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZ.KeyDown
        If e.KeyCode = 13 Then System.Windows.Forms.SendKeys.Send(Chr(9))
    End Sub

    Private Sub frmPeriodicniObracun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' F4 (115) acts as OK and Esc (27) as Nazad, matching the lblF4 and lblEsc hints shown
            ' in NacinRada mode 2; exceptions from these calls are discarded here.
            If e.KeyCode = 115 Then btnOK_Click(sender, e)
            If e.KeyCode = 27 Then btnNazad_Click(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPeriodicniObracun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' The borderless form becomes 80% of 685x505, which is 548x404; the rounded region below
        ' is built from these values, so it must come after them.
        Me.Height = 505 * 0.8
        Me.Width = 685 * 0.8
        'Promjena oblika prozora
        Dim Path As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
        ' Traces a rounded rectangle clockwise from the top left, using a 40x40 bounding box for
        ' each corner arc, and the Region then clips the window to that shape.
        Path.StartFigure()
        Path.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        Path.AddLine(40, 0, Me.Width - 40, 0)
        Path.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        Path.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        Path.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        Path.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        Path.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        Path.CloseFigure()
        Me.Region = New System.Drawing.Region(Path)

        ' The form starts with no number and the current year.
        txtZ.Clear()
        nudGodina.Value = Date.Now.Year

        ' btn_BH_PosaljiUPrinter is shown only when FiskalnaBlagajna is "1" and FiskalniPrinter is
        ' 6, the same value that selects the _6 routine in btnOK_Click.
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6) Then
            btn_BH_PosaljiUPrinter.Visible = True
        Else
            btn_BH_PosaljiUPrinter.Visible = False
        End If

        ' The two NacinRada reads use different defaults ("1" here, "0" below), so when no value
        ' is stored neither the colour change nor the key hints apply.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = System.Drawing.Color.LightSteelBlue
        End If
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
            lblF4.Visible = True
        Else
            lblEsc.Visible = False
            lblF4.Visible = False
        End If
        ' Under the same condition that routes the range branch to the FiskalniIspis routines, the
        ' number controls are hidden and only the date inputs remain.
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena) Then
            lblZ.Visible = False
            txtZ.Visible = False
            btnZ.Visible = False
        End If
    End Sub
    Private Sub nudGodina_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudGodina.KeyDown
        If e.KeyCode = 13 Then System.Windows.Forms.SendKeys.Send(Chr(9))
    End Sub

    Private Sub nudGodina_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudGodina.ValueChanged

    End Sub


    Private Sub chkRazdvojiPrometPoDanima_CheckedChanged(sender As Object, e As EventArgs) Handles chkRazdvojiPrometPoDanima.CheckedChanged
        ' The two per-day checkboxes exclude each other; clearing the other box raises its handler
        ' with Checked false, which ends the chain.
        If chkRazdvojiPrometPoDanima.Checked Then
            chkIspisiSvakiDanPosebno.Checked = False
        End If
    End Sub

    Private Sub chkIspisiSvakiDanPosebno_CheckedChanged(sender As Object, e As EventArgs) Handles chkIspisiSvakiDanPosebno.CheckedChanged
        If chkIspisiSvakiDanPosebno.Checked Then
            chkRazdvojiPrometPoDanima.Checked = False
        End If
    End Sub

    Private Sub btn_BH_PosaljiUPrinter_Click(sender As Object, e As EventArgs) Handles btn_BH_PosaljiUPrinter.Click
        Try
            ' An empty or non-numeric txtZ makes CInt throw, and the message is shown in the box
            ' below.
            IN2_ZakljuciBlagajnu(CInt(txtZ.Text))
        Catch ex As Exception
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
End Class
