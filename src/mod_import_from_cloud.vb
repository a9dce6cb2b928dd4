' Refreshes a fixed list of local master-data tables from a remote web service. povuci_podatke
' builds a message-secured WSHttp client that signs in with the user's OIB and the given password.
' For each table name in order, it reads the local table's empty schema, requests that table's XML
' from the service, loads the XML into the schema-shaped DataTable and passes it to import_tbl.
' import_tbl deletes all local rows and bulk-copies the received rows in, keeping identity values
' when the table has an identity column. Each table's failure is absorbed: a failed fetch skips
' that table, and an import error is shown in a message box before the loop moves on.
Imports System.IO
Module mod_import_from_cloud

    ''' <summary>
    ''' The endpoint is built once, when the module is first used. Host and port come from the
    ''' SmartServisWeb setting, with a default, and the service is expected to present the given DNS
    ''' identity.
    ''' </summary>
    Private endpointAddress As New System.ServiceModel.EndpointAddress(New Uri("http://" & GetSetting(myEXEname, "Param", "SmartServisWeb", "server00.example:12309") & "/SmartServisWeb.svc/SmartServisWeb"), _
                                                 System.ServiceModel.EndpointIdentity.CreateDnsIdentity("BDC"), _
                                                 New System.ServiceModel.Channels.AddressHeader() {})

    Public Sub povuci_podatke(ByVal naziv_baze As String, pwd As String)

        Dim mojBinding As New System.ServiceModel.WSHttpBinding()

        Dim client As New srv_maticni_podaci.SmartServisWebClient(mojBinding, endpointAddress)

        mojBinding.Security.Mode = System.ServiceModel.SecurityMode.Message
        mojBinding.MaxReceivedMessageSize = Int32.MaxValue
        mojBinding.ReaderQuotas.MaxStringContentLength = Int32.MaxValue

        mojBinding.Security.Message.ClientCredentialType = System.ServiceModel.MessageCredentialType.UserName ' Username; IssuedToken; None

        ' The login name is the user's OIB and the password is the caller's argument.
        client.ClientCredentials.UserName.UserName = mOIBKorisnika
        client.ClientCredentials.UserName.Password = pwd

        client.ClientCredentials.ServiceCertificate.Authentication.CertificateValidationMode = System.ServiceModel.Security.X509CertificateValidationMode.None

        ' Each service call may run for up to 15 minutes, since one table's XML is fetched in a
        ' single call.
        client.InnerChannel.OperationTimeout = New TimeSpan(0, 15, 0)
        ' Tables are handled in this array order, and each is fully replaced before the next is
        ' fetched.
        Dim tablice() As String = New String() {
                                                "DnevnaPonuda",
                                                "Uvoznik",
                                                "Sastav",
                                                "ZemljaPodrijetla",
                                                "Proizvodjac",
                                                "Artikli",
                                                "Artikli_Identifikatori",
                                                "Artikli_Akcija",
                                                "EANZbirni",
                                                "EAN",
                                                "Favoriti",
                                                "HH",
                                                "HHGlava",
                                                "HHStavke",
                                                "Kase",
                                                "FunkTipkeGrupe",
                                                "RazloziStornoRacuna",
                                                "LoyalityCard",
                                                "CjenikLoyality",
                                                "LoyalityDodatniPopust",
                                                "MT",
                                                "MTPP",
                                                "UdaljeneKonekcije",
                                                "MTPopusti",
                                                "MT_Email",
                                                "DBGLAVNA",
                                                "Dozvole_dok_MT",
                                                "Operateri",
                                                "OperateriOpcije",
                                                "MTOper",
                                                "Sortiranje",
                                                "Cjenik",
                                                "CjenikPriprema",
                                                "NormG",
                                                "NormS",
                                                "Adresar",
                                                "GrupeGastroArtikala",
                                                "OpcijeArtiklaGastro",
                                                "IdentifikatoriGrupe",
                                                "Identifikatori",
                                                "MenuDesigner",
                                                "JMJ",
                                                "Odjeli",
                                                "CjenikOdjeliSortiranje",
                                                "PoreziPDV",
                                                "PoreziPP",
                                                "PDVOslobodjenja",
                                                "PredefPoruke",
                                                "VrstePlacanja",
                                                "Tecaj",
                                                "Pregledi",
                                                "PreglediGrupe",
                                                "PreglediGrupePregledi",
                                                "PreglediOper",
                                                "RepkaKartice",
                                                "Artikli_dodatno"}

        Dim xml_podatci As Object = Nothing
        For i As Integer = 0 To tablice.Length - 1

            ' DoEvents lets the form repaint the status label during the long loop.
            frmAzurirajMaticnePodatke.lblStatus.Text = "Ažuriram ... " & vbLf & tablice(i)
            My.Application.DoEvents()
            ' The top (0) query returns no rows but fills the columns with the local schema.
            ' ReadXml then loads incoming data into the local column names and types, and the bulk
            ' copy mapping uses those same names.
            Dim da As New SqlClient.SqlDataAdapter(String.Format("SELECT top (0) * FROM {0}", tablice(i)), myConnection.ConnectionString)
            Dim dt As New DataTable(tablice(i))
            da.Fill(dt)
            xml_podatci = Nothing
            ' When the fetch throws, xml_podatci stays Nothing and the table is skipped, so its
            ' local rows are left untouched.
            Try
                xml_podatci = client.DohvatiXMLPodatkeTablice(naziv_baze, tablice(i))

            Catch ex As Exception

            End Try
            If xml_podatci <> "" Then
                Dim sr As StringReader = New StringReader(xml_podatci)
                dt.ReadXml(sr)
                import_tbl(dt, tablice(i), True)
                sr.Dispose()
            End If

        Next

    End Sub


    ''' <summary>
    ''' Replaces every row of the named local table with the rows in _dt.
    ''' </summary>
    Private Sub import_tbl(ByVal _dt As DataTable, tablica As String, id_insert As Boolean)


        Dim sql As String = "delete from " & tablica
        ' The delete command is bound to myConnection and the current mTransaction.
        Dim cmd As New SqlClient.SqlCommand(sql, myConnection, mTransaction)
        Try
            ' This finds identity columns of the dbo table. If any exist, KeepIdentity is used
            ' below so the incoming ID values are written instead of newly generated ones.
            Dim dtIden As DataTable = SelectResult("select COLUMN_NAME, TABLE_NAME from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME='" & tablica & "' and TABLE_SCHEMA = 'dbo' and COLUMNPROPERTY(object_id(TABLE_NAME), COLUMN_NAME, 'IsIdentity') = 1", False, Nothing)

            ' This check applies only to Artikli, when the Drzava setting is not "0" and the
            ' current date is past a fixed cutoff. It looks up the ID of the 13% VAT rate, and any
            ' incoming article with that rate and vrsta other than 1 stops the import. Because
            ' this happens before the delete, the local articles remain.
            If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" Then
                If tablica = "Artikli" Then
                    If DateTime.Now.Date > DateSerial(2017, 1, 1) Then
                        Dim dtPdv13 As DataTable
                        dtPdv13 = SelectResult("Select ID from poreziPDV where Stopa=13", False, Nothing)
                        ' Rows(0) assumes the 13% rate exists locally. If it does not, the error
                        ' is caught below and shown as a message.
                        Dim id_porez13 As Integer = dtPdv13.Rows(0).Item("id")

                        _dt.Select(" Porez =" & id_porez13)
                        For Each dRow As DataRow In _dt.Rows
                            If dRow("porez") = id_porez13 And dRow("vrsta") <> 1 Then
                                moj_msgbox("U centralnoj bazi nisu promijenjene porezne stope !!!", vbLf & "Prijenos artikala nije moguć !", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End If
                        Next

                    End If

                End If
            End If

            ' The delete runs only after the check passes. The bulk copy then opens its own
            ' connection from the connection string.
            cmd.ExecuteNonQuery()
            Using bulkCopy As New SqlClient.SqlBulkCopy(myConnection.ConnectionString, IIf(dtIden.Rows.Count = 0, SqlClient.SqlBulkCopyOptions.Default, SqlClient.SqlBulkCopyOptions.KeepIdentity))
                bulkCopy.DestinationTableName = tablica
                bulkCopy.ColumnMappings.Clear()
                For Each col As DataColumn In _dt.Columns
                    bulkCopy.ColumnMappings.Add(col.ColumnName, col.ColumnName)
                Next
                bulkCopy.WriteToServer(_dt)
            End Using

        Catch ex As Exception
            ' Any error is shown with the table name, and control returns to povuci_podatke, which
            ' continues with the next table.
            moj_msgbox(tablica & ": " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

End Module
