' Handles the split-bill form's buttons for guest type, loyalty card, delivery tax and tax
' exemption, using each button's Tag as that button's state. For the guest-type and loyalty
' buttons, an unset or default Tag means "not yet applied"; pressing them again once applied
' resets the Tag, shows frmKasaUgo_1024 with this form's table label and closes this form. The
' guest-type handler loads one TipGosta row into the shared my* fields, then either builds a
' payment table for Naplati_VisePlacanja or charges through naplati_sve after a loyalty check. The
' loyalty handler either stores a converted card number for the Oracle redemption in
' NaplatiLoyalityCysaVel or checks the card against LoyalityCard. The two tax buttons share
' SkiniPorez, which the delivery toggle reruns while the exemption is on.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OracleClient
Imports CButtonLib
Imports System.ServiceModel

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only from the second "§"-separated part of the loyalty input in btnLoyality_MouseUp.
    ''' </summary>
    Dim mRucniID As Long

    ''' <summary>
    ''' Its text is reset to "0" before guest type or loyalty is applied, and it is disabled once
    ''' the bill is marked tax-exempt.
    ''' </summary>
    Friend WithEvents btnPopust As CButtonLib.CButton
    Friend WithEvents btnDostavaDrugiPorez As CButtonLib.CButton
    Friend WithEvents lblLoyalityKorisnik As System.Windows.Forms.Label
    ''' <summary>
    ''' The texts of this label and lblDostava supply the two captions that btnDostavaDrugiPorez
    ''' alternates between.
    ''' </summary>
    Friend WithEvents lblBezDostave As System.Windows.Forms.Label
    Friend WithEvents lblDostava As System.Windows.Forms.Label

#Region "Valrolor"
    ''' <summary>
    ''' Exits at once when nothing is on the bill. A Tag that is unset or 1 means no guest type is
    ''' chosen yet and opens the selection; any other Tag means one is already applied, so this
    ''' press returns to the table screen.
    ''' </summary>
    Private Sub btnCentTipGosta_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCentTipGosta.MouseUp
        If dgvZaNaplatu.RowCount = 0 Then
            Exit Sub
        End If

        ' The discount is cleared and the amount recomputed before any guest-type pricing is
        ' applied.
        btnPopust.Text = "0"
        Iznos()
        Dim dtTipGosta As DataTable = Nothing

        ' One row per payment type, in the column layout that Naplati_VisePlacanja receives; it is
        ' filled only in the branch for Tag 8.
        Dim dtRacun As New DataTable
        Dim dcID As New DataColumn("ID", GetType(Int64))
        Dim dcNaziv As New DataColumn("Naziv", GetType(String))
        Dim dcPopust As New DataColumn("Popust", GetType(Decimal))
        Dim dcIznos As New DataColumn("Iznos", GetType(Decimal))
        Dim dcVrsta As New DataColumn("Vrsta", GetType(Integer))
        Dim dcBrojKartice As New DataColumn("BrojKartice", GetType(String))
        Dim dcBrojPotvrde As New DataColumn("BrojPotvrde", GetType(String))
        Dim dcBrojOdobrenja As New DataColumn("BrojOdobrenja", GetType(String))
        Dim dcBrojRata As New DataColumn("BrojRata", GetType(String))
        Dim dcOdgoda As New DataColumn("Odgoda1", GetType(String))
        Dim dcNazivEFT As New DataColumn("NazivEFT", GetType(String))
        Dim dcSifra As New DataColumn("Sifra", GetType(String))
        Dim dcObaveznaIdentifikacija As New DataColumn("ObaveznaIdentifikacija", GetType(Boolean))

        dtRacun.Columns.Add(dcID)
        dtRacun.Columns.Add(dcNaziv)
        dtRacun.Columns.Add(dcPopust)
        dtRacun.Columns.Add(dcIznos)
        dtRacun.Columns.Add(dcVrsta)
        dtRacun.Columns.Add(dcBrojKartice)
        dtRacun.Columns.Add(dcBrojPotvrde)
        dtRacun.Columns.Add(dcBrojOdobrenja)
        dtRacun.Columns.Add(dcBrojRata)
        dtRacun.Columns.Add(dcOdgoda)
        dtRacun.Columns.Add(dcNazivEFT)
        dtRacun.Columns.Add(dcSifra)
        dtRacun.Columns.Add(dcObaveznaIdentifikacija)

        Try
            ' Or evaluates both operands, so the comparison with 1 also runs when the Tag is
            ' unset.
            If IsNothing(btnCentTipGosta.Tag) Or btnCentTipGosta.Tag = 1 Then
                ' The chosen code replaces the Tag. It is then both the Sifra looked up in
                ' TipGosta and the value that selects the charging branch below (8 or 2).
                btnCentTipGosta.Tag = frmCentTipGosta.TipGosta()
                Dim cbrTipGosta As New CButtonLib.cBlendItems
                ' A green middle band marks an applied guest type; every revert path below puts
                ' back the dark red band.
                cbrTipGosta.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
                cbrTipGosta.iPoint = {0.0F, 0.5061728!, 1.0F} ' Positions of iColor
                btnCentTipGosta.ColorFillBlend = cbrTipGosta

                ' Only the first matching row is read; the shared fields below keep their old
                ' values when no row matches.
                dtTipGosta = SelectResult("Select * from TipGosta where Sifra = '" & btnCentTipGosta.Tag.ToString & "'", False, Nothing)
                If dtTipGosta.Rows.Count > 0 Then
                    myCentTipCijene = dtTipGosta.Rows(0).Item("Tip_cijene")
                    myCentPovecanjeCijene = dtTipGosta.Rows(0).Item("Pov_cijene")
                    ' A Unos_ukup value of "D" maps to True and any other value to False.
                    myCentUnosUkup = IIf(dtTipGosta.Rows(0).Item("Unos_ukup") = "D", True, False)
                    myCentDefIznos = dtTipGosta.Rows(0).Item("Def_iznos")
                    myCentObaveznaIdentifikacija = dtTipGosta.Rows(0).Item("Potr_kart")
                    myDopustenaPlacanja = dtTipGosta.Rows(0).Item("Dop_tip_pl")
                    myCentZabranjenaPlacanja = dtTipGosta.Rows(0).Item("Zab_tip_pl")
                    btnCentTipGosta.Text = dtTipGosta.Rows(0).Item("Naziv")


                    ' Runs after all shared guest-type fields are set, so their new values are
                    ' already in place when it runs.
                    CentSplitStavke()
                    ' All three conditions are evaluated (And does not short-circuit). A zero
                    ' Def_iznos sends Tag 8 to the ElseIf, which tests only for Tag 2, so nothing
                    ' is charged.
                    If myCentDefIznos <> 0 And btnCentTipGosta.Tag = 8 And dgvZaNaplatu.RowCount > 0 Then
                        'konzumacija - FEN DANA
                        Dim LoyalityId As String = ""
                        ' When identification is mandatory, the user must be entered before
                        ' anything is charged. Empty input exits while leaving the Tag at 8 and
                        ' the green blend in place.
                        If myCentObaveznaIdentifikacija = True Then
                            'prvo logiraj usera prije svega...
                            LoyalityId = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, False, False)
                            If LoyalityId = "" Then
                                Exit Sub
                            Else
                                'provjeri usera na CENT-u
                                If ProvjeriCentLoyality(LoyalityId) = False Then
                                    'pricekaj prije zatvaranja radi slucaja ako klijent u NOVA Centu nema dovoljno novaca
                                    Threading.Thread.Sleep(1000)
                                    ' A failed check resets the Tag and leaves the bill, returning
                                    ' to the table screen after the one-second pause.
                                    btnCentTipGosta.Tag = 1
                                    frmKasaUgo_1024.lblStol.Text = lblStol.Text
                                    frmKasaUgo_1024.Show()
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If
                        End If

                        ' On failure the button fully reverts to regular price: Tag 1, red blend
                        ' and regular-price caption.
                        If Cent_AzurirajNarudzbePonudaDanaPersonal(myCentDefIznos) = False Then
                            btnCentTipGosta.Tag = 1
                            cbrTipGosta.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
                            cbrTipGosta.iPoint = {0.0F, 0.5061728!, 1.0F} ' Positions of iColor
                            btnCentTipGosta.ColorFillBlend = cbrTipGosta
                            btnCentTipGosta.Text = My.Resources.REDOVNA_CIJENA
                            Exit Sub
                        End If

                        ' Re-checked after the update call. If no rows remain, only the Tag and
                        ' caption revert and the blend stays green.
                        If dgvZaNaplatu.RowCount = 0 Then
                            btnCentTipGosta.Tag = 1
                            btnCentTipGosta.Text = My.Resources.REDOVNA_CIJENA
                            Exit Sub
                        End If

                        ' Shows the amount on the customer display, with the multiple-payment
                        ' caption padded to 20 characters.
                        PosDisp("", lblIznos.Text, "", "", My.Resources.VIŠESTRUKO_PLAĆANJE.PadRight(20, " "c), False)

                        Dim dtVrstaPl As DataTable = Nothing
                        '*********  EFT/VISE PLACANJA   *********
                        Dim f As Boolean = False
                        Dim s() As Object
                        ' myDopustenaPlacanja is a comma-separated list of VrstePlacanja IDs, and
                        ' each is queried and turned into one dtRacun row.
                        s = Split(myDopustenaPlacanja, ",")
                        Dim IznosDoPlacanja As Decimal = 0

                        Dim DefaultToCashIznos As Decimal = 0
                        ' IznosDoPlacanja accumulates Dop_iznos before the cash check, so the cash
                        ' row (ID 0) gets the default amount minus every Dop_iznos up to and
                        ' including its own. For example, with a default of 50 and list "3,0"
                        ' where type 3 has Dop_iznos 20 and cash 0, the rows are 20 and 30. With
                        ' "0,3" they are 50 and 20, so list order changes the split.
                        For l = 0 To s.Length - 1
                            dtVrstaPl = SelectResult("Select * from VrstePlacanja where ID='" & s(l) & "'", False, Nothing)
                            IznosDoPlacanja += dtVrstaPl.Rows(0).Item("Dop_iznos")

                            If dtVrstaPl.Rows(0).Item("ID") = 0 Then

                                DefaultToCashIznos = myCentDefIznos - IznosDoPlacanja

                                Dim NewRowDefaultGotovina As DataRow
                                NewRowDefaultGotovina = dtRacun.NewRow
                                NewRowDefaultGotovina("ID") = dtVrstaPl.Rows(0).Item("ID")
                                NewRowDefaultGotovina("Naziv") = dtVrstaPl.Rows(0).Item("Naziv")
                                NewRowDefaultGotovina("Popust") = 0
                                NewRowDefaultGotovina("Iznos") = DefaultToCashIznos
                                NewRowDefaultGotovina("Vrsta") = 0
                                ' These are String columns, so the numeric zeros are stored as the
                                ' text "0".
                                NewRowDefaultGotovina("BrojKartice") = 0
                                NewRowDefaultGotovina("BrojPotvrde") = 0
                                NewRowDefaultGotovina("BrojOdobrenja") = 0
                                NewRowDefaultGotovina("BrojRata") = 0
                                NewRowDefaultGotovina("Odgoda1") = 0
                                NewRowDefaultGotovina("NazivEFT") = ""
                                NewRowDefaultGotovina("Sifra") = ""
                                NewRowDefaultGotovina("ObaveznaIdentifikacija") = False

                                dtRacun.Rows.Add(NewRowDefaultGotovina)
                            Else

                                Dim NewRowSvakaVrsta As DataRow
                                NewRowSvakaVrsta = dtRacun.NewRow
                                NewRowSvakaVrsta("ID") = dtVrstaPl.Rows(0).Item("ID")
                                NewRowSvakaVrsta("Naziv") = dtVrstaPl.Rows(0).Item("Naziv")
                                NewRowSvakaVrsta("Popust") = 0
                                NewRowSvakaVrsta("Iznos") = dtVrstaPl.Rows(0).Item("Dop_iznos")
                                NewRowSvakaVrsta("Vrsta") = 0
                                NewRowSvakaVrsta("BrojKartice") = 0
                                NewRowSvakaVrsta("BrojPotvrde") = 0
                                NewRowSvakaVrsta("BrojOdobrenja") = 0
                                NewRowSvakaVrsta("BrojRata") = 0
                                NewRowSvakaVrsta("Odgoda1") = 0
                                NewRowSvakaVrsta("NazivEFT") = ""
                                NewRowSvakaVrsta("Sifra") = ""
                                NewRowSvakaVrsta("ObaveznaIdentifikacija") = False

                                dtRacun.Rows.Add(NewRowSvakaVrsta)

                            End If

                        Next
                        ' LoyalityId is empty here unless identification was required; the handler
                        ' ends after this call whatever its outcome.
                        Naplati_VisePlacanja(dtRacun, LoyalityId)
                        Exit Sub
                    ElseIf btnCentTipGosta.Tag = 2 Then
                        'konzumacija - NOVA/BONUS
                        Dim LoyalityId As String = ""
                        ' For Tag 2 the user is always requested, with no dependence on Potr_kart.
                        LoyalityId = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, False, False)
                        If LoyalityId = "" Then
                            Exit Sub
                        Else
                            'provjeri usera na CENT-u
                            If ProvjeriCentLoyality(LoyalityId) = False Then
                                'pricekaj prije zatvaranja radi slucaja ako klijent u NOVA Centu nema dovoljno novaca
                                Threading.Thread.Sleep(1000)
                                btnCentTipGosta.Tag = 1
                                frmKasaUgo_1024.lblStol.Text = lblStol.Text
                                frmKasaUgo_1024.Show()
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                        Dim dtCentVrstaPlacanja As DataTable = Nothing
                        ' Only the first payment type with vrsta 2 is used. If none exists,
                        ' nothing is charged and the Tag stays 2.
                        dtCentVrstaPlacanja = SelectResult("Select * from VrstePlacanja where vrsta = 2", False, Nothing)
                        If dtCentVrstaPlacanja.Rows.Count > 0 Then
                            ' Order matters: CentNaplata runs first, and naplati_sve is reached
                            ' only if update_kolicina_za_naplatu_split returns True.
                            CentNaplata()
                            If update_kolicina_za_naplatu_split() = True Then
                                naplati_sve(dtCentVrstaPlacanja.Rows(0).Item("ID"), lblStol.Text, LoyalityId, False, False, Nothing, "", -1, myMT, myKasa, myID, "", "1", -1, 0L, False, 0D, False, False)
                            End If
                        End If
                    End If
                Else
                    'ako nema napravljenih tipova gostiju na CENT-u vrati ono sto je bilo
                    btnCentTipGosta.Tag = 1
                    ' No TipGosta row for the chosen code, so the button reverts to regular price
                    ' with Tag 1.
                    cbrTipGosta.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
                    cbrTipGosta.iPoint = {0.0F, 0.5061728!, 1.0F} ' Positions of iColor
                    btnCentTipGosta.ColorFillBlend = cbrTipGosta
                    btnCentTipGosta.Text = My.Resources.REDOVNA_CIJENA
                End If
            Else
                ' Pressing again while a guest type is applied abandons it and returns to the
                ' table screen.
                btnCentTipGosta.Tag = 1
                frmKasaUgo_1024.lblStol.Text = lblStol.Text
                frmKasaUgo_1024.Show()
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception resets only the Tag to 1; the caption and blend keep whatever was last
            ' set.
            btnCentTipGosta.Tag = 1
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_TIPA_GOSTA & vbNewLine & ex.Message, My.Resources.TIP_GOSTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
    End Sub

#End Region

#Region "Casino loyality"
    ''' <summary>
    ''' Only stores the converted card number in btnLoyality.Tag. No validity check happens until
    ''' NaplatiLoyalityCysaVel redeems against it.
    ''' </summary>
    Private Sub LoyalityCysaVel()
        Try
            Dim sLoyality = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, False)
            ' An exception from input or conversion is shown as an error and leaves the Tag as it
            ' was.
            btnLoyality.Tag = RFIDConvert(sLoyality)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA4 & vbNewLine & vbNewLine & ex.Message, My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when the Oracle function reports success, -1 when the card is unknown, 1 when the
    ''' transaction was not carried out and 100 on any exception. An empty Tag, no returned row or
    ''' any other result falls through to Integer's default 0.
    ''' </summary>
    Private Function NaplatiLoyalityCysaVel() As Integer
        ' The connection string comes from the application's stored settings under
        ' Param/OracleConnString, with the template shown as the default.
        Dim gw_constring = GetSetting(myEXEname, "Param", "OracleConnString", "Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=???)(PORT=1521)))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME=???)));User Id=???;Password=???;")
        Dim orConn As OracleConnection
        orConn = New OracleConnection(gw_constring)


        Dim dtGWPreuzimanje As DataTable = Nothing
        Dim MyGlavna As String = ""

        Try
            If btnLoyality.Tag = "" Then
                Exit Function
            Else
                If orConn.State = ConnectionState.Closed Then
                    orConn.Open()
                End If
                ' The card's quotes are doubled. The comma in lblIznos becomes a dot so the amount
                ' is a SQL decimal literal, so "12,50" is sent as 12.50.
                dtGWPreuzimanje = SelectResultORA(orConn, "Select PTINIT.EXTERN_REDEEM_PLAYER_CASH ('" & Replace(CStr(btnLoyality.Tag), "'", "''") & "'," & Replace(lblIznos.Text, ",", ".") & ") from dual")
                If dtGWPreuzimanje.Rows.Count > 0 Then
                    If dtGWPreuzimanje.Rows(0)(0) <> 0 Then
                        If dtGWPreuzimanje.Rows(0)(0) = -1 Then
                            moj_msgbox(My.Resources.KARTICA_NE_POSTOJI_U_SUSTAVU_I, My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Return -1
                        ElseIf dtGWPreuzimanje.Rows(0)(0) = 1 Then
                            moj_msgbox(My.Resources.TRANSAKCIJA_NIJE_PROVEDENA, My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Return 1
                        End If
                    Else
                        moj_msgbox(My.Resources.TRANSAKCIJA_USPJEŠNO_PROVEDENA, My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Return 0
                    End If
                End If
                ' Reached only when no row comes back, because the Returns above leave the Try
                ' earlier; Finally disposes the connection on every path.
                If orConn.State = ConnectionState.Open Then
                    orConn.Close()
                End If
            End If
        Catch ex As Exception
            ' If a pnl_radim form is open, poruka_radim is called before the error box is shown.
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_KONEKCIJI_NA_ORACLE & vbNewLine & vbNewLine & ex.Message, My.Resources.ORACLE_KONEKCIJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return 100
        Finally
            orConn.Dispose()
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Permission 228 is checked for myID before anything else, then the bill must have rows.
    ''' </summary>
    Private Sub btnLoyality_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLoyality.MouseUp
        If DozvolaOK(228, myID, True) = False Then
            Exit Sub
        End If

        If dgvZaNaplatu.RowCount = 0 Then
            Exit Sub
        End If
        btnPopust.Text = "0"
        Iznos()

        ' With the LoyalityCysaVel setting at "1", only the card number is captured here; none of
        ' the checks below run.
        If GetSetting(myEXEname, "Param", "LoyalityCysaVel", "0") = "1" Then
            LoyalityCysaVel()
            Exit Sub
        End If

        Dim dtLoyality As DataTable = Nothing

        If btnLoyality.Tag = "" Then
            ' The Tag holds "XX" only while the input dialog is open, then is overwritten with the
            ' converted card.
            btnLoyality.Tag = "XX"
            Dim odg = frmLoyalityInput.Loyality(My.Resources.UNESITE_BROJ_KARTICE, False, False, True)
            If odg <> "" Then
                Dim s() As Object
                ReDim s(1)
                ' With its last argument True the dialog's answer is split on "§": the first part
                ' is the card and the second goes to mRucniID.
                s = Split(odg, "§")

                odg = s(0)
                mRucniID = s(1)
            End If
            ' Empty input converts to an empty Tag and ends the handler without changing the bill.
            btnLoyality.Tag = RFIDConvert(odg)
            If btnLoyality.Tag = "" Then Exit Sub

            'provjerit da li je kartica istekla, da li je aktivna
            'dohvatiti dozvoljena placanja

            If GetSetting(myEXEname, "Param", "LoyalityUvijekCijena2", "1") = "0" Then
                ' The LoyalityCard check runs only when LoyalityUvijekCijena2 is "0"; its default
                ' "1" goes straight to Loyality() without checking the card.
                dtLoyality = SelectResult("Select * from LoyalityCard where Kartica='" & Replace(CStr(btnLoyality.Tag), "'", "''") & "'", False, Nothing)
                If dtLoyality.Rows.Count = 0 Then
                    Poruka(My.Resources.KARTICA_NE_POSTOJI)
                    My.Application.DoEvents()
                    btnLoyality.Tag = ""
                    Exit Sub
                Else
                    ' VrijediDo is taken to 23:59:59 of its own day, so a card stays valid through
                    ' the whole of its last day.
                    If CDate(Format(dtLoyality.Rows(0).Item("VrijediDo"), "yyyy-MM-dd 23:59:59")) < Now Then
                        Poruka(My.Resources.KARTICA_JE_ISTEKLA)
                        My.Application.DoEvents()
                        btnLoyality.Tag = ""
                        lblLoyalityKorisnik.Visible = True
                        lblLoyalityKorisnik.Text = dtLoyality.Rows(0).Item("NazivKorisnika")
                        Exit Sub
                    ElseIf dtLoyality.Rows(0).Item("Aktivan") = False Then
                        moj_msgbox(My.Resources.KARTICA_NIJE_AKTIVNA & vbNewLine & vbNewLine & My.Resources.Razlog_neaktivnosti & vbNewLine & dtLoyality.Rows(0).Item("RazlogNeaktivnosti"), My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        btnLoyality.Tag = ""
                        lblLoyalityKorisnik.Visible = True
                        lblLoyalityKorisnik.Text = dtLoyality.Rows(0).Item("NazivKorisnika")
                        Exit Sub
                    Else
                        lblLoyalityKorisnik.Visible = True
                        lblLoyalityKorisnik.Text = dtLoyality.Rows(0).Item("NazivKorisnika")

                        Loyality()
                        ' The card's allowed payments replace myDopustenaPlacanja only after
                        ' Loyality() has run.
                        myDopustenaPlacanja = dtLoyality.Rows(0).Item("DopustenaPlacanja")
                    End If
                End If
            Else
                Loyality()
            End If
            ' The amount is recomputed after the card is applied, in both setting branches.
            Iznos()
        Else
            ' Pressing again while a card is applied clears it and returns to the table screen.
            btnLoyality.Tag = ""
            frmKasaUgo_1024.lblStol.Text = lblStol.Text
            frmKasaUgo_1024.Show()
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Toggles between Tag "0" (no delivery, red band) and "1" (delivery, green band). Any Tag
    ''' other than "0" takes the second branch and becomes "0".
    ''' </summary>
    Private Sub btnDostavaDrugiPorez_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDostavaDrugiPorez.MouseUp

        Dim CbrDostavaDrugiPorez As New CButtonLib.cBlendItems
        If btnDostavaDrugiPorez.Tag = "0" Then

            CbrDostavaDrugiPorez.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            CbrDostavaDrugiPorez.iPoint = {0.0F, 0.5061728!, 1.0F} ' Positions of iColor
            btnDostavaDrugiPorez.ColorFillBlend = CbrDostavaDrugiPorez
            btnDostavaDrugiPorez.Text = lblDostava.Text
            btnDostavaDrugiPorez.Tag = "1"
        Else
            CbrDostavaDrugiPorez.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
            CbrDostavaDrugiPorez.iPoint = {0.0F, 0.5061728!, 1.0F} ' Positions of iColor
            btnDostavaDrugiPorez.ColorFillBlend = CbrDostavaDrugiPorez
            btnDostavaDrugiPorez.Text = lblBezDostave.Text

            btnDostavaDrugiPorez.Tag = "0"
        End If
        ' While the tax exemption is on, SkiniPorez is rerun so the exemption follows the new
        ' delivery state.
        If btnOslobođenoPoreza.Tag = "1" Then
            SkiniPorez()
        End If
    End Sub

    ''' <summary>
    ''' A one-way switch: nothing in this handler turns it off, and it disables itself and the
    ''' discount button.
    ''' </summary>
    Private Sub btnOslobođenoPoreza_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOslobođenoPoreza.MouseUp
        If dgvZaNaplatu.RowCount = 0 Then
            Exit Sub
        End If
        Dim CbrPorez0 As New CButtonLib.cBlendItems
        ' The Tag is set to "1" before SkiniPorez runs, so later delivery toggles see the
        ' exemption as on.
        btnOslobođenoPoreza.Tag = "1"

        CbrPorez0.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
        CbrPorez0.iPoint = {0.0F, 0.5061728!, 1.0F} ' Positions of iColor
        btnOslobođenoPoreza.ColorFillBlend = CbrPorez0

        btnOslobođenoPoreza.Enabled = False

        SkiniPorez()

        btnPopust.Enabled = False
    End Sub

End Class
