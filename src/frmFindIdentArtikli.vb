''' <summary>
''' Modal picker: FindIdent loads one group's identifiers into the grid, shows the form as a dialog,
''' and returns the chosen row's IdentID, or 0 on cancel; the buttons and key handlers set mbCancel
''' before closing, and FindIdent reads it afterwards.
''' </summary>
Public Class frmFindIdentArtikli
  ''' <summary>
  ''' Starts False, so a close not routed through the cancel paths counts as a selection.
  ''' </summary>
  Dim mbCancel As Boolean

  Private Sub frmFindIdent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then
        mbCancel = True
        Me.Close()
    ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
        Me.dgvIdent.Select()
    End If
  End Sub

  Private Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
    mbCancel = False
    Me.Close()
  End Sub
  
  Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
    mbCancel = True
    Me.Close()
  End Sub

  Private Sub dgvIdent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvIdent.KeyDown
      If e.KeyCode = Keys.Enter Then
        ' Suppressing Enter keeps the grid from moving to the next row before the selected row is
        ' read.
        e.SuppressKeyPress = True
        mbCancel = False
        Me.Close()
      ElseIf e.KeyCode = Keys.Escape Then
        mbCancel = True
        Me.Close()
      End If
  End Sub

  Public Function FindIdent(ByVal mIDGrupe As Long) As Long
      Dim pDt As New DataTable

      pDt = SelectResult("Select IdentID, NazivIdent from Identifikatori where IDGrupe = " & mIDGrupe & " order by IdentID", False, Nothing)

      dgvIdent.DataSource = pDt
      pDt = Nothing
      SendKeys.Send("{DOWN}")

      Try
          Me.ShowDialog()
      Catch ex As Exception
      End Try

      If mbCancel Then
        FindIdent = 0
      Else
        ' An empty grid leaves the function's default return value of 0.
        If dgvIdent.Rows.Count = 0 Then Exit Function
        FindIdent = dgvIdent.SelectedRows(0).Cells("IdentID").Value
      End If

      Me.Close()
  End Function
  Private Sub frmFindIdent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      
  End Sub

End Class
