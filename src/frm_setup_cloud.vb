''' <summary>
''' Finishes initial setup from the OK button. With cloud checked, it saves the entered database
''' name and password as a remote connection row. It then calls UpdateBaze on the shared
''' myConnection, asks for a restart and ends the application.
''' </summary>
Public Class frm_setup_cloud
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If rb_cloud_DA.Checked = True Then
            Try
                ' Either field blank stops the save before any row is written.
                If txt_baza.Text = "" Or txt_pwd.Text = "" Then moj_msgbox("Upišite podatke za cloud server !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) : Exit Sub
                Dim cmd = New SqlClient.SqlCommand("INSERT INTO UdaljeneKonekcije (server,baza,lozinka,centrala,port) VALUES ('server00.cloudhost.example',@baza,@lozinka,1,1433)", myConnection)
                cmd.Parameters.AddWithValue("@baza", txt_baza.Text)
                cmd.Parameters.AddWithValue("@lozinka", txt_pwd.Text)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' On failure, UpdateBaze is skipped and the form stays open.
                moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) : Exit Sub
            End Try
        End If
        ' Also runs when cloud is unchecked, with no row inserted.
        Call UpdateBaze(True, myConnection)
        moj_msgbox("Osnovne postavke postavljene." & vbLf & vbLf & "Ponovno pokrenite aplikaciju !", "Postavke", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        End
    End Sub
End Class
