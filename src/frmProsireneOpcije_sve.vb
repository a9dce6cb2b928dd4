''' <summary>
''' Picker of any options of the option groups set on an article (Artikli.Opcija1 to Opcija5).
''' </summary>
Public Class frmProsireneOpcije_sve

    ''' <summary>
    ''' mbCancel is set True before the dialog opens, and only btnOdaberi sets it False. Closing the
    ''' form any other way, or an exception from ShowDialog, therefore makes OdabraneOpcije return
    ''' Nothing.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Lists the active options of the article's groups and returns the ticked ones as a table
    ''' of IDGrupe and IDOpcije, one row per option, in group order. An empty table means no option,
    ''' and Nothing means cancelled. Vrsta (1 food, 2 other) is not used by the form.
    ''' </summary>
    Public Function OdabraneOpcije(ByVal Vrsta As Integer, ByVal IDArtikla As Long) As DataTable
        Dim dtArtikl As DataTable = Upit("Select Naziv,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=@p0", IDArtikla)
        ' An unknown article also returns Nothing, before the form is shown, so callers cannot
        ' tell it from a cancel.
        If dtArtikl.Rows.Count = 0 Then Return Nothing
        lblNaslov.Text = "" & dtArtikl.Rows(0)("Naziv")
        ' The five group columns bind to @p0..@p4 in order. Sorting by group and then option gives
        ' the returned table its group order.
        Dim dt As DataTable = Upit("Select OpcijeArtiklaGastro.IDGrupe,NazivGrupe,IDOpcije,NazivOpcije from OpcijeArtiklaGastro inner join GrupeGastroArtikala on GrupeGastroArtikala.IDGrupe = OpcijeArtiklaGastro.IDGrupe " _
                                   & "where Aktivno=1 and OpcijeArtiklaGastro.IDGrupe in (@p0,@p1,@p2,@p3,@p4) order by OpcijeArtiklaGastro.IDGrupe, IDOpcije", _
                                   dtArtikl.Rows(0)("Opcija1"), dtArtikl.Rows(0)("Opcija2"), dtArtikl.Rows(0)("Opcija3"), dtArtikl.Rows(0)("Opcija4"), dtArtikl.Rows(0)("Opcija5"))
        ' Odabir exists only in the client table. Setting it False on every row gives unticked
        ' boxes and keeps the later If r("Odabir") from reading DBNull.
        dt.Columns.Add("Odabir", GetType(Boolean))
        For Each r As DataRow In dt.Rows
            r("Odabir") = False
        Next
        dgvOpcije.DataSource = dt
        mbCancel = True
        Try
            Me.ShowDialog()
        Catch ex As Exception
            mbCancel = True
        End Try
        If mbCancel Then Return Nothing

        Dim dtOdabrane As New DataTable
        dtOdabrane.Columns.Add("IDGrupe", GetType(Long))
        dtOdabrane.Columns.Add("IDOpcije", GetType(Long))
        For Each r As DataRow In dt.Rows
            If r("Odabir") Then dtOdabrane.Rows.Add(r("IDGrupe"), r("IDOpcije"))
        Next
        Return dtOdabrane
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

    Private Sub dgvOpcije_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOpcije.CellClick
        ' A header click reports RowIndex -1, which has no bound row.
        If e.RowIndex < 0 Then Exit Sub
        Dim r As DataRowView = dgvOpcije.Rows(e.RowIndex).DataBoundItem
        ' A click on any cell of the row toggles it. EndEdit commits the value to the DataTable
        ' that OdabraneOpcije reads after the dialog closes.
        r("Odabir") = Not r("Odabir")
        r.EndEdit()
    End Sub

    Private Sub btnOdaberi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.ClickButtonArea
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnUP_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea
        If dgvOpcije.RowCount = 0 Then Exit Sub
        ' Pages up ten rows at a time: a first visible row of 25 becomes 15, and 4 is clamped to
        ' 0.
        dgvOpcije.FirstDisplayedScrollingRowIndex = Math.Max(0, dgvOpcije.FirstDisplayedScrollingRowIndex - 10)
    End Sub

    Private Sub btnDown_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        If dgvOpcije.RowCount = 0 Then Exit Sub
        ' Pages down ten rows, clamped to the last row index so the setter never gets a value past
        ' the end.
        dgvOpcije.FirstDisplayedScrollingRowIndex = Math.Min(dgvOpcije.RowCount - 1, dgvOpcije.FirstDisplayedScrollingRowIndex + 10)
    End Sub
End Class
