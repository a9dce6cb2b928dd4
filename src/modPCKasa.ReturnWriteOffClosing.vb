' Closes or cancels return documents (PovratG/PovratS) and write-off documents (OtpisG/OtpisS)
' through the shared myConnection and mTransaction. Both functions take the same path. They read
' the header and derive a booking date from either the location's last fiscal date or the header
' date, plus the current clock time. When TrgDok is set, they check that every article has a
' retail price through ZadnjaMpcTRG. They then flag the header as closed or cancelled and book the
' lines' retail value through SrediKP, with a sign and code that depend on the operation.
' Exceptions are shown in a message box and turned into a False result, so callers see failure
' only through the Boolean.
Partial Module modPCKasa
    ''' <summary>
    ''' Closes (Storno False) or cancels (Storno True) one return document. TrgDok turns on the
    ''' missing-price check and the cash-register correction. Konsignacija only changes the
    ''' correction codes. Returns False if the header is missing, an article lacks a retail price or
    ''' anything throws, True otherwise.
    ''' </summary>
    Public Function ZakljuciPovrat(ByVal mIDPovrata As Long, ByVal Storno As Boolean, ByVal TrgDok As Boolean, ByVal Konsignacija As Boolean) As Boolean
        Dim mTSQL As String = ""
        ' The command is bound to the module's connection and pending transaction now, but its
        ' text is filled in only just before the header update.
        Dim myCommand As New SqlClient.SqlCommand(mTSQL, myConnection, mTransaction)
        Dim mZadnjeKupDob As Boolean
        Dim mDatum As Date
        Dim mMT As Integer = 0
        Dim mZadnjeFiskal As Date
        Dim mBrojPovrata As Long = 0
        Dim myDataTable As DataTable = Nothing
        Dim mIznosKP As Decimal = 0
        Dim mZBKorekt As Decimal = 0
        Dim mBrojOtpremnice As Long = 0
        Dim mZBKorekt1 As DataTable
        Dim mZBKorekt2 As DataTable
        Try
            ' An unknown ID returns False silently, with no message box, unlike failures caught by
            ' the handler below.
            myDataTable = SelectResult("select MT,PartnerID,Datum,BrojPovrata from PovratG where ID=" & mIDPovrata, False, Nothing)
            If myDataTable.Rows.Count = 0 Then
                Return False
            End If
            mMT = myDataTable.Rows(0)("MT")
            mBrojOtpremnice = myDataTable.Rows(0)("PartnerID")
            mBrojPovrata = myDataTable.Rows(0)("BrojPovrata")
            ' ZBO_Datum is called even when the fiscal-day setting is off and its result goes
            ' unused.
            mZadnjeFiskal = ZBO_Datum(mMT)

            mZadnjeKupDob = False
            ' A missing registry value defaults to "1", so the fiscal date is used unless the
            ' setting holds something else.
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                mZadnjeKupDob = True
            Else
                mZadnjeKupDob = False
            End If

            ' The date and the current time are joined as text and converted back to Date, so
            ' parsing follows the current culture. A chosen date plus a clock of 14:07:22 gives
            ' that date at 14:07:22. This mDatum feeds ZadnjaMpcTRG, the missing-price form and
            ' DatumZaklj or DatumStorno.
            mDatum = IIf(mZadnjeKupDob = True, mZadnjeFiskal & " " & Format(Date.Now, "HH:mm:ss"), myDataTable.Rows(0)("Datum") & " " & Format(Date.Now, "HH:mm:ss"))

            ' For this one mOIBKorisnika value the empty branch skips the whole price check, so
            ' the document proceeds even with missing prices.
            If mOIBKorisnika = "05873359168" Then
            Else

                If TrgDok = True Then
                    ' Grouping also runs over every price column, so an article entered at two
                    ' different MPC values gives two rows and can appear twice in the
                    ' missing-price list.
                    myDataTable = SelectResult("SELECT PovratS.IDArtikla, SUM(PovratS.Kolicina) as Kolicina, PovratS.NC, PovratS.MarzaIznos, PovratS.PDVID, PovratS.PDVStopa, PovratS.PDVIznos, PovratS.MPC, PovratS.Ambalaza, PovratS.EAN, Artikli.Naziv FROM PovratS inner join Artikli on Artikli.ID = PovratS.IDArtikla WHERE PovratS.IDGlave =" & mIDPovrata & " Group by PovratS.IDArtikla, PovratS.NC, PovratS.MarzaIznos, PovratS.PDVID, PovratS.PDVStopa, PovratS.PDVIznos, PovratS.MPC, PovratS.Ambalaza, PovratS.EAN, Artikli.Naziv", False, Nothing)
                    Dim dt As DataTable = Nothing
                    ' dt2 collects articles with no usable retail price and becomes the data
                    ' source of the missing-price grid.
                    Dim dt2 As New DataTable("dtMS")
                    Dim dc1 As New DataColumn("EAN", GetType(String))
                    Dim dc2 As New DataColumn("Naziv", GetType(String))
                    Dim dc3 As New DataColumn("IDArtikla", GetType(Long))
                    dt2.Columns.Add(dc1)
                    dt2.Columns.Add(dc2)
                    dt2.Columns.Add(dc3)
                    ' No lines, or only lines whose article is absent from Artikli because of the
                    ' inner join, returns True before the header update. The document is then
                    ' neither closed nor cancelled, no correction is booked and no success message
                    ' appears.
                    If myDataTable.Rows.Count = 0 Then
                        myDataTable = Nothing
                        Return True
                    End If
                    Dim mBrojBezCijene As Integer = 0
                    If myDataTable.Rows.Count > 0 Then
                        For i As Integer = 0 To myDataTable.Rows.Count - 1
                            ' An empty result and a DBNull MPC are handled identically: both add
                            ' the article to dt2 and raise the count.
                            dt = ZadnjaMpcTRG(mMT, mDatum, myDataTable.Rows(i)("IDArtikla"), Nothing)
                            If dt.Rows.Count = 0 Then
                                Dim DR As DataRow = dt2.NewRow
                                DR("EAN") = myDataTable.Rows(i)("EAN")
                                DR("Naziv") = myDataTable.Rows(i)("Naziv")
                                DR("IDArtikla") = myDataTable.Rows(i)("IDArtikla")
                                dt2.Rows.Add(DR)
                                mBrojBezCijene = mBrojBezCijene + 1
                            Else
                                If IsDBNull(dt.Rows(0)("MPC")) = True Then
                                    Dim DR As DataRow = dt2.NewRow
                                    DR("EAN") = myDataTable.Rows(i)("EAN")
                                    DR("Naziv") = myDataTable.Rows(i)("Naziv")
                                    DR("IDArtikla") = myDataTable.Rows(i)("IDArtikla")
                                    dt2.Rows.Add(DR)
                                    mBrojBezCijene = mBrojBezCijene + 1
                                End If
                            End If
                        Next
                    End If
                    ' If even one article lacks a price, the list is shown and the function
                    ' returns False. The header stays unchanged and no correction is booked.
                    If mBrojBezCijene > 0 Then
                        ' Same call the error handler makes when a pnl_radim form is open.
                        poruka_radim(True, "", "")
                        My.Application.DoEvents()
                        With frmArtikliBezKalkulacije
                            .dgvArtBezKalk.DataSource = dt2
                            .dgvArtBezKalk.Columns("EAN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .dgvArtBezKalk.Columns("Naziv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .dgvArtBezKalk.Columns("IDArtikla").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .dgvArtBezKalk.Columns("EAN").Width = 120
                            .dgvArtBezKalk.Columns("Naziv").Width = 340
                            .dgvArtBezKalk.Columns("IDArtikla").Width = 100
                            .mVrstaDokMSBezKalk = My.Resources.POVRAT
                            .mBrDokBezKalk = mBrojPovrata
                            .mDopremnoBezKalk = mMT
                            .mOtpremnoBezKalk = mMT
                            .mDatumDokBezKalk = mDatum
                            ' ShowDialog blocks until the user closes the list, and the function
                            ' then returns False whatever was done there.
                            .ShowDialog()
                        End With
                        Return False
                    End If
                End If
            End If
            ' Both branches set SmartCommStatus=1 and store mDatum as the booking time apart from
            ' the real clock time. Only the flag, date and user columns differ.
            If Storno = False Then
                mTSQL = "Update PovratG SET Zakljuceno=1,SmartCommStatus=1,DatumZaklj='" & Format(mDatum, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserName,RealDatumZaklj='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDPovrata
            Else
                mTSQL = "Update PovratG SET Storno=1,SmartCommStatus=1,DatumStorno='" & Format(mDatum, "yyyy-MM-dd HH:mm:ss") & "', UserStorno=@UserName,RealDatumStorno='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDPovrata
            End If
            myCommand.CommandText = mTSQL
            myCommand.Parameters.AddWithValue("@UserName", My.User.Name)
            ' The header update precedes the correction, so if a later step throws, the error box
            ' appears while this update remains in mTransaction. Its fate rests with whoever ends
            ' that transaction.
            myCommand.ExecuteNonQuery()

            If TrgDok = True Then
                If Storno = False Then
                    ' The header is re-read after the update, so DatumZaklj already holds the
                    ' value just written.
                    mZBKorekt1 = SelectResult("Select MT,Godina,DatumZaklj,BrojPovrata from PovratG where ID=" & mIDPovrata, False, Nothing)
                    If mZBKorekt1.Rows.Count > 0 Then
                        ' Value is quantity times MPC summed over every ungrouped line. For
                        ' example, 2 at 5.00 plus 1 at 3.50 gives 13.50.
                        mZBKorekt2 = SelectResult("Select sum(kolicina*mpc) as Iznos from PovratS where IDGlave=" & mIDPovrata, False, Nothing)
                        ' A NULL sum, from no lines or all MPC NULL, skips SrediKP entirely, so no
                        ' zero correction is booked.
                        If mZBKorekt2.Rows.Count = 0 OrElse IsDBNull(mZBKorekt2.Rows(0)("Iznos")) Then
                            mIznosKP = 0
                        Else
                            mIznosKP = mZBKorekt2.Rows(0)("Iznos")
                            ' Closing books the negative value under code 4, or 35 for
                            ' consignment, so 13.50 becomes -13.50.
                            SrediKP(mZBKorekt1.Rows(0)("MT"), mZBKorekt1.Rows(0)("Godina"), mZBKorekt1.Rows(0)("DatumZaklj"), mZBKorekt1.Rows(0)("BrojPovrata"), IIf(Konsignacija = True, 35, 4), mIDPovrata, -mIznosKP, 0)
                        End If
                    End If
                Else
                    ' The cancel path also passes DatumZaklj, the closing date, not DatumStorno.
                    mZBKorekt1 = SelectResult("Select MT,Godina,DatumZaklj,BrojPovrata from PovratG where ID=" & mIDPovrata, False, Nothing)
                    If mZBKorekt1.Rows.Count > 0 Then
                        mZBKorekt2 = SelectResult("Select sum(kolicina*mpc) as Iznos from PovratS where IDGlave=" & mIDPovrata, False, Nothing)
                        If mZBKorekt2.Rows.Count = 0 OrElse IsDBNull(mZBKorekt2.Rows(0)("Iznos")) Then
                            mIznosKP = 0
                        Else
                            mIznosKP = mZBKorekt2.Rows(0)("Iznos")
                            ' Cancelling books the positive value under code 14, or 36 for
                            ' consignment. With unchanged lines, closing then cancelling offsets
                            ' to zero.
                            SrediKP(mZBKorekt1.Rows(0)("MT"), mZBKorekt1.Rows(0)("Godina"), mZBKorekt1.Rows(0)("DatumZaklj"), mZBKorekt1.Rows(0)("BrojPovrata"), IIf(Konsignacija = True, 36, 14), mIDPovrata, mIznosKP, 0)
                        End If
                    End If
                End If
            End If

            If Storno = False Then
                ' Reached only after the update and any correction have completed without
                ' throwing.
                Poruka(My.Resources.POVRAT_USPJEŠNO_ZAKLJUČEN)
                My.Application.DoEvents()
            Else
                Poruka(My.Resources.POVRAT_USPJEŠNO_STORNIRAN)
                My.Application.DoEvents()
            End If

            myDataTable = Nothing
            mZBKorekt1 = Nothing
            mZBKorekt2 = Nothing

            ZakljuciPovrat = True
        Catch ex As Exception

            ' poruka_radim is called only if a pnl_radim form is open, so an error raised before
            ' the panel appears skips it.
            If (From pnl As pnl_radim In Application.OpenForms.OfType(Of pnl_radim)()).Any Then
                poruka_radim(True, "", "")
            End If

            If Storno = False Then
                ' The caption names the failed operation, and the text is the exception's own
                ' message.
                moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_POVRATA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(ex.Message, My.Resources.STORNO_POVRATA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            ZakljuciPovrat = False
        End Try
    End Function
    ''' <summary>
    ''' Write-off counterpart of ZakljuciPovrat with the same date rule, price check, header update
    ''' and error handling. It has no consignment switch: corrections use fixed code 3 on closing
    ''' and 13 on cancelling. It returns False for a missing header, a missing price or any
    ''' exception, and True otherwise.
    ''' </summary>
    Public Function ZakljuciOtpis(ByVal mIDOtpisa As Long, ByVal Storno As Boolean, ByVal TrgDok As Boolean) As Boolean
        Dim mTSQL As String = ""
        Dim myCommand As New SqlClient.SqlCommand(mTSQL, myConnection, mTransaction)
        Dim mZadnjeKupDob As Boolean
        Dim mDatum As Date
        Dim mMT As Integer = 0
        Dim mZadnjeFiskal As Date
        Dim mBrojOtpisa As Long = 0
        Dim myDataTable As DataTable = Nothing
        Dim mIznosKP As Decimal = 0
        Dim mZBKorekt As Decimal = 0
        Dim mZBKorekt1 As DataTable
        Dim mZBKorekt2 As DataTable
        Try
            ' Only location, date and number are read; there is no partner column as in the return
            ' header.
            myDataTable = SelectResult("select MT,Datum,BrojOtpisa from OtpisG where ID=" & mIDOtpisa, False, Nothing)
            If myDataTable.Rows.Count = 0 Then
                Return False
            End If
            mMT = myDataTable.Rows(0)("MT")
            mBrojOtpisa = myDataTable.Rows(0)("BrojOtpisa")
            mZadnjeFiskal = ZBO_Datum(mMT)

            mZadnjeKupDob = False
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                mZadnjeKupDob = True
            Else
                mZadnjeKupDob = False
            End If

            mDatum = IIf(mZadnjeKupDob = True, mZadnjeFiskal & " " & Format(Date.Now, "HH:mm:ss"), myDataTable.Rows(0)("Datum") & " " & Format(Date.Now, "HH:mm:ss"))

            ' The same fixed mOIBKorisnika value bypasses the price check here too.
            If mOIBKorisnika = "05873359168" Then
            Else

                If TrgDok = True Then
                    ' As with returns, grouping over price columns can list one article more than
                    ' once.
                    myDataTable = SelectResult("SELECT OtpisS.IDArtikla, SUM(OtpisS.Kolicina) as Kolicina, OtpisS.NC, OtpisS.MarzaIznos, OtpisS.PDVID, OtpisS.PDVStopa, OtpisS.PDVIznos, OtpisS.MPC, OtpisS.Ambalaza, OtpisS.EAN, Artikli.Naziv FROM OtpisS inner join Artikli on Artikli.ID = OtpisS.IDArtikla WHERE OtpisS.IDGlave =" & mIDOtpisa & " Group by OtpisS.IDArtikla, OtpisS.NC, OtpisS.MarzaIznos, OtpisS.PDVID, OtpisS.PDVStopa, OtpisS.PDVIznos, OtpisS.MPC, OtpisS.Ambalaza, OtpisS.EAN, Artikli.Naziv", False, Nothing)
                    Dim dt As DataTable = Nothing
                    Dim dt2 As New DataTable("dtMS")
                    Dim dc1 As New DataColumn("EAN", GetType(String))
                    Dim dc2 As New DataColumn("Naziv", GetType(String))
                    Dim dc3 As New DataColumn("IDArtikla", GetType(Long))
                    dt2.Columns.Add(dc1)
                    dt2.Columns.Add(dc2)
                    dt2.Columns.Add(dc3)
                    ' A write-off without matching lines returns True before OtpisG is touched, so
                    ' it stays open and nothing is booked.
                    If myDataTable.Rows.Count = 0 Then
                        myDataTable = Nothing
                        Return True
                    End If
                    Dim mBrojBezCijene As Integer = 0
                    If myDataTable.Rows.Count > 0 Then
                        For i As Integer = 0 To myDataTable.Rows.Count - 1
                            ' An empty lookup and a DBNull MPC both count as missing prices.
                            dt = ZadnjaMpcTRG(mMT, mDatum, myDataTable.Rows(i)("IDArtikla"), Nothing)
                            If dt.Rows.Count = 0 Then
                                Dim DR As DataRow = dt2.NewRow
                                DR("EAN") = myDataTable.Rows(i)("EAN")
                                DR("Naziv") = myDataTable.Rows(i)("Naziv")
                                DR("IDArtikla") = myDataTable.Rows(i)("IDArtikla")
                                dt2.Rows.Add(DR)
                                mBrojBezCijene = mBrojBezCijene + 1
                            Else
                                If IsDBNull(dt.Rows(0)("MPC")) = True Then
                                    Dim DR As DataRow = dt2.NewRow
                                    DR("EAN") = myDataTable.Rows(i)("EAN")
                                    DR("Naziv") = myDataTable.Rows(i)("Naziv")
                                    DR("IDArtikla") = myDataTable.Rows(i)("IDArtikla")
                                    dt2.Rows.Add(DR)
                                    mBrojBezCijene = mBrojBezCijene + 1
                                End If
                            End If
                        Next
                    End If
                    ' As with returns, any article without a price leaves the write-off unchanged
                    ' and returns False.
                    If mBrojBezCijene > 0 Then
                        poruka_radim(True, "", "")
                        My.Application.DoEvents()
                        With frmArtikliBezKalkulacije
                            .dgvArtBezKalk.DataSource = dt2
                            .dgvArtBezKalk.Columns("EAN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .dgvArtBezKalk.Columns("Naziv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .dgvArtBezKalk.Columns("IDArtikla").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .dgvArtBezKalk.Columns("EAN").Width = 120
                            .dgvArtBezKalk.Columns("Naziv").Width = 340
                            .dgvArtBezKalk.Columns("IDArtikla").Width = 100
                            .mVrstaDokMSBezKalk = My.Resources.OTPIS
                            .mBrDokBezKalk = mBrojOtpisa
                            .mDopremnoBezKalk = mMT
                            .mOtpremnoBezKalk = mMT
                            .mDatumDokBezKalk = mDatum
                            .ShowDialog()
                        End With
                        Return False
                    End If
                End If
            End If
            ' Closing and cancelling write different flag, date and user columns but share
            ' SmartCommStatus=1 and the booking time mDatum.
            If Storno = False Then
                mTSQL = "Update OtpisG SET Zakljuceno=1,SmartCommStatus=1,DatumZaklj='" & Format(mDatum, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserName,RealDatumZaklj='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDOtpisa
            Else
                mTSQL = "Update OtpisG SET Storno=1,SmartCommStatus=1,DatumStorno='" & Format(mDatum, "yyyy-MM-dd HH:mm:ss") & "', UserStorno=@UserName,RealDatumStorno='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDOtpisa
            End If
            myCommand.CommandText = mTSQL
            myCommand.Parameters.AddWithValue("@UserName", My.User.Name)
            ' Any later failure still shows the error box while this update remains inside
            ' mTransaction.
            myCommand.ExecuteNonQuery()

            If TrgDok = True Then
                If Storno = False Then
                    mZBKorekt1 = SelectResult("Select MT,Godina,DatumZaklj,BrojOtpisa from OtpisG where ID=" & mIDOtpisa, False, Nothing)
                    If mZBKorekt1.Rows.Count > 0 Then
                        ' Same ungrouped quantity-times-MPC sum. For example, 4 at 2.25 gives
                        ' 9.00.
                        mZBKorekt2 = SelectResult("Select sum(kolicina*mpc) as Iznos from OtpisS where IDGlave=" & mIDOtpisa, False, Nothing)
                        ' A NULL sum skips SrediKP, so an all-NULL-price write-off books no
                        ' correction.
                        If mZBKorekt2.Rows.Count = 0 OrElse IsDBNull(mZBKorekt2.Rows(0)("Iznos")) Then
                            mIznosKP = 0
                        Else
                            mIznosKP = mZBKorekt2.Rows(0)("Iznos")
                            ' Closing books -9.00 in the example under code 3.
                            SrediKP(mZBKorekt1.Rows(0)("MT"), mZBKorekt1.Rows(0)("Godina"), mZBKorekt1.Rows(0)("DatumZaklj"), mZBKorekt1.Rows(0)("BrojOtpisa"), 3, mIDOtpisa, -mIznosKP, 0)
                        End If
                    End If
                Else
                    ' DatumZaklj, not DatumStorno, is passed on cancellation.
                    mZBKorekt1 = SelectResult("Select MT,Godina,DatumZaklj,BrojOtpisa from OtpisG where ID=" & mIDOtpisa, False, Nothing)
                    If mZBKorekt1.Rows.Count > 0 Then
                        mZBKorekt2 = SelectResult("Select sum(kolicina*mpc) as Iznos from OtpisS where IDGlave=" & mIDOtpisa, False, Nothing)
                        If mZBKorekt2.Rows.Count = 0 OrElse IsDBNull(mZBKorekt2.Rows(0)("Iznos")) Then
                            mIznosKP = 0
                        Else
                            mIznosKP = mZBKorekt2.Rows(0)("Iznos")
                            ' Cancelling books +9.00 under code 13, offsetting the closing entry
                            ' when the lines are unchanged.
                            SrediKP(mZBKorekt1.Rows(0)("MT"), mZBKorekt1.Rows(0)("Godina"), mZBKorekt1.Rows(0)("DatumZaklj"), mZBKorekt1.Rows(0)("BrojOtpisa"), 13, mIDOtpisa, mIznosKP, 0)
                        End If
                    End If
                End If
            End If

            If Storno = False Then
                ' Shown only after the update and any correction finished without an exception.
                Poruka(My.Resources.OTPIS_USPJEŠNO_ZAKLJUČEN)
                My.Application.DoEvents()
            Else
                Poruka(My.Resources.OTPIS_USPJEŠNO_STORNIRAN)
                My.Application.DoEvents()
            End If

            myDataTable = Nothing
            mZBKorekt1 = Nothing
            mZBKorekt2 = Nothing

            ZakljuciOtpis = True
        Catch ex As Exception

            ' Guarded so poruka_radim runs only while a pnl_radim form is open.
            If (From pnl As pnl_radim In Application.OpenForms.OfType(Of pnl_radim)()).Any Then
                poruka_radim(True, "", "")
            End If

            If Storno = False Then
                moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_OTPISA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(ex.Message, My.Resources.STORNO_OTPISA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            ' The caller gets False with no exception propagated; the message box is the only
            ' report of the cause.
            ZakljuciOtpis = False
        End Try
    End Function

End Module
