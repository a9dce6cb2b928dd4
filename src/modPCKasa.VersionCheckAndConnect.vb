' Wraps database access for the cash register module and checks the stored program version at
' startup. DajAzbarPromet builds typed parameters and passes them to SelectDSFromSP, which runs a
' stored procedure on the shared myConnection, or on its own connection that it opens and closes.
' ProvjeriVerziju reads SmartVerzije, calls UpdateBaze when the database version is behind, and
' calls SpremiVerziju when the program version is newer. SpremiVerziju then reloads options and
' records the version in user settings. ConnectDB must open myConnection before the other methods
' run, and it ends the program if opening fails.
Imports System.Data.SqlClient

Partial Module modPCKasa

    'skripta,konekcija,metode za rad s bazom

    Public Function DajAzbarPromet(MT As Long, Kasa As Long, OdDatuma As DateTime, DoDatuma As DateTime, Zakljuceno As Integer, Sort As Integer, Tipapp As Integer, Z As Integer) As DataSet
        Try
            Dim arPar(7) As SqlClient.SqlParameter
            arPar(0) = New SqlClient.SqlParameter("@mt", SqlDbType.BigInt) : arPar(0).Value = MT
            arPar(1) = New SqlClient.SqlParameter("@kasa", SqlDbType.BigInt) : arPar(1).Value = Kasa
            ' The date is passed as a formatted string, and the DateTime parameter converts it
            ' back when the command executes.
            arPar(2) = New SqlClient.SqlParameter("@dateStart", SqlDbType.DateTime) : arPar(2).Value = Format(OdDatuma, "yyyy-MM-dd HH:mm:ss")
            arPar(3) = New SqlClient.SqlParameter("@dateEnd", SqlDbType.DateTime) : arPar(3).Value = Format(DoDatuma, "yyyy-MM-dd HH:mm:ss")
            arPar(4) = New SqlClient.SqlParameter("@zakljuceno", SqlDbType.Int) : arPar(4).Value = Zakljuceno
            arPar(5) = New SqlClient.SqlParameter("@sort", SqlDbType.Int) : arPar(5).Value = Sort
            arPar(6) = New SqlClient.SqlParameter("@tipapp", SqlDbType.Int) : arPar(6).Value = Tipapp
            arPar(7) = New SqlClient.SqlParameter("@Z", SqlDbType.Int) : arPar(7).Value = Z


            Dim mDS As DataSet

            Dim m2Tables(1) As String
            Dim m3Tables As String()

            m2Tables.SetValue("tblA", 0)
            m2Tables.SetValue("tblB", 1)

            m3Tables = m2Tables

            ' Passing Nothing as the connection makes SelectDSFromSP use the shared myConnection.
            mDS = SelectDSFromSP("DajAzbarPromet", arPar, m3Tables, Nothing, False)

            ' If SelectDSFromSP returns Nothing, mDS.Tables throws, and the Catch below also turns
            ' that into Nothing. Callers therefore get either a DataSet with tables or Nothing.
            If mDS.Tables.Count = 0 Then
                Return Nothing
            Else
                Return mDS
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function SelectDSFromSP(ByVal spname As String, ByVal arPar() As SqlClient.SqlParameter, ByVal mTables() As String, Optional ByVal mSQLConn As SqlConnection = Nothing,
                                   Optional ByVal konekcija2 As Boolean = False) As DataSet
        Dim myComm = New SqlClient.SqlCommand()
        Dim vlastitaKonekcija As Boolean = False
        Try
            Dim mDS = New DataSet()
            Dim mDTSD As SqlDataReader
            ' A dedicated connection to the central database is opened only when mOIBKorisnika
            ' equals this fixed value and konekcija2 is True. Only that connection is closed here.
            If (mOIBKorisnika = "33727422099" And konekcija2 = True) Then
                mSQLConn = New SqlClient.SqlConnection(My.Settings.PosDBCentralConnectionString)
                mSQLConn.Open()
                vlastitaKonekcija = True
            End If

            If IsNothing(mSQLConn) Then
                myComm.Connection = myConnection
            Else
                myComm.Connection = mSQLConn
            End If
            myComm.CommandText = spname

            myComm.CommandType = CommandType.StoredProcedure
            myComm.Parameters.AddRange(arPar)
            ' A timeout of 0 lets the procedure run with no time limit.
            myComm.CommandTimeout = 0
            mDTSD = myComm.ExecuteReader()
            ' Result sets are mapped to mTables by position, so the procedure's first result fills
            ' tblA and its second fills tblB.
            mDS.Load(mDTSD, LoadOption.PreserveChanges, mTables)
            mDTSD = Nothing
            ' Clearing detaches the caller's SqlParameter objects, so the same array can be added
            ' to another command later.
            myComm.Parameters.Clear()
            myComm.Dispose()
            If vlastitaKonekcija Then mSQLConn.Close()
            Return mDS
        Catch ex As Exception
            myComm.Dispose()
            If vlastitaKonekcija Then mSQLConn.Close()
            ' Every failure is reported only as Nothing. The exception itself is discarded.
            Return Nothing
        End Try
    End Function

    Public Function SelectResultORA(ByVal mOraConn As OracleClient.OracleConnection, ByVal SQL_Query As String) As DataTable
        Try
            Dim myDT As DataTable = Nothing
            Dim myRDT As OracleClient.OracleDataReader
            Dim myComm = New OracleClient.OracleCommand()
            myDT = New DataTable("mTable")
            ' The caller owns mOraConn and must open it before calling. The rows land in a table
            ' named mTable, and Nothing is returned on any error.
            myComm.Connection = mOraConn
            myComm.CommandText = SQL_Query
            myComm.CommandTimeout = 0
            myRDT = myComm.ExecuteReader()
            myDT.Load(myRDT)
            Return myDT
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Sub ProvjeriVerziju(Optional ProvjeraNakonRacuna As Boolean = True, Optional SamoUPDATEDB As Boolean = False, Optional PrvoPokretanje As Boolean = False)
        Dim dt As DataTable
        Dim komanda2 As SqlCommand
        Dim verzije0 As Integer = 0
        Dim verzije1 As Integer = 0
        Dim verzije2 As Integer = 0
        Dim verzije3 As Integer = 0

        komanda2 = New SqlCommand("if not exists (select column_name from INFORMATION_SCHEMA.columns where TABLE_NAME = 'SmartVerzije' AND COLUMN_NAME = 'DB' )  ALTER TABLE [SmartVerzije] add DB INT not null DEFAULT 0", myConnection, mTransaction)
        komanda2.ExecuteNonQuery()

        Dim broj_verzije(3) As String
        dt = New DataTable
        dt = SelectResult("Select * from SmartVerzije", False, Nothing)
        If dt.Rows.Count > 0 Then
            broj_verzije = Split(dt.Rows(0).Item("SP"), ".")
            If broj_verzije.Length = 3 Or broj_verzije(0) = "" Then
                verzije0 = 0
                verzije1 = 0
                verzije2 = 0
                verzije3 = 0
            Else
                verzije0 = CInt(broj_verzije(0))
                verzije1 = CInt(broj_verzije(1))
                verzije2 = CInt(broj_verzije(2))
                verzije3 = CInt(broj_verzije(3))
            End If
        End If

        ' Only the first row of SmartVerzije is consulted. UpdateBaze runs when the compiled
        ' db_version is greater than the stored DB value.
        If dt.Rows.Count > 0 AndAlso db_version > dt.Rows(0).Item("DB") Then ' AKO imamo razliku u verzijama baze, poziovemo updateBAzu za razliku u verzijama
            UpdateBaze(False, Nothing)
        End If
        If verzije0 < My.Application.Info.Version.Major Or
           (verzije0 = My.Application.Info.Version.Major And verzije1 < My.Application.Info.Version.Minor) Or
           (verzije0 = My.Application.Info.Version.Major And verzije1 = My.Application.Info.Version.Minor And verzije2 < My.Application.Info.Version.Build) Or
            (verzije0 = My.Application.Info.Version.Major And verzije1 = My.Application.Info.Version.Minor And verzije2 = My.Application.Info.Version.Build And verzije3 < My.Application.Info.Version.Revision) Then
            SpremiVerziju()
        End If
    End Sub

    Public Sub SpremiVerziju()
        Dim SQL As String = ""
        Dim cmd As SqlCommand
        cmd = New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0

        Try
            Dim dt0 As DataTable = Nothing
            Try

                dt0 = SelectResult("Select * from SmartVerzije", False, Nothing)
                If dt0.Rows.Count > 0 Then
                    ' The UPDATE has no WHERE clause, so it rewrites SP in every row but leaves DB
                    ' unchanged.
                    SQL = "UPDATE SmartVerzije SET SP = '" & CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & "." & CStr(My.Application.Info.Version.Build) & "." & CStr(My.Application.Info.Version.Revision) & "'"
                    cmd.CommandText = SQL
                    cmd.ExecuteNonQuery()
                Else
                    ' The first insert fills SO, SC and SR with empty strings and stores
                    ' db_version in DB.
                    SQL = "INSERT INTO SmartVerzije ( SO,SP,SC,SR,DB ) Values ('','" & CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & "." & CStr(My.Application.Info.Version.Build) & "." & CStr(My.Application.Info.Version.Revision) & "','','',"
                    SQL = SQL & CStr(db_version) & ")"
                    cmd.CommandText = SQL
                    cmd.ExecuteNonQuery()
                End If

            Catch ex As Exception
                ' Errors are shown to the user, but option reload and the registry write below
                ' still run afterwards.
                moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_SmartVer, My.Resources.UPDATE_BAZE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try
            dt0 = Nothing
            napuni_opcije()
            ' SaveSetting writes to the per-user VB program settings in the registry, under
            ' myEXEname, section Temp.
            SaveSetting(myEXEname, "Temp", "LastVer", CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & "." & CStr(My.Application.Info.Version.Build) & "." & CStr(My.Application.Info.Version.Revision))
        Catch ex As Exception

        End Try

    End Sub

    Public Sub napuni_opcije()
        ' Calls read_opt for each index from 0 to 1000 inclusive, which is 1001 calls.
        For i As Integer = 0 To 1000
            read_opt(1, i, False)
        Next
    End Sub

    Public Sub PrebacajKase()
        ' Switching happens only when the logged-in operator has PrebaciMTKasa=1. Their MT and
        ' BrKase then replace the configured ones.
        Dim DT As DataTable = SelectResult("Select MT,BrKase from Operateri where ID=" & myID & " and PrebaciMTKasa=1", False, Nothing)
        If DT.Rows.Count > 0 Then
            ' The current MT and register number are copied to TmpMT and TmpBrKase before being
            ' overwritten. Without this step the original values would be lost.
            SaveSetting(myEXEname, "Param", "TmpMT", GetSetting(myEXEname, "Param", "MT", "0"))
            SaveSetting(myEXEname, "Param", "TmpBrKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
            SaveSetting(myEXEname, "Param", "MT", DT.Rows(0).Item("MT"))
            SaveSetting(myEXEname, "Param", "BrKase", DT.Rows(0).Item("BrKase"))
            ' The messages, taxes, register and options are reinitialised so they pick up the new
            ' MT and BrKase values.
            InitPoruka()
            InitPoreza()
            InitKase(1)
            InitOpcija()
            KasaPrebacena = True
        Else
            KasaPrebacena = False
        End If
    End Sub

    Public Sub Poruka(ByVal tekst As String)
        ' Sets the label text before the form is shown.
        frmPoruka.lblPoruka.Text = tekst
        frmPoruka.Show()
    End Sub

    Public Sub ConnectDB(_ConnectionString) 'u modulu se nalazi deklaracija myConnection As SqlClient.SqlConnection 'mConnection,mTransaction - varijable za spajanje na bazu i transakcije

        ' Returns at once if the connection is already open, so calling this repeatedly does not
        ' reopen it.
        If myConnection.State = ConnectionState.Open Then
            Exit Sub
        End If
        Try
            myConnection.ConnectionString = _ConnectionString
            myConnection.Open()
            ' Failures while building the MT settings or clsOvaBaza are ignored and do not stop
            ' the connection from being used.
            Try
                KreirajKolekcijuPostavkeMT()
                OvaBaza = New clsOvaBaza
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Closes any visible busy panel before showing the error message.
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then
                poruka_radim(True, "", "")
            End If
            ' After the message, End terminates the whole application. Code that runs after
            ' ConnectDB can therefore assume the connection opened.
            moj_msgbox(My.Resources.Greška_pri_konekciji & vbNewLine & vbNewLine & ex.Message, My.Resources.Konekcija_na_bazu, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End
        End Try

    End Sub

    Private Sub KreirajKolekcijuPostavkeMT()
        Try
            ' The dictionary is cleared first, so it ends up holding at most one entry, keyed by
            ' the MT from settings. The default MT is "0".
            DictPostavkeRadaMT.Clear()
            Dim POS As New clsPostavkeRadaMT(GetSetting(myEXEname, "Param", "MT", "0"))
            If Not DictPostavkeRadaMT.ContainsKey(POS.MT) Then
                DictPostavkeRadaMT.Add(POS.MT, POS)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Module
