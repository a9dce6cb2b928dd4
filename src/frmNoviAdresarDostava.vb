' Saves a delivery address in two tables. AdresarDostava holds one header row per phone number for
' this cost centre and till. AdresarDostavaDodatno holds the numbered addresses under it, keyed by
' ID and ID2. nudID and nudID2 come from the calling form and decide between insert and update,
' and saving fills in any zero key so the handback can name the exact row. Every command runs on
' the shared myConnection and mTransaction. Tracking the last text box entered lets one keyboard
' button serve every field except the phone, which has its own button.
Imports System.Data.SqlClient
''' <summary>
''' Entry and change of a delivery address, opened by frmFindAdresarDostava. nudID 0 files the
''' address under the phone number txtTelefon (a new AdresarDostava row when the number is new),
''' nudID2 0 adds a new address under that number, otherwise address nudID, nudID2 is changed.
''' The saved address is handed back to frmFindAdresarDostava as its choice.
''' </summary>
Public Class frmNoviAdresarDostava

    ''' <summary>
    ''' Target of the on-screen keyboard, set by txt_Enter. It stays Nothing until one of the
    ''' handled text boxes gets focus, and txtTelefon never sets it.
    ''' </summary>
    Private mZadnjiTextBox As TextBox

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        Me.Close()
    End Sub

    Private Sub frmNoviAdresarDostava_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNaziv.Enter, txtAdresa.Enter, txtGrad.Enter, txtKontaktOsoba.Enter, txtOIB.Enter, txtEmail.Enter, txtOdjel.Enter, txtKat.Enter, txtNapomena1.Enter, txtNapomena2.Enter
        mZadnjiTextBox = sender
    End Sub

    Private Sub btnTelefon_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTelefon.ClickButtonArea
        ' The keyboard starts from the current phone number. A Nothing result leaves the field as
        ' it was.
        Dim sTekst As String = frmTipkovnica.ABC(False, False, False, False, False, txtTelefon.Text)
        If sTekst IsNot Nothing Then txtTelefon.Text = sTekst
    End Sub

    ''' <summary>
    ''' The on-screen keyboard edits the text box that last had the focus.
    ''' </summary>
    Private Sub btnTipkovnica_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTipkovnica.ClickButtonArea
        ' Before any field has been entered, the keyboard edits the name.
        If mZadnjiTextBox Is Nothing Then mZadnjiTextBox = txtNaziv
        Dim sTekst As String = frmTipkovnica.ABC(False, False, False, False, False, mZadnjiTextBox.Text)
        If sTekst IsNot Nothing Then mZadnjiTextBox.Text = sTekst
        ' Focus goes back to the edited box, so typing can continue there.
        mZadnjiTextBox.Focus()
    End Sub

    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea
        ' A name of only spaces counts as empty. The check runs before any command is built, so
        ' nothing is written.
        If Len(Trim(txtNaziv.Text)) = 0 Then Poruka(My.Resources.UPIŠITE_NAZIV) : Application.DoEvents() : txtNaziv.Focus() : Exit Sub

        ' One command is reused for every statement below. Its parameters accumulate, so each
        ' statement can use any parameter added before it.
        Dim MyCommand As New SqlCommand("", myConnection, mTransaction)
        Try
            ' The cost centre and till come from stored settings, with 0 when absent. A
            ' non-numeric setting makes CInt throw, which the handler reports, and the save stops.
            MyCommand.Parameters.AddWithValue("@MT", CInt(GetSetting(myEXEname, "Param", "MT", "0")))
            MyCommand.Parameters.AddWithValue("@Kasa", CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
            MyCommand.Parameters.AddWithValue("@BrojTelefona", txtTelefon.Text)
            If nudID.Value = 0 Then
                ' The number is matched exactly, so an empty phone field finds or creates the
                ' header for the empty number.
                MyCommand.CommandText = "SELECT ID FROM AdresarDostava WHERE MT=@MT AND Kasa=@Kasa AND BrojTelefona=@BrojTelefona"
                Dim oID As Object = MyCommand.ExecuteScalar()
                ' ExecuteScalar gives Nothing when no row matches. Only then is a header inserted,
                ' and SCOPE_IDENTITY returns its new key in the same batch.
                If oID Is Nothing OrElse IsDBNull(oID) Then
                    MyCommand.CommandText = "INSERT INTO AdresarDostava (MT,Kasa,BrojTelefona) VALUES (@MT,@Kasa,@BrojTelefona); SELECT SCOPE_IDENTITY()"
                    oID = MyCommand.ExecuteScalar()
                End If
                nudID.Value = oID
            End If
            ' @ID is added only here because nudID may just have been filled in above.
            MyCommand.Parameters.AddWithValue("@ID", CLng(nudID.Value))
            If nudID2.Value = 0 Then
                ' This gives the next address number under the header. With addresses 1 and 2 it
                ' gives 3; with none, MAX is NULL and it gives 1.
                MyCommand.CommandText = "SELECT ISNULL(MAX(ID2),0)+1 FROM AdresarDostavaDodatno WHERE ID=@ID AND MT=@MT AND Kasa=@Kasa"
                nudID2.Value = MyCommand.ExecuteScalar()
                MyCommand.CommandText = "INSERT INTO AdresarDostavaDodatno (ID,ID2,MT,Kasa,Naziv,Adresa,Grad,KontaktOsoba,OIB,Email,Odjel,Kat,Napomena1,Napomena2) " _
                    & "VALUES (@ID,@ID2,@MT,@Kasa,@Naziv,@Adresa,@Grad,@KontaktOsoba,@OIB,@Email,@Odjel,@Kat,@Napomena1,@Napomena2)"
            Else
                MyCommand.CommandText = "UPDATE AdresarDostavaDodatno SET Naziv=@Naziv, Adresa=@Adresa, Grad=@Grad, KontaktOsoba=@KontaktOsoba, OIB=@OIB, Email=@Email, " _
                    & "Odjel=@Odjel, Kat=@Kat, Napomena1=@Napomena1, Napomena2=@Napomena2 WHERE ID=@ID AND ID2=@ID2 AND MT=@MT AND Kasa=@Kasa"
            End If
            ' @ID2 comes after the branch so the insert uses the number just computed. The MAX
            ' query does not refer to it.
            MyCommand.Parameters.AddWithValue("@ID2", CLng(nudID2.Value))
            MyCommand.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
            MyCommand.Parameters.AddWithValue("@Adresa", txtAdresa.Text)
            MyCommand.Parameters.AddWithValue("@Grad", txtGrad.Text)
            MyCommand.Parameters.AddWithValue("@KontaktOsoba", txtKontaktOsoba.Text)
            MyCommand.Parameters.AddWithValue("@OIB", txtOIB.Text)
            MyCommand.Parameters.AddWithValue("@Email", txtEmail.Text)
            MyCommand.Parameters.AddWithValue("@Odjel", txtOdjel.Text)
            MyCommand.Parameters.AddWithValue("@Kat", txtKat.Text)
            MyCommand.Parameters.AddWithValue("@Napomena1", txtNapomena1.Text)
            MyCommand.Parameters.AddWithValue("@Napomena2", txtNapomena2.Text)
            MyCommand.ExecuteNonQuery()
            ' The choice is handed back as "ID,ID2", for example "5,3".
            frmFindAdresarDostava.txtKupac.Text = nudID.Value & "," & nudID2.Value
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_pri_spremanju_podataka_1 & vbCrLf & ex.Message, lblNaslov.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        ' The form closes before the find form's select handler runs on the value just written.
        ' After an error neither happens and the entry stays open.
        Me.Close()
        frmFindAdresarDostava.btnOdaberi_Click(Sender, e)
    End Sub
End Class
