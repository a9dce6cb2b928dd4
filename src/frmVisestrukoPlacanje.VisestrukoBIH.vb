' Applies the selected payment-type row in dgv1 to the bill shown on frmRacunSplit_1024. After a
' loyalty-card permission check, the row's Vrsta picks the path. A kind flagged MultiPlusCard
' turns a voucher into a percentage discount on every Narudzbe line; kinds 1, 2, 4 and 5 ask for
' an amount and zero the other kinds; kind 3 checks a permission and calls Virman. Updates run on
' myConnection inside mTransaction, line prices are recomputed into dgvZaNaplatu, and
' nudIznosRacuna, nudPrimljeniIznos and nudPreostaliIznos are kept in step before Provjera gets
' the handled row index, unless an earlier step exits.
Imports DevExpress.XtraPrinting
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Drawing.Printing
Imports Ionic.Zip
Imports Gma.QrCodeNet.Encoding

Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    'BIH doprinos

    Private Sub VisestrukoBIH()
        ' Index of the last handled row, passed to Provjera after the loop; it stays 0 when no
        ' selected row of a handled kind is found.
        Dim i As Integer
        ' Set only when the MultiPlusCard branch runs during this call.
        Dim MJ As Boolean = False

        Dim j As Integer
        ' The first selected row whose Vrsta is neither 0 nor 3 is handled and then ends the loop
        ' through Exit For; a selected Vrsta 3 row does not end the loop, and selected Vrsta 0
        ' rows match no branch.
        For j = 0 To dgv1.Rows.Count - 1
            ' When the NacinRada setting is not "0" and the loyalty button's Tag is non-empty, a
            ' selected row's ID must appear in the comma-separated myDopustenaPlacanja list. For
            ' example, with list "1,4" a row with ID 3 is refused, and Return leaves everything
            ' unchanged.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
                If dgv1.Rows(j).Selected = True Then
                    Dim mOK As Boolean = False
                    If frmRacunSplit_1024.btnLoyality.Tag <> "" Then
                        Dim sTmp() As String = Split(myDopustenaPlacanja, ",")
                        For i1 = 0 To sTmp.Length - 1
                            If dgv1.Rows(j).Cells("ID").Value = sTmp(i1) Then
                                mOK = True
                                Exit For
                            End If
                        Next
                        If mOK = False Then
                            moj_msgbox(My.Resources.KARTICA_NEMA_OVLASTI_ZA_OVU_VR, My.Resources.NAPLATA_LOYALITY_KARTICOM, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            Return
                        End If
                    End If
                End If
            End If

            If dgv1.Rows(j).Selected = True And dgv1.Rows(j).Cells("Vrsta").Value <> 3 And dgv1.Rows(j).Cells("Vrsta").Value <> 0 Then
                i = j
                ' Reads the first result row, so a VrstePlacanja record with this ID is expected.
                Dim dt = SelectResult("Select MultiPlusCard from VrstePlacanja where ID=" & dgv1.Rows(j).Cells("ID").Value, False, Nothing)

                If dt.Rows(0).Item("MultiPlusCard") = True Then
                    MJ = True

                    ' One command on the shared connection and transaction serves every update
                    ' below; its parameters are cleared before each use.
                    Dim MyCmd As New System.Data.SqlClient.SqlCommand("", myConnection, mTransaction)
                    ' First pass sets every line's discount back to 0 and recomputes Cijena1 as
                    ' Kolicina*Cijena minus Popust percent of that, which with Popust 0 is the
                    ' full price, e.g. 2 × 10 = 20. This makes mGSum the undiscounted total.
                    For i1 = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                        Dim mySQL1 As String
                        mySQL1 = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                        MyCmd.CommandText = mySQL1
                        MyCmd.Parameters.Clear()
                        MyCmd.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("ID1").Value)
                        MyCmd.ExecuteNonQuery()

                        Dim dtPopust = SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("ID1").Value, False, Nothing)
                        frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Kolicina1").Value * dtPopust.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Kolicina1").Value * dtPopust.Rows(0).Item("Cijena") * dtPopust.Rows(0).Item("Popust")) / 100
                        ' SkiniPorez is applied per line whenever the tax-exempt button's Tag is
                        ' not "0", so tax removal follows every price recompute.
                        If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then frmRacunSplit_1024.SkiniPorez()
                    Next
                    ' Run after the line prices change; lblIznos is read only after a later call.
                    frmRacunSplit_1024.Iznos()

                    Dim mGSum As Decimal = 0
                    For i1 = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                        mGSum = mGSum + frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Cijena1").Value
                    Next

                    Dim dKolicina As Decimal
                    dKolicina = 0
                    dKolicina = frmKolicina.Num(True, My.Resources.UNESITE_VRIJEDNOST_BONA, False, 0, False, False, False, -1, -1, False)
                    ' A negative voucher is refused. The discounts already reset to 0 above stay
                    ' written.
                    If dKolicina < 0 Then
                        Poruka(My.Resources.MULTIPLUSCARD_BON_NE_SMIJE_BIT)
                        My.Application.DoEvents()
                        Exit Sub
                    End If

                    ' The voucher may be at most half of the full total. With mGSum 200, 100
                    ' passes and 100.01 is refused.
                    If dKolicina > mGSum / 2 Then
                        Poruka(My.Resources.MULTIPLUSCARD_BON_NE_SMIJE_BIT0)
                        My.Application.DoEvents()
                        Exit Sub
                    End If
                    myMultiPlusBon = dKolicina

                    dgv1.Rows(j).Cells("Iznos").Value = dKolicina
                    ' The Odabir check box follows the amount: zero clears it, anything else sets
                    ' it.
                    If dgv1.Rows(j).Cells("Iznos").Value = 0 Then
                        dgv1.Rows(j).Cells("Odabir").Value = False
                    Else
                        dgv1.Rows(j).Cells("Odabir").Value = True
                    End If

                    nudPrimljeniIznos.Value = CDec(dgv1.Rows(j).Cells("Iznos").Value)

                    Dim mPopust As Decimal = 0
                    ' The voucher becomes a percentage of the full total, e.g. 50 of 200 gives 25;
                    ' the guard leaves it 0 when the total is 0.
                    If mGSum <> 0 Then mPopust = (dKolicina / mGSum) * 100

                    ' Second pass writes that one percentage to every line, so a line priced 20
                    ' becomes 15 at 25%, and a 200 total becomes 150.
                    For i1 = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                        Dim mySQL1 As String
                        mySQL1 = "UPDATE Narudzbe SET Popust = @Popust where ID = @ID"
                        MyCmd.CommandText = mySQL1
                        MyCmd.Parameters.Clear()
                        MyCmd.Parameters.AddWithValue("@Popust", mPopust)
                        MyCmd.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("ID1").Value)
                        MyCmd.ExecuteNonQuery()

                        Dim dtPopust = SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("ID1").Value, False, Nothing)
                        frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Kolicina1").Value * dtPopust.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(i1).Cells("Kolicina1").Value * dtPopust.Rows(0).Item("Cijena") * dtPopust.Rows(0).Item("Popust")) / 100
                        If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then frmRacunSplit_1024.SkiniPorez()
                    Next
                    frmRacunSplit_1024.Iznos()

                    ' The bill total is taken from lblIznos after the recompute, and the remaining
                    ' amount is that total minus the voucher, e.g. 150 − 50 = 100.
                    nudIznosRacuna.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text)
                    nudPreostaliIznos.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text) - dKolicina
                    ' With "0" here, the Vrsta 3 branch checks permission 229 rather than 206.
                    Me.lblTrgovina.Text = "0"
                End If

                ' Kinds 1 and 2 zero and uncheck every row of any other kind. The Else branch
                ' writes the bill total into row j itself, and the prompt below then overwrites
                ' it.
                If dgv1.Rows(j).Selected = True And (dgv1.Rows(j).Cells("Vrsta").Value = 1 Or dgv1.Rows(j).Cells("Vrsta").Value = 2) Then
                    For i1 = 0 To dgv1.RowCount - 1
                        If dgv1.Rows(i1).Cells("Vrsta").Value <> 1 And dgv1.Rows(i1).Cells("Vrsta").Value <> 2 Then
                            dgv1.Rows(i1).Cells("Iznos").Value = 0
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(j).Cells("Iznos").Value = nudIznosRacuna.Value
                        End If
                    Next
                    ' Passes the remaining amount as its last figure, where kinds 4 and 5 pass the
                    ' bill total.
                    dgv1.Rows(j).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudPreostaliIznos.Value, False)
                    If dgv1.Rows(j).Cells("Iznos").Value = 0 Then
                        dgv1.Rows(j).Cells("Odabir").Value = False
                    Else
                        dgv1.Rows(j).Cells("Odabir").Value = True
                    End If

                    nudPrimljeniIznos.Value = CDec(dgv1.Rows(j).Cells("Iznos").Value)
                End If

                ' Same pattern for kind 4: only rows of this kind keep an amount.
                If dgv1.Rows(j).Selected = True And dgv1.Rows(j).Cells("Vrsta").Value = 4 Then
                    For i1 = 0 To dgv1.RowCount - 1
                        If dgv1.Rows(i1).Cells("Vrsta").Value <> 4 Then
                            dgv1.Rows(i1).Cells("Iznos").Value = 0
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(j).Cells("Iznos").Value = nudIznosRacuna.Value
                        End If
                    Next
                    dgv1.Rows(j).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudIznosRacuna.Value, False)
                    If dgv1.Rows(j).Cells("Iznos").Value = 0 Then
                        dgv1.Rows(j).Cells("Odabir").Value = False
                    Else
                        dgv1.Rows(j).Cells("Odabir").Value = True
                    End If

                    nudPrimljeniIznos.Value = CDec(dgv1.Rows(j).Cells("Iznos").Value)
                End If

                ' Same pattern for kind 5: only rows of this kind keep an amount.
                If dgv1.Rows(j).Selected = True And dgv1.Rows(j).Cells("Vrsta").Value = 5 Then
                    For i1 = 0 To dgv1.RowCount - 1
                        If dgv1.Rows(i1).Cells("Vrsta").Value <> 5 Then
                            dgv1.Rows(i1).Cells("Iznos").Value = 0
                            dgv1.Rows(i1).Cells("Odabir").Value = False
                        Else
                            dgv1.Rows(j).Cells("Iznos").Value = nudIznosRacuna.Value
                        End If
                    Next
                    dgv1.Rows(j).Cells("Iznos").Value = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS0, False, 0, False, False, False, -1, nudIznosRacuna.Value, False)
                    If dgv1.Rows(j).Cells("Iznos").Value = 0 Then
                        dgv1.Rows(j).Cells("Odabir").Value = False
                    Else
                        dgv1.Rows(j).Cells("Odabir").Value = True
                    End If

                    nudPrimljeniIznos.Value = CDec(dgv1.Rows(j).Cells("Iznos").Value)
                End If

                ' Shared ending for the handled row: the remaining amount is recomputed, the
                ' selection cleared, mNaplatiGotovina reset, and focus put on the remaining field
                ' with its text selected.
                IzracunajPreostaliIznos()
                dgv1.ClearSelection()
                mNaplatiGotovina = False
                nudPreostaliIznos.Focus()
                nudPreostaliIznos.Select(0, 20)
                Exit For
            End If
            ' Kind 3 needs permission 206 when lblTrgovina is "1", otherwise 229; a refusal leaves
            ' the method without calling Provjera.
            If dgv1.Rows(j).Selected = True And dgv1.Rows(j).Cells("Vrsta").Value = 3 Then
                i = j
                If lblTrgovina.Text = "1" Then
                    If DozvolaOK(206, myID, True) = False Then Exit Sub
                Else
                    If DozvolaOK(229, myID, True) = False Then Exit Sub
                End If
                ' When MJ is set, every line's discount returns to 0 and the bill total is read
                ' again from lblIznos.
                If MJ = True Then
                    Dim MyCmd As New System.Data.SqlClient.SqlCommand("", myConnection, mTransaction)
                    Dim myUpdate As String
                    myUpdate = ""
                    For j1 = 0 To frmRacunSplit_1024.dgvZaNaplatu.RowCount - 1
                        myUpdate = "UPDATE Narudzbe SET Popust = 0 where ID = @ID"
                        MyCmd.CommandText = myUpdate
                        MyCmd.Parameters.Clear()
                        MyCmd.Parameters.AddWithValue("@ID", frmRacunSplit_1024.dgvZaNaplatu.Rows(j1).Cells("ID1").Value)
                        MyCmd.ExecuteNonQuery()

                        Dim dtPopust = SelectResult("Select Cijena, Popust from Narudzbe where ID = " & frmRacunSplit_1024.dgvZaNaplatu.Rows(j1).Cells("ID1").Value, False, Nothing)
                        frmRacunSplit_1024.dgvZaNaplatu.Rows(j1).Cells("Cijena1").Value = frmRacunSplit_1024.dgvZaNaplatu.Rows(j1).Cells("Kolicina1").Value * dtPopust.Rows(0).Item("Cijena") - (frmRacunSplit_1024.dgvZaNaplatu.Rows(j1).Cells("Kolicina1").Value * dtPopust.Rows(0).Item("Cijena") * dtPopust.Rows(0).Item("Popust")) / 100
                        If frmRacunSplit_1024.btnOslobođenoPoreza.Tag <> "0" Then frmRacunSplit_1024.SkiniPorez()
                    Next
                    frmRacunSplit_1024.Iznos()

                    nudIznosRacuna.Value = Convert.ToDecimal(frmRacunSplit_1024.lblIznos.Text)
                End If
                ' If Virman returns False the method ends before Provjera; otherwise the loop goes
                ' on to later rows.
                If Virman() = False Then Exit Sub
            End If
        Next
        ' Receives the index of the last handled row, or 0 when nothing was handled.
        Provjera(i)
    End Sub
End Class
