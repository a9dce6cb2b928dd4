' Maps POS articles and operators to the ids used by the service behind SNACFacadeServiceClient,
' and passes a bill's items to that service. The lookups against artikli_dodatno and operateri
' translate ids in both directions and return 0 when no row matches. Each service method builds a
' BasicHttpBinding with BasicHttpSecurityMode.None and reads the endpoint URL through GetSetting
' from the SNACFacadeServiceClient registry value, so that value must be set before any call.
' sredi_gantner_narudzbe is the main path: it reads the bill's racuni_gantner rows and, for each
' one, either settles existing sales on a medium or creates a new sale.
Imports SmartPOS.SmartNET_web_service
Imports System.ServiceModel
Imports System.Data.SqlClient
Module mod_Gantner
    Function TicketingPOS_id() As Integer

    End Function
    Function gantner_find_id_artikla(gantner_id As Integer) As Integer
        Dim dt_tmp As DataTable = SelectResult("select IDArtikla from artikli_dodatno where gantner_id=" + gantner_id.ToString, False, Nothing)
        If dt_tmp.Rows.Count = 0 Then
            Return 0
        Else
            ' Only the first matching row counts; if several rows share a gantner_id, the rest are
            ' ignored.
            Return dt_tmp.Rows(0).Item("IDArtikla")
        End If
    End Function
    ''' <summary>
    ''' Packs two columns into one string joined by "@". For example, gantner_id_prekoracenja 12
    ''' with multiplikator_kolicine 2 gives "12@2", and a missing row gives "0@1", so callers
    ''' splitting on "@" always get two parts.
    ''' </summary>
    Function gantner_find_id_artikla_za_prekoracenje(gantner_id As Integer) As String
        Dim dt_tmp As DataTable = SelectResult("select gantner_id_prekoracenja, multiplikator_kolicine from artikli_dodatno where gantner_id=" + gantner_id.ToString, False, Nothing)
        If dt_tmp.Rows.Count = 0 Then
            Return "0@1"
        Else
            Return dt_tmp.Rows(0).Item("gantner_id_prekoracenja") & "@" & dt_tmp.Rows(0).Item("multiplikator_kolicine")
        End If
    End Function
    ''' <summary>
    ''' Deletes a sale on the service and returns True when the response has ResponseCode 3 or
    ''' IsDeleted set. Exceptions from the call are not caught here and reach the caller.
    ''' </summary>
    Function gantner_brisi_transakciju(id_transakcije As Integer) As Boolean
        Dim basicBindingSNACFacadeService As BasicHttpBinding
        Dim endpointAddressBasic As EndpointAddress
        basicBindingSNACFacadeService = New BasicHttpBinding(BasicHttpSecurityMode.None)

        endpointAddressBasic = New EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))

        Dim SNACFacadeService As SNACFacadeServiceClient = New SNACFacadeServiceClient(basicBindingSNACFacadeService, endpointAddressBasic)
        SNACFacadeService.Endpoint.Address = New EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))

        Try
            Dim gres As SaleDeleteDTO = SNACFacadeService.SaleDelete(id_transakcije)
            ' ResponseCode 3 counts as success even when IsDeleted is False.
            If gres.ResponseCode = 3 Then
                Return True
            End If
            If gres.IsDeleted = True Then
                Return True
            End If
            Return False
        Finally
            ' Runs in Finally, so the client is handed back on a normal return and also when
            ' SaleDelete throws.
            frmKasaUgo_1024.gantner_zatvori_klijent(SNACFacadeService)
        End Try
    End Function
    ''' <summary>
    ''' Asks the service which sales are on the medium and returns the SaleId of the first item
    ''' whose ProductId matches. It returns 0 when nothing matches or the item list is empty.
    ''' </summary>
    Function gantner_find_sale_id(gantner_id_usluge As Integer, medij As String) As Integer

        Dim basicBindingSNACFacadeService As BasicHttpBinding
        Dim endpointAddressBasic As EndpointAddress
        basicBindingSNACFacadeService = New BasicHttpBinding(BasicHttpSecurityMode.None)

        endpointAddressBasic = New EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))

        Dim SNACFacadeService As SNACFacadeServiceClient = New SNACFacadeServiceClient(basicBindingSNACFacadeService, endpointAddressBasic)

        Try
            Dim gres As MediumInfoDTO = SNACFacadeService.MediumInfo(medij)
            Dim i As Integer
            For i = 0 To gres.Items.Count - 1
                If gres.Items(i).ProductId = gantner_id_usluge Then
                    Return gres.Items(i).SaleId
                End If
            Next

            Return 0
        Finally
            frmKasaUgo_1024.gantner_zatvori_klijent(SNACFacadeService)
        End Try
    End Function
    ''' <summary>
    ''' Postpaid rows settle the sales already recorded on their medium. Other rows create one new
    ''' sale each, with the POS id from the Ticketing_POSID setting (default "0") and the operator's
    ''' external id.
    ''' </summary>
    Sub sredi_gantner_narudzbe(idRacuna As BigInteger)
        Dim SNACFacadeService As SNACFacadeServiceClient = Nothing
        Try
            Dim basicBindingSNACFacadeService As BasicHttpBinding
            Dim endpointAddressBasic As EndpointAddress
            basicBindingSNACFacadeService = New BasicHttpBinding(BasicHttpSecurityMode.None)

            endpointAddressBasic = New EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))

            SNACFacadeService = New SNACFacadeServiceClient(basicBindingSNACFacadeService, endpointAddressBasic)

            Dim dt_tmp As DataTable = SelectResult("select * from racuni_gantner where id_racuna=" + idRacuna.ToString, False, Nothing)

            Dim makro As New SqlCommand("", myConnection, mTransaction)
            SNACFacadeService.Endpoint.Address = New EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
            Dim gres As SNACFacadeDTO
            Dim gres_provjera As MediumInfoDTO
            Dim i As Integer
            ' An exception on any row jumps to the Catch, so the rows after it are not processed
            ' and Close is skipped.
            For i = 0 To dt_tmp.Rows.Count - 1
                If dt_tmp.Rows(i).Item("postpaid") = True Then


                    ' Fetches the medium's current items once per postpaid row; rows with no items
                    ' settle nothing.
                    gres_provjera = SNACFacadeService.MediumInfo(dt_tmp.Rows(i).Item("gantner_medij"))
                    If gres_provjera.Items.Count > 0 Then
                        Dim c As Integer
                        For c = 0 To gres_provjera.Items.Count - 1


                            ' Each item with this product settles its own SaleId (item c).
                            If gres_provjera.Items(c).ProductId = gantner_find_gantner_id_usluge(dt_tmp.Rows(i).Item("ID_Artikla")) Then
                                gres = SNACFacadeService.SaleSettle(dt_tmp.Rows(i).Item("gantner_medij"), gres_provjera.Items(c).SaleId)

                            ElseIf is_prekoracenje(gres_provjera.Items(c).ProductId, dt_tmp.Rows(i).Item("ID_Artikla")) Then

                                ' An item whose product is configured as the overflow product for
                                ' this row's article is also settled, so one row can settle
                                ' several sales.
                                gres = SNACFacadeService.SaleSettle(dt_tmp.Rows(i).Item("gantner_medij"), gres_provjera.Items(c).SaleId)

                            End If
                        Next

                    End If
                Else

                    gres = SNACFacadeService.SaleCreateSingle(GetSetting(myEXEname, "Param", "Ticketing_POSID", "0"), gantner_id_operatera(myID), dt_tmp.Rows(i).Item("gantner_medij"), False, gantner_find_gantner_id_usluge(dt_tmp.Rows(i).Item("id_artikla")))

                End If
            Next
            ' Close is reached only on success; on failure the Catch aborts the channel instead.
            SNACFacadeService.Close()


        Catch ex As Exception
            If SNACFacadeService IsNot Nothing Then SNACFacadeService.Abort()


            ' The error is shown to the user and not rethrown, so the caller cannot tell the sync
            ' failed.
            moj_msgbox(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the artikli_dodatno row for the service product id and returns True only when its
    ''' gantner_id_prekoracenja equals the given id_artikla; a missing row gives False.
    ''' </summary>
    Function is_prekoracenje(gantner_product_id As Integer, id_artikla As Integer) As Boolean
        Dim dt_tmp As DataTable = SelectResult("select gantner_id_prekoracenja from artikli_dodatno where gantner_id=" + gantner_product_id.ToString, False, Nothing)
        If dt_tmp.Rows.Count > 0 Then
            If dt_tmp.Rows(0).Item("gantner_id_prekoracenja") = id_artikla Then
                Return True
            End If
        End If
        Return False

    End Function
    ''' <summary>
    ''' The reverse of gantner_find_id_artikla: it turns an article id into its service product id,
    ''' with 0 when there is no row.
    ''' </summary>
    Function gantner_find_gantner_id_usluge(id_artikla As Integer) As Integer
        Dim dt_tmp As DataTable = SelectResult("select gantner_id from artikli_dodatno where idartikla=" + id_artikla.ToString, False, Nothing)
        If dt_tmp.Rows.Count > 0 Then
            Return dt_tmp.Rows(0).Item("gantner_id")
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Turns a local operator id into the vanjskiID stored for it, with 0 for an unknown operator.
    ''' </summary>
    Function gantner_id_operatera(id_operatera As Integer) As Integer
        Dim dt_tmp As DataTable = SelectResult("select vanjskiID from operateri where id=" + id_operatera.ToString, False, Nothing)
        If dt_tmp.Rows.Count > 0 Then
            Return dt_tmp.Rows(0).Item("vanjskiid")
        End If
        Return 0
    End Function


End Module
