' Resets the article form for a fresh entry by clearing text boxes, zeroing numeric fields,
' unchecking option boxes, defaulting to active and focusing the name box.
Partial Public Class frmArtikli
    Inherits System.Windows.Forms.Form

    Private Sub Prazni()
        Me.nudIDartikla.Value = 0
        Me.txtNaziv.Clear()
        Me.txtNazivKasa.Clear()
        Me.txtStraniNaziv.Clear()
        ' The box was just cleared, so this selects a zero-length range and leaves the caret at
        ' the start.
        Me.txtNaziv.Select(0, Len(Me.txtNaziv.Text))
        Me.txtEAN.Clear()
        Me.nudCijena.Value = 0
        Me.nudMPC3.Value = 0
        Me.nudMPC4.Value = 0
        Me.nudMPC5.Value = 0
        Me.nudAmbalaza.Value = 0
        Me.chkDozvoljenPopust.Checked = False
        Me.chkPolaPola.Checked = False
        Me.chkOtvorenaCijena.Checked = False
        Me.chkOrderman.Checked = False
        Me.chkOtvoreniOpis.Checked = False
        Me.chkArtiklKaoPoruka.Checked = False
        Me.chkSlike.Checked = False
        ' A blank form defaults to an active article.
        Me.rbAktivanDA.Checked = True
        Me.chkMiniBar.Checked = False
        Me.txtNaziv.Focus()
        Me.nud_vanjski_id.Value = 0
        PrazniOpcije()
    End Sub

End Class
