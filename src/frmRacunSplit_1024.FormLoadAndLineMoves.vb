Imports System.Data.SqlClient

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the bill of the table the till put in lblStol (and the sub-table in lblStol.Tag when it
    ''' names one): every order line goes to dgvNaStolu with its amount after discount, the payment
    ''' keys are filled, and R1, delivery tax, tax exemption and the loyalty card start switched off.
    ''' </summary>
    Private Sub frmRacunSplit_1024_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Podstol As Integer = CInt(Val("" & lblStol.Tag))
        nudMT.Value = CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))
        nudBrKase.Value = CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0")))
        nudIDOperatera.Value = myID
        lblKonobar.Text = myName
        lblNazivStola.Text = NazivStola(lblStol.Text)
        btnR1.Tag = "0"
        btnDostavaDrugiPorez.Tag = "0"
        btnOslobođenoPoreza.Tag = "0"
        btnStavkeDetaljno.Tag = "0"
        btnLoyality.Tag = ""
        lblBodoviPopust.Text = "0"

        PrikazPlacanja()
        Try
            Dim tbl As New DataTable
            Dim cmd As New SqlCommand("Select Narudzbe.BrojNarudzbe, Narudzbe.BrStavke, Narudzbe.IDArtikla, Narudzbe.Naziv, Narudzbe.Kolicina, " &
                                      "round(Narudzbe.Kolicina*Narudzbe.Cijena,2)-round(Narudzbe.Kolicina*Narudzbe.Cijena*Narudzbe.Popust/100,2) as Iznos, " &
                                      "Narudzbe.ID, Narudzbe.IDVeza, Artikli.Odjel, Narudzbe.Popust, Narudzbe.ArtikliBON from Narudzbe left join Artikli on Artikli.ID=Narudzbe.IDArtikla " &
                                      "where Narudzbe.MT=@MT and Narudzbe.Kasa=@Kasa and Narudzbe.Stol=@Stol" & IIf(Podstol > 0, " and Narudzbe.podstol=@Podstol", "") &
                                      " order by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(nudMT.Value))
            cmd.Parameters.AddWithValue("@Kasa", CInt(nudBrKase.Value))
            cmd.Parameters.AddWithValue("@Stol", CLng(Val(lblStol.Text)))
            cmd.Parameters.AddWithValue("@Podstol", Podstol)
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
            dgvNaStolu.Rows.Clear()
            dgvZaNaplatu.Rows.Clear()
            For Each r As DataRow In tbl.Rows
                dgvNaStolu.Rows.Add(New Object() {r("BrojNarudzbe"), r("BrStavke"), r("IDArtikla"), r("Naziv"), r("Kolicina"), r("Iznos"),
                                                  r("ID"), r("IDVeza"), 0, r("Odjel"), r("Popust"), r("ArtikliBON")})
            Next
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.NARUDŽBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Grid()
        Iznos()
    End Sub

    ''' <summary>
    ''' Moves the selected table line to the bill together with the lines linked to it.
    ''' </summary>
    Private Sub btnArtiklDodaj_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArtiklDodaj.MouseUp
        If dgvNaStolu.SelectedRows.Count = 0 Then Exit Sub
        If lblIznos.ForeColor = Color.Red Then Exit Sub
        PrebaciSve()
        Grid()
    End Sub

    ''' <summary>
    ''' Returns the selected bill line to the table, together with the bill lines linked to it.
    ''' </summary>
    Private Sub btnArtiklVrati_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArtiklVrati.MouseUp
        If dgvZaNaplatu.SelectedRows.Count = 0 Then Exit Sub
        If lblIznos.ForeColor = Color.Red Then Exit Sub

        Dim IDVeza As Object = dgvZaNaplatu.SelectedRows(0).Cells("ID1").Value
        Dim Stupci() As String = {"N1", "RB1", "IDArtikla1", "Naziv1", "Kolicina1", "Cijena1", "ID1", "IDVeza1", "nGratis", "Odjel1", "Popust1", "ArtikliBON1"}
        For i As Integer = dgvZaNaplatu.RowCount - 1 To 0 Step -1
            Dim Red As DataGridViewRow = dgvZaNaplatu.Rows(i)
            If Red.Selected Or Red.Cells("IDVeza1").Value = IDVeza Then
                Dim MyArray(11) As Object
                For s As Integer = 0 To 11
                    MyArray(s) = Red.Cells(Stupci(s)).Value
                Next
                dgvNaStolu.Rows.Add(MyArray)
                dgvZaNaplatu.Rows.Remove(Red)
            End If
        Next

        Grid()
        Iznos()
    End Sub

    ''' <summary>
    ''' Prints the lines chosen for payment as a pre-bill (offer) on the slip printer.
    ''' </summary>
    Private Sub btnPredracun_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPredracun.MouseUp
        If dgvZaNaplatu.RowCount = 0 Then Exit Sub
        ponuda_slip()
    End Sub

End Class
