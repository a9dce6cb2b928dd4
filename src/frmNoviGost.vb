' Writes one Gosti row from the form's fields and reports its ID to frmFindGost. Every column
' parameter is added once and shared by both statements. chkNoviGost chooses between an insert,
' which reads the new ID back into nudIDGosta, and an update keyed by that ID. A failure shows the
' error and keeps the form open for another try.
Imports System.Data.SqlClient
''' <summary>
''' Entry and change of a hotel guest (Gosti), opened by frmFindGost. chkNoviGost set means a new
''' guest, otherwise the guest nudIDGosta is changed. The saved guest is handed back to
''' frmFindGost as its choice.
''' </summary>
Public Class frmNoviGost

    ''' <summary>
    ''' Target of the on-screen keyboard, set by txt_Enter. It is Nothing until one of the handled
    ''' text boxes is entered.
    ''' </summary>
    Private mZadnjiTextBox As TextBox

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        Me.Close()
    End Sub

    Private Sub frmNoviGost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMB.Enter, txtOIB.Enter, txtNaziv.Enter, txtAdresa.Enter, txtGrad.Enter, txtDrzava.Enter, txtTel1.Enter, txtTel2.Enter, txtTel3.Enter, txtEmail.Enter
        mZadnjiTextBox = sender
    End Sub

    ''' <summary>
    ''' The on-screen keyboard edits the text box that last had the focus.
    ''' </summary>
    Private Sub btnTipkovnica_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTipkovnica.ClickButtonArea
        ' With no field entered yet, the keyboard edits the guest name.
        If mZadnjiTextBox Is Nothing Then mZadnjiTextBox = txtNaziv
        Dim sTekst As String = frmTipkovnica.ABC(False, False, False, False, False, mZadnjiTextBox.Text)
        If sTekst IsNot Nothing Then mZadnjiTextBox.Text = sTekst
        mZadnjiTextBox.Focus()
    End Sub

    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea
        ' A name of only spaces counts as empty, and the save stops before any command is built.
        If Len(Trim(txtNaziv.Text)) = 0 Then Poruka(My.Resources.UPIŠITE_NAZIV) : Application.DoEvents() : txtNaziv.Focus() : Exit Sub

        Dim MyCommand As New SqlCommand("", myConnection, mTransaction)
        Try
            MyCommand.Parameters.AddWithValue("@MB", txtMB.Text)
            ' txtOIB feeds the PB column.
            MyCommand.Parameters.AddWithValue("@PB", txtOIB.Text)
            MyCommand.Parameters.AddWithValue("@ImeGosta", txtNaziv.Text)
            MyCommand.Parameters.AddWithValue("@Adresa", txtAdresa.Text)
            ' PTT is taken as an integer from a numeric box, not from text.
            MyCommand.Parameters.AddWithValue("@PTT", CInt(nudPTT.Value))
            MyCommand.Parameters.AddWithValue("@Grad", txtGrad.Text)
            MyCommand.Parameters.AddWithValue("@Drzava", txtDrzava.Text)
            MyCommand.Parameters.AddWithValue("@Tel1", txtTel1.Text)
            MyCommand.Parameters.AddWithValue("@Tel2", txtTel2.Text)
            MyCommand.Parameters.AddWithValue("@Tel3", txtTel3.Text)
            MyCommand.Parameters.AddWithValue("@Email", txtEmail.Text)
            If chkNoviGost.Checked Then
                MyCommand.CommandText = "INSERT INTO Gosti (MB,PB,ImeGosta,Adresa,PTT,Grad,Drzava,Tel1,Tel2,Tel3,Email) " _
                    & "VALUES (@MB,@PB,@ImeGosta,@Adresa,@PTT,@Grad,@Drzava,@Tel1,@Tel2,@Tel3,@Email); SELECT SCOPE_IDENTITY()"
                ' The insert and its SCOPE_IDENTITY select run as one batch. This single
                ' ExecuteScalar both writes the row and returns the new ID.
                nudIDGosta.Value = MyCommand.ExecuteScalar()
            Else
                MyCommand.CommandText = "UPDATE Gosti SET MB=@MB, PB=@PB, ImeGosta=@ImeGosta, Adresa=@Adresa, PTT=@PTT, Grad=@Grad, Drzava=@Drzava, " _
                    & "Tel1=@Tel1, Tel2=@Tel2, Tel3=@Tel3, Email=@Email WHERE ID=@ID"
                ' @ID is needed only by the update's WHERE clause.
                MyCommand.Parameters.AddWithValue("@ID", CLng(nudIDGosta.Value))
                MyCommand.ExecuteNonQuery()
            End If
            ' mGost receives the saved ID in both cases. After an insert it is the newly generated
            ' one.
            frmFindGost.mGost = nudIDGosta.Value
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_pri_spremanju_podataka_1 & vbCrLf & ex.Message, lblNaslov.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        ' Closing comes before frmFindGost's select handler, which then works with the ID set
        ' above.
        Me.Close()
        frmFindGost.btnOdaberi_Click(Sender, e)
    End Sub
End Class
