' Database query helpers and working-hours checks for a point-of-sale module. SelectResult runs
' ad-hoc SQL on the shared myConnection and joins mTransaction when one is set. SelectFromSP runs
' stored procedures on a connection it opens itself, and SelectResultHotel reads its connection
' details from a file. AzurirajNCNew and ZakljuciAzbarPromet wrap stored procedures and show a
' message when SelectFromSP returns Nothing. RadnoVrijemeMT, RadnoVrijemeOperatera and
' SatiOdmoraOperatera combine DatumZBO, the clock, the MT registry setting and myID into a yes/no
' answer on whether work may start. ZBO_Z keeps its result in mZBO_Z between calls.
Imports System.IO
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.ServiceProcess
Imports System.Math
Imports System.Threading
Imports Microsoft.Win32
Imports DevExpress.XtraReports.UI
Imports System.Data.OleDb
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Dxe
Imports SmartPOS.DigitalRecipeServiceReference
Imports SmartPOS.ACNForm
Imports Ionic.Zip
Imports QRCoder

Partial Module modPCKasa

#Region "----------------------------------------------------------------------------------------------------------------MT i Racun podaci()"
    ''' <summary>
    ''' Once mZBO_Z is non-zero, later calls return it without querying, whatever MT is passed. When
    ''' no open row exists the result is Nothing and the cache stays 0, so the next call queries
    ''' again.
    ''' </summary>
    Public Function ZBO_Z(ByVal MT As Integer) As VariantType
        Dim tbl As DataTable
        If mZBO_Z = 0 Then
            ' Takes the first row only, for the given MT and the year of DatumZBO, limited to rows
            ' with Otvoreno=1.
            tbl = SelectResult("Select Z from Z where mt=" & MT & " and Otvoreno=1 and Godina=" & Year(DatumZBO()), False)
            If tbl.Rows.Count = 0 Then
                ZBO_Z = Nothing
            Else
                ZBO_Z = tbl.Rows(0)("Z")
                mZBO_Z = ZBO_Z
            End If
            tbl = Nothing
            Return ZBO_Z
        Else
            Return mZBO_Z
        End If
    End Function

#End Region
    ''' <summary>
    ''' Calls the AzurirajNC procedure for MT over whole days from mDatumOd to mDatumDo. With
    ''' tihi_obracun True, no progress panel and no error box appear, so a failure passes silently.
    ''' SelectFromSP opens its own connection, so the procedure runs outside mTransaction.
    ''' </summary>
    Public Sub AzurirajNCNew(ByVal mMT As Int64, ByVal mDatumOd As DateTime, ByVal mDatumDo As DateTime, Optional ByVal tihi_obracun As Boolean = False)
        Dim tbl As DataTable
        Dim mSQL As String
        mSQL = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Dim param(6) As SqlClient.SqlParameter
        Try
            param(0) = New SqlClient.SqlParameter("@MT", SqlDbType.Int)
            param(0).Value = mMT


            param(1) = New SqlClient.SqlParameter("@dateStart", SqlDbType.DateTime)
            ' Formatting drops the time of day and widens the range to whole days. A start of
            ' 15:30 still begins at midnight, and the end day runs to 23:59:59.
            param(1).Value = Format(mDatumOd, "yyyy-MM-dd 00:00:00")
            param(2) = New SqlClient.SqlParameter("@dateEnd", SqlDbType.DateTime)
            param(2).Value = Format(mDatumDo, "yyyy-MM-dd 23:59:59")
            param(3) = New SqlClient.SqlParameter("@IDArtikla", SqlDbType.BigInt)
            param(3).Value = 0
            param(4) = New SqlClient.SqlParameter("@vrstaArtikla", SqlDbType.Int)
            param(4).Value = 100
            param(5) = New SqlClient.SqlParameter("@tip_nc", SqlDbType.Int)
            param(5).Value = mVrstaNC

            param(6) = New SqlClient.SqlParameter("@VPCInterna", SqlDbType.Int)
            param(6).Value = 0

            If tihi_obracun = False Then
                poruka_radim(False, My.Resources.AŽURIRAM_NC_PRIČEKAJTE, "")
            End If
            ' Lets the progress panel paint before the call, which has no command timeout in
            ' SelectFromSP and can run long.
            My.Application.DoEvents()

            tbl = Nothing
            tbl = SelectFromSP("AzurirajNC", param, Nothing, False)
            ' SelectFromSP returns Nothing on any error, so Nothing is the only failure signal
            ' here.
            If IsNothing(tbl) Then Throw New Exception(My.Resources.GREŠKA_PRI_AŽURIRANJU_NC_A)

            If tihi_obracun = False Then
                poruka_radim(True, "", "")
            End If


        Catch ex As Exception
            If tihi_obracun = False Then
                poruka_radim(True, "", "")
            End If
            If tihi_obracun = False Then
                moj_msgbox(ex.Message, My.Resources.AŽURIRANJE_NC, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns the highest Z in MprGlava for the MT, till and year. MAX yields NULL when no row
    ''' matches, which becomes 0. On an exception, Return Nothing in an Int64 function also gives 0.
    ''' </summary>
    Public Function Zadnji_ZE(ByVal myMT As Integer, ByVal myBrKase As Integer, ByVal myGodina As Integer) As Int64
        Dim tbl As DataTable
        Try
            tbl = SelectResult("SELECT MAX(Z) AS Max FROM MprGlava " & _
                                 " WHERE MT = " & myMT & _
                                 " AND Kasa = " & myBrKase & _
                                 " and godina=" & myGodina, False)
            If IsDBNull(tbl.Rows(0)("Max")) Then
                Zadnji_ZE = 0
            Else
                Zadnji_ZE = tbl.Rows(0)("Max")
            End If
            Return Zadnji_ZE
        Catch ex As Exception
            tbl = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The weekday comes from DatumZBO, the business date, not from today's calendar date. Opening
    ''' and closing columns are picked per day and passed to UnutarRadnogVremena. On any error the
    ''' message box is shown and the function returns its default, False.
    ''' </summary>
    Public Function RadnoVrijemeMT() As Boolean
        Dim tbl As DataTable
        Dim mDatumZBO As DateTime, mTrenutnoVrijeme As DateTime
        Try
            tbl = Nothing
            mDatumZBO = DatumZBO()
            ' Seconds are set to 0 and TimeSerial puts the value on a fixed base date, so only
            ' hour and minute are compared with the times built the same way in
            ' UnutarRadnogVremena.
            mTrenutnoVrijeme = TimeSerial(Date.Now.Hour(), Date.Now.Minute, 0)
            ' The MT number comes from the registry setting Param/MT; Val and CLng turn a missing
            ' or non-numeric value into 0. If no MT row matches, Rows(0) throws and the catch
            ' shows the error.
            tbl = SelectResult("Select PonOd, PonDo, UtoOd, UtoDo, SriOd, SriDo, CetOd, CetDo, PetOd, PetDo, SubOd, SubDo, NedOd, NedDo from MT where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))), False)
            If mDatumZBO.DayOfWeek = DayOfWeek.Sunday Then
                ' When closing is later than opening, now must lie between them. Otherwise it is
                ' open when now is after the opening time or before the closing time. This lets
                ' hours run past midnight: with 22:00 to 02:00, both 23:00 and 01:00 count as
                ' open. Both comparisons are strict, so exactly 22:00 is not after the opening
                ' time.
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("NedOd"), tbl.Rows(0)("NedDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            ElseIf mDatumZBO.DayOfWeek = DayOfWeek.Monday Then
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("PonOd"), tbl.Rows(0)("PonDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            ElseIf mDatumZBO.DayOfWeek = DayOfWeek.Tuesday Then
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("UtoOd"), tbl.Rows(0)("UtoDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            ElseIf mDatumZBO.DayOfWeek = DayOfWeek.Wednesday Then
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("SriOd"), tbl.Rows(0)("SriDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            ElseIf mDatumZBO.DayOfWeek = DayOfWeek.Thursday Then
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("CetOd"), tbl.Rows(0)("CetDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            ElseIf mDatumZBO.DayOfWeek = DayOfWeek.Friday Then
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("PetOd"), tbl.Rows(0)("PetDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            ElseIf mDatumZBO.DayOfWeek = DayOfWeek.Saturday Then
                If UnutarRadnogVremena(mTrenutnoVrijeme, tbl.Rows(0)("SubOd"), tbl.Rows(0)("SubDo")) Then
                    RadnoVrijemeMT = True
                Else
                    RadnoVrijemeMT = False
                End If
            End If

            Return RadnoVrijemeMT
        Catch ex As Exception
            If System.Windows.Forms.Application.OpenForms.OfType(Of pnl_radim).Any = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_RADNOG_VRE & vbCrLf & vbCrLf & ex.Message, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    Private Function UnutarRadnogVremena(ByVal sada As DateTime, ByVal vrijemeOd As Object, ByVal vrijemeDo As Object) As Boolean
        ' The stored values are reduced to hour and minute, so their date part does not matter. A
        ' DBNull value makes Convert.ToDateTime throw, which sends the caller to its catch. With
        ' equal times, for example 00:00 to 00:00, the Else branch counts every minute as open
        ' except 00:00 itself.
        Dim mOdVr As DateTime = TimeSerial(Convert.ToDateTime(vrijemeOd).Hour, Convert.ToDateTime(vrijemeOd).Minute, 0)
        Dim mDoVr As DateTime = TimeSerial(Convert.ToDateTime(vrijemeDo).Hour, Convert.ToDateTime(vrijemeDo).Minute, 0)
        If mOdVr < mDoVr Then
            Return sada > mOdVr And sada < mDoVr
        Else
            Return sada > mOdVr Or sada < mDoVr
        End If
    End Function

    ''' <summary>
    ''' Limits how long an operator may sell after the first receipt of the business date. Entry is
    ''' allowed when SatiRada is 0, cannot be read, or no receipt exists yet that day. The first
    ''' receipt is sought in MPRGlava and then in RacuniG. An error shows a message and returns
    ''' False.
    ''' </summary>
    Public Function RadnoVrijemeOperatera() As Boolean
        Dim tbl As DataTable
        Dim mDatumZBO As DateTime, mTrenutnoVrijeme As DateTime, mVrijemeUlazaOperatera As DateTime
        Dim SatiRada As Integer
        Dim vrijemeOdRada As TimeSpan
        Try
            tbl = Nothing
            mDatumZBO = DatumZBO()
            mTrenutnoVrijeme = DateTime.Now
            SatiRada = 0
            Try
                ' A failed query (Nothing), a missing operator row or a NULL SatiRada all throw
                ' here, and the inner catch treats that as no limit.
                tbl = SelectResult("Select SatiRada from Operateri where ID=" & myID, False)
                SatiRada = tbl.Rows(0)("SatiRada")
            Catch ex As Exception
                Return True
            End Try


            If SatiRada = 0 Then
                Return True
            End If

            'datum i vrijeme prodaje
            tbl = SelectResult("Select top 1 Datum from MPRGlava where MT = " & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and Operater = " & myID & " and Datum between '" & Format(mDatumZBO, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumZBO, "yyyy-MM-dd 23:59:59") & "' order by Datum", False)
            If tbl.Rows.Count = 0 Then  'datum i vrijeme gotovinskog racuna ako je prodaja vec zakljucena
                tbl = SelectResult("Select top 1 Datum from RacuniG where MT = " & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and Operater = " & myID & " and Datum between '" & Format(mDatumZBO, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumZBO, "yyyy-MM-dd 23:59:59") & "' order by Datum", False)

            End If
            If tbl.Rows.Count = 0 Then
                Return True
            End If


            ' The query is ordered by Datum ascending, so this is the earliest receipt of the day,
            ' the operator's start time.
            mVrijemeUlazaOperatera = tbl.Rows(0)("Datum")

            vrijemeOdRada = mTrenutnoVrijeme.Subtract(mVrijemeUlazaOperatera)
            ' TotalHours counts the whole span, days included. With SatiRada
            ' 8, a first sale at 08:10 allows entry at 16:05 (7h55m) and refuses it at 16:10
            ' (8h00m).
            If vrijemeOdRada.TotalHours >= SatiRada Then
                'nema pravo na ulaz u prodaju
                Return False
            Else
                'ima pravo na ulaz u prodaju
                Return True
            End If

        Catch ex As Exception
            If System.Windows.Forms.Application.OpenForms.OfType(Of pnl_radim).Any = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_SATI_RADA_ & vbCrLf & vbCrLf & ex.Message, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Enforces a rest period after the last receipt of the previous business day. Only that one
    ''' day is searched, first in RacuniG and then in MPRGlava, with the newest receipt first. With
    ''' no receipt that day, or SatiOdmora at 0 or unreadable, entry is allowed.
    ''' </summary>
    Public Function SatiOdmoraOperatera() As Boolean
        Dim tbl As DataTable
        Dim mDatumZBO As DateTime, vrijemePrekida As DateTime, mTrenutnoVrijeme As DateTime
        Dim SatiOdmora As Integer
        Dim vrijemeOdRada As TimeSpan
        Try
            tbl = Nothing
            ' One day before the business date, so the rest is counted from the end of the
            ' previous shift, not from receipts of the current day.
            mDatumZBO = DatumZBO.AddDays(-1)
            mTrenutnoVrijeme = DateTime.Now
            SatiOdmora = 0
            Try
                tbl = SelectResult("Select SatiOdmora from Operateri where ID=" & myID, False)
                SatiOdmora = tbl.Rows(0)("SatiOdmora")
            Catch ex As Exception
                Return True
            End Try


            If SatiOdmora = 0 Then
                Return True
            End If

            'datum i vrijeme prodaje
            tbl = SelectResult("Select top 1 Datum from RacuniG where MT = " & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and Operater = " & myID & " and Datum between '" & Format(mDatumZBO, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumZBO, "yyyy-MM-dd 23:59:59") & "' order by Datum desc", False)

            If tbl.Rows.Count = 0 Then
                tbl = SelectResult("Select top 1 Datum from MPRGlava where MT = " & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and Operater = " & myID & " and Datum between '" & Format(mDatumZBO, "yyyy-MM-dd 00:00:00") & "' and '" & Format(mDatumZBO, "yyyy-MM-dd 23:59:59") & "' order by Datum desc", False)
            End If

            If tbl.Rows.Count = 0 Then
                Return True
            End If


            ' With the descending order this is the last receipt of that day, the moment work
            ' stopped.
            vrijemePrekida = tbl.Rows(0)("Datum")

            vrijemeOdRada = mTrenutnoVrijeme.Subtract(vrijemePrekida)
            ' Entry is refused while the whole hours of the span, days included, are up to and
            ' including SatiOdmora. With 8 hours of rest
            ' and a last receipt at 22:00, 06:30 (8h30m) is refused and 07:00 (9h00m) is allowed.
            If Floor(vrijemeOdRada.TotalHours) <= SatiOdmora Then
                'nema pravo na ulaz u prodaju
                Return False
            Else
                'ima pravo na ulaz u prodaju
                Return True
            End If

        Catch ex As Exception
            If System.Windows.Forms.Application.OpenForms.OfType(Of pnl_radim).Any = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_SATI_ODMOR & vbCrLf & vbCrLf & ex.Message, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End Try
    End Function



#Region "-------------------------------------------------Ispis"
    ''' <summary>
    ''' Without a new connection, conn must already be open; the command joins mTransaction so it
    ''' sees uncommitted changes of the open transaction. With Use_New_Connection, a separate
    ''' connection tagged App=SmartPOSNewThread is opened and closed here and never joins the
    ''' transaction. Any error returns Nothing.
    ''' </summary>
    Public Function SelectResult(ByVal SQL_Query As String, Optional ByVal Use_New_Connection As Boolean = False, Optional ByVal _sqlconnection As SqlConnection = Nothing) As DataTable
        'aka CreateDTable
        Dim conn As SqlConnection = IIf(IsNothing(_sqlconnection), myConnection, _sqlconnection)
        If Use_New_Connection = True Then
            conn = New SqlConnection(conn.ConnectionString & ";App=SmartPOSNewThread;")
        End If
        Dim comm As New SqlCommand(SQL_Query, conn)
        If Not IsNothing(mTransaction) And Use_New_Connection = False Then
            comm.Transaction = mTransaction
        End If
        Dim table As New DataTable
        Dim reader As SqlDataReader = Nothing
        Try
            If Use_New_Connection = True Then
                conn.Open()
            End If
            ' Using takes the value reader holds on entry, which is Nothing. The reader opened
            ' inside is therefore released by the explicit Dispose that follows.
            Using reader
                reader = comm.ExecuteReader()
                table.Load(reader)
            End Using
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
            If Use_New_Connection = True Then
                conn.Close()
            End If
            Return table
        Catch ex As Exception
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
            If Use_New_Connection = True Then
                conn.Close()
            End If
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The first line of SmartHotel.tom in the startup folder must hold server, database, user and
    ''' password separated by @, in that order. Index 3 is read outside the Try, so a line with
    ''' fewer parts throws to the caller. A missing file (after a message box), a failed QuickOpen
    ''' or a failed query returns Nothing. The connection is closed before returning.
    ''' </summary>
    Public Function SelectResultHotel(ByVal SQL_Query As String) As DataTable
        Dim conn As SqlConnection
        Dim comm As SqlCommand
        Dim reader As SqlDataReader
        Dim table As DataTable
        Dim connection_string As String
        Dim Pom() As String
        ReDim Pom(4)

        If Not FileIO.FileSystem.FileExists(Application.StartupPath & "\SmartHotel.tom") Then
            moj_msgbox("NEDOSTAJE SmartHotel.tom DATOTEKA !", "GREŠKA", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If
        Dim myReader As New System.IO.StreamReader(Application.StartupPath & "\SmartHotel.tom")
        ' Split replaces the array sized by ReDim, so Pom gets as many elements as the line has
        ' parts.
        Pom = Split(myReader.ReadLine(), "@")
        myReader.Close()

        connection_string = ""

        connection_string = "Data Source=" & Pom(0) & _
                    ";Initial Catalog=" & Pom(1) & _
                    ";Persist Security Info=True;User ID=" & Pom(2) & _
                    ";Password=" & Pom(3) & ";Connect Timeout=10"
        table = New DataTable("mTable")
        conn = New SqlConnection(connection_string)
        If clsTrySQLConnect.QuickOpen(conn, 5) = True Then
            Try
                comm = New SqlCommand
                comm.Connection = conn
                comm.CommandText = SQL_Query
                reader = comm.ExecuteReader
                table.Load(reader)
                reader.Close()
                reader = Nothing
                conn.Close()
                Return table
            Catch ex As Exception
                conn.Close()
                reader = Nothing
                table = Nothing
                Return Nothing
            End Try
        Else
            reader = Nothing
            table = Nothing
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Always opens a fresh SqlConnection that copies its connection string from mSQLConn or from
    ''' myConnection, so the procedure never runs inside mTransaction. The first result set is
    ''' loaded into a DataTable. Any exception closes the connection and returns Nothing, which
    ''' callers treat as failure.
    ''' </summary>
    Public Function SelectFromSP(ByVal spname As String, ByVal arPar As SqlClient.SqlParameter(), Optional ByVal mSQLConn As SqlConnection = Nothing, Optional ByVal konekcija2 As Boolean = False) As DataTable
        Dim cmd As SqlCommand
        Dim reader As SqlDataReader
        Dim table As DataTable
        Dim Tabela As DataTable
        Dim connection_string As String
        Dim SQLConnection As SqlConnection
        Try
            ' Only for this one mOIBKorisnika value and with konekcija2 True, the central database
            ' connection string from the settings replaces the given connection.
            If mOIBKorisnika = "33727422099" And konekcija2 Then
                mSQLConn = New SqlConnection(My.Settings.CentralDBConnectionString)
            End If
            cmd = New SqlCommand
            table = New DataTable("mTable")
            connection_string = ""
            SQLConnection = New SqlConnection
            If IsNothing(mSQLConn) Then
                SQLConnection.ConnectionString = myConnection.ConnectionString
            Else
                SQLConnection.ConnectionString = mSQLConn.ConnectionString
            End If

            cmd.Connection = SQLConnection
            Tabela = New DataTable()

            SQLConnection.Open()

            cmd.CommandText = spname
            cmd.CommandType = CommandType.StoredProcedure

            If Not IsNothing(arPar) Then
                cmd.Parameters.AddRange(arPar)
            End If
            ' A CommandTimeout of 0 means the command may run without any time limit.
            cmd.CommandTimeout = 0
            reader = cmd.ExecuteReader
            table.Load(reader)
            reader = Nothing
            ' A SqlParameter can belong to only one parameter collection at a time. Clearing it
            ' here lets the caller reuse the same array in another call.
            cmd.Parameters.Clear()
            cmd.Dispose()
            SQLConnection.Close()

            Return table
        Catch ex As Exception
            If Not IsNothing(cmd) Then
                cmd.Dispose()
            End If
            If Not IsNothing(SQLConnection) Then
                SQLConnection.Close()
            End If
            Return Nothing
        End Try

    End Function 'SelectFromSP

#End Region

    ''' <summary>
    ''' Runs the ZakljuciAzbarPromet procedure for one MT and till, both passed as BigInt. Any
    ''' failure closes an open progress panel before the error box so the box is not left behind it.
    ''' </summary>
    Public Sub ZakljuciAzbarPromet(ByVal MT As Int64, ByVal Kasa As Int64)
        Try
            Dim cmd As New SqlClient.SqlCommand()
            Dim param(1) As SqlClient.SqlParameter

            param(0) = New SqlClient.SqlParameter("@MT", SqlDbType.BigInt)
            param(0).Value = MT

            param(1) = New SqlClient.SqlParameter("@Kasa", SqlDbType.BigInt)
            param(1).Value = Kasa

            Dim tbl As DataTable = Nothing
            ' The result table is not used. Errors inside the procedure call come back as Nothing,
            ' which is turned into an exception here.
            tbl = SelectFromSP("ZakljuciAzbarPromet", param, Nothing, False)
            If IsNothing(tbl) Then Throw New Exception("ZakljuciAzbarPromet")

        Catch ex As Exception
            If System.Windows.Forms.Application.OpenForms.OfType(Of pnl_radim).Any = True Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_AZBAR_P & vbCrLf & vbCrLf & ex.Message, My.Resources.AZBAR_PROMET, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Module
