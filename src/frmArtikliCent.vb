''' <summary>
''' Lists articles from the Artikli table in a grid and lets the user set, for the selected article,
''' a printer number, five option-group IDs and a mandatory-options flag, then writes them back with
''' one UPDATE. Clicking a row loads that article's stored values into the numeric controls. Each
''' option control's ValueChanged handler refills its text box through mNazivOpcijeGastro, so
''' loading, picking and clearing a slot all refresh the displayed names the same way. Saving uses
''' the shared myConnection and mTransaction, and leaving the form reopens frmExportImportCent.
''' </summary>
Public Class frmArtikliCent

    Private Sub btnIzlaz_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.MouseUp

        ' The export/import form is shown before this one closes.
        frmExportImportCent.Show()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Joins the names of the group's active options, ordered by IDOpcije, each followed by ", ". A
    ''' group with options A and B yields "A, B, " including the trailing separator, and a group
    ''' with no active rows yields "".
    ''' </summary>
    Private Function mNazivOpcijeGastro(ByVal mIDGrupe As Integer) As String
        mNazivOpcijeGastro = ""
        ' The group ID is an Integer parameter, so only a number is placed into the WHERE clause.
        Dim dtOpcijeGastro = SelectResult("Select * from OpcijeArtiklaGastro where IDGrupe = " & mIDGrupe & " and Aktivno = 1 order by IDGrupe, IDOpcije ", False, Nothing)
        If dtOpcijeGastro.Rows.Count > 0 Then
            For i As Integer = 0 To dtOpcijeGastro.Rows.Count - 1
                mNazivOpcijeGastro = mNazivOpcijeGastro & dtOpcijeGastro.Rows(i)("NazivOpcije") & ", "
            Next

        End If
        Return mNazivOpcijeGastro
    End Function
    Private Sub btnOpcije1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcije1.MouseUp
        ' The picker's result goes straight into the control, and assigning a value outside the
        ' control's Minimum/Maximum throws. A changed value already refreshes txtOpcija1 through
        ' ValueChanged. The explicit lookup below also covers the case where the same ID is picked
        ' again and no event fires.
        nudOpcija1.Value = frmOdabirOpcijaGastroArtikala.OpcijeGastroArtikala()
        If nudOpcija1.Value > 0 Then
            txtOpcija1.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija1.Value))
        End If
    End Sub

    Private Sub btnOpcije2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcije2.MouseUp
        ' Same flow as slot 1, applied to slot 2.
        nudOpcija2.Value = frmOdabirOpcijaGastroArtikala.OpcijeGastroArtikala()
        If nudOpcija2.Value > 0 Then
            txtOpcija2.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija2.Value))
        End If
    End Sub

    Private Sub btnOpcije3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcije3.MouseUp
        ' Same flow as slot 1, applied to slot 3.
        nudOpcija3.Value = frmOdabirOpcijaGastroArtikala.OpcijeGastroArtikala()
        If nudOpcija3.Value > 0 Then
            txtOpcija3.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija3.Value))
        End If
    End Sub

    Private Sub btnOpcije4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcije4.MouseUp
        ' Same flow as slot 1, applied to slot 4.
        nudOpcija4.Value = frmOdabirOpcijaGastroArtikala.OpcijeGastroArtikala()
        If nudOpcija4.Value > 0 Then
            txtOpcija4.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija4.Value))
        End If
    End Sub

    Private Sub btnOpcije5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcije5.MouseUp
        ' Same flow as slot 1, applied to slot 5.
        nudOpcija5.Value = frmOdabirOpcijaGastroArtikala.OpcijeGastroArtikala()
        If nudOpcija5.Value > 0 Then
            txtOpcija5.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija5.Value))
        End If
    End Sub

    Private Sub frmArtikliCent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These resets start the form with no printer and no options. Each slot whose value
        ' actually changes fires ValueChanged and refreshes its name box.
        nudPrinter.Value = 0
        nudOpcija1.Value = 0
        nudOpcija2.Value = 0
        nudOpcija3.Value = 0
        nudOpcija4.Value = 0
        nudOpcija5.Value = 0
        chkObvezneOpcije.Checked = True

        ' The grid is filled only when this label reads "0". Otherwise the grid keeps whatever
        ' data source it already has.
        If lblNoviArtikli.Text = "0" Then
            Dim dtArtikli As DataTable = Nothing
            Try
                ' The aliases IDArtikla and NazivArtikla are the column names the click and save
                ' handlers read the article ID from.
                dtArtikli = SelectResult("Select ID as IDArtikla, Naziv as NazivArtikla from Artikli order by ID", False, Nothing)
                dgvArtikli.DataSource = dtArtikli
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_ARTIKALA & vbNewLine & ex.Message, My.Resources.ARTIKLI0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

        ' With no row selected at start, saving is refused until the user picks an article.
        dgvArtikli.ClearSelection()

    End Sub

    Private Sub dgvArtikli_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvArtikli.CellContentClick

    End Sub

    Private Sub dgvArtikli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvArtikli.Click
        If dgvArtikli.RowCount = 0 Then Exit Sub
        Dim ArtikliTable As DataTable = Nothing

        Try
            ' Reads the first selected row. If none is selected, the indexing throws and the empty
            ' Catch leaves the controls unchanged.
            ArtikliTable = SelectResult("Select Printer, Opcija1, Opcija2, Opcija3, Opcija4, Opcija5, ObvezneOpcije from Artikli where ID=" & dgvArtikli.SelectedRows(0).Cells("IDArtikla").Value, False, Nothing)
            If ArtikliTable.Rows.Count > 0 Then
                ' Printer and ObvezneOpcije are assigned without conversion, so a NULL in either
                ' throws into the Catch. Printer is first, so a NULL there stops every field below
                ' from loading.
                nudPrinter.Value = ArtikliTable.Rows(0)("Printer")
                ' Prefixing "" turns a NULL column into "", and Val("") gives 0, so a NULL option
                ' loads as an empty slot. Each assignment that changes the value also refreshes
                ' the slot's name box.
                nudOpcija1.Value = Val("" & ArtikliTable.Rows(0)("Opcija1"))
                nudOpcija2.Value = Val("" & ArtikliTable.Rows(0)("Opcija2"))
                nudOpcija3.Value = Val("" & ArtikliTable.Rows(0)("Opcija3"))
                nudOpcija4.Value = Val("" & ArtikliTable.Rows(0)("Opcija4"))
                nudOpcija5.Value = Val("" & ArtikliTable.Rows(0)("Opcija5"))
                chkObvezneOpcije.Checked = ArtikliTable.Rows(0)("ObvezneOpcije")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgvArtikli.RowCount = 0 Then Exit Sub
        ' Pages up by 20 rows and clamps at the top. For example, index 15 goes to 0 and index 45
        ' goes to 25.
        If dgvArtikli.FirstDisplayedScrollingRowIndex <= 20 Then
            dgvArtikli.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvArtikli.FirstDisplayedScrollingRowIndex -= 20
        End If
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgvArtikli.RowCount = 0 Then Exit Sub
        ' Pages down by 20 only while the target stays inside the grid. With 50 rows, index 25
        ' goes to 45, and index 45 stays put because 65 ≥ 50.
        If dgvArtikli.FirstDisplayedScrollingRowIndex + 20 >= dgvArtikli.Rows.Count Then Exit Sub
        dgvArtikli.FirstDisplayedScrollingRowIndex += 20
    End Sub

    Private Sub nudOpcija1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOpcija1.ValueChanged
        txtOpcija1.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija1.Value))
    End Sub

    Private Sub nudOpcija2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija2.ValueChanged
        txtOpcija2.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija2.Value))
    End Sub

    Private Sub nudOpcija3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija3.ValueChanged
        txtOpcija3.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija3.Value))
    End Sub

    Private Sub nudOpcija4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija4.ValueChanged
        txtOpcija4.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija4.Value))
    End Sub

    Private Sub nudOpcija5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpcija5.ValueChanged
        txtOpcija5.Text = mNazivOpcijeGastro(System.Convert.ToInt32(nudOpcija5.Value))
    End Sub

    Private Sub btnSpremi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.MouseUp

        Dim mKorisnikOznacio As Boolean = False
        ' Saving requires at least one selected row. The UPDATE below uses SelectedRows(0).
        For i As Integer = 0 To dgvArtikli.RowCount - 1
            If dgvArtikli.Rows.Item(i).Selected = True Then
                mKorisnikOznacio = True
                Exit For
            End If
        Next
        If mKorisnikOznacio = False Then
            Poruka(My.Resources.ODABERITE_ARTIKL)
            My.Application.DoEvents()
            Exit Sub
        End If

        ' Only a No answer cancels. Any other result proceeds to save.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.ARTIKLI0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = vbNo Then Exit Sub

        Dim sqlSQL As String = ""
        ' The command joins the shared connection and transaction, and nothing here commits. A
        ' CommandTimeout of 0 lets the statement wait without limit.
        Dim sqlCMD As New SqlClient.SqlCommand("", myConnection, mTransaction)
        sqlCMD.CommandTimeout = 0

        Try

            ' Builds one statement from the current control values and the first selected row's
            ' ID. For example, printer 2, option 5 in slot 1 only, the box checked and ID 17 give
            ' "UPDATE Artikli SET Printer = 2, Opcija1 = 5, Opcija2 = 0, ..., ObvezneOpcije = 1
            ' where ID = 17".
            sqlSQL = " UPDATE Artikli SET " & _
            " Printer = " & nudPrinter.Value & "," & _
            " Opcija1 = " & nudOpcija1.Value & "," & _
            " Opcija2 = " & nudOpcija2.Value & "," & _
            " Opcija3 = " & nudOpcija3.Value & "," & _
            " Opcija4 = " & nudOpcija4.Value & "," & _
            " Opcija5 = " & nudOpcija5.Value & "," & _
            " ObvezneOpcije = " & IIf(chkObvezneOpcije.Checked = True, 1, 0) & _
            " where ID = " & dgvArtikli.SelectedRows(0).Cells("IDArtikla").Value

            sqlCMD.CommandText = sqlSQL
            sqlCMD.ExecuteNonQuery()
            ' The success message appears only when ExecuteNonQuery returns without an exception.
            Poruka(My.Resources.PODACI_ZA_ARTIKL_USPJEŠNO_SPRE)
            My.Application.DoEvents()

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_PODATAKA_ & vbNewLine & ex.Message, My.Resources.ARTIKLI0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub btnOpcijeRemove1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcijeRemove1.MouseUp
        ' Clearing to 0 fires ValueChanged when the value changes, which refreshes txtOpcija1.
        ' Slot 1 is saved as 0 on the next save.
        nudOpcija1.Value = 0
    End Sub

    Private Sub btnOpcijeRemove2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcijeRemove2.MouseUp
        nudOpcija2.Value = 0
    End Sub


    Private Sub btnOpcijeRemove3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcijeRemove3.MouseUp
        nudOpcija3.Value = 0
    End Sub

    Private Sub btnOpcijeRemove4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcijeRemove4.MouseUp
        nudOpcija4.Value = 0
    End Sub

    Private Sub btnOpcijeRemove5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpcijeRemove5.MouseUp
        nudOpcija5.Value = 0
    End Sub

    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea

    End Sub
End Class
