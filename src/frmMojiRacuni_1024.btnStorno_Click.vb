' Cancels the invoice selected in dgvGlave after a chain of guard checks, each of which shows a
' message and exits early when it fails. Once the user confirms, one of two paths runs: in some
' fiscal-printer modes the work is handed to StornirajRacun; otherwise Storno is called with the
' negated amount. When the invoice header holds a prepaid card number, StornoPrepaid runs first.
' It checks the internal register settings, asks the operator to present the same card, and checks
' the card's status through mod_gg_loyalty. Only its "OK" result lets the click handler go on to
' post a loyalty transaction, whose result table is then passed to Storno.
Imports System.Data.OracleClient
Imports DevExpress.XtraReports.UI
Imports DevExpress.Data
Imports DevExpress.XtraPrinting
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    Private Sub btnStorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStorno.Click
        ' With the Drzava setting "1" and KasaPrebacena False, a row with a negative Iznos cannot
        ' be cancelled. This runs before the selection check, so it tests SelectedRows.Count
        ' itself before reading the cell.
        If (GetSetting(myEXEname, "Param", "Drzava", "0") = "1") And (KasaPrebacena = False) Then
            If dgvGlave.SelectedRows.Count > 0 AndAlso dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
                moj_msgbox("NE MOŽETE STORNIRATI OVAJ RAČUN !!!", My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Every later step reads SelectedRows(0), so a selected row is required here.
        If dgvGlave.RowCount = 0 Or dgvGlave.SelectedRows.Count = 0 Then
            moj_msgbox(My.Resources.ODABERITE_RAČUN, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' A zero amount is rejected because negating it would give a zero cancellation.
        If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Then
            moj_msgbox(My.Resources.IZNOS_RAČUNA_JE_NULA, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' A DatumZBO result equal to 1 Jan 2000 is treated as no open fiscal date. The local is
        ' seeded with the same date, so the comparison only detects that returned value.
        Dim Dat As Date = DateSerial(2000, 1, 1)
        Dat = DatumZBO()
        If Dat = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' For this myID value the handler stops with no message at all.
        If myID = 99999999 Then Exit Sub
        ' The NacinRada setting decides which permission number DozvolaOK checks: 348 when it is
        ' "0", otherwise 234.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            If Not DozvolaOK(348, myID, True) Then Exit Sub
        Else
            If Not DozvolaOK(234, myID, True) Then Exit Sub
        End If
        ' Selection is checked again after the permission step, this time reporting through
        ' Poruka.
        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If
        Dim PrepaidStatus As Boolean = False
        ' The header is re-read from RacuniG by ID instead of taken from the grid; Rows(0) must
        ' exist. Any nonzero Storno value means the invoice is already cancelled.
        Dim dvGlave As DataTable = SelectResult("Select IDOrg, Storno,PrepaidStatus,PrepaidKartica,ZKI,JIR from RacuniG where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
        If dvGlave.Rows(0).Item("Storno") <> 0 Then
            moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_VEĆ_STORNIRA, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' A non-empty PrepaidKartica sends control to StornoPrepaid. An empty result means the
        ' operator entered no card, so the handler exits silently; any other non-OK text is shown
        ' as an error. PrepaidStatus records a passed card check for the loyalty posting further
        ' down.
        If dvGlave.Rows(0).Item("PrepaidKartica") <> "" Then
            Dim rezultatProvjere As String = ""
            rezultatProvjere = StornoPrepaid(dvGlave.Rows(0)("PrepaidKartica"))
            If rezultatProvjere <> "OK" Then
                If rezultatProvjere = "" Then
                    Exit Sub
                End If
                moj_msgbox(My.Resources.GREŠKA3 & vbCrLf & vbCrLf & rezultatProvjere, My.Resources.GREŠKA_STORNO, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            PrepaidStatus = True
        End If
        ' In fiscal-register mode only the first payment row's Vrsta is examined, and Vrsta 1
        ' blocks the cancellation.
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And (KasaPrebacena = False) Then
            Dim dvTipPlacanja As DataTable = Nothing
            dvTipPlacanja = SelectResult("Select vp.Vrsta from RacuniP rp inner join VrstePlacanja vp on vp.id=rp.idplacanja where rp.ID =" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
            If dvTipPlacanja.Rows.Count > 0 Then
                If dvTipPlacanja.Rows(0).Item("Vrsta") = 1 Then
                    moj_msgbox(My.Resources.PLAĆANJE_KARTICOM_SE_NE_MOŽE_S, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
        End If
        PosDisp("", "", "", "", "", False)
        ' Nothing has been written yet, so answering No leaves the invoice untouched.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.STORNO_RAČUNA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then
            Exit Sub
        End If

        ' With FiskalniPrinter set to 1, 3 or 4, cancellation goes through StornirajRacun with the
        ' header's IDOrg. This path skips the mandatory reason prompt and the prepaid loyalty
        ' posting.
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And (KasaPrebacena = False) Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                push_poruka(_smart_mobile_id, "Napravljen storno računa " & dgvGlave.SelectedRows(0).Cells("broj").Value & "<BR> (" & myUserName & ")")
                StornirajRacun(dvGlave.Rows(0).Item("IDOrg"))
                Prikaz()
                Exit Sub
            End If
        End If
        Dim KomentarStorno As String = ""
        ' When a reason is mandatory, an empty return from the reason dialog aborts before
        ' anything is posted.
        If GetSetting(myEXEname, "Param", "ObavezanRazlogStornoRacuna", "0") = "1" Then
            KomentarStorno = frmFindRazloziStornoRacuna.FindRazloziStornoRacuna()
            If KomentarStorno = "" Then
                moj_msgbox(My.Resources.RAZLOG_STORNO_RAČUNA_JE_OBAVEZ, My.Resources.RAZLOG_STORNO_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        Dim dd_loy As DataTable
        dd_loy = Nothing

        If PrepaidStatus Then
            Try
                Dim dtPlacanja As DataTable
                dtPlacanja = Nothing
                ' Payments are aggregated into the highest Vrsta and the summed Iznos. For
                ' example, payment lines of 30 and 70 give Izn 100.
                dtPlacanja = SelectResult("Select max(VrstePlacanja.Vrsta) Vrsta, SUM(Iznos) as Izn from RacuniP inner join VrstePlacanja on RacuniP.idplacanja=VrstePlacanja.id  where RacuniP.ID = " & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
                If dvGlave.Rows(0).Item("PrepaidKartica") <> "" Then
                    poruka_radim(False, My.Resources.SLANJE_PODATAKA_NA_LOYALTY_SER, "")
                    My.Application.DoEvents()

                    ' The last argument is always -Izn, for example -100. The fourth argument is
                    ' also -100 when the highest Vrsta is 6, and 0 otherwise.
                    dd_loy = mod_gg_loyalty.prepaid_transakcija(dvGlave.Rows(0)("PrepaidKartica"), 1, myName, IIf(dtPlacanja.Rows(0).Item("Vrsta") = 6, -dtPlacanja.Rows(0).Item("Izn"), 0), dvGlave.Rows(0).Item("ZKI"), dvGlave.Rows(0)("JIR"), False, -dtPlacanja.Rows(0).Item("Izn"))
                    ' A Nothing result aborts before Storno, so the invoice stays uncancelled when
                    ' the loyalty posting fails.
                    If IsNothing(dd_loy) Then
                        poruka_radim(True, "", "")
                        moj_msgbox(My.Resources.GREŠKA_PRI_STORNO_PREPAID_RAČU, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                End If
            Catch ex As Exception
                ' Any exception in the payment query or the loyalty call hides the busy message
                ' and aborts the cancellation.
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_STORNO_PREPAID_RAČU, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        End If

        ' The busy message is hidden even when no prepaid posting showed it.
        poruka_radim(True, "", "")
        push_poruka(_smart_mobile_id, "Napravljen storno računa " & dgvGlave.SelectedRows(0).Cells("broj").Value & "<BR> (" & myUserName & ")")
        ' Storno receives the grid ID and the negated amount (Iznos 125.50 becomes -125.50). It
        ' also gets the reason, which is empty when not required, and dd_loy, which is Nothing
        ' unless the prepaid posting ran.
        Storno(dgvGlave.SelectedRows(0).Cells("ID").Value, -dgvGlave.SelectedRows(0).Cells("Iznos").Value, False, KomentarStorno, dd_loy, False)

        ' Prikaz is called after both the StornirajRacun and Storno paths.
        Prikaz()
    End Sub
    ''' <summary>
    ''' Returns "OK" when the card check passes, an empty string when the operator enters no card
    ''' number, and message text otherwise; btnStorno_Click relies on this three-way result.
    ''' </summary>
    Private Function StornoPrepaid(ByVal BrojPrepaidKartice As String) As String
        Try
            ' With Prepaid set to "1", BrKaseInt must name a register for this MT that exists with
            ' InternaBlagajna=1. A matching row with InternaBlagajna=0 is rejected first.
            If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then
                Dim dKasa As DataTable = Nothing
                dKasa = SelectResult("Select BrKase from Kase where MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and BrKase=" & CLng(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " and InternaBlagajna=0", False, Nothing)

                If dKasa.Rows.Count > 0 Then
                    poruka_radim(True, "", "")
                    Return My.Resources.BROJ_INTERNE_KASE_NE_SMIJE_BIT
                End If

                dKasa = SelectResult("Select BrKase from Kase where MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and BrKase=" & CLng(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " and InternaBlagajna=1", False, Nothing)

                If dKasa.Rows.Count = 0 Then
                    poruka_radim(True, "", "")
                    Return My.Resources.BROJ_INTERNE_KASE_NIJE_DEFINIR
                End If
            End If
        Catch ex As Exception
            ' A failing query, or a setting CLng cannot convert, returns this message instead of
            ' throwing.
            poruka_radim(True, "", "")
            Return My.Resources.GREŠKA_PRI_PROVJERI_BROJA_INTE
        End Try

        ' This runs whatever the Prepaid setting is, and BrKaseInt "0" (also the default when
        ' unset) stops the check.
        If GetSetting(myEXEname, "Param", "BrKaseInt", "0") = "0" Then Return My.Resources.POSTAVITE_BROJ_INTERNE_KASE
        Try
            PosDisp("", "", "", "", My.Resources.PRISLONITE_KARTICU, False)
            Dim dva_prepaid_broja As DataTable = Nothing
            Dim prepaid_broj As String = ""
            prepaid_broj = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, False)
            ' Empty input restores PosDisp with the amount from frmKasaUgo_1024.lblIznos and
            ' returns an empty string, which the caller treats as a silent cancel.
            If Len(prepaid_broj) = 0 Then
                PosDisp("", frmKasaUgo_1024.lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
                Return ""
            End If

            ' The entered number must match the invoice's stored card number exactly as a string.
            If prepaid_broj <> BrojPrepaidKartice Then
                PosDisp("", "", "", "", My.Resources.KRIVA_KARTICA, False)
                Return My.Resources.S_TOM_KARTICOM_NIJE_IZDAN_RAČU
            End If
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            ' Mode 2 is called with zero amounts here, while the caller later posts with mode 1.
            dva_prepaid_broja = mod_gg_loyalty.prepaid_transakcija(prepaid_broj, 2, myName, 0, "", "", False, 0)

            ' The Status column of the first returned row decides the result: 1 returns "OK", and
            ' 2, 3, 4 and 6 each return their own message. Any other status, or a Nothing result,
            ' returns the generic check error.
            If Not IsNothing(dva_prepaid_broja) Then
                If dva_prepaid_broja.Rows(0).Item("Status") = 1 Then
                    poruka_radim(True, "", "")
                    Return "OK"
                ElseIf dva_prepaid_broja.Rows(0).Item("Status") = 2 Then
                    poruka_radim(True, "", "")
                    PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_JE_BLOKIRANA0, False)
                    Return My.Resources.KARTICA_JE_BLOKIRANA
                ElseIf dva_prepaid_broja.Rows(0).Item("Status") = 3 Then
                    poruka_radim(True, "", "")
                    PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_JE_ISTEKLA0, False)
                    Return My.Resources.KARTICA_JE_ISTEKLA
                ElseIf dva_prepaid_broja.Rows(0).Item("Status") = 4 Then
                    poruka_radim(True, "", "")
                    PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_NE_POSTOJI0, False)
                    Return My.Resources.KARTICA_NE_POSTOJI_U_SUSTAVU_D
                ElseIf dva_prepaid_broja.Rows(0).Item("Status") = 6 Then
                    poruka_radim(True, "", "")
                    PosDisp("", "", "", "", "", False)
                    Return My.Resources.KRIVO_JE_DEFINIRAN_TERMINAL_ID
                Else
                    poruka_radim(True, "", "")
                    PosDisp("", "", "", "", "", False)
                    Return My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA
                End If
            Else
                poruka_radim(True, "", "")
                PosDisp("", "", "", "", "", False)
                Return My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA
            End If
        Catch ex As Exception
            ' An exception here returns a different message from a failed status check.
            poruka_radim(True, "", "")
            PosDisp("", "", "", "", "", False)
            Return My.Resources.GREŠKA_PRI_STORNO_RAČUNA_NAPLA
        End Try

    End Function

End Class
