''' <summary>
''' A modal picker for guest types. TipGosta loads the Sifra and Naziv columns of TipGosta into the
''' grid, opens the form as a dialog and, after it closes, returns the selected row's Sifra, or 0 if
''' the user leaves without choosing. The mbCancel flag links the two halves: it is set to True
''' before the dialog opens, and only the choose button clears it, once a row is selected. The up
''' and down buttons page the grid 12 rows at a time.
''' </summary>
Public Class frmCentTipGosta
    Dim mbCancel As Boolean 'da li je izabrao gosta ili je kliknkuo na "Izlaz" - no guest

    Private Sub frmCentTipGosta_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Clearing the selection means no row starts out selected, so the choose button needs an
        ' explicit pick.
        dgv.ClearSelection()
    End Sub

    Private Sub frmCentTipGosta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgv.ClearSelection()
    End Sub

    Public Function TipGosta() As Integer
        Try
            ' If the query fails, the error is shown and the dialog still opens with whatever the
            ' grid held.
            dgv.DataSource = SelectResult("Select Sifra, Naziv from TipGosta order by Sifra", False, Nothing)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_TIPA_GOS & vbCrLf & ex.Message, My.Resources.TIP_GOSTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' Closing the form any way other than the choose button leaves this True, so the function
        ' returns 0.
        mbCancel = True
        Try
            ShowDialog()
        Catch ex As Exception

        End Try

        If Not mbCancel Then
            If dgv.Rows.Count = 0 Then
                ' Leaving here assigns nothing, so the result is Integer's default 0.
                Exit Function
            Else
                TipGosta = CInt(dgv.SelectedRows.Item(0).Cells("Sifra").Value)
            End If

        Else
            TipGosta = 0
        End If
        Me.Close()

    End Function


    Private Sub btnIzlaz_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.MouseUp
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnOdaberi_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.MouseUp
        Dim Odabrano As Boolean
        Dim i As Integer

        If dgv.RowCount = 0 Then
            Exit Sub
        Else
            Odabrano = False
            ' Any single selected row is enough to accept the choice.
            For i = 0 To dgv.RowCount - 1
                If dgv.Rows(i).Selected Then ' do we have a selection
                    Odabrano = True
                    Exit For
                End If
            Next
            If Odabrano = False Then
                Poruka(My.Resources.ODABERITE_TIP_GOSTA)
                My.Application.DoEvents()
            Else
                mbCancel = False
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnUP_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp


        If dgv.RowCount = 0 Then
            Exit Sub
        Else
            'ako je prikazana prva partija prikazuje se za visinu prikazanih stavki
            If dgv.FirstDisplayedScrollingRowIndex <= 12 Then

                ' With the top row at 8, subtracting 12 would give -4, so it clamps to 0.
                dgv.FirstDisplayedScrollingRowIndex = 0
                'prikazan je prvi prozor
            Else
                dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 12
            End If

        End If

    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp


        If dgv.RowCount = 0 Then
            Exit Sub
        Else
            'ako su prikazane zadnje stavke neka se stubna ruta ne pomice
            If dgv.FirstDisplayedScrollingRowIndex + 12 >= dgv.Rows.Count Then Exit Sub
            ' With 30 rows, a top row of 10 moves to 22, while a top row of 18 stays because 30 is
            ' not above 18 + 12.
            dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 12

        End If

    End Sub


End Class
