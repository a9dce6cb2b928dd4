' Closes or cancels an inter-warehouse transfer inside the caller's shared SQL transaction. It
' reads the transfer header, checks that the fiscal day is open, and for trade documents on the
' receiving side requires every article to have a last retail price at the Dopremno location. Any
' article without one is listed in a modal form and the function stops before writing anything.
' When the line price differs from that last price, it writes a price-change record
' (ZapisnikG/ZapisnikS). It then marks the header closed or cancelled and posts SrediKP entries
' for the transfer and for any record.
Imports System.Data.SqlClient

Partial Module modPCKasa

    ''' <summary>
    ''' Closes the transfer, or cancels it when Storno is set, inside the caller's mTransaction. It
    ''' returns False when an exception is caught or articles lack a price calculation. The other
    ''' early exits return True with nothing written: no header, fiscal day not open, no lines.
    ''' </summary>
    Public Function ZakljuciMedjuskladisnicu(ByVal mIDMedjuskl As Long, ByVal Storno As Boolean, ByVal TrgDok As Boolean, ByVal Konsignacija As Boolean) As Boolean
        Dim myComm As SqlCommand
        Dim mSQL As String
        Dim mIDZapisnikG As Long
        Dim mDatumZaklj As Date
        Dim dtZadnjaMpc As DataTable
        Dim mIznos As Decimal
        Dim mIznosVPC As Decimal
        Dim mIDZapisnika As Long
        Dim mZadnjiRB As Long
        Dim mZapis As Long
        Dim mOtp As Long
        Dim mDop As Long
        Dim mUlaz As Boolean
        Dim mZadnjiRBZapis As Long
        Dim mDataTable As DataTable
        Dim dt As DataTable
        Dim i1 As Integer
        Dim mZiro As Integer
        Dim mVrstaSkladista As String
        Dim myColumn As DataColumn
        Dim myColumn1 As DataColumn
        Dim myColumn2 As DataColumn

        mSQL = ""
        ' Every write in this function goes through this one command, so all of them join the
        ' caller's mTransaction. The text and parameters are replaced before each ExecuteNonQuery.
        myComm = New SqlClient.SqlCommand(mSQL, myConnection, mTransaction)
        mZiro = 0
        mDatumZaklj = ZBO_Datum(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) 'We use just for insurance
        mIDZapisnikG = 0
        mDataTable = Nothing
        mIznos = 0
        mIznosVPC = 0
        mZadnjiRBZapis = 0
        mIDZapisnika = 0
        mZadnjiRB = 1
        dtZadnjaMpc = Nothing

        Try
            ' The header supplies both locations, the direction flag Ulaz, the document number and
            ' the header date used later.
            mDataTable = SelectResult("Select Otpremno,Dopremno,Ulaz,RbMedjuskl,Datum,VrstaSkladista from MedjuSklG where ID=" & mIDMedjuskl, False, Nothing)
            If mDataTable.Rows.Count = 0 Then
                mDataTable = Nothing
                Return True
            Else
                mOtp = mDataTable.Rows(0).Item("Otpremno")
                mDop = mDataTable.Rows(0).Item("Dopremno")
                mUlaz = mDataTable.Rows(0).Item("Ulaz")
                mZapis = mDataTable.Rows(0).Item("RbMedjuskl")
                mVrstaSkladista = Trim(mDataTable.Rows(0).Item("VrstaSkladista"))
            End If


            ' The fiscal-day check uses Dopremno when Ulaz is set and Otpremno otherwise. A result
            ' equal to Nothing (zero for a numeric value) leaves the function before any write.
            If ZBO_Z(IIf(mUlaz, mDop, mOtp)) = Nothing Then
                Poruka(My.Resources.FISKALNI_DAN_NIJE_OTVOREN)
                Return True
            End If

            ' This value is stored later in the Z column of a price-change record header.
            mZiro = ZBO_Z(IIf(mUlaz, mDop, mOtp))
            ' This table collects the articles that have no last retail price. Its three column
            ' names must match those the grid is configured with below.
            dt = New DataTable("dtMS")
            myColumn = New DataColumn("EAN", GetType(String))
            myColumn1 = New DataColumn("Naziv", GetType(String))
            myColumn2 = New DataColumn("IDArtikla", GetType(Long))
            dt.Columns.Add(myColumn)
            dt.Columns.Add(myColumn1)
            dt.Columns.Add(myColumn2)

            If mUlaz Then
                mDatumZaklj = ZBO_Datum(mDop)
            Else
                mDatumZaklj = ZBO_Datum(mOtp)
            End If

            Dim mGodinaFiskalnogDana As Boolean = False
            ' The setting defaults to "1". The fiscal-day date is then used, and any other value
            ' switches to the header's own Datum.
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                mGodinaFiskalnogDana = True
            Else
                mGodinaFiskalnogDana = False
            End If

            ' A date string is joined with the current time of day, such as "<date> 14:05:09", and
            ' then converted back to Date using the current culture. IIf evaluates both branches,
            ' so the header row must still be in mDataTable at this point.
            mDatumZaklj = IIf(mGodinaFiskalnogDana, mDatumZaklj & " " & Format(Date.Now, "HH:mm:ss"), mDataTable.Rows(0).Item("Datum") & " " & Format(Date.Now, "HH:mm:ss"))


            If TrgDok Then
                If mUlaz Then
                    ' The last record number is taken per year of the closing date and per
                    ' Dopremno location. An empty result (DBNull) counts as 0, so the first record
                    ' gets number 1.
                    mDataTable = SelectResult("Select MAX(BrojZapisnika) as Zadnji from ZapisnikG where Godina=" & Year(mDatumZaklj) & " AND MT=" & mDop, False, Nothing)
                    If IsDBNull(mDataTable.Rows(0).Item("Zadnji")) Then
                        mZadnjiRBZapis = 0
                    Else
                        mZadnjiRBZapis = mDataTable.Rows(0).Item("Zadnji")
                    End If
                End If

                'Dobavi podatke koji su potrebni a koji postoje u skladištu
                mDataTable = SelectResult("SELECT MedjusklS.IDArtikla, SUM(MedjusklS.Kolicina) as Kolicina, MedjusklS.NC, MedjusklS.MarzaIznos, " & _
                     " MedjusklS.PDVID, MedjusklS.PDVStopa, MedjusklS.PDVIznos, MedjusklS.MPC, MedjusklS.Ambalaza, MedjusklS.EAN, Artikli.Naziv " & _
                     " FROM MedjusklS INNER JOIN  Artikli ON MedjusklS.IDArtikla = Artikli.ID " & _
                     " WHERE MedjusklS.IDGlave=" & mIDMedjuskl & " Group by MedjusklS.IDArtikla, MedjusklS.NC, MedjusklS.MarzaIznos, " & _
                     " MedjusklS.PDVID, MedjusklS.PDVStopa, MedjusklS.PDVIznos, MedjusklS.MPC, MedjusklS.Ambalaza, MedjusklS.EAN, Artikli.Naziv", False, Nothing)

                ' The grouped query sums Kolicina per article and price combination. The same
                ' article with two different prices therefore yields two rows, and it can also be
                ' listed twice in dt below.
                If mDataTable.Rows.Count = 0 Then
                    mDataTable = Nothing
                    Return True
                Else
                    If mUlaz Then
                        i1 = 0
                        If mDataTable.Rows.Count > 0 Then
                            ' The price check applies only to the receiving side. An article is
                            ' collected when ZadnjaMpcTRG returns no row or returns a DBNull MPC.
                            For x = 0 To mDataTable.Rows.Count - 1

                                dtZadnjaMpc = ZadnjaMpcTRG(mDop, mDatumZaklj, mDataTable.Rows(x).Item("IDArtikla"), Nothing)

                                If dtZadnjaMpc.Rows.Count = 0 Then
                                    With dt
                                        Dim row0 As DataRow
                                        row0 = dt.NewRow
                                        row0("EAN") = mDataTable.Rows(x).Item("EAN")
                                        row0("Naziv") = mDataTable.Rows(x).Item("Naziv")
                                        row0("IDArtikla") = mDataTable.Rows(x).Item("IDArtikla")
                                        dt.Rows.Add(row0)
                                        i1 = i1 + 1
                                    End With
                                Else
                                    ' The empty Then branch means an article that has a price
                                    ' needs nothing further here.
                                    If Not IsDBNull(dtZadnjaMpc.Rows(0).Item("MPC")) Then
                                    Else
                                        With dt
                                            Dim row0 As DataRow
                                            row0 = dt.NewRow
                                            row0("EAN") = mDataTable.Rows(x).Item("EAN")
                                            row0("Naziv") = mDataTable.Rows(x).Item("Naziv")
                                            row0("IDArtikla") = mDataTable.Rows(x).Item("IDArtikla")
                                            dt.Rows.Add(row0)
                                            i1 = i1 + 1
                                        End With
                                    End If
                                End If

                            Next
                        End If
                        ' If any article lacks a price, its list is shown in a modal dialog along
                        ' with the document's identifying data, and the function returns False. No
                        ' statement has been executed on myComm yet, so nothing is written.
                        If i1 > 0 Then
                            poruka_radim(True, "", "")
                            My.Application.DoEvents()
                            frmArtikliBezKalkulacije.dgvArtBezKalk.DataSource = dt

                            frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("EAN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("Naziv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("IDArtikla").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("EAN").Width = 120
                            frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("Naziv").Width = 340
                            frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("IDArtikla").Width = 100
                            frmArtikliBezKalkulacije.mVrstaDokMSBezKalk = My.Resources.MEĐUSKLADIŠNICA
                            frmArtikliBezKalkulacije.mBrDokBezKalk = mZapis
                            frmArtikliBezKalkulacije.mDopremnoBezKalk = mDop
                            frmArtikliBezKalkulacije.mOtpremnoBezKalk = mOtp
                            frmArtikliBezKalkulacije.mDatumDokBezKalk = mDatumZaklj
                            frmArtikliBezKalkulacije.ShowDialog()
                            Return False
                        End If
                    End If
                End If
            End If

            'Proveri da li za sve artikle postoji MPC
            For x = 0 To mDataTable.Rows.Count - 1 'Dobavi MPC iz KP
                ' The loop body acts only for receiving trade documents. For other cases
                ' mDataTable still holds whatever was last loaded, and the loop writes nothing.
                If TrgDok Then
                    If mUlaz Then
                        Dim mMPCNaceni, mMPCKalkulacije, mNCKalkulacije As Decimal
                        mMPCKalkulacije = 0
                        mMPCNaceni = 0
                        mNCKalkulacije = 0
                        ' Rows(0) and its MPC are known to exist here, because the check above
                        ' returned False whenever any article lacked them.
                        dtZadnjaMpc = ZadnjaMpcTRG(mDop, mDatumZaklj, mDataTable.Rows(x).Item("IDArtikla"), Nothing)
                        mMPCKalkulacije = mDataTable.Rows(x).Item("MPC")
                        mNCKalkulacije = mDataTable.Rows(x).Item("NC")

                        If IsDBNull(dtZadnjaMpc.Rows(0).Item("MPC")) Then
                            mMPCNaceni = 0
                        Else
                            mMPCNaceni = dtZadnjaMpc.Rows(0).Item("MPC")
                        End If


                        ' mIznosVPC is reused to hold the last NC found at Dopremno, and that
                        ' value is written to the NC column of the record line.
                        If IsDBNull(dtZadnjaMpc.Rows(0).Item("NC")) Then
                            mIznosVPC = 0
                        Else
                            mIznosVPC = dtZadnjaMpc.Rows(0).Item("NC")
                        End If

                        ' Only a difference between the line's MPC and the last retail price
                        ' produces a record line. If no article differs, no record header is
                        ' created and mIDZapisnika stays 0. This branch does not look at Storno.
                        If mMPCKalkulacije <> mMPCNaceni Then

                            ' The header is created once, on the first differing article, and
                            ' later lines reuse its ID.
                            If mIDZapisnika = 0 Then
                                Dim mGodinaIzDatZak As Integer
                                Dim mZakljBrojZap As Long

                                mGodinaIzDatZak = 1
                                Dim pom As String = mDop.ToString.PadLeft(5, "0"c)
                                Dim pom1 As String = Mid(CStr(Year(mDatumZaklj)), 3, 2).PadLeft(2, "0"c)
                                Dim pom2 As String = CStr(mGodinaIzDatZak)
                                Dim pom3 As Long = mZadnjiRBZapis + 1
                                ' The ID is built from the 5-digit location, the last two digits
                                ' of the year, a fixed "1" and a 10-digit sequence. For example,
                                ' Dopremno 12 and sequence 7 give "00012" & YY & "1" &
                                ' "0000000007", and CLng drops the leading zeros.
                                mZakljBrojZap = CLng(pom & pom1 & pom2 & pom3.ToString.PadLeft(10, "0"c))

                                ' IDENTITY_INSERT allows the computed ID to be stored explicitly.
                                ' DatumZaklj is set one second before mDatumZaklj, so the record's
                                ' timestamp precedes the transfer's own closing time.
                                mSQL = "SET IDENTITY_INSERT ZapisnikG ON; INSERT INTO ZapisnikG (ID, MT,Godina,BrojZapisnika,Datum,DokumentUzrokVrsta," & _
                                                                             "DokumentUzrokID,Zakljuceno,Storno,VrstaSkladista,UserOrg,DatumOrg,ExportZaklj,ExportStorno,Z,DatumZaklj,RealDatumZaklj,SmartCommStatus)" & _
                                                          " VALUES(" & mZakljBrojZap & "," & _
                                                                              mDop & "," & _
                                                                              Year(mDatumZaklj) & "," & _
                                                                              mZadnjiRBZapis + 1 & ",'" & _
                                                                              Format(mDatumZaklj, "yyyy-MM-dd") & "',1," & _
                                                                              mIDMedjuskl & ",1,0,'T',@UserOrg,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',0,0," & mZiro & ",'" & Format(mDatumZaklj.AddSeconds(-1), "yyyy-MM-dd HH:mm:ss") & "','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',1); SET IDENTITY_INSERT ZapisnikG OFF"

                                myComm.CommandText = mSQL
                                myComm.Parameters.Clear()
                                myComm.Parameters.AddWithValue("@UserOrg", myUserName & "")
                                myComm.ExecuteNonQuery()
                                ' From here on, a non-zero mIDZapisnika signals that a record
                                ' exists. The SrediKP step for the record and the choice of
                                ' success message both depend on it.
                                mIDZapisnika = mZakljBrojZap
                            End If

                            ' BrStavke counts up from 1 per written line. NovaMPC receives the
                            ' last price found at Dopremno, and StaraMPC receives the line's MPC.
                            ' Replace turns a culture decimal comma into a dot, so numbers parse
                            ' as SQL literals.
                            myComm.CommandText = "INSERT INTO ZapisnikS (IDZapisnika,BrStavke,IDArtikla,Zaliha,NC,FakturnaCijena,Rabat,RabatIznos," & _
                                                "PDVID,PDVStopa,PDVIznos,Ambalaza,NovaMPC,StaraMPC,EAN,StaraNC)" & _
                                " VALUES (" & mIDZapisnika & "," & _
                                            mZadnjiRB & "," & _
                                            mDataTable.Rows(x).Item("IDArtikla") & "," & _
                                            Replace(mDataTable.Rows(x).Item("Kolicina"), ",", ".") & "," & _
                                            Replace(mIznosVPC, ",", ".") & ",0,0,0," & _
                                            mDataTable.Rows(x).Item("PDVID") & "," & _
                                            Replace(mDataTable.Rows(x).Item("PDVStopa"), ",", ".") & "," & _
                                            Replace(mDataTable.Rows(x).Item("PDVIznos"), ",", ".") & "," & _
                                            Replace(mDataTable.Rows(x).Item("Ambalaza"), ",", ".") & "," & _
                                            Replace(mMPCNaceni, ",", ".") & "," & _
                                            Replace(mMPCKalkulacije, ",", ".") & _
                                            ",@EAN," & _
                                            Replace(mNCKalkulacije, ",", ".") & ")"
                            myComm.Parameters.Clear()
                            ' Appending "" turns a DBNull EAN into an empty string before it is
                            ' bound.
                            myComm.Parameters.AddWithValue("@EAN", CStr(mDataTable.Rows(x).Item("EAN") & ""))
                            myComm.ExecuteNonQuery()
                            mZadnjiRB = mZadnjiRB + 1
                        End If
                    End If
                End If

            Next

            ' The same header update serves both paths: the closing columns without Storno, and
            ' the cancellation columns with it. SmartCommStatus is 1 for the receiving side and 0
            ' for the sending side.
            If Not Storno Then
                mSQL = "Update MedjuSklG SET Zakljuceno=1,"
                mSQL = mSQL & IIf(mUlaz, "SmartCommStatus=1,", "SmartCommStatus=0,") & "DatumZaklj='" & Format(mDatumZaklj, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@User,RealDatumZaklj='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDMedjuskl
            Else
                mSQL = "Update MedjuSklG SET Storno=1,"
                mSQL = mSQL & IIf(mUlaz, "SmartCommStatus=1,", "SmartCommStatus=0,") & "DatumStorno='" & Format(mDatumZaklj, "yyyy-MM-dd HH:mm:ss") & "', UserStorno=@User,RealDatumStorno='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDMedjuskl
            End If

            myComm.CommandText = mSQL
            myComm.Parameters.Clear()
            ' The header's user comes from My.User.Name, while the record header used myUserName.
            myComm.Parameters.AddWithValue("@User", My.User.Name & "")
            myComm.ExecuteNonQuery()

            If TrgDok Then
                ' The amount is the transfer's total retail value, the sum of Kolicina × MPC over
                ' all its lines.
                dt = SelectResult("Select sum(kolicina*mpc) as Iznos from MedjuSklS where IDGlave=" & mIDMedjuskl, False, Nothing)
                If dt.Rows.Count = 0 Then
                    mIznos = 0
                Else
                    mIznos = dt.Rows(0).Item("Iznos")
                End If
                dt = Nothing

                If mUlaz Then
                    ' The receiving side posts a positive amount against Dopremno and the sending
                    ' side a negative amount against Otpremno. The document-type code passed (31/5
                    ' or 33/6) depends on Konsignacija.
                    SrediKP(mDop, Year(mDatumZaklj), mDatumZaklj, mZapis, CInt(IIf(Konsignacija, 31, 5)), mIDMedjuskl, mIznos, 0)
                Else
                    SrediKP(mOtp, Year(mDatumZaklj), mDatumZaklj, mZapis, CInt(IIf(Konsignacija, 33, 6)), mIDMedjuskl, -mIznos, 0)
                End If
            End If

            'Sredi KP za zapisnik VPC i MPC
            If TrgDok Then
                If mUlaz And mIDZapisnika <> 0 Then
                    ' The record's value is the sum of Zaliha × (NovaMPC − StaraMPC) over its
                    ' lines. For example, 10 units with NovaMPC 5.50 and StaraMPC 5.00 give 5.00.
                    dt = SelectResult("Select sum(Zaliha*(NovaMPC-StaraMPC)) as Iznos from ZapisnikS where IDZapisnika=" & mIDZapisnika, False, Nothing)
                    If dt.Rows.Count = 0 Then
                        Exit Function
                    End If
                    mIznos = dt.Rows(0).Item("Iznos")
                    dt = Nothing
                    ' The year, date and number are read back from the stored header, so the
                    ' posting uses the date that is one second earlier, not mDatumZaklj.
                    dt = SelectResult("Select * from ZapisnikG where id=" & mIDZapisnika, False, Nothing)
                    Dim mGodinaZap As Integer
                    Dim mDatPrimKalkul As Date
                    Dim mBrPrimKalkul As Long
                    If dt.Rows.Count > 0 Then
                        mGodinaZap = dt.Rows(0).Item("Godina")
                        mDatPrimKalkul = dt.Rows(0).Item("DatumZaklj")
                        mBrPrimKalkul = dt.Rows(0).Item("BrojZapisnika")
                        SrediKP(mDop, mGodinaZap, mDatPrimKalkul, mBrPrimKalkul, 9, mIDZapisnika, mIznos, 0)
                    End If
                    dt = Nothing
                End If
            End If

            ' There are two message variants each for closing and for cancellation, chosen by
            ' whether a price-change record was written.
            If Not Storno Then
                If mIDZapisnika <> 0 Then
                    Poruka(My.Resources.MEĐUSKLADIŠNICA_USPJEŠNO_ZAKLJ)
                Else
                    Poruka(My.Resources.MEĐUSKLADIŠNICA_USPJEŠNO_ZAKLJ0)
                End If

                My.Application.DoEvents()
            Else
                If mIDZapisnika <> 0 Then
                    Poruka(My.Resources.MEĐUSKLADIŠNICA_USPJEŠNO_STORN)
                Else
                    Poruka(My.Resources.MEĐUSKLADIŠNICA_USPJEŠNO_STORN0)
                End If

                My.Application.DoEvents()
            End If

            dt = Nothing
            Return True

        Catch ex As Exception
            ' poruka_radim is called only when a pnl_radim form is open.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If

            If Not Storno Then
                moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_MEĐUSKLADIŠNICE,
                           MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(ex.Message, My.Resources.STORNO_MEĐUSKLADIŠNICE,
                           MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            ' This function does not roll back mTransaction. Any statements already executed stay
            ' in it for the caller to deal with.
            Return False
        End Try

    End Function

End Module
