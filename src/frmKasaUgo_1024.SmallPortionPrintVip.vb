' Four till functions that act on the table shown in the form: a smaller portion on one line, cash
' in and out, printing the table's order, and moving the table to a VIP table. Each reads its
' target from dgvKasaUgo or lblStol and changes Narudzbe, and NarudzbeCook when the NarudzbeCook
' setting is "1", through the form's shared myConnection and mTransaction. Each then either
' reloads the table with PrikažiStol or closes the form for the login or table screen. Settings
' read through GetSetting decide which branch runs.
Imports System.Windows.Forms.Keys
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cuts the price of one order line to the article's small-portion share, MalaPorcija_MPC_Udio,
    ''' taken as a percent. An empty grid does nothing, and an error in any step is shown in a
    ''' message box.
    ''' </summary>
    Private Sub FunkMalaPorcija()
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub

        Try

            Dim RefIDArtikla As Long = 0
            Dim RefCijena As Decimal = 0
            Dim RefStol As Integer = 0
            Dim RefBrojNarudzbe As Integer = 0
            Dim RefBrStavke As Integer = 0
            ' Like the scale code, the selected row is used when there is one, otherwise the last
            ' row.
            If dgvKasaUgo.SelectedRows.Count = 0 Then

                RefIDArtikla = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value
                RefCijena = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Cijena").Value
                RefStol = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Stol").Value
                RefBrojNarudzbe = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("BrojNarudzbe").Value
                RefBrStavke = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("BrStavke").Value
            Else

                RefIDArtikla = dgvKasaUgo.SelectedRows.Item(0).Cells("IDArtikla").Value
                RefCijena = dgvKasaUgo.SelectedRows.Item(0).Cells("Cijena").Value
                RefStol = dgvKasaUgo.SelectedRows.Item(0).Cells("Stol").Value
                RefBrojNarudzbe = dgvKasaUgo.SelectedRows.Item(0).Cells("BrojNarudzbe").Value
                RefBrStavke = dgvKasaUgo.SelectedRows.Item(0).Cells("BrStavke").Value

            End If

            Dim SQL As String = ""
            Dim cIznos As String

            Dim myCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)


            Dim RSPoslUdio As DataTable = Nothing
            Dim RSNarudzba As DataTable = Nothing

            ' The share comes from Artikli; ISNULL makes a missing share 0, which gives a price of
            ' 0.
            RSPoslUdio = SelectResult("Select isnull(MalaPorcija_MPC_Udio,0) as MalaPorcija_MPC_Udio from Artikli where ID=" & RefIDArtikla, False, Nothing)

            Dim CijenaA As Decimal = RefCijena
            ' The base is the price now shown in the grid, so a line already reduced is reduced
            ' again. With a share of 50, a price of 40.00 becomes 20.00, then 10.00 on the next
            ' call.
            Dim CijenaA2 As Decimal = (CijenaA * RSPoslUdio.Rows(0)("MalaPorcija_MPC_Udio")) / 100

            RSNarudzba = SelectResult("Select MalaPorcija from Narudzbe where MT=" &
                                    GetSetting(myEXEname, "Param", "MT", "0") &
                                    " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                                    " and Stol=" & RefStol &
                                    " and BrojNarudzbe=" & RefBrojNarudzbe &
                                    " and BrStavke=" & RefBrStavke &
                                    " and IDArtikla=" & RefIDArtikla, False, Nothing)

            ' Lines already marked MalaPorcija need a confirmation. No leaves the price unchanged
            ' but still hides the buttons, reloads the table and shows the total.
            If RSNarudzba.Rows(0)("MalaPorcija") = True Then
                If moj_msgbox(My.Resources.ZA_ODABRANI_ARTIKL_JE_VEĆ_KUCA & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_JOŠ_SMANJITI_PORCIJU, My.Resources.MALA_PORCIJA,
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then

                    ' Reads Funk1 to Funk8 of this till from Kase and hides each MyControlArray
                    ' button whose function code is 33. The index i matches Funk(i+1).
                    For i As Integer = 0 To 7
                        RSNarudzba = SelectResult("Select Funk" & (i + 1).ToString & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                                                 " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                        If RSNarudzba.Rows.Count > 0 Then
                            If RSNarudzba.Rows(0)("Funk" & (i + 1).ToString) = 33 Then
                                MyControlArray(i).Visible = False
                            End If
                        End If
                    Next

                    ' Reloads the table so lblIznos holds the new total, which is then sent to the
                    ' pole display.
                    PrikažiStol(lblStol.Text, "", "", True, False, -1)
                    cIznos = lblIznos.Text
                    PosDisp(System.String.Empty, cIznos, System.String.Empty, System.String.Empty, My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
                    Exit Sub
                End If
            End If

            ' Replace turns the decimal comma into a dot for SQL. The line is found by MT, Kasa,
            ' Stol, BrojNarudzbe, BrStavke and IDArtikla, and it is also flagged MalaPorcija=1
            ' with the OmanFax text.
            SQL = " UPDATE Narudzbe SET Cijena = " & Replace(CijenaA2, ",", ".") & ",MalaPorcija=1,OmanFax='MALA PORCIJA'" &
                " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                " and Stol=" & RefStol &
                " and BrojNarudzbe=" & RefBrojNarudzbe &
                " and BrStavke=" & RefBrStavke &
                " and IDArtikla=" & RefIDArtikla
            myCommand.CommandText = SQL
            myCommand.ExecuteNonQuery()


            ' The kitchen copy gets the same price and text, but not the MalaPorcija flag.
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                SQL = " UPDATE NarudzbeCook SET Cijena = " & Replace(CijenaA2, ",", ".") & ",OmanFax='MALA PORCIJA'" &
                    " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                    " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                    " and Stol=" & RefStol &
                    " and BrojNarudzbe=" & RefBrojNarudzbe &
                    " and BrStavke=" & RefBrStavke &
                    " and IDArtikla=" & RefIDArtikla
                myCommand.CommandText = SQL
                myCommand.ExecuteNonQuery()
            End If

            ' Same button hiding as in the No branch above.
            For i As Integer = 0 To 7
                RSNarudzba = SelectResult("Select Funk" & (i + 1).ToString & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                                          " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                If RSNarudzba.Rows.Count > 0 Then
                    If RSNarudzba.Rows(0)("Funk" & (i + 1).ToString) = 33 Then
                        MyControlArray(i).Visible = False
                    End If
                End If
            Next


            PrikažiStol(lblStol.Text, "", "", True, False, -1)
            cIznos = lblIznos.Text
            PosDisp(System.String.Empty, cIznos, System.String.Empty, System.String.Empty, My.Resources.UKUPAN_IZNOS.PadRight(20, " "c), False)
            Exit Sub

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA3 & vbCrLf & vbCrLf & ex.Message, My.Resources.FUNK_MALA_PORCIJA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Opens the cash in and out dialog modally, so the till waits until it closes.
    ''' </summary>
    Private Sub FunkUplataIsplata()
        frmUplateIsplate.ShowDialog()

    End Sub
    ''' <summary>
    ''' Prints the order for the current table. It fills the shared fields myStol, myBrojNarudzbe,
    ''' myKopija and myImeOperatera before any print call.
    ''' </summary>
    Private Sub FunkIspisNarudzbe()

        myStol = lblStol.Text
        myBrojNarudzbe = lblNarudzba.Text
        myKopija = False
        myImeOperatera = myName
        Dim nBrojPrimjerakaNarudzbe As Integer
        Dim cSlijed As String
        Dim RS As DataTable
        Dim i As Integer

        ' With this setting no course (Tanjur) choice is asked, and after printing the form closes
        ' for the next screen.
        If GetSetting(myEXEname, "Param", "NePrikazujSlijedoveKodRucneNar", "0") = "1" Then

            Try

                nBrojPrimjerakaNarudzbe = GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1")
                ' BrojPrimjerakaNarudzbe copies are printed; a value of 0 prints none. Only the
                ' first copy has myKopija False, and only the last call passes True as the third
                ' argument.
                For k As Integer = 1 To nBrojPrimjerakaNarudzbe
                    If k > 1 Then
                        myKopija = True
                    Else
                        myKopija = False
                    End If
                    If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                        If k = nBrojPrimjerakaNarudzbe Then
                            PrintNarudzbeRAW(0, 0, True, True, False)
                        Else
                            PrintNarudzbeRAW(0, 0, False, True, False)
                        End If
                    Else
                        If k = nBrojPrimjerakaNarudzbe Then
                            PrintNarudzbe(myMT, myKasa, myStol, 0, True, True, "", False)
                        Else
                            PrintNarudzbe(myMT, myKasa, myStol, 0, False, True, "", False)
                        End If
                    End If
                Next k

                myKopija = False

                ' The next screen is the login, the graphic table plan, or the table list, checked
                ' in that order.
                If GetSetting(myEXEname, "Param", "PrijavaNakonSvakeNarudzbe", "0") = "1" Then
                    frmLoginUGO.Show()
                    Me.Close()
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

            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA3 & vbCrLf & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try

        Else
            ' Lists the distinct courses among unprinted lines that have a printer set.
            cSlijed = ""
            RS = SelectResult("select Tanjur from Narudzbe where MT=" & myMT &
                                                 " and Kasa=" & myKasa &
                                                 " and Stol=" & myStol &
                                                 " and Ispisano = 0 and Printer <> 0 group by tanjur", False, Nothing)

            ' The course picker appears only when there are at least two courses; with one course
            ' or none, cSlijed stays empty.
            If RS.Rows.Count > 1 Then
                cSlijed = frmFindSlijed.FindSlijed()
                ' An empty choice ends without printing unless DozvoljeniSvislijedoviRucneNarudzbe
                ' is set, and then printing goes on with the empty sequence.
                If cSlijed = "" Then
                    If GetSetting(myEXEname, "Param", "DozvoljeniSvislijedoviRucneNarudzbe", "0") = "0" Then
                        Exit Sub
                    Else
                        cSlijed = ""
                    End If
                End If
            End If

            ' The copy loop is the same as above, but cSlijed is passed to PrintNarudzbe. The RAW
            ' print does not take it.
            nBrojPrimjerakaNarudzbe = GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1")
            For i = 1 To nBrojPrimjerakaNarudzbe
                If i > 1 Then
                    myKopija = True
                Else
                    myKopija = False
                End If
                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    If i = nBrojPrimjerakaNarudzbe Then
                        PrintNarudzbeRAW(0, 0, True, True, False)
                    Else
                        PrintNarudzbeRAW(0, 0, False, True, False)
                    End If
                Else
                    If i = nBrojPrimjerakaNarudzbe Then
                        PrintNarudzbe(myMT, myKasa, myStol, 0, True, True, cSlijed, False)
                    Else
                        PrintNarudzbe(myMT, myKasa, myStol, 0, False, True, cSlijed, False)
                    End If
                End If
            Next i

            myKopija = False

            ' In this branch the form stays open and the table is reloaded.
            PrikažiStol(lblStol.Text, "", "", True, False, -1)
        End If

    End Sub
    ''' <summary>
    ''' Moves the table's order to a VIP table, optionally prints a confirmation, then leaves the
    ''' form like the order print does. An empty grid does nothing.
    ''' </summary>
    Private Sub FunkVipStol()
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub


        Dim SQL As String = ""
        Dim Q As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim VipStol As Integer = 0

        Try

            ' With option 249 the VIP table comes from the authorization dialog. Otherwise it is
            ' the VIPStol of the logged-in operator, myID.
            If read_opt(1, 249, False) = "1" Then
                VipStol = frmAutorizacijaInputVIPStol.Autorizacija()
            Else
                Dim RS As DataTable
                RS = SelectResult("select VIPStol from operateri where id=" & myID, False, Nothing)
                VipStol = RS.Rows(0)("VipStol")
                RS.Clear()
            End If


            ' A value of 0 means no VIP table is defined. A negative value ends the call without a
            ' message.
            If VipStol = 0 Then
                Poruka(My.Resources.DJELATNIK_NEMA_DEFINIRANI_VIP_)
                My.Application.DoEvents()
                Exit Sub
            ElseIf VipStol > 0 Then
                ' Moving a table onto itself is refused.
                If Convert.ToInt32(lblStol.Text) = VipStol Then
                    Poruka(My.Resources.ISTI_STOL)
                    My.Application.DoEvents()
                    Exit Sub
                End If

                ' If the move reports failure, nothing is printed and the form stays as it is.
                If PrebaciNarNaVIPStol(lblStol.Text, VipStol) = False Then Exit Sub


                ' RacuniRAWIspis "0" selects the Windows print; any other value selects the RAW
                ' print.
                If GetSetting(myEXEname, "Param", "IspisiPotvrduZaVIPStol", "0") = "1" Then
                    If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                        Ispis_VIPStolWIN(lblStol.Text, VipStol)
                    Else
                        Ispis_VIPStol(lblStol.Text, VipStol)
                    End If
                End If
            Else
                ' Reached only for a negative VipStol.
                Exit Sub
            End If


            ' Every exit path clears fnParking first. PrijavaSvakiRacun sends the user to the
            ' login.
            If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", "0") = "1" Then
                fnParking = False
                frmLoginUGO.Show()
                Me.Close()
            Else
                ' Without tables the form stays open and reloads the table without updating the
                ' customer screen.
                If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                    fnParking = False
                    Prikaz()
                    PrikažiStol(lblStol.Text, "", "", False, False, -1)
                Else
                    ' Otherwise the table plan or the table list opens, as after the order print.
                    If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then
                        fnParking = False
                        frmPlanStolova.Show()
                        Me.Close()
                    Else
                        fnParking = False
                        frmStol.lblDjelatnik.Text = myName
                        frmStol.Show()
                        Me.Close()
                    End If
                End If


            End If


        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_FUNKCIJA_VIP_STOL & vbCrLf & vbCrLf & ex.Message, My.Resources.VIP_STOL,
                           MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

    End Sub

End Class
