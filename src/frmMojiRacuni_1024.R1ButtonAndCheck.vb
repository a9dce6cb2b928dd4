' Handles the subsequent R1 action for a receipt selected in the dgvGlave grid. btnR1_Click
' chooses between two paths from saved settings. With FiskalnaBlagajna set to "1" and
' FiskalniPrinter set to 6, it only fiscalizes a receipt that has no MOL_brojTransakcije yet.
' Otherwise it checks the location, the fiscal day and permissions, then checks the receipt's
' status and hands off to R1_Provjera. R1_Provjera checks amount and payment types, then either
' attaches a customer chosen in frmFindKupac and prints, or defers to R1_NoviKupac. SQL updates
' run on the shared myConnection inside mTransaction.
Imports System.Data.SqlClient
Imports SmartPOS.My.Resources
Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    Private Sub btnR1_Click(sender As Object, e As EventArgs) Handles btnR1.Click

        'Provjera da li se za ove op ugrađuje fiskalna blagajna, 
        'u tom slučaju ima pokriveno storno u opciji O sa ispu_NaknadniR1_Click
        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6) Then
            ' This selection check exists only in the fiscal branch, because that branch never
            ' reaches the common check further down.
            If dgvGlave.SelectedRows.Count = 0 Then
                Poruka(ODABERITE_RAČUN0)
                Exit Sub
            End If

            Dim dt As DataTable
            ' The ID cell is passed through CLng before being concatenated, so the WHERE clause
            ' gets a whole number.
            dt = SelectResult("select MOL_brojTransakcije from RacuniG where id=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value))

            If (dt.Rows.Count > 0) Then
                ' A zero MOL_brojTransakcije means the receipt has no fiscal transaction yet, so
                ' it is the only case that gets fiscalized here.
                If dt.Rows(0)("MOL_brojTransakcije") = 0 Then
                    ' poruka_radim(False) and poruka_radim(True) bracket the fiscal print and the
                    ' Prikaz call.
                    poruka_radim(False)
                    FiskalniIspisFiskalniRacun_6(dgvGlave.SelectedRows(0).Cells("ID").Value, False)
                    Prikaz()
                    poruka_radim(True)
                    Exit Sub
                End If
            End If
            ' This line is reached when no row is found or the transaction number is non-zero, and
            ' both cases end the click.
            moj_msgbox("Račun je već fiskaliziran !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            ' This path first calls MTZatvoreno with the MT setting, default "1". A True result
            ' shows the closed-location warning and stops.
            If MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1")) Then moj_msgbox(OPREZ & vbNewLine & vbNewLine & POSLOVNICA_JE_ZATVORENA, PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) : Exit Sub

            Dim datum As Date
            ' datum starts at the DateSerial sentinel. If DatumZBO returns that same value, the
            ' check below reads it as an unopened fiscal day.
            datum = DateSerial(2000, 1, 1)
            datum = DatumZBO()
            If datum = DateSerial(2000, 1, 1) Then
                moj_msgbox(FISKALNI_DATUM_NIJE_OTVOREN, OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' A myID of 99999999 ends the click without any message.
            If myID = 99999999 Then Exit Sub

            ' NacinRada "0" needs permission FiskR_U. Any other value needs FiskR_U_O.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                If Not DozvolaOK(Dozvola.FiskR_U, myID) Then
                    Exit Sub
                End If
            Else
                If Not DozvolaOK(Dozvola.FiskR_U_O, myID) Then
                    Exit Sub
                End If
            End If
        End If

        ' This is only reached from the non-fiscal branch, since the fiscal branch always exits
        ' before here.
        If dgvGlave.SelectedRows.Count = 0 Then
            Poruka(ODABERITE_RAČUN0)
            Exit Sub
        End If

        Dim dt1 As DataTable
        dt1 = Nothing
        dt1 = SelectResult("Select Storno,PrepaidStatus from RacuniG where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value))
        ' PrepaidStatus is checked before Storno. A receipt with both flags set therefore shows
        ' only the prepaid message.
        If dt1.Rows(0)("PrepaidStatus") <> 0 Then
            moj_msgbox(ODABRANI_RAČUN_JE_NAPLAĆEN_PRE & vbNewLine & vbNewLine _
                   & RAČUN_NE_MOŽETE_MIJENJATI, PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If dt1.Rows(0)("Storno") <> 0 Then
            moj_msgbox(ODABRANI_RAČUN_JE_STORNIRAN, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Answering No to the confirmation leaves the receipt untouched. Only Yes goes on to
        ' R1_Provjera.
        If (moj_msgbox(JESTE_LI_SIGURNI0, NAKNADNI_R1_RAČUN, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo) Then Exit Sub

        R1_Provjera()

    End Sub
    ''' <summary>
    ''' Validates the selected receipt and its payments, then assigns a customer and prints, or
    ''' calls R1_NoviKupac when a customer is already set. Any exception thrown inside is shown
    ''' together with ex.Message.
    ''' </summary>
    Private Sub R1_Provjera()

        Dim idKupca As Long
        Dim idRac_R1 As Long
        Dim idr As Long
        Dim dt As DataTable
        dt = Nothing

        idKupca = 0
        idRac_R1 = 0
        idr = 0
        Dim Query As String = ""
        ' One command object is reused for the UPDATE and is bound to the shared connection and
        ' the current mTransaction.
        Dim sqlCmd As New SqlCommand("", myConnection, mTransaction)

        Try
            ' An Iznos of zero or less is refused, so for example a 0 or -15 receipt never reaches
            ' the payment checks.
            If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0 Then
                Poruka(ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
                Exit Sub
            End If
            ' Grouping by IDPlacanja and Vrsta gives one row per distinct payment type on the
            ' receipt.
            dt = SelectResult("Select RacuniP.IDPlacanja,VrstePlacanja.Vrsta from RacuniP inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID " _
                              & "where RacuniP.ID = " & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value) & " group by RacuniP.IDPlacanja,VrstePlacanja.Vrsta")

            If dt.Rows.Count = 0 Then
                moj_msgbox(U_tablici_RacuniP_nema_vrste_p, GREŠKA_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The loop stops at the first row whose Vrsta is 3, 2, 4 or 5, so only that type's
            ' message is shown. Any other Vrsta passes.
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt.Rows(i)("Vrsta") = 3 Then
                    moj_msgbox(RAČUN_JE_NAPLAĆEN_NA_VIRMAN & vbNewLine & vbNewLine _
                               & UKOLIKO_ŽELITE_MIJENJATI_PARTN, ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf dt.Rows(i)("Vrsta") = 2 Or dt.Rows(i)("Vrsta") = 4 Or dt.Rows(i)("Vrsta") = 5 Then
                    moj_msgbox(ZA_VRSTE_PLAĆANJA & vbNewLine & vbNewLine _
                               & REPREZENTACIJA & vbNewLine _
                               & HOTEL & vbNewLine _
                               & PANSIONSKA_PREHRANA & vbNewLine & vbNewLine _
                               & NE_MOŽETE_ISPISATI_R_1_RAČUN, ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Next

            idr = dgvGlave.SelectedRows(0).Cells("ID").Value

            dt = SelectResult("Select Kupac,BrojR1 from RacuniG where ID=" & idr)
            ' A Kupac of 0 means the receipt has no customer yet. FindKupac returning 0 is taken
            ' as a cancelled choice.
            If dt.Rows(0)("Kupac") = 0 Then
                idKupca = 0
                idRac_R1 = frmFindKupac.FindKupac(False, False)
                If idRac_R1 = 0 Then Exit Sub

                ' Option 231 set to "1" turns on the customer-record checks against
                ' Adresar_evidencijski. Naziv, Adresa, ptt and Grad must all be non-empty.
                If read_opt(1, 231, False) = "1" Then
                    Dim dtKupac As DataTable = SelectResult("select * from Adresar_evidencijski where id=" & idRac_R1)
                    If dtKupac.Rows(0)("Naziv").ToString.Length = 0 Or dtKupac.Rows(0)("Adresa").ToString.Length = 0 Or dtKupac.Rows(0)("ptt").ToString.Length = 0 Or dtKupac.Rows(0)("Grad").ToString.Length = 0 Then
                        moj_msgbox("Nepotpuni podaci kupca !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    ' Drzava "1" requires PB to be exactly 13 characters, and any other value
                    ' requires 11. For example, a 12-character PB fails under both settings.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
                        If dtKupac.Rows(0)("PB").ToString.Length <> 13 Then
                            moj_msgbox("Pogrešan JIB kupca !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Else
                        If dtKupac.Rows(0)("PB").ToString.Length <> 11 Then
                            moj_msgbox("Pogrešan OIB kupca !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                End If

                Query = "UPDATE RacuniG SET Kupac=@Kupac where ID=@ID"
                sqlCmd.CommandText = Query
                ' The customer and receipt IDs are passed as parameters here, unlike the
                ' concatenated SELECT statements.
                sqlCmd.Parameters.AddWithValue("@Kupac", idRac_R1)
                sqlCmd.Parameters.AddWithValue("@ID", idr)
                sqlCmd.ExecuteNonQuery()


                ' The two branches print the same way. The setting only decides whether the user
                ' is asked first, and a No answer skips printing but keeps the new Kupac.
                If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                    If moj_msgbox(ŽELITE_LI_ISPIS, Ispis_R1_račun, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then

                        ' The print choice reads only the first joined row. For example, with
                        ' IspisRacunaA4 set to "1" and a first Vrsta of 1, IspisRacunaA4 is used,
                        ' and with the setting at "0", IspisRačuna is always used.
                        dt = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & idr)

                        If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                            If dt.Rows(0)("Vrsta") = 3 Then
                                ' StolNaRacunu, default "1", becomes the second IspisRačuna
                                ' argument through IIf. Dostava and BezPoreza come from the same
                                ' first row.
                                IspisRačuna(idr, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"))
                            Else
                                IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), idr, GetSetting(myEXEname, "Param", "BrKase", "0"))
                            End If
                        Else
                            IspisRačuna(idr, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"))
                        End If
                    End If
                Else

                    dt = SelectResult("Select RacuniG.Dostava, RacuniG.BezPoreza, VrstePlacanja.Vrsta from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID LEFT Join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.ID = " & idr)

                    If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                        If dt.Rows(0)("Vrsta") = 3 Then
                            IspisRačuna(idr, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"))
                        Else
                            IspisRacunaA4(GetSetting(myEXEname, "Param", "MT", "0"), idr, GetSetting(myEXEname, "Param", "BrKase", "0"))
                        End If
                    Else
                        IspisRačuna(idr, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, False, True, False, "", dt.Rows(0)("Dostava"), dt.Rows(0)("BezPoreza"))
                    End If
                End If

                Prikaz()

            Else
                ' A receipt that already has a customer skips the selection and update here and
                ' goes to R1_NoviKupac.
                R1_NoviKupac()
            End If

        Catch ex As Exception
            ' Any failure in the checks, the UPDATE or printing ends up in this one message box.
            moj_msgbox(GREŠKA_PRI_PROMJENI_R1_KUPCA & vbNewLine & vbNewLine & ex.Message, R1_RAČUN, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub cboKonobar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboKonobar.SelectedIndexChanged

    End Sub

    Private Sub cboKonobar_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboKonobar.SelectedValueChanged
        ' Changing the selected value in cboKonobar runs Prikaz again.
        Prikaz()
    End Sub

    Private Sub cboVrsta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVrsta.SelectedIndexChanged
        ' Changing the cboVrsta selection runs Prikaz again, the same as a cboKonobar change.
        Prikaz()
    End Sub

End Class
