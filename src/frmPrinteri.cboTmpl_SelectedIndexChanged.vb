' Fills the printer-settings form from a saved template whenever one is picked in cboTmpl, and
' returns to the login form when btnKraj is clicked. The change handler queries the Orderman table
' for template rows matching the chosen name, then copies the first row's columns into the printer
' combos, numeric spinners, check boxes and text boxes, mostly in groups of five, one per printer
' slot. Nullable columns are guarded so an empty value shows as blank text or an unchecked box,
' while other columns are assigned as stored.
Imports System.Data.OleDb
Imports System.Data
Partial Public Class frmPrinteri
    Inherits System.Windows.Forms.Form

    Private Sub cboTmpl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTmpl.SelectedIndexChanged

        ' An empty selection, such as a cleared combo, runs no query and leaves every control as
        ' it was.
        If cboTmpl.Text <> "" Then
            ' Each apostrophe in the name is doubled so it stays inside the SQL string literal.
            ' For example, Bar's becomes Bar''s. Only rows flagged IsTemplate=1 are matched.
            Dim dtTmpl As DataTable = SelectResult("select * from Orderman where IsTemplate=1 and template_naziv='" & cboTmpl.Text.Replace("'", "''") & "'", False, Nothing)

            ' If no template matches, nothing is changed. If several rows share the name, only row
            ' 0 is used.
            If dtTmpl.Rows.Count > 0 Then
                txttempl_naziv.Text = cboTmpl.Text

                ' The DBNull test is needed because converting DBNull to a String throws. A null
                ' printer slot therefore shows as an empty combo text.
                cboKuhPrinter1.Text = If(dtTmpl.Rows(0)("printer1") IsNot DBNull.Value, dtTmpl.Rows(0)("printer1"), "")
                cboKuhPrinter2.Text = If(dtTmpl.Rows(0)("printer2") IsNot DBNull.Value, dtTmpl.Rows(0)("printer2"), "")
                cboKuhPrinter3.Text = If(dtTmpl.Rows(0)("printer3") IsNot DBNull.Value, dtTmpl.Rows(0)("printer3"), "")
                cboKuhPrinter4.Text = If(dtTmpl.Rows(0)("printer4") IsNot DBNull.Value, dtTmpl.Rows(0)("printer4"), "")
                cboKuhPrinter5.Text = If(dtTmpl.Rows(0)("printer5") IsNot DBNull.Value, dtTmpl.Rows(0)("printer5"), "")
                ' These columns have no null guard. They must hold values, and each spinner value
                ' must lie within that control's Minimum and Maximum, or the assignment throws.
                cboPOSPrinter.Text = dtTmpl.Rows(0)("POSPrinter")
                cboPONPrinter.Text = dtTmpl.Rows(0)("PONPrinter")
                nudMT.Value = dtTmpl.Rows(0)("MT")
                nudBrKase.Value = dtTmpl.Rows(0)("BrKase")
                nudPodBrKase.Value = dtTmpl.Rows(0)("PodBrKase")
                nudSankKase.Value = dtTmpl.Rows(0)("SankKase")

                ' A null flag becomes 0, which converts to False. Any nonzero stored value checks
                ' the box.
                chkSamoPoruke1.Checked = If(dtTmpl.Rows(0)("samopor1") IsNot DBNull.Value, dtTmpl.Rows(0)("samopor1"), 0)
                chkSamoPoruke2.Checked = If(dtTmpl.Rows(0)("samopor2") IsNot DBNull.Value, dtTmpl.Rows(0)("samopor2"), 0)
                chkSamoPoruke3.Checked = If(dtTmpl.Rows(0)("samopor3") IsNot DBNull.Value, dtTmpl.Rows(0)("samopor3"), 0)
                chkSamoPoruke4.Checked = If(dtTmpl.Rows(0)("samopor4") IsNot DBNull.Value, dtTmpl.Rows(0)("samopor4"), 0)
                chkSamoPoruke5.Checked = If(dtTmpl.Rows(0)("samopor5") IsNot DBNull.Value, dtTmpl.Rows(0)("samopor5"), 0)
                txtObavijestPrn1.Text = If(dtTmpl.Rows(0)("slijediprn1") IsNot DBNull.Value, dtTmpl.Rows(0)("slijediprn1"), "")
                txtObavijestPrn2.Text = If(dtTmpl.Rows(0)("slijediprn2") IsNot DBNull.Value, dtTmpl.Rows(0)("slijediprn2"), "")
                txtObavijestPrn3.Text = If(dtTmpl.Rows(0)("slijediprn3") IsNot DBNull.Value, dtTmpl.Rows(0)("slijediprn3"), "")
                txtObavijestPrn4.Text = If(dtTmpl.Rows(0)("slijediprn4") IsNot DBNull.Value, dtTmpl.Rows(0)("slijediprn4"), "")
                txtObavijestPrn5.Text = If(dtTmpl.Rows(0)("slijediprn5") IsNot DBNull.Value, dtTmpl.Rows(0)("slijediprn5"), "")

                ' DBNull.ToString yields an empty string, so both a null and an empty timeout
                ' display as "0".
                tx_reader_timeout.Text = If(NullToString(dtTmpl.Rows(0)("reader_timeout").ToString) <> "", dtTmpl.Rows(0)("reader_timeout").ToString, "0")

                ' Copy counts are assigned directly. A null, or a value outside the spinner's
                ' range, raises an exception here.
                nudBrKopija1.Value = dtTmpl.Rows(0)("brkopija1")
                nudBrKopija2.Value = dtTmpl.Rows(0)("brkopija2")
                nudBrKopija3.Value = dtTmpl.Rows(0)("brkopija3")
                nudBrKopija4.Value = dtTmpl.Rows(0)("brkopija4")
                nudBrKopija5.Value = dtTmpl.Rows(0)("brkopija5")

                ' The stored number is used as a list position. It must be -1 (no selection) or a
                ' valid index into that combo's items, otherwise setting SelectedIndex throws.
                cboTipNar1.SelectedIndex = dtTmpl.Rows(0)("tipnar1")
                cboTipNar2.SelectedIndex = dtTmpl.Rows(0)("tipnar2")
                cboTipNar3.SelectedIndex = dtTmpl.Rows(0)("tipnar3")
                cboTipNar4.SelectedIndex = dtTmpl.Rows(0)("tipnar4")
                cboTipNar5.SelectedIndex = dtTmpl.Rows(0)("tipnar5")

                ' These offer fields go through the NullToString and NullToInt helpers instead of
                ' the inline DBNull test.
                txtPredracun1.Text = NullToString(dtTmpl.Rows(0)("tekst_ponude"))
                cboTipPonude1.SelectedIndex = NullToInt(dtTmpl.Rows(0)("tip_ponude"))
                nudDefStolPon.Value = NullToInt(dtTmpl.Rows(0)("def_stol_ponude"))

                ' Per-printer table prefixes are taken from prefixstolprn1 to prefixstolprn5.
                txtPrefixStolPrinter1.Text = NullToString(dtTmpl.Rows(0)("prefixstolprn1"))
                txtPrefixStolPrinter2.Text = NullToString(dtTmpl.Rows(0)("prefixstolprn2"))
                txtPrefixStolPrinter3.Text = NullToString(dtTmpl.Rows(0)("prefixstolprn3"))
                txtPrefixStolPrinter4.Text = NullToString(dtTmpl.Rows(0)("prefixstolprn4"))
                txtPrefixStolPrinter5.Text = NullToString(dtTmpl.Rows(0)("prefixstolprn5"))

                ' The same null-to-unchecked rule applies to the five POS copy flags and to the
                ' two flag groups below.
                chkKopijaPOS1.Checked = If(dtTmpl.Rows(0)("kopijaPOS1") IsNot DBNull.Value, dtTmpl.Rows(0)("kopijaPOS1"), 0)
                chkKopijaPOS2.Checked = If(dtTmpl.Rows(0)("kopijaPOS2") IsNot DBNull.Value, dtTmpl.Rows(0)("kopijaPOS2"), 0)
                chkKopijaPOS3.Checked = If(dtTmpl.Rows(0)("kopijaPOS3") IsNot DBNull.Value, dtTmpl.Rows(0)("kopijaPOS3"), 0)
                chkKopijaPOS4.Checked = If(dtTmpl.Rows(0)("kopijaPOS4") IsNot DBNull.Value, dtTmpl.Rows(0)("kopijaPOS4"), 0)
                chkKopijaPOS5.Checked = If(dtTmpl.Rows(0)("kopijaPOS5") IsNot DBNull.Value, dtTmpl.Rows(0)("kopijaPOS5"), 0)

                chkPratiAll1.Checked = If(dtTmpl.Rows(0)("PratiALL1") IsNot DBNull.Value, dtTmpl.Rows(0)("PratiALL1"), 0)
                chkPratiAll2.Checked = If(dtTmpl.Rows(0)("PratiALL2") IsNot DBNull.Value, dtTmpl.Rows(0)("PratiALL2"), 0)
                chkPratiAll3.Checked = If(dtTmpl.Rows(0)("PratiALL3") IsNot DBNull.Value, dtTmpl.Rows(0)("PratiALL3"), 0)
                chkPratiAll4.Checked = If(dtTmpl.Rows(0)("PratiALL4") IsNot DBNull.Value, dtTmpl.Rows(0)("PratiALL4"), 0)
                chkPratiAll5.Checked = If(dtTmpl.Rows(0)("PratiALL5") IsNot DBNull.Value, dtTmpl.Rows(0)("PratiALL5"), 0)

                chkPotvrdaPrem1.Checked = If(dtTmpl.Rows(0)("PotvPrem1") IsNot DBNull.Value, dtTmpl.Rows(0)("PotvPrem1"), 0)
                chkPotvrdaPrem2.Checked = If(dtTmpl.Rows(0)("PotvPrem2") IsNot DBNull.Value, dtTmpl.Rows(0)("PotvPrem2"), 0)
                chkPotvrdaPrem3.Checked = If(dtTmpl.Rows(0)("PotvPrem3") IsNot DBNull.Value, dtTmpl.Rows(0)("PotvPrem3"), 0)
                chkPotvrdaPrem4.Checked = If(dtTmpl.Rows(0)("PotvPrem4") IsNot DBNull.Value, dtTmpl.Rows(0)("PotvPrem4"), 0)
                chkPotvrdaPrem5.Checked = If(dtTmpl.Rows(0)("PotvPrem5") IsNot DBNull.Value, dtTmpl.Rows(0)("PotvPrem5"), 0)

                ' Font sizes are unguarded, like the copy counts, and must fit each spinner's
                ' range.
                nudFontVel1.Value = dtTmpl.Rows(0)("FontNar1")
                nudFontVel2.Value = dtTmpl.Rows(0)("FontNar2")
                nudFontVel3.Value = dtTmpl.Rows(0)("FontNar3")
                nudFontVel4.Value = dtTmpl.Rows(0)("FontNar4")
                nudFontVel5.Value = dtTmpl.Rows(0)("FontNar5")

                ' These three flags apply to the whole template rather than to a single printer
                ' slot.
                chkRacuniPOSRAW.Checked = If(dtTmpl.Rows(0)("POSRAW") IsNot DBNull.Value, dtTmpl.Rows(0)("POSRAW"), 0)
                chkRnPOS.Checked = If(dtTmpl.Rows(0)("RnPOS") IsNot DBNull.Value, dtTmpl.Rows(0)("RnPOS"), 0)
                chkNarRacun.Checked = If(dtTmpl.Rows(0)("NarRn") IsNot DBNull.Value, dtTmpl.Rows(0)("NarRn"), 0)


                ' A null BeltPrinter column leaves the box unchecked.
                chk_belt_printer.Checked = If(dtTmpl.Rows(0)("BeltPrinter") IsNot DBNull.Value, dtTmpl.Rows(0)("BeltPrinter"), 0)

            End If

        End If
    End Sub

    ''' <summary>
    ''' The login form is shown before this form closes, so control passes back to it.
    ''' </summary>
    Private Sub btnKraj_Click(sender As Object, e As EventArgs) Handles btnKraj.Click
        frmLoginUGO.Show()
        Me.Close()
    End Sub


End Class
