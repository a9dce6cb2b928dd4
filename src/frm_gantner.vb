' Runs a modal confirmation dialog in front of medium operations. The public functions call
' ShowDialog first, and the buttons record the choice in mbCancel before closing. On confirmation
' they build basic HTTP clients for the facade service and the IO writer service from registry
' settings, wait for a presented medium, then register a sale for an article or fetch the medium's
' info. Every client is released through frmKasaUgo_1024.gantner_zatvori_klijent. Transaction
' deletion skips the dialog and calls the facade service directly.
Imports System.ServiceModel
Public Class frm_gantner

    ''' <summary>
    ''' Set only by the two buttons and read right after ShowDialog returns. If the window is closed
    ''' another way, it keeps its previous value, which starts as False.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Uses the default client configuration with the address overridden from the registry, shows
    ''' the service info in the label, then releases the client.
    ''' </summary>
    Private Sub frmGantner_registracija_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ws_tmp As New SmartNET_web_service.SNACFacadeServiceClient
        ws_tmp.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))

        lbl_gantner_ver.Text = ws_tmp.ServiceInfo().ToString

        frmKasaUgo_1024.gantner_zatvori_klijent(ws_tmp)
        ws_tmp = Nothing


    End Sub

    ''' <summary>
    ''' Returns the first sale id, or Nothing (0 as Integer) on cancel, a missing article row, a
    ''' declined overwrite or an empty sale list.
    ''' </summary>
    Public Function gantner_registracija_medija(ByVal id_artikla) As Integer
        ' dijalog u kojem je definirano kako čita medij 
        'trenutno koristi poll IO_Readera 
        ' poziva WS za registranciju novog medija 
        ' vraća id transakcije tj pasice
        ShowDialog() ' ceka da se client ulovi tj napravi event od reada


        Dim ws As SmartNET_web_service.SNACFacadeServiceClient
        Dim iow As SmartNETGAT.IOWriterServiceClient

        ' Both clients share this binding, which has no transport security.
        Dim myBasicBinding As New ServiceModel.BasicHttpBinding(ServiceModel.BasicHttpSecurityMode.None)

        Dim myDefAdr As New ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
        ws = New SmartNET_web_service.SNACFacadeServiceClient(myBasicBinding, myDefAdr)

        Dim myIOWAddr = New ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "IOWriterServiceClient", ""))
        iow = New SmartNETGAT.IOWriterServiceClient(myBasicBinding, myIOWAddr)

        ' The clients are built before this check, so the cancel branch must release them too.
        If Not mbCancel Then
            Try

                ' The id is forced through CLng before concatenation, so an id of 42 gives "where
                ' idartikla=42". Each Exit Function inside this Try still runs Finally, which
                ' releases both clients.
                Dim rez = SelectResult("Select gantner_id, gantner_postpaid from Artikli_dodatno where idartikla=" & CLng(id_artikla), False, Nothing)
                If rez.Rows.Count = 0 Then  'nema ukarticu
                    gantner_registracija_medija = Nothing
                    Exit Function
                End If

                Dim gantner_id = CInt(rez.Rows(0)("gantner_id"))
                Dim gantner_posstpaid = CBool(rez.Rows(0)("gantner_postpaid"))
                Dim medij = iow.WaitForMedium(10)

                ' The POS id setting defaults to "0". The fourth argument is False on the first
                ' attempt.
                Dim resp = ws.SaleCreateSingle(GetSetting(myEXEname, "Param", "Ticketing_POSID", "0"), gantner_id_operatera(myID), medij.MediumNumber, False, gantner_id)

                ' Response code 5 prompts the user with No as the default. Yes repeats the call
                ' with the fourth argument True.
                If resp.ResponseCode = 5 Then 'Medij je vec aktiviran.
                    If moj_msgbox(My.Resources.Medij_je_već_aktiviran & vbLf & vbLf & My.Resources.Želite_li_prebrisati_medij_s_n, My.Resources.OPREZ0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = vbNo Then
                        ws.Close()
                        gantner_registracija_medija = Nothing
                        Exit Function
                    End If
                    resp = ws.SaleCreateSingle(GetSetting(myEXEname, "Param", "Ticketing_POSID", "0"), gantner_id_operatera(myID), medij.MediumNumber, True, gantner_id)
                End If

                ' With SaleIdList Nothing or empty, the caller gets 0 rather than an id.
                If resp.SaleIdList Is Nothing OrElse UBound(resp.SaleIdList) < 0 Then
                    ws.Close()
                    gantner_registracija_medija = Nothing
                    Exit Function
                Else
                    ws.Close()
                    gantner_registracija_medija = resp.SaleIdList(0)
                    Exit Function
                End If


            Catch ex As Exception
                ' Shows both endpoint addresses with the error. Execution then passes Finally and
                ' reaches Me.Close, and the function returns 0.
                moj_msgbox(ex.Message & vbLf & iow.Endpoint.Address.ToString & vbLf & ws.Endpoint.Address.ToString, "GANTNER", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Finally
                frmKasaUgo_1024.gantner_zatvori_klijent(ws)
                frmKasaUgo_1024.gantner_zatvori_klijent(iow)
            End Try
        Else
            frmKasaUgo_1024.gantner_zatvori_klijent(ws)
            frmKasaUgo_1024.gantner_zatvori_klijent(iow)
            gantner_registracija_medija = Nothing
            Exit Function
        End If
        ' Reached only after an exception, because every successful path exits inside the Try.
        Me.Close()

    End Function

    ''' <summary>
    ''' Returns True when the response code is 3 or IsDeleted is set. The client is released before
    ''' either is checked.
    ''' </summary>
    Public Function gantner_brisi_transakciju(ByVal id_transakcije As Integer) As Boolean
        ' pozove web servis i pobrise transakciju
        ' daje natrag false ili true ako je obrisano

        Dim ws_tmp As New SmartNET_web_service.SNACFacadeServiceClient
        ws_tmp.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
        Dim resp = ws_tmp.SaleDelete(id_transakcije)
        frmKasaUgo_1024.gantner_zatvori_klijent(ws_tmp)

        If resp.ResponseCode = 3 Then
            Return True
        End If

        If resp.IsDeleted Then
            Return True
        End If

        Return False


    End Function


    ''' <summary>
    ''' Returns Nothing on cancel or on any exception, after showing the message.
    ''' </summary>
    Public Function gantner_mediainfo() As SmartNET_web_service.MediumInfoDTO
        ShowDialog()

        If Not mbCancel Then
            ' Initialised to Nothing so Finally can pass them even if construction fails.
            Dim ws As SmartNET_web_service.SNACFacadeServiceClient = Nothing
            Dim iow As SmartNETGAT.IOWriterServiceClient = Nothing

            Try
                Dim myBasicBinding As New ServiceModel.BasicHttpBinding(ServiceModel.BasicHttpSecurityMode.None)

                Dim myDefAdr As New ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
                ws = New SmartNET_web_service.SNACFacadeServiceClient(myBasicBinding, myDefAdr)

                Dim myIOWAddr = New ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "IOWriterServiceClient", ""))

                iow = New SmartNETGAT.IOWriterServiceClient(myBasicBinding, myIOWAddr)

                ' This wait argument differs from the one in gantner_registracija_medija.
                Dim medij = iow.WaitForMedium(10000)
                Return ws.MediumInfo(medij.MediumNumber)
            Catch ex As Exception
                moj_msgbox(ex.Message, My.Resources.GANTNER, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return Nothing
            Finally
                frmKasaUgo_1024.gantner_zatvori_klijent(ws)
                frmKasaUgo_1024.gantner_zatvori_klijent(iow)
            End Try
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Confirming clears mbCancel, so the calling function proceeds once ShowDialog returns.
    ''' </summary>
    Private Sub btnOdaberi_Click(sender As Object, e As EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting mbCancel makes both public functions return Nothing without contacting the IO
    ''' writer.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs)

    End Sub
End Class
