' Applies a fixed offer price to the current table's orders in the split-bill form, and also
' checks loyalty cards and whether an article allows board meals. The two offer methods count the
' table's drink (Artikli.Hrana = 0) and food (Hrana = 1) orders in Narudzbe. They then move
' selected rows from dgvZaNaplatu back to dgvNaStolu, matching the ID1 cell to Narudzbe.ID. The
' food rows left in dgvZaNaplatu get Cijena1 set to the given amount, which is written with Popust
' = 0 through myConnection and mTransaction. Both methods call Iznos afterwards. On an exception
' they show a message and return False rather than rethrowing.
Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column read by name ("RB1") when a row is copied from dgvZaNaplatu into dgvNaStolu.
    ''' </summary>
    Friend WithEvents RB1 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' For guests, the price goes only to food, and only when food exists. If the table has both
    ''' drinks and food, the drinks are moved back to dgvNaStolu. If it has food only, nothing
    ''' moves. If there is no food, no prices change. Azuriraj controls whether the new price is
    ''' also written to Narudzbe or only shown in the grid. Returns True on success and False after
    ''' showing the error.
    ''' </summary>
    Public Function Cent_AzurirajNarudzbePonudaDanaGosti(ByVal mDefIznos As Decimal, ByVal Azuriraj As Boolean) As Boolean
        Dim sTemp As String = ""
        ' The command joins whatever transaction mTransaction holds. This method neither commits
        ' nor rolls back, so the caller decides whether the updates stay.
        Dim Cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim dt As DataTable = Nothing
        Dim dt_hrana As DataTable = Nothing
        Dim dt_pices As DataTable = Nothing
        Try

            Dim BrojZapisa_PiceCuga, BrojZapisa_HranaCuga As Integer
            BrojZapisa_PiceCuga = 0
            BrojZapisa_HranaCuga = 0
            ' The three filter values (outlet, register, table) are concatenated into the SQL as
            ' literals, so lblStol.Text must hold a bare numeric table value. A COUNT always
            ' returns one row, which is why Rows(0) is read without a check.
            dt_pices = SelectResult(" Select count(Narudzbe.ID) as KolCuga " & _
                                    " from Narudzbe inner join Artikli " & _
                                    " on Narudzbe.IDArtikla = Artikli.ID " & _
                                    " where Narudzbe.MT = " & nudMT.Value & _
                                    " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                    " And Narudzbe.Stol = " & lblStol.Text & _
                                    " And Artikli.Hrana = 0", False, Nothing)
            dt_hrana = SelectResult(" Select count(Narudzbe.ID) as KolHrana " & _
                                    " from Narudzbe inner join Artikli " & _
                                    " on Narudzbe.IDArtikla = Artikli.ID " & _
                                    " where Narudzbe.MT = " & nudMT.Value & _
                                    " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                    " And Narudzbe.Stol = " & lblStol.Text & _
                                    " And Artikli.Hrana = 1", False, Nothing)
            BrojZapisa_PiceCuga = dt_pices.Rows(0)("KolCuga")
            BrojZapisa_HranaCuga = dt_hrana.Rows(0)("KolHrana")

            ' Example: 2 drinks and 3 foods takes this branch. 0 drinks and 3 foods takes the
            ' ElseIf. 2 drinks and 0 foods matches neither branch, so only Iznos runs.
            If BrojZapisa_PiceCuga > 0 And BrojZapisa_HranaCuga > 0 Then
                'ČUGA
                dt_pices = SelectResult(" Select Narudzbe.ID, Narudzbe.IDArtikla, Narudzbe.Naziv, Narudzbe.Cijena " & _
                                        " from Narudzbe inner join Artikli " & _
                                        " on Narudzbe.IDArtikla = Artikli.ID " & _
                                        " where Narudzbe.MT = " & nudMT.Value & _
                                        " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                        " And Narudzbe.Stol = " & lblStol.Text & _
                                        " And Artikli.Hrana = 0", False, Nothing)
                ' Element order must match dgvNaStolu's column order, because Rows.Add places
                ' values positionally. The array is reused for each row, since Rows.Add copies the
                ' values into new cells.
                Dim row(7) As Object
                For j As Integer = 0 To dt_pices.Rows.Count - 1
                    For jj As Integer = 0 To dgvZaNaplatu.RowCount - 1
                        If dgvZaNaplatu.Rows(jj).Cells("ID1").Value = dt_pices.Rows(j)("ID") Then
                            row(0) = dgvZaNaplatu.Rows(jj).Cells("N1").Value
                            row(1) = dgvZaNaplatu.Rows(jj).Cells("RB1").Value
                            row(2) = dgvZaNaplatu.Rows(jj).Cells("IDArtikla1").Value
                            row(3) = dgvZaNaplatu.Rows(jj).Cells("Naziv1").Value
                            row(4) = dgvZaNaplatu.Rows(jj).Cells("Kolicina1").Value
                            row(5) = dgvZaNaplatu.Rows(jj).Cells("Cijena1").Value
                            row(6) = dgvZaNaplatu.Rows(jj).Cells("ID1").Value
                            row(7) = dgvZaNaplatu.Rows(jj).Cells("IDVeza1").Value
                            dgvNaStolu.Rows.Add(row)
                            ' Exit For right after Remove is required: the inner loop's bound was
                            ' fixed at its start, so continuing after removal would index past the
                            ' shrunken row collection.
                            dgvZaNaplatu.Rows.Remove(dgvZaNaplatu.Rows(jj))
                            Exit For
                        End If
                    Next
                Next
                dgvNaStolu.ClearSelection()

                ' HRANA
                dt = SelectResult(" Select Narudzbe.ID, Narudzbe.IDArtikla, Narudzbe.Naziv, Narudzbe.Cijena " & _
                                  " from Narudzbe inner join Artikli " & _
                                  " on Narudzbe.IDArtikla = Artikli.ID " & _
                                  " where Narudzbe.MT = " & nudMT.Value & _
                                  " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                  " And Narudzbe.Stol = " & lblStol.Text & _
                                  " And Artikli.Hrana = 1", False, Nothing)

                For j As Integer = 0 To dt.Rows.Count - 1
                    For jj As Integer = 0 To dgvZaNaplatu.RowCount - 1
                        ' Only rows still in dgvZaNaplatu are repriced. Food rows the user already
                        ' left on the table are not touched.
                        If dgvZaNaplatu.Rows(jj).Cells("ID1").Value = dt.Rows(j)("ID") Then
                            dgvZaNaplatu.Rows(jj).Cells("Cijena1").Value = mDefIznos
                            If Azuriraj = True Then
                                ' mDefIznos is turned into text with the current culture, and a
                                ' comma decimal separator is swapped for a dot for SQL. For
                                ' example, 12,50 becomes 12.50. Popust is zeroed so the fixed
                                ' price is not discounted further.
                                sTemp = " UPDATE Narudzbe SET Popust = 0, Cijena = " & Replace(mDefIznos, ",", ".") & " where Narudzbe.ID = " & dgvZaNaplatu.Rows(jj).Cells("ID1").Value
                                Cmd.CommandText = sTemp
                                Cmd.ExecuteNonQuery()
                            End If
                        End If
                    Next
                Next
            ElseIf BrojZapisa_PiceCuga = 0 And BrojZapisa_HranaCuga > 0 Then
                ' HRANA
                dt = SelectResult(" Select Narudzbe.ID, Narudzbe.IDArtikla, Narudzbe.Naziv, Narudzbe.Cijena " & _
                                  " from Narudzbe inner join Artikli " & _
                                  " on Narudzbe.IDArtikla = Artikli.ID " & _
                                  " where Narudzbe.MT = " & nudMT.Value & _
                                  " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                  " And Narudzbe.Stol = " & lblStol.Text & _
                                  " And Artikli.Hrana = 1", False, Nothing)

                For j As Integer = 0 To dt.Rows.Count - 1
                    For jj As Integer = 0 To dgvZaNaplatu.RowCount - 1
                        If dgvZaNaplatu.Rows(jj).Cells("ID1").Value = dt.Rows(j)("ID") Then
                            dgvZaNaplatu.Rows(jj).Cells("Cijena1").Value = mDefIznos
                            If Azuriraj = True Then
                                sTemp = " UPDATE Narudzbe SET Popust = 0, Cijena = " & Replace(mDefIznos, ",", ".") & " where Narudzbe.ID = " & dgvZaNaplatu.Rows(jj).Cells("ID1").Value
                                Cmd.CommandText = sTemp
                                Cmd.ExecuteNonQuery()
                            End If
                        End If
                    Next
                Next
            End If

            ' Runs on every successful path, including when neither branch matched.
            Iznos()
            Cent_AzurirajNarudzbePonudaDanaGosti = True
        Catch ex As Exception
            ' If a pnl_radim form is open, poruka_radim is called before the error box is shown.
            If Application.OpenForms.OfType(Of pnl_radim).Any() = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_NARUDŽBI0 & vbNewLine & ex.Message, My.Resources.PONUDA_DANA_ZA_GOSTE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Cent_AzurirajNarudzbePonudaDanaGosti = False

        End Try
    End Function

    ''' <summary>
    ''' Staff variant: at most one food item keeps the offer price. All drinks go back to
    ''' dgvNaStolu. Every food row except the first by BrStavke is also moved back. The first food
    ''' row, if still in dgvZaNaplatu, gets mDefIznos. Unlike the guest version, the UPDATE always
    ''' runs; there is no flag to skip it.
    ''' </summary>
    Private Function Cent_AzurirajNarudzbePonudaDanaPersonal(ByVal mDefIznos As Decimal) As Boolean
        Dim sTemp As String = ""
        Dim Cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim dt As DataTable = Nothing
        Dim dt_hrana As DataTable = Nothing
        Dim dt_pices As DataTable = Nothing
        Try

            Dim BrojZapisa_PiceCuga, BrojZapisa_HranaCuga As Integer
            BrojZapisa_PiceCuga = 0
            BrojZapisa_HranaCuga = 0
            dt_pices = SelectResult(" Select count(Narudzbe.ID) as KolCuga " & _
                                    " from Narudzbe inner join Artikli " & _
                                    " on Narudzbe.IDArtikla = Artikli.ID " & _
                                    " where Narudzbe.MT = " & nudMT.Value & _
                                    " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                    " And Narudzbe.Stol = " & lblStol.Text & _
                                    " And Artikli.Hrana = 0", False, Nothing)
            dt_hrana = SelectResult(" Select count(Narudzbe.ID) as KolHrana " & _
                                    " from Narudzbe inner join Artikli " & _
                                    " on Narudzbe.IDArtikla = Artikli.ID " & _
                                    " where Narudzbe.MT = " & nudMT.Value & _
                                    " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                    " And Narudzbe.Stol = " & lblStol.Text & _
                                    " And Artikli.Hrana = 1", False, Nothing)
            BrojZapisa_PiceCuga = dt_pices.Rows(0)("KolCuga")
            BrojZapisa_HranaCuga = dt_hrana.Rows(0)("KolHrana")

            ' Drinks are returned whether or not any food exists, unlike the guest variant.
            If BrojZapisa_PiceCuga > 0 Then
                'ČUGA
                dt_pices = SelectResult(" Select Narudzbe.ID, Narudzbe.IDArtikla, Narudzbe.Naziv, Narudzbe.Cijena " & _
                                        " from Narudzbe inner join Artikli " & _
                                        " on Narudzbe.IDArtikla = Artikli.ID " & _
                                        " where Narudzbe.MT = " & nudMT.Value & _
                                        " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                        " And Narudzbe.Stol = " & lblStol.Text & _
                                        " And Artikli.Hrana = 0", False, Nothing)
                Dim row(7) As Object
                For j As Integer = 0 To dt_pices.Rows.Count - 1
                    For jj As Integer = 0 To dgvZaNaplatu.RowCount - 1
                        If dgvZaNaplatu.Rows(jj).Cells("ID1").Value = dt_pices.Rows(j)("ID") Then
                            row(0) = dgvZaNaplatu.Rows(jj).Cells("N1").Value
                            row(1) = dgvZaNaplatu.Rows(jj).Cells("RB1").Value
                            row(2) = dgvZaNaplatu.Rows(jj).Cells("IDArtikla1").Value
                            row(3) = dgvZaNaplatu.Rows(jj).Cells("Naziv1").Value
                            row(4) = dgvZaNaplatu.Rows(jj).Cells("Kolicina1").Value
                            row(5) = dgvZaNaplatu.Rows(jj).Cells("Cijena1").Value
                            row(6) = dgvZaNaplatu.Rows(jj).Cells("ID1").Value
                            row(7) = dgvZaNaplatu.Rows(jj).Cells("IDVeza1").Value
                            dgvNaStolu.Rows.Add(row)
                            dgvZaNaplatu.Rows.Remove(dgvZaNaplatu.Rows(jj))
                            Exit For
                        End If
                    Next
                Next
                dgvNaStolu.ClearSelection()
            End If

            If BrojZapisa_HranaCuga >= 1 Then
                ' HRANA
                dt = SelectResult(" Select Narudzbe.ID, Narudzbe.IDArtikla, Narudzbe.Naziv, Narudzbe.Cijena " & _
                                  " from Narudzbe inner join Artikli " & _
                                  " on Narudzbe.IDArtikla = Artikli.ID " & _
                                  " where Narudzbe.MT = " & nudMT.Value & _
                                  " And Narudzbe.Kasa = " & nudBrKase.Value & _
                                  " And Narudzbe.Stol = " & lblStol.Text & _
                                  " And Artikli.Hrana = 1 order by Narudzbe.BrStavke", False, Nothing)
                Dim row(7) As Object
                ' Starting at 1 leaves the first food row in dgvZaNaplatu. Example: foods A, B, C
                ' in BrStavke order move B and C to dgvNaStolu and keep A.
                For j As Integer = 1 To dt.Rows.Count - 1
                    For jj As Integer = 0 To dgvZaNaplatu.RowCount - 1
                        If dgvZaNaplatu.Rows(jj).Cells("ID1").Value = dt.Rows(j)("ID") Then
                            row(0) = dgvZaNaplatu.Rows(jj).Cells("N1").Value
                            row(1) = dgvZaNaplatu.Rows(jj).Cells("RB1").Value
                            row(2) = dgvZaNaplatu.Rows(jj).Cells("IDArtikla1").Value
                            row(3) = dgvZaNaplatu.Rows(jj).Cells("Naziv1").Value
                            row(4) = dgvZaNaplatu.Rows(jj).Cells("Kolicina1").Value
                            row(5) = dgvZaNaplatu.Rows(jj).Cells("Cijena1").Value
                            row(6) = dgvZaNaplatu.Rows(jj).Cells("ID1").Value
                            row(7) = dgvZaNaplatu.Rows(jj).Cells("IDVeza1").Value
                            dgvNaStolu.Rows.Add(row)
                            dgvZaNaplatu.Rows.Remove(dgvZaNaplatu.Rows(jj))
                            Exit For
                        End If
                    Next
                Next
                dgvNaStolu.ClearSelection()

                ' Scans all food rows, but only the ones still in dgvZaNaplatu match. After the
                ' loop above, that is at most the first row, so only it is repriced and updated.
                For j As Integer = 0 To dt.Rows.Count - 1
                    For jj As Integer = 0 To dgvZaNaplatu.RowCount - 1
                        If dgvZaNaplatu.Rows(jj).Cells("ID1").Value = dt.Rows(j)("ID") Then
                            dgvZaNaplatu.Rows(jj).Cells("Cijena1").Value = mDefIznos
                            sTemp = " UPDATE Narudzbe SET Popust = 0, Cijena = " & Replace(mDefIznos, ",", ".") & " where Narudzbe.ID = " & dgvZaNaplatu.Rows(jj).Cells("ID1").Value
                            Cmd.CommandText = sTemp
                            Cmd.ExecuteNonQuery()
                        End If
                    Next
                Next
            End If

            Iznos()
            Cent_AzurirajNarudzbePonudaDanaPersonal = True
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any() = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_NARUDŽBI0 & vbNewLine & ex.Message, My.Resources.PONUDA_DANA_ZA_GOSTE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Cent_AzurirajNarudzbePonudaDanaPersonal = False

        End Try
    End Function

    ''' <summary>
    ''' Checks the card in a fixed order: it must exist, must not be expired, and must be active.
    ''' The first failure shows its message, clears btnLoyality.Tag and returns False. If several
    ''' rows share the card number, only the first is checked.
    ''' </summary>
    Public Function ProvjeriCentLoyality(ByVal mLoyalityCard As String) As Boolean
        Dim dt As DataTable = Nothing

        ' Single quotes are doubled so the card text stays inside the SQL string literal.
        dt = SelectResult("Select * from LoyalityCard where Kartica='" & Replace(mLoyalityCard, "'", "''") & "'", False, Nothing)
        If dt.Rows.Count = 0 Then
            Poruka(My.Resources.KARTICA_NE_POSTOJI)
            ' DoEvents lets the form process pending messages right after Poruka.
            My.Application.DoEvents()
            btnLoyality.Tag = ""
            Return False
        ElseIf CDate(Format(dt.Rows(0)("VrijediDo"), "yyyy-MM-dd 23:59:59")) < Date.Now Then
            Poruka(My.Resources.KARTICA_JE_ISTEKLA)
            My.Application.DoEvents()
            btnLoyality.Tag = ""
            Return False
        ElseIf dt.Rows(0)("Aktivan") = False Then
            ' The inactivity reason from the card row is added to the warning text.
            moj_msgbox(My.Resources.KARTICA_NIJE_AKTIVNA & vbNewLine & vbNewLine & My.Resources.Razlog_neaktivnosti & vbNewLine & dt.Rows(0)("RazlogNeaktivnosti"), My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            btnLoyality.Tag = ""
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' One handler serves all nine payment buttons and passes the clicked button as Sender, so
    ''' Odradi_placanje can tell which one was pressed.
    ''' </summary>
    Private Sub btnPlacanje1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlacanje1.MouseUp, btnPlacanje2.MouseUp, btnPlacanje3.MouseUp, btnPlacanje4.MouseUp, btnPlacanje5.MouseUp, btnPlacanje6.MouseUp, btnPlacanje7.MouseUp, btnPlacanje8.MouseUp, btnPlacanje9.MouseUp
        Odradi_placanje(Sender)
    End Sub

    ''' <summary>
    ''' Returns True only when artikli_dodatno has a row for the article and its
    ''' dozvoljena_pansionska_prehrana is nonzero. A missing row counts as not allowed.
    ''' </summary>
    Private Function smije_pansion(ByVal id_artikla As Long) As Boolean
        Dim dt As DataTable = Nothing
        dt = SelectResult("select dozvoljena_pansionska_prehrana from artikli_dodatno where idartikla=" & id_artikla, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return False
        End If
        ' Only the first matching row is consulted if several exist for the same idartikla.
        If dt.Rows(0)("dozvoljena_pansionska_prehrana") = 0 Then
            Return False
        End If
        Return True
    End Function

End Class
