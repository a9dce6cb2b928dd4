' Shows the printer and terminal settings stored for one Orderman device. On load, the form fills
' the device and template lists from the Orderman table and gives each printer combo a blank entry
' followed by the installed printer names. It then selects the first device and calls Postavi.
' Postavi reads that device's row and copies its columns into the controls. Where a column is
' NULL, it falls back to the value stored under the "Param" section for myEXEname, or to 0. Each
' later change of device selection runs Postavi again.
Imports System.Drawing.Printing

Partial Public Class frmPrinteri
    Inherits System.Windows.Forms.Form

    Private Sub frmPrinteri_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only non-template devices are listed, sorted by serial number. DisplayMember and
        ' ValueMember are both SerijskiBroj, so cboOrderman.Text is the bare serial number that
        ' Postavi puts into its query.
        cboOrderman.DataSource() = SelectResult("select SerijskiBroj from Orderman where IsTemplate=0 order by SerijskiBroj ", False, Nothing)
        cboOrderman.DisplayMember = "SerijskiBroj"
        cboOrderman.ValueMember = "SerijskiBroj"

        ' Rows flagged IsTemplate=1 are listed by template name and kept apart from the device
        ' list above.
        cboTmpl.DataSource() = SelectResult("select template_naziv from Orderman where IsTemplate=1", False, Nothing)
        cboTmpl.DisplayMember = "template_naziv"
        cboTmpl.ValueMember = "template_naziv"

        ' The lists are cleared before filling so that loading the form again does not duplicate
        ' entries.
        cboKuhPrinter1.Items.Clear()
        cboKuhPrinter2.Items.Clear()
        cboKuhPrinter3.Items.Clear()
        cboKuhPrinter4.Items.Clear()
        cboKuhPrinter5.Items.Clear()
        cboPOSPrinter.Items.Clear()
        cboPONPrinter.Items.Clear()

        ' A leading empty item lets each printer slot show "no printer", which matches an empty
        ' name from the database or the stored-settings fallback.
        cboKuhPrinter1.Items.Add("") : cboKuhPrinter2.Items.Add("") : cboKuhPrinter3.Items.Add("") : cboKuhPrinter4.Items.Add("") : cboKuhPrinter5.Items.Add("")
        cboPOSPrinter.Items.Add("") : cboPONPrinter.Items.Add("")

        ' InstalledPrinters yields the names of printers installed on this machine. All seven
        ' combos receive the same names in the same order.
        For Each strName As Object In PrinterSettings.InstalledPrinters 'Printer
            cboKuhPrinter1.Items.Add(strName) : cboKuhPrinter2.Items.Add(strName) : cboKuhPrinter3.Items.Add(strName) : cboKuhPrinter4.Items.Add(strName) : cboKuhPrinter5.Items.Add(strName)
            cboPOSPrinter.Items.Add(strName) : cboPONPrinter.Items.Add(strName)
        Next

        ' With no non-template device there is nothing to show, and the printer controls keep
        ' their designer defaults.
        If cboOrderman.Items.Count > 0 Then
            cboOrderman.SelectedIndex = 0
            Postavi()
        End If
    End Sub

    ''' <summary>
    ''' Loads the row whose SerijskiBroj equals the combo text and pushes each column into its
    ''' control. Its only input is cboOrderman.Text, so it can run again whenever the selection
    ''' changes.
    ''' </summary>
    Private Sub Postavi()

        Dim cnt As New DataTable

        cnt = Nothing
        ' The query is built only when the text is numeric. For example, "1023" produces "...where
        ' SerijskiBroj=1023", while an empty or non-numeric text leaves cnt as Nothing and all
        ' controls unchanged.
        If IsNumeric(cboOrderman.Text) Then
            cnt = SelectResult("Select * from Orderman where SerijskiBroj=" & cboOrderman.Text, False, Nothing)
        End If
        If Not cnt Is Nothing Then
            ' Only the first returned row is used. With zero rows the form keeps the values of the
            ' previous device.
            If cnt.Rows.Count > 0 Then
                ' For each of the five kitchen printers, a NULL column falls back to the stored
                ' KuhinjskiPrinterN setting, and then to an empty name.
                cboKuhPrinter1.Text = If(cnt.Rows(0)("printer1") Is DBNull.Value, GetSetting(myEXEname, "Param", "KuhinjskiPrinter1", ""), cnt.Rows(0)("printer1"))
                cboKuhPrinter2.Text = If(cnt.Rows(0)("printer2") Is DBNull.Value, GetSetting(myEXEname, "Param", "KuhinjskiPrinter2", ""), cnt.Rows(0)("printer2"))
                cboKuhPrinter3.Text = If(cnt.Rows(0)("printer3") Is DBNull.Value, GetSetting(myEXEname, "Param", "KuhinjskiPrinter3", ""), cnt.Rows(0)("printer3"))
                cboKuhPrinter4.Text = If(cnt.Rows(0)("printer4") Is DBNull.Value, GetSetting(myEXEname, "Param", "KuhinjskiPrinter4", ""), cnt.Rows(0)("printer4"))
                cboKuhPrinter5.Text = If(cnt.Rows(0)("printer5") Is DBNull.Value, GetSetting(myEXEname, "Param", "KuhinjskiPrinter5", ""), cnt.Rows(0)("printer5"))
                cboPOSPrinter.Text = cnt.Rows(0)("POSPrinter")
                cboPONPrinter.Text = cnt.Rows(0)("PONPrinter")

                ' A NumericUpDown throws if the assigned value lies outside its Minimum..Maximum
                ' range, so stored values must fit the designer limits.
                nudMT.Value = cnt.Rows(0)("MT")
                nudBrKase.Value = cnt.Rows(0)("BrKase")
                nudPodBrKase.Value = cnt.Rows(0)("PodBrKase")
                nudSankKase.Value = cnt.Rows(0)("SankKase")
                ' A NULL falls back to the stored string, with "0" as the default. VB converts "0"
                ' to False, so a missing setting leaves the box unchecked.
                chkSamoPoruke1.Checked = If(cnt.Rows(0)("samopor1") Is DBNull.Value, GetSetting(myEXEname, "Param", "SamoPoruke1", "0"), cnt.Rows(0)("samopor1"))
                chkSamoPoruke2.Checked = If(cnt.Rows(0)("samopor2") Is DBNull.Value, GetSetting(myEXEname, "Param", "SamoPoruke2", "0"), cnt.Rows(0)("samopor2"))
                chkSamoPoruke3.Checked = If(cnt.Rows(0)("samopor3") Is DBNull.Value, GetSetting(myEXEname, "Param", "SamoPoruke3", "0"), cnt.Rows(0)("samopor3"))
                chkSamoPoruke4.Checked = If(cnt.Rows(0)("samopor4") Is DBNull.Value, GetSetting(myEXEname, "Param", "SamoPoruke4", "0"), cnt.Rows(0)("samopor4"))
                chkSamoPoruke5.Checked = If(cnt.Rows(0)("samopor5") Is DBNull.Value, GetSetting(myEXEname, "Param", "SamoPoruke5", "0"), cnt.Rows(0)("samopor5"))
                txtObavijestPrn1.Text = If(cnt.Rows(0)("slijediprn1") Is DBNull.Value, GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter1", ""), cnt.Rows(0)("slijediprn1"))
                txtObavijestPrn2.Text = If(cnt.Rows(0)("slijediprn2") Is DBNull.Value, GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter2", ""), cnt.Rows(0)("slijediprn2"))
                txtObavijestPrn3.Text = If(cnt.Rows(0)("slijediprn3") Is DBNull.Value, GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter3", ""), cnt.Rows(0)("slijediprn3"))
                txtObavijestPrn4.Text = If(cnt.Rows(0)("slijediprn4") Is DBNull.Value, GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter4", ""), cnt.Rows(0)("slijediprn4"))
                txtObavijestPrn5.Text = If(cnt.Rows(0)("slijediprn5") Is DBNull.Value, GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter5", ""), cnt.Rows(0)("slijediprn5"))


                ' DBNull.ToString gives "", which is shown as "0". A stored 30 is shown as "30".
                tx_reader_timeout.Text = If(NullToString(cnt.Rows(0)("reader_timeout").ToString) = "", "0", cnt.Rows(0)("reader_timeout").ToString)

                nudBrKopija1.Value = cnt.Rows(0)("brkopija1")
                nudBrKopija2.Value = cnt.Rows(0)("brkopija2")
                nudBrKopija3.Value = cnt.Rows(0)("brkopija3")
                nudBrKopija4.Value = cnt.Rows(0)("brkopija4")
                nudBrKopija5.Value = cnt.Rows(0)("brkopija5")
                ' The stored number is used directly as a list index. It must be -1 or a valid
                ' index into that combo's items.
                cboTipNar1.SelectedIndex = cnt.Rows(0)("tipnar1")
                cboTipNar2.SelectedIndex = cnt.Rows(0)("tipnar2")
                cboTipNar3.SelectedIndex = cnt.Rows(0)("tipnar3")
                cboTipNar4.SelectedIndex = cnt.Rows(0)("tipnar4")
                cboTipNar5.SelectedIndex = cnt.Rows(0)("tipnar5")

                txtPredracun1.Text = NullToString(cnt.Rows(0)("tekst_ponude"))
                cboTipPonude1.SelectedIndex = NullToInt(cnt.Rows(0)("tip_ponude"))
                nudDefStolPon.Value = NullToInt(cnt.Rows(0)("def_stol_ponude"))

                txtPrefixStolPrinter1.Text = NullToString(cnt.Rows(0)("prefixstolprn1"))
                txtPrefixStolPrinter2.Text = NullToString(cnt.Rows(0)("prefixstolprn2"))
                txtPrefixStolPrinter3.Text = NullToString(cnt.Rows(0)("prefixstolprn3"))
                txtPrefixStolPrinter4.Text = NullToString(cnt.Rows(0)("prefixstolprn4"))
                txtPrefixStolPrinter5.Text = NullToString(cnt.Rows(0)("prefixstolprn5"))


                ' Here a NULL maps straight to 0, which means unchecked, without consulting stored
                ' settings.
                chkKopijaPOS1.Checked = If(cnt.Rows(0)("kopijaPOS1") Is DBNull.Value, 0, cnt.Rows(0)("kopijaPOS1"))
                chkKopijaPOS2.Checked = If(cnt.Rows(0)("kopijaPOS2") Is DBNull.Value, 0, cnt.Rows(0)("kopijaPOS2"))
                chkKopijaPOS3.Checked = If(cnt.Rows(0)("kopijaPOS3") Is DBNull.Value, 0, cnt.Rows(0)("kopijaPOS3"))
                chkKopijaPOS4.Checked = If(cnt.Rows(0)("kopijaPOS4") Is DBNull.Value, 0, cnt.Rows(0)("kopijaPOS4"))
                chkKopijaPOS5.Checked = If(cnt.Rows(0)("kopijaPOS5") Is DBNull.Value, 0, cnt.Rows(0)("kopijaPOS5"))

                ' These flags and the following PotvPremN flags use the same
                ' column-then-stored-setting fallback as SamoPorukeN.
                chkPratiAll1.Checked = If(cnt.Rows(0)("PratiALL1") Is DBNull.Value, GetSetting(myEXEname, "Param", "PratiALL1", "0"), cnt.Rows(0)("PratiALL1"))
                chkPratiAll2.Checked = If(cnt.Rows(0)("PratiALL2") Is DBNull.Value, GetSetting(myEXEname, "Param", "PratiALL2", "0"), cnt.Rows(0)("PratiALL2"))
                chkPratiAll3.Checked = If(cnt.Rows(0)("PratiALL3") Is DBNull.Value, GetSetting(myEXEname, "Param", "PratiALL3", "0"), cnt.Rows(0)("PratiALL3"))
                chkPratiAll4.Checked = If(cnt.Rows(0)("PratiALL4") Is DBNull.Value, GetSetting(myEXEname, "Param", "PratiALL4", "0"), cnt.Rows(0)("PratiALL4"))
                chkPratiAll5.Checked = If(cnt.Rows(0)("PratiALL5") Is DBNull.Value, GetSetting(myEXEname, "Param", "PratiALL5", "0"), cnt.Rows(0)("PratiALL5"))

                chkPotvrdaPrem1.Checked = If(cnt.Rows(0)("PotvPrem1") Is DBNull.Value, GetSetting(myEXEname, "Param", "PotvPrem1", "0"), cnt.Rows(0)("PotvPrem1"))
                chkPotvrdaPrem2.Checked = If(cnt.Rows(0)("PotvPrem2") Is DBNull.Value, GetSetting(myEXEname, "Param", "PotvPrem2", "0"), cnt.Rows(0)("PotvPrem2"))
                chkPotvrdaPrem3.Checked = If(cnt.Rows(0)("PotvPrem3") Is DBNull.Value, GetSetting(myEXEname, "Param", "PotvPrem3", "0"), cnt.Rows(0)("PotvPrem3"))
                chkPotvrdaPrem4.Checked = If(cnt.Rows(0)("PotvPrem4") Is DBNull.Value, GetSetting(myEXEname, "Param", "PotvPrem4", "0"), cnt.Rows(0)("PotvPrem4"))
                chkPotvrdaPrem5.Checked = If(cnt.Rows(0)("PotvPrem5") Is DBNull.Value, GetSetting(myEXEname, "Param", "PotvPrem5", "0"), cnt.Rows(0)("PotvPrem5"))

                ' Font sizes have no NULL handling and are subject to the same range rule as the
                ' other NumericUpDown values.
                nudFontVel1.Value = cnt.Rows(0)("FontNar1")
                nudFontVel2.Value = cnt.Rows(0)("FontNar2")
                nudFontVel3.Value = cnt.Rows(0)("FontNar3")
                nudFontVel4.Value = cnt.Rows(0)("FontNar4")
                nudFontVel5.Value = cnt.Rows(0)("FontNar5")

                chkRacuniPOSRAW.Checked = If(cnt.Rows(0)("POSRAW") Is DBNull.Value, 0, cnt.Rows(0)("POSRAW"))
                chkRnPOS.Checked = If(cnt.Rows(0)("RnPOS") Is DBNull.Value, 0, cnt.Rows(0)("RnPOS"))
                chkNarRacun.Checked = If(cnt.Rows(0)("NarRn") Is DBNull.Value, 0, cnt.Rows(0)("NarRn"))
                chk_belt_printer.Checked = If(cnt.Rows(0)("BeltPrinter") Is DBNull.Value, 0, cnt.Rows(0)("BeltPrinter"))

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads all fields for the newly selected device. Any unsaved edits in the controls are
    ''' overwritten whenever a matching row is found.
    ''' </summary>
    Private Sub cboOrderman_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrderman.SelectedIndexChanged
        Postavi()
    End Sub

End Class
