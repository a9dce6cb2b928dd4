' Handles per-line actions and timers on the point-of-sale form: marking bill lines as free with a
' shared discount, cancelling a line, finishing a receipt without tax, and buttons that open
' helper dialogs. Bill data lives in RacuniG, RacuniS, RacuniPorezi and RacuniIdent, keyed by the
' bill ID in nudIDRacuna and the line number BrStavke. After a database change, dgvKasa is rebound
' and lblIznosRacuna recomputed. Commands run on the shared myConnection and mTransaction. Timer2
' polls for arrived data and shows btnPodaci1, while Timer3 and Timer4 hand control to each other
' to make that button blink.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Net.Dns
Imports System.Printing
Imports System.ServiceProcess
Imports System.Web.Script.Serialization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    Public Delegate Sub StringSubPointer(ByVal Buffer As String)

    ''' <summary>
    ''' Sets one line's Gratis flag. Once at least two lines of the bill are gratis, every gratis
    ''' line gets the same percent discount: the lowest MPC divided by the sum of Kolicina*MPC over
    ''' gratis lines. Example: gratis lines MPC 10 and MPC 30, quantity 1 each, give 10/40*100 =
    ''' 25%, so Iznos becomes 7.50 and 22.50, a total of 30, which is the cheaper item taken off.
    ''' </summary>
    Private Sub OznaciGratis(ByVal Oznaci As Boolean, ByVal ID As Long, ByVal BrStavke As Integer)

        Dim myQuery As String = ""
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim myDataTable As DataTable = Nothing

        Try
            myQuery = "UPDATE RacuniS SET Gratis=" & IIf(Oznaci, 1, 0) & " where ID=" & ID & " and BrStavke=" & BrStavke
            myCommand.CommandText = myQuery
            myCommand.ExecuteNonQuery()
            ' The HAVING clause returns no row when fewer than two lines are gratis, which sends
            ' control to the Else branch.
            myDataTable = SelectResult(" Select isnull(((MIN(MPC)/(SUM(Kolicina*MPC)))*100),0) as Popust from RacuniS where ID=" & ID & " and Gratis=1 group by Gratis having COUNT (Gratis) >=2", False, Nothing)
            If myDataTable.Rows.Count > 0 Then
                ' The discount is formatted with the current culture, which may use a decimal
                ' comma, so commas are replaced to give a SQL numeric literal.
                myQuery = "UPDATE RacuniS SET Popust=" & Replace(myDataTable.Rows(0).Item("Popust"), ",", ".") & ", Iznos=(kolicina*mpc)*(1-(" & Replace(myDataTable.Rows(0).Item("Popust"), ",", ".") _
                    & ")/100) where ID=" & ID & " and Gratis=1"

                myCommand.CommandText = myQuery
                myCommand.ExecuteNonQuery()
                ' When unmarking, this line's flag was already cleared by the first update, so the
                ' group update skipped it; its own discount is reset here.
                If Not Oznaci Then
                    myQuery = "UPDATE RacuniS SET Popust=0, Iznos=(kolicina*mpc) where ID=" & ID & " and BrStavke=" & BrStavke
                    myCommand.CommandText = myQuery
                    myCommand.ExecuteNonQuery()
                End If
            Else
                ' With fewer than two gratis lines, unmarking clears the discount on the unmarked
                ' line and on any single gratis line left. Marking a first gratis line changes no
                ' amounts until a second one is marked.
                If Not Oznaci Then
                    myQuery = "UPDATE RacuniS SET Popust=0, Iznos=(kolicina*mpc) where ID=" & ID & " and BrStavke=" & BrStavke
                    myCommand.CommandText = myQuery
                    myCommand.ExecuteNonQuery()
                    myQuery = "UPDATE RacuniS SET Popust=0, Iznos=(kolicina*mpc) where ID=" & ID & " and Gratis=1"
                    myCommand.CommandText = myQuery
                    myCommand.ExecuteNonQuery()
                End If
            End If
            Try
                myDataTable = SelectResult("SELECT ID, BrStavke, IDArtikla, Vrsta, Kolicina, NC, MPC, Popust, Ambalaza, NazivArtikla, Iznos, Gratis FROM RacuniS" & _
                     " WHERE ID = " & nudIDRacuna.Value & " ORDER BY BrStavke ", False, Nothing)

                dgvKasa.DataSource = myDataTable
                Dim Iznos As Decimal
                ' The amount in lblPrIznos is added to the saved lines' sum. Non-numeric text
                ' counts as zero.
                If Not IsNumeric(lblPrIznos.Text) Then
                    Iznos = 0
                Else
                    Iznos = Convert.ToDecimal(lblPrIznos.Text)
                End If

                myDataTable = SelectResult("SELECT SUM(RacuniS.Iznos) AS Iznos FROM RacuniG INNER JOIN " & _
                 " RacuniS ON RacuniG.ID = RacuniS.ID WHERE (RacuniG.ID = " & nudIDRacuna.Value & ")", False, Nothing)
                ' SUM over a bill with no lines returns NULL, so only the lblPrIznos amount is
                ' shown.
                If IsDBNull(myDataTable.Rows(0).Item("Iznos")) Then
                    Me.lblIznosRacuna.Text = Format(Iznos, "#,##0.00")
                Else
                    Me.lblIznosRacuna.Text = Format(Iznos + myDataTable.Rows(0).Item("Iznos"), "#,##0.00")
                End If
                myDataTable = Nothing

            Catch ex As Exception
            End Try
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_OZNAČAVANJU_STAVKE_ & vbNewLine & vbNewLine & ex.Message, "SmartPOS TRG", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    Private Sub PonistiStavku(ByVal mBrStavke As Integer)
        ' An ID of 0 means no bill is open, so there is nothing to delete.
        If nudIDRacuna.Value = 0 Then Exit Sub
        Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)

        Try
            mTransaction = myConnection.BeginTransaction
            ' The command was built with the previous transaction value, so it must be pointed at
            ' the new one before executing.
            myCommand.Transaction = mTransaction

            If dgvKasa.RowCount = 1 Then
                myCommand.CommandText = "DELETE FROM RacuniIdent WHERE ID=" & nudIDRacuna.Value & " and BrStavke=" & mBrStavke
                myCommand.ExecuteNonQuery()

                myCommand.CommandText = "DELETE FROM RacuniPorezi WHERE ID=" & nudIDRacuna.Value & " and BrStavke=" & mBrStavke
                myCommand.ExecuteNonQuery()

                myCommand.CommandText = "DELETE FROM RacuniS WHERE ID=" & nudIDRacuna.Value & " and BrStavke=" & mBrStavke
                myCommand.ExecuteNonQuery()

                myCommand.CommandText = "DELETE FROM RacuniG WHERE ID=" & nudIDRacuna.Value
                myCommand.ExecuteNonQuery()

                nudIDRacuna.Value = 0
            Else
                myCommand.CommandText = "DELETE FROM RacuniIdent WHERE ID=" & nudIDRacuna.Value & " and BrStavke=" & mBrStavke
                myCommand.ExecuteNonQuery()

                myCommand.CommandText = "DELETE FROM RacuniPorezi WHERE ID=" & nudIDRacuna.Value & " and BrStavke=" & mBrStavke
                myCommand.ExecuteNonQuery()

                ' The four statements run as one batch. The renumbering threshold is read from the
                ' grid's selected row, and the last statement uses the @ID and @BrStavke
                ' parameters.
                myCommand.CommandText = "DELETE FROM RacuniS WHERE ID=" & nudIDRacuna.Value & " and BrStavke=" & mBrStavke & _
                    ";" & "UPDATE RacuniS set BrStavke=BrStavke-1 where ID=" & _
                    nudIDRacuna.Value & " and BrStavke >" & dgvKasa.SelectedRows(0).Cells("BrStavke").Value & ";" & "UPDATE RacuniPorezi set BrStavke=BrStavke-1 " & _
                     "where ID=" & nudIDRacuna.Value & " and BrStavke >" & dgvKasa.SelectedRows(0).Cells("BrStavke").Value & ";" & _
                     "UPDATE RacuniIdent set BrStavke=BrStavke-1 where ID=@ID and BrStavke >@BrStavke"
                myCommand.Parameters.AddWithValue("@ID", nudIDRacuna.Value)
                myCommand.Parameters.AddWithValue("@BrStavke", dgvKasa.SelectedRows(0).Cells("BrStavke").Value)

                myCommand.ExecuteNonQuery()

            End If


            mTransaction.Commit()
            ' Clearing the field after commit leaves no open transaction for later commands on the
            ' shared connection.
            mTransaction = Nothing

            ' NovaStavka runs only after a successful commit.
            Call NovaStavka()

        Catch ex As Exception
            ' Rollback undoes every delete and renumber in the batch, so the bill stays as it was
            ' before the attempt.
            mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(My.Resources.GREŠKA_PRI_PONIŠTENJU_STAVKE_R, My.Resources.Poništenje_stavke_računa, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Polls imaPristiglihPodataka. When data is present, it shows the button and starts the blink
    ''' cycle; otherwise it hides the button and stops the cycle.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If imaPristiglihPodataka(False) = True Then
            btnPodaci1.Visible = True
            Timer3.Enabled = True

        Else
            btnPodaci1.Visible = False
            Timer3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Timer3 and Timer4 each set one color pair, disable themselves and enable the other, so the
    ''' button alternates colors at the timers' intervals. The visibility check ends the cycle once
    ''' the button is hidden.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        If Not btnPodaci1.Visible = True Then Exit Sub
        btnPodaci1.BackColor = Color.MidnightBlue
        btnPodaci1.ForeColor = Color.Gold
        Timer3.Enabled = False
        Timer4.Enabled = True
    End Sub

    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        If Not btnPodaci1.Visible = True Then Exit Sub
        btnPodaci1.BackColor = Color.Gold
        btnPodaci1.ForeColor = Color.MidnightBlue
        Timer4.Enabled = False
        Timer3.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the menu form and closes this one.
    ''' </summary>
    Private Sub btnPodaci1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPodaci1.Click
        frmIzbornik.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focus returns to txtEAN first so scanning continues after the dialog. Without a current
    ''' item, no dialog opens.
    ''' </summary>
    Private Sub btnUnosCijene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnosCijene.Click
        txtEAN.Select()
        If nudPR_IDArtikla.Value = 0 Then
            Exit Sub
        End If


        ' Prefills the price dialog with the current item's MPC and name.
        frmUnosCijeneUsluga.nudCijena.Value = lblPrMPC.Text
        frmUnosCijeneUsluga.lblNazivArtikla.Text = lblPR_Naziv.Text

        frmUnosCijeneUsluga.ShowDialog()
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        txtEAN.Clear()

        ' Starts the EAN box with a minus sign, so the next entry typed there begins with it.
        txtEAN.Text = "-"
        txtEAN.Focus()
    End Sub


    Private Sub btnZalihaUdaljeno_Click(sender As Object, e As EventArgs) Handles btnZalihaUdaljeno.Click
        frmZalihaNaUdaljenimLokacijama.ShowDialog()
    End Sub

    Private Sub dgvKasa_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKasa.CellContentClick

        If e.ColumnIndex <> 11 Then Exit Sub 'OVO NIJE GRATIS KOLONA
        ' Toggling gratis from the grid is allowed only when the 11Gratis setting under Param is
        ' "1".
        If GetSetting(myEXEname, "Param", "11Gratis", "0") = "1" Then
            If dgvKasa.RowCount > 0 Then
                Dim i As Integer
                ' Each row whose Gratis cell is selected is flipped in the grid, and the change is
                ' written through OznaciGratis, which then rebinds the grid.
                For i = 0 To dgvKasa.Rows.Count - 1
                    If dgvKasa.Rows(i).Cells("Gratis").Selected = True Then
                        If dgvKasa.Rows(i).Cells("Gratis").Value = False Then
                            dgvKasa.Rows(i).Cells("Gratis").Value = True
                            OznaciGratis(True, dgvKasa.Rows(i).Cells("ID").Value, dgvKasa.Rows(i).Cells("BrStavke").Value)
                        Else
                            dgvKasa.Rows(i).Cells("Gratis").Value = False
                            OznaciGratis(False, dgvKasa.Rows(i).Cells("ID").Value, dgvKasa.Rows(i).Cells("BrStavke").Value)
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub gbZaglavlje_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbZaglavlje.Enter

    End Sub

    Private Sub btnBezPoreza_Click(sender As Object, e As EventArgs) Handles btnBezPoreza.Click
        BezPorezaTRG()
    End Sub


    ''' <summary>
    ''' Toggles tax-free mode through the button Tag ("0" off, "1" on, grey). When on, it asks
    ''' frmFindPDVOslobodjenja for an exemption: -1 means no exemption data, and the user may go on
    ''' without one; 0 means none was chosen, so the method stops. It then removes tax with
    ''' SkiniPorezTRG and finishes the receipt.
    ''' </summary>
    Private Sub BezPorezaTRG()
        txtEAN.Select()
        ' The permission to finish a receipt is checked first, so a refusal leaves the receipt as it was.
        If DozvolaOK(205, myID, True) = False Then
            Exit Sub
        End If
        Dim ImaOslobodjenja As Integer = 0
        Select Case btnBezPoreza.Tag
            Case "0"
                btnBezPoreza.Tag = "1"
                btnBezPoreza.BackColor = Color.Gray

            Case "1"
                btnBezPoreza.Tag = "0"
                btnBezPoreza.BackColor = Color.Transparent
        End Select
        ' SpremiPrethodni runs before tax is removed.
        SpremiPrethodni()
        ImaOslobodjenja = 0
        If btnBezPoreza.Tag <> "0" Then
            frmFindPDVOslobodjenja.lblTekstRacun.Text = ""
            ImaOslobodjenja = frmFindPDVOslobodjenja.FindPDVOslobodjenja
            If ImaOslobodjenja = -1 Then
                If moj_msgbox(My.Resources.PODACI_PDV_OSLOBOĐENJA_NISU_PO & vbNewLine & vbNewLine & My.Resources.ŽELITE_LI_ZAKLJUČITI_RAČUN_BEZ, My.Resources.NAPOMENA_OSLOBOĐENJA_PDV_A_NA_, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = vbNo Then
                    btnBezPoreza.Tag = 0
                    Exit Sub
                End If
            End If
            ' For an Integer, Nothing equals 0, so this catches "no exemption chosen". A -1 that
            ' the user accepted passes this check.
            If ImaOslobodjenja = Nothing Then
                moj_msgbox(My.Resources.ODABERITE_PORUKU_PDV_OSLOBOĐEN, My.Resources.NAPOMENA_OSLOBOĐENJA_PDV_A_NA_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                btnBezPoreza.Tag = 0
                Exit Sub
            End If
        End If
        Call SkiniPorezTRG(ImaOslobodjenja)
        txtEAN.Select()

        ' A zero total cannot be finished, so tax-free mode is switched back off and the receipt
        ' stays open.
        If Convert.ToDecimal(lblIznosRacuna.Text) = 0 Then
            Poruka(My.Resources.RAČUN_S_IZNOSOM_NULA_NE_MOŽE_S)
            My.Application.DoEvents()
            btnBezPoreza.Tag = "0"
            btnBezPoreza.BackColor = Color.Transparent
            txtEAN.Select()
        Else
            ' Confirmation is asked only when a partner is set. Answering No leaves the receipt
            ' open with tax already removed.
            If Not nudIDPartnera.Value = 0 Then
                If moj_msgbox(My.Resources.ŽELITE_LI_ZAVRŠITI_RAČUN, My.Resources.RAČUN, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
                    = vbNo Then
                    Exit Sub
                End If
            End If

            Call KrajRacuna()

            ' After the receipt is finished, the whole-bill discount is reset for the next
            ' receipt.
            nudPopustCijeliRacun.Value = 0
        End If

    End Sub

    Private Sub gbIznos_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbIznos.Enter

    End Sub

    Private Sub btnParagon_Click(sender As Object, e As EventArgs) Handles btnParagon.Click
        ' The Paragon dialog opens only on an empty bill and only when myFiskalizirano is set.
        If dgvKasa.Rows.Count = 0 Then
            If myFiskalizirano = True Then
                txtEAN.Select()
                frmParagonBlok.ShowDialog()
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub btnOtvoreniOpis_Click(sender As Object, e As EventArgs) Handles btnOtvoreniOpis.Click
        txtEAN.Select()
        Try
            ' Pending entry is saved first, so the note attaches to the last saved line. RowCount
            ' is used as its BrStavke, which depends on lines being numbered 1..n, as
            ' PonistiStavku keeps them. Any error is ignored.
            SpremiPrethodni()
            NovaStavka()
            If Me.dgvKasa.RowCount > 0 Then

                With frmNapomenaTrg
                    .lblTekst.Text = My.Resources.DODATNI_OPIS_ARTIKLA
                    .btnOdustani.Enabled = True
                    .nudIDRacuna.Value = nudIDRacuna.Value
                    .nudBrStavke.Value = dgvKasa.RowCount
                    .chkOtvoreniOpis.Checked = True
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnUzmiSVage_Click(sender As Object, e As EventArgs) Handles btnUzmiSVage.Click
        txtEAN.Select()

        ' The scale port comes from the PortVage setting, with COM1 as the default.
        FunkUzmiSVage(GetSetting(myEXEname, "Param", "PortVage", "COM1"))


    End Sub

    Private Sub gbStavka_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbStavka.Enter

    End Sub
End Class
