''' <summary>
''' Lets the user tick rows in a grid of Odjeli and returns their IDs. FindOdjeli loads ID and Naziv
''' from the Odjeli table into dgvOdjeli, shows the form modally, and after it closes reads the
''' OdabirOdjeli checkbox cells. Clicks and the select-all checkbox change those cells, and the up
''' and down buttons page the grid by 14 rows. Enter and OK clear mbCancel before closing, while
''' Escape and Odustani set it. Closing any other way leaves mbCancel unchanged, so the ticked rows
''' are still returned.
''' </summary>
Public Class frmFindOdjeli
    Private mbCancel As Boolean
    Private Sub dgvOdjeli_Click(sender As Object, e As EventArgs) Handles dgvOdjeli.Click
        If dgvOdjeli.RowCount > 0 Then
            ' Toggles the first selected row. An unset cell compares as not True, so its first
            ' click sets it to True.
            If dgvOdjeli.SelectedRows(0).Cells("OdabirOdjeli").Value = True Then
                dgvOdjeli.SelectedRows(0).Cells("OdabirOdjeli").Value = False
            Else
                dgvOdjeli.SelectedRows(0).Cells("OdabirOdjeli").Value = True
            End If
        End If

    End Sub

    Private Sub frmFindOdjeli_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If

    End Sub


    Private Sub frmFindOdjeli_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub dgvOdjeli_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvOdjeli.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If

    End Sub

    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp
        If dgvOdjeli.RowCount = 0 Then Exit Sub
        ' Pages up by 14 without going below zero: a first visible row of 20 becomes 6, and one of
        ' 10 becomes 0.
        If dgvOdjeli.FirstDisplayedScrollingRowIndex <= 14 Then
            dgvOdjeli.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvOdjeli.FirstDisplayedScrollingRowIndex = dgvOdjeli.FirstDisplayedScrollingRowIndex - 14
        End If
    End Sub
    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp
        If dgvOdjeli.RowCount = 0 Then Exit Sub
        ' With 30 rows, a first visible row of 16 stays put (16 + 14 = 30), while 15 moves to 29.
        If dgvOdjeli.FirstDisplayedScrollingRowIndex + 14 >= dgvOdjeli.Rows.Count Then Exit Sub
        dgvOdjeli.FirstDisplayedScrollingRowIndex = dgvOdjeli.FirstDisplayedScrollingRowIndex + 14


    End Sub

    Public Function FindOdjeli() As String
        Dim OdabraniOdjeli As String = ""
        Dim dt As New DataTable
        dt = modPCKasa.SelectResult("Select ID as ID1, Naziv as Naziv1 from Odjeli order by ID", False, Nothing)
        dgvOdjeli.DataSource = dt
        dt = Nothing

        ' The key is queued before ShowDialog, so it is handled only once the modal form is
        ' running.
        SendKeys.Send("{DOWN}")
        Try
            Me.ShowDialog()
        Catch ex As Exception
        End Try

        If mbCancel = False Then

            ' An empty grid jumps past Me.Close and returns an empty string.
            If dgvOdjeli.Rows.Count = 0 Then GoTo Tu
            For i = 0 To dgvOdjeli.RowCount - 1

                ' If the rows with ID1 3 and 7 are ticked, the result is "3,7".
                If dgvOdjeli.Rows(i).Cells("OdabirOdjeli").Value = True Then
                    If OdabraniOdjeli = "" Then
                        OdabraniOdjeli = OdabraniOdjeli & dgvOdjeli.Rows(i).Cells("ID1").Value
                    Else
                        OdabraniOdjeli = OdabraniOdjeli & "," & dgvOdjeli.Rows(i).Cells("ID1").Value
                    End If
                End If
            Next
        Else
            OdabraniOdjeli = ""

        End If
        Me.Close()
Tu:
        FindOdjeli = OdabraniOdjeli
    End Function

    Private Sub chkOznaciSve_CheckedChanged(sender As Object, e As EventArgs) Handles chkOznaciSve.CheckedChanged
        Dim i As Integer

        If chkOznaciSve.Checked = True Then
            If dgvOdjeli.RowCount > 0 Then
                ' The label switches to the opposite action. With no rows, both the label and the
                ' cells stay unchanged.
                chkOznaciSve.Text = My.Resources.Odznači_sve_odjele
                For i = 0 To dgvOdjeli.RowCount - 1
                    dgvOdjeli.Rows(i).Cells("OdabirOdjeli").Value = True
                Next
            End If
        Else
            If dgvOdjeli.RowCount > 0 Then
                chkOznaciSve.Text = My.Resources.Označi_sve_odjele
                For i = 0 To dgvOdjeli.RowCount - 1
                    dgvOdjeli.Rows(i).Cells("OdabirOdjeli").Value = False
                Next
            End If
        End If
    End Sub


    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOdustani.MouseUp
        mbCancel = True
        Me.Close()
    End Sub
End Class
