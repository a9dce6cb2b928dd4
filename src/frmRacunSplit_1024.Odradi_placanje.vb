' Runs one payment from the split-bill form when a pay key is pressed, using the key's Tag as the
' payment-type ID. It checks the selected grid lines against that payment type: board items, the
' Cent guest-type allow and forbid lists, identification, loyalty limits and key permissions.
' Every path that gets through then runs the same three steps in order: the Plati_MOL lambda,
' update_kolicina_za_naplatu_split and naplati_sve. Afterwards it restores prices saved in
' cijeneOstatka, finishes MOL card follow-up, and opens the next screen that the settings pick.
' cijeneOstatka is filled by update_kolicina_za_naplatu_split and emptied here, so the update must
' run before that restore.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Math
Imports MolDLL.WebReference
Imports SmartZallero.aktivacija
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports

Imports RestSharp

Imports SmartPOSRestAPI.Zallero
Imports SmartPOSRestAPI.Zallero.Request
Imports SmartPOSRestAPI.Zallero.Response
Imports SmartPOSRestAPI.Utils
Imports System.Web.Script.Serialization
Imports SmartSRVConector


Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    Public Sub Odradi_placanje(ByVal sender As Object)
        ' The sender has to be a CButton, because CType throws on any other control; its Tag
        ' drives the vrsta_placanja check, the VrstePlacanja lookup and the allow and forbid
        ' lists.
        Dim k As CButtonLib.CButton = CType(sender, CButtonLib.CButton)
        ' The bill is charged as the screen shows it: the delivery tax set and the tax exemption.
        Dim porez2 As String = IIf(btnDostavaDrugiPorez.Tag = "1", "2", "1")
        Dim bezPoreza As Boolean = (btnOslobođenoPoreza.Tag = "1")

        ' With no lines chosen for billing the method returns before any check, charge or database
        ' write.
        If (dgvZaNaplatu.Rows.Count = 0) Then
            Exit Sub
        Else

        End If

        ' For payment type 5, each row's article must pass smije_pansion; the first row that fails
        ' names its article, and the whole payment stops before anything is charged.
        If vrsta_placanja(k.Tag) = 5 Then
            ' provjera za pansion
            For redak As Integer = 0 To dgvZaNaplatu.RowCount - 1
                If Not smije_pansion(dgvZaNaplatu.Rows(redak).Cells("IDArtikla1").Value) Then
                    moj_msgbox("Artikl " & dgvZaNaplatu.Rows(redak).Cells("Naziv1").Value & " ne spada u pansionsku prehranu !!!", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next

        ElseIf vrsta_placanja(k.Tag) = 3 Then
            ' Payment type 3 forces btnR1.Tag to "0", so every later naplati_sve call gets False
            ' for that argument whatever was toggled on screen.
            btnR1.Tag = "0"

        End If

        ' These three locals are set only inside Plati_MOL and are read after billing for the MOL
        ' slip and transaction bookkeeping.
        Dim BrTransFisk As Integer = 0
        Dim M_Fiskal As TransactionResponse = Nothing
        Dim ispis_mol_slipa As Boolean = False
        Dim MolKartica As Boolean = MOL_Kartica(k.Tag)
        If IsNothing(MolKartica) Then Exit Sub
        ' The MOL card is charged only where the bill is charged below, after the guest-type,
        ' loyalty and identification checks; a refused charge leaves the bill unpaid.
        Dim Plati_MOL = Function() As Boolean
                            If MolKartica Then
                                ' The charge covers the articles built for the current table
                                ' number; a refusal returns False, and the caller then exits
                                ' before any Narudzbe update.
                                If Not (Plati_MOL_Karticom(Napuni_Artikle_Za_MOL(Convert.ToInt16(lblStol.Text)), M_Fiskal)) Then
                                    Return False
                                End If

                                ' The lambda reads the authorization transaction ID from M_Fiskal
                                ' after a successful charge, for RacuniG and the MOL service call
                                ' near the end.
                                BrTransFisk = M_Fiskal.AuthorizationDocInfo.authorTransactionId

                                ispis_mol_slipa = True
                            End If
                            ' Payment types that are not MOL card always succeed here without
                            ' charging anything.
                            Return True
                        End Function

        Dim LoyalityGameWorld As String = ""
        Dim MOLLoyalityBrojKartice As String = ""

        ' The Cent parameter set to "1" chooses the guest-type branch; any other value takes the
        ' loyalty and VrstePlacanja branch.
        If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
            ' Guest type 1 skips the allow and forbid lists, identification and amount prompts,
            ' and goes straight to CentNaplata and billing.
            If btnCentTipGosta.Tag = 1 Then
                ' hraniteljska
                CentNaplata()
                If Not Plati_MOL() Then Exit Sub
                If update_kolicina_za_naplatu_split(bezPoreza) Then
                    ' naplati_sve runs only when the quantities were written; if they were not,
                    ' the update has already shown its error, and the pole display below still
                    ' runs.
                    naplati_sve(k.Tag, lblStol.Text, LoyalityGameWorld, IIf(btnR1.Tag = "0", False, True), False, Nothing, , , myMT, myKasa, myID, btnLoyality.Tag, porez2, bez_poreza:=bezPoreza)
                End If
                Dim LoyalityIznos As String = lblIznos.Text
                PosDisp("", LoyalityIznos, "", "", k.Text.PadRight(20, " "))
            Else
                ' The forbid list takes precedence, and the allow list is read only when it is
                ' empty. The flag starts True and turns False on a match, so with list "3,5" key
                ' Tag "5" is refused and Tag "2" goes on.
                If myCentZabranjenaPlacanja <> "" Then
                    Dim mZabranjenaPlacanja As Boolean = True
                    Dim Zabrane() = Split(myCentZabranjenaPlacanja, ",")
                    For idx As Integer = 0 To Zabrane.Length - 1
                        If k.Tag = Zabrane(idx) Then
                            mZabranjenaPlacanja = False
                            Exit For
                        End If
                    Next
                    If Not (mZabranjenaPlacanja) Then
                        moj_msgbox(My.Resources.TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_, My.Resources.NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                ElseIf myDopustenaPlacanja <> "" Then
                    ' Here the key must appear in the list: with "1,2", Tag "3" is refused.
                    Dim mDopustenaPlacanja As Boolean = False
                    Dim Dopustene() = Split(myDopustenaPlacanja, ",")
                    For idx As Integer = 0 To Dopustene.Length - 1
                        If k.Tag = Dopustene(idx) Then
                            mDopustenaPlacanja = True
                            Exit For
                        End If
                    Next
                    If Not (mDopustenaPlacanja) Then
                        moj_msgbox(My.Resources.TIP_GOSTA_NEMA_OVLASTI_ZA_OVU_, My.Resources.NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                ' When identification is required, a cancelled entry (empty) or a failed
                ' ProvjeriCentLoyality check stops the payment before anything is charged.
                If myCentObaveznaIdentifikacija Then
                    LoyalityGameWorld = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA)
                    If LoyalityGameWorld = "" Then Exit Sub
                    If Not ProvjeriCentLoyality(LoyalityGameWorld) Then Exit Sub
                End If
                CentNaplata()
                ' Open-price entry is pre-filled with the current total; -1 marks a cancel, and
                ' the orders must be repriced to the entered amount before billing goes on.
                If myCentUnosUkup And (myCentDefIznos = 0) Then
                    Dim Iznos As Decimal = 0
                    Iznos = frmKolicina.Num(True, My.Resources.UNESITE_IZNOS_RAČUNA, , -1, , , , , lblIznos.Text)
                    If Iznos = -1 Then Exit Sub
                    If Not (Cent_AzurirajNarudzbeOpenPrice(Iznos, True)) Then
                        Exit Sub
                    End If
                End If

                ' For guest type 9 with a default amount, the orders are rewritten by the
                ' daily-offer routine; if that leaves no rows to bill, the payment stops.
                If Not (myCentDefIznos = 0) And btnCentTipGosta.Tag = 9 Then
                    If Not (Cent_AzurirajNarudzbePonudaDanaGosti(myCentDefIznos, True)) Then
                        Exit Sub
                    End If
                    If dgvZaNaplatu.RowCount = 0 Then Exit Sub
                End If
                If Not Plati_MOL() Then Exit Sub
                If update_kolicina_za_naplatu_split(bezPoreza) Then
                    naplati_sve(k.Tag, lblStol.Text, LoyalityGameWorld, IIf(btnR1.Tag = "0", False, True), , Nothing, , , myMT, myKasa, myID, btnLoyality.Tag, porez2, bez_poreza:=bezPoreza)
                End If
                Dim LoyalityIznos As String = lblIznos.Text
                PosDisp("", LoyalityIznos, "", "", k.Text.PadRight(20, " "))
            End If
        Else
            ' The loyalty limit check runs only with SmartLoyService on, both settings at "0" and
            ' a card held in btnLoyality.Tag.
            If SmartLoyService Then
                If GetSetting(myEXEname, "Param", "LoyalityGameWorld", "0") = "0" And GetSetting(myEXEname, "Param", "LoyalityUvijekCijena2", "1") = "0" Then
                    If btnLoyality.Tag <> "" Then
                        Dim iznosNOTaxNONcollateral As Decimal = 0
                        Dim iznosALL As Decimal = 0
                        Dim iznosCollateral As Decimal = 0
                        For i As Integer = 0 To dgvZaNaplatu.RowCount - 1
                            ' Each line adds its DajIznoseStavkiNarudzbe amount with True to
                            ' iznosALL and with False to iznosCollateral; for example 100 and 30
                            ' give iznosNOTaxNONcollateral 70.
                            iznosALL = iznosALL + (DajIznoseStavkiNarudzbe(dgvZaNaplatu.Rows(i).Cells("ID1").Value, True))
                            iznosCollateral = iznosCollateral + (DajIznoseStavkiNarudzbe(dgvZaNaplatu.Rows(i).Cells("ID1").Value, False))
                        Next
                        iznosNOTaxNONcollateral = iznosALL - iznosCollateral

                        Dim LoyaltyData() As String = New String(6) {}
                        ' The reply array has its status in element 6, where "OK" accepts the
                        ' transaction, and the card number in element 0; the Z number passed is
                        ' one more than the last for the business-day year.
                        LoyaltyData = DajLoyalityPodatke(btnLoyality.Tag.ToString, DatumZBO, iznosCollateral, iznosNOTaxNONcollateral, iznosCollateral, nudMT.Value, nudBrKase.Value, Zadnji_Z(Year(DatumZBO)) + 1)
                        If LoyaltyData(6) <> "OK" Then

                            ' On refusal, each line is repriced at MPC1 from Cjenik for this MT
                            ' and register, or 0 when there is no price row, and its discount is
                            ' cleared in both the grid and Narudzbe. Quantity 2 at 5.50 shows
                            ' 11.00 on screen and stores 5.50; errors are swallowed before the
                            ' message.
                            Try
                                Dim cmd1 As SqlCommand
                                cmd1 = New SqlCommand("", myConnection, mTransaction)
                                Dim novi_iznos As Decimal
                                For i As Integer = 0 To dgvZaNaplatu.RowCount - 1
                                    novi_iznos = 0
                                    Dim rdCijena As DataTable = SelectResult("Select MPC1 from Cjenik where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(i).Cells("IDArtikla1").Value)
                                    If rdCijena.Rows.Count > 0 Then
                                        novi_iznos = rdCijena.Rows(0)("MPC1")
                                    Else
                                        novi_iznos = 0
                                    End If

                                    dgvZaNaplatu.Rows(i).Cells("Cijena1").Value = dgvZaNaplatu.Rows(i).Cells("Kolicina1").Value * novi_iznos
                                    dgvZaNaplatu.Rows(i).Cells("Popust1").Value = 0
                                    ' na temelju tih podataka zapise promjene u bazu
                                    cmd1.CommandText = "UPDATE Narudzbe SET Cijena=" & Replace(novi_iznos, ",", ".") & ", Popust = 0 where ID = " & dgvZaNaplatu.Rows(i).Cells("ID1").Value
                                    cmd1.ExecuteNonQuery()
                                Next
                                Iznos()
                            Catch ex As Exception

                            End Try

                            Dim Razlog As String = ""
                            ' Zero in element 1 or 2 reports the daily limit, and zero in element
                            ' 3 or 4 the monthly limit; otherwise the message has no reason line.
                            If LoyaltyData(1) = 0 Or LoyaltyData(2) = 0 Then
                                Razlog = "DNEVNI LIMIT PREKORAČEN"
                            ElseIf LoyaltyData(3) = 0 Or LoyaltyData(4) = 0 Then
                                Razlog = "MJESEČNI LIMIT PREKORAČEN"
                            End If

                            moj_msgbox("NEMOGUĆE PROVESTI LOYALITY TRANSAKCIJU!" & vbNewLine & vbNewLine & Razlog, "LOYALITY", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        Else
                            MOLLoyalityBrojKartice = LoyaltyData(0)
                        End If
                    End If
                End If
            End If

            ' With a loyalty card present under these settings, the key must appear in
            ' myDopustenaPlacanja; despite its name, the flag becomes True when the key is
            ' allowed.
            If GetSetting(myEXEname, "Param", "LoyalityGameWorld", "0") = "0" Then
                If GetSetting(myEXEname, "Param", "LoyalityUvijekCijena2", "1") = "0" Then
                    Dim mZabranjenaPlacanja As Boolean = False
                    If btnLoyality.Tag <> "" Then
                        Dim Dopustene() = Split(myDopustenaPlacanja, ",")
                        For idx As Integer = 0 To Dopustene.Length - 1
                            If k.Tag = Dopustene(idx) Then
                                mZabranjenaPlacanja = True
                                Exit For
                            End If
                        Next
                        If Not (mZabranjenaPlacanja) Then
                            moj_msgbox(My.Resources.KARTICA_NEMA_OVLASTI_ZA_OVU_VR, My.Resources.NAPLATA_LOYALITY_KARTICOM, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' A VrstePlacanja row must exist for the key's ID, because row 0 is read without a
            ' count check.
            Dim rd As DataTable = SelectResult("Select Naziv,Vrsta,ObaveznaIdentifikacija,NazivEFT from VrstePlacanja where ID=" & k.Tag)

            ' A payment with an EFT name other than MOL is handed entirely to VisestrukoPlacanje.
            ' That path returns before billing here, before the price restore and before
            ' navigation.
            If (rd.Rows(0)("NazivEFT") <> "") And (rd.Rows(0)("NazivEFT") <> "MOL") Then
                VisestrukoPlacanje()
                Exit Sub
            End If

            If rd.Rows(0)("Vrsta") = 3 Then 'AKO JE VRSTA PLAĆANJA KARTICA
                ' A card payment also needs permission 229 for the logged-in worker.
                If Not DozvolaOK(229, myID) Then Exit Sub
            End If

            Dim LoyalityIznos As String = lblIznos.Text
            ' The pole display shows the total and the payment name from VrstePlacanja, padded to
            ' 20 characters.
            PosDisp("", LoyalityIznos, "", "", rd.Rows(0)("Naziv").ToString.PadRight(20, " "))

            If GetSetting(myEXEname, "Param", "LoyalityGameWorld", "0") = "0" Then
                ' Without required identification, billing passes no user; the two cases with
                ' identification differ only in whether the entry goes through RFIDConvert.
                If rd.Rows(0)("ObaveznaIdentifikacija") = False Then
                    If Not Plati_MOL() Then Exit Sub
                    If update_kolicina_za_naplatu_split(bezPoreza) Then
                        naplati_sve(k.Tag, lblStol.Text, , IIf(btnR1.Tag = "0", False, True), , Nothing, , , myMT, myKasa, myID, btnLoyality.Tag, porez2, bez_poreza:=bezPoreza)
                    End If
                ElseIf rd.Rows(0)("ObaveznaIdentifikacija") = True And rd.Rows(0)("Vrsta") = 2 Then

                    If btnLoyality.Tag = "" Then
                        ' For type 2 the entered value is converted by RFIDConvert, unless a
                        ' loyalty card is already held on btnLoyality.Tag.
                        LoyalityGameWorld = RFIDConvert(frmLoyalityInput.Loyality("UNESITE KORISNIKA", True, True))
                        If LoyalityGameWorld = "" Then Exit Sub
                    Else
                        LoyalityGameWorld = btnLoyality.Tag
                    End If
                    If Not Plati_MOL() Then Exit Sub
                    If update_kolicina_za_naplatu_split(bezPoreza) Then
                        naplati_sve(k.Tag, lblStol.Text, LoyalityGameWorld, IIf(btnR1.Tag = "0", False, True), , Nothing, , , myMT, myKasa, myID, btnLoyality.Tag, porez2, bez_poreza:=bezPoreza)
                    End If
                ElseIf rd.Rows(0)("ObaveznaIdentifikacija") = True And rd.Rows(0)("Vrsta") <> 2 Then

                    If btnLoyality.Tag = "" Then
                        LoyalityGameWorld = frmLoyalityInput.Loyality("UNESITE KORISNIKA")
                        If LoyalityGameWorld = "" Then Exit Sub
                    Else
                        LoyalityGameWorld = btnLoyality.Tag
                    End If

                    If Not Plati_MOL() Then Exit Sub
                    If update_kolicina_za_naplatu_split(bezPoreza) Then
                        naplati_sve(k.Tag, lblStol.Text, LoyalityGameWorld, IIf(btnR1.Tag = "0", False, True), , Nothing, , , myMT, myKasa, myID, btnLoyality.Tag, porez2, bez_poreza:=bezPoreza)
                    End If
                End If
            Else
                ' With the LoyalityGameWorld setting not "0", no identification is asked, and
                ' LoyalityGameWorld stays empty here.
                If Not Plati_MOL() Then Exit Sub
                If update_kolicina_za_naplatu_split(bezPoreza) Then
                    naplati_sve(k.Tag, lblStol.Text, LoyalityGameWorld, IIf(btnR1.Tag = "0", False, True), , Nothing, , , myMT, myKasa, myID, btnLoyality.Tag, porez2, bez_poreza:=bezPoreza)
                End If
            End If
        End If

        ' What stays on the table of a partly billed line gets back the price it had before the exempt bill.
        For Each ostatak In cijeneOstatka
            ' The keys are Narudzbe IDs saved by update_kolicina_za_naplatu_split. Prices saved
            ' before an update failure are still restored, and the map is then cleared so a later
            ' press cannot restore stale prices.
            Dim c As New SqlCommand("update Narudzbe set Cijena=@Cijena where ID=@ID", myConnection)
            c.Parameters.AddWithValue("@Cijena", ostatak.Value)
            c.Parameters.AddWithValue("@ID", ostatak.Key)
            c.ExecuteNonQuery()
        Next
        cijeneOstatka.Clear()

        ' Only after a successful MOL charge: the transaction goes to RacuniG, the bill number
        ' goes to the MOL service (a failed send is recorded), and the slip is printed from
        ' M_Fiskal.
        If ispis_mol_slipa Then
            Zapisi_Br_Transakcije_u_RacuniG(BrTransFisk, MOL_IDOrg)
            If Not (Posalji_Br_RN_u_MOL_servis(BrTransFisk, MOL_BrRN)) Then
                Spremi_Neuspjesno_Poslan_MOL_Br_RN(BrTransFisk, MOL_BrRN)
            End If
            IspisSlipaZaMOL_Karticu(M_Fiskal)
        End If

        ' Settings choose the next screen: login for every bill, the register screen without
        ' tables, the graphical table plan, or the table list; the form closes in every case.
        If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", False) Then
            frmLoginUGO.Show()
            Me.Close()
        Else
            If GetSetting(myEXEname, "Param", "BezStolova", False) Then
                frmKasaUgo_1024.lblStol.Text = lblStol.Text
                frmKasaUgo_1024.Show()
            Else
                If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                    frmPlanStolova.Show()
                    Me.Close()
                Else
                    frmStol.lblDjelatnik.Text = myName
                    frmStol.Show()
                    Me.Close()
                End If
            End If
        End If
        ProvjeriVerziju()
        Me.Close()

    End Sub

    ' Prices of the lines an exempt bill of the pay keys lowers, put back on what stays on the table.
    Private cijeneOstatka As New Dictionary(Of Object, Object)

    ''' <summary>
    ''' First zeroes za_naplatu for every line of this MT, register and table, then sets each grid
    ''' row's quantity, so lines not in the grid stay at 0. Returns False after showing the error.
    ''' </summary>
    Private Function update_kolicina_za_naplatu_split(Optional ByVal cijeneBezPoreza As Boolean = False) As Boolean
        Try
            Dim cmdZaNaplatu As SqlCommand
            cmdZaNaplatu = New SqlCommand("", myConnection)
            ' A non-numeric table label makes CInt throw inside the Try, which ends in the error
            ' message and False.
            cmdZaNaplatu.CommandText = "update Narudzbe set za_naplatu=0 where mt=" & myMT & " and kasa=" & myKasa & " and stol=" & CInt(lblStol.Text)
            cmdZaNaplatu.ExecuteNonQuery()
            For x As Integer = 0 To dgvZaNaplatu.RowCount - 1
                ' The comma is replaced so that a culture-formatted quantity such as 1,5 is sent
                ' as 1.5.
                cmdZaNaplatu.CommandText = "update Narudzbe set za_naplatu=" & Replace(dgvZaNaplatu.Rows(x).Cells("kolicina1").Value, ",", ".") & " where ID=" & dgvZaNaplatu.Rows(x).Cells("ID1").Value
                cmdZaNaplatu.ExecuteNonQuery()
                ' An exempt bill of the pay keys is charged at the line amounts SkiniPorez put on screen
                ' (the several-payments path computes them itself from the line's own price).
                If cijeneBezPoreza Then
                    Dim cijena As New SqlCommand("Select Cijena from Narudzbe where ID=@ID", myConnection)
                    cijena.Parameters.AddWithValue("@ID", dgvZaNaplatu.Rows(x).Cells("ID1").Value)
                    ' The price is saved before it is overwritten, so Odradi_placanje can put it
                    ' back on what stays on the table.
                    cijeneOstatka(dgvZaNaplatu.Rows(x).Cells("ID1").Value) = cijena.ExecuteScalar()
                    ' The unit price is solved so that quantity times price times (1 - discount)
                    ' equals the grid amount. Cijena1 9.00, quantity 2 and discount 10 give 9 / (2
                    ' * 0.9) = 5.00; a zero quantity makes SQL fail and the catch returns False.
                    Dim c As New SqlCommand("update Narudzbe set Cijena=@Iznos/(za_naplatu*(1-Popust/100.0)) where ID=@ID", myConnection)
                    c.Parameters.AddWithValue("@Iznos", CDec(dgvZaNaplatu.Rows(x).Cells("Cijena1").Value))
                    c.Parameters.AddWithValue("@ID", dgvZaNaplatu.Rows(x).Cells("ID1").Value)
                    c.ExecuteNonQuery()
                End If
            Next
            ' Each statement runs on its own without a transaction, so rows written before a
            ' failure keep their new values.
            Return True
        Catch ex As Exception
            ' Callers skip naplati_sve on False, so nothing is billed after this message.
            moj_msgbox(ex.Message, My.Resources.NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
