' Handles the receipts list form's actions: returning a selected receipt to a table, opening its
' detail form to change the payment, playing a stored call recording, and showing the selected
' receipt's items. Most actions first check that the branch is open and a fiscal day is open, and
' check permission through DozvolaOK, before reading RacuniG or RacuniP through SelectResult. Row
' changes in dgvGlave fill DataGridView1 by deferring prikaz_stavaka with BeginInvoke, but only
' after the Shown handler sets form_loaded, so RowEnter events raised while the grid is first
' filled are ignored.
Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    Private Sub btnVratiNaStol_Click(sender As Object, e As EventArgs) Handles btnVratiNaStol.Click
        ' When the Drzava setting is "1" and KasaPrebacena is false, a selected receipt with a
        ' negative Iznos is refused, because only the original receipt may go back to a table.
        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And Not KasaPrebacena Then
            If dgvGlave.SelectedRows.Count > 0 AndAlso dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
                moj_msgbox("ODABRALI STE STORNO RAČUNA !!!" + vbLf + "NA STOL MOŽETE VRATITI SAMO ORIGINALNI RAČUN.", My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return
            End If
        End If


        Dim DatumFiskalizacije As Date
        Dim BrStola As Integer
        Dim provjera As DataTable


        If dgvGlave.RowCount = 0 Or dgvGlave.SelectedRows.Count = 0 Then
            moj_msgbox(My.Resources.ODABERITE_RAČUN, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Only a zero amount is rejected here; a negative amount gets past this check unless the
        ' check above already refused it.
        If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Then
            moj_msgbox(My.Resources.IZNOS_RAČUNA_JE_NULA, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        'provjera jeli MT zatvorena
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.POSLOVNICA_JE_ZATVORENA _
                       , My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' DatumZBO's result is compared with the 1 Jan 2000 sentinel, and equality means no fiscal
        ' day is open; the first assignment is overwritten at once.
        DatumFiskalizacije = DateSerial(2000, 1, 1)
        DatumFiskalizacije = DatumZBO()
        If DatumFiskalizacije = DateSerial(2000, 1, 1) Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Not DozvolaOK(379, myID, True) Then
            Exit Sub
        End If

        provjera = SelectResult("Select PrepaidStatus from RacuniG where ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

        ' Any nonzero PrepaidStatus means the receipt was paid in advance, so it cannot be changed
        ' or returned.
        If provjera.Rows(0).Item("PrepaidStatus") <> 0 Then
            moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_NAPLAĆEN_PRE & vbCrLf & vbCrLf & My.Resources.RAČUN_NE_MOŽETE_MIJENJATI, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(My.Resources.ODABERITE_RAČUN0)
            Exit Sub
        End If

        ' The return flow runs only when VratiNaStolKodStorna is "1"; with any other value the
        ' user is told the function is off.
        If GetSetting(myEXEname, "Param", "VratiNaStolKodStorna", "0") = "1" Then
            If moj_msgbox(My.Resources.ŽELITE_LI_ODABRANI_RAČUN_VRATI, My.Resources.VRATI_NA_STOL, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                BrStola = 0
                ' With the graphical table plan, the receipt ID and the flag "1" are handed to
                ' frmPlanStolova through its labels, that form does the table choice, and this
                ' form closes.
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    frmPlanStolova.lblIDRacuna.Text = dgvGlave.SelectedRows(0).Cells("ID").Value
                    frmPlanStolova.lblVratiNaStol.Text = "1"
                    frmPlanStolova.Show()
                    Me.Close()

                Else
                    ' Otherwise the table number is typed in through frmKolicina.Num, and 0 ends
                    ' the handler without changes.
                    BrStola = frmKolicina.Num(False, My.Resources.UNESITE_BROJ_STOLA0, False, 0D, False, False, False, -1L, -1D, False)
                    If BrStola = 0 Then Exit Sub

                    Dim prov2 As DataTable
                    ' A table counts as free only when Narudzbe has no row for this MT, register
                    ' number and table; for example, an open order on table 5 stops a return to
                    ' table 5.
                    prov2 = SelectResult(" Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & BrStola, False, Nothing)

                    If prov2.Rows.Count > 0 Then
                        Poruka(My.Resources.ODABRANI_STOL_NIJE_PRAZAN)
                        My.Application.DoEvents()
                        Exit Sub
                    End If


                    VratiNaStol(dgvGlave.SelectedRows(0).Cells("ID").Value, BrStola)
                End If
            End If
        Else

            moj_msgbox(My.Resources.FUNKCIJA_NIJE_UPALJENA, My.Resources.VRATI_NA_STOL, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    Private Sub gb_glave_Enter(sender As Object, e As EventArgs) Handles gb_glave.Enter

    End Sub

    Private Sub dgvGlave_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGlave.CellContentClick
        Dim DatumFiskalizacije As Date
        Dim j As Integer
        Dim BrojPozivaT As DataTable
        Dim Provjera As DataTable

        'provjera jeli MT zatvorena
        If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then
            moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.POSLOVNICA_JE_ZATVORENA _
                       , My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If e.RowIndex < 0 Then Exit Sub

        ' Two grid columns react to clicks: "odabir" opens the payment-change detail form and
        ' "play" plays the call recording.
        If dgvGlave.Rows(e.RowIndex).Cells("odabir").ColumnIndex = e.ColumnIndex Then

            ' When myID is 99999999 and myFiskalizirano is true, the click does nothing.
            If (myID = 99999999) And (myFiskalizirano = True) Then Exit Sub

            ' The required permission depends on NacinRada: number 349 when it is "0", 237 for any
            ' other value.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                If Not DozvolaOK(349, myID, True) Then
                    Exit Sub
                End If
            Else
                If Not DozvolaOK(237, myID, True) Then
                    Exit Sub
                End If
            End If

            DatumFiskalizacije = DateSerial(2000, 1, 1)
            DatumFiskalizacije = DatumZBO()
            If DatumFiskalizacije = DateSerial(2000, 1, 1) Then
                moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If


            Provjera = Nothing
            ' The receipt is taken from SelectedRows(0), not from e.RowIndex, and a nonzero Storno
            ' blocks the change.
            Provjera = SelectResult("Select Storno from RacuniG where ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
            If Provjera.Rows(0).Item("Storno") <> 0 Then
                moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_STORNIRAN, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
                Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
                Exit Sub
            End If

            ' If any payment row of the receipt uses a payment type whose MultiPlusCard is True,
            ' the change is refused. With no payment rows, the detail form is not opened.
            BrojPozivaT = SelectResult(" Select VrstePlacanja.Vrsta,VrstePlacanja.MultiPlusCard from RacuniP inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja where RacuniP.ID =" & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)

            If BrojPozivaT.Rows.Count > 0 Then
                For j = 0 To BrojPozivaT.Rows.Count - 1
                    If BrojPozivaT.Rows(j).Item("MultiPlusCard") = True Then
                        moj_msgbox(My.Resources.NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ, My.Resources.PROMJENA_VRSTE_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Next

                ' The receipt ID and the chkFunk state are copied to the detail form before it is
                ' shown, and then this form closes.
                frmMojiRacuni_Detalji_1024.nudIDRacuna.Value = dgvGlave.SelectedRows(0).Cells("ID").Value
                frmMojiRacuni_Detalji_1024.chkFunk.Checked = Me.chkFunk.Checked
                frmMojiRacuni_Detalji_1024.Show()
                Me.Close()
            Else
                moj_msgbox(My.Resources.ZA_ODABRANI_RAČUN_NE_POSTOJI_P, My.Resources.MOJI_RAČUNI, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

        ElseIf dgvGlave.Rows(e.RowIndex).Cells("play").ColumnIndex = e.ColumnIndex Then

            If dgvGlave.RowCount = 0 Then Exit Sub

            Try


                ' A recording plays only when IDPoziva is not empty and PutanjaPozivi is set;
                ' folder P and call ID 123 give P\123.WAV. Any exception raised here is shown in
                ' an error message instead of propagating.
                If dgvGlave.SelectedRows(0).Cells("IDPoziva").Value <> "" Then

                    If Not GetSetting(myEXEname, "Param", "PutanjaPozivi", "") = "" Then


                        WMP.URL = GetSetting(myEXEname, "Param", "PutanjaPozivi", "") & "\" & dgvGlave.SelectedRows(0).Cells("IDPoziva").Value & ".WAV"


                    End If


                End If


            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_PRESLUŠAVANJU_DATOT & vbCrLf & vbCrLf & ex.Message, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub

    Private Sub dgvGlave_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGlave.RowEnter

        If Not form_loaded Then Exit Sub

        ' BeginInvoke queues prikaz_stavaka to run after the current event processing ends, so
        ' SelectedRows can already point at the entered row when the items are loaded.
        Me.BeginInvoke(New MethodInvoker(AddressOf prikaz_stavaka))

    End Sub

    Sub prikaz_stavaka()
        ' Any failure, including no selected row, is swallowed, and the items grid is cleared.
        Try

            ' Items are grouped by article, name, price and discount, and the quantities and
            ' amounts are summed; for example, 2 pieces at 10.00 with a 20 discount give
            ' 2*10*(1-20/100) = 16.00.
            Me.DataGridView1.DataSource = SelectResult("select nazivartikla, sum(kolicina) kol, mpc, popust, sum(kolicina*mpc* (1-popust/100)) iznos from racuniS where id=" & dgvGlave.SelectedRows(0).Cells("id").Value & " group by idartikla,nazivartikla,mpc,popust ", False, Nothing)
            ' Selection is cleared so that no item row appears highlighted after loading.
            Me.DataGridView1.ClearSelection()

        Catch ex As Exception
            Me.DataGridView1.DataSource = Nothing
        End Try

    End Sub


    Private Sub frmMojiRacuni_1024_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Setting form_loaded here enables RowEnter handling, so the items grid starts following
        ' selection changes only after the form has been shown.
        form_loaded = True
    End Sub

End Class
