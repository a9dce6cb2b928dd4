' Holds the order-line helpers of this register form: changing an item's quantity, toggling the
' active printer, leaving the current table for table selection or a table move, and marking which
' lines are to be billed. FunkKolicina targets the selected grid row, or the last row when none is
' selected. It checks the row, asks for a new quantity, writes it to Narudzbe (and to NarudzbeCook
' when that setting is on), then refreshes the pole display and redraws the table through
' PrikažiStol. FunkParking sets fnParking, opens another form and closes this one.
' update_kolicina_za_naplatu copies quantities into za_naplatu for the whole table or for one
' sub-table.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "FUNKCIJE"
    Private Sub FunkKolicina()
        ' An empty grid has nothing to change, and this exit also keeps the later Rows.Count - 1
        ' index from going negative.
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub

        Dim FlagSelected As Boolean = False
        Dim upit As String = ""
        Dim SQLCmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim tblNarudzbe As DataTable = Nothing
        Dim IDStavke As Long = 0
        Dim NovaKol As Decimal = 0
        Dim StaraKol As Decimal = 0
        Dim KolVraceno As Decimal = 0
        Dim ArtikliBON As Boolean = False
        Dim ArtikliPOVRAT As Boolean = False

        'Provjera da li nešto -selektirano-
        For i = 0 To dgvKasaUgo.Rows.Count - 1
            ' Only the existence of a selection matters here, because every later read goes
            ' through SelectedRows(0) rather than through this index.
            If dgvKasaUgo.Rows.Item(i).Selected = True Then
                FlagSelected = True
                Exit For
            End If
        Next

        If FlagSelected = True Then
            'Šta ga šalje na - Selected Row-
            'Provjera da li je već ispisano
            If dgvKasaUgo.SelectedRows(0).Cells("Ispisano").Value = True Then
                ' Lines already printed need permission 225 for the current operator. A refusal
                ' leaves without changing anything.
                If DozvolaOK(225, myID, True) = False Then Exit Sub
            End If
            ' Rows whose Stolica value is above zero are never changed by this function.
            If dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value > 0 Then Exit Sub 'Ako ima više od 0 nema ništa
            tblNarudzbe = SelectResult("Select IDVeza from Narudzbe where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value, False, Nothing) ' Ako ima veze ne može se mijenjati količina
            ' A nonzero IDVeza in the database marks the line as linked to another line, and its
            ' quantity is then left unchanged.
            If tblNarudzbe.Rows(0).Item("IDVeza") <> 0 Then Exit Sub
            '----------------------------------------------------
            IDStavke = CLng(dgvKasaUgo.SelectedRows(0).Cells("ID").Value)
            ' The BON and POVRAT flags decide below how the entered quantity is rewritten.
            ArtikliBON = CBool(dgvKasaUgo.SelectedRows(0).Cells("ArtikliBON").Value)
            ArtikliPOVRAT = CBool(dgvKasaUgo.SelectedRows(0).Cells("ArtikliPOVRAT").Value)
        Else
            'Šta ga šalje na - Last Row-

            'Provjera da li je već ispisano
            If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Ispisano").Value = True Then
                If DozvolaOK(225, myID, True) = False Then Exit Sub
            End If
            If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Stolica").Value > 0 Then Exit Sub 'Ako ima više od 0 nema ništa
            tblNarudzbe = SelectResult("Select IDVeza from Narudzbe where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value, False, Nothing) ' Ako ima veze ne može se mijenjati količina
            If tblNarudzbe.Rows(0).Item("IDVeza") <> 0 Then Exit Sub
            '----------------------------------------------------
            IDStavke = CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value)
            ArtikliBON = CBool(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ArtikliBON").Value)
            ArtikliPOVRAT = CBool(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ArtikliPOVRAT").Value)
        End If

        If FlagSelected = True Then
            StaraKol = CDec(dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value)
            ' The quantity prompt is prefilled with the current quantity. Its result becomes the
            ' candidate new quantity.
            NovaKol = frmKolicina.Num(True, My.Resources.KOLIČINA, False, StaraKol, True, True, False, -1, -1D, False)
            ' BON articles always end at -1, whatever was typed.
            If ArtikliBON = True Then NovaKol = -1
            ' POVRAT articles are forced negative: an entry of 3 becomes -3, and an entry of -3
            ' stays -3.
            If ArtikliPOVRAT = True Then If NovaKol > 0 Then NovaKol = 0 - (NovaKol)

            ' A zero quantity is rejected. Clearing the selection means the next call will target
            ' the last row.
            If NovaKol = 0 Then
                Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
                My.Application.DoEvents()
                dgvKasaUgo.ClearSelection()
                Exit Sub
            End If

            ' The article's quantity rule must accept the new value before anything is written.
            If provjeri_multiplikator(CLng(dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value), NovaKol) = False Then
                Poruka(My.Resources.NEDOZVOLJENA_KOLIČINA)
                Exit Sub
            End If
            ' Only the difference is checked against stock. Going from 2 to 5 asks for 3 more,
            ' while going from 5 to 2 passes -3.
            If ImaNaZalihi((NovaKol - StaraKol), CLng(dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value)) = False Then Exit Sub

            KolVraceno = StaraKol - NovaKol
            ' The comma is replaced by a dot so a locale decimal such as 1,5 reaches SQL as 1.5.
            ' The second statement gives lines linked through IDVeza the same quantity.
            upit = " UPDATE Narudzbe SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE ID = " & IDStavke & _
                    "; UPDATE Narudzbe SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE IDVeza = " & IDStavke
            SQLCmd.CommandText = upit
            ' Runs on the shared connection inside mTransaction, so it commits or rolls back with
            ' whatever else that transaction holds.
            SQLCmd.ExecuteNonQuery()
            ' A negative result is logged as a cancellation, with the table label, the quantity
            ' formatted to three decimals and the article name.
            If NovaKol < 0 Then
                LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), My.Resources.STORNO_STAVKE_STOL & lblStol.Text & " * " & Format(NovaKol, "#,##0.000") & " * " & dgvKasaUgo.SelectedRows(0).Cells("Naziv").Value & " )")
            End If

            ' The kitchen copy is kept in step only when the NarudzbeCook setting is "1". In that
            ' case a history row is also written.
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                upit = " UPDATE NarudzbeCook SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE ID = " & IDStavke & _
                        "; UPDATE NarudzbeCook SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE IDVeza = " & IDStavke
                SQLCmd.CommandText = upit
                SQLCmd.ExecuteNonQuery()

                ' Stores the old and new quantity with a sortable local timestamp, for example
                ' 2024-01-31 18:05:09.
                upit = " INSERT INTO NarudzbeKolicinaCook (ID,StaraKolicina,NovaKolicina,Vrijeme) Values ( " & IDStavke & "," & Replace(StaraKol, ",", ".") & "," & Replace(NovaKol, ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                SQLCmd.CommandText = upit
                SQLCmd.ExecuteNonQuery()
            End If
        Else
            ' This branch repeats the selected-row logic, but on the last row of the grid.
            StaraKol = CDec(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Kolicina").Value)
            NovaKol = frmKolicina.Num(True, My.Resources.KOLIČINA, False, StaraKol, True, True, False, -1, -1D, False)
            If ArtikliBON = True Then NovaKol = -1
            If ArtikliPOVRAT = True Then
                If NovaKol > 0 Then NovaKol = 0 - (NovaKol)
            End If
            If NovaKol = 0 Then
                Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
                My.Application.DoEvents()
                dgvKasaUgo.ClearSelection()
                Exit Sub
            End If

            If provjeri_multiplikator(CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value), NovaKol) = False Then
                Poruka(My.Resources.NEDOZVOLJENA_KOLIČINA)
                Exit Sub
            End If
            If ImaNaZalihi((NovaKol - StaraKol), CLng(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value)) = False Then Exit Sub

            KolVraceno = StaraKol - NovaKol
            upit = " UPDATE Narudzbe SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE ID = " & IDStavke & _
                    "; UPDATE Narudzbe SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE IDVeza = " & IDStavke
            SQLCmd.CommandText = upit
            SQLCmd.ExecuteNonQuery()
            If NovaKol < 0 Then
                LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), My.Resources.STORNO_STAVKE_STOL & lblStol.Text & " * " & Format(NovaKol, "#,##0.000") & " * " & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Naziv").Value & " )")
            End If

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                upit = " UPDATE NarudzbeCook SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE ID = " & IDStavke & _
                        "; UPDATE NarudzbeCook SET Kolicina=" & Replace(NovaKol, ",", ".") & " WHERE IDVeza = " & IDStavke
                SQLCmd.CommandText = upit
                SQLCmd.ExecuteNonQuery()

                upit = " INSERT INTO NarudzbeKolicinaCook (ID,StaraKolicina,NovaKolicina,Vrijeme) Values ( " & IDStavke & "," & Replace(StaraKol, ",", ".") & "," & Replace(NovaKol, ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                SQLCmd.CommandText = upit
                SQLCmd.ExecuteNonQuery()
            End If
        End If
        ' The customer display gets the price, the line total and the name cut or padded to 20
        ' characters. For example, price 2.50 × quantity 3 shows 7.50.
        If FlagSelected = False Then
            PosDisp(dgvKasaUgo.Rows.Item(dgvKasaUgo.Rows.Count - 1).Cells("Cijena").Value.ToString, Format(dgvKasaUgo.Rows.Item(dgvKasaUgo.Rows.Count - 1).Cells("Cijena").Value * NovaKol, "#,##0.00"), NovaKol.ToString, "", Mid(dgvKasaUgo.Rows.Item(dgvKasaUgo.Rows.Count - 1).Cells("Naziv").Value, 1, 20).PadRight(20), False)
        Else
            PosDisp(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value.ToString, Format(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value * NovaKol, "#,##0.00"), NovaKol.ToString, "", Mid(dgvKasaUgo.SelectedRows(0).Cells("Naziv").Value, 1, 20).PadRight(20), False)
        End If
        ' Reloading the table makes the grid show the stored quantities, including linked lines.
        ' The selection is cleared afterwards.
        PrikažiStol(CInt(lblStol.Text), "", "", True, False, -1)
        dgvKasaUgo.ClearSelection()
    End Sub 'Promjena količine

    Private Sub FunkPrinter()
        ' Scans control slots 0–7. The control whose Tag is 14 flips between printer 1 and printer
        ' 2, and InitKase is called with the new number. Any mPrinter value other than 1 switches
        ' to 1.
        For i = 0 To 7
            Select Case MyControlArray(i).Tag
                Case 14
                    If mPrinter = 1 Then
                        MyControlArray(i).Text = My.Resources.PRINTER_2
                        mPrinter = 2
                        InitKase(2)
                    Else
                        MyControlArray(i).Text = My.Resources.PRINTER_1
                        mPrinter = 1
                        InitKase(1)
                    End If
            End Select
        Next
    End Sub
    Private Sub FunkParking()
        ' When the current table differs from the DefStol setting (default "999"), the open table
        ' is handed to a move screen. This needs permission 309 and chooses the graphical plan or
        ' the list form. This form then closes.
        If GetSetting(myEXEname, "Param", "DefStol", "999") <> lblStol.Text Then
            If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                If DozvolaOK(309, myID, True) = False Then Exit Sub
                fnParking = True
                frmPlanStolova.lblStariStol.Text = lblStol.Text
                ' The "1" marks the plan screen as opened for moving a table rather than for plain
                ' selection.
                frmPlanStolova.lblPremjestaj.Text = "1"
                frmPlanStolova.Show()
                Me.Close()
            Else
                If DozvolaOK(309, myID, True) = False Then Exit Sub
                fnParking = True
                frmPremjestajOdabir.lblStariStol.Text = lblStol.Text
                frmPremjestajOdabir.Show()
                Me.Close()
            End If
            Exit Sub
        End If

        ' On the default table, the operator goes to table selection instead.
        ' myPogledajParkingStol is True only when this grid is empty.
        If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
            If dgvKasaUgo.RowCount = 0 Then
                myPogledajParkingStol = True
            Else
                myPogledajParkingStol = False
            End If
            fnParking = True
            ' The operator name and the table being left are written to frmStol even when the
            ' graphical plan is the form shown.
            frmStol.lblDjelatnik.Text = myName
            myImeOperatera = myName
            frmStol.lblStariStol.Text = lblStol.Text
            frmPlanStolova.Show()
            Me.Close()
        Else
            If dgvKasaUgo.RowCount = 0 Then
                myPogledajParkingStol = True
            Else
                myPogledajParkingStol = False
            End If
            fnParking = True
            frmStol.lblDjelatnik.Text = myName
            myImeOperatera = myName
            frmStol.lblStariStol.Text = lblStol.Text
            frmStol.Show()
            Me.Close()
        End If
        Exit Sub

    End Sub

#Region "PODSTOLOVI"
    ''' <summary>
    ''' Runs two updates on myConnection without mTransaction. The first zeroes za_naplatu on every
    ''' line of this location, register and table. The second copies kolicina into za_naplatu. Any
    ''' exception returns False, and this can happen after the first update has already run.
    ''' </summary>
    Private Function update_kolicina_za_naplatu() As Boolean
        Try
            Dim SQLCmd As New SqlClient.SqlCommand("", myConnection)
            SQLCmd.CommandText = "update Narudzbe set za_naplatu=0 where mt=" & myMT & " and kasa=" & myKasa & " and stol=" & CInt(lblStol.Text)
            SQLCmd.ExecuteNonQuery()

            ' A Tag of "-1" covers the whole table. Any other Tag, for example "2", adds " and
            ' podstol=2", so only that sub-table is marked for billing.
            SQLCmd.CommandText = "Update Narudzbe set za_naplatu=kolicina where mt=" & myMT & " and kasa=" & myKasa & " and stol=" & CInt(lblStol.Text) & IIf(btn_podstol_all.Tag = "-1", "", " and podstol=" & CInt(btn_podstol_all.Tag))
            SQLCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#End Region

End Class
