''' <summary>
''' Settlement menu for the cash register: interim settlement, final settlement, periodic settlement
''' and control tape, each behind a DozvolaOK permission check and reachable by both a button and a
''' function key. Both settlement paths first call ProvjeriPlacanja. An unfinished receipt sends the
''' user back to frmKasa on that receipt, and a read error only shows a message. Otherwise the
''' settlement runs and control returns to frmIzbornik. Printer and register behaviour come from
''' GetSetting values under myEXEname, section "Param".
''' </summary>
Public Class frmObracun

    ''' <summary>
    ''' The keys mirror the buttons with the same permission checks: Escape acts as Button1, F4 as
    ''' btnMedjuObracun, F5 as btnObracun, F2 as btnPeriodicniObracun and F3 as btnKontrolnaTraka.
    ''' </summary>
    Private Sub frmObracun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            frmIzbornik.Show() : Me.Close()
        ElseIf e.KeyCode = Keys.F4 Then
            If Not DozvolaOK(211, myID, True) Then Exit Sub

            MedjuObracun()
        ElseIf e.KeyCode = Keys.F5 Then
            If Not DozvolaOK(212, myID, True) Then Exit Sub

            Obracun()
        ElseIf e.KeyCode = Keys.F2 Then
            If Not DozvolaOK(Dozvole.Periodicni_obracun_POS_PC_Kasa, myID, True) Then Exit Sub
            ' Setting the label before Show means the value is already present when the target
            ' form's Load runs.
            frmPeriodicniObracun.lblTrgovina.Text = "1"
            frmPeriodicniObracun.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F3 Then
            If Not DozvolaOK(Dozvole.Kontrolna_traka, myID, True) Then Exit Sub
            frmKontrolnaTraka.lblTrgovina.Text = "1"
            frmKontrolnaTraka.Show()
            Me.Close()
        End If
    End Sub

    Private Sub Obracun()
        ' provjeri da nema neke neplaæene racuna na ovoj kasi
        Dim ID As Long = ProvjeriPlacanja()
        If ID > 0 Then
            moj_msgbox(My.Resources.Resources.Zadnji_račun_nije_ispravno_zak + vbCrLf + _
                       My.Resources.Resources.Nastavite_račun_ili_ga_zaključ, _
                       My.Resources.Resources.Greška_kod_zaključivanja_zadnj, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

            ' Points the till's receipt selector at the unfinished receipt so frmKasa opens on it.
            frmKasa.nudIDRacuna.Value = ID

            ' When FiskalnaBlagajna is "0" (the default when the setting is missing), the open
            ' receipt is reprinted as company header, receipt data and items.
            If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0") Then
                POSIspis(ZaglavljeFirme(-1, False, False, False, False), False, "")
                POSIspis(PodaciRačuna(ID, False, False, False, False, False, False, True), False, "")
                POSIspis(IspisStavkeRačuna(ID, 99999, False, False, "", False, False), False, "")
            End If
            frmKasa.Show() : Me.Close()
        ElseIf ID = -1 Then
            moj_msgbox(My.Resources.Resources.Greška_kod_čitanja_iz_tablica_, My.Resources.Resources.Greška_kod_zaključivanja_zadnj, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        Else
            ' The unsent-receipts dialog is considered only when myFiskalizirano is set and
            ' _prvi_nefiskalizirani_racun differs from 1 Jan 2000. With
            ' ProvjeravajDostupnostInterneta "1", the dialog opens only if a connection is found,
            ' otherwise a warning is shown. With any other value it opens unconditionally.
            If myFiskalizirano Then
                If _prvi_nefiskalizirani_racun <> DateSerial(2000, 1, 1) Then
                    If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
                        If HaveInternetConnection() Then
                            frmNeposlaniFiskalniRacuni.ShowDialog()
                        Else
                            moj_msgbox(My.Resources.Resources.POSTOJE_NE_POSLANI_RAČUNI_U_PO _
                                       , My.Resources.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        frmNeposlaniFiskalniRacuni.ShowDialog()
                    End If
                End If
            End If

            ' Runs after the unsent-receipts block whatever its outcome, including after the
            ' no-connection warning.
            Z_Obračun(False)

            ' Unlike MedjuObracun, this path calls poruka_radim only with True, after the
            ' settlement.
            poruka_radim(True, "", "")
            frmIzbornik.Show() : Me.Close()
        End If
    End Sub

    Private Sub MedjuObracun()
        ' provjeri da nema neke neplaæene racuna na ovoj kasi
        Dim ID As Long = ProvjeriPlacanja()
        If ID > 0 Then
            moj_msgbox(My.Resources.Resources.Zadnji_račun_nije_ispravno_zak + vbCrLf + _
                       My.Resources.Resources.Nastavite_račun_ili_ga_zaključ, _
                       My.Resources.Resources.Greška_kod_zaključivanja_zadnj, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            frmKasa.nudIDRacuna.Value = ID

            If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "0") Then
                POSIspis(ZaglavljeFirme(-1, False, False, False, False), False, "")
                POSIspis(PodaciRačuna(ID, False, False, False, False, False, False, True), False, "")
                POSIspis(IspisStavkeRačuna(ID, 99999, False, False, "", False, False), False, "")
            End If

            frmKasa.Show() : Me.Close()
        ElseIf ID = -1 Then
            moj_msgbox(My.Resources.Resources.Greška_kod_čitanja_iz_tablica_, My.Resources.Resources.Greška_kod_zaključivanja_zadnj, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        Else
            ' poruka_radim(False) plus DoEvents lets the window update before printing starts; the
            ' matching True call follows after printing.
            poruka_radim(False, "", "")
            Application.DoEvents()
            ' `And` evaluates both operands. When KasaPrebacena is True, even a fiscal register
            ' takes the non-fiscal branch.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                ' FiskalniPrinter picks the print routine; values 0–3, 6 and 7 each have one, any
                ' other value prints nothing. Every variant receives "2".
                If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                    FiskalniIspisObracun_0("2")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                    FiskalniIspisObracun_1("2")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                    FiskalniIspisObracun_2("2")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                    FiskalniIspisObracun_3("2")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                    FiskalniIspisObracun_6("2")
                ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                    FiskalniIspisObracun_7("2")
                End If
            Else
                ' IspisRacunaA4 "1" prints an A4 report for the MT and BrKase settings, with
                ' DatumZBO() as both date bounds; otherwise ObracunKase prints it.
                If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                    IspisObracunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), 1, DatumZBO(), DatumZBO())
                Else
                    ' `0 +` a setting string converts it to a number through VB's implicit
                    ' conversion, e.g. "3" becomes 3.
                    ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), 0 + GetSetting(myEXEname, "Param", "BrKase", "0"), 0, "01011000", "01011000", False, 0, False, False, "", False, False)
                End If
            End If
            poruka_radim(True, "", "")
            frmIzbornik.Show() : Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The button handlers repeat the key handlers' permission numbers and actions, so a change to
    ''' one must be made in both.
    ''' </summary>
    Private Sub btnMedjuObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMedjuObracun.Click
        If Not DozvolaOK(211, myID, True) Then Exit Sub

        MedjuObracun()
    End Sub

    Private Sub btnObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObracun.Click
        If Not DozvolaOK(212, myID, True) Then Exit Sub

        Obracun()
    End Sub

    ''' <summary>
    ''' Returns to the menu without any settlement, like Escape.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmIzbornik.Show() : Me.Close()
    End Sub

    Private Sub btnPeriodicniObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodicniObracun.Click
        If Not DozvolaOK(Dozvole.Periodicni_obracun_POS_PC_Kasa, myID, True) Then Exit Sub
        frmPeriodicniObracun.lblTrgovina.Text = "1"
        frmPeriodicniObracun.Show()
        Me.Close()
    End Sub

    Private Sub btnKontrolnaTraka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKontrolnaTraka.Click
        If Not DozvolaOK(Dozvole.Kontrolna_traka, myID, True) Then Exit Sub
        frmKontrolnaTraka.lblTrgovina.Text = "1"
        frmKontrolnaTraka.Show()
        Me.Close()
    End Sub
End Class
