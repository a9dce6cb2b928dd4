' Runs the multi-payment checkout for the bill grid dgvZaNaplatu. VisestrukoPlacanje first applies
' an amount-band discount from MTPopusti to the rows, then a loyalty-card discount chosen by the
' card's recent spending. Each discount is written to Narudzbe on the shared modPCKasa connection
' and transaction, and the row's Cijena1 is then recomputed from the stored values. It then fills
' the amount fields on frmVisestrukoPlacanje and collects the payments through that form. The
' returned table goes to Naplati_VisePlacanja only if update_kolicina_za_naplatu_split succeeds.
Imports System.Data.SqlClient

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set elsewhere in the class; passed as the allowed-payments argument on every call to
    ''' frmVisestrukoPlacanje.VisestrukoPlacanje, on both the Cent and non-Cent paths.
    ''' </summary>
    Private myDopustenaPlacanja As String
    ''' <summary>
    ''' The myCent fields reach the payment form only when the Cent setting is "1"; otherwise fixed
    ''' values are passed in their place.
    ''' </summary>
    Private myCentTipCijene As Integer
    Private myCentPovecanjeCijene As Decimal
    ''' <summary>
    ''' Together with myCentDefIznos = 0, a True value makes the Cent path prompt the cashier for
    ''' the bill amount instead of using lblIznos.
    ''' </summary>
    Private myCentUnosUkup As Boolean
    ''' <summary>
    ''' A non-zero value combined with btnCentTipGosta.Tag = 9 runs
    ''' Cent_AzurirajNarudzbePonudaDanaGosti before payment.
    ''' </summary>
    Private myCentDefIznos As Decimal
    Private myCentObaveznaIdentifikacija As Boolean
    Private myCentZabranjenaPlacanja As String

    Friend WithEvents btnCentTipGosta As CButtonLib.CButton
    Friend WithEvents ArtikliBON As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Grid cells are read by the column name "ArtikliBON1"; rows where that cell is True keep
    ''' their existing discount in both discount passes.
    ''' </summary>
    Friend WithEvents ArtikliBON1 As System.Windows.Forms.DataGridViewCheckBoxColumn


    ''' <summary>
    ''' When MultiPlusCard is True, both discount passes are skipped. IDPlacanjaMultiPlusCard and
    ''' MultiPlusCardBon are passed through to the payment form, and on the non-Cent path the bon is
    ''' also subtracted from the remaining amount.
    ''' </summary>
    Private Sub VisestrukoPlacanje(Optional MultiPlusCard As Boolean = False, Optional IDPlacanjaMultiPlusCard As Long = -1, Optional MultiPlusCardBon As Decimal = 0)
        ' Every branch below assigns this before control reaches Naplati_VisePlacanja.
        Dim NoviPrikaz_Naplata As DataTable

        ' An empty grid leaves nothing to pay, so the method returns before any database write or
        ' form call.
        If dgvZaNaplatu.Rows.Count = 0 Then Exit Sub
        ' A card payment jumps straight to the payment section and leaves row discounts untouched.
        If MultiPlusCard = True Then GoTo Cent_via_novo001

        'loyality -dodatni popust  START
        Try 'kopija iz NaplatiStavku 

            Dim CijenaNetoNaUnos As Decimal
            Dim UkupnoNaUnos As Decimal
            Dim DodatniPopustOD As Decimal
            Dim DodatniPopustDO As Decimal
            Dim DodatniPopust As Decimal
            Dim sql As String
            Dim sqlcommnd As SqlCommand
            Dim PopustPronaden As Boolean
            Dim newdtIznos As DataTable
            Dim dtStavka As DataTable

            Dim ArtiklPonuda As Integer

            Dim i As Integer

            CijenaNetoNaUnos = 0
            UkupnoNaUnos = 0
            DodatniPopustOD = 0
            DodatniPopustDO = 0
            DodatniPopust = 0
            PopustPronaden = False
            newdtIznos = Nothing
            dtStavka = Nothing
            sql = ""
            ' One command object is reused for every UPDATE in this pass; binding it to the shared
            ' connection and transaction puts the writes in the same transaction as the caller's
            ' other work.
            sqlcommnd = New SqlCommand("", modPCKasa.myConnection, modPCKasa.mTransaction)

            ' SUPER VISE PLACANJA
            newdtIznos = modPCKasa.SelectResult("Select * from MTPopusti where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Aktivno = 1", False, Nothing)
            ' The MT setting defaults to "0" when missing; with no active band rows, this pass
            ' changes nothing.
            If newdtIznos.Rows.Count > 0 Then
                ' The band is chosen from the displayed bill total, read before any row is
                ' changed.
                CijenaNetoNaUnos = CDec(lblIznos.Text)

                ' Bands are inclusive at both ends. All rows are checked and each match overwrites
                ' the previous one, so with overlapping bands the last matching row in result
                ' order wins. For example, with a total of 150 and bands 100–200 at 5 and 150–300
                ' at 10, returned in that order, 10 applies.
                For i = 0 To (newdtIznos.Rows.Count - 1)

                    DodatniPopustOD = CDec(newdtIznos.Rows(i)("MinIznos"))
                    DodatniPopustDO = CDec(newdtIznos.Rows(i)("MaxIznos"))

                    If CijenaNetoNaUnos >= DodatniPopustOD And CijenaNetoNaUnos <= DodatniPopustDO Then
                        DodatniPopust = CDec(newdtIznos.Rows(i)("Popust"))
                        PopustPronaden = True
                    End If
                Next

                If PopustPronaden = True Then
                    For ArtiklPonuda = 0 To dgvZaNaplatu.RowCount - 1
                        ' Only rows whose ArtikliBON1 cell is False are re-priced.
                        If dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ArtikliBON1").Value = False Then
                            ' The discount replaces the stored Popust rather than adding to it.
                            ' The comma is swapped for a dot so the decimal literal is valid SQL
                            ' whatever the current culture's separator.
                            sql = "UPDATE Narudzbe SET Popust = " & Replace(DodatniPopust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value
                            sqlcommnd.CommandText = sql
                            sqlcommnd.ExecuteNonQuery()

                            ' The stored price and discount are re-read so the grid shows the
                            ' database values. Cijena1 = Kolicina1 × Cijena × (1 − Popust/100);
                            ' for example, 2 × 10.00 at 10 gives 20.00 − 2.00 = 18.00.
                            dtStavka = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value, False, Nothing)
                            dgvZaNaplatu.Rows(ArtiklPonuda).Cells("Cijena1").Value = dgvZaNaplatu.Rows(ArtiklPonuda).Cells("Kolicina1").Value * dtStavka.Rows(0)("Cijena") - ((dgvZaNaplatu.Rows(ArtiklPonuda).Cells("Kolicina1").Value * dtStavka.Rows(0)("Cijena")) * dtStavka.Rows(0)("Popust")) / 100

                        End If
                    Next
                    ' Called once, after every eligible row has been updated.
                    Iznos()
                End If

            End If

        Catch ex As Exception
            ' Any failure here shows the message and leaves the method, so the payment form is
            ' never opened; UPDATEs already executed are not undone here.
            moj_msgbox(My.Resources.GREŠKA_LOYALITY_DODATNI_POPUST & vbCrLf & vbCrLf & ex.Message, My.Resources.NAPLATA, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        'loyality -dodatni popust  END

        'loyality card - hidden (start)
        If btnLoyality.Tag <> "" And btnLoyality.Tag <> "XX" And Not IsNothing(btnLoyality.Tag) Then

            ' One connection for the primary central server and one for the backup. Each is closed
            ' on the success, failure and exception paths below.
            Dim cnTest As New SqlConnection
            Dim cnTest2 As New SqlConnection
            Dim myConnString As String = ""

            Try

                Dim sqlcmd As New SqlCommand("", modPCKasa.myConnection, modPCKasa.mTransaction)

                Dim sql As String = ""
                Dim DodatniPopustOD As Decimal
                Dim DodatniPopustDO As Decimal
                Dim DodatniPopust As Decimal
                Dim DodatniPopustPostojeciPopust As Decimal
                Dim PopustPronaden As Boolean
                Dim BrojDana As Integer
                Dim newdtIznos As DataTable
                Dim newdtIznosHostorij As DataTable
                Dim newdtIznosHostorijVrsta As Integer
                Dim dtStavka As DataTable
                Dim Ukupno As Decimal
                Dim i As Integer
                Dim ArtiklPonuda As Integer

                BrojDana = 0
                PopustPronaden = False
                DodatniPopustOD = 0
                DodatniPopustDO = 0
                DodatniPopust = 0
                Ukupno = 0
                dtStavka = Nothing
                DodatniPopustPostojeciPopust = 0

                ' Single quotes in the card number are doubled so that the value stays inside the
                ' SQL string literal.
                newdtIznos = modPCKasa.SelectResult("Select DodatniPopustDana from LoyalityCard where Kartica='" & Replace(CStr(btnLoyality.Tag), "'", "''") & "'", False, Nothing)
                If newdtIznos.Rows.Count > 0 Then
                    BrojDana = CInt(newdtIznos.Rows(0)("DodatniPopustDana"))
                End If

                ' No card row, or a DodatniPopustDana of 0, skips the loyalty discount entirely.
                If BrojDana > 0 Then

                    Dim ProvjeraCentrale As Boolean = False
                    Dim dt5 As DataTable
                    dt5 = modPCKasa.SelectResult("Select * from UdaljeneKonekcije where Centrala=1", False, Nothing)
                    ' Without a row marked Centrala=1, spending is summed from the local database
                    ' instead of a central server.
                    If dt5.Rows.Count = 0 Then
                        ProvjeraCentrale = True  'nije postavljen centralni server
                    Else
                        ProvjeraCentrale = False
                    End If

                    If ProvjeraCentrale = False Then

                        Dim ProvjeraKonekcije As Boolean = False
                        ' The connection string is built from the first Centrala row; a Port of 0
                        ' omits the ",port" suffix, so only the server name is used.
                        myConnString = ("Data Source=" & dt5.Rows(0)("Server") & ((IIf((dt5.Rows(0)("Port") = 0), "", ("," & dt5.Rows(0)("Port")))) & (";Initial Catalog=" & (dt5.Rows(0)("Baza") & (";Persist Security Info=True;User ID=" & (dt5.Rows(0)("KorisnickoIme") & (";Password=" & (dt5.Rows(0)("Lozinka") & ";Connect Timeout=10"))))))))
                        cnTest.ConnectionString = myConnString
                        Dim RedniBroj As Integer = 0 'oznaka da li se vozi na prvu ili drugu centralu
                        If clsTrySQLConnect.QuickOpen(cnTest, 3) = True Then
                            ProvjeraKonekcije = True
                            RedniBroj = 1
                        Else 'jedan pokušaj otpada, pokušava se sa drugim serverom 
                            ' The backup uses Server2 and Port2 but the same database name and
                            ' credentials as the primary.
                            myConnString = ("Data Source=" & dt5.Rows(0)("Server2") & ((IIf((dt5.Rows(0)("Port2") = 0), "", ("," & dt5.Rows(0)("Port2")))) & (";Initial Catalog=" & (dt5.Rows(0)("Baza") & (";Persist Security Info=True;User ID=" & (dt5.Rows(0)("KorisnickoIme") & (";Password=" & (dt5.Rows(0)("Lozinka") & ";Connect Timeout=10"))))))))
                            cnTest2.ConnectionString = myConnString
                            If clsTrySQLConnect.QuickOpen(cnTest2, 3) = True Then
                                ProvjeraKonekcije = True
                                RedniBroj = 2
                            Else
                                ProvjeraKonekcije = False
                                If cnTest.State = ConnectionState.Open Then cnTest.Close()
                                If cnTest2.State = ConnectionState.Open Then cnTest2.Close()
                                moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_CENTRALN, My.Resources.DODATNI_LOYALITY_POPUST, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                            End If
                        End If

                        ' When neither server opens, the message above has already been shown; the
                        ' jump skips the loyalty discount but still goes on to payment.
                        If ProvjeraKonekcije = False Then
                            GoTo Cent_via_novo001
                        End If

                        'čitanje pormeta sa centrale za BrojDana
                        Dim sqlCmdCentrala As New SqlCommand("", IIf(RedniBroj = 1, cnTest, cnTest2))
                        ' A timeout of 0 lets the spending query wait without limit.
                        sqlCmdCentrala.CommandTimeout = 0

                        ' Spending = Σ kolicina × mpc × (1 − item popust/100) × (1 − header
                        ' popust/100) for this MT and card over the last BrojDana days; isnull
                        ' yields 0 when nothing matches. For example, 2 × 50 with 10 and 5 gives
                        ' 100 × 0.9 × 0.95 = 85.5.
                        sqlCmdCentrala.CommandText = " Select  isnull(SUM((LoyalityPrometS.kolicina*LoyalityPrometS.mpc)*(1-(LoyalityPrometS.popust)/100)*(1-(LoyalityPrometG.popust)/100)),0) as Iznos from LoyalityPrometG inner join LoyalityPrometS on LoyalityPrometG.ID=LoyalityPrometS.ID Where LoyalityPrometG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and LoyalityPrometG.Kartica='" & Replace(CStr(btnLoyality.Tag), "'", "''") & "'" & " and LoyalityPrometG.Datum >= DATEADD(day,-" & BrojDana & ",GETDATE())"

                        Dim dtProm As New DataTable
                        Dim sqlReaderCentrala As SqlDataReader = sqlCmdCentrala.ExecuteReader
                        dtProm.Load(sqlReaderCentrala)
                        ' The reader is closed before its connection is closed just below.
                        sqlReaderCentrala.Close()
                        sqlReaderCentrala = Nothing

                        ' Errors while closing are ignored so that a failed close does not prevent
                        ' the discount step.
                        Try
                            If cnTest.State = ConnectionState.Open Then cnTest.Close()
                            If cnTest2.State = ConnectionState.Open Then cnTest2.Close()
                        Catch ex As Exception

                        End Try

                        If dtProm.Rows.Count > 0 Then
                            ' Ukupno stays 0 if no row comes back.
                            Ukupno = dtProm.Rows(0)("Iznos")
                        End If

                    Else
                        'čitanje prometa iz istog servera
                        Dim dtProm As DataTable = modPCKasa.SelectResult(" Select  isnull(SUM((LoyalityPrometS.kolicina*LoyalityPrometS.mpc)*(1-(LoyalityPrometS.popust)/100)*(1-(LoyalityPrometG.popust)/100)),0) as Iznos from LoyalityPrometG inner join LoyalityPrometS on LoyalityPrometG.ID=LoyalityPrometS.ID Where LoyalityPrometG.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and LoyalityPrometG.Kartica='" & Replace(CStr(btnLoyality.Tag), "'", "''") & "'" & " and LoyalityPrometG.Datum >= DATEADD(day,-" & BrojDana & ",GETDATE())", False, Nothing)

                        If dtProm.Rows.Count > 0 Then
                            Ukupno = dtProm.Rows(0)("Iznos")
                        End If
                    End If

                    ' The rows are sorted by Popust ascending, and the loop keeps the last
                    ' matching band. When bands overlap, the highest matching Popust wins,
                    ' together with its VrstaPopusta.
                    newdtIznosHostorij = modPCKasa.SelectResult("Select * from LoyalityDodatniPopust where Kartica='" & Replace(CStr(btnLoyality.Tag), "'", "''") & "' and Aktivno=1 order by Popust", False, Nothing)

                    If newdtIznosHostorij.Rows.Count > 0 Then
                        For i = 0 To (newdtIznosHostorij.Rows.Count - 1)

                            DodatniPopustOD = CDec(newdtIznosHostorij.Rows(i)("MinIznos"))
                            DodatniPopustDO = CDec(newdtIznosHostorij.Rows(i)("MaxIznos"))

                            If Ukupno >= DodatniPopustOD And Ukupno <= DodatniPopustDO Then
                                DodatniPopust = CDec(newdtIznosHostorij.Rows(i)("Popust"))
                                newdtIznosHostorijVrsta = CInt(newdtIznosHostorij.Rows(i)("VrstaPopusta"))
                                PopustPronaden = True
                            End If
                        Next

                        If PopustPronaden = True Then
                            For ArtiklPonuda = 0 To dgvZaNaplatu.RowCount - 1
                                If dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ArtikliBON1").Value = False Then
                                    ' Type 0 overwrites the row's discount with the band value.
                                    If newdtIznosHostorijVrsta = 0 Then  'standardna vrsta popusta 
                                        sql = "UPDATE Narudzbe SET Popust = " & Replace(DodatniPopust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value
                                        sqlcmd.CommandText = sql
                                        sqlcmd.ExecuteNonQuery()
                                    ElseIf newdtIznosHostorijVrsta = 1 Then 'zbraja sa postojećim popustom 
                                        ' Type 1 adds to the existing discount, capped so the
                                        ' total does not exceed 100. For example, an existing 80
                                        ' plus 30 adds only 20. If the row is not found, the full
                                        ' value is added.
                                        Dim DodatniPopustStavka As Decimal = DodatniPopust
                                        dtStavka = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value, False, Nothing)
                                        If dtStavka.Rows.Count > 0 Then
                                            DodatniPopustPostojeciPopust = CDec(dtStavka.Rows(0)("Popust"))
                                            If (DodatniPopustPostojeciPopust + DodatniPopust) > 100 Then DodatniPopustStavka = 100 - DodatniPopustPostojeciPopust
                                        End If

                                        sql = "UPDATE Narudzbe SET Popust = Popust+" & Replace(DodatniPopustStavka, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value
                                        sqlcmd.CommandText = sql
                                        sqlcmd.ExecuteNonQuery()
                                    ElseIf newdtIznosHostorijVrsta = 2 Then  'neto za naplatu = trenutna cijena - popust 
                                        ' Type 2 compounds the discounts: new Popust = 100 × (1 −
                                        ' (1 − old/100)(1 − new/100)). For example, 10 and 20 give
                                        ' 100 × (1 − 0.9 × 0.8) = 28.
                                        sql = "UPDATE Narudzbe SET Popust = ((((Kolicina*Cijena) - ((Kolicina*Cijena) * (1 - Popust / 100) * (1 - " & Replace(DodatniPopust, ",", ".") & " / 100))) / (Kolicina*Cijena))*100)  where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value
                                        sqlcmd.CommandText = sql
                                        sqlcmd.ExecuteNonQuery()
                                    End If
                                    ' This runs for every eligible row, including rows where
                                    ' VrstaPopusta matched none of 0, 1 or 2 and nothing was
                                    ' updated.
                                    dtStavka = modPCKasa.SelectResult("Select Cijena, Popust from Narudzbe where ID = " & dgvZaNaplatu.Rows(ArtiklPonuda).Cells("ID1").Value, False, Nothing)
                                    dgvZaNaplatu.Rows(ArtiklPonuda).Cells("Cijena1").Value = dgvZaNaplatu.Rows(ArtiklPonuda).Cells("Kolicina1").Value * dtStavka.Rows(0)("Cijena") - ((dgvZaNaplatu.Rows(ArtiklPonuda).Cells("Kolicina1").Value * dtStavka.Rows(0)("Cijena")) * dtStavka.Rows(0)("Popust")) / 100
                                    ' When the tag is not "0", SkiniPorez runs after each row's
                                    ' price is recomputed.
                                    If Me.btnOslobođenoPoreza.Tag <> "0" Then SkiniPorez()
                                End If
                            Next
                            Iznos()
                        End If
                    End If

                End If

            Catch ex As Exception
                ' Unlike the first pass, an error here does not leave the method. After the
                ' cleanup and the message, execution continues to payment without this discount.
                Try
                    If cnTest.State = ConnectionState.Open Then cnTest.Close()
                    If cnTest2.State = ConnectionState.Open Then cnTest2.Close()
                Catch ex1 As Exception
                End Try
                ' Any open pnl_radim form is dealt with through poruka_radim before the message
                ' appears.
                If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_LOYALITY_DODATNI_POPUST & vbCrLf & vbCrLf & ex.Message, My.Resources.NAPLATA, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            End Try
        End If
        'loyality card - hidden (end)

        'obvezno unos iznosa računa
Cent_via_novo001:
        ' Cent mode passes the myCent settings to the payment form; otherwise fixed defaults are
        ' used.
        If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
            'obvezno puno placanje + unos vrijednosti na blagajni 
            Dim myCentUlaznaVrijednost As Decimal = 0
            If myCentUnosUkup = True And myCentDefIznos = 0 Then
                'traži unos cijene 
                myCentUlaznaVrijednost = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS_RAČUNA, False, -1, False, False, False, -1, 0, False)
                If myCentUlaznaVrijednost = -1 Then Exit Sub 'prekinut unos od strane djelatnika
                ' A False result from the open-price update aborts the payment before the form is
                ' shown.
                If Cent_AzurirajNarudzbeOpenPrice(myCentUlaznaVrijednost, True) = False Then Exit Sub

                ' In this branch the bill and remaining amounts come from the entered value, not
                ' from lblIznos.
                frmVisestrukoPlacanje.nudIznosRacuna.Value = myCentUlaznaVrijednost
                frmVisestrukoPlacanje.nudPrimljeniIznos.Value = 0
                frmVisestrukoPlacanje.nudPreostaliIznos.Value = myCentUlaznaVrijednost
                frmVisestrukoPlacanje.lblTrgovina.Text = "0"
                ' The arguments -1 and 0 are the no-card values for the card payment ID and bon.
                NoviPrikaz_Naplata = frmVisestrukoPlacanje.VisestrukoPlacanje(myDopustenaPlacanja, myCentTipCijene, myCentPovecanjeCijene, myCentUnosUkup, myCentDefIznos, myCentObaveznaIdentifikacija, myCentZabranjenaPlacanja, -1, 0)
            Else
                ' After the guest-offer update the grid can be empty, in which case there is
                ' nothing left to pay and the method returns.
                If myCentDefIznos <> 0 And btnCentTipGosta.Tag = 9 Then
                    If Cent_AzurirajNarudzbePonudaDanaGosti(myCentDefIznos, False) = False Then Exit Sub
                    If dgvZaNaplatu.RowCount = 0 Then Exit Sub
                End If
                frmVisestrukoPlacanje.nudIznosRacuna.Value = Convert.ToDecimal(lblIznos.Text)
                frmVisestrukoPlacanje.nudPrimljeniIznos.Value = 0
                frmVisestrukoPlacanje.nudPreostaliIznos.Value = Convert.ToDecimal(lblIznos.Text)
                frmVisestrukoPlacanje.lblTrgovina.Text = "0"
                NoviPrikaz_Naplata = frmVisestrukoPlacanje.VisestrukoPlacanje(myDopustenaPlacanja, myCentTipCijene, myCentPovecanjeCijene, myCentUnosUkup, myCentDefIznos, myCentObaveznaIdentifikacija, myCentZabranjenaPlacanja, -1, 0)
            End If
        Else
            If MultiPlusCard = False Then
                frmVisestrukoPlacanje.nudIznosRacuna.Value = Convert.ToDecimal(lblIznos.Text)
                frmVisestrukoPlacanje.nudPrimljeniIznos.Value = 0
                frmVisestrukoPlacanje.nudPreostaliIznos.Value = Convert.ToDecimal(lblIznos.Text)
                frmVisestrukoPlacanje.lblTrgovina.Text = "0"
            Else
                frmVisestrukoPlacanje.nudIznosRacuna.Value = Convert.ToDecimal(lblIznos.Text)
                frmVisestrukoPlacanje.nudPrimljeniIznos.Value = 0
                ' The card bon is already covered, so only the rest is left to collect. For
                ' example, a total of 50 with a bon of 20 leaves 30.
                frmVisestrukoPlacanje.nudPreostaliIznos.Value = Convert.ToDecimal(lblIznos.Text) - MultiPlusCardBon
                frmVisestrukoPlacanje.lblTrgovina.Text = "0"
            End If

            ' Outside Cent mode, the fixed values 1, 0, False, 0, False and "" replace the myCent
            ' fields, and the card values are passed through.
            NoviPrikaz_Naplata = frmVisestrukoPlacanje.VisestrukoPlacanje(myDopustenaPlacanja, 1, 0, False, 0, False, "", IDPlacanjaMultiPlusCard, MultiPlusCardBon)
        End If

        ' Payments are finalised only when the split-quantity update succeeds; otherwise the table
        ' returned by the payment form is not used.
        If update_kolicina_za_naplatu_split() Then
            Naplati_VisePlacanja(NoviPrikaz_Naplata, "")
        End If
    End Sub

End Class
