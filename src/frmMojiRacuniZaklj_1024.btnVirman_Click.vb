' Event handlers for a form that lists closed receipts in dgvGlave. Changing the cboKonobar value
' or the cboVrsta index calls Prikaz. btnVirman_Click runs a chain of guards in a fixed order:
' branch closed, fiscal date, user and permission, selection, prepaid status, payment types,
' storno, confirmation. Only when all of them pass does it call Virman.
Imports System.Data.OleDb
Partial Public Class frmMojiRacuniZaklj_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only stops with a message when no receipt row is selected. With a selection it does nothing
    ''' further.
    ''' </summary>
    Private Sub btnPromjenaVrstePlacanja_Click(sender As Object, e As EventArgs)
        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If
    End Sub

    Private Sub cboKonobar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboKonobar.SelectedIndexChanged

    End Sub


    Private Sub cboKonobar_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboKonobar.SelectedValueChanged
        Prikaz()

    End Sub

    Private Sub cboVrsta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVrsta.SelectedIndexChanged
        Prikaz()

    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub btnVirman_Click(sender As Object, e As EventArgs) Handles btnVirman.Click
        ' The MT setting defaults to "1" when absent. CLng throws if the stored value is not
        ' numeric.
        If MTZatvoreno(CLng(GetSetting(myEXEname, "Param", "MT", "1"))) = True Then
            moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf &
                       My.Resources.POSLOVNICA_JE_ZATVORENA,
                       My.Resources.PROVJERA_POSLOVNICE,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Information,
                       MessageBoxDefaultButton.Button1)
            Return
        End If
        Dim fdatum As DateTime = DateSerial(2000, 1, 1)
        ' DatumZBO's result is compared against the same 2000-01-01 value used to initialise
        ' fdatum, so that date means no fiscal day is open.
        fdatum = DatumZBO()

        If fdatum = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN,
                       My.Resources.OTVARANJE_DANA,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Warning,
                       MessageBoxDefaultButton.Button1)
            Return
        End If
        ' This user ID leaves silently, before any permission check or message.
        If myID = 99999999 Then
            Exit Sub
        End If

        ' The permission checked depends on NacinRada: "0" requires 216, any other value (default
        ' "1") requires 236.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            If Not DozvolaOK(216, myID, True) Then Exit Sub
        Else
            If Not DozvolaOK(236, myID, True) Then Exit Sub
        End If
        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If
        ' Reading Rows(0) assumes the selected ID exists in MPRGlava. A missing row would throw
        ' here rather than show a message.
        Dim dt As DataTable = SelectResult("Select PrepaidStatus from MPRGlava where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
        If dt.Rows(0)("PrepaidStatus") <> 0 Then
            moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_NAPLAĆEN_PRE & vbCrLf & vbCrLf &
                       My.Resources.RAČUN_NE_MOŽETE_MIJENJATI,
                       My.Resources.PAŽNJA0,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Information,
                       MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Every payment row of the receipt is checked. For example, with two payments where only
        ' the second has MultiPlusCard True, the loop still refuses on that row.
        Dim dtVP As DataTable = SelectResult(" Select VrstePlacanja.Vrsta,VrstePlacanja.MultiPlusCard from MPRPlacanja inner join VrstePlacanja " &
                               "on VrstePlacanja.ID = MPRPlacanja.IDPlacanja " &
                               "where MPRPlacanja.ID =" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
        If dtVP.Rows.Count > 0 Then
            For i = 0 To dtVP.Rows.Count - 1
                If dtVP.Rows(i)("MultiPlusCard") = True Then
                    moj_msgbox(My.Resources.NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ,
                           My.Resources.PROMJENA_VRSTE_PLAĆANJA,
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information,
                           MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Next
        End If

        ' The storno check comes after the payment-type check, so a cancelled receipt paid by
        ' MultiPlusCard gets the payment-type message.
        dt = SelectResult("Select Storno from MPRGlava where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
        If dt.Rows(0)("Storno") <> 0 Then
            moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_STORNIRAN,
                       My.Resources.STORNO,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Information,
                       MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Only an explicit No aborts. Yes is also the default button.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0,
                      My.Resources.NAKNADNI_VIRMAN,
                      MessageBoxButtons.YesNo,
                      MessageBoxIcon.Question,
                      MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub


        Virman()


    End Sub
End Class
