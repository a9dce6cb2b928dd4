' Handles retail queries and the closing of production documents. The price and turnover lookups
' fill SQL Server temporary tables from stored procedures and read them back as DataTables. The
' export routines pass date ranges to fixed stored procedures, and ZakljuciSastavnicu closes or
' reverses a production document and posts its value. The functions share the module's
' myConnection, and CjenikTRGArtikli also uses the module-level mTransaction, which
' ZakljuciSastavnicu sets, commits and clears. The query functions catch failures and return
' Nothing, and the export and turnover functions also return Nothing for an empty result, so
' callers must check for Nothing before using rows.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports Microsoft.Win32

Imports System.Security.Cryptography

Imports System.Drawing.Printing


Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Partial Module modPCKasa

#Region " SmartKalkulacije "

    ''' <summary>
    ''' Returns the rows of dbo.ZadnjeKalkulacijeTRGJedanArtiklNew for one article, location mMT and
    ''' cutoff mDatumDo. The procedure's output is captured with INSERT ... EXEC into a temp table,
    ''' so the temp table's columns must match the procedure's result set in count and order.
    ''' Changing one without the other makes the insert fail, and the function then returns Nothing.
    ''' </summary>
    Function ZadnjaMpcTRG(ByVal mMT As Integer, ByVal mDatumDo As Date, ByVal mIDArtikla As Long, Optional ByVal mCmd As SqlClient.SqlCommand = Nothing) As DataTable
        Dim query As String = ""
        Dim DTSel As DataTable = Nothing
        Try
            query = "CREATE TABLE #ZadnjaMpcTRG ( IDArtikla bigint, " & _
    " Sifra nvarchar(80)," & _
    " EAN nvarchar(80)," & _
    " naziv nvarchar(50)," & _
    " odjel int," & _
    " NC decimal (18,3) ," & _
    " MPC decimal (18,3)," & _
    " Vrsta int," & _
    " PDVID int," & _
    " Ambalaza decimal (18,2)," & _
    " Broj bigint," & _
    " Godina int," & _
    " VrstaDok nvarchar(10) )" & _
    " INSERT INTO #ZadnjaMpcTRG EXEC dbo.ZadnjeKalkulacijeTRGJedanArtiklNew " & mMT & ", '" & Format(mDatumDo, "yyyy-MM-dd HH:mm:ss") & "', " & mIDArtikla
            ' With a caller's command, the temp table is created on that command's connection and
            ' dropped at the end. A local #table lives for the whole session, so a second call on
            ' the same connection would otherwise fail on CREATE TABLE.
            If Not IsNothing(mCmd) Then
                mCmd.CommandTimeout = 0
                mCmd.CommandText = query
                mCmd.ExecuteNonQuery()
                DTSel = SelectResult("Select * from #ZadnjaMpcTRG", False, Nothing)
                query = "DROP Table #ZadnjaMpcTRG"
                mCmd.CommandText = query
                mCmd.ExecuteNonQuery()
            Else
                ' Without a command, a separate connection is opened. The create, select and drop
                ' must all run on this one connection, because a #table is visible only to the
                ' session that created it.
                Dim myConnQry As New SqlClient.SqlConnection(myConnection.ConnectionString)
                myConnQry.Open()
                Try
                    Dim myCmd As New SqlClient.SqlCommand(query, myConnQry)
                    myCmd.CommandTimeout = 0
                    myCmd.ExecuteNonQuery()
                    Dim SelCmd As New SqlClient.SqlCommand("Select * from #ZadnjaMpcTRG", myConnQry)
                    Dim SDReader As SqlClient.SqlDataReader = SelCmd.ExecuteReader
                    Dim DTSel1 As New DataTable
                    DTSel1.Load(SDReader)
                    query = "DROP Table #ZadnjaMpcTRG"
                    myCmd.CommandText = query
                    myCmd.ExecuteNonQuery()
                    myConnQry.Close()
                    Return DTSel1
                Catch ex As Exception
                    ' On any failure inside, the private connection is closed before returning
                    ' Nothing, so it is not left open.
                    If myConnQry.State = ConnectionState.Open Then
                        myConnQry.Close()
                    End If
                    Return Nothing
                End Try
            End If
            Return DTSel
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a price list of the latest MPC per article at location mMT on mDatumDo, run on
    ''' myConnection inside whatever mTransaction currently holds. Data passes through two temp
    ''' tables: #CjenikTRGArtikli takes the raw procedure output, and #CjenikTRG takes the filtered
    ''' and joined selection, which SelectResult then reads.
    ''' </summary>
    Function CjenikTRGArtikli(ByVal mMT As Integer, ByVal mDatumDo As Date, ByVal Odjel As Integer, ByVal Aktivni As Boolean, ByVal BezCijene As Boolean) As DataTable
        Dim query As String = ""
        Dim cmdCjenik As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmdCjenik.CommandTimeout = 0
        Dim DTSel As DataTable = Nothing
        Try
            query = "CREATE TABLE #CjenikTRGArtikli ( IDArtikla bigint, " & _
    " Sifra nvarchar(80)," & _
    " EAN nvarchar(80)," & _
    " naziv nvarchar(50)," & _
    " odjel int," & _
    " NC decimal (18,3) ," & _
    " MPC decimal (18,3)," & _
    " Vrsta int ) INSERT INTO #CjenikTRGArtikli EXEC dbo.ZadnjeKalkulacijeTRGNew " & mMT & ", '" & Format(mDatumDo, "yyyy-MM-dd HH:mm:ss") & "'"
            cmdCjenik.CommandText = query
            cmdCjenik.ExecuteNonQuery()
            Dim mWhere2 As String = ""
            ' Odjel 0 means every department; any other value adds Odjel=n. Only Vrsta 9 and 96
            ' rows are kept, and the inner joins drop rows whose article or department is missing
            ' from Artikli or Odjeli. Example: Aktivni True, BezCijene False and Odjel 3 give
            ' Vrsta in (9,96) and Artikli.Aktivan=1 and MPC<>0 and Odjel=3, ordered by department
            ' then article name.
            If Odjel = 0 Then
                mWhere2 = "Select #CjenikTRGArtikli.IDArtikla,#CjenikTRGArtikli.Odjel,Odjeli.Naziv as NazivOdjela,#CjenikTRGArtikli.Sifra,#CjenikTRGArtikli.EAN,#CjenikTRGArtikli.Naziv as NazivArtikla," & _
                    " #CjenikTRGArtikli.MPC from #CjenikTRGArtikli inner join Artikli on Artikli.ID = #CjenikTRGArtikli.IDArtikla inner join Odjeli on #CjenikTRGArtikli.Odjel = Odjeli.ID " & _
                    " where #CjenikTRGArtikli.Vrsta in (9,96) and " & IIf(Aktivni, "Artikli.Aktivan=1", "Artikli.Aktivan=0") & " and " & IIf(BezCijene, "#CjenikTRGArtikli.MPC=0", "#CjenikTRGArtikli.MPC<>0") & " order by #CjenikTRGArtikli.Odjel,#CjenikTRGArtikli.Naziv"
            Else
                mWhere2 = "Select #CjenikTRGArtikli.IDArtikla,#CjenikTRGArtikli.Odjel,Odjeli.Naziv as NazivOdjela,#CjenikTRGArtikli.Sifra,#CjenikTRGArtikli.EAN,#CjenikTRGArtikli.Naziv as NazivArtikla," & _
                   " #CjenikTRGArtikli.MPC from #CjenikTRGArtikli inner join Artikli on Artikli.ID = #CjenikTRGArtikli.IDArtikla inner join Odjeli on #CjenikTRGArtikli.Odjel = Odjeli.ID " & _
                   " where #CjenikTRGArtikli.Vrsta in (9,96) and " & IIf(Aktivni, "Artikli.Aktivan=1", "Artikli.Aktivan=0") & " and " & IIf(BezCijene, "#CjenikTRGArtikli.MPC=0", "#CjenikTRGArtikli.MPC<>0") & " and #CjenikTRGArtikli.Odjel=" & Odjel & " order by #CjenikTRGArtikli.Odjel,#CjenikTRGArtikli.Naziv"
            End If
            ' The seven selected columns are inserted by position, so #CjenikTRG's column order
            ' must follow the SELECT list built above.
            query = "CREATE TABLE #CjenikTRG ( IDArtikla bigint, " & _
" Odjel int," & _
" NazivOdjela nvarchar(80)," & _
" Sifra nvarchar(80)," & _
" EAN nvarchar(80)," & _
" NazivArtikla nvarchar(50)," & _
" MPC decimal (18,3) ) INSERT INTO #CjenikTRG " & mWhere2
            cmdCjenik.CommandText = query
            cmdCjenik.ExecuteNonQuery()
            DTSel = SelectResult("Select * from #CjenikTRG", False, Nothing)
            ' Both temp tables are dropped on success because they live as long as the shared
            ' connection's session, and the next call would otherwise fail creating them again.
            query = "DROP Table #CjenikTRGArtikli"
            cmdCjenik.CommandText = query
            cmdCjenik.ExecuteNonQuery()
            query = "DROP Table #CjenikTRG"
            cmdCjenik.CommandText = query
            cmdCjenik.ExecuteNonQuery()
            Return DTSel
        Catch ex As Exception
            ' After a failure either table may or may not exist, depending on which step threw, so
            ' each drop is guarded by an OBJECT_ID check in tempdb.
            query = "IF OBJECT_ID('tempdb..#CjenikTRGArtikli') IS NOT NULL DROP Table #CjenikTRGArtikli"
            cmdCjenik.CommandText = query
            cmdCjenik.ExecuteNonQuery()
            query = "IF OBJECT_ID('tempdb..#CjenikTRG') IS NOT NULL DROP Table #CjenikTRG"
            cmdCjenik.CommandText = query
            cmdCjenik.ExecuteNonQuery()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fetches turnover and closing stock for a location and date range by passing seven typed
    ''' parameters to the KnjigaPrometaIZakljStanje procedure. Odjel is passed as text, not as a
    ''' number.
    ''' </summary>
    Function KnjigaPrometaIZakljStanje(ByVal MT As Integer, ByVal OdDatuma As Date, ByVal DoDatuma As Date, ByVal Odjel As String, ByVal HranaPice As Integer, ByVal Tip As Integer, ByVal Sort As Integer) As DataTable
        Try
            Dim sqlParams(6) As SqlParameter
            Dim sqlComm As New SqlCommand
            sqlParams(0) = New SqlParameter("@MT", SqlDbType.Int)
            sqlParams(0).Value = MT
            sqlParams(1) = New SqlParameter("@dateStart", SqlDbType.DateTime)
            sqlParams(1).Value = OdDatuma
            sqlParams(2) = New SqlParameter("@dateEnd", SqlDbType.DateTime)
            sqlParams(2).Value = Format(DoDatuma, "yyyy-MM-dd HH:mm:ss")
            sqlParams(3) = New SqlParameter("@odjel", SqlDbType.VarChar)
            sqlParams(3).Value = Odjel
            sqlParams(4) = New SqlParameter("@hranapice", SqlDbType.Int)
            sqlParams(4).Value = HranaPice
            sqlParams(5) = New SqlParameter("@tip", SqlDbType.Int)
            sqlParams(5).Value = Tip
            sqlParams(6) = New SqlParameter("@Sort", SqlDbType.Int)
            sqlParams(6).Value = Sort
            Dim DTbl As DataTable = Nothing
            ' The fourth SelectFromSP argument is True only when mOIBKorisnika equals one fixed
            ' value. An empty result is mapped to Nothing, the same as an error, so callers cannot
            ' tell no data from failure.
            DTbl = SelectFromSP("KnjigaPrometaIZakljStanje", sqlParams, Nothing, IIf(mOIBKorisnika = "33727422099", True, False))
            If DTbl.Rows.Count = 0 Then
                Return Nothing
            Else
                Return DTbl
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "SLO Fiskalizacija"
    ''' <summary>
    ''' Fetches receipt headers for one location and register over a date range via SLO_PU_Glave.
    ''' ExportPodatakaSLO_Stavke below takes the same four inputs and differs only in calling
    ''' SLO_PU_Stavke.
    ''' </summary>
    Public Function ExportPodatakaSLO_Glave(ByVal MT As Integer, ByVal Kasa As Integer, ByVal OdDatuma As Date, ByVal DoDatuma As Date) As DataTable
        Try
            Dim sqlParams(3) As SqlParameter
            Dim sqlComm As New SqlCommand
            sqlParams(0) = New SqlParameter("@MT", SqlDbType.Int)
            sqlParams(0).Value = MT
            sqlParams(1) = New SqlParameter("@Kasa", SqlDbType.Int)
            sqlParams(1).Value = Kasa
            sqlParams(2) = New SqlParameter("@dateStart", SqlDbType.DateTime)
            ' The start is cut to midnight of OdDatuma, while the end keeps DoDatuma's time as
            ' given. For example, an OdDatuma at 14:30 still starts the range at 00:00 of that
            ' day.
            sqlParams(2).Value = Format(OdDatuma, "yyyy-MM-dd 00:00:00")
            sqlParams(3) = New SqlParameter("@dateEnd", SqlDbType.DateTime)
            sqlParams(3).Value = Format(DoDatuma, "yyyy-MM-dd HH:mm:ss")
            Dim DTbl As DataTable = Nothing
            DTbl = SelectFromSP("SLO_PU_Glave", sqlParams, Nothing, False)
            If DTbl.Rows.Count = 0 Then
                Return Nothing
            Else
                Return DTbl
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the item rows for the same filter as the headers, so callers pairing the two results
    ''' should pass identical arguments to both.
    ''' </summary>
    Public Function ExportPodatakaSLO_Stavke(ByVal MT As Integer, ByVal Kasa As Integer, ByVal OdDatuma As Date, ByVal DoDatuma As Date) As DataTable
        Try
            Dim sqlParams(3) As SqlParameter
            Dim sqlComm As New SqlCommand
            sqlParams(0) = New SqlParameter("@MT", SqlDbType.Int)
            sqlParams(0).Value = MT
            sqlParams(1) = New SqlParameter("@Kasa", SqlDbType.Int)
            sqlParams(1).Value = Kasa
            sqlParams(2) = New SqlParameter("@dateStart", SqlDbType.DateTime)
            sqlParams(2).Value = Format(OdDatuma, "yyyy-MM-dd 00:00:00")
            sqlParams(3) = New SqlParameter("@dateEnd", SqlDbType.DateTime)
            sqlParams(3).Value = Format(DoDatuma, "yyyy-MM-dd HH:mm:ss")
            Dim DTbl As DataTable = Nothing
            DTbl = SelectFromSP("SLO_PU_Stavke", sqlParams, Nothing, False)
            If DTbl.Rows.Count = 0 Then
                Return Nothing
            Else
                Return DTbl
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "Sastavnica - zakljucivanje"

    ''' <summary>
    ''' Closes production document mIDSas, or reverses it when Storno is True, and records who did
    ''' it and when on ProizvodnjaG. With TrgDok it also posts the document's retail value through
    ''' SrediKP. Returns True after the commit, False with a message box on an error, and False
    ''' without a message when the document does not exist.
    ''' </summary>
    Public Function ZakljuciSastavnicu(ByVal mIDSas As Long, ByVal Storno As Boolean, ByVal TrgDok As Boolean, ByVal mMT As Long) As Boolean
        Dim query As String = ""
        Dim cmkk As New SqlClient.SqlCommand(query, myConnection, mTransaction)
        Dim DTblSel As DataTable
        Dim radi As Integer = 0
        Dim mDatumBlagajna As Date = ZBO_Datum(mMT)

        Dim myIznosS As Decimal = 0
        Dim myIznosN As Decimal = 0
        Dim myIznos As Decimal = 0

        Dim mGlavaDTSel As DataTable
        Dim mStavkeDT As DataTable
        Dim mNetoDT As DataTable

        Try
            DTblSel = SelectResult("select Datum from ProizvodnjaG where ID=" & mIDSas, False, Nothing)
            If DTblSel.Rows.Count = 0 Then Return False
            mDatumBlagajna = ZBO_Datum(mMT)
            Dim mFiskalniDan As Boolean = False
            ' The FiskalniDan registry setting, defaulting to "1", chooses the date part of the
            ' stamp: either the register day from ZBO_Datum or the document's own Datum. The time
            ' part is always the current clock, so with setting "1" at 10:15:00 the stamp is
            ' ZBO_Datum's day at 10:15:00. IIf evaluates both branches, so the document's Datum is
            ' formatted even when it is not used.
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then
                mFiskalniDan = True
            Else
                mFiskalniDan = False
            End If
            Dim mDate As Date = IIf(mFiskalniDan, mDatumBlagajna & " " & Format(Date.Now, "HH:mm:ss"), Format(DTblSel.Rows(0)("Datum"), "yyyy-MM-dd") & " " & Format(Date.Now, "HH:mm:ss"))
            ' The transaction covers the header update and the ledger posting and is committed
            ' after both, so a failure in either rolls the header update back.
            mTransaction = myConnection.BeginTransaction
            cmkk.Transaction = mTransaction
            If Storno = False Then
                ' The business date goes into DatumZaklj or DatumStorno, while RealDatumZaklj and
                ' RealDatumStorno get the actual current time. The user name is bound as a
                ' parameter.
                query = "Update ProizvodnjaG SET Zakljuceno=1,SmartCommStatus=1,DatumZaklj='" & Format(mDate, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserName,RealDatumZaklj='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDSas
            Else
                query = "Update ProizvodnjaG SET Storno=1,SmartCommStatus=1,DatumStorno='" & Format(mDate, "yyyy-MM-dd HH:mm:ss") & "', UserStorno=@UserName,RealDatumStorno='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDSas
            End If
            cmkk.Parameters.AddWithValue("@UserName", My.User.Name)
            cmkk.CommandText = query
            cmkk.ExecuteNonQuery()
            ' Closing posts kind 21 with positive amounts, and a reversal posts kind 22 with the
            ' same sums negated so that it offsets the original posting. Example: items 2 x 5.00
            ' and 1 x 3.00 give IznosS 13.00, which a reversal posts as -13.00.
            If TrgDok = True Then
                If Storno = False Then
                    mGlavaDTSel = SelectResult("Select MT,Godina,DatumZaklj,BrojProizvodnje from ProizvodnjaG where ID=" & mIDSas, False, Nothing)
                    If mGlavaDTSel.Rows.Count > 0 Then
                        ' IznosS sums quantity times MPC over the items, and IznosN sums quantity
                        ' times NormativNetto times MPC over the ProizvodnjaN rows keyed by ID. A
                        ' SUM without GROUP BY returns one row with NULL when nothing matches,
                        ' which is why IznosN is checked with IsDBNull.
                        mStavkeDT = SelectResult("Select sum(kolicina*mpc) as IznosS from ProizvodnjaS where IDGlave=" & mIDSas, False, Nothing)
                        mNetoDT = SelectResult("Select sum(kolicina*NormativNetto*mpc) as IznosN from ProizvodnjaN where ID=" & mIDSas, False, Nothing)
                        If mStavkeDT.Rows.Count = 0 Then
                            myIznosS = 0
                            myIznosN = 0
                        Else
                            myIznosS = mStavkeDT.Rows(0)("IznosS")
                            myIznosN = IIf(IsDBNull(mNetoDT.Rows(0)("IznosN")), 0, mNetoDT.Rows(0)("IznosN"))
                            ' A False from SrediKP is turned into an exception so that the catch
                            ' block also rolls back the header update.
                            If SrediKP(mGlavaDTSel.Rows(0)("MT"), mGlavaDTSel.Rows(0)("Godina"), mGlavaDTSel.Rows(0)("DatumZaklj"), mGlavaDTSel.Rows(0)("BrojProizvodnje"), 21, mIDSas, myIznosS, myIznosN) = False Then Throw New Exception(My.Resources.Ažuriranje_knjige_popisa)
                        End If
                    End If
                Else
                    ' For a reversal the header read still takes DatumZaklj, so the posting
                    ' carries the header's closing date rather than DatumStorno.
                    mGlavaDTSel = SelectResult("Select MT,Godina,DatumZaklj,BrojProizvodnje from ProizvodnjaG where ID=" & mIDSas, False, Nothing)
                    If mGlavaDTSel.Rows.Count > 0 Then
                        mStavkeDT = SelectResult("Select sum(kolicina*mpc) as IznosS from ProizvodnjaS where IDGlave=" & mIDSas, False, Nothing)
                        mNetoDT = SelectResult("Select sum(kolicina*NormativNetto*mpc) as IznosN from ProizvodnjaN where ID=" & mIDSas, False, Nothing)
                        If mStavkeDT.Rows.Count = 0 Then
                            myIznosS = 0
                            myIznosN = 0
                        Else
                            myIznosS = mStavkeDT.Rows(0)("IznosS")
                            myIznosN = IIf(IsDBNull(mNetoDT.Rows(0)("IznosN")), 0, mNetoDT.Rows(0)("IznosN"))
                            If SrediKP(mGlavaDTSel.Rows(0)("MT"), mGlavaDTSel.Rows(0)("Godina"), mGlavaDTSel.Rows(0)("DatumZaklj"), mGlavaDTSel.Rows(0)("BrojProizvodnje"), 22, mIDSas, -myIznosS, -myIznosN) = False Then Throw New Exception(My.Resources.Ažuriranje_knjige_popisa)
                        End If
                    End If
                End If
            End If
            ' mTransaction is cleared after the commit so that later code does not reuse a
            ' finished transaction.
            mTransaction.Commit()
            mTransaction = Nothing
            If Storno = False Then
                Poruka(My.Resources.SASTAVNICA_USPJEŠNO_ZAKLJUČENA)
                Application.DoEvents()
            Else
                Poruka(My.Resources.SASTAVNICA_USPJEŠNO_STORNIRANA)
                Application.DoEvents()
            End If
            mGlavaDTSel = Nothing
            mStavkeDT = Nothing
            mNetoDT = Nothing
            Return True
        Catch ex As Exception
            ' The rollback undoes the header update and any posting made within the transaction,
            ' and the message caption shows whether a closing or a reversal failed.
            If mTransaction IsNot Nothing Then
                mTransaction.Rollback()
            End If
            mTransaction = Nothing
            If Storno = False Then
                moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_SASTAVNICE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(ex.Message, My.Resources.STORNO_SASTAVNICE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            Return False
        End Try
    End Function

#End Region

End Module
