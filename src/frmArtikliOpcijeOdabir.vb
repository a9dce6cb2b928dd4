''' <summary>
''' A modal picker that lists gastro article groups in a grid and returns the chosen group's ID.
''' OpcijeGastroArtikala fills the grid and then waits in ShowDialog. The button and key handlers
''' set mbCancel and close the form. After the dialog returns, the function reads mbCancel and the
''' first selected row's IDGrupe, returning 0 when cancelled or when no row is selected.
''' </summary>
Public Class frmArtikliOpcijeOdabir

#Region "Varijable forme"
    Private mbCancel As Boolean

#End Region

#Region "Property"

#End Region

#Region "Konstruktor"

#End Region

#Region "Funkcije I procedure"

    Public Function OpcijeGastroArtikala() As Integer

        Try
            Dim oTable As DataTable = modPCKasa.SelectResult("Select IDGrupe, NazivGrupe from GrupeGastroArtikala order by IDGrupe", False, Nothing)
            dgvGrupe.DataSource = oTable
            ' Clearing the selection leaves no row preselected, so accepting without picking one
            ' gives 0.
            dgvGrupe.ClearSelection()
        Catch ex As Exception
            modPCKasa.moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_GRUPA_GA & vbCrLf & vbCrLf & ex.Message, My.Resources.GRUPE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

        Try
            ' This blocks until a handler closes the form; an exception here is swallowed and the
            ' result is still computed.
            Me.ShowDialog()
        Catch ex As Exception

        End Try


        ' mbCancel is set only by the buttons and the Enter/Escape keys; any other close keeps its last value,
        ' False at first.
        If mbCancel = False Then
            ' Checking this first means accepting on an empty grid returns 0 instead of failing on
            ' SelectedRows(0).
            If dgvGrupe.Rows.Count = 0 OrElse dgvGrupe.SelectedRows.Count = 0 Then
                Return 0
            End If
            OpcijeGastroArtikala = CInt(dgvGrupe.SelectedRows(0).Cells("IDGrupe").Value)
        Else
            OpcijeGastroArtikala = 0
        End If

        Me.Close()
    End Function

#End Region

#Region "Eventi"
    Private Sub dgvGrupe_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvGrupe.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps Enter from being processed further once it has been taken
            ' as "accept".
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub frmOpcijeOdabir_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then mbCancel = True : Me.Close()
    End Sub

    Private Sub btnOdaberi_Click(sender As Object, e As EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub
#End Region


End Class
