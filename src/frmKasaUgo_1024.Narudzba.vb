' Adds one order line for an article to the open order of the current table, seat and till, and
' refreshes the screen afterwards. Narudzba first runs checks that can cancel without writing
' anything: mandatory table opening, permissions, stock, kind-22 pricing, half-and-half setup,
' price, menu components, options, and service media for articles that need them. It then opens
' mTransaction on the shared myConnection. Inside it the procedure writes the Narudzbe row, its
' gantner_narudzbe rows, the optional NarudzbeCook mirror and the menu component rows. Queued
' service transactions are deleted before Commit. Screen, display and button state are updated
' only after Commit, and gantner_zatvori_klijent releases the service clients opened during the
' media checks.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "Narudzba"
    Private Sub Narudzba(ByVal IDArtikla As Long, Optional ByVal OtvaranjeStola As Boolean = False, Optional ByVal Kolicina As Integer = 0, Optional ByVal gantner_narudzba_s_medija As Boolean = False, Optional ByVal gantner_medij As String = "", Optional ByVal gantner_overdraft As Boolean = False)
        Dim VT As Integer
        Dim gantner_medij_obavezan As Boolean
        Dim gantner_postpaid As Boolean
        Dim gantner_min_kol As Integer
        Dim gantner_max_kol As Integer

        Dim Opcija1 As Integer
        Dim Opcija2 As Integer
        Dim Opcija3 As Integer
        Dim Opcija4 As Integer
        Dim Opcija5 As Integer
        Dim BrStavke As Integer
        Dim Bon As Boolean
        Dim Povrat As Boolean
        Dim CijenaOriginalna As Decimal
        Dim NoviID As Long
        Dim NazivArtikla As String
        Dim MenuArtikl As DataTable

        ' A positive Kolicina is copied into txtKol, so the quantity parse further down reads it
        ' unless the table is being opened or half-and-half mode is on.
        If Kolicina > 0 Then txtKol.Text = Kolicina
        ' With ObaveznoOtvaranjeStola set to "1", an empty grid means the table has no lines yet,
        ' so FunkOtvaranjeStola must succeed before the first article is added. Calls made for
        ' opening the table skip this check and the two after it.
        If GetSetting(myEXEname, "Param", "ObaveznoOtvaranjeStola", "0") = "1" And Not OtvaranjeStola Then
            If dgvKasaUgo.RowCount = 0 Then
                If FunkOtvaranjeStola() = False Then Exit Sub
            End If
        End If
        If Not OtvaranjeStola Then
            ' When lblPredracun shows "1", adding a line needs permission 301 for the logged-in
            ' operator myID; a refusal ends the call.
            If lblPredracun.Text = "1" Then
                If DozvolaOK(301, myID, True) = False Then
                    Exit Sub
                End If
            End If
        End If
        If Not OtvaranjeStola Then
            ' Stock is checked for the quantity that will be booked: 0.5 in half-and-half mode,
            ' otherwise 1.
            If ImaNaZalihi(IIf(fnPolPol, 0.5, 1), IDArtikla) = False Then Exit Sub
        End If
        Dim VrijemeStart As New Date
        Dim VrijemeStop As New Date
        VrijemeStart = Date.Now

        LogoutTimer()
        Dim data_for_print As DataTable = Nothing

        Dim sqlUpit As String = ""
        Dim Cijena_IzTransakcije As Decimal = 0
        Dim CijenaZaPrikaz As Decimal = 0
        Dim naziv As String = "", ID As Long = 0
        Dim dodatni_opis As DataTable = Nothing
        Dim o1, o2, o3, o4, o5 As String
        Dim print_bon As Boolean = False
        Dim dodatno As Boolean = False

        o1 = "" : o2 = "" : o3 = "" : o4 = "" : o5 = ""
        Try
            Dim dtCheckKalkulacija As DataTable = Nothing
            ' Articles of kind 22 are only accepted when the first ingredient returned by DajNorm
            ' has a last retail price for this cost centre up to the end of today. With no
            ' ingredients, or no price, a message is shown and nothing is written.
            dtCheckKalkulacija = SelectResult("Select Vrsta from Artikli where ID=" & IDArtikla, False, Nothing)
            If dtCheckKalkulacija.Rows.Count > 0 Then
                If dtCheckKalkulacija.Rows(0)("Vrsta") = 22 Then
                    Dim dt_PLU_SASTOJCI As DataTable = Nothing
                    dt_PLU_SASTOJCI = DajNorm(GetSetting(myEXEname, "Param", "MT", "0"), IDArtikla)
                    If dt_PLU_SASTOJCI.Rows.Count > 0 Then
                        Dim dt_MPC As DataTable = Nothing
                        dt_MPC = ZadnjaMpcTRG(GetSetting(myEXEname, "Param", "MT", "0"), Format(Date.Now, "yyyy-MM-dd 23:59:59"), dt_PLU_SASTOJCI.Rows(0)("IDSastojka"), Nothing)
                        If dt_MPC.Rows.Count = 0 Then
                            moj_msgbox(My.Resources.ARTIKL_NEMA_DEFINIRANU_KALKULA, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Else
                        moj_msgbox(My.Resources.ARTIKL_NEMA_DEFINIRANI_NORMATI, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failed lookup aborts the order, so a database error is never mistaken for an
            ' article that passed the check.
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_KALKULACIJ & vbCrLf & vbCrLf & ex.Message, My.Resources.NARUDŽBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        Try
            If Not OtvaranjeStola Then
                If fnPolPol Then
                    Dim dtPolaPola As DataTable
                    ' In half-and-half mode the article must allow halves. A row with PolaPola = 0
                    ' is rejected, while an article with no Artikli_Dodatno row passes.
                    dtPolaPola = SelectResult("Select PolaPola from Artikli_Dodatno where IDArtikla=" & IDArtikla, False, Nothing)
                    If dtPolaPola.Rows.Count > 0 Then
                        If dtPolaPola.Rows(0)("PolaPola") = 0 Then
                            Poruka(My.Resources.ARTIKL_NIJE_DEFINIRAN_KAO_POLA)
                            My.Application.DoEvents()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_ARTIKLA_PO & vbCrLf & vbCrLf & ex.Message, My.Resources.NARUDŽBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        Dim dtBrStavke As DataTable
        dtBrStavke = SelectResult("Select max(BrStavke) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & lblNarudzba.Text & " and stol=" & lblStol.Text, False, Nothing)
        If IsDBNull(dtBrStavke.Rows(0)("MaxBr")) Then BrStavke = 1 Else BrStavke = dtBrStavke.Rows(0)("MaxBr") + 1
        Dim dtPLU As DataTable
        dtPLU = SelectResult("Select * from Artikli where ID=" & IDArtikla, False, Nothing)
        Dim AdditionalInfo(5) As Object
        Try
            ' NadjiCijenu returns fields joined by semicolons. By their use below, index 0 is the
            ' price, 1 goes to VrstaCijene, 2 to ID_HH, 3 to Popust, 4 to NazivAkcije, and 5 is
            ' "True" when the price may be typed in. If the call throws, the message is shown and
            ' the six-slot array stays unfilled.
            AdditionalInfo = Split(NadjiCijenu(IDArtikla, False, False, False), ";")
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_FUNKCIJI_UZMI_MPC, My.Resources.NARUDZBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        If Not OtvaranjeStola Then
            ' A zero price blocks the sale only when both Cent and PrikaziArtikleSCijenomNula are
            ' "0". Opening a table skips the check.
            If GetSetting(myEXEname, "Param", "Cent", "0") = "0" Then
                If GetSetting(myEXEname, "Param", "PrikaziArtikleSCijenomNula", "0") = "0" Then
                    If AdditionalInfo(0) = 0 Then
                        Poruka(My.Resources.ZA_ARTIKL_NIJE_DOZVOLJENA_PROD)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' A nonzero value at index 2, which is stored as ID_HH, shows the happy-hour picture; zero
        ' hides it.
        If AdditionalInfo(2) <> 0 Then
            picHappyHour.Visible = True
        Else
            picHappyHour.Visible = False
        End If
        VT = dtPLU.Rows(0)("Vrsta")
        Bon = dtPLU.Rows(0)("ArtikliBON")
        Povrat = dtPLU.Rows(0)("ArtikliPOVRAT")

        If Not OtvaranjeStola Then
            ' Articles of kind 4 are menus. Menus with chosen groups (Grupa <> 0) open a form
            ' where the operator picks components. Menus without them take every MenuDesigner
            ' component as defined, with its tax ids taken from Artikli.
            If VT = 4 Then
                'pregled sastojaka artikla
                MenuArtikl = SelectResult("Select * from MenuDesigner where IDMenu=" & IDArtikla & " and Grupa <> 0", False, Nothing)
                If MenuArtikl.Rows.Count > 0 Then
                    ' This line was added to use alternative show form for products of Menu type
                    If read_opt(1, 201, False) = "1" Then
                        MenuArtikl = frmFindAtiklIzMenua.FindMenu(IDArtikla, dtPLU.Rows(0)("Naziv"))
                    Else
                        MenuArtikl = frmFindAtiklIzMenua.FindMenu(IDArtikla, dtPLU.Rows(0)("Naziv"))
                    End If
                Else
                    MenuArtikl = SelectResult("Select IDMenu,IDArtikla,Kolicina,Grupa,Porez as PDVID, PP as PPID from MenuDesigner INNER JOIN Artikli ON Menudesigner.IDArtikla=Artikli.ID where MenuDesigner.IDMenu=" & IDArtikla, False, Nothing)
                End If

                ' Nothing back from the picker means the operator cancelled, so no line is
                ' written.
                If IsNothing(MenuArtikl) Then Exit Sub
            End If
        End If
        ' The typed price is reachable only for articles that are not kind 22, outside table
        ' opening, with permission 310. OtvorenaCijenaNaknadno must be off and index 5 must be
        ' "True"; every other path keeps the price from NadjiCijenu.
        If VT <> 22 Then

            If Not OtvaranjeStola Then

                If DozvolaOK(310, myID, False) = False Then
                    CijenaOriginalna = AdditionalInfo(0)
                Else
                    If GetSetting(myEXEname, "Param", "OtvorenaCijenaNaknadno", "0") = "1" Then
                        CijenaOriginalna = AdditionalInfo(0)
                    Else
                        If AdditionalInfo(5) = "True" Then
                            CijenaOriginalna = frmKolicina.Num(True, My.Resources.OTVORENA_CIJENA0, False, Decimal.Zero, False, False, False, -1L, AdditionalInfo(0), False)
                            ' Unless DozvoliIznosNulaKodOtvoreneCijene is "1", an entered price of
                            ' 0 cancels the line.
                            If GetSetting(myEXEname, "Param", "DozvoliIznosNulaKodOtvoreneCijene", "0") = "0" Then
                                If CijenaOriginalna = 0 Then Exit Sub
                            End If
                        Else
                            CijenaOriginalna = AdditionalInfo(0)
                        End If
                    End If
                End If
            Else
                CijenaOriginalna = AdditionalInfo(0)
            End If
        Else
            CijenaOriginalna = AdditionalInfo(0)
        End If

        ' These defaults apply whenever Artikli_Dodatno has no row or a table is being opened.
        ' With min and max both 1, a media loop or insert loop runs exactly once.
        gantner_medij_obavezan = False
        gantner_postpaid = False
        gantner_min_kol = 1
        gantner_max_kol = 1
        Dim gantneri() As Object = Nothing
        ' Sale ids collected here are deleted on the service only after every database insert has
        ' succeeded.
        Dim gantner_brisi As New List(Of Integer)

        Try
            Dim dtGantner As DataTable
            dtGantner = SelectResult("Select obavezna_registracija_medija, gantner_postpaid , OtvoreniOpis, gantner_min_kol, gantner_max_kol from Artikli_Dodatno where IDArtikla=" & IDArtikla, False, Nothing)
            If Not OtvaranjeStola Then
                If dtGantner.Rows.Count > 0 Then
                    ' An article with an open description asks for five free texts, which go into
                    ' Opis1 to Opis5. A cancelled form leaves all five empty.
                    If dtGantner.Rows(0)("OtvoreniOpis") = True Then
                        dodatni_opis = frmNapomenaTrg.DodatniOpis(True, False, "")
                        If Not IsNothing(dodatni_opis) Then
                            o1 = dodatni_opis.Rows(0)("Opis1")
                            o2 = dodatni_opis.Rows(0)("Opis2")
                            o3 = dodatni_opis.Rows(0)("Opis3")
                            o4 = dodatni_opis.Rows(0)("Opis4")
                            o5 = dodatni_opis.Rows(0)("Opis5")
                        End If
                    End If

                    gantner_medij_obavezan = dtGantner.Rows(0)("obavezna_registracija_medija")
                    gantner_postpaid = dtGantner.Rows(0)("gantner_postpaid")
                    gantner_min_kol = dtGantner.Rows(0)("gantner_min_kol")
                    gantner_max_kol = dtGantner.Rows(0)("gantner_max_kol")
                    ' Slots are indexed i - 1 for i from gantner_min_kol to gantner_max_kol.
                    ' Example: min 1, max 3 gives slots 0, 1 and 2.
                    ReDim gantneri(gantner_max_kol - 1)

                    ' Media are only read when service integration is on (snac_gantner = "1") and
                    ' the article requires a registered medium. Both client endpoints come from
                    ' the settings.
                    If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
                        If gantner_medij_obavezan Then
                            Dim gantner_wcf_io_writer_client As SmartNETGAT.IOWriterServiceClient = Nothing
                            Dim gantner_wcf_client As SmartNET_web_service.SNACFacadeServiceClient = Nothing
                            Try
                                gantner_wcf_io_writer_client = New SmartNETGAT.IOWriterServiceClient
                                gantner_wcf_client = New SmartNET_web_service.SNACFacadeServiceClient
                                gantner_wcf_io_writer_client.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "IOWriterServiceClient", ""))
                                gantner_wcf_client.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
                                Dim response As SmartNET_web_service.MediumInfoDTO

                                ' There are three cases. Without a passed medium and not postpaid,
                                ' the media are read at the till for this order line. Postpaid
                                ' without a passed medium sells directly on the ticketing service
                                ' and ends the method without writing an order line. A passed
                                ' medium on a postpaid article fills the only slot written.
                                If Not gantner_narudzba_s_medija And Not gantner_postpaid Then
                                    ' When more than one medium is allowed, the operator enters
                                    ' how many to read, and -1 means cancel. The count must lie
                                    ' between min and max and then becomes the loop's upper bound.
                                    ' Example: min 1, max 4, entry 2 reads media 1 and 2, while an
                                    ' entry of 5 is refused.
                                    If gantner_max_kol > 1 Then
                                        Dim default_kol As Integer = Convert.ToInt32(frmKolicina.Num(False, "UNESITE BROJ MEDIJA", False, Decimal.MinusOne, False, False, False, -1L, Decimal.MinusOne, False))

                                        If default_kol = -1 Then Exit Sub

                                        If default_kol > gantner_max_kol Or default_kol < gantner_min_kol Then
                                            Poruka("Nedozvoljena količina !")
                                            Exit Sub
                                        Else
                                            gantner_max_kol = default_kol
                                        End If
                                    End If

                                    For i As Integer = gantner_min_kol To gantner_max_kol
                                        ' The counter such as "2/3" is shown only when the range
                                        ' has more than one value.
                                        lbl_cekam_medij.Text = "ČEKAM MEDIJ " & IIf(gantner_min_kol <> gantner_max_kol, CStr(i).ToString + "/" + CStr(gantner_max_kol).ToString + "", "")
                                        ' DoEvents lets the label paint before the blocking
                                        ' WaitForMedium call.
                                        lbl_cekam_medij.Visible = True : My.Application.DoEvents()
                                        Dim waitForMedium_response = gantner_wcf_io_writer_client.WaitForMedium(10)

                                        lbl_cekam_medij.Visible = False : My.Application.DoEvents()

                                        ' Response code 0 means a medium was read. Code 101 lets
                                        ' the operator retry or cancel, and any other code aborts
                                        ' with the code shown.
                                        Do Until waitForMedium_response.ResponseCode = 0
                                            If waitForMedium_response.ResponseCode = 101 Then
                                                If moj_msgbox("Medij nije pročitan. Želite li nastaviti ?", "Greška", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = MsgBoxResult.Cancel Then
                                                    Exit Sub
                                                End If

                                                waitForMedium_response = gantner_wcf_io_writer_client.WaitForMedium(10)
                                            Else
                                                Poruka("Medij nije pročitan. Greška " & waitForMedium_response.ResponseCode)
                                                Exit Sub
                                            End If
                                        Loop

                                        gantner_medij = waitForMedium_response.MediumNumber

                                        ' A medium already held in an earlier slot is refused.
                                        ' Decrementing i before Continue For makes the loop retry
                                        ' the same slot with another medium.
                                        If Array.IndexOf(gantneri, waitForMedium_response.MediumNumber) >= 0 Then
                                            If moj_msgbox("Medij je već pročitan. " & vbLf & "Stavite drugi medij na čitač", "Greška", MessageBoxButtons.OKCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = MsgBoxResult.Cancel Then
                                                Exit Sub
                                            End If

                                            i -= 1
                                            Continue For
                                        Else
                                            gantneri(i - 1) = waitForMedium_response.MediumNumber
                                        End If

                                        ' The service's own information on the medium is fetched.
                                        ' A nonzero code clears the slot and aborts the order.
                                        response = gantner_wcf_client.MediumInfo(waitForMedium_response.MediumNumber)

                                        If response.ResponseCode <> 0 Then
                                            moj_msgbox(response.ResponseMessage, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                            gantneri(i - 1) = ""
                                            Exit Sub
                                        End If

                                        ' If the medium already carries this article, the operator
                                        ' may overwrite it. The existing service transaction is
                                        ' deleted only when the order line is saved; a refusal, or a
                                        ' failed delete then, abandons the order.
                                        For j As Integer = 0 To response.Items.Count - 1
                                            ' Only the first item on the medium whose product maps
                                            ' to this article is considered.
                                            If gantner_find_id_artikla(response.Items(j).ProductId) = IDArtikla Then
                                                If moj_msgbox(My.Resources.Medij_je_već_aktiviran & vbLf & vbLf & My.Resources.Želite_li_prebrisati_medij_s_n, My.Resources.OPREZ0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then
                                                    Exit Sub
                                                End If

                                                gantner_brisi.Add(gantner_find_sale_id(response.Items(j).ProductId, waitForMedium_response.MediumNumber))

                                                Exit For
                                            End If
                                        Next

                                        ' The order is refused when any order line on this cost
                                        ' centre, till and table already links this same medium to
                                        ' this article.
                                        Dim dt As DataTable = SelectResult("select count(*) Uk from gantner_narudzbe inner join narudzbe on gantner_narudzbe.IDnarudzbe= Narudzbe.ID " & _
                                                                           " where mt=" & modNarudzbe.myMT & " and kasa=" & modNarudzbe.myKasa & " and Stol=" & CInt(lblStol.Text) _
                                                                           & " and gantner_medij='" & Replace(waitForMedium_response.MediumNumber, "'", "''") & "' and IDArtikla=" & IDArtikla, False, Nothing)

                                        If dt.Rows(0)("uk") > 0 Then
                                            Poruka("NEDOZVOLJENA OPERACIJA !")
                                            Exit Sub
                                        End If
                                    Next
                                ElseIf Not gantner_narudzba_s_medija And gantner_postpaid Then
                                    ' The postpaid branch reads a single medium with no retry.
                                    ' Because the branch ends with Exit Sub, the Finally block
                                    ' still closes both clients.
                                    lbl_cekam_medij.Visible = True : My.Application.DoEvents()
                                    Dim waitForMedium_response = gantner_wcf_io_writer_client.WaitForMedium(10)
                                    lbl_cekam_medij.Visible = False : My.Application.DoEvents()

                                    If waitForMedium_response.ResponseCode <> 0 Then
                                        Poruka("Medij nije pročitan. Greška " & waitForMedium_response.ResponseCode)
                                        Exit Sub
                                    End If

                                    Dim response_gantner_medij As SmartNET_web_service.SaleCreateDTO
                                    ' The sale is first created without overwrite. Code 5 asks the
                                    ' operator, and on Yes the same call is repeated with the
                                    ' overwrite flag True. Any nonzero code afterwards, including
                                    ' after a No, ends with an error message.
                                    response_gantner_medij = gantner_wcf_client.SaleCreateSingle(GetSetting(myEXEname, "Param", "Ticketing_POSID", "0"), gantner_id_operatera(myID), waitForMedium_response.MediumNumber, False, gantner_find_gantner_id_usluge(IDArtikla))

                                    If response_gantner_medij.ResponseCode = 5 Then
                                        If moj_msgbox(My.Resources.Medij_je_već_aktiviran & vbLf & vbLf & My.Resources.Želite_li_prebrisati_medij_s_n, My.Resources.OPREZ0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.Yes Then
                                            response_gantner_medij = gantner_wcf_client.SaleCreateSingle(GetSetting(myEXEname, "Param", "Ticketing_POSID", "0"), gantner_id_operatera(myID), waitForMedium_response.MediumNumber, True, gantner_find_gantner_id_usluge(IDArtikla))
                                        End If
                                    End If

                                    If response_gantner_medij.ResponseCode <> 0 Then
                                        Poruka("Artikl " & dtPLU.Rows(0)("Naziv").ToString.Trim & " nije aktiviran. Greška " & response_gantner_medij.ResponseCode)
                                        Exit Sub
                                    End If

                                    moj_msgbox("Artikl " & dtPLU.Rows(0)("Naziv").ToString.Trim & " uspješno aktiviran !", "Aktivacija artikla", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    Exit Sub
                                ElseIf gantner_narudzba_s_medija And gantner_postpaid Then
                                    ' A medium passed in by the caller fills slot gantner_min_kol
                                    ' - 1. Setting max equal to min makes the insert loop below
                                    ' write exactly that one row.
                                    gantneri(gantner_min_kol - 1) = gantner_medij
                                    gantner_max_kol = gantner_min_kol
                                End If
                            Catch ex As Exception
                                ' Any service or communication exception aborts the order before a
                                ' transaction exists, so nothing needs rolling back.
                                Poruka("Greška " + ex.Message)
                                Exit Sub
                            Finally
                                ' Finally closes both clients on every exit from the Try,
                                ' including the Exit Sub paths inside it.
                                gantner_zatvori_klijent(gantner_wcf_io_writer_client)
                                gantner_zatvori_klijent(gantner_wcf_client)
                            End Try
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' The outer handler also catches failures while reading the Artikli_Dodatno columns,
            ' such as a DBNull that cannot convert to Boolean or Integer.
            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_OTVORENOG_OPI, My.Resources.NARUDZBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        NazivArtikla = dtPLU.Rows(0)("Naziv")

        If Not OtvaranjeStola Then
            If GetSetting(myEXEname, "Param", "NePrikazujOpcijeArtikala", "0") = "0" Then
                ' Options are asked only when the article marks them as mandatory and
                ' NePrikazujOpcijeArtikala is "0". Each nonzero option group opens a selection
                ' form, and a result of 0 cancels the whole line.
                If dtPLU.Rows(0)("ObvezneOpcije") = True Then
                    If dtPLU.Rows(0)("Opcija1") <> 0 Then
                        Opcija1 = frmProsireneOpcije.IDOpcije(dtPLU.Rows(0)("Opcija1"))
                        If Opcija1 = 0 Then Exit Sub
                    End If
                    If dtPLU.Rows(0)("Opcija2") <> 0 Then
                        Opcija2 = frmProsireneOpcije.IDOpcije(dtPLU.Rows(0)("Opcija2"))
                        If Opcija2 = 0 Then Exit Sub
                    End If
                    If dtPLU.Rows(0)("Opcija3") <> 0 Then
                        Opcija3 = frmProsireneOpcije.IDOpcije(dtPLU.Rows(0)("Opcija3"))
                        If Opcija3 = 0 Then Exit Sub
                    End If
                    If dtPLU.Rows(0)("Opcija4") <> 0 Then
                        Opcija4 = frmProsireneOpcije.IDOpcije(dtPLU.Rows(0)("Opcija4"))
                        If Opcija4 = 0 Then Exit Sub
                    End If
                    If dtPLU.Rows(0)("Opcija5") <> 0 Then
                        Opcija5 = frmProsireneOpcije.IDOpcije(dtPLU.Rows(0)("Opcija5"))
                        If Opcija5 = 0 Then Exit Sub
                    End If
                End If
            End If
        End If
        Dim dtNarudzbe As DataTable
        Dim CijenaNarudzbe As Decimal
        ' Adding 0 turns each setting and label text into a number before it is joined into the
        ' SQL. The newest line of the current seat comes first, for the half-and-half pricing
        ' below.
        dtNarudzbe = SelectResult("Select ID,Cijena from Narudzbe where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & 0 + lblStol.Text & " and BrojNarudzbe=" & 0 + lblNarudzba.Text & " and Stolica=" & 0 + lblStolica.Text & " order by BrStavke DESC", False, Nothing)

        ' At this point mTransaction may still be Nothing or belong to an earlier call, so the
        ' value passed here is replaced below.
        Dim cmdNarudzba As New SqlCommand("", myConnection, mTransaction)
        ' The command is created first and the transaction is attached to it afterwards. Every
        ' write up to Commit goes through cmdNarudzba inside this transaction. Each failure path rolls
        ' back and sets mTransaction to Nothing.
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadUncommitted)

        cmdNarudzba.Transaction = mTransaction

        Try
            If fnPolPol Then
                If GetSetting(myEXEname, "Param", "PolaPolaPoSkupljoj", "0") = "1" Then
                    If dtNarudzbe.Rows.Count > 0 Then
                        If dtNarudzbe.Rows(0)("Cijena") > CijenaOriginalna Then
                            CijenaNarudzbe = dtNarudzbe.Rows(0)("Cijena")
                        Else
                            ' Replacing the comma makes a decimal written with a comma separator
                            ' valid as an SQL literal, for example 10,5 becomes 10.5.
                            sqlUpit = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaOriginalna, ",", ".") & " where ID=" & dtNarudzbe.Rows(0)("ID")
                            cmdNarudzba.CommandText = sqlUpit
                            cmdNarudzba.ExecuteNonQuery()
                            sqlUpit = "UPDATE NarudzbeCook SET" & " Cijena=" & Replace(CijenaOriginalna, ",", ".") & " where ID=" & dtNarudzbe.Rows(0)("ID")
                            cmdNarudzba.CommandText = sqlUpit
                            cmdNarudzba.ExecuteNonQuery()
                            CijenaNarudzbe = CijenaOriginalna
                        End If
                    Else
                        CijenaNarudzbe = CijenaOriginalna
                    End If
                Else
                    CijenaNarudzbe = CijenaOriginalna
                End If
            Else
                CijenaNarudzbe = CijenaOriginalna
            End If
            ' The quantity depends on the call type. Opening a table uses the Kolicina argument,
            ' half-and-half uses 0.5, and otherwise txtKol is parsed with the invariant culture
            ' after commas become dots, so "1,5" becomes 1.5.
            Dim KolicinaStavke As Decimal
            If OtvaranjeStola Then
                KolicinaStavke = Kolicina
            ElseIf fnPolPol Then
                KolicinaStavke = 0.5D
            Else
                KolicinaStavke = Decimal.Parse(Replace(txtKol.Text, ",", "."), NumberStyles.Number, CultureInfo.InvariantCulture)
            End If
            ' Voucher and return articles are stored with a negative quantity, so 2 becomes -2.
            If Bon Or Povrat Then KolicinaStavke = -KolicinaStavke
            ' The parameter stays in cmdNarudzba.Parameters, so the NarudzbeCook insert below reuses the
            ' same @Kolicina.
            cmdNarudzba.Parameters.AddWithValue("@Kolicina", KolicinaStavke)
            ' The INSERT and the SELECT on SCOPE_IDENTITY run as one batch. ExecuteScalar
            ' therefore returns the identity of this row, which becomes the ID for every later row
            ' of this line. Ispisano is 1 only when opening a table, gantner_id is always 0, and
            ' podstol comes from btn_podstol_all.Tag.
            sqlUpit = "INSERT INTO Narudzbe (" & _
            "Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar,DubravicaCombo,ArtikliBON,ArtikliPOVRAT,gantner_id,podstol" & _
            ") " & _
            "VALUES (" & lblStol.Text & "," & BrStavke & "," & lblStolica.Text & "," & lblNarudzba.Text & "," & _
            "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID & "," & _
            btnSlijed.Text & "," & IDArtikla & ",'" & Replace(dtPLU.Rows(0)("Naziv"), "'", "") & "'," & _
            "@Kolicina" & _
            "," & Replace(CijenaNarudzbe, ",", ".") & "," & _
            dtPLU.Rows(0)("Vrsta") & "," & dtPLU.Rows(0)("Printer") & "," & _
            dtPLU.Rows(0)("Porez") & "," & dtPLU.Rows(0)("PP") & "," & _
            IIf(OtvaranjeStola, 1, 0) & ",'',0," & dtPLU.Rows(0)("Opcija1") & "," & Opcija1 & "," & dtPLU.Rows(0)("Opcija2") & "," & Opcija2 & "," & dtPLU.Rows(0)("Opcija3") & "," & Opcija3 & "," & dtPLU.Rows(0)("Opcija4") & "," & Opcija4 & "," & dtPLU.Rows(0)("Opcija5") & "," & Opcija5 & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & Replace(dtPLU.Rows(0)("Ambalaza"), ",", ".") & "," & IIf(mDostava, 1, 0) & "," & AdditionalInfo(1) & ",'" & Replace(AdditionalInfo(4), "'", "''") & "'," & AdditionalInfo(2) & "," & Replace(AdditionalInfo(3), ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(o1, "'", "''") & "','" & Replace(o2, "'", "''") & "','" & Replace(o3, "'", "''") & "','" & Replace(o4, "'", "''") & "','" & Replace(o5, "'", "''") & "'," & _
            myID & "," & IIf(dtPLU.Rows(0)("DubravicaCombo"), 1, 0) & "," & _
                        IIf(dtPLU.Rows(0)("ArtikliBON"), 1, 0) & "," & IIf(dtPLU.Rows(0)("ArtikliPOVRAT"), 1, 0) & _
                        ",0," & btn_podstol_all.Tag & ") ; " & _
                        "SELECT ID FROM Narudzbe WHERE (ID = SCOPE_IDENTITY())"

            cmdNarudzba.CommandText = sqlUpit
            NoviID = cmdNarudzba.ExecuteScalar
        Catch ex As Exception
            ' The rollback also undoes any half-and-half price updates already run on cmdNarudzba.
            mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(My.Resources.GREŠKA_PRI_INSERTU_PODATAKA_NA & " " & sqlUpit, My.Resources.NARUDZBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        ' Rows are written for each slot from min to max. In the read-at-till case each holds a
        ' distinct medium, and in the passed-medium postpaid case there is one row. The postpaid
        ' flag copies the article setting.
        If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then
            If gantner_medij_obavezan Then
                Try
                    For i As Integer = gantner_min_kol To gantner_max_kol
                        sqlUpit = "insert into gantner_narudzbe (IDNarudzbe,gantner_medij,postpaid) VALUES (" & NoviID & ",'" & Replace(gantneri(i - 1), "'", "''") & "'," & IIf(gantner_postpaid, 1, 0) & ")"
                        cmdNarudzba.CommandText = sqlUpit
                        cmdNarudzba.ExecuteNonQuery()
                    Next
                Catch ex As Exception
                    mTransaction.Rollback()
                    mTransaction = Nothing
                    Poruka("Greška " + ex.Message)
                    Exit Sub
                End Try
            Else
                ' Without a mandatory medium, a caller-supplied medium is still linked when
                ' overdraft is requested, and it is always marked postpaid.
                If gantner_narudzba_s_medija And gantner_overdraft Then
                    Try
                        sqlUpit = "insert into gantner_narudzbe (IDNarudzbe,gantner_medij,postpaid) VALUES (" & NoviID & ",'" & Replace(gantner_medij, "'", "''") & "',1)"
                        cmdNarudzba.CommandText = sqlUpit
                        cmdNarudzba.ExecuteNonQuery()
                    Catch ex As Exception
                        mTransaction.Rollback()
                        mTransaction = Nothing
                        Poruka("Greška " + ex.Message)
                        Exit Sub
                    End Try
                End If
            End If
        End If

        Try
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                ' The kitchen copy reuses NoviID as its ID, so NarudzbeCook rows match Narudzbe
                ' rows by key. It uses the @Kolicina parameter already on the command and carries
                ' fewer columns, without price type, promotion, happy hour, discount, descriptions
                ' or the service fields.
                sqlUpit = "INSERT INTO NarudzbeCook (" & _
             "ID,Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP,Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrijemeKucanja,IDKonobar,ArtikliBON,ArtikliPOVRAT) VALUES (" & _
            NoviID & "," & lblStol.Text & "," & BrStavke & "," & lblStolica.Text & "," & lblNarudzba.Text & "," & _
            "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID & "," & _
            btnSlijed.Text & "," & IDArtikla & ",'" & Replace(dtPLU.Rows(0)("Naziv"), "'", "") & "'," & _
             "@Kolicina" & _
            "," & Replace(CijenaNarudzbe, ",", ".") & "," & _
            dtPLU.Rows(0)("Vrsta") & "," & dtPLU.Rows(0)("Printer") & "," & _
            dtPLU.Rows(0)("Porez") & "," & dtPLU.Rows(0)("PP") & "," & _
            IIf(OtvaranjeStola, 1, 0) & ",'',0," & dtPLU.Rows(0)("Opcija1") & "," & Opcija1 & "," & dtPLU.Rows(0)("Opcija2") & "," & Opcija2 & "," & dtPLU.Rows(0)("Opcija3") & "," & Opcija3 & "," & dtPLU.Rows(0)("Opcija4") & "," & Opcija4 & "," & dtPLU.Rows(0)("Opcija5") & "," & Opcija5 & "," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & Replace(dtPLU.Rows(0)("Ambalaza"), ",", ".") & "," & IIf(mDostava, 1, 0) & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & _
            myID & "," & IIf(dtPLU.Rows(0)("ArtikliBON"), 1, 0) & "," & IIf(dtPLU.Rows(0)("ArtikliPOVRAT"), 1, 0) & ")"

                cmdNarudzba.CommandText = sqlUpit
                cmdNarudzba.ExecuteNonQuery()
            End If
        Catch ex As Exception
            mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(My.Resources.GREŠKA_PRI_INSERTU_PODATAKA_NA0, My.Resources.NARUDZBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub

        End Try

        ' MenuArtikl is set only for kind-4 articles outside table opening. Each component gets
        ' BrStavkeMenu i + 1 and the parent ID NoviID.
        If Not IsNothing(MenuArtikl) Then
            Try
            For i As Integer = 0 To MenuArtikl.Rows.Count - 1
                sqlUpit = "INSERT INTO NarudzbeMenu(MT,Kasa,Stol,BrojNarudzbe,BrStavkeNarudzbe,BrStavkeMenu,IDMenu,IDArtikla,Kolicina,Grupa,PDVID,PPID,ID) VALUES(" _
                    & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                    & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                    & lblStol.Text & "," & lblNarudzba.Text & "," & BrStavke & "," & i + 1 & "," & MenuArtikl.Rows(i)("IDMenu") & "," & MenuArtikl.Rows(i)("IDArtikla") & "," & _
                    IIf(Bon Or Povrat, IIf(OtvaranjeStola, Replace(-Kolicina, ",", ".") _
                                     , Replace(-MenuArtikl.Rows(i)("Kolicina"), ",", ".")) _
                                     , IIf(OtvaranjeStola, Replace(Kolicina, ",", ".") _
                                     , Replace(MenuArtikl.Rows(i)("Kolicina"), ",", "."))) & "," & _
                    MenuArtikl.Rows(i)("Grupa") & "," & MenuArtikl.Rows(i)("PDVID") & "," & MenuArtikl.Rows(i)("PPID") & "," & NoviID & ")"
                cmdNarudzba.CommandText = sqlUpit
                cmdNarudzba.ExecuteNonQuery()
                ' With NarudzbeCook on, each component is mirrored in NarudzbeMenuCook in the same
                ' transaction.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    sqlUpit = "INSERT INTO NarudzbeMenuCook(MT,Kasa,Stol,BrojNarudzbe,BrStavkeNarudzbe,BrStavkeMenu,IDMenu,IDArtikla,Kolicina,Grupa,PDVID,PPID,ID) VALUES(" _
                        & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                        & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                        & lblStol.Text & "," & lblNarudzba.Text & "," & BrStavke & "," & i + 1 & "," & MenuArtikl.Rows(i)("IDMenu") & "," & MenuArtikl.Rows(i)("IDArtikla") & "," & _
                        IIf(Bon Or Povrat, IIf(OtvaranjeStola, Replace(-Kolicina, ",", ".") _
                                         , Replace(-MenuArtikl.Rows(i)("Kolicina"), ",", ".")) _
                                         , IIf(OtvaranjeStola, Replace(Kolicina, ",", ".") _
                                         , Replace(MenuArtikl.Rows(i)("Kolicina"), ",", "."))) & "," & _
                        MenuArtikl.Rows(i)("Grupa") & "," & MenuArtikl.Rows(i)("PDVID") & "," & MenuArtikl.Rows(i)("PPID") & "," & NoviID & ")"
                    cmdNarudzba.CommandText = sqlUpit

                    cmdNarudzba.ExecuteNonQuery()
                End If
            Next
            Catch ex As Exception
                mTransaction.Rollback()
                mTransaction = Nothing
                moj_msgbox(My.Resources.GREŠKA_PRI_INSERTU_PODATAKA_NA & " " & sqlUpit, My.Resources.NARUDZBA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        End If
        Try
            ' The service transactions the operator agreed to overwrite are deleted last, so an
            ' order abandoned earlier keeps them.
            For Each id_transakcije As Integer In gantner_brisi
                If gantner_brisi_transakciju(id_transakcije) = False Then mTransaction.Rollback() : mTransaction = Nothing : Exit Sub
            Next
        Catch ex As Exception
            mTransaction.Rollback()
            mTransaction = Nothing
            Poruka("Greška " + ex.Message)
            Exit Sub
        End Try
        ' The order line, its media links, kitchen copies and menu rows become visible together
        ' only here.
        mTransaction.Commit()

        mTransaction = Nothing

        'obnovi prikaz teksta i kolicina stavki narudzbe za odredjeni stol
        PrikažiStol(lblStol.Text, CijenaNarudzbe, NazivArtikla, True, OtvaranjeStola, btn_podstol_all.Tag)
        dgvKasaUgo.ClearSelection()
        ' The price is formatted with group separators and two decimals under the current culture.
        ' For example 1234.5 shows as 1,234.50 with English separators.
        Dim pos_str As String = Format(CijenaNarudzbe, "#,##0.00")
        PosDisp(pos_str, pos_str, "1", "", NazivArtikla, False)
        ProvjeriPolPol()
        PostaviFunkcijskeTipke()
        If VT <> 22 Then
            If Not OtvaranjeStola Then
                ' After the second half is booked, half-and-half mode is switched off, and the new
                ' line moves to the highest seat number in the order. mTransaction is already
                ' Nothing here, so these two updates run outside the committed transaction.
                If fnPolPol Then
                    Dim myRB As New SqlCommand("", myConnection, mTransaction)
                    buttonPolPolVisible(False)
                    fnPolPol = False
                    Dim LastStolica As Integer = 0
                    Dim dtStolica As DataTable = SelectResult("Select MAX(Stolica) as Stolica from Narudzbe where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & 0 + lblStol.Text & " and BrojNarudzbe=" & 0 + lblNarudzba.Text, False, Nothing)
                    ' With no seat values, MAX returns DBNull and seat 0 is used.
                    If Not IsDBNull(dtStolica.Rows(0)("Stolica")) Then LastStolica = dtStolica.Rows(0)("Stolica")
                    Dim naznaka4 As String = ""
                    naznaka4 = "UPDATE Narudzbe SET Stolica = " & LastStolica & " where ID = " & NoviID
                    myRB.CommandText = naznaka4
                    myRB.ExecuteNonQuery()
                    naznaka4 = "UPDATE NarudzbeCook SET Stolica = " & LastStolica & " where ID = " & NoviID
                    myRB.CommandText = naznaka4
                    myRB.ExecuteNonQuery()
                End If
            End If
        End If

        If VT <> 22 Then
            If Not OtvaranjeStola Then
                If mPolaPolaSeKoristi Then Prikaz()
            End If
        End If

        ' For a small-portion article, every function key whose FunkN setting on this till is 33
        ' is shown, and for any other article those keys are hidden. Each of the eight keys needs
        ' its own query.
        If VT <> 22 Then
            Dim dtPolovnaPorcija As DataTable = Nothing
            dtPolovnaPorcija = SelectResult("Select MalaPorcija from Artikli where ID=" & IDArtikla, False, Nothing)
            If dtPolovnaPorcija.Rows(0)("MalaPorcija") = True Then
                For i As Integer = 0 To 7
                    Dim dtKase As DataTable
                    dtKase = SelectResult("Select Funk" & i + 1 & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If dtKase.Rows.Count > 0 Then
                        If dtKase.Rows(0)("Funk" & i + 1) = 33 Then MyControlArray(i).Visible = True
                    End If
                Next
            Else
                For i As Integer = 0 To 7
                    Dim dtKase As DataTable
                    dtKase = SelectResult("Select Funk" & i + 1 & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If dtKase.Rows.Count > 0 Then
                        If dtKase.Rows(0)("Funk" & i + 1) = 33 Then MyControlArray(i).Visible = False
                    End If
                Next
            End If
        End If

        ' Seconds and Milliseconds are the parts of the span, not totals. Example: 1.25 s shows as
        ' "s: 1 m: 250", and 61.2 s shows as "s: 1 m: 200".
        VrijemeStop = Date.Now
        Dim ts As TimeSpan = VrijemeStop.Subtract(VrijemeStart)
        lblTime.Text = "s: " & ts.Seconds & " m: " & ts.Milliseconds
    End Sub

    ''' <summary>
    ''' Releases a service client. A faulted client can only be aborted, and any other client is
    ''' closed gracefully. If Close throws, Abort still releases the channel, and Nothing is
    ''' ignored, so callers may pass clients that were never created.
    ''' </summary>
    Friend Shared Sub gantner_zatvori_klijent(ByVal klijent As System.ServiceModel.ICommunicationObject)
        If klijent Is Nothing Then Return
        Try
            If klijent.State = System.ServiceModel.CommunicationState.Faulted Then
                klijent.Abort()
            Else
                klijent.Close()
            End If
        Catch
            klijent.Abort()
        End Try
    End Sub
#End Region

End Class
