' Handles a click on a payment-type row in dgv1 of the multiple-payment dialog. It first checks
' that the row's ID is allowed for the attached loyalty card or the guest type, then acts on the
' row's Vrsta. Vrsta 1, 4 and 5 clear every other kind of row and prompt for the amount paid. A
' row whose VrstePlacanja record has MultiPlusCard set also turns a voucher value into a
' percentage discount written into Narudzbe for every line of frmRacunSplit_1024.dgvZaNaplatu.
' Vrsta 3 and 2 pass a permission check, undo any voucher discount and hand over to Virman or
' Repka; AdvanceCheckk links the voucher step to that undo, and Provjera runs last with the
' handled row's index.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Data.Common

Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form



#Region "Načini plaćanja"

    ' Set when a MultiPlusCard voucher has lowered the line prices; cleared when it is undone or
    ' the dialog closes.
    Private AdvanceCheckk As Boolean = False

    ''' <summary>
    ''' The Cent setting picks the branch: "0" (the default) gives the loyalty-card check and the
    ''' MultiPlusCard voucher path, and any other value gives the guest-type allow/deny lists with
    ''' no voucher handling. Every Exit Sub skips the final Provjera call: a refused permission, a
    ''' refused payment type, a bad voucher or Virman returning False.
    ''' </summary>
    Private Sub VisestrukoHR()

        ' Index of the handled row, passed to Provjera; it stays 0 if no selected row reaches one
        ' of the branches below.
        Dim Grp As Integer


        Dim MultiCard() As String

        For i1 As Integer = 0 To dgv1.Rows.Count - 1
            ' GetSetting is re-read for every row of the outer loop.
            If GetSetting(modPCKasa.myEXEname, "Param", "Cent", "0") = "0" Then


                ' The loyalty restriction applies only when NacinRada is not "0" and
                ' btnLoyality.Tag is non-empty. The selected row's ID must then appear in the
                ' comma-separated myDopustenaPlacanja list: with "1,4", only IDs 1 and 4 pass.
                If GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") <> "0" Then


                    If dgv1.Rows(i1).Selected = True Then
                        ' Starts False because this is an allow list: only a match lets the row
                        ' through.
                        Dim AllowPayment As Boolean = False

                        If frmRacunSplit_1024.btnLoyality.Tag <> "" Then
                            MultiCard = Split(myDopustenaPlacanja, ",")
                            For i As Integer = 0 To MultiCard.Length - 1
                                If dgv1.Rows(i1).Cells("ID").Value = MultiCard(i) Then
                                    AllowPayment = True

                                    Exit For

                                End If
                            Next
                            If AllowPayment = False Then
                                moj_msgbox(My.Resources.KARTICA_NEMA_OVLASTI_ZA_OVU_VR, My.Resources.NAPLATA_LOYALITY_KARTICOM)
                                Exit Sub
                            End If
                        End If
                    End If

                End If


                ' Vrsta 0 is never handled, and 2 and 3 go to the ElseIf branches. Every other
                ' value (1, 4, 5 or anything else) enters here, and the block ends with Exit For,
                ' so only the first such selected row is processed.
                If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value <> 3 And dgv1.Rows(i1).Cells("Vrsta").Value <> 2 And dgv1.Rows(i1).Cells("Vrsta").Value <> 0 Then
                    Grp = i1

                    Dim rez As DataTable

                    ' The row ID is concatenated into the query text, and Rows(0) throws if
                    ' VrstePlacanja has no row for that ID.
                    rez = SelectResult("Select MultiPlusCard from VrstePlacanja where ID=" & dgv1.Rows(i1).Cells("ID").Value, False)

                    ' MultiPlusCard payment: every bill line is first reset to its undiscounted
                    ' price, so the voucher limit is measured on the full amount. The voucher is
                    ' then applied as one percentage discount on all lines.
                    If rez.Rows(0).Item("MultiPlusCard") = True Then
                        AdvanceCheckk = True

                        ' One command is reused for every update, on myConnection inside
                        ' mTransaction, so the Popust changes belong to that transaction.
                        Dim CMND As New SqlCommand("", myConnection, mTransaction)
                        For i As Integer = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                            Dim strSQL As String = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                            CMND.CommandText = strSQL
                            CMND.Parameters.Clear()
                            CMND.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value)
                            CMND.ExecuteNonQuery()

                            ' Price and discount are re-read from Narudzbe after the update, so
                            ' Cijena1 is built from the stored Cijena rather than from the grid.
                            Dim dt As DataTable = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value, False)

                            ' Line total = Kolicina1 × Cijena less Popust percent; with Popust
                            ' just set to 0 this is plain quantity × price, e.g. 3 × 12.50 =
                            ' 37.50.
                            frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") * dt.Rows(0).Item("Popust") / 100)
                            ' For a tax-exempt bill (tag not "0"), SkiniPorez is called after each
                            ' line is repriced, so once per line.
                            If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then
                                frmRacunSplit_1024.SkiniPorez()
                            End If
                        Next
                        ' Iznos is called only after all lines are repriced; lblIznos, read
                        ' further down, is taken after it.
                        frmRacunSplit_1024.Iznos()

                        ' The undiscounted bill total is summed from the Cijena1 cells that were
                        ' just rewritten.
                        Dim UkupanNeAkBon As Decimal = 0
                        For i As Integer = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                            UkupanNeAkBon = UkupanNeAkBon + frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Cijena1").Value
                        Next

                        Dim Bon As Decimal = 0
                        Bon = frmKolicina.Num(True, My.Resources.UNESITE_VRIJEDNOST_BONA, False, 0)
                        ' A negative voucher aborts the whole method. The lines stay at full price
                        ' and AdvanceCheckk stays True, so a later Vrsta 2 or 3 choice still runs
                        ' its undo.
                        If Bon < 0 Then
                            Poruka(My.Resources.MULTIPLUSCARD_BON_NE_SMIJE_BIT)
                            My.Application.DoEvents()
                            Exit Sub
                        End If
                        ' The voucher may be at most half of the undiscounted total: a total of 80
                        ' allows 40, and 40.01 is refused with the same abort as above.
                        If Bon > UkupanNeAkBon / 2 Then
                            Poruka(My.Resources.MULTIPLUSCARD_BON_NE_SMIJE_BIT0)
                            My.Application.DoEvents()
                            Exit Sub
                        End If

                        ' The voucher value is stored in myMultiPlusBon as well as in the row's
                        ' Iznos cell.
                        myMultiPlusBon = Bon

                        dgv1.Rows(i1).Cells("Iznos").Value = Bon

                        ' A zero voucher leaves the row unticked in Odabir, and any other value
                        ' ticks it.
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value

                        Dim PoPromjeni As Decimal = 0

                        ' The voucher becomes a percentage of the undiscounted total; the guard
                        ' leaves 0 % for a zero total. Example: Bon 20 on a total of 80 gives 25.
                        If UkupanNeAkBon <> 0 Then PoPromjeni = Bon / UkupanNeAkBon * 100

                        For i As Integer = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                            ' Every line gets the same Popust, so the discount is spread in
                            ' proportion to line value: lines of 60 and 20 at 25 % become 45 and
                            ' 15.
                            Dim strSQL As String = "UPDATE Narudzbe SET Popust = @Popust where ID = @ID"
                            CMND.CommandText = strSQL
                            CMND.Parameters.Clear()
                            CMND.Parameters.AddWithValue("@Popust", PoPromjeni)
                            CMND.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value)
                            CMND.ExecuteNonQuery()

                            Dim dt As DataTable = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value, False)

                            frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") * dt.Rows(0).Item("Popust") / 100)
                            If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then
                                frmRacunSplit_1024.SkiniPorez()
                            End If
                        Next
                        frmRacunSplit_1024.Iznos()
                        ' Convert.ToDecimal parses the label text with the current culture, and
                        ' text that is not a number throws here.
                        nudIznosRacuna.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text)
                        ' The remaining amount is the new bill amount from lblIznos minus the
                        ' voucher value.
                        nudPreostaliIznos.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text) - Bon

                        ' Setting lblTrgovina to "0" makes a later Vrsta 3 or 2 click check
                        ' permission 229 or 230 instead of 206 or 207.
                        lblTrgovina.Text = "0"

                    End If

                    ' Vrsta 1 runs after the voucher block, so a row that is both is also prompted
                    ' here. Rows of any other Vrsta get Iznos 0 and Odabir False, while the Else
                    ' writes nudIznosRacuna into the clicked row i1.
                    If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 1 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If dgv1.Rows(i).Cells("Vrsta").Value <> 1 Then
                                dgv1.Rows(i).Cells("Iznos").Value = 0
                                dgv1.Rows(i).Cells("Odabir").Value = False
                            Else
                                dgv1.Rows(i1).Cells("Iznos").Value = nudIznosRacuna.Value
                            End If
                        Next
                        ' The prompt result replaces the Iznos just written; nudPreostaliIznos is
                        ' passed as the last argument.
                        dgv1.Rows(i1).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudPreostaliIznos.Value)
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value
                    End If

                    ' Vrsta 4 follows the Vrsta 1 pattern but passes the full bill amount
                    ' nudIznosRacuna to the prompt instead of the remaining amount.
                    If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 4 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If dgv1.Rows(i).Cells("Vrsta").Value <> 4 Then
                                dgv1.Rows(i).Cells("Iznos").Value = 0
                                dgv1.Rows(i).Cells("Odabir").Value = False
                            Else
                                dgv1.Rows(i1).Cells("Iznos").Value = nudIznosRacuna.Value
                            End If
                        Next
                        dgv1.Rows(i1).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudIznosRacuna.Value)
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value
                    End If


                    ' Vrsta 5 is handled exactly like Vrsta 4.
                    If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 5 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If dgv1.Rows(i).Cells("Vrsta").Value <> 5 Then
                                dgv1.Rows(i).Cells("Iznos").Value = 0
                                dgv1.Rows(i).Cells("Odabir").Value = False
                            Else
                                dgv1.Rows(i1).Cells("Iznos").Value = nudIznosRacuna.Value
                            End If
                        Next
                        dgv1.Rows(i1).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudIznosRacuna.Value)
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value
                    End If


                    ' After the amount is entered, the remaining amount is recalculated and the
                    ' grid selection is cleared. mNaplatiGotovina is reset, and the
                    ' remaining-amount field gets focus with its first 20 characters selected for
                    ' overtyping.
                    IzracunajPreostaliIznos()
                    dgv1.ClearSelection()
                    mNaplatiGotovina = False
                    nudPreostaliIznos.Focus()
                    nudPreostaliIznos.Select(0, 20)
                    Exit For
                ElseIf dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 3 Then
                    ' Vrsta 3 needs permission 206 when lblTrgovina is "1" and 229 otherwise; a
                    ' refusal exits before anything is changed.
                    Grp = i1
                    If lblTrgovina.Text = "1" Then
                        If DozvolaOK(206, myID) = False Then Exit Sub
                    Else
                        If DozvolaOK(229, myID) = False Then Exit Sub
                    End If

                    ' Undoes a voucher applied earlier in this dialog: every line's Popust goes
                    ' back to 0 and its price back to Kolicina1 × Cijena. The bill amount is then
                    ' refreshed and the flag cleared, so the undo runs only once.
                    If AdvanceCheckk = True Then

                        Dim CMND As New SqlCommand("", myConnection, mTransaction)
                        Dim strSQL As String = ""
                        For i As Integer = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                            strSQL = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                            CMND.CommandText = strSQL
                            CMND.Parameters.Clear()
                            CMND.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value)
                            CMND.ExecuteNonQuery()

                            Dim dt As DataTable = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value, False)
                            frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") * dt.Rows(0).Item("Popust") / 100)
                            If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then
                                frmRacunSplit_1024.SkiniPorez()
                            End If
                        Next
                        frmRacunSplit_1024.Iznos()
                        nudIznosRacuna.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text)
                        AdvanceCheckk = False

                    End If

                    ' Virman returning False ends the method without Provjera. Neither the Vrsta 3
                    ' nor the Vrsta 2 branch has an Exit For, so the scan continues over the later
                    ' rows.
                    If Virman() = False Then Exit Sub

                ElseIf dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 2 Then
                    Grp = i1
                    If lblTrgovina.Text = "1" Then
                        ' Vrsta 2 uses permission 207 or 230, chosen by lblTrgovina in the same
                        ' way as Vrsta 3.
                        If DozvolaOK(207, myID) = False Then Exit Sub
                    Else
                        If DozvolaOK(230, myID) = False Then Exit Sub
                    End If

                    ' Same voucher undo as in the Vrsta 3 branch, run before Repka.
                    If AdvanceCheckk = True Then
                        Dim CMND As New SqlCommand("", myConnection, mTransaction)
                        Dim strSQL As String = ""
                        For i As Integer = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                            strSQL = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                            CMND.CommandText = strSQL
                            CMND.Parameters.Clear()
                            CMND.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value)
                            CMND.ExecuteNonQuery()

                            Dim dt As DataTable = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("ID1").Value, False)
                            frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * dt.Rows(0).Item("Cijena") * dt.Rows(0).Item("Popust") / 100)
                            If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then
                                frmRacunSplit_1024.SkiniPorez()
                            End If
                        Next
                        frmRacunSplit_1024.Iznos()
                        nudIznosRacuna.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text)
                        AdvanceCheckk = False

                    End If

                    ' Repka's result is not checked, so Provjera still follows.
                    Repka()
                End If

            Else
                ' Cent mode checks every selected row against the guest-type lists. A non-empty
                ' deny list myCentZabranjenaPlacanja takes precedence and the allow list is then
                ' ignored; with both lists empty, every payment type passes. This full scan
                ' repeats for each outer row until a branch leaves the loop.
                For i As Integer = 0 To dgv1.Rows.Count - 1

                    If myCentZabranjenaPlacanja <> "" Then
                        If dgv1.Rows(i).Selected = True Then
                            ' Starts True because this list denies: a match refuses.
                            Dim AllowPayment As Boolean = True
                            Dim AllMultiCard() As String

                            AllMultiCard = Split(myCentZabranjenaPlacanja, ",")
                            For j As Integer = 0 To AllMultiCard.Length - 1
                                ' With a deny list of "2,3", selecting ID 2 or 3 shows the message
                                ' and exits.
                                If dgv1.Rows(i).Cells("ID").Value = AllMultiCard(j) Then
                                    AllowPayment = False

                                    Exit For
                                End If
                            Next
                            If AllowPayment = False Then
                                moj_msgbox(My.Resources.TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_, My.Resources.NAPLATA)
                                Exit Sub
                            End If
                        End If
                    Else
                        If myDopustenaPlacanja <> "" Then
                            If dgv1.Rows(i).Selected = True Then
                                ' Here the allow list decides, as in the loyalty check: only a
                                ' listed ID passes.
                                Dim AllowPayment As Boolean = False
                                Dim AllMultiCard() As String

                                AllMultiCard = Split(myDopustenaPlacanja, ",")
                                For j As Integer = 0 To AllMultiCard.Length - 1
                                    If dgv1.Rows(i).Cells("ID").Value = AllMultiCard(j) Then
                                        AllowPayment = True

                                        Exit For
                                    End If
                                Next
                                If AllowPayment = False Then
                                    moj_msgbox(My.Resources.TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_, My.Resources.NAPLATA)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                Next
                ' Same Vrsta dispatch as the Cent "0" branch, but without the MultiPlusCard
                ' voucher or its undo.
                If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value <> 3 And dgv1.Rows(i1).Cells("Vrsta").Value <> 2 And dgv1.Rows(i1).Cells("Vrsta").Value <> 0 Then
                    Grp = i1

                    If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 1 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If dgv1.Rows(i).Cells("Vrsta").Value <> 1 Then
                                dgv1.Rows(i).Cells("Iznos").Value = 0
                                dgv1.Rows(i).Cells("Odabir").Value = False
                            Else
                                dgv1.Rows(i1).Cells("Iznos").Value = nudIznosRacuna.Value
                            End If
                        Next
                        ' As in the other branch, Vrsta 1 passes the remaining amount to the
                        ' prompt, while Vrsta 4 and 5 pass the full bill amount.
                        dgv1.Rows(i1).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudPreostaliIznos.Value)
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value
                    End If

                    If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 4 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If dgv1.Rows(i).Cells("Vrsta").Value <> 4 Then
                                dgv1.Rows(i).Cells("Iznos").Value = 0
                                dgv1.Rows(i).Cells("Odabir").Value = False
                            Else
                                dgv1.Rows(i1).Cells("Iznos").Value = nudIznosRacuna.Value
                            End If
                        Next
                        dgv1.Rows(i1).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudIznosRacuna.Value)
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value
                    End If


                    If dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 5 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If dgv1.Rows(i).Cells("Vrsta").Value <> 5 Then
                                dgv1.Rows(i).Cells("Iznos").Value = 0
                                dgv1.Rows(i).Cells("Odabir").Value = False
                            Else
                                dgv1.Rows(i1).Cells("Iznos").Value = nudIznosRacuna.Value
                            End If
                        Next
                        dgv1.Rows(i1).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudIznosRacuna.Value)
                        If dgv1.Rows(i1).Cells("Iznos").Value = 0 Then
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(i1).Cells("Odabir").Value = True
                        End If

                        nudPrimljeniIznos.Value = dgv1.Rows(i1).Cells("Iznos").Value
                    End If


                    IzracunajPreostaliIznos()
                    dgv1.ClearSelection()
                    mNaplatiGotovina = False
                    nudPreostaliIznos.Focus()
                    nudPreostaliIznos.Select(0, 20)
                    Exit For
                ElseIf dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 3 Then
                    Grp = i1
                    If lblTrgovina.Text = "1" Then
                        If DozvolaOK(206, myID) = False Then Exit Sub
                    Else
                        If DozvolaOK(229, myID) = False Then Exit Sub
                    End If

                    ' Virman returning False exits before Provjera, as above.
                    If Virman() = False Then Exit Sub
                ElseIf dgv1.Rows(i1).Selected = True And dgv1.Rows(i1).Cells("Vrsta").Value = 2 Then
                    Grp = i1
                    If lblTrgovina.Text = "1" Then
                        If DozvolaOK(207, myID) = False Then Exit Sub
                    Else
                        If DozvolaOK(230, myID) = False Then Exit Sub
                    End If
                    Repka()
                End If
            End If

        Next

        ' Provjera gets the index of the last handled row and is reached only when the loop ends
        ' without an Exit Sub.
        Provjera(Grp)

    End Sub


#End Region


#Region "Napuji Combo sa Vrstama plaćanja"


#End Region


End Class
