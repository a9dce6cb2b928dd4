Imports System.Data.SqlClient

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restarts the idle countdown shown on btnKraj (Timer1 counts it down) from the TimeOut
    ''' setting, while TimeOutAktivan is on.
    ''' </summary>
    Public Sub LogoutTimer()
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            btnKraj.Text = GetSetting(myEXEname, "Param", "TimeOut", "30")
        End If
    End Sub

    ''' <summary>
    ''' Shows table Stol: the order it works on (lblNarudzba: the open, not yet printed order, or
    ''' the next number when every order is printed), its lines for sub-table Podstol (-1 all) with
    ''' the total (Prikaz), and the sub-table buttons when sub-tables are on (option 214). With
    ''' PrikaziNaDisplayu the customer screen gets the table and the article just ordered
    ''' (NazivArtikla, Cijena).
    ''' </summary>
    Public Sub PrikažiStol(ByVal Stol As Long, Optional ByVal Cijena As String = "", Optional ByVal NazivArtikla As String = "", Optional ByVal PrikaziNaDisplayu As Boolean = True, Optional ByVal OtvaranjeStola As Boolean = False, Optional ByVal Podstol As Integer = -1)
        LogoutTimer()
        Try
            lblStol.Text = Stol
            btn_podstol_all.Tag = Podstol

            Dim cmd As New SqlCommand("SELECT MAX(BrojNarudzbe) FROM Narudzbe WHERE MT=@MT AND Kasa=@Kasa AND Stol=@Stol AND Ispisano=0", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Stol", Stol)
            Dim BrojNarudzbe As Object = cmd.ExecuteScalar()
            If BrojNarudzbe Is Nothing OrElse IsDBNull(BrojNarudzbe) Then
                cmd.CommandText = "SELECT ISNULL(MAX(BrojNarudzbe),0)+1 FROM Narudzbe WHERE MT=@MT AND Kasa=@Kasa AND Stol=@Stol"
                BrojNarudzbe = cmd.ExecuteScalar()
            End If
            lblNarudzba.Text = CLng(BrojNarudzbe)

            Prikaz()

            ' Sub-table buttons: one for each sub-table in use (at least the first), named from
            ' podstolovi_naziv, and the plus button while fewer than seven are shown.
            btn_podstol_all.Visible = prikazani_podstolovi
            btn_podstol_plus.Visible = False
            Dim BrojPodstolova As Integer = 0
            Dim Nazivi As New DataTable
            If prikazani_podstolovi Then
                cmd.CommandText = "SELECT ISNULL(MAX(podstol),0) FROM Narudzbe WHERE MT=@MT AND Kasa=@Kasa AND Stol=@Stol"
                BrojPodstolova = Math.Max(1, Math.Min(7, CInt(cmd.ExecuteScalar())))
                If Podstol > BrojPodstolova Then BrojPodstolova = Math.Min(7, Podstol)
                btn_podstol_plus.Visible = BrojPodstolova < 7
                cmd.CommandText = "SELECT podstol, naziv FROM podstolovi_naziv WHERE mt=@MT AND kasa=@Kasa AND podbroj=@Podbroj AND stol=@Stol"
                cmd.Parameters.AddWithValue("@Podbroj", CInt(Val(GetSetting(myEXEname, "Param", "PodBrKase", "1"))))
                Using reader As SqlDataReader = cmd.ExecuteReader()
                    Nazivi.Load(reader)
                End Using
            End If
            Dim btn As CButtonLib.CButton
            For i As Integer = 1 To 7
                btn = CType(gbGrid.Controls.Find("btn_podstol" & i, False).FirstOrDefault(), CButtonLib.CButton)
                If btn Is Nothing Then Continue For
                btn.Visible = (i <= BrojPodstolova)
                Dim Naziv() As DataRow = If(prikazani_podstolovi, Nazivi.Select("podstol=" & i), New DataRow() {})
                If Naziv.Length > 0 Then
                    btn.Font = New Font("Arial Black", 10)
                    btn.Text = "" & Naziv(0)("naziv")
                Else
                    btn.Font = New Font("Arial Black", 18)
                    btn.Text = i.ToString
                End If
            Next
            boje_podstolova()

            If PrikaziNaDisplayu Then
                second_screen_refresh(CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))), CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))), CInt(Stol), CDec(lblIznos.Text))
                If NazivArtikla <> "" And Application.OpenForms().OfType(Of frm_2nd_screen_800_480_prodaja).Any Then
                    frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = NazivArtikla & "  " & Cijena
                End If
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_STOLA & vbCrLf & vbCrLf & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
