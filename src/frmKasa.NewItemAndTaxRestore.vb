' Reloads the current receipt's lines into the till grid with their running total, and can
' recompute tax for every line of that receipt. VratiPorezTRG reads the lines of the receipt
' chosen in nudIDRacuna, rewrites each line's MPC and Iznos, rebuilds its RacuniPorezi rows and
' clears the header's BezPoreza and PDVOslID, then calls NovaStavka to refresh the screen. Its
' writes share one SqlCommand on myConnection within mTransaction, while reads go through
' SelectResult.
Imports System.Data.SqlClient

Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the receipt's lines ordered by BrStavke, then resets the entry fields so the next item
    ''' can be scanned.
    ''' </summary>
    Public Sub NovaStavka()
        Try
            Dim NoviRN As DataTable = SelectResult("SELECT ID, BrStavke, IDArtikla, Vrsta, Kolicina, NC, MPC, Popust, Ambalaza, NazivArtikla, Iznos, Gratis FROM RacuniS WHERE ID = " & nudIDRacuna.Value & " ORDER BY BrStavke ", False, Nothing)

            dgvKasa.DataSource = NoviRN
            dgvKasa.CurrentCell = Nothing

            ' Text in lblPrIznos that is not numeric counts as 0.
            Dim PrIznos As Decimal
            If Not IsNumeric(lblPrIznos.Text) Then
                PrIznos = 0
            Else
                PrIznos = Convert.ToDecimal(lblPrIznos.Text)
            End If

            Dim dtTemp As DataTable

            dtTemp = SelectResult("SELECT SUM(RacuniS.Iznos) AS Iznos FROM RacuniG INNER JOIN  RacuniS ON RacuniG.ID = RacuniS.ID WHERE (RacuniG.ID = " & nudIDRacuna.Value & ")", False, Nothing)
            ' SUM gives NULL when the receipt has no lines, so the total is PrIznos alone;
            ' otherwise PrIznos 100 and a sum of 250.5 display as 350.50.
            If IsDBNull(dtTemp.Rows(0)("Iznos")) Then
                lblIznosRacuna.Text = Format(PrIznos, "#,##0.00")
            Else
                lblIznosRacuna.Text = Format(PrIznos + dtTemp.Rows(0)("Iznos"), "#,##0.00")
            End If

            dtTemp = Nothing

            ' Scrolls so the newest line is visible; skipped when the grid has one row or none.
            If dgvKasa.RowCount > 1 Then dgvKasa.FirstDisplayedScrollingRowIndex = dgvKasa.RowCount - 1
            txtEAN.Text = Nothing

            ' Quantity goes back to 1 in both controls before focus returns to the EAN box.
            nudKolicinaZbirno.Value = 1
            txtKolicina.Text = "1"
            txtEAN.Select()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_Nova_stavka & vbNewLine & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#Region " Neredovi kodiranje "


    Public Sub VratiPorezTRG()
        Dim dt As DataTable = Nothing
        Dim dtPorez As DataTable = Nothing
        Dim dtVT As DataTable = Nothing
        Dim comP As New SqlCommand("", myConnection, mTransaction)
        Dim neto As Decimal = 0
        Dim MPCBezPoreza As Decimal = 0
        Dim StripCena As Decimal = 0
        Dim command As String
        Try
            dt = SelectResult(" Select RacuniS.BrStavke,RacuniS.IDArtikla,RacuniS.Kolicina,RacuniS.UkIznos as MPC, RacuniS.Popust as PopustS, RacuniG.Popust as PopustG, RacuniS.Ambalaza from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & nudIDRacuna.Value & " order by BrStavke", False, Nothing)

            ' An empty receipt leaves the tax rows and the header untouched.
            If dt.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Old tax rows are deleted first so the loop can insert fresh ones without duplicates.
            command = "DELETE FROM RacuniPorezi where ID=" & nudIDRacuna.Value
            comP.CommandText = command
            comP.ExecuteNonQuery()

            For X As Integer = 0 To dt.Rows.Count - 1
                Dim Porez As Decimal = 0
                Dim PoreziID As Integer = 0

                command = " select PoreziPDV.ID,PoreziPDV.Stopa from PoreziPDV inner join Artikli on Artikli.Porez = PoreziPDV.ID where Artikli.ID=" & dt.Rows(X)("IDArtikla")
                dtPorez = SelectResult(command, False, Nothing)
                ' An article with no matching rate keeps Porez and PoreziID at 0.
                If dtPorez.Rows.Count > 0 Then
                    Porez = dtPorez.Rows(0)("Stopa")
                    PoreziID = dtPorez.Rows(0)("ID")
                End If

                ' The line discount applies first, and the receipt discount applies to what
                ' remains: Kolicina 2 and MPC 50 give 100, minus 10% is 90, minus 5% of 90 is
                ' 85.5.
                neto = dt.Rows(X)("Kolicina") * dt.Rows(X)("MPC") - ((dt.Rows(X)("Kolicina") * dt.Rows(X)("MPC")) * dt.Rows(X)("PopustS") / 100) - (((dt.Rows(X)("Kolicina") * dt.Rows(X)("MPC")) - ((dt.Rows(X)("Kolicina") * dt.Rows(X)("MPC")) * dt.Rows(X)("PopustS") / 100)) * dt.Rows(X)("PopustG") / 100)
                MPCBezPoreza = dt.Rows(X)("MPC")

                ' Commas become dots so decimals formatted with a comma separator still form valid
                ' SQL numbers.
                command = " UPDATE RacuniS SET MPC=" & Replace(MPCBezPoreza, ",", ".") & "," & " Iznos=" & Replace(neto, ",", ".") & "," & " PDVStopa=0" & " where ID=" & nudIDRacuna.Value & " and IDArtikla=" & dt.Rows(X)("IDArtikla") & " and BrStavke=" & dt.Rows(X)("BrStavke")
                comP.CommandText = command
                comP.ExecuteNonQuery()

                Dim finParams As DataTable = Nothing
                finParams = mIzracunajFinParametre(dt.Rows(X)("Kolicina"), dt.Rows(X)("MPC"), dt.Rows(X)("Ambalaza"), Porez, 0, dt.Rows(X)("PopustS"), dt.Rows(X)("PopustG"), IIf(mSUSPDV <> 0, True, False), False, True)

                ' Tax rows are only written when mSUSPDV is nonzero, taking Osnovica and IznosPDV
                ' from the first row returned above.
                If mSUSPDV <> 0 Then
                    command = "INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) VALUES (" & nudIDRacuna.Value & "," & dt.Rows(X)("BrStavke") & ",0," & PoreziID & "," & Replace(finParams.Rows.Item(0)("Osnovica"), ",", ".") & "," & Replace(Porez, ",", ".") & "," & Replace(finParams.Rows.Item(0)("IznosPDV"), ",", ".") & ")"
                    comP.CommandText = command
                    comP.ExecuteNonQuery()
                End If
            Next

            ' Runs once after every line is rewritten.
            command = "UPDATE RacuniG SET BezPoreza=0,PDVOslID=0 where ID=" & nudIDRacuna.Value
            comP.CommandText = command
            comP.ExecuteNonQuery()

            NovaStavka()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_IZRADI_RAČUNA_BEZ_P, My.Resources.BEZ_POREZA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#End Region

    Private Sub txtEAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEAN.TextChanged
        ' A lone "*" is wiped from the EAN box.
        If txtEAN.Text = "*" Then
            txtEAN.Text = Nothing
        End If
    End Sub

End Class
