Imports System.Data.SqlClient
''' <summary>
''' Entry of the exchange rate of the second currency, opened by frmOstaleFunkcije with the latest
''' rate filled in. Each save adds a Tecaj row, and the newest row by DatumOrg is the rate in use.
''' </summary>
Public Class frmTecaj

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea
        If Len(Trim(cboValuta.Text)) = 0 Or nudTecaj.Value = 0 Then cboValuta.Focus() : Exit Sub
        Dim MyCommand As New SqlCommand("INSERT INTO Tecaj (NazivValute,Tecaj,UserOrg,DatumOrg) VALUES (@NazivValute,@Tecaj,@UserOrg,@DatumOrg)", myConnection, mTransaction)
        Try
            MyCommand.Parameters.AddWithValue("@NazivValute", Trim(cboValuta.Text))
            MyCommand.Parameters.AddWithValue("@Tecaj", nudTecaj.Value)
            MyCommand.Parameters.AddWithValue("@UserOrg", If(myUserName, ""))
            MyCommand.Parameters.AddWithValue("@DatumOrg", Date.Now)
            MyCommand.ExecuteNonQuery()
            Poruka(My.Resources.PODACI_SNIMLJENI)
            My.Application.DoEvents()
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_pri_spremanju_podataka_1 & vbCrLf & ex.Message, lblNaslov.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub
End Class
