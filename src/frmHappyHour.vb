''' <summary>
''' Edits the happy-hour options kept in the settings store under section "Param": an on/off flag,
''' automatic or manual mode, and a manual price level of 3, 4 or 5. Load fills the controls from
''' the store, the CheckedChanged handlers enable the mode and manual group boxes only when they
''' apply, and OK writes the controls back before opening frmOstaleFunkcije.
''' </summary>
Public Class frmHappyHour

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' Stored as 1 or 0 so the CBool in Load can read it back.
            SaveSetting(myEXEname, "Param", "HappyHour", IIf(chkHH.Checked, 1, 0))
            ' With happy hour off the mode is not written, so the earlier saved mode stays.
            If chkHH.Checked = True Then
                SaveSetting(myEXEname, "Param", "HappyHourAuto", IIf(rbAuto.Checked = True, 1, 0))
            End If
            ' The level is written only in manual mode; with no level chosen the stored one is
            ' kept.
            If rbRucno.Checked = True Then
                If rbMPC3.Checked = True Then
                    SaveSetting(myEXEname, "Param", "HappyHourCijena", "3")
                ElseIf rbMPC4.Checked = True Then
                    SaveSetting(myEXEname, "Param", "HappyHourCijena", "4")
                ElseIf rbMPC5.Checked = True Then
                    SaveSetting(myEXEname, "Param", "HappyHourCijena", "5")
                End If
            End If
            frmOstaleFunkcije.Show()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmHappyHour_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' This raises chkHH_CheckedChanged before the mode radios are restored, so the rbRucno
            ' handler may be what finally enables gbRucno.
            chkHH.Checked = CBool(GetSetting(myEXEname, "Param", "HappyHour", "0"))
            If chkHH.Checked = True Then
                If GetSetting(myEXEname, "Param", "HappyHourAuto", "0") = "1" Then
                    rbAuto.Checked = True
                Else
                    rbRucno.Checked = True
                End If
            End If
            ' The level is restored even when happy hour is off; a stored "0" selects none.
            If GetSetting(myEXEname, "Param", "HappyHourCijena", "0") = "3" Then
                rbMPC3.Checked = True
            ElseIf GetSetting(myEXEname, "Param", "HappyHourCijena", "0") = "4" Then
                rbMPC4.Checked = True
            ElseIf GetSetting(myEXEname, "Param", "HappyHourCijena", "0") = "5" Then
                rbMPC5.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkHH_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHH.CheckedChanged
        If chkHH.Checked = True Then
            gbHHOdabir.Enabled = True
            gbRucno.Enabled = rbRucno.Checked
        Else
            gbHHOdabir.Enabled = False
            gbRucno.Enabled = False
        End If

    End Sub
    Private Sub rbAuto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbAuto.CheckedChanged
        ' Each mode handler acts only when its own button becomes checked, because the other
        ' button's change also fires.
        If rbAuto.Checked = True Then gbRucno.Enabled = False
    End Sub
    Private Sub rbRucno_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbRucno.CheckedChanged
        If rbRucno.Checked = True Then gbRucno.Enabled = True
    End Sub

End Class
