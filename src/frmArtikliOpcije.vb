''' <summary>
''' Shows a modal dialog with five numeric group IDs and a mandatory-options checkbox, and returns
''' them as one six-element array. Opcije opens the form, waits for it to close, then reads the
''' controls unless the cancel button set mbCancel. Each of the five pick buttons fetches an ID from
''' frmArtikliOpcijeOdabir. Each numeric control, on any change, refreshes its text box with the
''' active option names for that group, which mNazivOpcijeGastro reads.
''' </summary>
Public Class frmArtikliOpcije
    ''' <summary>
    ''' Set by the two buttons just before closing and read by Opcije after ShowDialog returns; a
    ''' Boolean field starts False, so on a first show a close by any other route returns the
    ''' control values.
    ''' </summary>
    Dim mbCancel As Boolean
    Public Function Opcije() As Array
        ' Upper bound 5 gives six slots: indices 0 to 4 hold the five group IDs, index 5 the
        ' mandatory flag.
        Dim rezultat(5) As Object

        ' Blocks until the form closes; only then are the controls read.
        Call ShowDialog()
        If Not mbCancel Then
            rezultat(0) = nudOpcija1.Value
            rezultat(1) = nudOpcija2.Value
            rezultat(2) = nudOpcija3.Value
            rezultat(3) = nudOpcija4.Value
            rezultat(4) = nudOpcija5.Value
            'Provjera obaveznosti
            rezultat(5) = IIf(chkObvezneOpcije.Checked, 1, 0)
        Else
            ' On cancel all six slots are zero, the same value the pick buttons treat as no group
            ' selected.
            rezultat(0) = 0
            rezultat(1) = 0
            rezultat(2) = 0
            rezultat(3) = 0
            rezultat(4) = 0
            rezultat(5) = 0
        End If

        Return rezultat
    End Function

    Private Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub


    Private Function mNazivOpcijeGastro(ByVal mIDGrupe As Integer) As String
        Dim rezultat As String = ""
        Dim tblOpcije As DataTable

        ' Only active options of the group are read, ordered by IDOpcije within it.
        tblOpcije = SelectResult("Select * from OpcijeArtiklaGastro where IDGrupe = " & mIDGrupe & " and Aktivno = 1 order by IDGrupe, IDOpcije ", False, Nothing)

        If tblOpcije.Rows.Count > 0 Then
            For j As Integer = 0 To tblOpcije.Rows.Count - 1 Step 1
                ' Every name is followed by a comma and a space, so names A and B give "A, B, ";
                ' with no rows the empty string is returned.
                rezultat = rezultat & tblOpcije.Rows(j)("NazivOpcije") & ", "
            Next
        End If

        Return rezultat
    End Function

    Private Sub btnOpcije1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije1.Click
        ' Assigning Value raises ValueChanged when the value differs, which already refreshes the
        ' text; the check below repeats that only for positive IDs, and the same holds for buttons
        ' 2 to 5.
        nudOpcija1.Value = frmArtikliOpcijeOdabir.OpcijeGastroArtikala()
        If nudOpcija1.Value > 0 Then
            txtOpcija1.Text = mNazivOpcijeGastro(nudOpcija1.Value)
        End If
    End Sub

    Private Sub nudOpcija1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija1.ValueChanged
        ' Runs for typed and assigned changes alike, so an ID of zero shows whatever active
        ' options are stored under group 0.
        txtOpcija1.Text = mNazivOpcijeGastro(nudOpcija1.Value)
    End Sub

    Private Sub btnOpcije2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije2.Click
        nudOpcija2.Value = frmArtikliOpcijeOdabir.OpcijeGastroArtikala()
        If nudOpcija2.Value > 0 Then
            txtOpcija2.Text = mNazivOpcijeGastro(nudOpcija2.Value)
        End If
    End Sub

    Private Sub nudOpcija2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija2.ValueChanged
        txtOpcija2.Text = mNazivOpcijeGastro(nudOpcija2.Value)
    End Sub

    Private Sub btnOpcije3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije3.Click
        nudOpcija3.Value = frmArtikliOpcijeOdabir.OpcijeGastroArtikala()
        If nudOpcija3.Value > 0 Then
            txtOpcija3.Text = mNazivOpcijeGastro(nudOpcija3.Value)
        End If
    End Sub

    Private Sub nudOpcija3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija3.ValueChanged
        txtOpcija3.Text = mNazivOpcijeGastro(nudOpcija3.Value)
    End Sub

    Private Sub btnOpcije4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije4.Click
        nudOpcija4.Value = frmArtikliOpcijeOdabir.OpcijeGastroArtikala()
        If nudOpcija4.Value > 0 Then
            txtOpcija4.Text = mNazivOpcijeGastro(nudOpcija4.Value)
        End If
    End Sub

    Private Sub nudOpcija4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija4.ValueChanged
        txtOpcija4.Text = mNazivOpcijeGastro(nudOpcija4.Value)
    End Sub

    Private Sub btnOpcije5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije5.Click
        nudOpcija5.Value = frmArtikliOpcijeOdabir.OpcijeGastroArtikala()
        If nudOpcija5.Value > 0 Then
            txtOpcija5.Text = mNazivOpcijeGastro(nudOpcija5.Value)
        End If
    End Sub

    Private Sub nudOpcija5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija5.ValueChanged
        txtOpcija5.Text = mNazivOpcijeGastro(nudOpcija5.Value)
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Makes Opcije return all zeros instead of the control values.
        mbCancel = True
        Close()
    End Sub
End Class
