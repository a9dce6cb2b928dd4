' Keeps a till form's order view in step with the Narudzbe table for the configured site (MT),
' till (BrKase), table and order. Only rows whose BrStavke is above lblZadnjaStavkaKasa count.
' PrikazNarudzbe binds those rows to the grid, and IznosNarudzbe sums them into the total label
' and the PosDisp display. Timer1 runs only while the form is active.
Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Private Sub frmMenu_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Timer1.Enabled = True

    End Sub

    Private Sub frmMenu_Click(sender As Object, e As EventArgs) Handles Me.Click

        LogoutTimer()

    End Sub

    Private Sub frmMenu_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

        Timer1.Enabled = False

    End Sub


    Sub IznosNarudzbe()
        Dim DT As DataTable

        ' Each line is rounded to cents before its rounded discount is subtracted. For example, 3
        ' × 1.99 = 5.97, minus 10% of 0.597 rounded to 0.60, gives 5.37.
        DT = SelectResult("Select round(sum(round((Kolicina*cijena),2)- round((Kolicina*cijena* popust/100),2)),2) as Uk from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStol.Text & " and BrojNarudzbe=" & lblNarudzba.Text & " and BrStavke > " & lblZadnjaStavkaKasa.Text, False, Nothing)
        ' SUM returns NULL when no row matches, so the total shows 0.00.
        If IsDBNull(DT.Rows(0)!Uk) Then
            lblIznosNarudzbe.Text = Format(0, "#,##0.00")
            PosDisp("", Format(0, "#,##0.00"), "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
        Else
            lblIznosNarudzbe.Text = Format(DT.Rows(0)!Uk, "#,##0.00")
            PosDisp("", Format(DT.Rows(0)!Uk, "#,##0.00"), "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
        End If

    End Sub

    Sub PrikazNarudzbe()
        ' Iznos here is quantity times price without discount, unlike the total above. Adding 0
        ' turns the label text into a number before concatenation.
        dgvNarudzba.DataSource = SelectResult("Select BrStavke,Tanjur,Stolica,Kolicina,Naziv,Cijena, kolicina*Cijena as Iznos,IDArtikla, Popust,IDVeza,ID,BrojNarudzbe,ArtikliBON,ArtikliPOVRAT " & _
                                                  " from Narudzbe " & _
                                                  " where mt=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                                  " and kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                                                  " and Stol=" & lblStol.Text & _
                                                  " and BrojNarudzbe=" & 0 + lblNarudzba.Text & _
                                                  " and BrStavke > " & 0 + lblZadnjaStavkaKasa.Text & _
                                                  " order by BrojNarudzbe,BrStavke", False, Nothing)

        dgvNarudzba.ClearSelection()

        SrediGrid()

    End Sub

End Class
