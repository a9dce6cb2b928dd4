' Charges the open table's order to a prepaid card at the till, or stops with a message if the
' terminal, its settings or the card do not allow it. The card number comes from an input dialog,
' and prepaid_transakcija returns the card's status, balance (SaldoNow) and three discount
' percentages. For a valid card the discounts are written to the eligible Narudzbe rows and to
' narudzbe_popusti, the total is recomputed, and then the bill is paid with naplati_sve. When the
' balance is short, a dialog chooses between cancelling and paying without the prepaid discount.
' Most paths then refresh the customer display and move to the next screen chosen by the settings.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a fixed order, and each failed one exits before anything is written: country
    ''' setting, version, empty grid, internal till number, then the card. Only the cancel branch
    ''' and exceptions leave without switching screens.
    ''' </summary>
    Private Sub FunkPrepaidNaplata()
        ' Runs only when the Drzava setting is "0", its default.
        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" Then
            Exit Sub
        End If

        ' Application.Exit returns to the caller rather than stopping at once, so the Exit Sub
        ' after it keeps the charge from going ahead while the application closes.
        If PostojiNovaVerzija() = True Then
            moj_msgbox(My.Resources.POSTOJI_RAZLIČITA_VERZIJA_KASE + vbCrLf + vbCrLf + My.Resources.APLIKACIJA_ĆE_SE_UGASITI0 + vbCrLf + vbCrLf + My.Resources.MOLIM_VAS_POKRENITE_KASU_PONOV, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Application.Exit()
            Exit Sub
        End If

        ' Nothing is charged for an empty order grid.
        If dgvKasaUgo.RowCount = 0 Then
            Poruka(My.Resources.NEMA_STAVAKA_ZA_NAPLATU)
            My.Application.DoEvents()
            Exit Sub
        End If

        Try
            ' With Prepaid on, BrKaseInt has to match a Kase row for this MT that is marked as an
            ' internal till (InternaBlagajna=1). Matching only a normal till, or no row at all,
            ' stops the payment with a message that shows the current number.
            If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then
                Dim dt_brkase9 As DataTable = Nothing

                ' A row found here means the configured internal number belongs to an ordinary
                ' till.
                dt_brkase9 = SelectResult("Select BrKase from Kase where MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and BrKase=" + GetSetting(myEXEname, "Param", "BrKaseInt", "0") + " and InternaBlagajna=0")

                If dt_brkase9.Rows.Count > 0 Then
                    poruka_radim(True)
                    moj_msgbox(My.Resources.BROJ_INTERNE_KASE_NE_SMIJE_BIT + vbCrLf + My.Resources.TRENUTNI_BROJ_INTERNE_KASE + GetSetting(myEXEname, "Param", "BrKaseInt", "0"), "Postavke", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' No row here means the number is not defined as an internal till for this MT.
                dt_brkase9 = SelectResult("Select BrKase from Kase where MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and BrKase=" + GetSetting(myEXEname, "Param", "BrKaseInt", "0") + " and InternaBlagajna=1")
                If dt_brkase9.Rows.Count = 0 Then
                    poruka_radim(True)
                    moj_msgbox(My.Resources.BROJ_INTERNE_KASE_NIJE_DEFINIR + vbCrLf + My.Resources.TRENUTNI_BROJ_INTERNE_KASE + GetSetting(myEXEname, "Param", "BrKaseInt", "0"), My.Resources.Postavke, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            poruka_radim(True)
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_BROJA_INTE + ex.Message, My.Resources.Postavke, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' This check runs whether or not Prepaid is on, and after the database checks. With
        ' Prepaid on and BrKaseInt left at "0", the queries above run first, and one of their
        ' messages can appear before this one.
        If GetSetting(myEXEname, "Param", "BrKaseInt", "0") = "0" Then
            moj_msgbox(My.Resources.POSTAVITE_BROJ_INTERNE_KASE, My.Resources.PAŽNJA3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Dim iznos_za_naplatu As String = lblIznos.Text
            ' The "present card" prompt goes to the pole display and, when option 241 is set, to
            ' the second screen label.
            PosDisp("", "", "", "", My.Resources.PRISLONITE_KARTICU)
            If read_opt(1, 241) = "1" Then
                frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.PRISLONITE_KARTICU

            End If




            Dim dtPREPAIDrn As DataTable = Nothing
            Dim RC_NUM_Maestro As String = ""
            ' An empty result means the dialog was closed without a number. The block below then
            ' puts the total back on the pole display and leaves without contacting the card
            ' system.
            RC_NUM_Maestro = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, False)

            If read_opt(1, 242) = "1" Then 'RFID cita magnetnu traku, tako da je prvih 6 znamenkai potrebno maknuti iz 
                RC_NUM_Maestro = RFIDConvert(RC_NUM_Maestro)
            End If


            ' Len is 0 for both an empty string and Nothing, so either one ends here.
            If Len(RC_NUM_Maestro) = 0 Then
                PosDisp("", lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c))
                Exit Sub
            End If

            ' The "working" message stays up during the card call. The same call with True, made
            ' before the message boxes and at the end, is the counterpart that clears it.
            poruka_radim(False, "", "")

            My.Application.DoEvents()

            ' The same label amount is passed twice, once as the value and once as the last
            ' argument. The 2 and True are passed exactly as shown.
            dtPREPAIDrn = prepaid_transakcija(RC_NUM_Maestro, 2,
                                              myName,
                                              CDbl(lblIznos.Text), "", "", True, CDbl(lblIznos.Text))

            ' If _ukljuciti_poseban_popust is -1 once the card call returns, it is reset to 0 and
            ' the throw sends control to the outer handler. That handler shows the error and skips
            ' the status handling, the display refresh and the screen change.
            If _ukljuciti_poseban_popust = -1 Then  'poseban popust je ukljucen
                _ukljuciti_poseban_popust = 0
                Throw New Exception("Prepaid naplata otkazana !")
            End If


            ' A Nothing result counts as a failed check: it shows the generic prepaid error and
            ' then continues to the display refresh and the screen change like the other statuses.
            If Not IsNothing(dtPREPAIDrn) Then


                ' Only row 0 is read. Its Status picks the branch: 1 pays, 2, 3, 4 and 6 each show
                ' their own message, and any other value shows nothing before the common ending.
                If dtPREPAIDrn.Rows(0).Item("Status") = 1 Then

                    ' Any failure inside this block goes to the outer handler, which shows the
                    ' error, so the balance check and the charge below do not run.
                    Try
                        Dim update_query_naplata As String = ""
                        Dim command_naplati_sve As SqlCommand
                        ' Every write in this method goes through a command bound to the shared
                        ' myConnection and mTransaction.
                        command_naplati_sve = New SqlCommand("", myConnection, mTransaction)

                        Dim izn_naplate As Decimal
                        izn_naplate = CDec(lblIznos.Text)

                        Dim izn_popust As Decimal = 0
                        Dim popust1, popust2, popust3 As Decimal
                        ' PopustLoyality, PopustPrepaid and PopustSpecial are read as percentages.
                        ' The formula below uses 100 - p for each of them.
                        popust1 = CDec(dtPREPAIDrn.Rows(0).Item("PopustLoyality"))
                        popust2 = CDec(dtPREPAIDrn.Rows(0).Item("PopustPrepaid"))
                        popust3 = CDec(dtPREPAIDrn.Rows(0).Item("PopustSpecial"))


                        ' Combines the three discounts multiplicatively, not by adding them. For
                        ' example, prepaid 5, loyalty 10 and special 0 give 1 - 0.95 * 0.90 * 1.00
                        ' = 0.145, so Popust is 14.5. The decimal comma from the culture-formatted
                        ' number is swapped for a dot so SQL reads it as a decimal. Only rows with
                        ' VrstaCijene 1 to 5 that are not ID_HH or ZendalioCombo items get the
                        ' discount.
                        update_query_naplata = "UPDATE Narudzbe SET Popust=" + _
                        Replace((1 - (((100 - popust2) / 100) * ((100 - popust1) / 100)) * ((100 - popust3) / 100)) * 100, ",", ".") + " Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "


                        command_naplati_sve.CommandText = update_query_naplata
                        command_naplati_sve.ExecuteNonQuery()

                        ' The old breakdown rows for the eligible lines are deleted before the new
                        ' ones are inserted, so repeated attempts on the same table do not pile up
                        ' duplicates.
                        update_query_naplata = " delete from narudzbe_popusti where id in (select id from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0) "
                        command_naplati_sve.CommandText = update_query_naplata
                        command_naplati_sve.ExecuteNonQuery()

                        ' Each non-zero discount gets one narudzbe_popusti row per eligible line.
                        ' Kind 1 holds PopustPrepaid, kind 2 PopustLoyality and kind 3
                        ' PopustSpecial. A zero discount gets no row.
                        If Not (popust2 = 0) Then
                            command_naplati_sve.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,1," + Replace(popust2, ",", ".") + " from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                            command_naplati_sve.ExecuteNonQuery()
                        End If

                        If Not (popust1 = 0) Then
                            command_naplati_sve.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,2," + Replace(popust1, ",", ".") + " from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                            command_naplati_sve.ExecuteNonQuery()
                        End If

                        If Not (popust3 = 0) Then
                            command_naplati_sve.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,3," + Replace(popust3, ",", ".") + " from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                            command_naplati_sve.ExecuteNonQuery()
                        End If
                        Dim dt As DataTable = Nothing
                        ' The new total covers every line of the table, including lines excluded
                        ' from the discount. Each line's gross and its discount are rounded to 2
                        ' decimals separately before being summed. For example, 3 × 2.35 = 7.05 at
                        ' Popust 14.5 gives a discount of 1.02225, rounded to 1.02, so the line
                        ' adds 6.03. ISNULL turns an empty table into 0.
                        dt = SelectResult("Select isnull(sum(round((Kolicina*cijena),2)- round((Kolicina*cijena* popust/100),2)),0) as Izn from Narudzbe where MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Stol=" + lblStol.Text)
                        ' The label is formatted with the current culture, and CDec reads it back
                        ' under that same culture further down.
                        lblIznos.Text = Format(dt.Rows(0).Item("Izn"), "#,##0.00")
                    Catch ex As Exception
                        Throw
                    End Try

                    poruka_radim(True, "", "")

                    ' The balance is compared with the total after discounts. For example, a total
                    ' of 100 with a 5% prepaid discount becomes 95, so a SaldoNow of 96 is enough
                    ' to pay in full.
                    Dim pr_iznos As Decimal = CDec(lblIznos.Text)
                    Dim pr_saldo_now As Decimal = CDec(dtPREPAIDrn.Rows(0).Item("SaldoNow"))

                    If pr_iznos <= pr_saldo_now Then
                        If update_kolicina_za_naplatu() = True Then
                            ' The full-balance charge passes -1 as the first argument, together
                            ' with the card data table and the card number.
                            naplati_sve(-1, CInt(lblStol.Text), "", False, False, dtPREPAIDrn, RC_NUM_Maestro, CInt(btn_podstol_all.Tag), CInt(myMT), CInt(myKasa), myID, lbl_loyalty_card.Text, "1", -1, 0L, False, 0D, False, False)
                        End If
                    Else
                        poruka_radim(True)
                        ' The dialog receives the current balance and returns an Integer. In the
                        ' comparison below, True converts to -1, so the cancel branch runs only
                        ' when the dialog returns -1.
                        Dim neimasredstava As Integer = frm_prepaid_nema_sredstava.nema_sredstava(CDec(dtPREPAIDrn.Rows(0).Item("SaldoNow")))

                        If neimasredstava = True Then
                            ' Cancel path: sets Popust back to 0 on the eligible rows, drops their
                            ' breakdown, recomputes the total and leaves without changing screens.
                            ' Any failure in this block goes to the outer handler, which shows it.
                            Try
                                Dim update_query_naplata As String = ""

                                Dim command_naplati_sve As SqlCommand

                                command_naplati_sve = New SqlCommand("", myConnection, mTransaction)
                                Dim izn_naplate As Decimal
                                izn_naplate = CDec(lblIznos.Text)
                                Dim izn_popust As Decimal = 0
                                Dim popust1 As Decimal = 0

                                ' popust1 is 0 here, so Popust becomes 0 on the same eligible
                                ' rows. No new breakdown rows are inserted.
                                update_query_naplata = "UPDATE Narudzbe SET Popust=" + _
                                Replace(popust1, ",", ".") + " Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0"
                                command_naplati_sve.CommandText = update_query_naplata
                                command_naplati_sve.ExecuteNonQuery()

                                update_query_naplata = "delete from narudzbe_popusti where id in (select id from narudzbe Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 )"
                                command_naplati_sve.CommandText = update_query_naplata
                                command_naplati_sve.ExecuteNonQuery()
                                Dim dt As DataTable = Nothing
                                dt = SelectResult("Select isnull(sum(round((Kolicina*cijena),2)- round((Kolicina*cijena* popust/100),2)),0) as Izn from Narudzbe where MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Stol=" + lblStol.Text)
                                lblIznos.Text = Format(dt.Rows(0).Item("Izn"), "#,##0.00")
                                ' Resetting this flag to 0 while leaving early also skips the
                                ' assignment to 1 that the common ending makes.
                                _ukljuciti_poseban_popust = 0
                            Catch ex As Exception
                                Throw
                            End Try
                            ' The pole display still shows the card prompt, because this exit
                            ' skips the display refresh below.
                            Exit Sub
                        Else
                            ' This branch pays while dropping only the prepaid discount. Loyalty
                            ' and special discounts still apply.
                            Dim update_query_naplata As String = ""

                            Dim command_naplati_sve As SqlCommand

                            command_naplati_sve = New SqlCommand("", myConnection, mTransaction)
                            Dim popust1 As Decimal
                            Dim popust2 As Decimal
                            Dim popust3 As Decimal
                            popust1 = CDec(dtPREPAIDrn.Rows(0).Item("PopustLoyality"))
                            ' With the prepaid discount set to 0, the combined rate is 1 - 1.00 ×
                            ' (100 - loyalty)/100 × (100 - special)/100. For example, loyalty 10
                            ' and special 0 give Popust 10. Because popust2 is 0, the kind 1
                            ' insert below never runs.
                            popust2 = 0
                            popust3 = CDec(dtPREPAIDrn.Rows(0).Item("PopustSpecial"))

                            update_query_naplata = "UPDATE Narudzbe SET Popust=" + _
                               Replace((1 - (((100 - popust2) / 100) * ((100 - popust1) / 100)) * ((100 - popust3) / 100)) * 100, ",", ".") + " Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "


                            command_naplati_sve.CommandText = update_query_naplata

                            command_naplati_sve.ExecuteNonQuery()
                            update_query_naplata = " delete from narudzbe_popusti where id in (select id from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0) "

                            command_naplati_sve.CommandText = update_query_naplata

                            command_naplati_sve.ExecuteNonQuery()
                            If Not (popust2 = 0) Then
                                command_naplati_sve.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,1," + Replace(popust2, ",", ".") + " from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                                command_naplati_sve.ExecuteNonQuery()


                            End If

                            If Not (popust1 = 0) Then
                                command_naplati_sve.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,2," + Replace(popust1, ",", ".") + " from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "

                                command_naplati_sve.ExecuteNonQuery()

                            End If
                            If Not (popust3 = 0) Then
                                command_naplati_sve.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,3," + Replace(popust3, ",", ".") + " from narudzbe  Where Narudzbe.MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Narudzbe.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Narudzbe.Stol = " + lblStol.Text + " and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and ZendalioCombo=0 "
                                command_naplati_sve.ExecuteNonQuery()


                            End If
                            Dim dt As DataTable = Nothing

                            ' This total sums line amounts rounded to 2 decimals, like the
                            ' full-balance path above.
                            dt = SelectResult("Select isnull(sum(round((Kolicina*cijena),2)- round((Kolicina*cijena* popust/100),2)),0) as Izn from Narudzbe where MT=" + GetSetting(myEXEname, "Param", "MT", "0") + " and Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "0") + " and Stol=" + lblStol.Text)
                            lblIznos.Text = Format(dt.Rows(0).Item("Izn"), "#,##0.00")


                            ' Here naplati_sve gets the dialog's result as its first argument
                            ' instead of -1, and the other arguments are the same as in the
                            ' full-balance charge.
                            If update_kolicina_za_naplatu() = True Then
                                naplati_sve(neimasredstava, CInt(lblStol.Text), "", False, False, dtPREPAIDrn, RC_NUM_Maestro, CInt(btn_podstol_all.Tag), CInt(myMT), CInt(myKasa), myID, lbl_loyalty_card.Text, "1", -1, 0L, False, 0D, False, False)
                            End If

                        End If


                    End If


                ElseIf dtPREPAIDrn.Rows(0).Item("Status") = 2 Then
                    ' Status 2 is a blocked card. The code shows a message and charges nothing,
                    ' then still reaches the common ending and the screen change.
                    poruka_radim(True)
                    PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_JE_BLOKIRANA0)
                    If read_opt(1, 241) = "1" Then
                        frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.KONTAKT_0800_606_605 + vbLf + My.Resources.KARTICA_JE_BLOKIRANA0

                    End If
                    moj_msgbox(My.Resources.KARTICA_JE_BLOKIRANA + vbCrLf + vbCrLf + My.Resources.NAZOVITE_KONTAKT_CENTAR, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf dtPREPAIDrn.Rows(0).Item("Status") = 3 Then
                    ' Status 3 is an expired card. Its second-screen text pairs the expiry message
                    ' with the call-centre text, where the other statuses use the contact
                    ' resource.
                    poruka_radim(True)
                    PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_JE_ISTEKLA0)
                    If read_opt(1, 241) = "1" Then
                        frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.KARTICA_JE_ISTEKLA + vbLf + My.Resources.NAZOVITE_KONTAKT_CENTAR
                    End If

                    moj_msgbox(My.Resources.KARTICA_JE_ISTEKLA + vbCrLf + vbCrLf + My.Resources.NAZOVITE_KONTAKT_CENTAR, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf dtPREPAIDrn.Rows(0).Item("Status") = 4 Then
                    ' Status 4 means the card is not found in the system.
                    poruka_radim(True)
                    PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_NE_POSTOJI0)
                    If read_opt(1, 241) = "1" Then
                        frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.KONTAKT_0800_606_605 + My.Resources.KARTICA_NE_POSTOJI0
                    End If

                    moj_msgbox(My.Resources.KARTICA_NE_POSTOJI_U_SUSTAVU_D, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf dtPREPAIDrn.Rows(0).Item("Status") = 6 Then
                    ' Status 6 means a wrong terminal ID. It clears both displays before showing
                    ' the message.
                    poruka_radim(True)
                    PosDisp("", "", "", "", "")
                    If read_opt(1, 241) = "1" Then
                        frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = ""
                    End If
                    moj_msgbox(My.Resources.KRIVO_JE_DEFINIRAN_TERMINAL_ID + vbCrLf + vbCrLf + My.Resources.NAZOVITE_SERVIS, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Else

                poruka_radim(True)
                PosDisp("", "", "", "", "GREŠKA PRI PROVJERI")
                If read_opt(1, 241) = "1" Then
                    frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA
                End If
                moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Every path that gets this far runs this ending, paid or refused: it shows the
            ' current total on the pole display and on the second screen.
            PosDisp("", lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c))
            If read_opt(1, 241) = "1" Then
                frm_2nd_screen_800_480_prodaja.lblIznos.Text = lblIznos.Text

            End If

            ' The flag is set to 1 after every attempt that reaches here, whatever the card status
            ' was.
            _ukljuciti_poseban_popust = 1

            ' The next screen is picked from the settings in order: PrijavaSvakiRacun, then
            ' BezStolova, then GrafickiPrikazStolova, otherwise the table form. Every branch
            ' clears fnParking, and every branch except BezStolova closes this form.
            If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", "0") = "1" Then
                fnParking = False
                frmLoginUGO.Show()
                Me.Close()
            ElseIf GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                fnParking = False
                ' With BezStolova the form stays open and redraws itself, then reloads the same
                ' table number from lblStol.
                Prikaz()
                PrikažiStol(CInt(lblStol.Text), "", "", False, False, -1)
            ElseIf GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                fnParking = False
                frmPlanStolova.Show()
                Me.Close()
            Else
                fnParking = False
                frmStol.lblDjelatnik.Text = myName
                frmStol.Show()
                Me.Close()
            End If

        Catch ex As Exception

            ' The outer handler catches failures from the card dialog, the card call, the cancel
            ' throw, and the rethrows from the discount blocks. It clears the pole display and
            ' shows the error text, and the screen is not changed.
            poruka_radim(True)
            PosDisp("", "", "", "", "")

            moj_msgbox(My.Resources.GREŠKA_PRI_UPLATI_NA_PREPAID_K + vbNewLine + vbNewLine + ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


End Class
