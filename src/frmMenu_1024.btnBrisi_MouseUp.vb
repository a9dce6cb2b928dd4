' Deletes the selected order line, or every line of the selected seat, from the Narudzbe table for
' the open table and order, then renumbers the lines left behind. btnBrisi_MouseUp reads the
' target rows with modPCKasa.SelectResult. For each row it runs deletes and updates through one
' SqlCommand on the shared connection and transaction, and, if the setting is on, marks the
' matching NarudzbeCook row as deleted. It then logs the action and redraws the order with
' PrikazNarudzbe and IznosNarudzbe. The other handlers have empty bodies.
Imports System.Data
Imports System.Data.SqlClient



Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form


    Private Sub btnBrisi_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnBrisi.MouseUp

        LogoutTimer()

        If dgvNarudzba.RowCount = 0 Then Exit Sub
        ' With no selection the last grid row is picked, so SelectedRows(0) is valid both in the
        ' queries and in the LOG call after the Try block.
        If dgvNarudzba.SelectedRows.Count = 0 Then dgvNarudzba.Rows(dgvNarudzba.RowCount - 1).Selected = True


        ' One command object, bound to myConnection and mTransaction, is reused for every
        ' statement, so all deletes and updates run inside that shared transaction.
        Dim vCmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim IDStavkeNarudzbe As Long = 0
        Dim dtPor As DataTable = Nothing
        Dim BrojVezanihStavki As Integer = 0
        Try

            Dim dt, dtStar, dtVeza, dtPorInfo As DataTable
            dt = Nothing : dtVeza = Nothing : dtStar = Nothing : dtPorInfo = Nothing
            ' A seat number above zero removes every line of that seat. Rows come back highest
            ' BrStavke first, so the renumbering below only shifts lines above the one just
            ' deleted. The BrStavke values still waiting in dt are never touched.
            If dgvNarudzba.SelectedRows(0).Cells("Stolica").Value > 0 Then
                dt = modPCKasa.SelectResult("select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " AND Stol=" & lblStol.Text & " and " & _
                                            "BrojNarudzbe=" & lblNarudzba.Text & " and " & _
                                            "Stolica=" & dgvNarudzba.SelectedRows(0).Cells("Stolica").Value & " order by BrStavke DESC", False, Nothing)
            Else
                ' With seat zero, only the single line matching the selected BrStavke is fetched.
                dt = modPCKasa.SelectResult("select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " AND Stol=" & lblStol.Text & " and " & _
                                            "BrojNarudzbe=" & lblNarudzba.Text & " and " & _
                                            "BrStavke=" & dgvNarudzba.SelectedRows(0).Cells("BrStavke").Value & " and " & _
                                            "Stolica=" & dgvNarudzba.SelectedRows(0).Cells("Stolica").Value, False, Nothing)
            End If

            For IP1 As Integer = 0 To dt.Rows.Count - 1

                IDStavkeNarudzbe = dt.Rows(IP1)("ID")

                ' Linked lines are counted before the delete, because afterwards the count would
                ' always be zero.
                dtPor = modPCKasa.SelectResult("Select Count(*) as Uk from Narudzbe where IDVeza=" & IDStavkeNarudzbe, False, Nothing)
                BrojVezanihStavki = dtPor.Rows(0)("Uk")

                ' Both statements share @ID, removing the line itself and every line whose IDVeza
                ' points to it.
                Dim sSQL As String = "Delete From Narudzbe where ID=@ID;" & "Delete From Narudzbe where IDVeza=@ID"

                vCmd.CommandText = sSQL
                vCmd.Parameters.Clear()
                vCmd.Parameters.AddWithValue("@ID", dt.Rows(IP1)("ID"))
                vCmd.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    ' The kitchen ticket shares the order line's ID, so IDStavkeNarudzbe identifies it.
                    sSQL = "Update NarudzbeCook SET Status = 99, VrijemeBrisanja=@VrijemeBrisanja where ID=@ID"
                    vCmd.CommandText = sSQL
                    vCmd.Parameters.Clear()
                    ' The deletion time is sent as a formatted text value rather than a Date
                    ' parameter.
                    vCmd.Parameters.AddWithValue("@VrijemeBrisanja", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                    vCmd.Parameters.AddWithValue("@ID", IDStavkeNarudzbe)
                    vCmd.ExecuteNonQuery()
                End If


                sSQL = "Update Narudzbe Set BrStavke=BrStavke-1-@VezneS" &
              " where " &
              " MT = @MT" & _
              " AND Kasa = @Kasa" & _
              " AND Stol = @Stol" & _
              " and BrojNarudzbe = @BrojNarudzbe" & _
              " and BrStavke > @BrStavke"
                'izmjena 2017_4_21 command fix problema sa redoslijedom artikla na tjestencinama - tako sto brise 0
                vCmd.CommandText = sSQL
                vCmd.Parameters.Clear()
                vCmd.Parameters.AddWithValue("@VezneS", BrojVezanihStavki)
                vCmd.Parameters.AddWithValue("@MT", dt.Rows(IP1)("MT"))
                vCmd.Parameters.AddWithValue("@Kasa", dt.Rows(IP1)("Kasa"))
                vCmd.Parameters.AddWithValue("@Stol", dt.Rows(IP1)("Stol"))
                vCmd.Parameters.AddWithValue("@BrojNarudzbe", dt.Rows(IP1)("BrojNarudzbe"))
                vCmd.Parameters.AddWithValue("@BrStavke", dt.Rows(IP1)("BrStavke"))
                vCmd.ExecuteNonQuery()

            Next

        Catch ex As Exception
            ' Any failure in the loop stops further deletes and shows the error. Execution then
            ' continues to the log and the refresh.
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_STAVKE & vbCrLf & ex.Message, My.Resources.MENU, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' LOG
        LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.BRISANJE_STAVKE_STOL & lblStol.Text & " * " & Format((dgvNarudzba.SelectedRows(0).Cells("Kolicina").Value), "#,##0.000") & " * " & dgvNarudzba.SelectedRows(0).Cells("Naziv").Value & " )")
        ' KRAJ

        PrikazNarudzbe()
        ' The grid and total are reloaded from the database, so they reflect whatever the loop
        ' managed to delete.
        IznosNarudzbe()

    End Sub

    ''' <summary>
    ''' This and the following ClickButtonArea handlers have empty bodies, so these events do
    ''' nothing here.
    ''' </summary>
    Private Sub cbtnOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOK.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel7_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel7.ClickButtonArea

    End Sub

    Private Sub cbtnPredefPoruke_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnPredefPoruke.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel1_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel1.ClickButtonArea

    End Sub

    Private Sub cbtnOpcije_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOpcije.ClickButtonArea

    End Sub

    Private Sub cbtnSveOpcije_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnSveOpcije.ClickButtonArea

    End Sub

    Private Sub cbtnABC_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnABC.ClickButtonArea

    End Sub

End Class
