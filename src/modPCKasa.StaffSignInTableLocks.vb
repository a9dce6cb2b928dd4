' Records staff sign-in and sign-out rows, increments per-site counters, takes and releases table
' locks, and splits a line amount into base, VAT and other-tax parts. The database methods build
' SQL text from the MT and BrKase settings. They run it through a SqlCommand bound to the shared
' myConnection and mTransaction, so each statement joins whatever transaction is open there. Table
' locks live in StolLock and are mirrored in myZalokaniStol: ZalokajStol sets it, OdlokajStol
' resets it to -1, and StolZalokan only checks whether a lock row exists. The database Subs show
' failures in a message box instead of throwing, while StolZalokan and the price function turn
' errors into False or Nothing.
Imports System.Runtime.InteropServices


Imports System.Data.SqlClient
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.ServiceModel.Channels
Imports System.Threading
Imports System.IO.Compression
Imports System.Xml.XPath
Imports Tring.Fiscal

Partial Module modPCKasa


    ''' <summary>
    ''' Opens or closes a staff work session in PrijavaOdjavaDjelatnika, where an Odjava of
    ''' 1900-01-01 marks a session that is still open. Prijavi True inserts a new open row. False
    ''' stamps Odjava on the open row, using either the server's current time or, with
    ''' OdjaviSaZadnjimRacunom, the given last-receipt time plus five minutes.
    ''' </summary>
    Public Sub PrijaviOdjaviDjelatnika(IDOper As Long, Prijavi As Boolean, Optional OdjaviSaZadnjimRacunom As Boolean = False, Optional DatumZadnjegRacuna As Date = #12:00:00 AM#)
        Dim PrijavaOdjava, SQLstring As String
        Dim myCommand As SqlClient.SqlCommand
        Dim ID As Int64

        PrijavaOdjava = ""
        ' A CommandTimeout of 0 means no time limit, so a blocked statement waits instead of
        ' failing.
        myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCommand.CommandTimeout = 0
        Try
            If Prijavi Then
                ' The row key is the local time formatted as a 17-digit yyyyMMddHHmmssfff number,
                ' converted implicitly from the formatted string to Int64.
                ID = Format(Date.Now, "yyyyMMddHHmmssfff")

                ' The insert is guarded by "if not exists" on the same operator and myMT with an
                ' open Odjava. Signing in a second time therefore leaves the first open session
                ' untouched and adds no row.
                SQLstring = "if not exists(select * from PrijavaOdjavaDjelatnika where IDOper=" & IDOper _
                             & " and mt=" & myMT & " and Odjava='1900-01-01')" _
                            & "INSERT INTO PrijavaOdjavaDjelatnika " _
                            & "(ID,MT,Kasa,IDOper,FiskalniDatum,Prijava,Odjava) " _
                            & "Values (" & ID & "," _
                            & myMT & "," _
                            & myKasa & "," _
                            & IDOper & ",'" _
                            & Format(DatumZBO(), "yyyy-MM-dd") & "',getdate(),'1900-01-01')"
                PrijavaOdjava = SQLstring

                myCommand.CommandText = PrijavaOdjava
                myCommand.ExecuteNonQuery()
            Else
                If Not OdjaviSaZadnjimRacunom Then
                    ' Sign-out closes every open row for this operator at the MT taken from
                    ' settings and resets SmartSrvStatus to 0 on those rows.
                    SQLstring = "UPDATE PrijavaOdjavaDjelatnika SET Odjava= getdate(), SmartSrvStatus=0 " _
                                & " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                & " and IDOper=" & IDOper _
                                & " and Odjava = '1900-01-01'"
                    PrijavaOdjava = SQLstring

                    myCommand.CommandText = PrijavaOdjava
                    myCommand.ExecuteNonQuery()
                Else
                    ' Example: a last receipt at 22:58:10 is written as Odjava 23:03:10 on the
                    ' same day.
                    SQLstring = "UPDATE PrijavaOdjavaDjelatnika SET Odjava='" & Format(DatumZadnjegRacuna.AddMinutes(5), "yyyy-MM-dd HH:mm:ss") & "', SmartSrvStatus=0 " _
                     & " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                     & " and IDOper=" & IDOper _
                     & " and Odjava = '1900-01-01'"
                    PrijavaOdjava = SQLstring

                    myCommand.CommandText = PrijavaOdjava
                    myCommand.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            ' On any failure, poruka_radim(True, "", "") is called first if a pnl_radim form is
            ' open, and then the error text is shown. The exception is not rethrown, so the caller
            ' continues normally.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_PRIJAVE_O & vbCrLf & vbCrLf & ex.Message, My.Resources.RADNO_VRIJEME, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
    End Sub
    ''' <summary>
    ''' Closes and disposes every open form except m_frmTelPoziv and m_frmKasaUgo_1024.
    ''' </summary>
    Public Sub ZatvoriSveOtvoreneForme()
        Dim x As Form = Nothing

        ' The loop walks backwards because Close removes the form from OpenForms. Counting up
        ' would shift the remaining indexes and skip forms or run past the end.
        For i = My.Application.OpenForms.Count - 1 To 0 Step -1

            x = My.Application.OpenForms.Item(i)

            If x IsNot My.Forms.m_frmTelPoziv And x IsNot My.Forms.m_frmKasaUgo_1024 Then
                x.Close()
                x.Dispose()
                x = Nothing
            End If
        Next
    End Sub
    ''' <summary>
    ''' Increments one counter in Brojcanik to the stored value plus one, or to 1 when no row exists
    ''' yet. Only the first True flag is handled because the branches are ElseIf. Orders are counted
    ''' per MT only, while drawer openings and receipt copies are counted per MT and BrKase.
    ''' </summary>
    Public Sub AzurirajBrojcanik(BrNarudzbi As Boolean, BrOtvaranjaLadice As Boolean, BrKopijaRacuna As Boolean)
        Dim myUpd As String
        Dim myCommand As SqlClient.SqlCommand
        Dim mtb As DataTable
        Dim mValue As Long

        myUpd = ""
        myCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        mtb = Nothing
        mValue = 0
        Try
            If BrNarudzbi Then
                ' Example: a stored UkNarudzbi of 41 gives mValue 42, and a missing row gives
                ' mValue 1.
                mtb = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If mtb.Rows.Count = 0 Then
                    mValue = 1
                Else
                    mValue = mtb.Rows(0)("Uk") + 1
                End If

                ' This second select only decides between insert and update; a newly inserted row
                ' starts the other two counters at 0.
                mtb = SelectResult("Select * from Brojcanik where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If mtb.Rows.Count = 0 Then
                    myUpd = "INSERT INTO Brojcanik (MT,Kasa,UkNarudzbi,UkOtvaranjaLadice,UkKopijaRacuna) Values ( " _
                            & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                            & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                            & mValue & ",0,0)"
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()

                    ' In both the insert and update paths, the new order number is also written as
                    ' RBNar on the current order, which is identified by the shared myBrojNarudzbe
                    ' and myStol.
                    myUpd = "UPDATE Narudzbe SET  RBNar=" & mValue & " where MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                            & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & myBrojNarudzbe & " and Stol=" & myStol
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()
                Else
                    myUpd = "UPDATE Brojcanik SET  UkNarudzbi=" & mValue _
                            & " where MT = " & GetSetting(myEXEname, "Param", "MT", "0")
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()

                    myUpd = "UPDATE Narudzbe SET  RBNar=" & mValue & " where MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                            & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & myBrojNarudzbe & " and Stol=" & myStol
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()
                End If
            ElseIf BrOtvaranjaLadice Then
                ' Unlike the order counter, this lookup and the update below also filter by
                ' BrKase, so each register keeps its own drawer count.
                mtb = SelectResult("Select UkOtvaranjaLadice as Uk from Brojcanik where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                If mtb.Rows.Count = 0 Then
                    mValue = 1
                Else
                    mValue = mtb.Rows(0)("Uk") + 1
                End If

                mtb = SelectResult("Select * from Brojcanik where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                If mtb.Rows.Count = 0 Then
                    myUpd = "INSERT INTO Brojcanik (MT,Kasa,UkNarudzbi,UkOtvaranjaLadice,UkKopijaRacuna) Values ( " _
                            & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                            & GetSetting(myEXEname, "Param", "BrKase", "0") & ",0," _
                            & mValue & ",0)"
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()
                Else
                    myUpd = "UPDATE Brojcanik SET  UkOtvaranjaLadice=" & mValue _
                            & " where MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                            & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0")
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()
                End If
            ElseIf BrKopijaRacuna Then
                mtb = SelectResult("Select UkKopijaRacuna as Uk from Brojcanik where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                If mtb.Rows.Count = 0 Then
                    mValue = 1
                Else
                    mValue = mtb.Rows(0)("Uk") + 1
                End If

                mtb = SelectResult("Select * from Brojcanik where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                If mtb.Rows.Count = 0 Then
                    myUpd = "INSERT INTO Brojcanik (MT,Kasa,UkNarudzbi,UkOtvaranjaLadice,UkKopijaRacuna) Values ( " _
                            & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                            & GetSetting(myEXEname, "Param", "BrKase", "0") & ",0,0," _
                            & mValue & ")"
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()
                Else
                    myUpd = "UPDATE Brojcanik SET  UkKopijaRacuna=" & mValue _
                            & " where MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                            & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0")
                    myCommand.CommandText = myUpd
                    myCommand.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_BROJČANI & vbCrLf & vbCrLf & ex.Message, My.Resources.BROJČANIK, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when a StolLock row exists for this MT, BrKase and table. It returns False
    ''' without querying when NacinRada is not "1" or BezStolova is "1", and it also returns False
    ''' on any query error.
    ''' </summary>
    Public Function StolZalokan(ByVal Stol As Integer) As Boolean
        If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "1" Then
            Return False
        End If
        ' -147896 is treated as a special value. It is passed to OdlokajStol, which deletes all of
        ' this register's locks unless BezStolova is "1", and the result is always False.
        If Stol = -147896 Then
            OdlokajStol(Stol)
            Return False
        End If
        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
            Return False
        End If

        Dim mtb As DataTable = Nothing


        Try

            mtb = SelectResult("Select * from StolLock where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol, False, Nothing)


            If mtb.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records a lock for the table with the current local time and remembers the table in
    ''' myZalokaniStol. The same NacinRada and BezStolova settings that short-circuit StolZalokan
    ''' make this a no-op.
    ''' </summary>
    Public Sub ZalokajStol(ByVal Stol As Integer)
        If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "1" Then
            Exit Sub
        End If
        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
            Exit Sub
        End If

        Dim myUpd As String = ""
        Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)


        Try
            myUpd = "INSERT INTO StolLock (MT,Kasa,Stol,DatumLock) Values (" _
                                   & GetSetting(myEXEname, "Param", "MT", "0") & "," _
                                   & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                                   & Stol & ",'" _
                                   & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
            myCommand.CommandText = myUpd
            myCommand.ExecuteNonQuery()

            ' myZalokaniStol is set only after the insert succeeds, so a failed insert leaves the
            ' previous value in place.
            myZalokaniStol = Stol

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČAVANJU_STOLA, My.Resources.LOCK, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub
    ''' <summary>
    ''' Deletes this register's lock for one table, or all of its locks when Stol is -147896.
    ''' </summary>
    Public Sub OdlokajStol(ByVal Stol As Integer)
        If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "1" Then
            Exit Sub
        End If
        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
            Exit Sub
        End If

        Dim myUpd As String = ""
        Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)


        Try
            If Stol = -147896 Then
                myUpd = "DELETE FROM StolLock where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0")
            Else
                myUpd = "DELETE FROM StolLock where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol
            End If

            myCommand.CommandText = myUpd
            myCommand.ExecuteNonQuery()

            ' This is reset to -1 whichever table was released, so after any successful unlock
            ' myZalokaniStol no longer names a table.
            myZalokaniStol = -1

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_ODKLJUČAVANJU_STOLA, My.Resources.UNLOCK, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
    ''' <summary>
    ''' Splits a line's gross amount into base, VAT and other tax and returns a one-row DataTable,
    ''' or Nothing if anything throws. The gross amount is quantity times unit price, less PopustS
    ''' and then PopustG, less packaging. Example with 2 × 12.50, 25 % VAT and no discounts,
    ''' packaging or other tax: gross 25.00, IznosPDV 5.00, Osnovica 20.00, VPC 10.00, VPV 20.00 and
    ''' IznosKodOsl 20.00.
    ''' </summary>
    Public Function mIzracunajFinParametre(Kolicina As Decimal, MPC As Decimal, Ambalaza As Decimal, PDVStopa As Decimal _
                                           , PPStopa As Decimal, PopustS As Decimal, PopustG As Decimal, mUsusPDV As Boolean, Bezporeza As Boolean, NaViseDecimala As Boolean) As DataTable
        Try
            Dim mFinDT As New DataTable

            Dim myColOsnovica As New DataColumn("Osnovica", GetType(Decimal))
            Dim myColIznosPDV As New DataColumn("IznosPDV", GetType(Decimal))
            Dim myColIznosPP As New DataColumn("IznosPP", GetType(Decimal))
            Dim myColIznosAmb As New DataColumn("IznosAmb", GetType(Decimal))
            Dim myColMPC As New DataColumn("MPC", GetType(Decimal))
            Dim myColVPC As New DataColumn("VPC", GetType(Decimal))
            Dim myColVPV As New DataColumn("VPV", GetType(Decimal))
            Dim myColIznosKodOsl As New DataColumn("IznosKodOsl", GetType(Decimal))

            mFinDT.Columns.Add(myColOsnovica)
            mFinDT.Columns.Add(myColIznosPDV)
            mFinDT.Columns.Add(myColIznosPP)
            mFinDT.Columns.Add(myColIznosAmb)
            mFinDT.Columns.Add(myColMPC)
            mFinDT.Columns.Add(myColVPC)
            mFinDT.Columns.Add(myColVPV)
            mFinDT.Columns.Add(myColIznosKodOsl)

            Dim myDR As DataRow
            Dim mOsnovica As Decimal = 0
            Dim mOsnovicaSaPorezom As Decimal = 0
            Dim mIznosPDV As Decimal = 0
            Dim mIznosPP As Decimal = 0
            Dim mIznosAmb As Decimal = 0
            Dim mBezpAmb As Decimal = 0
            Dim mBezpAmbPopust As Decimal = 0
            Dim mVPC As Decimal = 0
            Dim mVPV As Decimal = 0
            Dim mMPC As Decimal = 0
            Dim mIznosKodOsl As Decimal = 0
            Dim myPDVStopa As Decimal = 0
            Dim mVPV_PopSaPDV As Decimal = 0

            ' With mUsusPDV False, the VAT rate becomes 0 before any calculation, so the VAT share
            ' stays inside Osnovica.
            If Not mUsusPDV Then
                PDVStopa = 0
            End If
            myPDVStopa = PDVStopa


            ' This branch rounds to two decimals at each step. The other branch keeps full
            ' precision for Osnovica, IznosPDV and IznosPP and rounds only the derived prices and
            ' IznosKodOsl.
            If Not NaViseDecimala Then
                mBezpAmb = Kolicina * MPC
                mIznosAmb = Kolicina * Ambalaza

                mBezpAmbPopust = mBezpAmb - (mBezpAmb * PopustS / 100)

                ' Discounts compound: 10 % and then 5 % on 100.00 gives 90.00 and then 85.50.
                ' Packaging is subtracted after the discounts, so it is never discounted.
                mOsnovicaSaPorezom = Math.Round(Math.Round(mBezpAmbPopust - (mBezpAmbPopust * PopustG / 100), 2) - mIznosAmb, 2)

                ' Both taxes are extracted from a tax-inclusive amount using the combined divisor
                ' 100 + VAT + other tax. For example, 125.00 at 25 % VAT and 0 % other tax gives
                ' 125 × 25 / 125 = 25.00 VAT.
                mIznosPDV = Math.Round((mOsnovicaSaPorezom) * (myPDVStopa / (100 + myPDVStopa + PPStopa)), 2)
                mIznosPP = Math.Round((mOsnovicaSaPorezom) * (PPStopa / (100 + myPDVStopa + PPStopa)), 2)
                ' Osnovica is computed as the remainder, so Osnovica + IznosPDV + IznosPP equals
                ' mOsnovicaSaPorezom exactly even after rounding.
                mOsnovica = Math.Round(mOsnovicaSaPorezom - (mIznosPDV + mIznosPP), 2)

                ' A 100 % discount zeroes all the parts and skips the price back-calculation,
                ' which would otherwise divide by 1 − 100/100 = 0. In that case the derived prices
                ' and IznosKodOsl stay 0.
                If PopustS = 100 Or PopustG = 100 Then
                    mOsnovica = 0
                    mIznosPDV = 0
                    mIznosPP = 0
                    mIznosAmb = 0
                Else
                    ' Both discounts are undone on the net base to get the pre-discount net value.
                    ' For 1 × 100.00 at 25 % VAT with a 10 % PopustS, Osnovica is 72.00, and 72.00
                    ' / 0.9 = 80.00.
                    mVPV_PopSaPDV = Math.Round(mOsnovica / (1 - (PopustS / 100)), 2)
                    mVPV_PopSaPDV = Math.Round(mVPV_PopSaPDV / (1 - (PopustG / 100)), 2)
                    ' A zero quantity would divide by zero, so both unit prices are set to 0
                    ' instead.
                    If Kolicina = 0 Then
                        mMPC = 0
                        mVPV = 0
                    Else
                        mMPC = Math.Round(mVPV_PopSaPDV / (Kolicina), 2)
                        ' mVPV is the discounted net value per unit, with packaging and other tax
                        ' added back.
                        mVPV = Math.Round((mOsnovica + mIznosAmb + mIznosPP) / Kolicina, 2)
                    End If
                    ' The packaging amount subtracted earlier is added back here together with the
                    ' other tax.
                    mIznosKodOsl = Math.Round(mOsnovica + mIznosAmb + mIznosPP, 2)
                End If
            Else
                mBezpAmb = Kolicina * MPC
                mIznosAmb = Kolicina * Ambalaza

                mBezpAmbPopust = mBezpAmb - (mBezpAmb * PopustS / 100)

                mOsnovicaSaPorezom = mBezpAmbPopust - (mBezpAmbPopust * PopustG / 100) - mIznosAmb

                mIznosPDV = mOsnovicaSaPorezom * (myPDVStopa / (100 + myPDVStopa + PPStopa))
                mIznosPP = mOsnovicaSaPorezom * (PPStopa / (100 + myPDVStopa + PPStopa))
                mOsnovica = mOsnovicaSaPorezom - (mIznosPDV + mIznosPP)

                If PopustS = 100 Or PopustG = 100 Then
                    mOsnovica = 0
                    mIznosPDV = 0
                    mIznosPP = 0
                    mIznosAmb = 0
                Else
                    mVPV_PopSaPDV = Math.Round(mOsnovica / (1 - (PopustS / 100)), 2)
                    mVPV_PopSaPDV = Math.Round(mVPV_PopSaPDV / (1 - (PopustG / 100)), 2)
                    If Kolicina = 0 Then
                        mMPC = 0
                        mVPV = 0
                    Else
                        mMPC = Math.Round(mVPV_PopSaPDV / (Kolicina), 2)
                        mVPV = Math.Round((mOsnovica + mIznosAmb + mIznosPP) / Kolicina, 2)
                    End If
                    mIznosKodOsl = Math.Round(mOsnovica + mIznosAmb + mIznosPP, 2)
                End If
            End If
            ' Bezporeza only clears the VAT amount after the calculation, so Osnovica has already
            ' had the VAT share taken off.
            If Bezporeza Then mIznosPDV = 0

            myDR = mFinDT.NewRow
            myDR("Osnovica") = mOsnovica
            myDR("IznosPDV") = mIznosPDV
            myDR("IznosPP") = mIznosPP
            myDR("IznosAmb") = mIznosAmb
            ' The columns do not match the variable names. With Bezporeza, MPC receives the net
            ' unit value mVPV instead of the input price, VPC receives mMPC, and VPV receives
            ' mVPV_PopSaPDV.
            myDR("MPC") = If(Bezporeza, mVPV, MPC)
            myDR("VPC") = mMPC
            myDR("VPV") = mVPV_PopSaPDV
            myDR("IznosKodOsl") = mIznosKodOsl

            mFinDT.Rows.Add(myDR)
            Return mFinDT
        Catch ex As Exception
            ' The error is discarded, so callers must check for Nothing.
            Return Nothing
        End Try

    End Function

End Module
