' Lets the user edit the large favourites of this till: four layers of 50 toggle buttons, built
' once at load, each showing the row saved in Favoriti for the till's MT and Kasa settings with
' Mali=0. Choosing a layer reloads the buttons through Postavi. Clicking a button copies its
' caption and colours to the editor and selects its article in the search list, which Pretraga
' refills on every change of the search text. Saving deletes and re-inserts the checked position's
' row inside a transaction kept in the shared mTransaction, deleting removes that row, and both
' then redraw the layer. MT and Kasa are re-read from the settings on every query.
Imports System.Data.SqlClient
''' <summary>
''' Layout of the large favourites (Favoriti with Mali=0) that frmMenu_1024 shows: 50 positions
''' on each of four layers, five per column, each bound to an article with a caption and colours.
''' </summary>
Public Class frmFavoriti_1024

    ''' <summary>
    ''' One toggle button per position 0 to 49; the index is the Pozicija value stored in Favoriti,
    ''' and Tag holds the bound article ID, or 0 for an empty position.
    ''' </summary>
    Private mTipke(49) As RadioButton

    Private Function Upit(ByVal SqlString As String, ByVal ParamArray Vrijednosti() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New SqlCommand(SqlString, myConnection, mTransaction)
            For i As Integer = 0 To Vrijednosti.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Vrijednosti(i))
            Next
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Reads the MT setting from the Param section on each call; a missing setting gives 0, and a
    ''' non-numeric one makes CInt throw.
    ''' </summary>
    Private Function MT() As Integer
        Return CInt(GetSetting(myEXEname, "Param", "MT", "0"))
    End Function

    ''' <summary>
    ''' Reads the till number from the BrKase setting on each call; a missing setting gives 0.
    ''' </summary>
    Private Function Kasa() As Integer
        Return CInt(GetSetting(myEXEname, "Param", "BrKase", "0"))
    End Function

    Private Sub frmFavoriti_1024_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Position i sits in column i \ 5 and row i Mod 5, as frmMenu_1024 places it.
        For i As Integer = 0 To 49
            mTipke(i) = New RadioButton
            ' Button appearance makes the radio buttons look like keys while keeping their
            ' one-checked-at-a-time grouping inside pnlTipke, which Pozicija relies on.
            mTipke(i).Appearance = Appearance.Button
            mTipke(i).TextAlign = ContentAlignment.MiddleCenter
            mTipke(i).Size = New Size(64, 68)
            ' With 64x68 buttons on a 66x70 grid, position 12 lands in column 2, row 2, at (132,
            ' 140), leaving a 2-pixel gap between neighbours.
            mTipke(i).Location = New Point(66 * (i \ 5), 70 * (i Mod 5))
            ' All 50 positions share one handler, which reads the clicked button from sender.
            AddHandler mTipke(i).Click, AddressOf Tipka_Click
            pnlTipke.Controls.Add(mTipke(i))
        Next
        Pretraga()
        ' When layer 1 is not already checked, this raises rbLayer_CheckedChanged, which fills the
        ' buttons through Postavi; it must come after the loop because Postavi writes into every
        ' mTipke slot.
        rbLayer1.Checked = True
    End Sub

    Private Sub Pretraga()
        ' Lists active articles priced in this till's Cjenik, excluding Vrsta 2, whose name
        ' contains the search text; an empty search text gives "%%" and so lists every such
        ' article.
        dgvArtikli.DataSource = Upit("Select Artikli.ID as IDArtikla, Artikli.Naziv as NazivArtikla, Cjenik.MPC1 from Artikli inner join Cjenik on Cjenik.IDArtikla = Artikli.ID " _
                                     & "where Cjenik.MT=@p0 and Cjenik.Kasa=@p1 and Artikli.Vrsta <> 2 and Artikli.Aktivan = 1 and Artikli.Naziv like @p2 order by Artikli.Naziv", MT, Kasa, "%" & txtPretraga.Text & "%")
    End Sub

    Private Function Layer() As Integer
        ' Layer 1 is the fallback when none of the other three is checked.
        If rbLayer2.Checked Then Return 2
        If rbLayer3.Checked Then Return 3
        If rbLayer4.Checked Then Return 4
        Return 1
    End Function

    Private Function Pozicija() As Integer
        ' Returns the index of the checked position, or -1 when none is checked, which the save
        ' and delete handlers treat as nothing to do.
        For i As Integer = 0 To 49
            If mTipke(i).Checked Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Shows the saved favourites of the layer; empty positions are grey.
    ''' </summary>
    Private Sub Postavi()
        ' Every position is reset to empty first, so a position with no saved row on this layer
        ' does not keep the previous layer's article.
        For i As Integer = 0 To 49
            mTipke(i).Tag = 0
            mTipke(i).Text = ""
            mTipke(i).BackColor = Color.DarkGray
            mTipke(i).ForeColor = Color.Black
        Next
        For Each r As DataRow In Upit("Select Pozicija,IDArtikla,Tekst,Boja,boja_teksta from Favoriti where MT=@p0 and Kasa=@p1 and Mali=0 and Layer=@p2", MT, Kasa, Layer).Rows
            ' Stored positions outside 0..49 are skipped so that a bad row cannot index past
            ' mTipke.
            If r("Pozicija") < 0 Or r("Pozicija") > 49 Then Continue For
            mTipke(r("Pozicija")).Tag = r("IDArtikla")
            ' Concatenating with "" turns a NULL Tekst into an empty caption.
            mTipke(r("Pozicija")).Text = "" & r("Tekst")
            ' Colours are stored as ARGB integers, the same form btnSpremi writes with ToArgb.
            mTipke(r("Pozicija")).BackColor = Color.FromArgb(CInt(r("Boja")))
            mTipke(r("Pozicija")).ForeColor = Color.FromArgb(CInt(r("boja_teksta")))
        Next
    End Sub

    Private Sub rbLayer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLayer1.CheckedChanged, rbLayer2.CheckedChanged, rbLayer3.CheckedChanged, rbLayer4.CheckedChanged
        ' A layer switch raises this for both the unchecked and the newly checked button; only the
        ' checked one reloads, so Postavi runs once per switch.
        If sender.Checked Then Postavi()
    End Sub

    ''' <summary>
    ''' Loads the clicked position's caption and colours, and selects its article in the list.
    ''' </summary>
    Private Sub Tipka_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        txtTekst.Text = sender.Text
        ' An empty position shows the default button colour with black text, so a new favourite
        ' starts from neutral colours rather than the grey placeholder.
        btnBoja.BackColor = IIf(sender.Tag = 0, Color.FromName("ButtonFace"), sender.BackColor)
        btnBoja.ForeColor = IIf(sender.Tag = 0, Color.Black, sender.ForeColor)
        dgvArtikli.ClearSelection()
        For i As Integer = 0 To dgvArtikli.RowCount - 1
            ' Scrolls to the first row holding the position's article; when the filtered list
            ' lacks it, nothing stays selected.
            If dgvArtikli.Rows(i).Cells("colIDArtikla").Value = sender.Tag Then
                dgvArtikli.Rows(i).Selected = True
                dgvArtikli.FirstDisplayedScrollingRowIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub dgvArtikli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvArtikli.Click
        ' Picking an article proposes its name as the caption, which can still be edited before
        ' saving.
        If dgvArtikli.SelectedRows.Count > 0 Then txtTekst.Text = dgvArtikli.SelectedRows(0).Cells("colNazivArtikla").Value
    End Sub

    Private Sub txtPretraga_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPretraga.TextChanged
        Pretraga()
    End Sub

    Private Sub btnPretraga_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPretraga.ClickButtonArea
        ' ABC returns Nothing on cancel, and the search text is then left as it was.
        Dim sTekst As String = frmTipkovnica.ABC(False, False, False, False, False, txtPretraga.Text)
        If sTekst IsNot Nothing Then txtPretraga.Text = sTekst
    End Sub

    Private Sub btnTekst_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnTekst.ClickButtonArea
        Dim sTekst As String = frmTipkovnica.ABC(False, False, False, False, False, txtTekst.Text)
        If sTekst IsNot Nothing Then txtTekst.Text = sTekst
    End Sub

    Private Sub btnBoja_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoja.Click
        ' Only the background colour is chosen here; the saved text colour is btnBoja.ForeColor as
        ' Tipka_Click left it.
        dlgColor.Color = btnBoja.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then btnBoja.BackColor = dlgColor.Color
    End Sub

    ''' <summary>
    ''' Replaces the favourite at the checked position of the layer with the selected article.
    ''' </summary>
    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea
        ' Both a checked position and a selected article are required; otherwise a message is
        ' shown and nothing is written.
        If Pozicija() = -1 Or dgvArtikli.SelectedRows.Count = 0 Then Poruka(My.Resources.ODABERITE_ARTIKL) : My.Application.DoEvents() : Exit Sub
        Dim MyCommand As New SqlCommand("", myConnection, mTransaction)
        ' The transaction is kept in the shared mTransaction so that the delete and the insert
        ' below commit or roll back together.
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        MyCommand.Transaction = mTransaction
        Try
            MyCommand.Parameters.AddWithValue("@MT", MT)
            MyCommand.Parameters.AddWithValue("@Kasa", Kasa)
            MyCommand.Parameters.AddWithValue("@Layer", Layer)
            MyCommand.Parameters.AddWithValue("@Pozicija", Pozicija)
            MyCommand.Parameters.AddWithValue("@IDArtikla", dgvArtikli.SelectedRows(0).Cells("colIDArtikla").Value)
            MyCommand.Parameters.AddWithValue("@Boja", btnBoja.BackColor.ToArgb())
            MyCommand.Parameters.AddWithValue("@Tekst", txtTekst.Text)
            MyCommand.Parameters.AddWithValue("@boja_teksta", btnBoja.ForeColor.ToArgb())
            ' Deleting first turns the save into a replace, leaving exactly one row from this code
            ' for that MT, Kasa, layer and position.
            MyCommand.CommandText = "DELETE from Favoriti where MT=@MT and Kasa=@Kasa and Mali=0 and Layer=@Layer and Pozicija=@Pozicija"
            MyCommand.ExecuteNonQuery()
            MyCommand.CommandText = "INSERT INTO Favoriti (MT,Kasa,Mali,Layer,Pozicija,IDArtikla,Boja,Tekst,boja_teksta) VALUES (@MT,@Kasa,0,@Layer,@Pozicija,@IDArtikla,@Boja,@Tekst,@boja_teksta)"
            MyCommand.ExecuteNonQuery()
            mTransaction.Commit()
            ' Clearing mTransaction after commit lets later queries on the shared connection run
            ' outside the finished transaction.
            mTransaction = Nothing
            Poruka(My.Resources.PODACI_SNIMLJENI)
            Postavi()
        Catch ex As Exception
            ' The rollback also undoes the delete, so a failed insert leaves the old favourite in
            ' place.
            mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnBrisi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBrisi.ClickButtonArea
        If Pozicija() = -1 Then Exit Sub
        Try
            ' A single delete runs on the current mTransaction without opening one of its own.
            Dim MyCommand As New SqlCommand("DELETE from Favoriti where MT=@MT and Kasa=@Kasa and Mali=0 and Layer=@Layer and Pozicija=@Pozicija", myConnection, mTransaction)
            MyCommand.Parameters.AddWithValue("@MT", MT)
            MyCommand.Parameters.AddWithValue("@Kasa", Kasa)
            MyCommand.Parameters.AddWithValue("@Layer", Layer)
            MyCommand.Parameters.AddWithValue("@Pozicija", Pozicija)
            MyCommand.ExecuteNonQuery()
            Postavi()
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        ' Shows frmOstaleFunkcije before this form closes.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub
End Class
