''' <summary>
''' Shows active operators, sorted by name, in a modal grid and returns the chosen row's ID.
''' mbCancel is preset before showing and cleared by the choose button, double-click, Enter or F4,
''' while Escape, the cancel button or plain closing leave it set, so the call returns -1.
''' </summary>
Public Class frmFindOper
    Private mbCancel As Boolean

    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub frmFindOper_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F4 AndAlso Not e.Alt Then
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub btnOdaberi_Click(sender As Object, e As EventArgs) Handles btnOdaberi.Click
        mbCancel = False

        Me.Close()
    End Sub
    Function FindOperateri() As Long
        dgvOper.DataSource = SelectResult("Select ID, ImeOperatera from Operateri where aktivno=1 ORDER BY ImeOperatera", False, Nothing)
        Call Grid()

        mbCancel = True
        Try
            Me.ShowDialog()

        Catch ex As Exception
        End Try
        If mbCancel Then
            FindOperateri = -1
        Else
            ' With no rows the function returns its default 0, not -1.
            If dgvOper.Rows.Count = 0 Then Exit Function
            FindOperateri = CLng(dgvOper.SelectedRows(0).Cells("ID").Value)
        End If
        Close()
    End Function
    Sub Grid()
        ' Hides the ID column and widens the name column.
        dgvOper.Columns(0).Visible = False
        dgvOper.Columns(1).Width = 768
    End Sub

    Private Sub dgvOper_DoubleClick(sender As Object, e As EventArgs) Handles dgvOper.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvOper_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvOper.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Keeps the grid from moving to the next row before the selection is read.
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        End If
    End Sub
End Class
