' Maintains the PDVOslobodjenja table from a form: the grid lists ID and Naziv, clicking a row
' loads the full record into the edit fields, and saving inserts or updates depending on whether
' nudID holds 0. Loading recolors the form when the NacinRada setting is "0", fills the grid, then
' clears the fields so the form starts in insert mode. After a successful save the grid is
' reloaded and the fields return to ID 0. The cancel button opens one of two forms chosen by the
' same setting.
Imports System.Data.SqlClient

Public Class frmPDVOslobodjenja
    Private Sub nudID_GotFocus(sender As Object, e As EventArgs) Handles nudID.GotFocus
        nudID.BackColor = Color.FromArgb(255, 255, 192)
        ' Selecting 200 characters from the start covers the whole displayed number, so typing
        ' replaces it.
        nudID.Select(0, 200)
        nudID.Focus()
    End Sub
    Private Sub txtNaziv_GotFocus(sender As Object, e As EventArgs) Handles txtNaziv.GotFocus
        txtNaziv.BackColor = Color.FromArgb(255, 255, 192)
        txtNaziv.Select(0, Len(txtNaziv.Text))
        txtNaziv.Focus()
    End Sub

    Private Sub txtOpis_GotFocus(sender As Object, e As EventArgs) Handles txtOpis.GotFocus
        txtOpis.BackColor = Color.FromArgb(255, 255, 192)
        txtOpis.Select(0, Len(txtOpis.Text))
        txtOpis.Focus()
    End Sub

    Private Sub nudID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudID.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is turned into Tab, so the user steps through the fields in tab order with
            ' Enter.
            SendKeys.Send(vbTab)
        End If
    End Sub


    Private Sub nudID_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles nudID.LostFocus
        nudID.BackColor = Color.White
    End Sub


    Private Sub txtNaziv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub


    Private Sub txtNaziv_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNaziv.LostFocus
        txtNaziv.BackColor = Color.White
    End Sub


    Private Sub txtOpis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpis.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub
    Private Sub txtOpis_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtOpis.LostFocus
        txtOpis.BackColor = Color.White
    End Sub
    Private Sub txtNaziv_TextChanged(sender As Object, e As EventArgs) Handles txtNaziv.TextChanged
        ' Both TextChanged handlers return at once and have no effect.
        Exit Sub

    End Sub
    Private Sub txtOpis_TextChanged(sender As Object, e As EventArgs) Handles txtOpis.TextChanged
        Exit Sub

    End Sub
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        ' A missing setting defaults to "1", which leads to frmOstaleFunkcije.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmMaticniPodaciTRG.Show()
            Me.Close()
        Else
            frmOstaleFunkcije.Show()
            Me.Close()
        End If
    End Sub

    Private Sub frmPDVOslobodjenja_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            Dim c
            ' c is untyped, so forecolor and backcolor resolve at run time; only direct children
            ' of the form are visited, not controls inside containers.
            For Each c In Me.Controls
                If TypeOf c Is Label _
                Or TypeOf c Is Button _
                Or TypeOf c Is CheckBox Then
                    c.forecolor = Color.MidnightBlue
                    c.backcolor = Color.LightSteelBlue
                End If
            Next
            dgv.BackgroundColor = Color.LightSteelBlue
        End If

        btnSpremi.Enabled = True

        Ucitaj()
        ' An ID of 0 is what makes btnSpremi insert a new row instead of updating.
        nudID.Value = 0
        txtNaziv.Clear()
        txtOpis.Clear()
    End Sub
    Private Sub Ucitaj()
        Dim rst As DataTable = Nothing
        Try
            ' The grid holds only ID and Naziv; Opis is fetched per record by Prikazi.
            rst = SelectResult("Select ID, Naziv from PDVOslobodjenja order by ID", False, Nothing)
            dgv.DataSource = rst

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_PDV_OSLO + vbCrLf + vbCrLf + ex.Message, My.Resources.PDV_OSLOBOĐENJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub dgv_Click(sender As Object, e As EventArgs) Handles dgv.Click
        If dgv.Rows.Count = 0 Then Exit Sub
        ' The ID cell of the first selected row picks the record to show.
        Dim mID As Long = dgv.SelectedRows.Item(0).Cells("ID").Value
        Prikazi(mID)
    End Sub
    Private Sub Prikazi(ByVal mID As Long)
        Dim rst As DataTable = Nothing
        Try
            ' The Long ID is concatenated into the query, for example "where ID=5"; if no row
            ' matches, the fields keep their current values.
            rst = SelectResult("Select * from PDVOslobodjenja where ID=" & mID, False, Nothing)
            If rst.Rows.Count > 0 Then
                nudID.Value = rst.Rows(0)("ID")
                txtNaziv.Text = rst.Rows(0)("Naziv")
                txtOpis.Text = rst.Rows(0)("Opis")
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU0 + vbCrLf + vbCrLf + ex.Message, My.Resources.PDV_OSLOBOĐENJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub btnSpremi_Click(sender As Object, e As EventArgs) Handles btnSpremi.Click
        ' Both Naziv and Opis are required before anything is written.
        If Len(txtNaziv.Text) = 0 Or Len(txtOpis.Text) = 0 Then
            Poruka(My.Resources.UPIŠITE_PODATKE)
            txtNaziv.SelectAll()
            txtNaziv.Focus()
            Exit Sub
        End If
        Dim sSQL As String = ""
        ' The command runs on the shared myConnection within mTransaction.
        Dim SQLCom As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        Try
            If nudID.Value = 0 Then
                ' The batch inserts and then selects the new identity, so ExecuteScalar returns
                ' that ID; if the new row gets 12, nudID briefly shows 12.
                sSQL = "INSERT INTO PDVOslobodjenja (Naziv,Opis) Values (@Naziv,@Opis); SELECT ID FROM PDVOslobodjenja WHERE (ID = SCOPE_IDENTITY())"
                SQLCom.CommandText = sSQL
                SQLCom.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
                SQLCom.Parameters.AddWithValue("@Opis", txtOpis.Text)
                nudID.Value = SQLCom.ExecuteScalar()
            Else
                sSQL = "UPDATE PDVOslobodjenja SET Naziv=@Naziv, Opis=@Opis where ID=@ID"
                SQLCom.CommandText = sSQL
                SQLCom.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
                SQLCom.Parameters.AddWithValue("@Opis", txtOpis.Text)
                SQLCom.Parameters.AddWithValue("@ID", nudID.Value)
                SQLCom.ExecuteNonQuery()
            End If

            ' The grid is reloaded so the saved row appears, DoEvents lets the screen repaint
            ' before the one-second pause, and the reset puts the form back in insert mode.
            Ucitaj()
            Poruka(My.Resources.PODACI_SPREMLJENI)
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            nudID.Value = 0
            txtNaziv.Clear()
            txtOpis.Clear()
            txtNaziv.Focus()

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU + vbCrLf + vbCrLf + ex.Message, My.Resources.PDV_OSLOBOĐENJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The text is replaced by what frmTipkovnica.ABC returns from the current text; the Opis
        ' button differs only in passing True as the fifth argument.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, txtNaziv.Text)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        txtOpis.Text = frmTipkovnica.ABC(False, False, False, False, True, txtOpis.Text)
    End Sub

End Class
