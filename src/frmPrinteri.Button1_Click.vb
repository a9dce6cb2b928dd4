' Saves the printer and terminal settings edited on the form into the Orderman row whose
' SerijskiBroj matches the selected serial number. The click handler asks for confirmation and
' then builds one UPDATE statement. Checkbox flags and spinner values are spliced into the SQL
' text, while printer names and free text are passed as parameters. The statement runs on the
' shared myConnection inside mTransaction, and the outcome is reported through moj_msgbox.
Imports System.Data.SqlClient

Partial Public Class frmPrinteri
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With no Orderman selected the handler returns silently, before any prompt or database
        ' work.
        If cboOrderman.SelectedValue Is Nothing Then Exit Sub
        Try
            ' Only an explicit No result aborts; any other value returned by moj_msgbox proceeds
            ' to the update.
            If moj_msgbox(My.Resources.Jeste_li_sigurni & vbNewLine & vbNewLine & My.Resources.Ova_operacija_dodat_će_definic, My.Resources.Spremanje, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            ' The command is bound to mTransaction, and this handler never commits.
            Dim cmd As New SqlCommand("", myConnection, mTransaction)
            ' Each checkbox becomes a literal 1 or 0 through If or IIf, and each NumericUpDown
            ' value is concatenated as its decimal text. Each type combo stores its SelectedIndex
            ' through NullToInt, and SelectedIndex is -1 when nothing is chosen. PotrebanInit is
            ' always written as 1. CInt on tx_reader_timeout.Text throws for text such as "abc",
            ' which jumps to the Catch before the command runs.
            cmd.CommandText = "Update Orderman set printer1=@printer1,printer2=@printer2,printer3=@printer3,printer4=@printer4,printer5=@printer5," &
            "samopor1=" & If(chkSamoPoruke1.Checked, 1, 0) & ", samopor2=" & If(chkSamoPoruke2.Checked, 1, 0) & ",samopor3=" & If(chkSamoPoruke3.Checked, 1, 0) & ",samopor4=" & If(chkSamoPoruke4.Checked, 1, 0) & ",samopor5=" & If(chkSamoPoruke5.Checked, 1, 0) & "," &
             "slijediprn1=@slijediprn1,slijediprn2=@slijediprn2,slijediprn3=@slijediprn3,slijediprn4=@slijediprn4,slijediprn5=@slijediprn5 ," &
             "prefixstolprn1=@prefixstolprn1,prefixstolprn2=@prefixstolprn2,prefixstolprn3=@prefixstolprn3,prefixstolprn4=@prefixstolprn4,prefixstolprn5=@prefixstolprn5 " &
            ",POSprinter=@POSprinter ,MT=" & nudMT.Value & ", " &
            "BrKase=" & nudBrKase.Value & ",RnPOS=" & IIf(chkRnPOS.Checked, 1, 0) & " ,NarRn=" & IIf(chkNarRacun.Checked, 1, 0) & " ,POSRAW=" & IIf(chkRacuniPOSRAW.Checked, 1, 0) & ",HardInit=" & IIf(chkHardInit.Checked, 1, 0) & ", " &
             "BeltPrinter=" & IIf(chk_belt_printer.Checked, 1, 0) & ", " &
            "PONPrinter=@PONPrinter, " &
             "kopijaPOS1=" & IIf(chkKopijaPOS1.Checked, 1, 0) & ", " &
             "kopijaPOS2=" & IIf(chkKopijaPOS2.Checked, 1, 0) & ", " &
             "kopijaPOS3=" & IIf(chkKopijaPOS3.Checked, 1, 0) & ", " &
             "kopijaPOS4=" & IIf(chkKopijaPOS4.Checked, 1, 0) & ", " &
             "kopijaPOS5=" & IIf(chkKopijaPOS5.Checked, 1, 0) & ", " &
             "PratiALL1=" & IIf(chkPratiAll1.Checked, 1, 0) & ", " &
             "PratiALL2=" & IIf(chkPratiAll2.Checked, 1, 0) & ", " &
             "PratiALL3=" & IIf(chkPratiAll3.Checked, 1, 0) & ", " &
             "PratiALL4=" & IIf(chkPratiAll4.Checked, 1, 0) & ", " &
             "PratiALL5=" & IIf(chkPratiAll5.Checked, 1, 0) & ", " &
             "PotvPrem1=" & IIf(chkPotvrdaPrem1.Checked, 1, 0) & ", " &
             "PotvPrem2=" & IIf(chkPotvrdaPrem2.Checked, 1, 0) & ", " &
             "PotvPrem3=" & IIf(chkPotvrdaPrem3.Checked, 1, 0) & ", " &
             "PotvPrem4=" & IIf(chkPotvrdaPrem4.Checked, 1, 0) & ", " &
             "PotvPrem5=" & IIf(chkPotvrdaPrem5.Checked, 1, 0) & ", " &
             "brkopija1=" & nudBrKopija1.Value & ", brkopija2=" & nudBrKopija2.Value & ", brkopija3=" & nudBrKopija3.Value &
             ", brkopija4=" & nudBrKopija4.Value & ", brkopija5=" & nudBrKopija5.Value & ", " &
             "FontNar1=" & nudFontVel1.Value & ", FontNar2=" & nudFontVel2.Value & ", FontNar3=" & nudFontVel3.Value &
             ", FontNar4=" & nudFontVel4.Value & ", FontNar5=" & nudFontVel5.Value & ", " &
             "tipnar1=" & NullToInt(cboTipNar1.SelectedIndex) & ", tipnar2=" & NullToInt(cboTipNar2.SelectedIndex) & ", tipnar3=" & NullToInt(cboTipNar3.SelectedIndex) & ", tipnar4=" & NullToInt(cboTipNar4.SelectedIndex) & ", tipnar5=" & NullToInt(cboTipNar5.SelectedIndex) & ", " &
             "PodBrKase=" & nudPodBrKase.Value & ", SankKase=" & nudSankKase.Value & ", PotrebanInit=1" & " , reader_timeout=" & CInt(tx_reader_timeout.Text) &
             ", tekst_ponude=@tekst_ponude, tip_ponude= " & NullToInt(cboTipPonude1.SelectedIndex) & ", def_stol_ponude=" & nudDefStolPon.Value & "  where SerijskiBroj=@SerijskiBroj"
            ' Each printer slot stores the combo's Text, so a name typed by hand is saved exactly
            ' as entered.
            cmd.Parameters.AddWithValue("@printer1", cboKuhPrinter1.Text)
            cmd.Parameters.AddWithValue("@printer2", cboKuhPrinter2.Text)
            cmd.Parameters.AddWithValue("@printer3", cboKuhPrinter3.Text)
            cmd.Parameters.AddWithValue("@printer4", cboKuhPrinter4.Text)
            cmd.Parameters.AddWithValue("@printer5", cboKuhPrinter5.Text)
            ' The slijediprn and prefixstolprn values come straight from the text boxes, and an
            ' empty box stores an empty string.
            cmd.Parameters.AddWithValue("@slijediprn1", txtObavijestPrn1.Text)
            cmd.Parameters.AddWithValue("@slijediprn2", txtObavijestPrn2.Text)
            cmd.Parameters.AddWithValue("@slijediprn3", txtObavijestPrn3.Text)
            cmd.Parameters.AddWithValue("@slijediprn4", txtObavijestPrn4.Text)
            cmd.Parameters.AddWithValue("@slijediprn5", txtObavijestPrn5.Text)
            cmd.Parameters.AddWithValue("@prefixstolprn1", txtPrefixStolPrinter1.Text)
            cmd.Parameters.AddWithValue("@prefixstolprn2", txtPrefixStolPrinter2.Text)
            cmd.Parameters.AddWithValue("@prefixstolprn3", txtPrefixStolPrinter3.Text)
            cmd.Parameters.AddWithValue("@prefixstolprn4", txtPrefixStolPrinter4.Text)
            cmd.Parameters.AddWithValue("@prefixstolprn5", txtPrefixStolPrinter5.Text)
            ' POSprinter and PONPrinter take the displayed text of their combos, like the numbered
            ' printer slots.
            cmd.Parameters.AddWithValue("@POSprinter", cboPOSPrinter.Text)
            cmd.Parameters.AddWithValue("@PONPrinter", cboPONPrinter.Text)
            cmd.Parameters.AddWithValue("@tekst_ponude", txtPredracun1.Text)
            ' The WHERE key uses the combo's displayed Text, not the SelectedValue checked at the
            ' top of the handler.
            cmd.Parameters.AddWithValue("@SerijskiBroj", cboOrderman.Text)
            ' The affected-row count is ignored. If no row matches the serial number, nothing
            ' changes and the success message still appears.
            cmd.ExecuteNonQuery()
            moj_msgbox(My.Resources.Spremanje_podataka_za_Orderman, My.Resources.Obavijest, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ' Any exception lands here, whether from text conversion, SQL execution or the
            ' connection. All of them show the same failure message without the exception details.
            moj_msgbox(My.Resources.Spremanje_podataka_nije_uspjel, My.Resources.Obavijest, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Class
