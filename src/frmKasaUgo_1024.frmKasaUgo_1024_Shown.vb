' Sets up the cash-register table form when it is first shown. It loads the table's items, sets
' the function keys and table name, and shows or hides the menu and telephone buttons based on
' options and settings. It warns in the grid's Naziv header when an expiry date stored in the
' registry falls within the next five days. It also starts a secondary display and picks the tax
' mode from whether the table is marked for delivery. Errors in the expiry check and the
' second-screen start are swallowed so the form still opens.
Imports System.Data
Imports System.Drawing.Printing
Imports system.Runtime.Serialization
Imports System.Xml.Serialization
Imports TIHOPRINT2
Imports intForm
Imports Microsoft.Win32
Imports System.Data.OracleClient
Imports DevExpress.XtraPrinting
Imports System.Linq

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Private Sub frmKasaUgo_1024_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        PrikažiStol(CInt(Convert.ToInt64(lblStol.Text)), "", "", True, False, -1)
        PostaviFunkcijskeTipke()
        lblNazivStola.Text = modPCKasa.StoloviNazivNaziv(lblStol.Text)
        If read_opt(1, 208, False) = "1" Then
            btnMenu.Visible = False
        Else
            btnMenu.Visible = True
        End If
        'licensa
        Try
            Dim mDat As Date
            mDat = Date.Parse(Decrypt(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SP", "")))
            ' The warning shows only for 0 to 4 days left. A date 3 days ahead puts the day count
            ' in the header, and today's date shows the "only today" text. Past dates show
            ' nothing, and a missing or unparsable value throws into the empty Catch.
            If DateDiff(DateInterval.Day, (Date.Now).Date, mDat) < 5 And DateDiff(DateInterval.Day, (Date.Now).Date, mDat) >= 0 Then
                dgvKasaUgo.Columns("Naziv").HeaderText = My.Resources.Resources.LICENCA_VRIJEDI_JOŠ & IIf(DateDiff(DateInterval.Day, (Date.Now).Date, mDat) > 0, DateDiff(DateInterval.Day, (Date.Now).Date, mDat) & My.Resources.Resources._DAN_A, My.Resources.Resources.SAMO_DANAS)
                dgvKasaUgo.Columns("Naziv").HeaderCell.Style.ForeColor = Color.GreenYellow
            End If
        Catch ex As Exception
        End Try

        Try
            Start2ndScreen("3," & lblStol.Text)

        Catch ex As Exception
        End Try


        ' When linked to a phone exchange, the button appears only with a known caller and a
        ' lifted receiver. Otherwise option 217 alone decides.
        If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
            If Telefon <> Nothing And DignutaSlusalica = True Then
                btnTelefon.Visible = True
            End If
        Else
            If read_opt(1, 217, False) = "1" Then
                btnTelefon.Visible = True
            End If
        End If

        If GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" Then
            txtEAN.Focus()
        End If

        Dim mSql As String

        mSql = "Select Dostava from PlanStolovaG inner join planstolovaS on planstolovag.id=planstolovas.idglave" & _
        " where brojstola=" & Convert.ToInt64(lblStol.Text) & " and mt=" & myMT & " and brkase=" & myKasa & " and PodBrKase=" & myPodBrKase
        Dim TR As DataTable = modPCKasa.SelectResult(mSql, False, Nothing)

        ' Delivery tables set mPorez2 to "2" and others to "1". With no matching row, mPorez2
        ' keeps its previous value.
        If TR.Rows.Count > 0 Then mPorez2 = IIf(TR.Rows(0)("Dostava") = True, "2", "1")

        modPCKasa.zapamceno_vrijeme = DateTime.Now

        'postoji nova verzija? Provjera nove verzije svakog dana

        lblPostojiNovijaVerzija.Text = Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPVer", "")

        lbl_loyalty_card.Text = ""
        _ukljuciti_poseban_popust = 0
        big_screen_prikaz("frm_big_screen_main")

        Opacity = 1

    End Sub

    Public Delegate Sub StringSubPointer(ByVal Buffer As String)

End Class
