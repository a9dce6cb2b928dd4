''' <summary>
''' Picker of one option of an option group (OpcijeArtiklaGastro), asked for each group of an
''' article whose options are mandatory.
''' </summary>
Public Class frmProsireneOpcije

    ''' <summary>
    ''' This stays True unless btnOdaberi sets it, so closing the window any other way counts as
    ''' cancelling.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Shows the active options of group IDGrupe and returns the chosen IDOpcije, or 0 when
    ''' cancelled.
    ''' </summary>
    Public Function IDOpcije(ByVal IDGrupe As Integer) As Integer
        Dim dtGrupa As DataTable = Upit("Select NazivGrupe from GrupeGastroArtikala where IDGrupe=@p0", IDGrupe)
        ' If the group is missing, the title is left unchanged; concatenating with "" turns a NULL
        ' name into an empty text.
        If dtGrupa.Rows.Count > 0 Then lblNaslov.Text = "" & dtGrupa.Rows(0)("NazivGrupe")
        dgvOpcije.DataSource = Upit("Select IDOpcije,NazivOpcije from OpcijeArtiklaGastro where IDGrupe=@p0 and Aktivno=1 order by IDOpcije", IDGrupe)
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mbCancel = True
        End Try
        ' A return of 0 covers both cancelling and choosing nothing, so an option stored with ID 0
        ' could not be told apart.
        If mbCancel Or dgvOpcije.SelectedRows.Count = 0 Then Return 0
        Return dgvOpcije.SelectedRows(0).Cells("colIDOpcije").Value
    End Function

    Private Function Upit(ByVal SqlString As String, ByVal ParamArray Vrijednosti() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New SqlClient.SqlCommand(SqlString, myConnection, mTransaction)
            For i As Integer = 0 To Vrijednosti.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Vrijednosti(i))
            Next
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Clearing the selection on binding and on activation opens the list with no row chosen, so
    ''' the user must pick explicitly before btnOdaberi accepts.
    ''' </summary>
    Private Sub dgvOpcije_DataBindingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOpcije.DataBindingComplete, Me.Activated
        dgvOpcije.ClearSelection()
    End Sub

    Private Sub btnOdaberi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.ClickButtonArea
        If dgvOpcije.SelectedRows.Count = 0 Then Exit Sub
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgvOpcije_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOpcije.DoubleClick
        btnOdaberi_ClickButtonArea(sender, Nothing)
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnUP_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea
        If dgvOpcije.RowCount = 0 Then Exit Sub
        ' Scrolling moves by ten rows and is clamped between the first and last row.
        dgvOpcije.FirstDisplayedScrollingRowIndex = Math.Max(0, dgvOpcije.FirstDisplayedScrollingRowIndex - 10)
    End Sub

    Private Sub btnDown_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        If dgvOpcije.RowCount = 0 Then Exit Sub
        dgvOpcije.FirstDisplayedScrollingRowIndex = Math.Min(dgvOpcije.RowCount - 1, dgvOpcije.FirstDisplayedScrollingRowIndex + 10)
    End Sub
End Class
