''' <summary>
''' Stock count for head office on this till: counted quantities go to TMP_InventuraSKase (Trg 1
''' for trade articles, 0 for catering articles) as one open list (InfokomStatus 0), which ISPIS
''' prints (IspisInventure). A click on an article asks its quantity; 0 removes it. The article
''' list is the chosen department's trade (Vrsta 9) or catering (Vrsta 2) articles.
''' </summary>
Public Class frmInventuraUGO

    Private Sub frmInventuraUGO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' NacinRada 0 switches to a blue colour scheme for the labels, radio buttons and buttons
        ' placed directly on the form.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is RadioButton Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' Neither kind is preselected, and printing stays disabled until a kind and a department
        ' have been chosen.
        rbTRGArtikli.Checked = False
        rbUGOArtikli.Checked = False
        dgvArtikli.DataSource = Nothing
        lblBrojDok.Text = ""
        btnIspis.Enabled = False
    End Sub

    Private Function Trg() As Integer
        ' 1 for trade articles, otherwise 0; this is the @Trg value of every command.
        Return IIf(rbTRGArtikli.Checked, 1, 0)
    End Function

    Private Function NovaKomanda(ByVal sql As String) As SqlClient.SqlCommand
        Dim cmd As New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        ' Val reads a non-numeric setting as 0 instead of throwing, so every command carries @MT,
        ' @Kasa and @Trg and callers add only their own parameters.
        cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
        cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
        cmd.Parameters.AddWithValue("@Trg", Trg())
        Return cmd
    End Function

    Private Function Tablica(ByVal cmd As SqlClient.SqlCommand) As DataTable
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' The open list of this kind, or the next free list number of the till when none is open.
    ''' </summary>
    Private Function BrojListe() As Integer
        ' An open list (InfokomStatus 0) of the current kind keeps its number.
        Dim dt As DataTable = Tablica(NovaKomanda("Select max(BrListe) as Br from TMP_InventuraSKase where MT=@MT and Kasa=@Kasa and Trg=@Trg and InfokomStatus=0"))
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("Br")) Then Return dt.Rows(0)("Br")
        ' Otherwise the next number follows the till's highest list across both kinds and any
        ' status: a highest list of 7 starts list 8, and a till with no rows starts at 1.
        dt = Tablica(NovaKomanda("Select max(BrListe) as Br from TMP_InventuraSKase where MT=@MT and Kasa=@Kasa"))
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("Br")) Then Return dt.Rows(0)("Br") + 1
        Return 1
    End Function

    Private Sub rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTRGArtikli.CheckedChanged, rbUGOArtikli.CheckedChanged
        ' Each switch raises this for the button being unchecked too; only the checked one
        ' continues.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        Dim odjel As Integer = frmOdjeliDokumenti.PostaviOdjele(rbTRGArtikli.Checked, False)
        ' A result of 0 from the department picker leaves the current list and grid as they were.
        If odjel = 0 Then Exit Sub
        Try
            lblBrojDok.Text = "Lista: " & BrojListe().ToString
            ' The left join on the open list shows each article's counted quantity, or 0 when it
            ' has not been counted yet.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("Select Artikli.ID as IDArtikla, Artikli.Naziv as NazivArtikla, isnull(I.Kolicina,0) as Kolicina from Artikli " &
                                                          "left join TMP_InventuraSKase I on I.IDArtikla = Artikli.ID and I.MT=@MT and I.Kasa=@Kasa and I.Trg=@Trg and I.InfokomStatus=0 " &
                                                          "where Artikli.Aktivan=1 and Artikli.Odjel=@Odjel and Artikli.Vrsta=@Vrsta order by Artikli.Naziv")
            cmd.Parameters.AddWithValue("@Odjel", odjel)
            ' Vrsta 9 selects trade articles and Vrsta 2 catering articles.
            cmd.Parameters.AddWithValue("@Vrsta", IIf(rbTRGArtikli.Checked, 9, 2))
            dgvArtikli.DataSource = Tablica(cmd)
            dgvArtikli.ClearSelection()
            btnIspis.Enabled = True
        Catch ex As Exception
            moj_msgbox(ex.Message, "INVENTURA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub dgvArtikli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvArtikli.Click
        If dgvArtikli.RowCount = 0 OrElse dgvArtikli.SelectedRows.Count = 0 Then Exit Sub
        Dim red As DataGridViewRow = dgvArtikli.SelectedRows(0)
        ' The current quantity is passed to frmKolicina.Num as the starting value; a negative
        ' result leaves everything unchanged.
        Dim kol As Decimal = frmKolicina.Num(True, My.Resources.KOLIČINA_UKUPNO, False, CDec(red.Cells("Kolicina").Value), False, False, True, red.Cells("IDArtikla").Value, -1D, False)
        If kol < 0 Then Exit Sub
        ' The grid cell changes only after the database write succeeds.
        If Spremi(red.Cells("IDArtikla").Value, Convert.ToString(red.Cells("NazivArtikla").Value), kol) Then red.Cells("Kolicina").Value = kol
        dgvArtikli.ClearSelection()
    End Sub

    ''' <summary>
    ''' Replaces the article's row in the open list; 0 only removes it.
    ''' </summary>
    Private Function Spremi(ByVal mIDArtikla As Long, ByVal mNaziv As String, ByVal mKolicina As Decimal) As Boolean
        Try
            ' The list number is looked up before the delete, so a new row joins the open list, or
            ' starts the next one when none is open.
            Dim brListe As Integer = BrojListe()
            ' All parameters are added up front so that the same command can run the delete and
            ' then the insert; the delete simply does not use the extra ones.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("DELETE FROM TMP_InventuraSKase WHERE MT=@MT and Kasa=@Kasa and Trg=@Trg and InfokomStatus=0 and IDArtikla=@IDArtikla")
            cmd.Parameters.AddWithValue("@IDArtikla", mIDArtikla)
            cmd.Parameters.AddWithValue("@BrListe", brListe)
            cmd.Parameters.AddWithValue("@Naziv", mNaziv)
            cmd.Parameters.AddWithValue("@Kolicina", mKolicina)
            ' The price is the first ';'-separated part of NadjiCijenu's result.
            cmd.Parameters.AddWithValue("@MPC", CDec(Split(NadjiCijenu(mIDArtikla, False, True, False), ";")(0)))
            cmd.ExecuteNonQuery()
            ' A quantity of 0 stops after the delete, which removes the article from the list.
            If mKolicina <> 0 Then
                ' RB is one more than the highest RB already in this list of the till, or 1 for
                ' the list's first row.
                cmd.CommandText = "INSERT INTO TMP_InventuraSKase (MT, Kasa, RB, IDArtikla, Naziv, KolicinaZbirno, Kolicina, MPC, KalkulacijaOk, EAN, BrListe, Trg, InfokomStatus) " &
                                  "VALUES (@MT, @Kasa, (Select isnull(max(RB),0)+1 from TMP_InventuraSKase where MT=@MT and Kasa=@Kasa and BrListe=@BrListe), " &
                                  "@IDArtikla, @Naziv, 1, @Kolicina, @MPC, 1, '', @BrListe, @Trg, 0)"
                cmd.ExecuteNonQuery()
            End If
            Return True
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_STAVKE & vbCrLf & vbCrLf & ex.Message, "INVENTURA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    Private Sub btnIspis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIspis.Click
        ' Prints the list of the kind currently chosen.
        IspisInventure(Trg(), False)
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        frmDokumentiZaCentralu.Show()
        Me.Close()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' Scrolling past either end raises an exception that the empty Catch absorbs, so the
            ' click then does nothing.
            If dgvArtikli.RowCount > 1 Then dgvArtikli.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If dgvArtikli.RowCount > 1 Then dgvArtikli.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

End Class
