' Checks and settles the open order on this form, and handles four layer buttons. FunkGotovina
' checks permissions, an open fiscal date, that items exist and staff working and rest hours. It
' then prints the configured number of order copies, settles everything through naplati_sve and
' moves to the screen chosen by settings. FunkReklamacija runs only when the Drzava setting is
' "1". With fiscal printer setting "6" it reverses a receipt found by its transaction number
' through Storno; otherwise it repeats the settlement flow with a changed argument set. The layer
' buttons share one recolouring handler, and each button's Click passes its number to Postavi.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "FiskalnaBlagajna"
    Private Sub FunkGotovina()
        ' A failed DozvolaOK check for 226 exits before any other check runs.
        If Not DozvolaOK(226, myID, True) Then Exit Sub
        'provjera fiskalnog datuma
        Dim RadniDatum As Date = DateSerial(2000, 1, 1)
        ' The 1 Jan 2000 start value acts only as a sentinel: if DatumZBO returns that same date,
        ' no fiscal date counts as open, so the message is shown and nothing is settled.
        RadniDatum = DatumZBO()
        If RadniDatum = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.Fiskalni_datum_nije_otvoren0, My.Resources.Otvaranje_dana0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        'kraj provjere fiskalnog datuma
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub 'Nema stavki
        'provjera radnog vremena
        If GetSetting(myEXEname, "Param", "UpozoriNaRadnoVrijemeMT", "0") = "1" Then
            ' This check applies only when UpozoriNaRadnoVrijemeMT is "1" and is only a warning:
            ' Yes continues to settlement and No aborts.
            If Not RadnoVrijemeMT() Then
                If moj_msgbox(My.Resources.RADNO_VRIJEME_VAŠE_POSLOVNICE_ & vbNewLine & vbNewLine & My.Resources.ŽELITE_LI_ZAKLJUČITI_RAČUN, My.Resources.PROVJERA_RADNOG_VREMENA_POSLOV, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub
            End If
        End If
        ' The overtime message is always shown when RadnoVrijemeOperatera fails. The order can
        ' still be closed only if the user holds permission 338; otherwise a second message is
        ' shown and the method stops.
        If Not RadnoVrijemeOperatera() Then
            moj_msgbox(My.Resources.DJELATNIK_RADI_VIŠE_SATI_OD_DE, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If Not DozvolaOK(338, myID, False) Then
                moj_msgbox(My.Resources.DJELATNIK_RADI_VIŠE_SATI_OD_DE & vbNewLine & vbNewLine & My.Resources.NEMATE_OVLASTI_ZA_ZAKLJUČENJE_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Same pattern as the overtime check, for rest hours, gated by permission 339.
        If Not SatiOdmoraOperatera() Then
            moj_msgbox(My.Resources.DJELATNIK_RADI_U_VRIJEME_ODMOR, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If Not DozvolaOK(339, myID, False) Then
                moj_msgbox(My.Resources.DJELATNIK_RADI_U_VRIJEME_ODMOR & vbNewLine & vbNewLine & My.Resources.NEMATE_OVLASTI_ZA_ZAKLJUČENJE_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        'kraj provjere radnog vremena
        myStol = lblStol.Text
        myBrojNarudzbe = lblNarudzba.Text
        myKopija = False
        myImeOperatera = myName

        ' CInt throws on a non-numeric setting. A value of 0 or less makes the loop below run zero
        ' times, so no copy is printed.
        Dim BrojPrimjerka As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))

        ' With BrojPrimjerka = 3, copy 1 has myKopija False and copies 2 and 3 have True. The
        ' third print argument is True only on i = 3, the last pass. With the default 1, the
        ' single pass is both the original and the last one.
        For i = 1 To BrojPrimjerka
            If i > 1 Then
                myKopija = True
            Else
                myKopija = False
            End If
            ' The RAW setting is read again on every pass and picks which print routine handles
            ' that copy.
            If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                If i = BrojPrimjerka Then
                    PrintNarudzbeRAW(0, 0, True, False, False)
                Else
                    PrintNarudzbeRAW(0, 0, False, False, False)
                End If
            Else
                If i = BrojPrimjerka Then
                    PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", False)
                Else
                    PrintNarudzbe(myMT, myKasa, myStol, 0, False, False, "", False)
                End If
            End If
        Next


        Dim strIdentification As String = ""
        ' Expects a VrstePlacanja row with ID 0 to exist, because Rows(0) is read without a count
        ' check.
        Dim dtVP As DataTable = SelectResult("Select ObaveznaIdentifikacija from VrstePlacanja where ID = 0", False, Nothing)
        ' When identification is not required, an empty identification is passed. Otherwise the
        ' user must enter one, and an empty answer cancels the settlement after the copies have
        ' already printed.
        If dtVP.Rows(0).Item("ObaveznaIdentifikacija") = False Then
            ' naplati_sve runs only when update_kolicina_za_naplatu returns True. The table,
            ' sub-table tag, location, till, operator, loyalty card and mPorez2 are passed with
            ' it.
            If update_kolicina_za_naplatu() Then
                naplati_sve(0, lblStol.Text, "", False, False, Nothing, "", btn_podstol_all.Tag, myMT, myKasa, myID, lbl_loyalty_card.Text, mPorez2, -1, 0, False, 0D, False, False)
            End If
        Else
            strIdentification = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, False, False)
            If strIdentification = "" Then Exit Sub
            If update_kolicina_za_naplatu() Then
                naplati_sve(0, lblStol.Text, strIdentification, False, False, Nothing, "", btn_podstol_all.Tag, myMT, myKasa, myID, lbl_loyalty_card.Text, mPorez2, -1, 0, False, 0D, False, False)
            End If
        End If

        ' The loyalty card label is cleared whether or not the settlement ran.
        lbl_loyalty_card.Text = ""

        PosDisp("", lblIznos.Text, "", "", My.Resources.GOTOVINA0, False)
        ' Settings are tried in this order: PrijavaSvakiRacun goes to login, BezStolova stays on
        ' this form and reloads the same table, GrafickiPrikazStolova opens the table plan, and
        ' anything else opens frmStol with the operator name. Every branch resets fnParking.
        If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", "0") = "1" Then
            fnParking = False
            frmLoginUGO.Show()
            Me.Close()
        Else
            If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                fnParking = False
                Prikaz()
                PrikažiStol(lblStol.Text, "", "", False, False, -1)
            Else
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    fnParking = False
                    frmPlanStolova.Show()
                    Me.Close()
                Else
                    fnParking = False
                    frmStol.lblDjelatnik.Text = myName
                    frmStol.Show()
                    Me.Close()
                End If
            End If
        End If
        ' Runs on every path that gets this far, including the ones that have already called
        ' Me.Close.
        ProvjeriVerziju(True, False, False)
    End Sub
#End Region
#Region "FiskalnaBlagajna"
    Private Sub FunkReklamacija()
        ' Nothing below runs unless Drzava is "1", not even the permission check.
        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "1" Then Exit Sub 'SLO
        If Not DozvolaOK(226, myID, True) Then Exit Sub
        ' Printer setting "6" skips the order flow and reverses an existing receipt. The number
        ' entered is converted with CInt, and 0 cancels.
        If GetSetting(myEXEname, "Param", "Fiskalniprinter", "0") = "6" Then
            Dim iRacunID As Integer = CInt(frmKolicina.Num(False, "Fiskalni račun", False, 0D, False, False, False, -1L, -1D, True))
            If iRacunID = 0 Then Exit Sub
            Dim SlipGlavaRac As Boolean = False
            Dim dt As DataTable
            ' RacuniG is searched first and MprGlava only if nothing matched. SlipGlavaRac records
            ' which table matched, so the sum is read from the matching payments table: RacuniP
            ' for RacuniG and MprPlacanja for MprGlava. Only the first matching ID is used.
            dt = SelectResult("select id from RacuniG where MOL_BrojTransakcije=" & iRacunID, False, Nothing)
            If dt.Rows.Count = 0 Then
                SlipGlavaRac = True
                dt = SelectResult("Select ID from MprGlava where MOL_BrojTransakcije=" & iRacunID, False, Nothing)
                If dt.Rows.Count = 0 Then
                    Poruka("NEPOSTOJEĆI RAČUN !")
                    Exit Sub
                End If
            End If
            Dim ID As Long = dt.Rows(0).Item("id")
            ' The sum of all payment amounts for that ID becomes the amount passed to Storno,
            ' together with the flag naming the source table.
            dt = SelectResult("select sum(iznos) uk from " & IIf(SlipGlavaRac, "MprPlacanja ", "RacuniP ") & " where id=" & ID, False, Nothing)
            Storno(ID, CDec(dt.Rows(0).Item("uk")), False, False, Nothing, SlipGlavaRac)
        Else
            'provjera fiskalnog datuma
            Dim RadniDatum As Date = DateSerial(2000, 1, 1)
            ' This branch repeats the FunkGotovina flow with these differences: no working-hours
            ' checks, the display update comes before printing, and the loyalty label is not
            ' cleared. ProvjeriVerziju is not called either.
            RadniDatum = DatumZBO()
            If RadniDatum = DateSerial(2000, 1, 1) Then
                moj_msgbox(My.Resources.Fiskalni_datum_nije_otvoren0, My.Resources.Otvaranje_dana0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            'kraj provjere fiskalnog datuma
            If dgvKasaUgo.Rows.Count = 0 Then Exit Sub 'Nema stavki
            ' The customer display is updated before printing and settlement, using the same
            ' amount label and resource text as FunkGotovina.
            PosDisp("", lblIznos.Text, "", "", My.Resources.GOTOVINA0, False)
            myStol = lblStol.Text
            myBrojNarudzbe = lblNarudzba.Text
            myKopija = False
            myImeOperatera = myName
            Dim BrojPrimjerka As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))

            ' Copy numbering and last-copy flag follow the same rule as in FunkGotovina.
            For i = 1 To BrojPrimjerka
                If i > 1 Then
                    myKopija = True
                Else
                    myKopija = False
                End If
                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    If i = BrojPrimjerka Then
                        PrintNarudzbeRAW(0, 0, True, False, False)
                    Else
                        PrintNarudzbeRAW(0, 0, False, False, False)
                    End If
                Else
                    If i = BrojPrimjerka Then
                        PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", False)
                    Else
                        PrintNarudzbe(myMT, myKasa, myStol, 0, False, False, "", False)
                    End If
                End If
            Next


            Dim strIdentification As String = ""
            Dim dtVP As DataTable = SelectResult("Select ObaveznaIdentifikacija from VrstePlacanja where ID = 0", False, Nothing)
            If dtVP.Rows(0).Item("ObaveznaIdentifikacija") = False Then
                If update_kolicina_za_naplatu() Then
                    ' Unlike FunkGotovina, the fifth argument is True and the literal "1" replaces
                    ' mPorez2. The remaining arguments are unchanged.
                    naplati_sve(0, lblStol.Text, "", False, True, Nothing, "", btn_podstol_all.Tag, myMT, myKasa, myID, lbl_loyalty_card.Text, "1", -1, 0, False, 0D, False, False)
                End If
            Else
                strIdentification = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, False, False)
                If strIdentification = "" Then Exit Sub
                If update_kolicina_za_naplatu() Then
                    naplati_sve(0, lblStol.Text, strIdentification, False, True, Nothing, "", btn_podstol_all.Tag, myMT, myKasa, myID, lbl_loyalty_card.Text, "1", -1, 0, False, 0D, False, False)
                End If
            End If

            ' Screen selection after settlement follows the same setting order as in FunkGotovina.
            If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", "0") = "1" Then
                fnParking = False
                frmLoginUGO.Show()
                Me.Close()
            Else
                If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                    fnParking = False
                    Prikaz()
                    PrikažiStol(lblStol.Text, "", "", False, False, -1)
                Else
                    If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                        fnParking = False
                        frmPlanStolova.Show()
                        Me.Close()
                    Else
                        fnParking = False
                        frmStol.lblDjelatnik.Text = myName
                        frmStol.Show()
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub

#End Region
    ''' <summary>
    ''' One handler serves all four buttons and fires for both the button being unchecked and the
    ''' one being checked. The first checked button in the order 1 to 4 decides the colours, so both
    ''' calls produce the same result.
    ''' </summary>
    Private Sub rbLayer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLayer1.CheckedChanged, rbLayer2.CheckedChanged, rbLayer3.CheckedChanged, rbLayer4.CheckedChanged
        If rbLayer1.Checked = True Then
            ' The checked button gets the light background with dark text, and the other three get
            ' the inverse pair. Each branch sets all eight colours, so no earlier colour is left
            ' behind.
            rbLayer1.BackColor = Color.FromArgb(255, 255, 192)
            rbLayer1.ForeColor = Color.FromArgb(64, 0, 0)
            rbLayer2.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer2.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer3.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer3.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer4.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer4.ForeColor = Color.FromArgb(255, 255, 192)
        ElseIf rbLayer2.Checked = True Then
            rbLayer2.BackColor = Color.FromArgb(255, 255, 192)
            rbLayer2.ForeColor = Color.FromArgb(64, 0, 0)
            rbLayer1.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer1.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer3.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer3.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer4.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer4.ForeColor = Color.FromArgb(255, 255, 192)
        ElseIf rbLayer3.Checked = True Then
            rbLayer3.BackColor = Color.FromArgb(255, 255, 192)
            rbLayer3.ForeColor = Color.FromArgb(64, 0, 0)
            rbLayer1.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer1.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer2.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer2.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer4.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer4.ForeColor = Color.FromArgb(255, 255, 192)
        ElseIf rbLayer4.Checked = True Then
            rbLayer4.BackColor = Color.FromArgb(255, 255, 192)
            rbLayer4.ForeColor = Color.FromArgb(64, 0, 0)
            rbLayer1.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer1.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer2.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer2.ForeColor = Color.FromArgb(255, 255, 192)
            rbLayer3.BackColor = Color.FromArgb(64, 0, 0)
            rbLayer3.ForeColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub
    ''' <summary>
    ''' Click is handled apart from CheckedChanged, so recolouring and the call to Postavi come from
    ''' separate events. Each button passes its own number, 1 to 4.
    ''' </summary>
    Private Sub rbLayer1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLayer1.Click
        Postavi(1)
    End Sub
    Private Sub rbLayer2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLayer2.Click
        Postavi(2)
    End Sub
    Private Sub rbLayer3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLayer3.Click
        Postavi(3)
    End Sub
    Private Sub rbLayer4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLayer4.Click
        Postavi(4)
    End Sub
End Class
