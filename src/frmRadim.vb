''' <summary>
''' Shows a "please wait" window that closes by Escape or an exit button only when the caller allows
''' it. Radim sets the message, colors, button visibility and the ESC and EFT flags, then shows the
''' form modelessly. With EFT set, closing first re-enables and focuses controls on
''' frmVisestrukoPlacanje.
''' </summary>
Public Class frmRadim
    Private ESC As Boolean
    Private EFT As Boolean
    Public Sub Radim(Optional mPoruka As String = "P R I Č E K A J T E ...", Optional mESC As Boolean = False, Optional mbtnIzlazVisible As Boolean = False, Optional mEFT As Boolean = False)
        ' The default text marks that no message was given and is replaced by the resource string.
        If mPoruka = "P R I Č E K A J T E ..." Then mPoruka = My.Resources.P_R_I_Č_E_K_A_J_T_E
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Me.lblPoruka.ForeColor = Color.MidnightBlue
        End If
        If mbtnIzlazVisible Then
            Me.btnIzlaz.Visible = True
        Else
            Me.btnIzlaz.Visible = False
        End If
        EFT = mEFT
        ESC = mESC
        Me.lblPoruka.Text = mPoruka
        Me.Show()

        ' Pending messages are processed so the form is drawn before Radim returns.
        My.Application.DoEvents()
    End Sub

    Private Sub frmRadim_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' The width follows the message on every activation, e.g. a 300-pixel label gives a
        ' 400-pixel form.
        Me.Width = Me.lblPoruka.Width + 100
        Me.CenterToScreen()
    End Sub

    Private Sub frmRadim_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape And ESC Then
            If EFT Then
                frmVisestrukoPlacanje.dgv1.Enabled = True
                frmVisestrukoPlacanje.gb1.Enabled = True
                frmVisestrukoPlacanje.gbEFT.Enabled = True
                frmVisestrukoPlacanje.nudPreostaliIznos.Focus()
                ' Selecting the text means typing replaces the remaining amount.
                frmVisestrukoPlacanje.nudPreostaliIznos.Select(0, 20)
            End If
            Me.Close()
        End If
    End Sub

    Private Sub frmRadim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
        End If
        Me.CenterToScreen()
    End Sub

    Private Sub btnIzlaz_Click(sender As System.Object, e As System.EventArgs) Handles btnIzlaz.Click
        If EFT Then
            frmVisestrukoPlacanje.dgv1.Enabled = True
            frmVisestrukoPlacanje.gb1.Enabled = True
            frmVisestrukoPlacanje.gbEFT.Enabled = True
            frmVisestrukoPlacanje.nudPreostaliIznos.Focus()
            frmVisestrukoPlacanje.nudPreostaliIznos.Select(0, 20)
        End If
        Me.Close()
    End Sub
End Class
