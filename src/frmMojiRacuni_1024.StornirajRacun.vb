' Reverses the invoice selected in the dgvGlave grid. When the fiscal register setting is on and
' KasaPrebacena is false, it first prints a fiscal receipt through the routine for the configured
' printer type. It then runs one database transaction: it marks the header with the storno amount
' and link, appends negated copies of the item, tax and RacuniN rows, and zeroes Iznos in RacuniP.
' After the commit it can delete matching Gantner sales through two WCF services. On a non-fiscal
' setup it reprints the invoice. Any exception rolls back an open transaction and shows the
' message.
#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient
Imports System.Math

#End Region

Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only on dgvGlave.SelectedRows(0), so a row must be selected. mStornoVezaID is written
    ''' unchanged into the header's StornoVezaID column.
    ''' </summary>
    Public Sub StornirajRacun(mStornoVezaID As Long)
        Dim mSQLCmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim RsRacun As DataTable
        Dim mSQL As String = ""
        Dim mZBRDan As Date
        Dim i As Integer

        mZBRDan = DatumZBO()
        ' -1 marks "no receipt number". It changes only when printer type 4 asks for one, and it
        ' is passed only to FiskalniIspisFiskalniRacun_4.
        i = -1
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                i = Convert.ToInt32(frmKolicina.Num(False, My.Resources.UNESITE_BROJ_RAČUNA, False, -1D, False, False, False, -1L, -1D, True))


                ' A result of -1 stops the method here with KRIVI_UNOS, before anything is printed
                ' or written to the database.
                If i = -1 Then
                    Poruka(My.Resources.KRIVI_UNOS)
                    Call My.Application.DoEvents()
                    Exit Sub
                End If
            End If
        End If

        ' Picks the print routine from FiskalniPrinter values "0" to "7"; any other value prints
        ' nothing. Printing happens before the transaction begins, so a later rollback does not
        ' undo a printed receipt.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                FiskalniIspisFiskalniRacun_0(dgvGlave.SelectedRows(0).Cells("ID").Value, True) 'AV20130321 tuka ponovo ispisiva :)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                FiskalniIspisFiskalniRacun_1(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                FiskalniIspisFiskalniRacun_2(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                FiskalniIspisFiskalniRacun_3(dgvGlave.SelectedRows(0).Cells("ID").Value, True, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                FiskalniIspisFiskalniRacun_4(dgvGlave.SelectedRows(0).Cells("ID").Value, True, False, i)

            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "5" Then
                FiskalniIspisFiskalniRacun_5(dgvGlave.SelectedRows(0).Cells("ID").Value, True)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then 'AV20130426 tu se ispisuje fisk.racun kod vracanja robe kad se dogovori s kupcem da se plata/vraca iznos 
                '                2015.06.09 izmjenjeno za fiscalni racun na papiru
                FiskalniIspisFiskalniRacun_6(dgvGlave.SelectedRows(0).Cells("ID").Value, False)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then 'AV20130426 tu se ispisuje fisk.racun kod vracanja robe kad se dogovori s kupcem da se plata/vraca iznos 
                '                    2015.06.09 izmjenjeno za fiscalni racun na papiru
                FiskalniIspisFiskalniRacun_7(dgvGlave.SelectedRows(0).Cells("ID").Value, False)
            End If
        End If

        'C O M M I T

        mTransaction = myConnection.BeginTransaction()
        ' mSQLCmd was built with whatever mTransaction held at entry. It is reassigned here so the
        ' statements below run inside the new transaction.
        mSQLCmd.Transaction = mTransaction

        Try

            Dim MaxIDStavke As Long
            ' Reversal rows are numbered after the highest existing BrStavke. For example, items 1
            ' to 3 give MaxIDStavke = 3, so the copies become 4 to 6. An invoice with no items
            ' returns NULL, which is treated as 0.
            mSQL = "SELECT MAX(BrStavke) AS BrojStavke FROM RacuniS WHERE ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value
            RsRacun = SelectResult(mSQL, False, Nothing)
            If IsDBNull(RsRacun.Rows(0).Item("BrojStavke")) Then
                MaxIDStavke = 0
            Else
                MaxIDStavke = RsRacun.Rows(0).Item("BrojStavke")
            End If


            ' The comma in the grid's Iznos is replaced with a dot so the value parses as a SQL
            ' number. For example, "12,50" becomes 12.50.
            mSQL = "Update Racunig set Storno=" & Replace(dgvGlave.SelectedRows(0).Cells("Iznos").Value, ",", ".") & " , StornoVezaID = " & mStornoVezaID & " where ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value
            mSQLCmd.CommandText = mSQL
            mSQLCmd.ExecuteNonQuery()
            ' Each item is copied with Kolicina and Iznos negated, so the invoice's item totals
            ' net to zero. Kolicina22 and the other columns are copied unchanged.
            mSQL = "INSERT INTO RacuniS (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,Iznos,VrstaCijene,NazivAkcije,IDArtikla22,Kolicina22,Naziv22,MPC22 ) " & _
                    "SELECT ID,BrStavke+" & MaxIDStavke & ",IDArtikla,Vrsta,-Kolicina,NC,MPC,Popust,Ambalaza,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3,OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,NazivArtikla,-Iznos,VrstaCijene,NazivAkcije,IDArtikla22,Kolicina22,Naziv22,MPC22 from RacuniS " & _
                    "WHERE ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value
            mSQLCmd.CommandText = mSQL
            mSQLCmd.ExecuteNonQuery()
            mSQL = "Update RacuniP set Iznos=0 where ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value
            mSQLCmd.CommandText = mSQL
            mSQLCmd.ExecuteNonQuery()
            ' Tax rows use the same BrStavke offset as the items. Osnovica and IznosPoreza are
            ' negated, while Stopa is kept.
            mSQL = "INSERT INTO RacuniPorezi(ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) " & _
                   "Select ID,BrStavke+" & MaxIDStavke & ",VrstaPoreza,PorezID,-Osnovica,Stopa,-IznosPoreza " & _
                   "From RacuniPorezi WHERE ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value
            mSQLCmd.CommandText = mSQL
            mSQLCmd.ExecuteNonQuery()
            ' RacuniN rows are copied with only Kolicina negated and with the same offset.
            mSQL = "INSERT INTO RacuniN (ID,Brstavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
                   "Select ID,BrStavke+" & MaxIDStavke & ",-Kolicina,IDArtikla,IDSastojka,Normativ,NC " & _
                   "From RacuniN WHERE ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value
            mSQLCmd.CommandText = mSQL
            mSQLCmd.ExecuteNonQuery()
            mTransaction.Commit()
            ' Clearing the reference after the commit keeps the Catch from rolling back committed
            ' work if the Gantner or printing steps throw.
            mTransaction = Nothing

            ' For each racuni_gantner row of this invoice, SaleDelete is called once for every
            ' medium item whose ProductId equals the mapped service id of that row's article. The
            ' inner Try has no Catch, so service errors reach the outer Catch and are only shown
            ' as a message.
            If GetSetting(myEXEname, "Param", "snac_gantner", "0") = "1" Then

                Dim RsRacun_gantner As DataTable = SelectResult("select * from racuni_gantner where id_racuna=" & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
                Dim goIOW As SmartNETGAT.IOWriterServiceClient = New SmartNETGAT.IOWriterServiceClient
                Dim goSNAC As SmartNET_web_service.SNACFacadeServiceClient = New SmartNET_web_service.SNACFacadeServiceClient

                ' Both endpoint addresses come from settings and replace the clients' configured
                ' addresses.
                goIOW.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "IOWriterServiceClient", ""))
                goSNAC.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))
                Try


                For i_gantner As Integer = 0 To RsRacun_gantner.Rows.Count - 1


                    Dim lo As SmartNET_web_service.MediumInfoDTO = goSNAC.MediumInfo(RsRacun_gantner.Rows(i_gantner)("gantner_medij"))

                    If lo.Items.Count > 0 Then
                        For i1 As Integer = 0 To lo.Items.Count - 1
                            If lo.Items(i1).ProductId = gantner_find_gantner_id_usluge(CInt(RsRacun_gantner.Rows(i_gantner)("id_artikla"))) Then
                                Dim lo2 As SmartNET_web_service.SNACFacadeDTO = goSNAC.SaleDelete(gantner_find_gantner_id_usluge(CInt(RsRacun_gantner.Rows(i_gantner)("id_artikla"))))

                            End If
                        Next
                    End If
                Next

                Finally
                    ' A faulted WCF channel is aborted rather than closed, because Close on a
                    ' faulted channel throws and would hide the original exception.
                    If goSNAC.State = System.ServiceModel.CommunicationState.Faulted Then goSNAC.Abort() Else goSNAC.Close()
                    If goIOW.State = System.ServiceModel.CommunicationState.Faulted Then goIOW.Abort() Else goIOW.Close()
                End Try

            End If

            'AV20171006
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then

            Else
                ' Only when the fiscal register setting is off or KasaPrebacena is true, the
                ' invoice is reprinted using its Dostava and BezPoreza values. StolNaRacunu
                ' defaults to "1".
                RsRacun = SelectResult("Select Dostava, BezPoreza from RacuniG where ID=" & dgvGlave.SelectedRows(0).Cells("ID").Value, False, Nothing)
                IspisRačuna(dgvGlave.SelectedRows(0).Cells("ID").Value, IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), True, False, False, False, True, False, "", RsRacun.Rows(0).Item("Dostava"), RsRacun.Rows(0).Item("BezPoreza"), False, False, False, False, Nothing, False, False)
            End If

        Catch ex As Exception
            ' The rollback runs only while the transaction is still open, meaning the failure
            ' happened before the commit.
            If mTransaction IsNot Nothing Then
                mTransaction.Rollback()
            End If
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Exit Sub

    End Sub

End Class
