' Checks whether the invoice selected in dgvGlave may get an R1 customer, and assigns one when it
' has none. The amount and the payment types are checked first, and any failed check ends the
' method with a message. For an invoice with no customer, the user picks one. The central copy is
' updated first, and the local MPRGlava row is changed only if that succeeds. The invoice may then
' be printed, and the grid is refreshed through Prikaz. Invoices that already have a customer go
' to R1_NoviKupac.
Imports System.Data.SqlClient

Partial Public Class frmMojiRacuniZaklj_1024
    Inherits System.Windows.Forms.Form

    Private Sub R1_Provjera()

        Dim dtVrstePlacanja As DataTable = Nothing
        Dim tmpKupac As Long = 0
        Dim tmpKupacSpremanje As Long = 0
        Dim tmpIDRacun As Long = 0
        Dim upit_exec_sql As String = ""
        ' The command starts with empty text on the shared myConnection and mTransaction, and gets
        ' its real SQL just before it runs. The Finally block disposes only this command, not the
        ' connection or the transaction.
        Dim CommType As New SqlClient.SqlCommand(upit_exec_sql, myConnection, mTransaction)

        Try

            ' Amounts of zero or less are refused. With no selected row, SelectedRows(0) throws,
            ' and the Catch block shows that error.
            If (dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Or dgvGlave.SelectedRows(0).Cells("Iznos").Value < 0) Then
                Call Poruka(My.Resources.ODABRANI_RAČUN_NE_MOŽETE_MIJEN)
                Exit Sub
            End If

            ' Grouping returns one row per distinct payment type. An invoice paid partly in cash
            ' and partly by another type therefore yields several rows, and the loop checks each
            ' one.
            dtVrstePlacanja = SelectResult("Select MPRPlacanja.IDPlacanja,VrstePlacanja.Vrsta from MPRPlacanja inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRPlacanja.ID = " & dgvGlave.SelectedRows(0).Cells("ID").Value & " group by MPRPlacanja.IDPlacanja,VrstePlacanja.Vrsta", False, Nothing)
            If dtVrstePlacanja.Rows.Count = 0 Then
                Call moj_msgbox(My.Resources.U_tablici_MPRPlacanja_nema_vrs, My.Resources.GREŠKA_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The first blocking type found ends the method, so the row order only decides which
            ' message is shown. Any blocked type anywhere stops the R1 change.
            For i As Integer = 0 To dtVrstePlacanja.Rows.Count - 1

                If dtVrstePlacanja.Rows(i)("Vrsta") = 3 Then ' Ako je bilo koji način plaćanja ostvaren preko virmana
                    Call moj_msgbox(My.Resources.RAČUN_JE_NAPLAĆEN_NA_VIRMAN & vbNewLine & vbNewLine & My.Resources.UKOLIKO_ŽELITE_MIJENJATI_PARTN, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf dtVrstePlacanja.Rows(i)("Vrsta") = 2 Or dtVrstePlacanja.Rows(i)("Vrsta") = 4 Or dtVrstePlacanja.Rows(i)("Vrsta") = 5 Then 'Reprezentacija, hotel, pansionski krediti NE SMIJE SE RADITI R1!!!
                    Call moj_msgbox(My.Resources.ZA_VRSTE_PLAĆANJA & vbNewLine & vbNewLine & My.Resources.REPREZENTACIJA & vbNewLine & My.Resources.HOTEL & vbNewLine & My.Resources.PANSIONSKA_PREHRANA & vbNewLine & vbNewLine & My.Resources.NE_MOŽETE_ISPISATI_R_1_RAČUN, My.Resources.ISPIS_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

            Next

            tmpIDRacun = dgvGlave.SelectedRows(0).Cells("ID").Value
            ' The same DataTable variable is reused, now for the invoice header. Rows(0) expects
            ' the header row to exist.
            dtVrstePlacanja = SelectResult("Select Kupac,BrojR1 from MPRGlava where ID=" & tmpIDRacun, False, Nothing)
            If dtVrstePlacanja.Rows(0)("Kupac") = 0 Then 'NemaPartnera
                tmpKupac = 0
                ' If no customer is picked, FindKupac returns 0 and the method ends with nothing
                ' changed.
                tmpKupacSpremanje = frmFindKupac.FindKupac(False, False)
                If tmpKupacSpremanje = 0 Then Exit Sub
                ' The local UPDATE runs only when the central update returns True. A central
                ' failure leaves MPRGlava untouched and skips both printing and the refresh.
                If AzurirajRacunUCentrali(tmpIDRacun, tmpKupacSpremanje, False, 0D, 0L) Then
                    upit_exec_sql = "UPDATE MPRGlava SET Kupac=" & tmpKupacSpremanje & " where ID=" & tmpIDRacun
                    CommType.CommandText = upit_exec_sql
                    ' The UPDATE runs inside mTransaction, so the change belongs to that shared
                    ' transaction.
                    Dim m_RowsAffected_1 As Integer = CommType.ExecuteNonQuery()
                    ' When this setting is "1", the user is asked before printing. With any other
                    ' value, the invoice prints without asking.
                    If GetSetting(myEXEname, "Param", "PitajZaIspisKodPromjenePlacanjaIStorna", "0") = "1" Then
                        If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS, My.Resources.Ispis_R1_račun, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                            ' Only the first returned row decides the print path. For example,
                            ' with IspisRacunaA4 = "1", a first row with Vrsta 3 uses IspisRačuna,
                            ' while Vrsta 1 uses IspisRacunaA4 with MT and BrKase read from
                            ' settings.
                            dtVrstePlacanja = SelectResult("Select MPRGlava.Dostava, MPRGlava.BezPoreza, VrstePlacanja.Vrsta from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID LEFT Join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.ID = " & tmpIDRacun, False, Nothing)
                            If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then ' Proveravamo ispis A4 računa
                                If dtVrstePlacanja.Rows(0)("Vrsta") = 3 Then 'Ako je bilo koji način plaćanja ostvaren preko VIRMANA
                                    ' StolNaRacunu defaults to "1", which passes True. Dostava and
                                    ' BezPoreza come from the header and are converted with CBool.
                                    Call IspisRačuna(tmpIDRacun, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, True, True, False, "", CBool(dtVrstePlacanja.Rows(0)("Dostava")), CBool(dtVrstePlacanja.Rows(0)("BezPoreza")), False, False, False, False, Nothing, False, False)
                                Else
                                    Call IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), tmpIDRacun, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                                End If
                            Else
                                Call IspisRačuna(tmpIDRacun, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, True, True, False, "", CBool(dtVrstePlacanja.Rows(0)("Dostava")), CBool(dtVrstePlacanja.Rows(0)("BezPoreza")), False, False, False, False, Nothing, False, False)
                            End If
                        End If
                    Else
                        ' This repeats the print choice from the prompted branch, without asking
                        ' the user.
                        dtVrstePlacanja = SelectResult("Select MPRGlava.Dostava, MPRGlava.BezPoreza, VrstePlacanja.Vrsta from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID LEFT Join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.ID = " & tmpIDRacun, False, Nothing)
                        If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then ' Proveravamo ispis A4 računa
                            If dtVrstePlacanja.Rows(0)("Vrsta") = 3 Then 'Ako je bilo koji način plaćanja ostvaren preko VIRMANA
                                Call IspisRačuna(tmpIDRacun, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, True, True, False, "", CBool(dtVrstePlacanja.Rows(0)("Dostava")), CBool(dtVrstePlacanja.Rows(0)("BezPoreza")), False, False, False, False, Nothing, False, False)
                            Else
                                Call IspisRacunaA4(CLng(GetSetting(myEXEname, "Param", "MT", "0")), tmpIDRacun, CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), False, False)
                            End If
                        Else
                            Call IspisRačuna(tmpIDRacun, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, True, True, False, "", CBool(dtVrstePlacanja.Rows(0)("Dostava")), CBool(dtVrstePlacanja.Rows(0)("BezPoreza")), False, False, False, False, Nothing, False, False)
                        End If
                    End If
                    ' The grid is refreshed only after a successful update, so it shows the new
                    ' customer.
                    Call Prikaz()
                End If
            Else
                Call R1_NoviKupac()
            End If


        Catch ex As Exception
            ' Any failure in a query, the update or printing ends here, and the exception text is
            ' shown under the R1 error message.
            Call moj_msgbox(My.Resources.GREŠKA_PRI_PROMJENI_R1_KUPCA & vbNewLine & vbNewLine & ex.Message, My.Resources.R1_RAČUN, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            CommType.Dispose()
        End Try

    End Sub

End Class
