' Collects the SQL Server connection parameters, filling the fields on load by decrypting the
' saved values. OK needs a non-blank server and database, test-opens a connection built from the
' fields, and only if that succeeds encrypts and saves all four values. It then asks for a restart
' and closes with DialogResult.OK.
Imports System.Data.SqlClient

''' <summary>
''' Connection to the database on first run: server, database, user and password are stored
''' encrypted in My.Settings.sql_*, as the .tom import in frmSplashScreen stores them. The
''' program reads them at its next start.
''' </summary>
Public Class frmKonekcija

    Private Sub frmKonekcija_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblNaslov.Text = My.Resources.UPIŠITE_PARAMETRE_ZA_KONEKCIJU
        txtServer.Text = Decrypt(My.Settings.sql_srv)
        txtBaza.Text = Decrypt(My.Settings.sql_db)
        txtKorisnik.Text = Decrypt(My.Settings.sql_usr)
        txtZaporka.Text = Decrypt(My.Settings.sql_pwd)
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Only server and database are required; an empty user or password still goes on to the
        ' connection test.
        If Len(Trim(txtServer.Text)) = 0 Or Len(Trim(txtBaza.Text)) = 0 Then
            moj_msgbox(My.Resources.UPIŠITE_PARAMETRE_ZA_KONEKCIJU, My.Resources.Konekcija_na_bazu, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtServer.Select()
            Exit Sub
        End If

        ' The data are checked against the server before they are kept.
        Dim veza As New SqlConnection("Data Source=" & Trim(txtServer.Text) & ";Initial Catalog=" & Trim(txtBaza.Text) & ";Persist Security Info=True;User ID=" & Trim(txtKorisnik.Text) & ";Password=" & txtZaporka.Text)
        ' A failed test leaves the stored settings untouched and keeps the form open.
        If Not clsTrySQLConnect.QuickOpen(veza, 10) Then
            moj_msgbox(My.Resources.Greška_pri_konekciji, My.Resources.Konekcija_na_bazu, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The connection serves only as a test and is closed at once.
        veza.Close()

        Try
            My.Settings.sql_srv = Encrypt(Trim(txtServer.Text))
            My.Settings.sql_db = Encrypt(Trim(txtBaza.Text))
            My.Settings.sql_usr = Encrypt(Trim(txtKorisnik.Text))
            ' The password is stored untrimmed, matching the connection string that was tested.
            My.Settings.sql_pwd = Encrypt(txtZaporka.Text)
            My.Settings.Save()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_KONEKCIJE & vbCrLf & vbCrLf & ex.Message, My.Resources.Konekcija_na_bazu, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            ' After a failed save the form stays open for another try.
            Exit Sub
        End Try

        moj_msgbox(My.Resources.PONOVNO_POKRENITE_APLIKACIJU, My.Resources.Konekcija_na_bazu, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ' Only a successful save sets DialogResult.OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
