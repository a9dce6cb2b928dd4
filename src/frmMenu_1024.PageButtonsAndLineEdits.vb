' Handles the menu form's touch buttons and its order grid. The four layer buttons highlight
' themselves and show either the current department's page or a favorites page, and each numbered
' department button passes its Tag to PrikažiOdjel and its own number to SrediOdjel. Order-grid
' edits run SQL directly against the Narudzbe table through myConnection inside mTransaction. When
' the NarudzbeCook setting is "1", each change is mirrored into NarudzbeCook. Each database edit
' here is followed by PrikazNarudzbe and then IznosNarudzbe, so the grid and total are reloaded.
' Settings are read with GetSetting under myEXEname on every call, so a changed setting takes
' effect on the next click.
Imports SmartPOS.My.Resources
Imports System.Data.SqlClient

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hands straight to Kraj with False; nothing else happens on this button.
    ''' </summary>
    Private Sub cbtnOK_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOK.MouseUp
        Kraj(False)
    End Sub

    ''' <summary>
    ''' Each layer handler colours its own button yellow and the other three white before BojeLayers
    ''' runs. With a department shown (nudPrikazaniOdjel above 0), it reloads that department. Layer
    ''' 1 omits the second argument, and layers 2 to 4 pass 1 to 3. Otherwise it shows the favorites
    ''' page with the button's own number.
    ''' </summary>
    Private Sub btnLayer1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLayer1.MouseUp

        LogoutTimer()

        btnLayer1.BorderColor = Color.Yellow
        btnLayer2.BorderColor = Color.White
        btnLayer3.BorderColor = Color.White
        btnLayer4.BorderColor = Color.White
        BojeLayers()

        ' Only the favorites branch stores the choice as FavoritiDefLayer; pressing a layer while
        ' a department is shown saves nothing.
        If nudPrikazaniOdjel.Value > 0 Then
            PrikažiOdjel(nudPrikazaniOdjel.Value)
        Else
            PrikažiFavorite(1)
            SaveSetting(myEXEname, "Param", "FavoritiDefLayer", 1)
        End If

    End Sub

    ''' <summary>
    ''' Layer 4: the department page gets index 3, and the favorites page and saved FavoritiDefLayer
    ''' get 4.
    ''' </summary>
    Private Sub btnLayer4_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLayer4.MouseUp

        LogoutTimer()

        btnLayer1.BorderColor = Color.White
        btnLayer2.BorderColor = Color.White
        btnLayer3.BorderColor = Color.White
        btnLayer4.BorderColor = Color.Yellow
        BojeLayers()

        If nudPrikazaniOdjel.Value > 0 Then
            PrikažiOdjel(nudPrikazaniOdjel.Value, 3)
        Else
            PrikažiFavorite(4)
            SaveSetting(myEXEname, "Param", "FavoritiDefLayer", 4)
        End If

    End Sub

    ''' <summary>
    ''' Layer 3: the department page gets index 2, and favorites get 3.
    ''' </summary>
    Private Sub btnLayer3_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLayer3.MouseUp

        LogoutTimer()

        btnLayer1.BorderColor = Color.White
        btnLayer2.BorderColor = Color.White
        btnLayer3.BorderColor = Color.Yellow
        btnLayer4.BorderColor = Color.White
        BojeLayers()

        If nudPrikazaniOdjel.Value > 0 Then
            PrikažiOdjel(nudPrikazaniOdjel.Value, 2)
        Else
            PrikažiFavorite(3)
            SaveSetting(myEXEname, "Param", "FavoritiDefLayer", 3)
        End If

    End Sub

    ''' <summary>
    ''' Layer 2: the department page gets index 1, and favorites get 2.
    ''' </summary>
    Private Sub btnLayer2_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLayer2.MouseUp

        LogoutTimer()

        btnLayer1.BorderColor = Color.White
        btnLayer2.BorderColor = Color.Yellow
        btnLayer3.BorderColor = Color.White
        btnLayer4.BorderColor = Color.White
        BojeLayers()

        If nudPrikazaniOdjel.Value > 0 Then
            PrikažiOdjel(nudPrikazaniOdjel.Value, 1)
        Else
            PrikažiFavorite(2)
            SaveSetting(myEXEname, "Param", "FavoritiDefLayer", 2)
        End If

    End Sub

    ''' <summary>
    ''' The button's Tag chooses the department passed to PrikažiOdjel. The fixed button number then
    ''' goes to SrediOdjel, in that order. The other cbtnOdjel handlers below follow the same
    ''' pattern with their own number.
    ''' </summary>
    Private Sub cbtnOdjel1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel1.MouseUp
        PrikažiOdjel(cbtnOdjel1.Tag)
        SrediOdjel(1)
    End Sub

    Private Sub cbtnOdjel2_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel2.MouseUp
        PrikažiOdjel(cbtnOdjel2.Tag)
        SrediOdjel(2)
    End Sub

    Private Sub cbtnOdjel3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel3.MouseUp
        PrikažiOdjel(cbtnOdjel3.Tag)
        SrediOdjel(3)
    End Sub

    Private Sub cbtnOdjel4_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel4.MouseUp
        PrikažiOdjel(cbtnOdjel4.Tag)
        SrediOdjel(4)
    End Sub

    Private Sub cbtnOdjel5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel5.MouseUp
        PrikažiOdjel(cbtnOdjel5.Tag)
        SrediOdjel(5)
    End Sub

    Private Sub cbtnOdjel7_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel7.MouseUp
        PrikažiOdjel(cbtnOdjel7.Tag)
        SrediOdjel(7)
    End Sub

    Private Sub cbtnOdjel8_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel8.MouseUp
        PrikažiOdjel(cbtnOdjel8.Tag)
        SrediOdjel(8)
    End Sub

    Private Sub cbtnOdjel9_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel9.MouseUp
        PrikažiOdjel(cbtnOdjel9.Tag)
        SrediOdjel(9)
    End Sub

    Private Sub cbtnOdjel10_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel10.MouseUp
        PrikažiOdjel(cbtnOdjel10.Tag)
        SrediOdjel(10)
    End Sub

    ''' <summary>
    ''' Changes a line's price after it was entered. This only happens for a click in column 5, on a
    ''' row whose Stolica is 0, by a user passing DozvolaOK(310, myID). The OtvorenaCijenaNaknadno
    ''' setting must also be "1".
    ''' </summary>
    Private Sub dgvNarudzba_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNarudzba.CellContentClick
        ' A click with no selected row does nothing, since the row to change comes from
        ' SelectedRows(0).
        If dgvNarudzba.SelectedRows.Count = 0 Then Exit Sub

        If e.ColumnIndex = 5 Then
            If dgvNarudzba.SelectedRows.Count = 0 Then Exit Sub
            If Not DozvolaOK(310, myID) Then Exit Sub

            If dgvNarudzba.SelectedRows(0).Cells("Stolica").Value <> 0 Then Exit Sub
            If GetSetting(myEXEname, "Param", "OtvorenaCijenaNaknadno", "0") = "1" Then
                Dim Cijena As Decimal
                Dim s As String
                Cijena = 0
                Dim OtvorenaCijena() As Object = New Object(5) {}
                Try
                    ' NadjiCijenu's result is split on ';'. Field 5 must read "True" for the
                    ' article to take an open price, and field 0 is passed to frmKolicina.Num as
                    ' its last argument. A result with fewer than six fields raises an index
                    ' error, which lands in the catch and shows the error message.
                    OtvorenaCijena = Split(NadjiCijenu(dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value), ";")
                    If OtvorenaCijena(5) = "True" Then
                        Cijena = frmKolicina.Num(True, OTVORENA_CIJENA0, , , False, False, False, -1, OtvorenaCijena(0))
                        ' A zero price is rejected while DozvoliIznosNulaKodOtvoreneCijene has its
                        ' default "0". Any other value of that setting lets 0 through as a real
                        ' price.
                        If GetSetting(myEXEname, "Param", "DozvoliIznosNulaKodOtvoreneCijene", "0") = "0" Then
                            If Cijena = 0 Then Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                    s = ""
                    ' The two parameters are added once and reused for the NarudzbeCook update, so
                    ' both tables receive the same price for the same ID.
                    Dim sqlComm As New SqlCommand("", myConnection, mTransaction)
                    s = " UPDATE Narudzbe SET Cijena = @Cijena where ID=@ID"
                    sqlComm.CommandText = s
                    sqlComm.Parameters.AddWithValue("@Cijena", Cijena)
                    sqlComm.Parameters.AddWithValue("@ID", dgvNarudzba.SelectedRows(0).Cells("ID").Value)
                    sqlComm.ExecuteNonQuery()

                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        s = " UPDATE NarudzbeCook SET Cijena = @Cijena where ID=@ID"
                        sqlComm.CommandText = s
                        sqlComm.ExecuteNonQuery()
                    End If

                    ' Reload the grid first, then the total, so the total reflects the new price.
                    PrikazNarudzbe()
                    IznosNarudzbe()
                Catch ex As Exception
                    moj_msgbox(GREŠKA_PRI_FUNKCIJI_UZMI_MPC, My.Resources.NARUDZBA)
                End Try
            End If


        End If

    End Sub

    ''' <summary>
    ''' Orders the selected line's article again by passing its IDArtikla to Narudzba. This is on by
    ''' default, because the KopirajNarudzbuDblClick fallback is "1".
    ''' </summary>
    Private Sub dgvNarudzba_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvNarudzba.DoubleClick
        If dgvNarudzba.SelectedRows.Count = 0 Then Exit Sub
        If GetSetting(myEXEname, "Param", "KopirajNarudzbuDblClick", "1") = "1" Then
            Narudzba(dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value)
        End If
    End Sub

    ''' <summary>
    ''' Deletes every line in the grid after a confirmation. It then removes this table's
    ''' StoloviNaziv entry, logs the action and refreshes.
    ''' </summary>
    Private Sub cbtnBrisiSve_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnBrisiSve.MouseUp
        If dgvNarudzba.RowCount = 0 Then Exit Sub

        If dgvNarudzba.RowCount > 0 Then
            Dim postojiDrugaNarudzba As Boolean = False
            ' If any grid line carries a BrojNarudzbe different from lblNarudzba, the delete first
            ' needs DozvolaOK(225, myID, True). For example, label 7 with lines from orders 7 and
            ' 8 triggers the check. If every line matches, no permission is asked.
            Dim trenutnaNarudzba As Integer = CInt(lblNarudzba.Text)
            For i = 0 To dgvNarudzba.RowCount - 1
                If trenutnaNarudzba <> dgvNarudzba.Rows(i).Cells("BrojNarudzbe").Value Then
                    postojiDrugaNarudzba = True
                    Exit For
                End If
            Next
            If postojiDrugaNarudzba Then
                If Not DozvolaOK(225, myID, True) Then Exit Sub
            End If
        End If

        ' The confirmation defaults to No (Button2), so an accidental Enter does not wipe the
        ' order.
        If moj_msgbox(ŽELITE_LI_OBRISATI_SVE_STAVKE, BRISANJE_SVIH_STAVAKA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        LogoutTimer()
        Dim Komanda As String
        Dim sqlComm As New SqlCommand("", myConnection, mTransaction)
        Dim rst As DataTable = Nothing
        Try
            ' Rows are handled one by one. Any rows processed before a failing statement are not
            ' restored by this method, because the outer catch only shows a message.
            For i = 0 To dgvNarudzba.Rows.Count - 1
                ' Parameters are cleared on each pass because @ID is added again for every row.
                sqlComm.Parameters.Clear()
                sqlComm.Parameters.AddWithValue("@ID", dgvNarudzba.Rows(i).Cells("ID").Value)
                ' With NarudzbeCook enabled, the cook copy is not deleted. It is marked Status 99
                ' with a deletion time formatted yyyy-MM-dd HH:mm:ss, and only then is the
                ' Narudzbe row removed.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    Komanda = "Update NarudzbeCook SET Status = 99, VrijemeBrisanja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ID=@ID"
                    sqlComm.CommandText = Komanda
                    sqlComm.ExecuteNonQuery()
                End If
                Komanda = "Delete From Narudzbe where ID=@ID"
                sqlComm.CommandText = Komanda
                sqlComm.ExecuteNonQuery()
            Next
            ' fnPolPol is reset only after every line delete has succeeded.
            fnPolPol = False
            ' Deleting the StoloviNaziv row (keyed on the MT and BrKase settings and lblStol) has
            ' its own empty catch. A failure there still lets the log entry and the refresh run.
            Try
                sqlComm.Parameters.Clear()
                Komanda = "Delete from StoloviNaziv WHERE MT=@MT and Kasa=@Kasa and Stol = @Stol"
                sqlComm.CommandText = Komanda
                sqlComm.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                sqlComm.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                sqlComm.Parameters.AddWithValue("@Stol", lblStol.Text)
                sqlComm.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' The log text is the resource message followed by the table number from lblStol.
            LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), BRISANJE_SVIH_STAVAKA_STOL & lblStol.Text)
            PrikazNarudzbe()
            IznosNarudzbe()
        Catch ex As Exception
            rst = Nothing
            Poruka(GREŠKA_PRI_BRISANJU_SVIH_STAVK)
        End Try
    End Sub

    Private Sub cbtnBrisi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub cbtnMalaPorcija_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnMalaPorcija.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Turns a line into a small portion by cutting its price to a per-article share. The new price
    ''' is written to Narudzbe and, when enabled, to NarudzbeCook.
    ''' </summary>
    Private Sub cbtnMalaPorcija_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnMalaPorcija.MouseUp
        If dgvNarudzba.Rows.Count = 0 Then Exit Sub
        Try
            Dim ID As Long
            Dim IDArtikla As Long
            Dim MPC As Decimal
            ID = 0
            IDArtikla = 0
            MPC = 0

            ' With no selected row, the last line in the grid is the one changed.
            If dgvNarudzba.SelectedRows.Count = 0 Then
                ID = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value
                IDArtikla = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("IDArtikla").Value
                MPC = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Cijena").Value
            Else
                ID = dgvNarudzba.SelectedRows(0).Cells("ID").Value
                IDArtikla = dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value
                MPC = dgvNarudzba.SelectedRows(0).Cells("Cijena").Value
            End If

            Dim s As String
            s = ""
            Dim sqlComm As New SqlCommand("", myConnection, mTransaction)
            Dim RstNarudzbe As DataTable = Nothing
            Dim RstArtikla As DataTable = Nothing
            ' NovaCijena is the line's current price times MalaPorcija_MPC_Udio divided by 100;
            ' for example, 12.00 at a share of 50 gives 6.00. A null share is read as 0, which
            ' gives a price of 0.
            RstArtikla = SelectResult("Select isnull(MalaPorcija_MPC_Udio,0) as MalaPorcija_MPC_Udio from Artikli where ID=" & IDArtikla)
            Dim MPC2 As Decimal = MPC
            Dim NovaCijena As Decimal = (MPC2 * RstArtikla.Rows(0)("MalaPorcija_MPC_Udio")) / 100

            ' A line already flagged MalaPorcija asks before shrinking again. MPC is the line's
            ' current price, so a second 50 percent pass takes 6.00 down to 3.00. Answering No
            ' hides the button and refreshes without touching the price.
            RstNarudzbe = SelectResult("Select MalaPorcija from Narudzbe where ID=" & ID)
            If RstNarudzbe.Rows(0)("MalaPorcija") = True Then
                If moj_msgbox(ZA_ODABRANI_ARTIKL_JE_VEĆ_KUCA & vbNewLine & vbNewLine & ŽELITE_LI_JOŠ_SMANJITI_PORCIJU, MALA_PORCIJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                    cbtnMalaPorcija.Visible = False
                    PrikazNarudzbe()
                    IznosNarudzbe()
                    Exit Sub
                End If
            End If

            ' The price is concatenated into the SQL text, so any comma in its culture-formatted
            ' string is turned into a dot ("6,00" becomes "6.00"). Narudzbe also gets
            ' MalaPorcija=1 and OmanFax, while NarudzbeCook only gets the price and OmanFax.
            s = " UPDATE Narudzbe SET Cijena = " & Replace(NovaCijena, ",", ".") & ",MalaPorcija=1,OmanFax='MALA PORCIJA' where ID=" & ID
            sqlComm.CommandText = s
            sqlComm.ExecuteNonQuery()

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                s = " UPDATE NarudzbeCook SET Cijena = " & Replace(NovaCijena, ",", ".") & ",OmanFax='MALA PORCIJA' where ID=" & ID
                sqlComm.CommandText = s
                sqlComm.ExecuteNonQuery()
            End If

            ' The button is hidden again after a successful change.
            cbtnMalaPorcija.Visible = False
            PrikazNarudzbe()
            IznosNarudzbe()

        Catch ex As Exception
            ' The error dialog shows the exception text under the generic message, and the method
            ' stops with no refresh.
            moj_msgbox(GREŠKA3 & vbNewLine & vbNewLine & ex.Message, FUNK_MALA_PORCIJA)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' ClickButtonArea handlers in this file have empty bodies, so nothing runs on that event for
    ''' these buttons.
    ''' </summary>
    Private Sub cbtnPolPol_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnPolPol.ClickButtonArea

    End Sub

    ''' <summary>
    ''' The department buttons act only in their MouseUp handlers; this event does nothing.
    ''' </summary>
    Private Sub cbtnOdjel10_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel10.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel11_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel11.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel11_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel11.MouseUp
        PrikažiOdjel(cbtnOdjel11.Tag)
        SrediOdjel(11)
    End Sub

    Private Sub cbtnOdjel12_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel12.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel12_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel12.MouseUp
        PrikažiOdjel(cbtnOdjel12.Tag)
        SrediOdjel(12)
    End Sub

    Private Sub cbtnOdjel13_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel13.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel13_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel13.MouseUp
        PrikažiOdjel(cbtnOdjel13.Tag)
        SrediOdjel(13)
    End Sub

    Private Sub cbtnOdjel14_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel14.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel14_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel14.MouseUp
        PrikažiOdjel(cbtnOdjel14.Tag)
        SrediOdjel(14)
    End Sub

    Private Sub cbtnOdjel15_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel15.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel15_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel15.MouseUp
        PrikažiOdjel(cbtnOdjel15.Tag)
        SrediOdjel(15)
    End Sub

    Private Sub cbtnOdjel16_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel16.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel16_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel16.MouseUp
        PrikažiOdjel(cbtnOdjel16.Tag)
        SrediOdjel(16)
    End Sub

    Private Sub cbtnOdjel17_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel17.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel17_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel17.MouseUp
        PrikažiOdjel(cbtnOdjel17.Tag)
        SrediOdjel(17)
    End Sub

    Private Sub cbtnOdjel18_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel18.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel18_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel18.MouseUp
        PrikažiOdjel(cbtnOdjel18.Tag)
        SrediOdjel(18)
    End Sub

    Private Sub cbtnOdjel19_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel19.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel19_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel19.MouseUp
        PrikažiOdjel(cbtnOdjel19.Tag)
        SrediOdjel(19)
    End Sub

    Private Sub cbtnOdjel20_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel20.ClickButtonArea

    End Sub

    Private Sub cbtnOdjel20_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel20.MouseUp
        PrikažiOdjel(cbtnOdjel20.Tag)
        SrediOdjel(20)
    End Sub

    Private Sub cbtnFax_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnFax.ClickButtonArea

    End Sub

    Private Sub cbtnKolicina_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnKolicina.ClickButtonArea

    End Sub


    ''' <summary>
    ''' Delete-all works in cbtnBrisiSve_MouseUp; this event does nothing.
    ''' </summary>
    Private Sub cbtnBrisiSve_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnBrisiSve.ClickButtonArea

    End Sub

    Private Sub btnBrisi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnBrisi.ClickButtonArea

    End Sub

End Class
