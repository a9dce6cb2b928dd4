' Handles order-grid events on the menu form. A button toggles the last grid row between a
' half-quantity split and a normal whole item, and a cell click decides whether the small-portion
' button is shown. The shared flag fnPolPol records which mode is active, and each toggle press
' flips it. Each press also writes the row to Narudzbe, repeats the write on NarudzbeCook when the
' NarudzbeCook setting is "1", changes which buttons are visible, and calls PrikazNarudzbe to
' redraw the order. Every row update runs on myConnection inside mTransaction.
Imports System.Data.SqlClient

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Private Sub cbtnPolPol_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnPolPol.MouseUp
        LogoutTimer()
        If dgvNarudzba.RowCount = 0 Then Exit Sub

        Dim cmdStavka As New SqlCommand("", myConnection, mTransaction)
        ' When split mode is on, the row goes back to Stolica 0 and quantity 1 and its buttons
        ' return; otherwise the row becomes a half portion.
        If fnPolPol = True Then

            cmdStavka.CommandText = "Update Narudzbe set Stolica=0, Kolicina=1 where id=@ID"
            cmdStavka.Parameters.Clear()
            ' The update always targets the last grid row, not the selected one.
            cmdStavka.Parameters.AddWithValue("@ID", dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
            cmdStavka.ExecuteNonQuery()

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                cmdStavka.CommandText = "Update NarudzbeCook set Stolica=0, Kolicina=1 where id=@ID"
                cmdStavka.Parameters.Clear()
                cmdStavka.Parameters.AddWithValue("@ID", dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                cmdStavka.ExecuteNonQuery()
            End If

            fnPolPol = False
            lblPolaPola.Visible = fnPolPol
            lblStolica.Text = "0"
            cbtnKolicina.Visible = True
            cbtnBrisi.Visible = True
            cbtnBrisiSve.Visible = True
            cbtnMalaPorcija.Visible = False
        Else
            Dim mTable As DataTable
            ' Adding 0 to each setting or label string makes VB convert it to a number, so "07"
            ' becomes 7 in the query text. The query returns the highest Stolica for this
            ' location, register, table and order number.
            mTable = SelectResult("Select Max(Stolica) as Stolac from Narudzbe where  MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & 0 + lblStol.Text & " and BrojNarudzbe=" & 0 + lblNarudzba.Text, False, Nothing)

            ' The new Stolica follows the current maximum: a maximum of 2 gives 3.
            lblStolica.Text = mTable.Rows(0).Item("Stolac") + 1
            cmdStavka.CommandText = "Update Narudzbe set Stolica=@Stolica, Kolicina=0.5 where id=@ID"
            cmdStavka.Parameters.Clear()
            cmdStavka.Parameters.AddWithValue("@Stolica", lblStolica.Text)
            cmdStavka.Parameters.AddWithValue("@ID", dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
            cmdStavka.ExecuteNonQuery()

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                cmdStavka.CommandText = "Update NarudzbeCook set Stolica=@Stolica, Kolicina=0.5 where id=@ID"
                cmdStavka.Parameters.Clear()
                cmdStavka.Parameters.AddWithValue("@Stolica", lblStolica.Text)
                cmdStavka.Parameters.AddWithValue("@ID", dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
                cmdStavka.ExecuteNonQuery()
            End If

            fnPolPol = True
            lblPolaPola.Visible = fnPolPol
            ' While split mode is on, the quantity and delete buttons stay hidden until the mode
            ' is toggled off.
            cbtnKolicina.Visible = False
            cbtnBrisi.Visible = False
            cbtnBrisiSve.Visible = False
            cbtnMalaPorcija.Visible = False
        End If

        PrikazNarudzbe()
    End Sub

    Private Sub dgvNarudzba_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNarudzba.CellClick
        If dgvNarudzba.Rows.Count = 0 Then Exit Sub
        If dgvNarudzba.SelectedRows.Count = 0 Then Exit Sub

        ' The small-portion button is only considered when this location's register row has 33 in
        ' any of its eight Funk columns; otherwise its visibility is left unchanged.
        mTable = SelectResult(" Select BrKase from Kase where(Funk1=33 or funk2=33 or funk3=33 or funk4=33 or funk5=33 or funk6=33 or funk7=33 or Funk8=33) and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
        If mTable.Rows.Count > 0 Then
            Dim mTab As DataTable = Nothing
            ' Looks up the article of the first selected row, and that article's MalaPorcija flag
            ' alone sets the button's visibility.
            mTab = SelectResult("Select MalaPorcija from Artikli where ID=" & dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value, False, Nothing)
            If mTab.Rows(0).Item("MalaPorcija") = True Then
                cbtnMalaPorcija.Visible = True
            Else
                cbtnMalaPorcija.Visible = False
            End If
        End If
    End Sub

    Private Sub dgvNarudzba_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvNarudzba.Click
        ' Calls LogoutTimer on any grid click, the same call the toggle button makes first.
        LogoutTimer()
    End Sub

End Class
