' Clears, prints and closes orders for one table on this till form, with the item grid dgvKasaUgo
' as the source of order numbers, item numbers and amounts. Clearing all items checks permission
' and asks for confirmation, then deletes each grid row from the database through one reused
' command and refreshes the screen. The finish button clears the open guest-count record when the
' table is empty, prints the order, then opens the login, table or table-plan form. The table
' number and order number are read from lblStol and lblNarudzba throughout, and the grid's sizing
' follows its height and binding.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form


    '###################################################################################################
    'PRIVATE SUB-ovi i funkcije
    Private Sub FunkBrisiSveStavke()

        ' An empty grid leaves nothing to delete, so no permission check, prompt or database work
        ' happens.
        If dgvKasaUgo.RowCount = 0 Then
            Exit Sub
        End If
        If dgvKasaUgo.RowCount > 0 Then
            Dim postoji_dvije_narudzbe As Boolean = False
            Dim trenutnaNarudzba As Integer = CInt(lblNarudzba.Text)
            ' Any row whose order number differs from the open order means earlier orders are on
            ' the table, and then permission 225 is required before continuing.
            For i As Integer = 0 To dgvKasaUgo.RowCount - 1
                If trenutnaNarudzba <> dgvKasaUgo.Rows(i).Cells("BrojNarudzbe").Value Then
                    postoji_dvije_narudzbe = True
                    Exit For
                End If
            Next
            If postoji_dvije_narudzbe = True Then
                If DozvolaOK(225, myID, True) = False Then
                    Exit Sub
                End If
            End If
        End If
        'ako hocemo obrisati stavke tek kad je bilo narudzbi sa dva ekrana, sa dozvolom
        If moj_msgbox(My.Resources.ŽELITE_LI_OBRISATI_SVE_STAVKE, My.Resources.BRISANJE_SVIH_STAVAKA, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub


        ' Deletion is still guarded here because the confirmation dialog may have taken time.
        LogoutTimer()

        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub
        Dim rst_Narudzbe As DataTable = Nothing
        Dim myUpit As String
        Dim cmdBrisi As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim rst As DataTable = Nothing
        Dim ID As Long = 0
        Dim obrisane_stavke As String = ""
        Dim iznos_obrisane_narudzbe As Decimal = 0
        Try


            For indeksStavke As Integer = 0 To dgvKasaUgo.Rows.Count - 1



                ' With NarudzbeCook on, the kitchen row is not deleted but marked with status 99,
                ' the deletion time and the user; the ID is the first matching Narudzbe row.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    rst = SelectResult("Select ID from Narudzbe  where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                                & " AND Stol=" & lblStol.Text & " and BrojNarudzbe=" & dgvKasaUgo.Rows(indeksStavke).Cells("BrojNarudzbe").Value & " and BrStavke=" & dgvKasaUgo.Rows(indeksStavke).Cells("BrStavke").Value, False, Nothing)
                    ID = CLng(rst.Rows(0).Item("ID"))


                    myUpit = "Update NarudzbeCook SET Status = 99, VrijemeBrisanja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', user_brisanja =" & myID & " where ID=" & ID
                    cmdBrisi.CommandText = myUpit
                    cmdBrisi.ExecuteNonQuery()

                End If

                ' With the gantner option on but kitchen mode off, the Narudzbe ID is looked up
                ' for the gantner delete below, falling back to 0 when no row matches; with both
                ' on, the ID from the kitchen branch is used.
                If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" AndAlso GetSetting(myEXEname, "Param", "NarudzbeCook", "0") <> "1" Then
                    rst = SelectResult("Select ID from Narudzbe  where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                                & " AND Stol=" & lblStol.Text & " and BrojNarudzbe=" & dgvKasaUgo.Rows(indeksStavke).Cells("BrojNarudzbe").Value & " and BrStavke=" & dgvKasaUgo.Rows(indeksStavke).Cells("BrStavke").Value, False, Nothing)
                    If rst IsNot Nothing AndAlso rst.Rows.Count > 0 Then ID = CLng(rst.Rows(0).Item("ID")) Else ID = 0
                End If

                ' The same command is reused for every row, so the previous row's parameters are
                ' cleared before this row's key is bound.
                cmdBrisi.Parameters.Clear()
                cmdBrisi.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                cmdBrisi.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                cmdBrisi.Parameters.AddWithValue("@Stol", lblStol.Text)
                cmdBrisi.Parameters.AddWithValue("@BrojNarudzbe", dgvKasaUgo.Rows(indeksStavke).Cells("BrojNarudzbe").Value)
                cmdBrisi.Parameters.AddWithValue("@BrStavke", dgvKasaUgo.Rows(indeksStavke).Cells("BrStavke").Value)

                ' NarudzbeMenu must go first because its rows are found through a subquery on
                ' Narudzbe; after the Narudzbe delete that subquery would match nothing.
                myUpit = "Delete From NarudzbeMenu where id in(Select ID from Narudzbe where MT=@MT AND Kasa=@Kasa" _
                        & " AND Stol=@Stol and BrojNarudzbe=@BrojNarudzbe and BrStavke=@BrStavke)"
                cmdBrisi.CommandText = myUpit
                cmdBrisi.ExecuteNonQuery()

                myUpit = "Delete From Narudzbe where MT=@MT AND Kasa=@Kasa" _
                        & " AND Stol=@Stol and BrojNarudzbe=@BrojNarudzbe and BrStavke=@BrStavke"
                cmdBrisi.CommandText = myUpit
                cmdBrisi.ExecuteNonQuery()

                If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
                    cmdBrisi.CommandText = "Delete from gantner_narudzbe where IDnarudzbe = " & ID
                    cmdBrisi.ExecuteNonQuery()
                End If

                ' Only rows from earlier orders are collected; for example rows of 2 × 3.50 and 1
                ' × 5.00 give a total of 12.00 and two names in the message.
                If dgvKasaUgo.Rows(indeksStavke).Cells("BrojNarudzbe").Value <> lblNarudzba.Text Then
                    obrisane_stavke += dgvKasaUgo.Rows(indeksStavke).Cells("naziv").Value & "<BR>"
                    iznos_obrisane_narudzbe += (dgvKasaUgo.Rows(indeksStavke).Cells("kolicina").Value * dgvKasaUgo.Rows(indeksStavke).Cells("cijena").Value)
                End If
            Next

            fnPolPol = False
            ' The push message is sent only when the collected total is not zero, so clearing just
            ' the current order sends nothing.
            If iznos_obrisane_narudzbe <> 0 Then push_poruka(_smart_mobile_id, "Obrisane stavke: <BR>" & obrisane_stavke & "<BR><BR> Iznos: " & Format(iznos_obrisane_narudzbe, "#,##0.00") & "<BR>(" & myUserName & ")")
            ' Failure to delete the table's name record is ignored so the screen refresh and log
            ' entry below still run.
            Try
                myUpit = "Delete from StoloviNaziv WHERE MT=@MT and Kasa=@Kasa and Stol = @Stol"
                cmdBrisi.CommandText = myUpit
                cmdBrisi.Parameters.Clear()
                cmdBrisi.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                cmdBrisi.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                cmdBrisi.Parameters.AddWithValue("@Stol", lblStol.Text)
                cmdBrisi.ExecuteNonQuery()
            Catch myEr As Exception
            End Try

            fnParking = False

            Prikaz()
            PostaviFunkcijskeTipke()
            PrikažiStol(CInt(lblStol.Text), "", "", True, False, -1)
            buttonPolPolVisible(False)

            dgvKasaUgo.ClearSelection()

            rst_Narudzbe = Nothing

            ' The customer display shows the amount now in lblIznos, which Prikaz has just
            ' recomputed.
            Dim myUkupnoBezPopusta As String = lblIznos.Text
            PosDisp("", myUkupnoBezPopusta, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "), False)

            'napravi zapis u log tabeli
            LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), My.Resources.BRISANJE_SVIH_STAVAKA_STOL & lblStol.Text)

        Catch ex As Exception
            ' Any earlier failure jumps here and only shows a message; deletes already executed
            ' for earlier rows are not reversed by this method.
            rst_Narudzbe = Nothing
            'ispiši poruku
            Poruka(My.Resources.GREŠKA_PRI_BRISANJU_SVIH_STAVK)
        End Try
    End Sub
    '###################################################################################################
    Private Function VisinaRowHeader() As Integer
        ' Fits a whole number of 28-pixel rows into the grid and gives the leftover height to the
        ' header. For example, a height of 300 rounds 300/28 to 11, keeps 10 rows (280) and leaves
        ' a header of 20; 295 leaves 15, which is under 20, so one more row is dropped: 295 − 252
        ' = 43.
        Dim myVisinaReda As Integer
        Dim myHeaderVisina As Integer
        Try
            myVisinaReda = 0
            myHeaderVisina = 28
            myVisinaReda = (Convert.ToInt32(Me.dgvKasaUgo.Height / 28) - 1) * 28
            myHeaderVisina = Me.dgvKasaUgo.Height - myVisinaReda

            If myHeaderVisina < 20 Then
                myVisinaReda = (Convert.ToInt32(Me.dgvKasaUgo.Height / 28) - 2) * 28
                myHeaderVisina = Me.dgvKasaUgo.Height - myVisinaReda
            End If

            VisinaRowHeader = myHeaderVisina
        Catch myEx As Exception
            ' On any error the header falls back to a single row height.
            VisinaRowHeader = 28
        End Try


    End Function


    '###################################################################################################
    Private Sub dgvKasaUgo_ColumnDataPropertyNameChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvKasaUgo.ColumnDataPropertyNameChanged

    End Sub

    Private Sub dgvKasaUgo_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvKasaUgo.DataBindingComplete
        ' The header height uses the grid height from before the resize on the next line.
        dgvKasaUgo.ColumnHeadersHeight = VisinaRowHeader()
        ' The sub-table buttons take 50 pixels under the grid when shown; they are placed 15
        ' pixels below its new bottom edge.
        Me.dgvKasaUgo.Height = (Me.gbGrid.Height - 15) - IIf(prikazani_podstolovi, 50, 0)
        Me.btn_podstol_all.Location = New System.Drawing.Point(10, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol1.Location = New System.Drawing.Point(100, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol2.Location = New System.Drawing.Point(180, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol3.Location = New System.Drawing.Point(260, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol4.Location = New System.Drawing.Point(340, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol5.Location = New System.Drawing.Point(420, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol6.Location = New System.Drawing.Point(500, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol7.Location = New System.Drawing.Point(580, Me.dgvKasaUgo.Height + 15)
        Me.btn_podstol_plus.Location = New System.Drawing.Point(680, Me.dgvKasaUgo.Height + 15)
        ' Scrolling to the last row keeps the most recently added item visible after rebinding.
        If dgvKasaUgo.RowCount > 0 Then
            dgvKasaUgo.FirstDisplayedScrollingRowIndex = dgvKasaUgo.RowCount - 1
        End If
    End Sub

    Private Sub dgvKasaUgo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvKasaUgo.DoubleClick
        If dgvKasaUgo.SelectedRows.Count = 0 Then Exit Sub

        ' The setting defaults to "1", so double-clicking passes the first selected row's article
        ' ID to Narudzba unless the option is turned off.
        If GetSetting(myEXEname, "Param", "KopirajNarudzbuDblClick", "1") = "1" Then
            Narudzba(CLng(dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value), False, 0, False, "", False)
        End If
    End Sub

    Private Sub btnKraj_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.ClickButtonArea
        ' A form tagged VIP_VRACENO does not react to the finish button at all.
        If Me.Tag = "VIP_VRACENO" Then Exit Sub
        Dim rst As DataTable

        Try

            ' The count covers open guest-count records for this table in the current Z period and
            ' its year; errors in this block are ignored so finishing always continues.
            Dim myUpit = "select count(*) Uk from broj_osoba where year(prva_narudzba) = " & ZBO_Datum(CInt(myMT)).Year & " and z=" & CInt(ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0")))) & " and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and brkase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and stol = " & myStol & " and zavrseno=0"
            rst = SelectResult(myUpit, False, Nothing)

            ' count(*) returns exactly one row, so the record is deleted whenever the grid is
            ' empty.
            If rst.Rows.Count > 0 Then

                If dgvKasaUgo.RowCount = 0 Then

                    myUpit = "delete from broj_osoba where year(prva_narudzba) = " & ZBO_Datum(CInt(myMT)).Year & " and z=" & CInt(ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0")))) & " and mt=@MT and brkase=@BrKase and stol = @Stol and zavrseno=0"
                    Dim cmdBrisi = New SqlClient.SqlCommand(myUpit, myConnection, mTransaction)
                    cmdBrisi.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                    cmdBrisi.Parameters.AddWithValue("@BrKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
                    cmdBrisi.Parameters.AddWithValue("@Stol", CInt(lblStol.Text))
                    cmdBrisi.ExecuteNonQuery()
                End If
            End If

        Catch myErr As Exception
        End Try

        If read_opt(1, 205, False) = "1" Then Call zbirna_narudzba(zapamceno_vrijeme)

        If fnParking Then
            rst = Nothing
            Dim uk As Integer
            Dim myUpit As String
            ' Each item's line amount has its discount percent deducted, and the unit price is
            ' shown after discount.
            myUpit = "Select SUM(Narudzbe.Kolicina * Narudzbe.cijena)-(SUM(Narudzbe.Kolicina * Narudzbe.cijena)* Narudzbe.Popust/100) as iznos, Narudzbe.Naziv, Narudzbe.Kolicina, Narudzbe.Cijena * (1-(Narudzbe.Popust/100)) as Cijena, Operateri.ImeOperatera from Narudzbe left join Operateri on Operateri.ID = Narudzbe.Operater" & _
                       " where Narudzbe.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Narudzbe.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Stol = " & lblStol.Text & " and Narudzbe.BrojNarudzbe = " & lblNarudzba.Text & " group by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke, Narudzbe.Naziv, Narudzbe.Kolicina, Narudzbe.Cijena, Operateri.ImeOperatera,Narudzbe.Popust order by Narudzbe.BrojNarudzbe, Narudzbe.BrStavke"

            rst = SelectResult(myUpit, False, Nothing)

            If rst.Rows.Count > 0 Then
                uk = CInt(GetSetting(myEXEname, "Param", "PrimjerakaKonzumacije", "1"))
                For i2 As Integer = 1 To uk
                    ' A missing operator name is printed as Administrator.
                    IspisKonzumacijeParking(rst, CInt(lblStol.Text), IIf(IsDBNull(rst.Rows(0)("ImeOperatera")), "Administrator", rst.Rows(0)("ImeOperatera")))
                Next

            End If
        End If

        ' The parking flag is reset whether or not a receipt was printed.
        fnParking = False

        'ispis narudzbe na pripremu i u kasi
        If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "0" Then
            ' The print routines read these shared fields, so they are set before the loop.
            myStol = CInt(lblStol.Text)
            myBrojNarudzbe = CInt(lblNarudzba.Text)
            myKopija = False
            myImeOperatera = myName
            Dim brojKopija As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))
            For ind As Integer = 1 To brojKopija
                ' Only the first printout is the original; every later one is marked as a copy.
                If ind > 1 Then myKopija = True Else myKopija = False
                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    ' The last printout passes True where earlier ones pass False.
                    If ind = brojKopija Then
                        Call PrintNarudzbeRAW(0, 0, True, False, False)
                    Else
                        Call PrintNarudzbeRAW(0, 0, False, False, False)
                    End If
                Else
                    If ind = brojKopija Then
                        Call PrintNarudzbe(CInt(myMT), CInt(myKasa), myStol, 0, True, False, "", False)
                    Else
                        Call PrintNarudzbe(CInt(myMT), CInt(myKasa), myStol, 0, False, False, "", False)
                    End If
                End If
            Next
            ' The copy flag is reset so later prints are not marked as copies.
            myKopija = False
        End If

        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
            ' In no-tables mode, a table with items or a visible table label switches to the
            ' default table 999 and the form stays open; otherwise the form returns to login.
            If dgvKasaUgo.Rows.Count > 0 Or lblStol.Visible = True Then
                lblStol.Text = GetSetting(myEXEname, "Param", "DefStol", "999")
                Prikaz()
                PrikažiStol(CInt(lblStol.Text), "", "", True, False, -1)
                Exit Sub
            Else

                frmLoginUGO.Show()
                Me.Close()
                Exit Sub
            End If
        End If

        ' Requiring login after every order takes priority over the table screens below.
        If GetSetting(myEXEname, "Param", "PrijavaNakonSvakeNarudzbe", "0") = "1" Then
            frmLoginUGO.Show()
            Me.Close()
            Exit Sub
        End If


        If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
            'promjena formi je samo za kasa UGO

            If mDostava Then
                frmStol.lblDjelatnik.Text = myName
                frmStol.Show()
            Else
                frmPlanStolova.Show()
            End If
            Me.Close()
        Else
            frmStol.lblDjelatnik.Text = myName
            frmStol.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnBrisi_clickbuttonarea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBrisi.ClickButtonArea

        ' Removing a single item is handled entirely by brisi_stavku.
        brisi_stavku()

    End Sub
End Class
