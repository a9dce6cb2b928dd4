''' <summary>
''' Shows an amount in the home currency and in the second currency at the latest rate (Tecaj).
''' </summary>
Public Class frm_iznos_u_valuti

    ''' <summary>
    ''' Shows Iznos and Iznos divided by the newest rate by DatumOrg, e.g. 75.00 at 7.50 as
    ''' 10.00. Without a rate only the home amount is shown.
    ''' </summary>
    Public Sub iznos_u_valuti(ByVal Iznos As Double)
        lblIznos.Text = Format(Iznos, "#,##0.00") & " " & Moneta
        lblIznosValuta.Text = ""
        lblTecaj.Text = ""
        Dim dt As DataTable = SelectResult("Select NazivValute, Tecaj from Tecaj order by DatumOrg DESC", False, Nothing)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("Tecaj") <> 0 Then
            lblIznosValuta.Text = Format(Iznos / dt.Rows(0)("Tecaj"), "#,##0.00") & " " & dt.Rows(0)("NazivValute")
            lblTecaj.Text = dt.Rows(0)("NazivValute") & " = " & dt.Rows(0)("Tecaj") & " " & Moneta
        End If
        Me.ShowDialog()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        Me.Close()
    End Sub
End Class
