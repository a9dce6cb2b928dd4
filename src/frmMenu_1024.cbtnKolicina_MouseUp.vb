' Handles a press on the quantity button for the current order. It asks the user for a new
' quantity for the selected grid row, or for the last row if none is selected. It then applies the
' sign rules for BON and POVRAT articles and validates the quantity against the multiplier and the
' stock. Next it writes the quantity to Narudzbe, and also to NarudzbeCook with a history row when
' that setting is on. Finally it updates the customer display and reloads the grid and the total.
' All SQL runs on the shared myConnection inside mTransaction.
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms.SendKeys
Imports System.Runtime.InteropServices
Imports System.ServiceProcess
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars

Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Private Sub cbtnKolicina_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnKolicina.MouseUp
        ' Called before any early exit, so every button press reaches it.
        LogoutTimer()

        ' An empty grid has nothing to edit, and the later Rows(Count - 1) access would fail.
        If dgvNarudzba.Rows.Count = 0 Then Exit Sub

        Dim UpisKolicinaCook As String = "" 'Za spremanje u tabelu NarudzbeKolicinaCook
        ' One command object is reused for every statement below, so parameters added for one
        ' statement stay attached for the following ones.
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim Kolicinu As Decimal = 0
        Dim RedOdabran As Boolean = False
        Dim StaraKolicina As Decimal = 0
        Dim RazlikaKolicina As Decimal = 0
        Dim bezBON As Boolean = False
        Dim bezPOV As Boolean = False

        ' Only checks whether any row is selected; RedOdabran then decides between editing
        ' SelectedRows(0) and editing the last row.
        For j = 0 To dgvNarudzba.Rows.Count - 1
            If dgvNarudzba.Rows(j).Selected Then
                RedOdabran = True
                Exit For
            End If
        Next

        If RedOdabran Then
            bezBON = CType(dgvNarudzba.SelectedRows(0).Cells("ArtikliBON").Value, Boolean)
            bezPOV = CType(dgvNarudzba.SelectedRows(0).Cells("ArtikliPOVRAT").Value, Boolean)

            ' A row with Stolica above zero or a nonzero ID_Veza leaves the handler before any
            ' dialog opens, so its quantity is never changed here.
            If dgvNarudzba.SelectedRows(0).Cells("Stolica").Value > 0 Or dgvNarudzba.SelectedRows(0).Cells("ID_Veza").Value <> 0 Then
                Exit Sub
            End If
            StaraKolicina = dgvNarudzba.SelectedRows(0).Cells("Kolicina").Value
            ' The row's current quantity is passed as the fourth argument to Num, which returns
            ' the entered quantity.
            Kolicinu = frmKolicina.Num(True, My.Resources.KOLIČINA, False, dgvNarudzba.SelectedRows(0).Cells("Kolicina").Value, True, True, False, -1, -1, False)
            ' A BON article ignores whatever the user entered and always gets -1.
            If bezBON = True Then Kolicinu = -1 'sve ide s bez bona tipa 1001
            ' A POVRAT article only gets a negative quantity: an entry of 3 becomes -3, while an
            ' entry of -2 stays -2.
            If bezPOV = True Then
                If Kolicinu > 0 Then Kolicinu = Kolicinu * -1
            End If
            ' When zero is rejected the selection is cleared, so the next press falls to the last
            ' row.
            If Kolicinu = 0 Then
                Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
                My.Application.DoEvents()
                dgvNarudzba.ClearSelection()
                Exit Sub
            End If
            ' If provjeri_multiplikator refuses the quantity, a message is shown and nothing is
            ' written.
            If provjeri_multiplikator(dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value, Kolicinu) = False Then
                Poruka(My.Resources.NEDOZVOLJENA_KOLIČINA)
                Exit Sub
            End If
            'Provjera zalihe ukoliko je kolicina veća pri promjeni kolicine sa nižeg brja na veći.
            If ImaNaZalihi(Kolicinu - StaraKolicina, dgvNarudzba.SelectedRows(0).Cells("IDArtikla").Value) = False Then
                Exit Sub
            End If
            RazlikaKolicina = StaraKolicina - Kolicinu

            ' The first statement updates the row itself by ID; the second gives every row whose
            ' IDVeza points to it the same quantity.
            myCommand.CommandText = "Update Narudzbe set Kolicina=@Kolicina where ID=@ID;" & _
                                    "Update Narudzbe set Kolicina=@Kolicina where IDVeza=@ID"
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("@Kolicina", Kolicinu)
            myCommand.Parameters.AddWithValue("@ID", dgvNarudzba.SelectedRows(0).Cells("ID").Value)
            myCommand.ExecuteNonQuery()

            ' Any negative result is logged as a storno with the table label, the quantity to
            ' three decimals and the article name.
            If Kolicinu < 0 Then LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.STORNO_STAVKE_STOL & lblStol.Text & " * " & Format(Kolicinu, "#,##0.000") & " * " & dgvNarudzba.SelectedRows(0).Cells("Naziv").Value & " )")
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                ' Reuses the @Kolicina and @ID parameters still attached from the Narudzbe update.
                myCommand.CommandText = "Update NarudzbeCook set Kolicina=@Kolicina where ID=@ID;" & _
                                    "Update NarudzbeCook set Kolicina=@Kolicina where IDVeza=@ID"
                myCommand.ExecuteNonQuery()

                'Storno normalne stavke-ovdje dodajemo u tabelu NarudzbeKolicinaCook zapis
                UpisKolicinaCook = " INSERT INTO NarudzbeKolicinaCook (ID,StaraKolicina,NovaKolicina,Vrijeme) Values ( @ID,@StaraKolicina,@Kolicina,@Vrijeme)" ' i vrijeme jer smjer dolje prema gore a porud ID raste dolje prema gore
                ' Adds the old quantity and the current time to the two existing parameters; the
                ' INSERT uses all four, and the time is stored as formatted text.
                myCommand.Parameters.AddWithValue("@StaraKolicina", StaraKolicina)
                myCommand.Parameters.AddWithValue("@Vrijeme", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                myCommand.CommandText = UpisKolicinaCook
                myCommand.ExecuteNonQuery()
                'Storno normalne stavke-ovdje dodajemo u tabelu NarudzbeKolicinaCook zapis
            End If
        Else
            ' Mirrors the branch above, but works on the last grid row because no row is selected.
            bezBON = CType(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ArtikliBON").Value, Boolean)
            bezPOV = CType(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ArtikliPOVRAT").Value, Boolean)

            If dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Stolica").Value > 0 Or dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID_Veza").Value <> 0 Then
                Exit Sub
            End If
            StaraKolicina = dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Kolicina").Value
            Kolicinu = frmKolicina.Num(True, My.Resources.KOLIČINA, False, dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Kolicina").Value, True, True, False, -1, -1, False)
            If bezBON = True Then Kolicinu = -1 'sve ide s bez bona tipa 1001
            If bezPOV = True Then
                If Kolicinu > 0 Then Kolicinu = Kolicinu * -1
            End If
            If Kolicinu = 0 Then
                Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
                My.Application.DoEvents()
                dgvNarudzba.ClearSelection()
                Exit Sub
            End If
            If provjeri_multiplikator(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("IDArtikla").Value, Kolicinu) = False Then
                Poruka(My.Resources.NEDOZVOLJENA_KOLIČINA)
                Exit Sub
            End If
            'Provjera zalihe ukoliko je kolicina veća pri promjeni kolicine sa nižeg brja na veći.
            If ImaNaZalihi(Kolicinu - StaraKolicina, dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("IDArtikla").Value) = False Then
                Exit Sub
            End If
            RazlikaKolicina = StaraKolicina - Kolicinu

            myCommand.CommandText = "Update Narudzbe set Kolicina=@Kolicina where ID=@ID;" & _
                                    "Update Narudzbe set Kolicina=@Kolicina where IDVeza=@ID"
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("@Kolicina", Kolicinu)
            myCommand.Parameters.AddWithValue("@ID", dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("ID").Value)
            myCommand.ExecuteNonQuery()

            If Kolicinu < 0 Then LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.STORNO_STAVKE_STOL & lblStol.Text & " * " & Format(Kolicinu, "#,##0.000") & " * " & dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Naziv").Value & " )")
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                myCommand.CommandText = "Update NarudzbeCook set Kolicina=@Kolicina where ID=@ID;" & _
                                    "Update NarudzbeCook set Kolicina=@Kolicina where IDVeza=@ID"
                myCommand.ExecuteNonQuery()

                'Storno normalne stavke-ovdje dodajemo u tabelu NarudzbeKolicinaCook zapis
                UpisKolicinaCook = " INSERT INTO NarudzbeKolicinaCook (ID,StaraKolicina,NovaKolicina,Vrijeme) Values ( @ID,@StaraKolicina,@Kolicina,@Vrijeme)" ' i vrijeme jer smjer dolje prema gore a porud ID raste dolje prema gore
                myCommand.Parameters.AddWithValue("@StaraKolicina", StaraKolicina)
                myCommand.Parameters.AddWithValue("@Vrijeme", Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
                myCommand.CommandText = UpisKolicinaCook
                myCommand.ExecuteNonQuery()
                'Storno normalne stavke-ovdje dodajemo u tabelu NarudzbeKolicinaCook zapis
            End If
        End If

        ' The customer display shows the unit price, the line total (price 2.50 × quantity 4 gives
        ' 10.00), the quantity, and the name cut or padded to 20 characters.
        If Not RedOdabran Then
            PosDisp(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Cijena").Value.ToString, Format(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Cijena").Value * Kolicinu, "#,##0.00"), Kolicinu.ToString, "", Mid(dgvNarudzba.Rows(dgvNarudzba.Rows.Count - 1).Cells("Naziv").Value, 1, 20).PadRight(20, " "), False)
        Else
            PosDisp(dgvNarudzba.SelectedRows(0).Cells("Cijena").Value.ToString, Format(dgvNarudzba.SelectedRows(0).Cells("Cijena").Value * Kolicinu, "#,##0.00"), Kolicinu.ToString, "", Mid(dgvNarudzba.SelectedRows(0).Cells("Naziv").Value, 1, 20).PadRight(20, " "), False)
        End If

        ' Reloads the grid from the updated tables, then recalculates the order total.
        PrikazNarudzbe()
        IznosNarudzbe()

    End Sub

End Class
