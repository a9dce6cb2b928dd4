' Prints the grid's rows as a Crystal report on the printer named in the saved settings, and lets
' the user page through the grid. btnOK asks for confirmation first, then binds the grid's data to
' the report and fills the header parameters from module-level values, resource labels and this
' form's labels. It prints one copy and releases the report. btnNazad shows frmOstaleFunkcije and
' closes this form.
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Public Class frmKnjigaPopisa

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The default button is No, so pressing Enter cancels printing.
        If moj_msgbox(My.Resources.ŽELITE_LI_ISPISATI_KNJIGU_POPI, My.Resources.KNJIGA_POPISA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Microsoft.VisualBasic.MsgBoxResult.No Then Exit Sub
        Dim rpt As rptKnjigaPopisaPOSPrinter = New rptKnjigaPopisaPOSPrinter
        Try
        ' The report uses whatever the grid is currently bound to, so the grid must be filled
        ' before printing.
        rpt.SetDataSource(Me.dgv.DataSource)
        frmCR.CrystalReportViewer1.ReportSource = rpt

        rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
        rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
        rpt.SetParameterValue("Tel", mTelefon)
        rpt.SetParameterValue("Fax", mFax)
        rpt.SetParameterValue("Ziro", mZiro)
        rpt.SetParameterValue("MB", mMB)
        rpt.SetParameterValue("mTel", My.Resources.Telefon)
        rpt.SetParameterValue("mFax", My.Resources.Fax)
        rpt.SetParameterValue("mZiro", My.Resources.Žiro_račun)
        rpt.SetParameterValue("mMB", My.Resources.MB)
        rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Now, "dd.MM.yyyy HH:mm:ss"))

        rpt.SetParameterValue("MT", Me.lblNazivMT.Text)
        rpt.SetParameterValue("mDonos", Me.lblDonos.Text)
        rpt.SetParameterValue("mSaldo", Me.lblSaldo.Text)

        ' If the POSPrinter setting is missing, the printer name is an empty string.
        rpt.PrintOptions.PrinterName = GetSetting(myEXEname, "Param", "POSPrinter", "")
        ' Prints one uncollated copy; a page range of 0 to 0 means all pages.
        rpt.PrintToPrinter(1, False, 0, 0)
        Finally
            ' Runs even if printing throws, and clears the viewer only while it still points at
            ' this report before the report is disposed.
            If frmCR.CrystalReportViewer1.ReportSource Is rpt Then frmCR.CrystalReportViewer1.ReportSource = Nothing
            rpt.Close()
            rpt.Dispose()
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Any index up to 24 jumps to the top, so the index never goes negative: 30 becomes 6, and
        ' 20 becomes 0.
        If dgv.FirstDisplayedScrollingRowIndex <= 24 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex -= 24
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' With 50 rows, the grid moves from 24 to 48, but from 30 it stays put because 54 is at
        ' least 50.
        If (dgv.FirstDisplayedScrollingRowIndex + 24 >= dgv.Rows.Count) Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex += 24
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub frmKnjigaPopisa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
