' Deletes order lines, prints the open order and moves to the bill screen, opens the menu form,
' steps a sequence counter and returns to login for the table shown on this till form. Deletion
' runs SQL through the shared connection and transaction, keeps the line numbers in Narudzbe and
' NarudzbeMenu contiguous, and then reloads the grid with PrikažiStol. The bill and menu handlers
' copy the table, order and operator values from this form's labels and grid into module fields or
' the next form's controls, show that form and close this one. Both handlers exit the application
' first when PostojiNovaVerzija returns true.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Sub brisi_stavku()
        LogoutTimer()

        ' An empty grid has nothing to delete; without this check the fallback selection below
        ' would use row index -1.
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub
        If dgvKasaUgo.SelectedRows.Count = 0 Then dgvKasaUgo.Rows(dgvKasaUgo.RowCount - 1).Selected = True

        ' A row whose order number differs from lblNarudzba needs DozvolaOK(225) to pass. The same
        ' comparison later decides whether a push message is sent.
        If dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value <> lblNarudzba.Text Then
            If Not DozvolaOK(225, myID) Then Exit Sub
        End If

        Dim mySQLc As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim myKom As String
        Dim myDS As DataTable
        Dim myDS1 As DataTable
        Dim myDS2 As DataTable
        Dim myCount As Integer = 0
        Dim myIDVeza As Long = 0

        Dim myIznos As String
        Try
            myDS = Nothing
            myDS1 = Nothing
            myDS2 = Nothing
            myCount = 0


            ' With Stolica above zero, every line of that order and Stolica is fetched, highest
            ' BrStavke first. Otherwise only the one line matching BrStavke and Stolica is
            ' fetched.
            If dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value > 0 Then
                myDS1 = SelectResult("select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " AND Stol=" & lblStol.Text & " and BrojNarudzbe=" & dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value & " and Stolica=" & dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value & " order by BrStavke DESC")
            Else
                myDS1 = SelectResult("select * from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " AND Stol=" & lblStol.Text & " and BrojNarudzbe=" & dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value & " and BrStavke=" & dgvKasaUgo.SelectedRows(0).Cells("BrStavke").Value & " and Stolica=" & dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value)
            End If

            For i As Integer = 0 To myDS1.Rows.Count - 1
                myIDVeza = myDS1.Rows(i).Item("ID")
                myDS2 = SelectResult("Select Count(*) as Uk from Narudzbe where IDVeza=" & myIDVeza)
                myCount = myDS2.Rows(0).Item("Uk")

                ' NarudzbeMenu rows are matched by the ID of their Narudzbe row. Their renumbering
                ' selects rows by the current Narudzbe BrStavke, so it has to run before the
                ' Narudzbe renumbering at the end of this loop changes those numbers.
                myKom = "Delete From NarudzbeMenu where ID=" & myDS1.Rows(i).Item("ID")
                mySQLc.CommandText = myKom
                mySQLc.ExecuteNonQuery()

                myKom = "Update NarudzbeMenu Set BrStavkeNarudzbe=BrStavkeNarudzbe-1-" & myCount & " where " & _
                     " ID in (SELECT ID FROM Narudzbe where " & _
                     " MT = " & myDS1.Rows(i).Item("MT") & " AND Kasa = " & myDS1.Rows(i).Item("Kasa") & _
                    " AND Stol = " & myDS1.Rows(i).Item("Stol") & " and BrojNarudzbe = " & myDS1.Rows(i).Item("BrojNarudzbe") & _
                    " and BrStavke > " & myDS1.Rows(i).Item("BrStavke") & ") "

                mySQLc.CommandText = myKom
                mySQLc.ExecuteNonQuery()

                ' One batch removes the line itself and every row whose IDVeza points to it.
                myKom = "Delete From Narudzbe where ID=" & myDS1.Rows(i).Item("ID") & ";" & _
                  "Delete From Narudzbe where IDVeza=" & myDS1.Rows(i).Item("ID")

                mySQLc.CommandText = myKom
                mySQLc.ExecuteNonQuery()

                ' A push message is sent only when the deleted row came from an order number other
                ' than the one currently shown.
                If dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value <> lblNarudzba.Text Then
                    push_poruka(modRegistracija._smart_mobile_id, "Artikl <BR>" & myDS1.Rows(i).Item("Naziv") & " brisan je s narudžbe ! <BR> (" & myUserName & ")")
                End If
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    ' Here myIDVeza holds the ID of the line being deleted. The NarudzbeCook
                    ' record with that ID is kept and marked with status 99 and the deletion time.
                    myKom = "Update NarudzbeCook Set Status = 99, VrijemeBrisanja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ID = " & myIDVeza
                    mySQLc.CommandText = myKom
                    mySQLc.ExecuteNonQuery()
                End If


                ' Lines after the deleted one in the same order drop by 1 + myCount so the
                ' numbering stays without gaps.
                myKom = " Update Narudzbe Set BrStavke=BrStavke-1" & "-" & myCount & " where " & _
                    " MT = " & myDS1.Rows(i).Item("MT") & " AND Kasa = " & myDS1.Rows(i).Item("Kasa") & _
                    " AND Stol = " & myDS1.Rows(i).Item("Stol") & " and BrojNarudzbe = " & myDS1.Rows(i).Item("BrojNarudzbe") & _
                    " and BrStavke > " & myDS1.Rows(i).Item("BrStavke")

                mySQLc.CommandText = myKom
                mySQLc.ExecuteNonQuery()
            Next
            ' This runs once after the loop, so myIDVeza is the ID of the last line processed. If
            ' no line was fetched, it is still 0.
            If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
                mySQLc.CommandText = "Delete from gantner_narudzbe where IDnarudzbe = " & myIDVeza
                mySQLc.ExecuteNonQuery()
            End If

            LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.BRISANJE_STAVKE_STOL & lblStol.Text & " * " & Format(dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value, "#,##0.000") & " * " & dgvKasaUgo.SelectedRows(0).Cells("Naziv").Value & " )")

            ' An active fnPolPol mode is switched off, and the function keys are set up again for
            ' whichever of the four layer radio buttons is checked.
            If fnPolPol = True Then
                fnPolPol = False
                PostaviFunkcijskeTipke()
                buttonPolPolVisible(False)
                If rbLayer1.Checked = True Then Postavi(1) Else If rbLayer2.Checked = True Then Postavi(2) Else If rbLayer3.Checked = True Then Postavi(3) Else If rbLayer4.Checked = True Then Postavi(4)

            End If
            ' The grid is reloaded from the database, so the row-count check below sees the state
            ' after the deletion.
            PrikažiStol(lblStol.Text, "", "", True, , btn_podstol_all.Tag)

            Try
                ' When no rows remain, the table's StoloviNaziv entry is removed. An exception
                ' here is caught locally, so it does not reach the outer deletion error message.
                If dgvKasaUgo.RowCount = 0 Then
                    myKom = "Delete from StoloviNaziv WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol = " & lblStol.Text
                    mySQLc.CommandText = myKom
                    mySQLc.ExecuteNonQuery()
                End If
            Catch ex As Exception

            End Try


            dgvKasaUgo.ClearSelection()
            ProvjeriPolPol()
            myIznos = lblIznos.Text
            PosDisp("", myIznos, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c))

        Catch ex As Exception
            ' Any exception in the steps above shows one deletion error message. Statements that
            ' already ran are not rolled back in this method.
            Poruka(My.Resources.GREŠKA_PRI_BRISANJU)
        End Try
    End Sub

    Private Sub btnRacun_clickbuttonarea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRacun.ClickButtonArea
        If PostojiNovaVerzija() Then
            moj_msgbox(My.Resources.POSTOJI_RAZLIČITA_VERZIJA_KASE & vbCrLf & vbCrLf & My.Resources.APLIKACIJA_ĆE_SE_UGASITI0 & vbCrLf & vbCrLf & My.Resources.MOLIM_VAS_POKRENITE_KASU_PONOV, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Application.Exit()
            Exit Sub
        End If

        ' A till set to KasaSamoBon shows a message and does nothing further.
        If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
            Poruka(My.Resources.KASA_ISPISUJE_SAMO_BONOVE)
            Application.DoEvents()
            Exit Sub
        End If

        If Not DozvolaOK(226, myID) Then Exit Sub

        Dim Datum As Date = DateSerial(2000, 1, 1)
        ' DatumZBO is compared with the 2000-01-01 starting value. If they are equal, no fiscal
        ' day is open and the handler stops.
        Datum = DatumZBO()
        If Date.Compare(Datum, DateSerial(2000, 1, 1)) = 0 Then
            moj_msgbox(My.Resources.Fiskalni_datum_nije_otvoren0, My.Resources.Otvaranje_dana0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If dgvKasaUgo.Rows.Count = 0 Then
            ' With no rows there is no order to print, so frmParagonBlok is shown modally only
            ' when myFiskalizirano is set.
            If myFiskalizirano Then
                frmParagonBlok.ShowDialog()
            End If
        Else

            ' The handler does nothing when the form Tag is VIP_VRACENO or read_opt(1, 245)
            ' returns "1".
            If Me.Tag = "VIP_VRACENO" Or read_opt(1, 245) = "1" Then
                Exit Sub
            End If


            ' Module fields are filled from the form before printing. myKopija is reset here and
            ' set again for each copy in the loop.
            myStol = lblStol.Text
            myBrojNarudzbe = lblNarudzba.Text
            myKopija = False
            myImeOperatera = myName

            ' When IspisNarudzbi is 0, all lines of this order are marked printed with one
            ' timestamp. Kitchen records get the stamp only while still unprinted. A failure is
            ' shown in a message box, and printing still continues. CommandTimeout 0 removes the
            ' time limit.
            If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then
                Dim mySQLc1 As New SqlClient.SqlCommand("", myConnection, mTransaction)
                mySQLc1.CommandTimeout = 0
                Dim tb As DateTime = Date.Now
                Try
                    mySQLc1.CommandText = "UPDATE Narudzbe set Ispisano=1, Vrijeme='" & Format(tb, "yyyy-MM-dd HH:mm:ss") & "' where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe
                    mySQLc1.ExecuteNonQuery()

                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        mySQLc1.CommandText = "UPDATE NarudzbeCook set Ispisano=1, Vrijeme='" & Format(tb, "yyyy-MM-dd HH:mm:ss") & "' where ispisano=0 and ID IN (Select ID from Narudzbe where MT=" & myMT & " and Kasa=" & myKasa & " and Stol=" & myStol & " And BrojNarudzbe=" & myBrojNarudzbe & ")"
                        mySQLc1.ExecuteNonQuery()
                    End If


                Catch tex As Exception
                    moj_msgbox(tex.Message, My.Resources.Ispis_narudžbe0, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            ' Example: BrojPrimjerakaNarudzbe = 3 prints three times. Copies 2 and 3 run with
            ' myKopija True, and only the third call passes True as its last argument.
            Dim i As Integer = GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1")

            For myI As Integer = 1 To i
                If myI > 1 Then myKopija = True Else myKopija = False

                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    If myI = i Then
                        PrintNarudzbeRAW(0, 0, True)
                    Else
                        PrintNarudzbeRAW(0, 0, False)
                    End If
                Else
                    If myI = i Then
                        PrintNarudzbe(myMT, myKasa, myStol, 0, True)
                    Else
                        PrintNarudzbe(myMT, myKasa, myStol, 0)
                    End If
                End If

            Next


            ' The order has already been printed by this point. An operator ID of 0 only blocks
            ' the move to the split bill form.
            If myID = 0 Then
                moj_msgbox("Pogrešno prijavljen operater ! (id=0)", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                frmRacunSplit_1024.lblStol.Text = lblStol.Text
                frmRacunSplit_1024.lblStol.Tag = btn_podstol_all.Tag
                frmRacunSplit_1024.Show()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnSlijedPlus_clickbuttonarea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSlijedPlus.ClickButtonArea
        LogoutTimer()

        ' btnSlijed.Text is treated as a number and kept within 1 to 5. This depends on implicit
        ' string conversion, which requires Option Strict Off.
        btnSlijed.Text += 1
        If btnSlijed.Text > 5 Then btnSlijed.Text = 5
    End Sub

    Private Sub btnSlijedMinus_clickbuttonarea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSlijedMinus.ClickButtonArea
        LogoutTimer()

        ' This decreases the counter, with the lower bound 1 mirroring the upper bound 5 in
        ' btnSlijedPlus.
        btnSlijed.Text -= 1
        If btnSlijed.Text < 1 Then btnSlijed.Text = 1
    End Sub

    Private Sub btnMenu_clickbuttonarea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMenu.ClickButtonArea
        If PostojiNovaVerzija() Then
            moj_msgbox(My.Resources.POSTOJI_RAZLIČITA_VERZIJA_KASE & vbCrLf & vbCrLf & My.Resources.APLIKACIJA_ĆE_SE_UGASITI0 & vbCrLf & vbCrLf & My.Resources.MOLIM_VAS_POKRENITE_KASU_PONOV, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Application.Exit()
            Exit Sub
        End If

        ' When ObaveznoOtvaranjeStola is 1, the menu cannot be opened for a table with no rows.
        If GetSetting(myEXEname, "Param", "ObaveznoOtvaranjeStola", "0") = "1" Then
            If dgvKasaUgo.RowCount = 0 Then
                Poruka(My.Resources.OBAVEZNO_OTVARANJE_STOLA0)
                Application.DoEvents()
                Exit Sub
            End If
        End If

        ' When lblPredracun shows "1", opening the menu needs DozvolaOK(301).
        If lblPredracun.Text = "1" Then
            If Not DozvolaOK(301, myID) Then
                Exit Sub
            End If
        End If


        frmMenu_1024.lblUkupniIznos.Text = lblIznos.Text
        frmMenu_1024.lblStol.Text = lblStol.Text
        frmMenu_1024.lblUsername.Text = lblKonobar.Text
        frmMenu_1024.lblNarudzba.Text = Convert.ToInt32(lblNarudzba.Text)

        ' lblZadnjaStavkaKasa gets the BrStavke of the last grid row only if that row belongs to
        ' the current order, and 0 otherwise. Example: with current order 4 and a last row from
        ' order 3, it gets 0.
        If dgvKasaUgo.RowCount = 0 Then
            frmMenu_1024.lblZadnjaStavkaKasa.Text = 0
        Else
            If Convert.ToInt32(lblNarudzba.Text) = dgvKasaUgo.Rows(dgvKasaUgo.RowCount - 1).Cells("BrojNarudzbe").Value Then
                frmMenu_1024.lblZadnjaStavkaKasa.Text = dgvKasaUgo.Rows(dgvKasaUgo.RowCount - 1).Cells("BrStavke").Value
            Else
                frmMenu_1024.lblZadnjaStavkaKasa.Text = 0
            End If
        End If
        frmMenu_1024.btnSlijed.Text = btnSlijed.Text
        frmMenu_1024.lblStolica.Text = lblStolica.Text

        frmMenu_1024.dgvNarudzba.Tag = btn_podstol_all.Tag

        frmMenu_1024.Show()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Returns to frmLoginUGO with no version or permission checks.
    ''' </summary>
    Private Sub btnPodaci1_clickbuttonarea(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPodaci1.ClickButtonArea

        frmLoginUGO.Show()
        Me.Close()
    End Sub

End Class
