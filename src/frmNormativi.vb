' Edits the ingredient list for one article in the NormG rows with mt=-1: one NormG header per
' article and one NormS row per ingredient with its quantity. Picking an article reloads the grid
' through Prikaz and clears the ingredient inputs. Saving creates the header on first use and then
' replaces that ingredient's row. Clicking the first grid column deletes one ingredient, and also
' the header when it was the only row shown. Every command runs on the shared myConnection inside
' mTransaction.
Imports System.Data.SqlClient
Public Class frmNormativi
    Private Sub nudArtikl_ValueChanged(sender As Object, e As EventArgs) Handles nudArtikl.ValueChanged
        Prikaz()
        nudSastojak.Value = 0
        lblNazivSastojka.Text = "-"
        nudKolicina.Value = 0
    End Sub
    ''' <summary>
    ''' Lists the selected article's ingredients; the left join keeps NormS rows whose ingredient
    ''' has no Artikli row, so they still appear with an empty Naziv.
    ''' </summary>
    Sub Prikaz()
        DataGridView1.DataSource = SelectResult("select NormG.IdNorm,idsastojka, Naziv, NormativNeto Normativ from " & vbLf & _
            "normG inner join NormS " & vbLf & _
            "on normg.idnorm=norms.idnorm " & vbLf & _
            "left join Artikli on norms.idsastojka = artikli.id " & vbLf & _
            "where mt=-1 and idartikla=" & nudArtikl.Value, False, Nothing)
    End Sub
    Private Sub btnSpremiStavku_Click(sender As Object, e As EventArgs) Handles btnSpremiStavku.Click
        Dim i As Integer
        ' The checks stop at the first zero value with its own message, since zero means nothing
        ' was picked or entered.
        If nudArtikl.Value = 0 Then
            Poruka(My.Resources.ARTIKL0)
            Exit Sub
        End If
        If nudSastojak.Value = 0 Then
            Poruka(My.Resources.SASTOJAK)
            Exit Sub
        End If
        If nudKolicina.Value = 0 Then
            Poruka(My.Resources.NORMATIV)
            Exit Sub
        End If
        Dim Cmd As New SqlCommand("", myConnection, mTransaction)
        Dim dt As DataTable
        ' Whether a header already exists decides between creating one and reusing the first one
        ' found.
        dt = SelectResult("select idNorm from normG where mt=-1 and idartikla=" & nudArtikl.Value, False, Nothing)
        i = 0
        Cmd.Parameters.AddWithValue("@IDArtikla", nudArtikl.Value)
        Cmd.Parameters.AddWithValue("@IDSastojka", nudSastojak.Value)
        Cmd.Parameters.AddWithValue("@Normativ", nudKolicina.Value)
        If dt.Rows.Count = 0 Then
            Cmd.Parameters.AddWithValue("@UserOrg", "" & myUserName)
            Cmd.CommandText = "Insert into NormG (IDArtikla, MT, vrsta, aktivan, UserOrg, DatumOrg) VALUES (@IDArtikla" & _
                ",-1,'U',1,@UserOrg,getdate() ) ; select idnorm from NormG where (idNorm = SCOPE_IDENTITY())"
            ' The batch ends by selecting the row matching SCOPE_IDENTITY, so ExecuteScalar
            ' returns the new header id that the ingredient row is then linked to.
            i = Cmd.ExecuteScalar
            Cmd.Parameters.AddWithValue("@IDNorm", i)
            Cmd.CommandText = "Insert into NormS(idNorm,idSastojka, NormativNeto, NormativBruto) Values (@IDNorm," & _
                "@IDSastojka,@Normativ,@Normativ)"
            Cmd.ExecuteNonQuery()
        Else
            i = dt.Rows(0)("idNorm")
            Cmd.Parameters.AddWithValue("@IDNorm", i)
            ' Deleting before inserting makes saving the same ingredient again overwrite its
            ' quantity instead of adding a second row; net and gross both get the one entered
            ' quantity.
            Cmd.CommandText = "delete from NormS where IdNorm=@IDNorm and IDSastojka=@IDSastojka; Insert into NormS(idNorm,idSastojka, NormativNeto, NormativBruto) Values (@IDNorm," & _
                "@IDSastojka,@Normativ,@Normativ)"
            Cmd.ExecuteNonQuery()
        End If
        Prikaz()
    End Sub

    ''' <summary>
    ''' Returns to frmRobno and closes this form.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        frmRobno.Show()
        Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Column 0 works as a delete button; the ingredient and header ids are read from the first
        ' selected row.
        If e.ColumnIndex = 0 Then 'za delete
            If nudArtikl.Value = 0 Then
                Exit Sub
            End If
            If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Brisanje, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
            Dim cmd As New SqlCommand("DELETE from NormS where IDSastojka=@IDSastojka and idNorm in (select idNorm from NormG where mt=-1 and idArtikla=@IDArtikla)", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@IDSastojka", DataGridView1.SelectedRows(0).Cells("IDSastojka").Value)
            cmd.Parameters.AddWithValue("@IDArtikla", nudArtikl.Value)
            cmd.ExecuteNonQuery()
            ' The count is taken before Prikaz refreshes, so 1 means the removed ingredient was
            ' the last one and the empty header is dropped too, letting the next save create a
            ' fresh one.
            If DataGridView1.Rows.Count = 1 Then
                cmd.CommandText = "delete from NormG where idNorm=@IDNorm"
                cmd.Parameters.AddWithValue("@IDNorm", DataGridView1.SelectedRows(0).Cells("IDNorm").Value)
                cmd.ExecuteNonQuery()
            End If
            Prikaz()
        End If
    End Sub

    Private Sub btnArtikl_Click(sender As Object, e As EventArgs) Handles btnArtikl.Click
        ' Setting nudArtikl raises nudArtikl_ValueChanged, which reloads the grid and clears the
        ' ingredient and quantity.
        nudArtikl.Value = frmFindPLU.FindPLUUGO(ePlu_Tip.PLUEstetika, 1, 999, "", 999, False)
        Dim dt As DataTable = SelectResult("Select Naziv From Artikli where id=" & nudArtikl.Value, False, Nothing)
        If dt.Rows.Count = 0 Then
            lblNazivArtikla.Text = "???"
        Else
            lblNazivArtikla.Text = dt.Rows(0)("Naziv")
        End If
    End Sub

    Private Sub btnSastojak_Click(sender As Object, e As EventArgs) Handles btnSastojak.Click
        ' Changing the ingredient clears the quantity through nudSastojak_ValueChanged, so the
        ' quantity has to be entered after the ingredient.
        nudSastojak.Value = frmFindPLU.FindPLU(ePlu_Tip.PLUSirovine, 3, 999, "", 999)
        Dim dt As DataTable = SelectResult("Select Naziv From Artikli where id=" & nudSastojak.Value, False, Nothing)
        If dt.Rows.Count = 0 Then
            lblNazivSastojka.Text = "???"
        Else
            lblNazivSastojka.Text = dt.Rows(0)("Naziv")
        End If
    End Sub

    Private Sub btnNormativ_Click(sender As Object, e As EventArgs) Handles btnNormativ.Click
        nudKolicina.Value = frmKolicina.Num(True, My.Resources.Količina0, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    ''' <summary>
    ''' Keeps a quantity chosen for the previous ingredient from being saved with the new one.
    ''' </summary>
    Private Sub nudSastojak_ValueChanged(sender As Object, e As EventArgs) Handles nudSastojak.ValueChanged
        nudKolicina.Value = 0
    End Sub

    Private Sub frmNormativi_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
