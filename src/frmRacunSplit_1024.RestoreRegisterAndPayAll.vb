' Gates the "all payments" button behind a series of checks before it opens multiple-payment
' handling, and moves registry values from a temporary pair back into the active one.
' btnSvaPlacanja_MouseUp runs fiscalization, working-hours and rest-hours checks in order, and any
' check can end the click. It then calls PrijaviOdjaviDjelatnika and VisestrukoPlacanje.
' PrebaciKasu depends on the KasaPrebacena flag and on registry settings that are shared with the
' rest of the program.
Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    Private Sub PrebaciKasu()
        Try
            ' The restore only runs when Drzava is "1", KasaPrebacena is set and TmpMT is not "0".
            ' If TmpMT is "0" or missing, nothing is copied and the flag stays True.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
                If KasaPrebacena Then
                    If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
                        ' MT and BrKase are overwritten first so that the Init calls below read
                        ' the restored values. The temporary keys are deleted so a later call
                        ' cannot repeat the restore.
                        SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
                        SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))
                        DeleteSetting(myEXEname, "Param", "TmpMT")
                        DeleteSetting(myEXEname, "Param", "TmpBrKase")
                        InitPoruka()
                        InitPoreza()
                        InitKase(1)
                        InitOpcija()
                        KasaPrebacena = False
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSvaPlacanja_MarginChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnSvaPlacanja_MouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btnSvaPlacanja.MouseUp

        ' The fiscalization prompt applies only when Drzava is "0" or "2" and fiscalization is
        ' actually required. Its default button is No, so pressing Enter cancels the click.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Or GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
            If Not myFiskalizirano Then
                If Not NijePotrebnoFiskalizirati() Then
                    If moj_msgbox(My.Resources.BLAGAJNA_NIJE_FISKALIZIRANA1 & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_NASTAVITI1, My.Resources.VAŽNO, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
                End If
            End If
        End If

        ' The branch-hours check is optional and controlled by the setting. Here the default
        ' button is Yes.
        If GetSetting(myEXEname, "Param", "UpozoriNaRadnoVrijemeMT", "0") = "1" Then
            If Not RadnoVrijemeMT() Then
                If moj_msgbox(My.Resources.RADNO_VRIJEME_VAŠE_POSLOVNICE_ & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_ZAKLJUČITI_RAČUN, My.Resources.PROVJERA_RADNOG_VREMENA_POSLOV, MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            End If
        End If
        If Not RadnoVrijemeOperatera() Then
            moj_msgbox(My.Resources.DJELATNIK_RADI_VIŠE_SATI_OD_DE, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' If the operator is over hours, permission 338 lets them continue after the notice.
            ' Without it the click ends.
            If Not DozvolaOK(338, myID, False) Then
                moj_msgbox(My.Resources.DJELATNIK_RADI_VIŠE_SATI_OD_DE & vbCrLf & vbCrLf & My.Resources.NEMATE_OVLASTI_ZA_ZAKLJUČENJE_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        If Not SatiOdmoraOperatera() Then
            moj_msgbox(My.Resources.DJELATNIK_RADI_U_VRIJEME_ODMOR, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Rest-time violations follow the same pattern as the hours check, using permission
            ' 339.
            If Not DozvolaOK(339, myID, False) Then
                moj_msgbox(My.Resources.DJELATNIK_RADI_U_VRIJEME_ODMOR & vbCrLf & vbCrLf & My.Resources.NEMATE_OVLASTI_ZA_ZAKLJUČENJE_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' This runs only after every gate above has passed, and it comes just before
        ' multiple-payment handling begins.
        PrijaviOdjaviDjelatnika(myID, True, False, DateTime.MinValue)

        VisestrukoPlacanje(False, -1, 0D)
    End Sub

End Class
