' Builds a report for a chosen period: it runs the stored procedure "knjiga_prometa" and passes
' its two result tables to dx_ispis, with header text taken from an MT row. The date and email
' buttons fill the text boxes from input dialogs on frmKolicina and frmTipkovnica. btnOK_Click
' checks the inputs before any query, shows a wait label during the fetch, and closes the form
' once dx_ispis returns.
Imports System.Data.SqlClient

Public Class frm_knjiga_prometa

    Private Sub btnOd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOd.Click

        ' IzrDatum and Format on the next line put the text box in dd.MM.yyyy form, which
        ' btnOK_Click parses with CDate and prints in the report's period line.
        txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0, False, False)
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")

    End Sub

    Private Sub btnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDo.Click

        ' Handled like the start date, so both boxes share one format.
        txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0, False, False)
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")

    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        txtEmail.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        ' Going back reopens frmOstaleFunkcije before this form closes.
        frmOstaleFunkcije.Show()
        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' InStr returns 0 when "@" is absent, so only the presence of "@" is checked.
        If InStr(txtEmail.Text, "@") = 0 Then
            Poruka("Neispravan email !") : Exit Sub
        End If

        ' Only the years are compared, so a range that runs into a second year is rejected.
        If Year(CDate(txtOd.Text)) <> Year(CDate(txtDo.Text)) Then
            Poruka("Pogrešan period !")
            Exit Sub
        End If

        lbl_pricekajte.Visible = True
        ' DoEvents lets the wait label paint before the query blocks the UI thread.
        My.Application.DoEvents()

        Dim dsKnjiga As DataSet
        Dim tblMT As DataTable = Nothing
        ' These names go to SelectDSFromSP for the two result sets, which are later read as
        ' Tables(0) and Tables(1).
        Dim sParamName(1) As String
        sParamName.SetValue("tblA", 0)
        sParamName.SetValue("tblB", 1)

        Try
            Dim prm(3) As SqlParameter
            prm(0) = New SqlParameter("@MT", SqlDbType.BigInt)
            prm(0).Value = myMT

            prm(1) = New SqlParameter("@period_od", SqlDbType.DateTime)
            ' Midnight on the start day and 23:59:59 on the end day cover both whole days.
            prm(1).Value = Format(CDate(txtOd.Text), "yyyy-MM-dd 00:00:00")

            prm(2) = New SqlParameter("@period_do", SqlDbType.DateTime)
            prm(2).Value = Format(CDate(txtDo.Text), "yyyy-MM-dd 23:59:59")

            prm(3) = New SqlParameter("@bez_virmana", SqlDbType.Int)
            ' The procedure gets 1 when the box is checked and 0 otherwise; the same box picks the
            ' tax-recap heading below.
            prm(3).Value = IIf(chk_bez_virmana.Checked, 1, 0)

            dsKnjiga = SelectDSFromSP("knjiga_prometa", prm, sParamName, Nothing, False)
            ' SelectDSFromSP gives Nothing instead of an error.
            If IsNothing(dsKnjiga) Then Throw New Exception("Greška pri dohvatu knjige prometa !")

        Catch ex As Exception
            lbl_pricekajte.Visible = False
            Poruka(ex.Message)
            Exit Sub
        End Try

        ' The MT row is looked up from the stored "MT" setting, with "0" when none exists, not
        ' from myMT, and Rows(0) needs at least one matching row.
        tblMT = SelectResult("Select * from MT where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))), False, Nothing)
        dx_ispis("xrpt_knjiga_prometa_ugo", dsKnjiga.Tables(0), dsKnjiga.Tables(1), Nothing, "KNJIGA PROMETA", _
                 "Naziv poslovnice: " + tblMT.Rows(0).Item("NazivMT").ToString.Trim() + vbCrLf + "Adresa poslovnice: " + tblMT.Rows(0).Item("Adresa").ToString.Trim() + ", " + tblMT.Rows(0).Item("PTT").ToString.Trim() + " " + tblMT.Rows(0).Item("Grad").ToString.Trim(), _
                 "", "", "Period : " & txtOd.Text & " - " & txtDo.Text, "", "", "", False, IIf(chk_bez_virmana.Checked, "REKAPITULACIJA POREZA (BEZ VIRMANSKOG PLAĆANJA)", "REKAPITULACIJA POREZA (S VIRMANSKIM PLAĆANJEM)"), "", txtEmail.Text)
        ' Closing the form after dx_ispis returns does not reopen frmOstaleFunkcije.
        Me.Close()

    End Sub

    Private Sub txtOd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOd.LostFocus


    End Sub
    Private Sub txtOd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOd.TextChanged

    End Sub

    Private Sub txtDo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDo.LostFocus

    End Sub

    Private Sub txtDo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDo.TextChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub chk_bez_virmana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_bez_virmana.CheckedChanged

    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

End Class
