' Lays out the register form on load and maps its shortcut keys. On load, grid columns are shown
' or hidden from a registry flag. Controls are then repositioned for the screen width, and the
' seven sub-table buttons are restyled. Registry values are read through GetSetting under
' myEXEname, section "Param", with "0" as the default, so missing keys act as off. F8 and Delete
' each run their action only when the matching read_opt option is "1".
Imports System.Windows.Forms.DataGridViewColumn
Imports BigInteger
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.PowerPacks
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports


Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Subroutines & Function"

    Private Sub PostaviGrid()
        ' With "BezStolova" on, order and plate columns give way to the item-number column;
        ' otherwise the reverse, so exactly one layout is visible.
        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
            dgvKasaUgo.Columns("BrojNarudzbe").Visible = False
            dgvKasaUgo.Columns("Tanjur").Visible = False
            dgvKasaUgo.Columns("BrStavke").Visible = True
        Else
            dgvKasaUgo.Columns("BrojNarudzbe").Visible = True
            dgvKasaUgo.Columns("Tanjur").Visible = True
            dgvKasaUgo.Columns("BrStavke").Visible = False
        End If
    End Sub

#End Region

#Region "Events"

    Private Sub frmKasaUgo_1024_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' Option 247 gates F8 and option 248 gates Delete.
            If read_opt(1, 247, False) = "1" Then
                FunkGotovina()
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            If read_opt(1, 248, False) = "1" Then
                brisi_stavku()
            End If
        End If
    End Sub

    Private Sub frmKasaUgo_1024_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form.CheckForIllegalCrossThreadCalls = False
        PostaviGrid()
        Rezolucija()
        PostaviFavorite()
        Prikaz()

        Dim btnNazSt As CButtonLib.CButton
        ' Find searches only gbGrid's direct children, so btn_podstol1 to btn_podstol7 must sit
        ' directly in gbGrid, or btnNazSt is Nothing.
        For i As Integer = 1 To 7
            btnNazSt = DirectCast(gbGrid.Controls.Find("btn_podstol" & i, False).FirstOrDefault(), CButtonLib.CButton)
            btnNazSt.Font = New Font("Arial Black", 18)
        Next
        frmStol.Close()
    End Sub

    Sub Rezolucija()
        ' Screens narrower than 1366 keep the designer layout; only the manual-entry group moves.
        If RezolucijaW >= 1366 Then
            Me.Width = 1366
            btnRacun.Location = New Point(1150, 6)
            btnRacun.Size = New Size(184, 75)

            btnBrisi.Location = New Point(1153, 180)
            btnBrisi.Size = New Size(184, 75)


            ' The first and third branches give the same positions; only a hidden sequence panel
            ' lifts manual entry up to y 100.
            If GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "0" Then
                pnlSlijed.Location = New Point(1160, 100)
                gbRucniUnos.Location = New Point(1145, 560)
            ElseIf GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "1" Then
                pnlSlijed.Location = New Point(1160, 100)
                gbRucniUnos.Location = New Point(1145, 100)
            Else
                pnlSlijed.Location = New Point(1160, 100)
                gbRucniUnos.Location = New Point(1145, 560)
            End If

            lblIznos.Location = New Point(1098, 6)
            lblLogout.Location = New Point(1170, 632)
            btnKraj.Size = New Size(91, 685)

            ' Centres on the working area, e.g. width 1920 gives (1920-1366)/2 = 277.
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Else
            If GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "0" Then
                gbRucniUnos.Location = New Point(448, 2)
            ElseIf GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "1" Then
                gbRucniUnos.Location = New Point(600, 2)
            End If
        End If
    End Sub

#End Region

End Class
