' Asks for a receipt number and, after the user confirms, stores it in the shared myParagonBlok
' flag and myParagonBlokRacun value, then closes. Cancel resets both values, and loading may
' recolor the form.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography

Public Class frmParagonBlok
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Whatever frmTipkovnica.ABC returns replaces the text box content.
        txtParagonBrRacuna.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        myParagonBlok = False
        myParagonBlokRacun = ""
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If Len(txtParagonBrRacuna.Text) = 0 Then
            Poruka(My.Resources.UPIŠITE_PARAGON_BROJ_RAČUNA)
            ' DoEvents lets the message and focus change process before Sleep blocks this thread
            ' for 1.5 seconds.
            My.Application.DoEvents()
            txtParagonBrRacuna.Focus()
            System.Threading.Thread.Sleep(1500)
            Return
        Else
            If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.PARAGON_BLOK, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' These are set only after a Yes, so answering No leaves both shared values as they
            ' were.
            myParagonBlok = True
            myParagonBlokRacun = txtParagonBrRacuna.Text
            Me.Close()

        End If
    End Sub

    Private Sub frmParagonBlok_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no stored NacinRada the default "1" applies, so recoloring happens only when the
        ' setting is "0".
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                ElseIf TypeOf ctl Is GroupBox Then
                    ' Every direct child of a group box is recolored, whatever its type, but
                    ' nested containers are not walked.
                    For Each k In ctl.controls
                        k.forecolor = Color.MidnightBlue
                    Next k

                End If
            Next ctl
        End If

        txtParagonBrRacuna.Clear()
        txtParagonBrRacuna.Focus()


    End Sub
End Class
