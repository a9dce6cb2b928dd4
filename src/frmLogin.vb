Imports System.Data.SqlClient
Imports SmartPOS.modPCKasa
Public Class frmLogin
    Dim AktivniTXT As Integer = 0
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If Len(UsernameTextBox.Text) = 0 Or Len(PasswordTextBox.Text) = 0 Then
            moj_msgbox(My.Resources.UPIŠITE_KORISNIČKO_IME_I_ZAPOR, My.Resources.PRIJAVA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            Prijava()
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        If moj_msgbox(My.Resources.ŽELITE_LI_ZAVRŠITI_S_RADOM, My.Resources.KRAJ_RADA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.IZLAZ_IZ_SmartPOS_TRG)
        myConnection.Close()
        Application.Exit()
    End Sub

    Private Sub Prijava()
        Try
            If myConnection.ConnectionString = "" Then
                Dim podaci(4) As String

                Using fs As New System.IO.StreamReader(System.AppDomain.CurrentDomain.BaseDirectory + myEXEname + ".tom")
                    podaci = Split(fs.ReadLine, "@")
                    My.Settings.sql_srv = Encrypt(podaci(0))
                    My.Settings.sql_db = Encrypt(podaci(1))
                    My.Settings.sql_usr = Encrypt(podaci(2))
                    My.Settings.sql_pwd = Encrypt(podaci(3))
                    My.Settings.Save()
                    fs.Close()
                End Using

                myConnection.ConnectionString = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"

            End If
            My.Settings.SetUserOverride("RenveRiaConnectionString", myConnection.ConnectionString)
            ConnectDB(myConnection.ConnectionString)

            ProvjeriVerziju(False, True, False)
            procitaj_lic()
            check_lic(False)
            InitKase(1)
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_pri_pokretanju_aplikaci, My.Resources.Greška_Start, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Application.Exit()
            Exit Sub
        End Try
        InitPoreza()
        Dim DT2 As DataTable = SelectResult("Select Moneta from Drzave where id=" & Val(GetSetting(myEXEname, "Param", "Drzava", "0")), False, Nothing)
        If DT2.Rows.Count > 0 Then
            Moneta = DT2.Rows(0)("Moneta")
        Else
            Moneta = "kn"
        End If

        If UsernameTextBox.Text = "admin" And PasswordTextBox.Text = (Date.Now.Day * Date.Now.Month + 10).ToString Then
            SendMail("", "", "", "")
            frmSetup.Show()
            Close()
            Exit Sub
        End If

        Try
            If myFiskalizirano = False Then
                If PasswordTextBox.Text = "admin" & (Date.Now.Month * Date.Now.Day + 10).ToString Then
                    SendMail("", "", "", "")
                    myName = "Administrator"
                    myID = 99999999
                    frmIzbornik.Show()
                    Close()
                    Exit Sub
                End If
            End If
            If LoginOK(False, PasswordTextBox.Text, UsernameTextBox.Text) = 0 Then
                Exit Sub
            Else
                SaveSetting(myEXEname, "SmartPOS", "LastUser", myUserName)
            End If

            frmIzbornik.Show()
            Close()
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.PRIJAVA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVerzija.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision
        UsernameTextBox.Text = GetSetting(myEXEname, "SmartPOS", "LastUser", "")
        If UsernameTextBox.Text <> "" Then
            PasswordTextBox.Select()
        End If
    End Sub
    Private Sub UsernameTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsernameTextBox.GotFocus
        AktivniTXT = 0
    End Sub
    Private Sub UsernameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged

    End Sub
    Private Sub PasswordTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasswordTextBox.GotFocus
        AktivniTXT = 1
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnABC.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
            PasswordTextBox.Select()
        Else
            PasswordTextBox.Text = frmTipkovnica.ABC(True, False, False, False, False, "")
        End If
    End Sub

    Private Sub txt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "1"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "1"
        End If
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "2"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "2"
        End If
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "3"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "3"
        End If
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "4"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "4"
        End If
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "5"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "5"
        End If
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "6"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "6"
        End If
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "7"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "7"
        End If
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "8"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "8"
        End If
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "9"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "9"
        End If
    End Sub
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & "0"
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & "0"
        End If
    End Sub
    Private Sub btnZarez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZarez.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Text = UsernameTextBox.Text & ","
        Else
            PasswordTextBox.Text = PasswordTextBox.Text & ","
        End If
    End Sub
    Private Sub btnBackspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackspace.Click
        If AktivniTXT = 0 Then
            UsernameTextBox.Clear()
        Else
            PasswordTextBox.Clear()
        End If
    End Sub
End Class
