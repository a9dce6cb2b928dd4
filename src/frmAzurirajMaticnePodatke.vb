''' <summary>
''' Pulls the master data tables of the central database through povuci_podatke
''' (mod_import_from_cloud), which reports each table in lblStatus. Tag carries "Baza^Lozinka" of
''' the central connection; without a Tag both are read from the single UdaljeneKonekcije row with
''' Centrala=1, which the caller has already checked.
''' </summary>
Public Class frmAzurirajMaticnePodatke

    Private Sub frmAzurirajMaticnePodatke_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Label1.ForeColor = Color.MidnightBlue
            lblStatus.ForeColor = Color.MidnightBlue
        End If
        btnZatvori.Enabled = False
        My.Application.DoEvents()

        Dim mBaza As String = ""
        Dim mLozinka As String = ""
        Try
            If Convert.ToString(Me.Tag) <> "" Then
                Dim dijelovi() As String = Convert.ToString(Me.Tag).Split("^"c)
                mBaza = dijelovi(0)
                If dijelovi.Length > 1 Then mLozinka = dijelovi(1)
            Else
                Dim dt As DataTable = SelectResult("Select Baza, Lozinka from UdaljeneKonekcije where Centrala=1", False, Nothing)
                mBaza = dt.Rows(0)("Baza")
                mLozinka = dt.Rows(0)("Lozinka")
            End If

            povuci_podatke(mBaza, mLozinka)
            lblStatus.Text = "MATIČNI PODACI AŽURIRANI !"
        Catch ex As Exception
            lblStatus.Text = "GREŠKA PRI AŽURIRANJU MATIČNIH PODATAKA !"
            moj_msgbox("GREŠKA PRI AŽURIRANJU MATIČNIH PODATAKA !" & vbCrLf & vbCrLf & ex.Message, "AŽURIRANJE MATIČNIH PODATAKA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        btnZatvori.Enabled = True
        btnZatvori.Focus()
    End Sub

    Private Sub btnZatvori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZatvori.Click
        Me.Close()
    End Sub

    Private Sub frmAzurirajMaticnePodatke_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The next opening takes a new Tag from its caller.
        Me.Tag = Nothing
    End Sub

End Class
