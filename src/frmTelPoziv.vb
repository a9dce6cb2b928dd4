''' <summary>
''' Notice of an incoming call from the telephone exchange: the caller's number (Telefon) and the
''' delivery addresses filed under it. It is closed once the call's order is printed.
''' </summary>
Public Class frmTelPoziv

    Private Sub frmTelPoziv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTelefon.Text = "" & Telefon
        lblAdresa.Text = ""
        Dim dt As New DataTable
        Try
            Using cmd As New SqlClient.SqlCommand("Select Naziv,Adresa,Grad from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID = AdresarDostavaDodatno.ID " _
                                                  & "where AdresarDostava.MT=@p0 and AdresarDostava.Kasa=@p1 and AdresarDostava.BrojTelefona=@p2 order by ID2", myConnection, mTransaction)
                cmd.Parameters.AddWithValue("@p0", CInt(GetSetting(myEXEname, "Param", "MT", "0")))
                cmd.Parameters.AddWithValue("@p1", CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
                cmd.Parameters.AddWithValue("@p2", "" & Telefon)
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            ' Without the address book the number alone is shown.
        End Try
        For Each r As DataRow In dt.Rows
            lblAdresa.Text = lblAdresa.Text & r("Naziv") & ", " & r("Adresa") & " " & r("Grad") & vbCrLf
        Next
    End Sub

    Private Sub frmTelPoziv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, lblTelefon.Click, lblAdresa.Click
        Me.Close()
    End Sub
End Class
