' Two handlers on the cash-register form that read a customer card after checking the configured
' internal register number. Both exit at once unless setting Drzava is "0". When setting Prepaid
' is "1", both run two queries on the Kase table that together require the BrKaseInt register to
' exist for the MT setting only with InternaBlagajna=1. FunkLoyalty also stops the application
' when PostojiNovaVerzija reports true, and leaves the card number in lbl_loyalty_card.
' FunkPrepaidUplata sends the card number to prepaid_transakcija, branches on the returned Status,
' and for accepted cards collects amounts through frmPrepaidUplata and passes them to
' PrepaidUplata.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaves its result only in lbl_loyalty_card and returns nothing; every failure path shows a
    ''' message box and exits without changing the label.
    ''' </summary>
    Private Sub FunkLoyalty()

        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" Then Exit Sub

        ' All later steps sit in the Else, so nothing else runs after Application.Exit is
        ' requested.
        If PostojiNovaVerzija() Then
            moj_msgbox(My.Resources.POSTOJI_RAZLIČITA_VERZIJA_KASE & vbNewLine & vbNewLine & My.Resources.APLIKACIJA_ĆE_SE_UGASITI0 & vbNewLine & vbNewLine & My.Resources.MOLIM_VAS_POKRENITE_KASU_PONOV, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.Exit()
        Else

            Try
                If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then

                    Dim dtb_tmp As DataTable
                    dtb_tmp = Nothing
                    ' Val followed by CLng turns a missing or non-numeric setting into 0, so
                    ' BrKaseInt "abc" queries BrKase=0. Any row here means the number is
                    ' registered as an ordinary register, which is rejected.
                    dtb_tmp = SelectResult("Select BrKase from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))) & " and InternaBlagajna=0", False, Nothing)
                    If dtb_tmp.Rows.Count > 0 Then
                        poruka_radim(True, "", "")
                        moj_msgbox(My.Resources.BROJ_INTERNE_KASE_NE_SMIJE_BIT + vbNewLine & My.Resources.TRENUTNI_BROJ_INTERNE_KASE & GetSetting(myEXEname, "Param", "BrKaseInt", "0"), "Postavke", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    ' Runs only after the first query returned no rows, so passing both checks
                    ' means the number exists for this MT only with InternaBlagajna=1.
                    dtb_tmp = SelectResult("Select BrKase from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))) & " and InternaBlagajna=1", False, Nothing)
                    If dtb_tmp.Rows.Count = 0 Then
                        poruka_radim(True, "", "")
                        moj_msgbox(My.Resources.BROJ_INTERNE_KASE_NIJE_DEFINIR + vbNewLine & My.Resources.TRENUTNI_BROJ_INTERNE_KASE & GetSetting(myEXEname, "Param", "BrKaseInt", "0"), My.Resources.Postavke, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                End If
            Catch ex As Exception
                ' Any exception from the checks, such as a failed query, aborts before the card is
                ' read.
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_BROJA_INTE + ex.Message, My.Resources.Postavke, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try


            ' The default "0" only produces a warning here. When Prepaid is "1", the queries above
            ' have already run with BrKase=0, so one of them may stop the method first.
            If GetSetting(myEXEname, "Param", "BrKaseInt", "0") = "0" Then
                moj_msgbox(My.Resources.POSTAVITE_BROJ_INTERNE_KASE, My.Resources.PAŽNJA3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else

                Try

                    Dim tmp_ukupan_iznos As String = lblIznos.Text

                    ' Puts the card prompt on the customer display before the input dialog opens,
                    ' so the customer sees it while the cashier waits.
                    PosDisp("", "", "", "", My.Resources.PRISLONITE_KARTICU, False)

                    ' Option 241 mirrors the same prompt onto the second screen's label.
                    If mod_app_options.read_opt(1, 241, False) = "1" Then
                        frm_2nd_screen_800_480_prodaja.lbl_tekst.Text = My.Resources.PRISLONITE_KARTICU
                    End If

                    ' Unlike FunkPrepaidUplata, an empty result is stored as is, so a cancelled
                    ' input clears the label. Option 242 converts the read value with RFIDConvert
                    ' before it is stored.
                    Me.lbl_loyalty_card.Text = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, False)
                    If mod_app_options.read_opt(1, 242, False) = "1" Then
                        Me.lbl_loyalty_card.Text = RFIDConvert(Me.lbl_loyalty_card.Text)
                    End If

                Catch ex As Exception
                    poruka_radim(True, "", "")
                    ' Clears the customer display so the card prompt does not stay shown after the
                    ' failure.
                    PosDisp("", "", "", "", "", False)
                    moj_msgbox(My.Resources.GREŠKA_PRI_UPLATI_NA_PREPAID_K & vbNewLine & vbNewLine & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the Drzava, Prepaid and BrKaseInt guards of FunkLoyalty, without the version check,
    ''' then performs a prepaid lookup and top-up for one card.
    ''' </summary>
    Private Sub FunkPrepaidUplata()

        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" Then Exit Sub

        Try
            If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then

                Dim dtb_tmp As DataTable
                dtb_tmp = Nothing
                dtb_tmp = SelectResult("Select BrKase from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))) & " and InternaBlagajna=0", False, Nothing)
                If dtb_tmp.Rows.Count > 0 Then
                    poruka_radim(True, "", "")
                    moj_msgbox(My.Resources.BROJ_INTERNE_KASE_NE_SMIJE_BIT + vbNewLine & My.Resources.TRENUTNI_BROJ_INTERNE_KASE & GetSetting(myEXEname, "Param", "BrKaseInt", "0"), "Postavke", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                dtb_tmp = SelectResult("Select BrKase from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))) & " and InternaBlagajna=1", False, Nothing)
                If dtb_tmp.Rows.Count = 0 Then
                    poruka_radim(True, "", "")
                    moj_msgbox(My.Resources.BROJ_INTERNE_KASE_NIJE_DEFINIR + vbNewLine & My.Resources.TRENUTNI_BROJ_INTERNE_KASE & GetSetting(myEXEname, "Param", "BrKaseInt", "0"), My.Resources.Postavke, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_BROJA_INTE + ex.Message, My.Resources.Postavke, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try


        If GetSetting(myEXEname, "Param", "BrKaseInt", "0") = "0" Then
            moj_msgbox(My.Resources.POSTAVITE_BROJ_INTERNE_KASE, My.Resources.PAŽNJA3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else

            Try

                PosDisp("", "", "", "", My.Resources.PRISLONITE_KARTICU, False)
                Dim dtb As DataTable

                dtb = Nothing

                Dim tmp_loyalty As String = ""

                tmp_loyalty = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, False)
                If mod_app_options.read_opt(1, 242, False) = "1" Then
                    tmp_loyalty = RFIDConvert(tmp_loyalty)
                End If

                ' An empty card number counts as a cancel. The display goes back to the total from
                ' lblIznos, with its caption padded to 20 characters.
                If Len(tmp_loyalty) = 0 Then
                    PosDisp("", lblIznos.Text, "", "", My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
                    Exit Sub
                End If

                ' poruka_radim(False, ...) and DoEvents let the form repaint before the lookup
                ' call blocks. Every path after this point calls poruka_radim(True, ...) again.
                poruka_radim(False, "", "")
                My.Application.DoEvents()
                ' Second argument 2, myName and zero amounts are passed. Only the first row of the
                ' returned table is read below.
                dtb = prepaid_transakcija(tmp_loyalty, 2, myName, 0D, "", "", False, 0D)

                If Not IsNothing(dtb) Then

                    ' Status 1 continues to the top-up. Statuses 2, 3, 4 and 6 each show their own
                    ' display text and message. Any other value shows nothing and ends at the
                    ' final poruka_radim call.
                    If dtb.Rows(0).Item("Status") = 1 Then

                        ' A DBNull PravniSub stops with a card-definition message. A value of 1
                        ' stops with the message about legal entities. Any other value allows the
                        ' top-up.
                        If IsDBNull(dtb.Rows(0).Item("PravniSub")) Then
                            poruka_radim(True, "", "")
                            PosDisp("", "", "", "", My.Resources.GREŠKA_PRI_PROVJERI, False)
                            moj_msgbox(My.Resources.KARTICA_NIJE_ISPRAVNO_DEFINIRA & vbNewLine & vbNewLine & My.Resources.KARTICA_NE_SADRŽAVA_PODATAK_DA & vbNewLine & vbNewLine & My.Resources.OBAVEZNO_JAVITI_U_UPRAVU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf dtb.Rows(0).Item("PravniSub") = 1 Then
                            poruka_radim(True, "", "")
                            PosDisp("", "", "", "", My.Resources.GREŠKA_PRI_PROVJERI, False)
                            moj_msgbox(My.Resources.PRAVNE_OSOBE_NE_MOGU_VRŠITI_PR & vbNewLine & vbNewLine & My.Resources.UPLATA_JE_ISKLJUČIVO_PUTEM_VIR, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        Else
                            poruka_radim(True, "", "")
                            Dim tmp_podaci As Array


                            ' The returned array is read at indices 0 to 3. Index 1 is passed to
                            ' PrepaidUplata twice, as the third and fifth arguments.
                            tmp_podaci = frmPrepaidUplata.Uplata()
                            ' Posting happens when option 246 is "1" or the amount at index 1 is
                            ' above 0. For example, with the option off and 0 entered, nothing is
                            ' posted. VB's Or evaluates both sides.
                            If mod_app_options.read_opt(1, 246, False) = "1" Or tmp_podaci(1) > 0 Then
                                PrepaidUplata(tmp_loyalty, tmp_podaci(0), tmp_podaci(1), tmp_podaci(2), tmp_podaci(1), tmp_podaci(3))
                            End If

                        End If

                    ElseIf dtb.Rows(0).Item("Status") = 2 Then
                        poruka_radim(True, "", "")
                        ' Statuses 2, 3 and 4 share a contact line on the display and differ only
                        ' in the card-status text and message.
                        PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_JE_BLOKIRANA0, False)
                        moj_msgbox(My.Resources.KARTICA_JE_BLOKIRANA & vbNewLine & vbNewLine & My.Resources.NAZOVITE_KONTAKT_CENTAR, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    ElseIf dtb.Rows(0).Item("Status") = 3 Then
                        poruka_radim(True, "", "")
                        PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_JE_ISTEKLA0, False)
                        moj_msgbox(My.Resources.KARTICA_JE_ISTEKLA & vbNewLine & vbNewLine & My.Resources.NAZOVITE_KONTAKT_CENTAR, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    ElseIf dtb.Rows(0).Item("Status") = 4 Then
                        poruka_radim(True, "", "")
                        PosDisp("", "", "", My.Resources.KONTAKT_0800_606_605, My.Resources.KARTICA_NE_POSTOJI0, False)
                        moj_msgbox(My.Resources.KARTICA_NE_POSTOJI_U_SUSTAVU_D, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    ElseIf dtb.Rows(0).Item("Status") = 6 Then
                        poruka_radim(True, "", "")
                        ' Status 6 clears the display instead of showing a card status, and its
                        ' message asks for a service call.
                        PosDisp("", "", "", "", "", False)
                        moj_msgbox(My.Resources.KRIVO_JE_DEFINIRAN_TERMINAL_ID & vbNewLine & vbNewLine & My.Resources.NAZOVITE_SERVIS, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    poruka_radim(True, "", "")
                    PosDisp("", "", "", "", "GREŠKA PRI PROVJERI", False)
                    moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA, My.Resources.GREŠKA6, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                End If
                ' Reached after every branch that did not exit, including unhandled status values,
                ' so the busy indicator is always reset.
                poruka_radim(True, "", "")

            Catch ex As Exception
                ' An exception from input, lookup or posting clears the display and reports the
                ' error text.
                poruka_radim(True, "", "")
                PosDisp("", "", "", "", "", False)
                moj_msgbox(My.Resources.GREŠKA_PRI_UPLATI_NA_PREPAID_K & vbNewLine & vbNewLine & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                Exit Sub

            End Try
        End If

    End Sub


End Class
