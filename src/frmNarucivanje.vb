''' <summary>
''' Order of goods for head office (NarucivanjeG/NarucivanjeS) of this cost centre. One order is
''' open at a time: KREIRAJ opens it, a click on an article asks its quantity (0 removes it),
''' ZAKLJUČI closes and prints it (IspisNarucivanja). The article list is the chosen department's
''' trade (Vrsta 9) or catering (Vrsta 2) articles, as in frmOdjeliDokumenti.
''' </summary>
Public Class frmNarucivanje

    Private mIDDok As Long = 0

    Private Sub frmNarucivanje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' NacinRada "0" recolours only the form's direct child controls. Labels and radio buttons
        ' get dark text, and buttons get a light background with dark text.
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
        ' Clearing both radio buttons and the grid means no article list shows until a type is
        ' picked. The clearing does not load anything, because rb_CheckedChanged exits for an
        ' unchecked button.
        rbTRGArtikli.Checked = False
        rbUGOArtikli.Checked = False
        dgvArtikli.DataSource = Nothing
        UcitajDokument()
    End Sub

    Private Function NovaKomanda(ByVal sql As String) As SqlClient.SqlCommand
        Dim cmd As New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
        cmd.Parameters.AddWithValue("@Godina", Year(DatumZBO))
        Return cmd
    End Function

    Private Function Tablica(ByVal cmd As SqlClient.SqlCommand) As DataTable
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Finds the open order of this cost centre and year.
    ''' </summary>
    Private Sub UcitajDokument()
        mIDDok = 0
        lblBrojDok.Text = ""
        Try
            ' Rows are ordered by ID and the first one is taken, so if several open orders exist,
            ' the lowest ID wins.
            Dim dt As DataTable = Tablica(NovaKomanda("Select ID, Broj from NarucivanjeG where MT=@MT and Godina=@Godina and Zakljuceno=0 order by ID"))
            If dt.Rows.Count > 0 Then
                mIDDok = dt.Rows(0)("ID")
                lblBrojDok.Text = "Broj: " & dt.Rows(0)("Broj").ToString
            End If
        Catch ex As Exception
            moj_msgbox(ex.Message, "NARUČIVANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' The buttons follow mIDDok: KREIRAJ only without an open order, ZAKLJUČI and Ispis only
        ' with one. After a failed query mIDDok stays 0, so KREIRAJ is enabled.
        btnKreiraj.Enabled = (mIDDok = 0)
        btnZakljuci.Enabled = (mIDDok <> 0)
        btnIspis.Enabled = (mIDDok <> 0)
    End Sub

    Private Sub rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTRGArtikli.CheckedChanged, rbUGOArtikli.CheckedChanged
        ' CheckedChanged fires both for the button losing the check and for the one gaining it.
        ' Only the newly checked one goes on, so the list loads once. A department of 0 leaves the
        ' grid as it was.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        Dim odjel As Integer = frmOdjeliDokumenti.PostaviOdjele(rbTRGArtikli.Checked, False)
        If odjel = 0 Then Exit Sub
        PrikaziArtikle(odjel)
    End Sub

    Private Sub PrikaziArtikle(ByVal odjel As Integer)
        Try
            ' The left join keeps every active article of the department and type, with its
            ' quantity on the open order or 0. With mIDDok 0 every quantity shows 0.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("Select Artikli.ID as IDArtikla, Artikli.Naziv as NazivArtikla, isnull(S.Kolicina,0) as Kolicina from Artikli " &
                                                          "left join NarucivanjeS S on S.IDArtikla = Artikli.ID and S.IDGlave = @IDDok " &
                                                          "where Artikli.Aktivan=1 and Artikli.Odjel=@Odjel and Artikli.Vrsta=@Vrsta order by Artikli.Naziv")
            cmd.Parameters.AddWithValue("@IDDok", mIDDok)
            cmd.Parameters.AddWithValue("@Odjel", odjel)
            ' Trade articles are Vrsta 9, and anything else (catering) is Vrsta 2.
            cmd.Parameters.AddWithValue("@Vrsta", IIf(rbTRGArtikli.Checked, 9, 2))
            dgvArtikli.DataSource = Tablica(cmd)
            dgvArtikli.ClearSelection()
        Catch ex As Exception
            moj_msgbox(ex.Message, "NARUČIVANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub dgvArtikli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvArtikli.Click
        If dgvArtikli.RowCount = 0 OrElse dgvArtikli.SelectedRows.Count = 0 Then Exit Sub
        If mIDDok = 0 Then
            Poruka("KREIRAJTE DOKUMENT !")
            Exit Sub
        End If
        Dim red As DataGridViewRow = dgvArtikli.SelectedRows(0)
        ' The current quantity is offered as the start value. A negative result means no change.
        ' The cell is updated only when Spremi succeeds, so the grid matches the table.
        Dim kol As Decimal = frmKolicina.Num(True, My.Resources.KOLIČINA_UKUPNO, False, CDec(red.Cells("Kolicina").Value), False, False, True, red.Cells("IDArtikla").Value, -1D, False)
        If kol < 0 Then Exit Sub
        If Spremi(red.Cells("IDArtikla").Value, kol) Then red.Cells("Kolicina").Value = kol
        dgvArtikli.ClearSelection()
    End Sub

    ''' <summary>
    ''' Inserts, updates or (for 0) deletes the article's line; deleting renumbers the later lines.
    ''' </summary>
    Private Function Spremi(ByVal mIDArtikla As Long, ByVal mKolicina As Decimal) As Boolean
        Try
            ' @Kolicina is added up front because the same command object is reused for whichever
            ' insert, delete or update follows. The select only finds the article's line number.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("Select BrStavke from NarucivanjeS where IDGlave=@IDDok and IDArtikla=@IDArtikla")
            cmd.Parameters.AddWithValue("@IDDok", mIDDok)
            cmd.Parameters.AddWithValue("@IDArtikla", mIDArtikla)
            cmd.Parameters.AddWithValue("@Kolicina", mKolicina)
            Dim dt As DataTable = Tablica(cmd)
            If dt.Rows.Count = 0 Then
                ' A quantity of 0 for an article not on the order leaves nothing to delete, so it
                ' counts as saved.
                If mKolicina = 0 Then Return True
                cmd.CommandText = "INSERT INTO NarucivanjeS (IDGlave, BrStavke, IDArtikla, Kolicina) " &
                                  "VALUES (@IDDok, (Select isnull(max(BrStavke),0)+1 from NarucivanjeS where IDGlave=@IDDok), @IDArtikla, @Kolicina)"
            ElseIf mKolicina = 0 Then
                cmd.Parameters.AddWithValue("@BrStavke", dt.Rows(0)("BrStavke"))
                cmd.CommandText = "DELETE FROM NarucivanjeS WHERE IDGlave=@IDDok and BrStavke=@BrStavke; " &
                                  "UPDATE NarucivanjeS set BrStavke=BrStavke-1 where IDGlave=@IDDok and BrStavke>@BrStavke"
            Else
                cmd.CommandText = "UPDATE NarucivanjeS SET Kolicina=@Kolicina WHERE IDGlave=@IDDok and IDArtikla=@IDArtikla"
            End If
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_STAVKE & vbCrLf & vbCrLf & ex.Message, "NARUČIVANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    Private Sub btnKreiraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKreiraj.Click
        If mIDDok <> 0 Then
            Poruka(My.Resources.DOKUMENT_JE_VEĆ_OTVOREN)
            Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, "NARUČIVANJE", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        Try
            ' Broj is the highest number for this MT and year plus 1, so the first order of a year
            ' is 1. The SCOPE_IDENTITY result is discarded, and UcitajDokument reloads the open
            ' order from the table instead.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("INSERT INTO NarucivanjeG (MT, Godina, Broj, Datum, Zakljuceno, UserOrg, DatumOrg) " &
                                                          "VALUES (@MT, @Godina, (Select isnull(max(Broj),0)+1 from NarucivanjeG where MT=@MT and Godina=@Godina), @Datum, 0, @UserOrg, @DatumOrg); " &
                                                          "SELECT ID FROM NarucivanjeG WHERE (ID = SCOPE_IDENTITY())")
            ' Datum is the fiscal day from DatumZBO, while DatumOrg is the clock time of creation.
            cmd.Parameters.AddWithValue("@Datum", DatumZBO)
            cmd.Parameters.AddWithValue("@UserOrg", My.User.Name)
            cmd.Parameters.AddWithValue("@DatumOrg", Now)
            cmd.ExecuteScalar()
            UcitajDokument()
            rbTRGArtikli.Checked = False
            rbUGOArtikli.Checked = False
            dgvArtikli.DataSource = Nothing
        Catch ex As Exception
            moj_msgbox(ex.Message, "NARUČIVANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnZakljuci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZakljuci.Click
        If mIDDok = 0 Then Exit Sub
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, "NARUČIVANJE", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        Try
            ' The order is marked closed before printing, so an exception from IspisNarucivanja
            ' still leaves it closed. UcitajDokument then finds no open order and enables KREIRAJ.
            Dim cmd As SqlClient.SqlCommand = NovaKomanda("UPDATE NarucivanjeG SET Zakljuceno=1 WHERE ID=@IDDok")
            cmd.Parameters.AddWithValue("@IDDok", mIDDok)
            cmd.ExecuteNonQuery()
            IspisNarucivanja(mIDDok)
            UcitajDokument()
            dgvArtikli.DataSource = Nothing
            rbTRGArtikli.Checked = False
            rbUGOArtikli.Checked = False
        Catch ex As Exception
            moj_msgbox(ex.Message, "NARUČIVANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnIspis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIspis.Click
        If mIDDok <> 0 Then IspisNarucivanja(mIDDok)
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Closing returns to frmDokumentiZaCentralu.
        frmDokumentiZaCentralu.Show()
        Me.Close()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' This scrolls one row. Setting the index past the first or last row throws, and the
            ' empty Catch ignores that.
            If dgvArtikli.RowCount > 1 Then dgvArtikli.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            ' This is the same one-row scroll downward. An out-of-range index at the end is
            ' ignored by the empty Catch.
            If dgvArtikli.RowCount > 1 Then dgvArtikli.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

End Class
