''' <summary>
''' Shows a modal picker of active payment kinds and returns the ID of the chosen row, or 999999
''' when the user cancels. FindPlacanje fills the grid, hides the ID column through Grid, then shows
''' the dialog. Every button, key and double-click handler just sets mbCancel and closes the form,
''' and FindPlacanje reads that flag once ShowDialog returns.
''' </summary>
Public Class frmFindPlacanje

    ''' <summary>
    ''' Starts False, so closing the window any other way counts as a selection.
    ''' </summary>
    Private mbCancel As Boolean

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub frmFindPlacanje_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        ElseIf e.KeyCode = Keys.F4 Then
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Public Function FindPlacanje() As Long

        ' A "Hotel" setting other than "0" lists all active kinds; otherwise kinds with Vrsta 4 or
        ' 5 are left out.
        If GetSetting(myEXEname, "Param", "Hotel", "0") <> "0" Then
            Me.dgvPlacanja.DataSource = SelectResult("Select ID,Naziv from VrstePlacanja where aktivno=1 ORDER BY ID", False, Nothing)
        Else
            Me.dgvPlacanja.DataSource = SelectResult("Select ID,Naziv from VrstePlacanja where aktivno=1 and Vrsta<>4 and Vrsta<>5 ORDER BY ID", False, Nothing)
        End If

        Grid()

        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try

        If mbCancel = False Then
            ' An empty grid exits with the Long default, 0.
            If Me.dgvPlacanja.Rows.Count = 0 Then Exit Function
            FindPlacanje = CLng(dgvPlacanja.SelectedRows(0).Cells("ID").Value)
        Else
            ' 999999 tells the caller the dialog was cancelled.
            FindPlacanje = 999999
        End If

        Me.Close()

    End Function

    Public Sub Grid()
        ' Column 0 is the ID from the query; it stays readable by name after hiding.
        Me.dgvPlacanja.Columns(0).Visible = False
        Me.dgvPlacanja.Columns(1).Width = 768
    End Sub

    Private Sub dgvPlacanja_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPlacanja.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvPlacanja_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvPlacanja.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid from moving to the next row before the selected
            ' ID is read.
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub frmFindPlacanje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
