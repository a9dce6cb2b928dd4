''' <summary>
''' Shows a modal list of gastro article groups, loads the options of whichever group is clicked
''' into a second grid, and returns the chosen group's IDGrupe to the caller. OpcijeGastroArtikala
''' fills dgvGrupe, blocks on ShowDialog, then reads mbCancel, which the two buttons set before
''' closing the form, to decide between the selected row's ID and 0. The four paging buttons scroll
''' either grid by nine rows at a time.
''' </summary>
Public Class frmOdabirOpcijaGastroArtikala
    ''' <summary>
    ''' Set to True by btnIzlaz and to False by btnOdaberi, and read only after ShowDialog returns.
    ''' </summary>
    Dim mbCancel As Boolean

    Private Sub frmOdabirOpcijaGastroArtikala_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Removes the grid's default first-row selection, so btnOdaberi requires an explicit click
        ' on a group.
        Me.dgvGrupe.ClearSelection()
    End Sub

    Private Sub frmOdabirOpcijaGastroArtikala_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.dgvGrupe.ClearSelection()
    End Sub

    Function OpcijeGastroArtikala() As Integer

        Dim iOdabranaGrupa As Integer

        Try
            ' If loading fails, the error is reported and the dialog still opens, possibly with an
            ' empty grid.
            dgvGrupe.DataSource = SelectResult("Select IDGrupe, NazivGrupe from GrupeGastroArtikala order by IDGrupe", False, Nothing)

        Catch ex As Exception

            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_GRUPA_GA0 & vbCrLf & ex.Message, My.Resources.GRUPE_GASTRO_ARTIKALA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

        Try
            ' Blocks until a button handler closes the form; only then are mbCancel and the
            ' selection read.
            Me.ShowDialog()
        Catch ex As Exception

        End Try


        If mbCancel = False Then
            ' With no rows the function exits and returns Integer's default 0, the same value as a
            ' cancel.
            If Me.dgvGrupe.Rows.Count = 0 Then Exit Function

            iOdabranaGrupa = Me.dgvGrupe.SelectedRows(0).Cells("IDGrupe").Value


        Else
            iOdabranaGrupa = 0
        End If


        Me.Close()
        Return iOdabranaGrupa

    End Function

    Private Sub btnOdaberi_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOdaberi.MouseUp
        Dim Odabrano As Boolean = False
        Dim iIndex As Integer

        If Me.dgvGrupe.RowCount = 0 Then Exit Sub

        ' The loop only looks for any selected row, because Load and Activated clear the selection
        ' until the user clicks one.
        For iIndex = 0 To Me.dgvGrupe.RowCount - 1
            If Me.dgvGrupe.Rows(iIndex).Selected = True Then
                Odabrano = True
                Exit For
            End If
        Next

        If Odabrano = False Then
            ' The form stays open so the user can still pick a group.
            Poruka(My.Resources.ODABERITE_GRUPU)
            My.Application.DoEvents()
        Else
            mbCancel = False
            Me.Close()
        End If


    End Sub

    Private Sub btnIzlaz_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIzlaz.MouseUp
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub dgvGrupe_Click(sender As Object, e As EventArgs) Handles dgvGrupe.Click

        Dim iGrupa As Integer

        Try

            ' Takes the ID from the first selected row; if this throws, the exception is swallowed
            ' and dgvOpcije keeps its previous rows.
            iGrupa = Me.dgvGrupe.SelectedRows(0).Cells("IDGrupe").Value
            dgvOpcije.DataSource = SelectResult("Select IDGrupe as IDGrupe1, IDOpcije as IDOpcije1, NazivOpcije as NazivOpcije1 from OpcijeArtiklaGastro where IDGrupe = " & iGrupa & " order by IDGrupe, IDOpcije ", False, Nothing)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp

        If Me.dgvGrupe.RowCount = 0 Then Exit Sub
        ' Pages up nine rows without going below 0; for example, index 14 becomes 5 and index 7
        ' becomes 0.
        If Me.dgvGrupe.FirstDisplayedScrollingRowIndex <= 9 Then
            Me.dgvGrupe.FirstDisplayedScrollingRowIndex = 0

        Else
            Me.dgvGrupe.FirstDisplayedScrollingRowIndex = Me.dgvGrupe.FirstDisplayedScrollingRowIndex - 9

        End If

    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp

        If Me.dgvGrupe.RowCount = 0 Then Exit Sub

        ' Pages down only when a row nine ahead exists; with 20 rows, index 10 moves to 19 but
        ' index 11 stays.
        If Me.dgvGrupe.FirstDisplayedScrollingRowIndex + 9 >= Me.dgvGrupe.Rows.Count Then Exit Sub

        Me.dgvGrupe.FirstDisplayedScrollingRowIndex = Me.dgvGrupe.FirstDisplayedScrollingRowIndex + 9

    End Sub

    Private Sub btnDown1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown1.MouseUp
        If Me.dgvOpcije.RowCount = 0 Then Exit Sub

        ' Uses the same nine-row downward paging for the options grid.
        If Me.dgvOpcije.FirstDisplayedScrollingRowIndex + 9 >= Me.dgvOpcije.Rows.Count Then Exit Sub

        Me.dgvOpcije.FirstDisplayedScrollingRowIndex = Me.dgvOpcije.FirstDisplayedScrollingRowIndex + 9
    End Sub

    Private Sub btnUP1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP1.MouseUp

        If Me.dgvOpcije.RowCount = 0 Then Exit Sub
        ' Uses the same clamped nine-row upward paging as btnUP, here for the options grid.
        If Me.dgvOpcije.FirstDisplayedScrollingRowIndex <= 9 Then
            Me.dgvOpcije.FirstDisplayedScrollingRowIndex = 0

        Else
            Me.dgvOpcije.FirstDisplayedScrollingRowIndex = Me.dgvOpcije.FirstDisplayedScrollingRowIndex - 9

        End If

    End Sub
End Class
