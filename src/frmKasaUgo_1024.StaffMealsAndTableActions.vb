' Partial form logic for the order screen handles six actions: booking staff consumption, opening
' the cash drawer, moving the order to another table, reprinting orders, handing the table to
' another cashier and entering a seat count. Staff consumption checks every grid row against
' per-article and per-group limits inside one database transaction held in the shared field
' mTransaction. After committing, it settles the table, prints the order and leaves the screen.
' The print routines read form-level state (myStol, myBrojNarudzbe, myKopija, myImeOperatera), so
' callers set that state before printing. The navigating actions show the next form first and then
' close this one.
Imports System.Data.SqlClient
Imports System.Math
Imports SmartPOS.modNarudzbe
Imports SmartPOS.modPCKasa
Imports SmartPOS.modPOSIspisi
Imports SmartPOS.modRawIspis2

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Books every grid row as staff consumption, then settles the table, prints the order and
    ''' navigates away. Any limit breach throws, which rolls back every row already updated and
    ''' leaves the user on this screen.
    ''' </summary>
    Private Sub FunkKonzumacijaPersonal()
        Dim cmd As New SqlCommand("", myConnection)
        Dim dt As DataTable = Nothing
        ' The transaction goes in a field rather than a local so that the Catch block can see it
        ' and roll it back.
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        cmd.Transaction = mTransaction

        Try

            For i = 0 To dgvKasaUgo.RowCount - 1
                ' Only the first matching limit row is used. An article with no limit row is
                ' skipped and keeps its normal price.
                dt = SelectResult("select konzumacije_personal.id_grupe, konzumacije_personal_grupe.kolicina dozvoljeno_grupe, id_artikla, dnevna_kolicina dozvoljeno_artikl, cijena, " &
                                  "konzumacije_personal_grupe.potroseno potroseno_grupe, konzumacije_personal.potroseno potroseno_artikl from konzumacije_personal inner join konzumacije_personal_grupe " &
                                  "on konzumacije_personal.id_grupe=konzumacije_personal_grupe.id_grupe where id_artikla = " & dgvKasaUgo.Rows(i).Cells("idartikla").Value, False, Nothing)

                If dt.Rows.Count > 0 Then
                    ' A group limit of zero means the article's own daily limit applies. Any other
                    ' value means the group total is checked instead.
                    If dt.Rows(0).Item("dozvoljeno_grupe") = 0 Then
                        ' For example, daily limit 4, already consumed 3, row quantity 2: 4 < 5,
                        ' so the row is rejected.
                        If dt.Rows(0).Item("dozvoljeno_artikl") < dt.Rows(0).Item("potroseno_artikl") + dgvKasaUgo.Rows(i).Cells("kolicina").Value Then
                            Throw New Exception("Nedozvoljena količina za osoblje !")
                        End If
                        ' One batch does three things: it sets the order line to the staff price,
                        ' adds the quantity to the article counter and adds it to the group
                        ' counter. The group counter grows even when only the article limit was
                        ' checked.
                        cmd.CommandText = "update narudzbe set cijena = @cijena where id = @id ; " &
                            "update konzumacije_personal set potroseno = potroseno + @kolicina where id_artikla = @idartikla; " &
                            "update konzumacije_personal_grupe set potroseno = potroseno + @kolicina where id_grupe = @idgrupe"
                        ' Clearing the parameters is required because the same command object is
                        ' reused for every row.
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@cijena", dt.Rows(0).Item("cijena"))
                        cmd.Parameters.AddWithValue("@id", CInt(dgvKasaUgo.Rows(i).Cells("id").Value))
                        cmd.Parameters.AddWithValue("@kolicina", CDec(dgvKasaUgo.Rows(i).Cells("kolicina").Value))
                        cmd.Parameters.AddWithValue("@idartikla", dgvKasaUgo.Rows(i).Cells("idartikla").Value)
                        cmd.Parameters.AddWithValue("@idgrupe", dt.Rows(0).Item("id_grupe"))
                        cmd.ExecuteNonQuery()
                    Else
                        ' For example, group limit 5, consumed 3, row quantity 3: 5 < 6 throws. A
                        ' quantity of 2 passes because the comparison is strict.
                        If dt.Rows(0).Item("dozvoljeno_grupe") < dt.Rows(0).Item("potroseno_grupe") + dgvKasaUgo.Rows(i).Cells("kolicina").Value Then
                            Throw New Exception("Nedozvoljena količina za osoblje !")
                        End If

                        cmd.CommandText = "update narudzbe set cijena = @cijena where id = @id ; " &
                            "update konzumacije_personal set potroseno = potroseno + @kolicina where id_artikla = @idartikla; " &
                            "update konzumacije_personal_grupe set potroseno = potroseno + @kolicina where id_grupe = @idgrupe"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@cijena", dt.Rows(0).Item("cijena"))
                        cmd.Parameters.AddWithValue("@id", CInt(dgvKasaUgo.Rows(i).Cells("id").Value))
                        cmd.Parameters.AddWithValue("@kolicina", CDec(dgvKasaUgo.Rows(i).Cells("kolicina").Value))
                        cmd.Parameters.AddWithValue("@idartikla", dgvKasaUgo.Rows(i).Cells("idartikla").Value)
                        cmd.Parameters.AddWithValue("@idgrupe", dt.Rows(0).Item("id_grupe"))
                        cmd.ExecuteNonQuery()

                    End If
                End If
            Next

            ' The field is cleared after Commit. Otherwise a later exception during settlement or
            ' printing would reach Rollback on a transaction that is already committed.
            mTransaction.Commit()
            mTransaction = Nothing


            ' Settlement runs only when update_kolicina_za_naplatu reports success. The staff
            ' bookings stay committed either way.
            If update_kolicina_za_naplatu() Then
                naplati_sve(0, CInt(lblStol.Text), "", False, False, Nothing, "", CInt(btn_podstol_all.Tag), myMT, myKasa, myID, "", "1", -1, 0L, False, Decimal.Zero, False, False)

            End If

            ' The copy count comes from the settings and defaults to 1. A value of 0 skips
            ' printing entirely.
            Dim n As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))


            For i = 1 To n
                ' The first print is the original and every later print is flagged as a copy. The
                ' third print argument is True only on the last pass.
                If i > 1 Then myKopija = True Else myKopija = False

                If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                    If i = n Then
                        PrintNarudzbeRAW(0, 0, True, False, False)

                    Else
                        PrintNarudzbeRAW(0, 0, False, False, False)


                    End If
                Else
                    If i = n Then
                        PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", False)


                    Else
                        PrintNarudzbe(myMT, myKasa, myStol, 0, False, False, "", False)


                    End If
                End If

            Next

            ' After printing, the next screen is chosen by settings in priority order: login after
            ' every receipt, then no-tables mode (reload this table), then the graphical table
            ' plan, then the plain table list.
            If GetSetting(myEXEname, "Param", "PrijavaSvakiRacun", "0") = "1" Then
                fnParking = False
                frmLoginUGO.Show()
                Me.Close()
            Else

                If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                    fnParking = False

                    Prikaz()
                    PrikažiStol(CInt(lblStol.Text), "", "", False, False, -1)

                Else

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
            ' The transaction is rolled back only while it is still open. Errors after the commit
            ' just show the message.
            If mTransaction IsNot Nothing Then
                mTransaction.Rollback()
            End If
            mTransaction = Nothing
            moj_msgbox(ex.Message, "Limit", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cash drawer after the permission check. Fiscal printer types 0 to 3 each have
    ''' their own routine. Any other type value does nothing.
    ''' </summary>
    Private Sub FunkLadica()

        LogoutTimer()
        If Not DozvolaOK(220, myID, True) Then Exit Sub

        ' The fiscal path is used only when fiscal mode is on and KasaPrebacena is False.
        ' Otherwise the printer's drawer escape sequence is sent as a raw POS print.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                FiskalniIspisLadica_0()
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                FiskalniIspisLadica_1()
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                FiskalniIspisLadica_2()
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                FiskalniIspisLadica_3()
            End If
        Else
            POSIspis(ESC2String(myPrinter.ESCLadica), False, "")
        End If


    End Sub
    ''' <summary>
    ''' Hands the current table number to a table-selection form and closes this screen. The move
    ''' itself happens in that form.
    ''' </summary>
    Private Sub FunkPremjestiNaDrugiStol()
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub
        If Not DozvolaOK(221, myID, True) Then Exit Sub
        Dim nStol As Integer
        nStol = Convert.ToInt32(lblStol.Text)
        ' In delivery mode the label holds the table number plus 100000, so it is subtracted. For
        ' example, 100012 becomes 12.
        If mDostava Then nStol = nStol - 100000

        If GetSetting(myEXEname, "Param", "GrafickiPrikazStolova", "0") = "1" Then

            ' Delivery orders always go to the selection form, even when the graphical plan is
            ' enabled. The nested check on mDostava is always True here, so the delivery label is
            ' shown.
            If mDostava Then
                frmPremjestajOdabir.lblStariStol.Text = nStol.ToString
                If mDostava Then
                    frmPremjestajOdabir.lblDostava.Visible = True

                Else
                    frmPremjestajOdabir.lblDostava.Visible = False

                End If
                frmPremjestajOdabir.Show()
                Me.Close()

            Else
                frmPlanStolova.lblStariStol.Text = nStol.ToString
                ' The "1" in lblPremjestaj puts the table plan into move mode instead of normal
                ' table opening.
                frmPlanStolova.lblPremjestaj.Text = "1"
                frmPlanStolova.Show()
                Me.Close()

            End If
        Else
            frmPremjestajOdabir.lblStariStol.Text = nStol.ToString
            If mDostava Then
                frmPremjestajOdabir.lblDostava.Visible = True

            Else
                frmPremjestajOdabir.lblDostava.Visible = False

            End If
            frmPremjestajOdabir.Show()
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Reprints orders. With no row selected, the user confirms and the whole table's order is
    ''' reprinted with order number 0 and the last print argument True. Otherwise only the order of
    ''' the first selected row is reprinted.
    ''' </summary>
    Private Sub FunkKopijaNarudzbe()
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub
        If Not DozvolaOK(222, myID, True) Then Exit Sub
        Dim Selected As Boolean = False
        For i = 0 To dgvKasaUgo.RowCount - 1
            If dgvKasaUgo.Rows(i).Selected = True Then
                Selected = True
                Exit For
            End If
        Next
        If Not Selected Then
            If moj_msgbox(My.Resources.ŽELITE_LI_ISPISATI_KOPIJU_NARU, My.Resources.KOPIJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub
            LogoutTimer()

            myStol = CInt(lblStol.Text)
            myBrojNarudzbe = 0
            myKopija = True
            myImeOperatera = myName
            If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                PrintNarudzbeRAW(0, 0, True, False, True)
            Else
                PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", True)

            End If
        Else
            LogoutTimer()

            myStol = CInt(lblStol.Text)
            ' The order number taken from the selected row tells the print routine which order to
            ' reprint.
            myBrojNarudzbe = CInt(dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value)
            myKopija = True
            myImeOperatera = myName
            If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                PrintNarudzbeRAW(0, 0, True, False, False)
            Else
                PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Passes the table's amount and number to the handover form, then closes this screen. An empty
    ''' grid leaves nothing to hand over, so the method exits early.
    ''' </summary>
    Private Sub FunkPredajStolDrugomBlagajniku()
        If dgvKasaUgo.Rows.Count = 0 Then Exit Sub



        If Not DozvolaOK(223, myID, True) Then Exit Sub

        frmPredajStol.lblIznos.Text = lblIznos.Text
        frmPredajStol.lblStol.Text = lblStol.Text
        frmPredajStol.Show()
        Me.Close()
    End Sub
    Private Sub FunkStolac()
        If Not DozvolaOK(224, myID, True) Then Exit Sub
        ' The value entered in the quantity dialog becomes the seat count shown in lblStolica.
        lblStolica.Text = frmKolicina.Num(False, My.Resources.STOLAC0, False, Decimal.Zero, False, True, False, -1L, Decimal.MinusOne, False)
    End Sub

End Class
