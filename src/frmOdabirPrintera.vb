''' <summary>
''' A modal dialog for choosing one of up to five printers saved under the KuhinjskiPrinter1 to
''' KuhinjskiPrinter5 settings, plus a print type from three radio buttons. FindKuhPrinter sizes the
''' form, refills the grid when the list is wanted, resets mbCancel and mbPrvaAktivacija, then
''' blocks in ShowDialog. While the dialog is open, grid clicks store the chosen slot number in
''' Odabir and the two buttons set mbCancel before closing. Afterwards the function reads those
''' fields to build its "printer ß type" result.
''' </summary>
Public Class frmOdabirPrintera

    Private mbCancel As Boolean
    Private Odabir As Integer
    Private mbPrvaAktivacija As Boolean

    Private Sub frmOdabirPrintera_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If mbPrvaAktivacija Then
            mbPrvaAktivacija = False
            DataGridView1.ClearSelection()
            ' Runs only on the first activation of each showing, so regaining focus keeps the printer that was clicked.
            Odabir = 0
        End If

    End Sub

    Private Sub frmOdabirPrintera_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Function FindKuhPrinter(PrikazPrintera As Boolean) As String
        Dim InputArray(1) As Object
        Dim i As Integer

        If PrikazPrintera Then
            Me.Size = New System.Drawing.Size(470, 445)

            ' Goes from 4 down to 0 so each removal leaves the lower indexes unchanged. A RemoveAt
            ' on a row that does not exist throws and is ignored.
            For i = 4 To 0 Step -1
                Try
                    DataGridView1.Rows.RemoveAt(i)
                Catch ex As Exception

                End Try
            Next

            For i = 1 To 5
                ' The first column holds the setting's slot number, not the row index. With only
                ' slots 2 and 5 set, clicking the second row gives Odabir 5.
                InputArray(0) = i
                InputArray(1) = GetSetting(myEXEname, "Param", "KuhinjskiPrinter" & i.ToString, "")
                If InputArray(1) <> "" Then
                    Try
                        DataGridView1.Rows.Add(InputArray)
                    Catch ex As Exception

                    End Try
                End If
            Next
            DataGridView1.ClearSelection()
        Else
            Me.Size = New System.Drawing.Size(470, 151)

        End If

        ' Starts as cancelled, so closing the window any way other than btnOdaberi returns "0ß0".
        mbCancel = True
        mbPrvaAktivacija = True
        Me.ShowDialog()

        If Not mbCancel Then
            Dim Pr_Tip As Integer
            If rbPredef.Checked Then
                Pr_Tip = 1
            Else
                If rbRukopis.Checked Then
                    Pr_Tip = 2
                Else
                    Pr_Tip = 3
                End If
            End If
            ' For example, slot 3 with rbRukopis gives "3ß2". Without the printer list the same
            ' choice gives "99ß2".
            Return IIf(PrikazPrintera, Odabir.ToString, "99") & "ß" & Pr_Tip.ToString
        Else
            Return "0ß0"
        End If
    End Function

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click

        If DataGridView1.RowCount = 0 Then Exit Sub

        Dim NekiSelektiraniPrinter As Boolean = False
        ' Checked before reading SelectedRows(0), which would fail when a click leaves no row
        ' selected.
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Selected Then
                NekiSelektiraniPrinter = True
            End If
        Next

        If NekiSelektiraniPrinter Then
            Odabir = DataGridView1.SelectedRows(0).Cells("Broj").Value
        End If

    End Sub


    Private Sub btnOdaberi_Click(sender As Object, e As EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub
End Class
