' Handles keyboard input in a point-of-sale form's barcode box, and rewrites an open bill so that
' it carries no tax. On Enter, typed text is looked up as an article code by trying three lookups
' in turn. Empty text opens a lookup dialog and fills the box with the chosen article's EAN first,
' so the typed-code path then runs on it too. Other keys set the quantity, discard the current
' item, finish, void or leave the bill, open dialogs, read a scale or open the drawer.
' SkiniPorezTRG recalculates each bill line and writes it back through the form's shared
' connection and transaction.
Imports System.Data.SqlClient
Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the pressed key. Most branches hide the price and open-description buttons
    ''' first, so that they only reappear when an Enter lookup shows them again for the new article.
    ''' </summary>
    Private Sub txtEAN_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtEAN.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty box means the article is chosen from a dialog. If an EAN is then written
            ' into the box, the check at the second Enter block also passes. That block repeats
            ' the code lookup and button setup for the same article.
            If Len(txtEAN.Text) = 0 Then
                Me.nudIDArtikla.Value = frmFindPLU.FindPLU(9, 1, 96, "", 93)
                ' FindPLU returns the chosen article ID, and zero means nothing was picked.
                ' Stopping here also skips NovaStavka.
                If Me.nudIDArtikla.Value = 0 Then Exit Sub
                Me.nudKolicinaZbirno.Value = 1
                Dim glavniEAN As Boolean
                glavniEAN = False
                Dim dtEANG As DataTable
                dtEANG = SelectResult("Select * from EAN where IDArtikla=" & Me.nudIDArtikla.Value, False, Nothing)
                ' Prefers the row whose GlavniEAN is True. If no row has it, the first row's EAN
                ' is used. With no EAN rows the box stays empty, so only PripremiStavku runs and
                ' the code lookup below is skipped.
                If dtEANG.Rows.Count > 0 Then
                    For i As Integer = 0 To dtEANG.Rows.Count - 1
                        If dtEANG.Rows(i).Item("GlavniEAN") = True Then
                            Me.txtEAN.Text = dtEANG.Rows(i).Item("EAN")
                            glavniEAN = True
                            Exit For
                        End If
                        glavniEAN = False
                    Next
                    If glavniEAN = False Then Me.txtEAN.Text = dtEANG.Rows(0).Item("EAN")
                End If
                Dim ArtikliVrsta As Integer
                ' Keeps 9 when Artikli has no row for the ID. Only Vrsta 1 shows the price button,
                ' so a missing row hides it.
                ArtikliVrsta = 9

                Dim DtArtikliVrsta As DataTable
                DtArtikliVrsta = SelectResult("Select Vrsta from Artikli where ID=" & Me.nudIDArtikla.Value, False, Nothing)
                If DtArtikliVrsta.Rows.Count > 0 Then
                    ArtikliVrsta = DtArtikliVrsta.Rows(0).Item("Vrsta")
                End If
                Dim Usluga As Boolean
                Usluga = False
                Dim OtvoreniOpis As Boolean
                OtvoreniOpis = False
                Dim dtUsluge As DataTable = Nothing
                dtUsluge = SelectResult("Select DozvoljenUnosCijeneUsluga,OtvoreniOpis from Artikli_Dodatno where IDArtikla=" & Me.nudIDArtikla.Value, False, Nothing)

                ' With no Artikli_Dodatno row, Usluga stays False and btnOtvoreniOpis keeps
                ' whatever visibility it already had.
                If dtUsluge.Rows.Count > 0 Then
                    If dtUsluge.Rows(0).Item("DozvoljenUnosCijeneUsluga") <> 0 Then
                        Usluga = True
                    Else
                        Usluga = False
                    End If
                    If dtUsluge.Rows(0).Item("OtvoreniOpis") = True Then
                        OtvoreniOpis = True
                        btnOtvoreniOpis.Visible = True

                    Else
                        OtvoreniOpis = False
                        btnOtvoreniOpis.Visible = False
                    End If

                End If

                ' For Vrsta 1 the price button is always shown but enabled only when
                ' DozvoljenUnosCijeneUsluga is nonzero. The F2 branch needs both states.
                If ArtikliVrsta = 1 Then
                    If Usluga Then
                        Me.btnUnosCijene.Visible = True
                        Me.btnUnosCijene.Enabled = True
                    Else
                        Me.btnUnosCijene.Visible = True
                        Me.btnUnosCijene.Enabled = False
                    End If
                Else
                    Me.btnUnosCijene.Visible = False

                End If

                PripremiStavku()
            End If

            If Len(txtEAN.Text) > 0 Then
                ' The lookups are tried in order and the first that returns True wins. When all
                ' three fail, the user is told, the buttons are hidden and the item is reset
                ' before leaving.
                If NađiArtikl_EAN() = False Then
                    If NađiArtikl_EANZbirni() = False Then
                        If NađiArtikl_Vaga() = False Then
                            Poruka(My.Resources.NEPOSTOJEĆI_ARTIKL0)
                            Me.btnUnosCijene.Visible = False
                            Me.btnOtvoreniOpis.Visible = False
                            NovaStavka()
                            Exit Sub
                        End If
                    End If
                End If
                Dim ArtikliVrsta As Integer
                ArtikliVrsta = 9
                Dim DtArtikliVrsta As DataTable
                DtArtikliVrsta = SelectResult("Select Vrsta from Artikli where ID=" & Me.nudIDArtikla.Value, False, Nothing)
                If DtArtikliVrsta.Rows.Count > 0 Then
                    ArtikliVrsta = DtArtikliVrsta.Rows(0).Item("Vrsta")
                End If

                If ArtikliVrsta = 1 Then
                    Me.btnUnosCijene.Visible = True
                    Dim dtUsluge As DataTable = SelectResult("Select DozvoljenUnosCijeneUsluga from Artikli_Dodatno where IDArtikla=" & Me.nudIDArtikla.Value, False, Nothing)
                    ' AndAlso keeps row 0 from being read when Artikli_Dodatno has no row for the
                    ' article, and in that case the button stays disabled.
                    Me.btnUnosCijene.Enabled = dtUsluge.Rows.Count > 0 AndAlso dtUsluge.Rows(0).Item("DozvoljenUnosCijeneUsluga") <> 0
                Else
                    Me.btnUnosCijene.Visible = False
                End If

                PripremiStavku()
            End If
            ' Reached on every Enter that did not exit early, after any PripremiStavku calls
            ' above.
            NovaStavka()


        ElseIf e.KeyCode = Keys.Multiply _
                        Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Up _
                        Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Down Then
            ' Multiply and the arrow keys treat the typed number as a quantity. Non-numeric text
            ' is left in the box untouched.
            If IsNumeric(Me.txtEAN.Text) = False Then Exit Sub
            ' Formats to three decimals with group separators in the current culture, for example
            ' 2.5 becomes 2.500 under a period-decimal culture.
            Me.txtKolicina.Text = Format(Convert.ToDecimal(Me.txtEAN.Text), "#,##0.000")
            ' When the FiskalnaBlagajna setting is "1" and KasaPrebacena is False, a quantity
            ' starting with a minus sign is replaced by 1.
            If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") And (KasaPrebacena = False) Then

                If Mid(Me.txtKolicina.Text, 1, 1) = "-" Then
                    Me.txtKolicina.Text = "1"
                End If
            End If

            Me.txtEAN.Text = Nothing
        ElseIf e.KeyCode = Keys.Escape Then
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False
            ČistiPrethodni()
            NovaStavka()
            ' The partner is only cleared when the bill has no rows left after the item is
            ' discarded.
            If Me.dgvKasa.RowCount = 0 Then
                BrisiPartnera()
            End If

        ElseIf e.KeyCode = Keys.End Then
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False
            ' Finishing a bill requires permission 205.
            If DozvolaOK(205, myID, True) = False Then Exit Sub
            ' A zero total blocks finishing unless the DozvoliRacunSNulom setting is not "0". The
            ' box gets focus again so scanning can continue.
            If Convert.ToDecimal(lblIznosRacuna.Text) = 0 Then
                If (GetSetting(myEXEname, "Param", "DozvoliRacunSNulom", "0") = "0") Then
                    Poruka(My.Resources.RAČUN_S_IZNOSOM_NULA_NE_MOŽE_S)
                    My.Application.DoEvents()
                    Me.txtEAN.Select()
                    Exit Sub
                End If
            End If
            ' A Yes/No confirmation is asked only when a partner is set on the bill.
            If Me.nudIDPartnera.Value <> 0 Then
                If moj_msgbox(My.Resources.ŽELITE_LI_ZAVRŠITI_RAČUN, My.Resources.RAČUN, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            PosDisp("", Format(Convert.ToDecimal(lblIznosRacuna.Text), "#,##0.00"), "", "", "UKUPNO              ", False)
            ' The total goes to the second screen only when option 241 reads "1". The customer
            ' display is always updated before KrajRacuna runs.
            If (read_opt(1, 241, False) = "1") Then

                frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = "UKUPNO:"
                frm_2nd_screen_800_480_prodaja.lblIznos.Text = Format(Convert.ToDecimal(lblIznosRacuna.Text), "#,##0.00")
            End If

            KrajRacuna()
        ElseIf e.KeyCode = Keys.F5 Then
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False
            ' The pending item is saved first. The form only closes to the menu when the bill then
            ' has no rows.
            SpremiPrethodni()
            NovaStavka()
            If Me.dgvKasa.RowCount > 0 Then Exit Sub
            BrisiPartnera()
            frmIzbornik.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F6 Then
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False
            ' F6 works only on an empty bill and with permission 202.
            If Me.dgvKasa.RowCount > 0 Then Exit Sub
            If DozvolaOK(202, myID, True) = False Then Exit Sub
            BrisiPartnera()
            ČistiPrethodni()
            R1_ZaZadnjiRačun()
            NovaStavka()
        ElseIf e.KeyCode = Keys.F7 Then
            btnPribroji_Click(sender, e)
        ElseIf e.KeyCode = Keys.F8 Then
            ' F8 needs a prepared item, so it does nothing while nudPR_IDArtikla is zero.
            If Me.nudPR_IDArtikla.Value = 0 Then Exit Sub
            With frmPopustTRG
                .lblKolicina.Text = Me.txtPrKolicina.Text
                .lblMPC.Text = Me.lblPrMPC.Text
                .lblNazivArtikla.Text = Me.lblPR_Naziv.Text
                .nudIDPartnera.Value = Me.nudIDPartnera.Value
                .nudRabatPartnera.Value = Me.nudPopust.Value
                .ShowDialog()
            End With
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 is accepted only when the Enter lookup left the price button both visible and
            ' enabled, and an item is prepared.
            If Not Me.btnUnosCijene.Visible = True Then Exit Sub
            If Not Me.btnUnosCijene.Enabled = True Then Exit Sub
            If Me.nudPR_IDArtikla.Value = 0 Then Exit Sub
            With frmUnosCijeneUsluga
                .nudCijena.Value = Me.lblPrMPC.Text
                .lblNazivArtikla.Text = Me.lblPR_Naziv.Text
                .ShowDialog()
            End With
        ElseIf Control.ModifierKeys And Keys.Control And e.KeyCode = Keys.A Then
            If Not Me.btnOtvoreniOpis.Visible = True Then Exit Sub
            If Not Me.btnOtvoreniOpis.Enabled = True Then Exit Sub
            Me.txtEAN.Select()
            ' The pending item is saved before the note dialog opens. The dialog then targets the
            ' last row, numbered by dgvKasa.RowCount, of the current bill.
            SpremiPrethodni()
            NovaStavka()
            If Me.dgvKasa.RowCount > 0 Then
                With frmNapomenaTrg
                    .lblTekst.Text = My.Resources.DODATNI_OPIS_ARTIKLA
                    .btnOdustani.Enabled = True
                    .nudIDRacuna.Value = Me.nudIDRacuna.Value
                    .nudBrStavke.Value = Me.dgvKasa.RowCount
                    .chkOtvoreniOpis.Checked = True
                    .ShowDialog()
                End With
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If Me.btnUzmiSVage.Visible = True Then
                Me.txtEAN.Select()
                ' Reads the scale on the port from the PortVage setting, with COM1 when the
                ' setting is absent.
                FunkUzmiSVage(GetSetting(myEXEname, "Param", "PortVage", "COM1"))
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            ' Voiding needs permission 203. Saving the pending item first means an item typed but
            ' not yet added is counted when checking for an empty bill.
            If DozvolaOK(203, myID, True) = False Then Exit Sub
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False
            SpremiPrethodni()
            NovaStavka()
            If Me.dgvKasa.RowCount = 0 Then
                Exit Sub
            End If

            If moj_msgbox(My.Resources.ŽELITE_LI_PONIŠTITI_CIJELI_RAČ, My.Resources.Poništenje_računa, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Exit Sub
            End If
            BrisiPartnera()
            PoništiRačun()
            ' The partner ID is reset and the customer display cleared after the void.
            Me.nudIDPartnera.Value = 0
            PosDisp("", "", "", "", "", False)
        ElseIf e.KeyCode = Keys.F11 Then
            If DozvolaOK(204, myID, True) = False Then Exit Sub

            ' The drawer sequence is sent only when OtvaranjeLadiceNakonIspisa is "1", which is
            ' also the default when the setting is absent.
            If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
                POSIspis(modPOSIspisi.ESC2String(myPrinter.ESCLadica), False, "")
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            btnNapomena_Click(sender, e)
        ElseIf e.KeyCode = Keys.F9 And btnVirman.Visible = True Then
            btnVirman_Click(sender, e)
        ElseIf e.KeyCode = Keys.F12 Then
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False
            frmIzbornik.Show()
            Me.Close()
        ElseIf Control.ModifierKeys And Keys.Control And e.KeyCode = Keys.O Then
            ' Ctrl+O and Ctrl+Z act only while their matching buttons are visible.
            If Me.btnBezPoreza.Visible = False Then Exit Sub
            BezPorezaTRG()
        ElseIf Control.ModifierKeys And Keys.Control And e.KeyCode = Keys.Z Then
            If Me.btnZalihaUdaljeno.Visible = False Then Exit Sub
            frmZalihaNaUdaljenimLokacijama.ShowDialog()
        End If


    End Sub
    ''' <summary>
    ''' Recomputes each line of the current bill and stores PDVOslID on the bill header. Lines are
    ''' read with both the line and header discounts so that prices can be rebuilt per line.
    ''' </summary>
    Public Sub SkiniPorezTRG(ByVal PDVOslID As Integer)
        Dim UkupanPorez As Decimal
        UkupanPorez = 0
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim dt3 As DataTable = Nothing

        ' The command is bound to myConnection and mTransaction, so every UPDATE and DELETE below
        ' runs in that transaction. No commit or rollback happens in this method.
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Try
            dt1 = SelectResult(" Select RacuniS.Brstavke, RacuniS.IDArtikla,RacuniS.Kolicina,RacuniS.MPC, RacuniS.Popust as PopustS, RacuniG.Popust as PopustG,RacuniS.Ambalaza from RacuniS inner join RacuniG on RacuniS.ID = RacuniG.ID where RacuniG.ID=" & Me.nudIDRacuna.Value & " order by BrStavke", False, Nothing)
            ' A bill with no lines is left completely unchanged, including its header flags.
            If dt1.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim Stopa As Decimal
            Dim query As String
            Dim mbfor As Integer
            Dim NewMPC As Decimal
            Dim NewIznos As Decimal
            Dim dt0 As DataTable
            Dim Ambalaza As Decimal
            Dim ostalo As Decimal

            For mbfor = 0 To dt1.Rows.Count - 1
                NewMPC = 0
                Stopa = 0

                query = " select Stopa,Artikli.Ambalaza from PoreziPDV inner join Artikli on Artikli.Porez = PoreziPDV.ID where Artikli.ID=" & dt1.Rows(mbfor).Item("IDArtikla")
                dt2 = SelectResult(query, False, Nothing)
                ' When the article has no tax row, Stopa stays 0 for this line.
                If dt2.Rows.Count > 0 Then
                    Stopa = dt2.Rows(0).Item("Stopa")
                    Ambalaza = dt2.Rows(0).Item("Ambalaza")
                End If
                NewIznos = 0
                ostalo = 0
                ' dt0 supplies both the new MPC basis and IznosKodOsl for the line. It uses the
                ' line's stored quantity, price, Ambalaza and both discounts.
                dt0 = mIzracunajFinParametre(dt1.Rows(mbfor).Item("Kolicina"), dt1.Rows(mbfor).Item("MPC"), dt1.Rows(mbfor).Item("Ambalaza"), Stopa, 0, dt1.Rows(mbfor).Item("PopustS"), dt1.Rows(mbfor).Item("PopustG"), IIf(mSUSPDV = 0, False, True), True, True)
                ' Rebuilds the unit price before the line discount so that the stored line
                ' discount still applies on top of it. For example, if the calculated MPC is 90.00
                ' and PopustS is 10, then 90.00 / 0.90 = 100.00. A PopustS of 100 would make the
                ' divisor zero, so that price is calculated with no line discount instead.
                If dt1.Rows(mbfor).Item("PopustS") = 100 Then
                    NewMPC = Math.Round(mIzracunajFinParametre(dt1.Rows(mbfor).Item("Kolicina"), dt1.Rows(mbfor).Item("MPC"), dt1.Rows(mbfor).Item("Ambalaza"), Stopa, 0, 0, dt1.Rows(mbfor).Item("PopustG"), IIf(mSUSPDV = 0, False, True), True, True).Rows(0).Item("MPC"), 2, MidpointRounding.AwayFromZero)
                Else
                    NewMPC = Math.Round(dt0.Rows(0).Item("MPC") / (1 - (dt1.Rows(mbfor).Item("PopustS") / 100)), 2, MidpointRounding.AwayFromZero)
                End If
                ' The stored line amount comes from the same calculation as the price, so the two
                ' stay consistent.
                NewIznos = dt0.Rows(0).Item("IznosKodOsl")
                query = ""
                ' Commas are replaced with periods so that SQL reads the decimals, for example
                ' 12,50 becomes 12.50 under a comma-decimal culture.
                query = " UPDATE RacuniS SET MPC=" & Replace(NewMPC, ",", ".") & ","
                query = query & " Iznos=" & Replace(NewIznos, ",", ".") & ","
                query = query & " PDVStopa=" & Replace(Stopa, ",", ".")
                ' A line is matched by bill ID, article and line number together, so repeated
                ' articles on one bill are updated separately.
                query = query & " where ID=" & Me.nudIDRacuna.Value
                query = query & " and IDArtikla=" & dt1.Rows(mbfor).Item("IDArtikla")
                query = query & " and BrStavke=" & dt1.Rows(mbfor).Item("BrStavke")


                cmd.CommandText = query
                cmd.ExecuteNonQuery()
            Next
            ' The bill's tax breakdown rows are removed, because the bill no longer carries tax.
            query = "DELETE FROM RacuniPorezi where ID=" & Me.nudIDRacuna.Value
            cmd.CommandText = query
            cmd.ExecuteNonQuery()

            query = "UPDATE RacuniG SET BezPoreza=1,PDVOslID=" & PDVOslID & " where ID=" & Me.nudIDRacuna.Value
            cmd.CommandText = query
            cmd.ExecuteNonQuery()
            NovaStavka()
        Catch ex As Exception
            ' Any exception shows one error message, and statements already executed are not
            ' undone here.
            moj_msgbox(My.Resources.GREŠKA_PRI_IZRADI_RAČUNA_BEZ_P, My.Resources.BEZ_POREZA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
