''' <summary>
''' Shows a fixed notice to the user when the form loads, and ties the OK button to the checkbox: OK
''' is enabled only while chkPoruka is checked, so the form can be closed through OK only after the
''' box is ticked.
''' </summary>
Public Class frmObavijestPoslovniProstor
    Private Sub frmObavijestPoslovniProstor_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        lblObavijest.Text = ""
        ' The notice is built as one string, with vbCrLf line breaks and empty vbCrLf lines
        ' separating its paragraphs.
        lblObavijest.Text = "Poštovani," + vbCrLf + _
            "Zahvaljujemo Vam na odabiru naših aplikacija u procesu fiskalizacije." + vbCrLf + _
            "Sve Vaše primjedbe i eventualne zahtjeve možete poslati na e-mail: info@support.example." + vbCrLf + _
            vbCrLf + _
            "Obavijest" + vbCrLf + _
            "Od sada će brojevi Vaših računa umjesto u formatu xxx-MTy-z biti bez oznake MT odnosno u formatu xxx-y-z." + vbCrLf + _
            "Svi Vaši računi do sada poslani na server porezne uprave su uredni." + vbCrLf + _
            "Molimo Vas da provjerite Vaše interne akte radi eventualnog usklađenja." + vbCrLf + _
            vbCrLf + _
            "www.vendor.example"
        ' Lets pending window messages run so the label repaints before loading continues.
        My.Application.DoEvents()
    End Sub

    Private Sub OK_Click(sender As System.Object, e As System.EventArgs) Handles OK.Click
        Me.Close()
    End Sub

    Private Sub chkPoruka_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPoruka.CheckedChanged
        If chkPoruka.Checked Then OK.Enabled = True Else OK.Enabled = False
    End Sub
End Class
