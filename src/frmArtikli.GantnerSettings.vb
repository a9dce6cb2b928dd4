' Gantner settings handlers for the article form: a PLU lookup fills the Gantner id and postpaid
' flag, and postpaid locks the quantity limits.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class frmArtikli
    Inherits System.Windows.Forms.Form

    Private Sub btn_gantner_Click(sender As System.Object, e As EventArgs) Handles btn_gantner.Click

        ' The lookup returns a comma-separated string: field 0 is the Gantner id, field 1 the
        ' postpaid flag.
        Dim result() As String = Split(frm_gantner_PLU.gantner_find_plu(), ",")

        ' A failed conversion or missing field stops here silently, leaving later controls
        ' unchanged.
        Try
            nud_gantner_id.Value = CDec(result(0))
            chk_gantner_postpaid.Checked = CBool(IIf(result(1) = "True", True, False))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button6_Click_1(sender As System.Object, e As EventArgs) Handles Button6.Click
        nud_gantner_id_artikla_prekoracenja.Value = frmFindPLU.FindPLU(1, 999, 999, "", 999)
    End Sub

    Private Sub chk_gantner_postpaid_CheckedChanged(sender As System.Object, e As EventArgs) Handles chk_gantner_postpaid.CheckedChanged
        ' Postpaid pins both quantity limits to 1 and locks them; unchecking only unlocks them,
        ' keeping both at 1.
        If chk_gantner_postpaid.Checked = True Then
            gantner_min_kol.Value = 1
            gantner_max_kol.Value = 1
            gantner_min_kol.Enabled = False
            gantner_max_kol.Enabled = False
        Else
            gantner_min_kol.Enabled = True
            gantner_max_kol.Enabled = True
        End If
    End Sub

    Private Sub nud_multiplikator_kolicine_ValueChanged(sender As System.Object, e As EventArgs) Handles nud_multiplikator_kolicine.ValueChanged

    End Sub

End Class
