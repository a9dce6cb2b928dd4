' Loads the Dozvole_dok_MT row for one MT number, plus database identifiers and SQL Server
' connection settings, from the local database and keeps them in fields behind read-write
' properties. The constructor runs all of its queries first and then takes one of three paths. The
' first applies when the MT row exists and UdaljeneKonekcije holds more than one distinct IDDB.
' The second applies when the row exists but there is at most one IDDB, and the third when no row
' exists. Only the first path reads the flags and remote connections from the row; the others set
' fixed defaults and reuse modPCKasa.myConnection or the Centrala connection.
Imports System.Data.SqlClient

Public Class clsPostavkeRadaMT
    ''' <summary>
    ''' Holds the MT read from the row, or 99999999 when no Dozvole_dok_MT row matches the requested
    ''' MT.
    ''' </summary>
    Private mMT As Long
    Private mBrkase As Long
    Private mIDDB_glavnedb As String
    Private mIDDB_mtdb As String
    Private mMT_uldok As Boolean
    Private mMT_izldok As Boolean
    Private mMT_kalkTrg As Boolean
    Private mMT_kalkPro As Boolean
    Private mSyncIzvorIzlDok As Boolean
    Private mSyncUlDok As Boolean
    Private mMT_primkakalkulacija As Boolean
    ''' <summary>
    ''' IDDB from the first dbo.Config row, or an empty string when Config has no rows.
    ''' </summary>
    Private mIDDB_ovebaze As String
    ''' <summary>
    ''' Either a connection built here from stored server credentials, the shared
    ''' modPCKasa.myConnection object, or Nothing when the credentials are incomplete.
    ''' </summary>
    Private mMTDBConn1 As SqlConnection
    Private mMTDBConn2 As SqlConnection
    Private mAzurirajMaticnePodatke As Boolean
    Private mCitajZalihu As Boolean
    Private mSlanjeDirektnaKom As Boolean
    Private mSmartComm As Boolean

    Public Sub New(ByVal pMT As Long)
        Dim dtIDDB As DataTable
        ' The number of distinct IDDB values chooses the path. A count above 1 treats the setup as
        ' multi-database and reads the per-MT settings; a count of 0 or 1 uses the fixed defaults.
        dtIDDB = SelectResult("select distinct IDDB from UdaljeneKonekcije", False, Nothing)
        
        Dim BrojBaza As Integer = dtIDDB.Rows.Count

        ' Every connection column falls back twice. It takes the MT's own MTGlavnaDB=1 row (ukmt),
        ' else the single Centrala=1 row (ukc, joined on 1=1 so it reaches every row), else '' or
        ' 0. For example, with no ukmt row and a Centrala row with Port 1433, Port is 1433, and
        ' with neither row it is 0.
        Dim tblMT As DataTable = SelectResult("SELECT dmt.*,ISNULL(ukmt.BrKase,ISNULL(ukc.BrKase,0)) BrKase,ISNULL(ukmt.[Server],ISNULL(ukc.[Server],'')) [Server] ,ISNULL(ukmt.Baza,ISNULL(ukc.Baza,'')) Baza , " & _
                                              "ISNULL(ukmt.KorisnickoIme,ISNULL(ukc.KorisnickoIme,'')) KorisnickoIme ,ISNULL(ukmt.Lozinka,ISNULL(ukc.Lozinka,'')) Lozinka ,ISNULL(ukmt.Port,ISNULL(ukc.Port,0)) Port , " & _
                                              "ISNULL(ukmt.AzurirajMaticnePodatke,ISNULL(ukc.AzurirajMaticnePodatke,0)) AzurirajMaticnePodatke ,ISNULL(ukmt.CitajZalihu,ISNULL(ukc.CitajZalihu,0)) CitajZalihu , " & _
                                              "ISNULL(ukmt.SlanjeDirektnaKomunikacija,ISNULL(ukc.SlanjeDirektnaKomunikacija,0)) SlanjeDirektnaKomunikacija ,ISNULL(ukmt.SmartComm,ISNULL(ukc.SmartComm,0)) SmartComm , " & _
                                              "ISNULL(ukmt.GoogleDiskPath,ISNULL(ukc.GoogleDiskPath,'')) GoogleDiskPath ,ISNULL(ukmt.Server2,ISNULL(ukc.Server2,'')) Server2 ,ISNULL(ukmt.Port2,ISNULL(ukc.Port2,0)) Port2 , " & _
                                              "ISNULL(ukmt.IDDB,ISNULL(ukc.IDDB,'')) IDDB ,ISNULL(ukmt.Naziv,ISNULL(ukc.Naziv,'')) Naziv ,ISNULL(ukmt.MTGlavnaDB,0) " & _
                                      "FROM dbo.Dozvole_dok_MT dmt  LEFT JOIN (SELECT TOP 1 * FROM dbo.UdaljeneKonekcije WHERE Centrala=1) ukc on 1=1 LEFT JOIN (SELECT TOP 1 * FROM dbo.UdaljeneKonekcije WHERE MTGlavnaDB=1 AND MT=" & pMT & ") ukmt ON dmt.mt=ukmt.mt " & _
                                      "WHERE dmt.MT = " & pMT, False, Nothing)
        Dim tblDBGlavna As DataTable = SelectResult("SELECT ISNULL(IDDB_GLAVNA,'') IDDB_GLAVNA FROM dbo.DBGLAVNA", False, Nothing)
        Dim tblConfig As DataTable = SelectResult("SELECT ISNULL(IDDB,'') IDDB_BAZE FROM dbo.Config", False, Nothing)
        ' Reads the IDDB of this MT's own main-database row. It feeds IDDB_MTDB only on the
        ' multi-database path.
        Dim tblUdNTMT As dataTable = SelectResult("SELECT isnull(IDDB,'') IDDB_MT FROM  dbo.UdaljeneKonekcije where MTGlavnaDB=1 and MT=" & pMT, False, Nothing)
        ' Reads the whole Centrala row. It is used only on the path where no Dozvole_dok_MT row
        ' exists.
        Dim tblUdNTC As dataTable = SelectResult("SELECT * FROM  dbo.UdaljeneKonekcije where Centrala=1", False, Nothing)

        ' When the MT query returns Nothing, no branch runs. Every field then keeps its default:
        ' 0, False, Nothing.
        If Not tblMT Is Nothing Then
            If tblMT.Rows.Count > 0 Then
                mMT = tblMT.Rows(0)("MT")
                If tblConfig.Rows.Count > 0 Then
                    mIDDB_ovebaze = tblConfig.Rows(0)("IDDB_BAZE")
                Else
                    mIDDB_ovebaze = ""
                End If
                If tblDBGlavna.Rows.Count > 0 Then
                    mIDDB_glavnedb = tblDBGlavna.Rows(0)("IDDB_GLAVNA")
                Else
                    mIDDB_glavnedb = ""
                End If
                mBrkase = tblMT.Rows(0)("Brkase")
                ' Multi-database path: the permission and sync flags come straight from the MT
                ' row.
                If BrojBaza > 1 Then
                    If tblUdNTMT.Rows.Count>0 Then
                        ' An empty IDDB_MT falls back to the main database id. So an MT row with
                        ' IDDB '' and a DBGLAVNA id of X gives IDDB_MTDB = X.
                        mIDDB_mtdb = If(tblUdNTMT.Rows(0)("IDDB_MT")<>"",tblUdNTMT.Rows(0)("IDDB_MT"),mIDDB_glavnedb)
                    Else
                        mIDDB_mtdb = mIDDB_glavnedb
                    End If
                    mMT_uldok = tblMT.Rows(0)("UlDok")
                    mMT_izldok = tblMT.Rows(0)("IzlDok")
                    mMT_kalkTrg = tblMT.Rows(0)("KalkTrg")
                    mMT_kalkPro = tblMT.Rows(0)("KalkPro")
                    mSyncIzvorIzlDok = tblMT.Rows(0)("SyncIzvor_IzlDok")
                    mSyncUlDok = tblMT.Rows(0)("SyncUlDok")
                    mMT_primkakalkulacija = tblMT.Rows(0)("PrimkaKalkulacija")

                    ' A connection is built only when server, user, password and database are all
                    ' non-empty; otherwise mMTDBConn1 stays Nothing. A non-zero port is appended
                    ' after a comma. For example, Server srv with Port 1433 gives "Data
                    ' Source=srv,1433", and Port 0 gives "Data Source=srv".
                    If "" + tblMT.Rows(0)("Server") <> "" And "" + tblMT.Rows(0)("KorisnickoIme") <> "" And "" + tblMT.Rows(0)("Lozinka") <> "" And "" + tblMT.Rows(0)("Baza") <> "" Then
                        mMTDBConn1 = New SqlConnection("Data Source=" & tblMT.Rows(0)("Server") & If(tblMT.Rows(0)("Port") <> 0, "," & tblMT.Rows(0)("Port").ToString, "") & ";Initial Catalog=" & tblMT.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & tblMT.Rows(0)("KorisnickoIme") & ";Password=" & tblMT.Rows(0)("Lozinka") & ";Connect Timeout=10")
                    End If

                    ' The second connection reuses the user, password and database from the first,
                    ' changing only the server and port. It is created only when Server2 is
                    ' non-empty.
                    If "" + tblMT.Rows(0)("Server2") <> "" And "" + tblMT.Rows(0)("KorisnickoIme") <> "" And "" + tblMT.Rows(0)("Lozinka") <> "" And "" + tblMT.Rows(0)("Baza") <> "" Then
                        mMTDBConn2 = New SqlConnection("Data Source=" & tblMT.Rows(0)("Server2") & If(tblMT.Rows(0)("Port2") <> 0, "," & tblMT.Rows(0)("Port2").ToString, "") & ";Initial Catalog=" & tblMT.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & tblMT.Rows(0)("KorisnickoIme") & ";Password=" & tblMT.Rows(0)("Lozinka") & ";Connect Timeout=10")
                    End If

                    ' A null flag value is read as False before being stored in the Boolean field.
                    mAzurirajMaticnePodatke = If(IsDBNull(tblMT.Rows(0)("AzurirajMaticnePodatke")), False, tblMT.Rows(0)("AzurirajMaticnePodatke"))
                    mCitajZalihu = If(IsDBNull(tblMT.Rows(0)("CitajZalihu")), False, tblMT.Rows(0)("CitajZalihu"))
                    mSlanjeDirektnaKom = If(IsDBNull(tblMT.Rows(0)("SlanjeDirektnaKomunikacija")), False, tblMT.Rows(0)("SlanjeDirektnaKomunikacija"))
                    mSmartComm = If(IsDBNull(tblMT.Rows(0)("SmartComm")), False, tblMT.Rows(0)("SmartComm"))
                Else
                    ' At most one IDDB: the MT's database is the local one from Config. When
                    ' Config is empty it falls back to the main-database id, which may itself be
                    ' "" when DBGLAVNA has no row.
                    If tblConfig.Rows.Count > 0 Then
                        mIDDB_mtdb = mIDDB_ovebaze
                    Else
                        mIDDB_mtdb = mIDDB_glavnedb
                    End If
                    mMT_uldok = True
                    mMT_izldok = True
                    mMT_kalkTrg = True
                    mMT_kalkPro = True
                    mSyncIzvorIzlDok = False
                    mSyncUlDok = False
                    mMT_primkakalkulacija = False

                    ' Both properties then point at the same shared connection object, so opening
                    ' or closing it through one affects the other and every other user of
                    ' modPCKasa.myConnection.
                    mMTDBConn1 = modPCKasa.myConnection
                    mMTDBConn2 = modPCKasa.myConnection

                    mAzurirajMaticnePodatke = False
                    ' On both default paths stock reading is on, and the other three communication
                    ' flags are off.
                    mCitajZalihu = True
                    mSlanjeDirektnaKom = False
                    mSmartComm = False
                End If
            Else
                ' No settings row for this MT. MT becomes 99999999 and BrKase 0, whatever MT was
                ' requested.
                mMT = 99999999
                If tblConfig.Rows.Count > 0 Then
                    mIDDB_ovebaze = tblConfig.Rows(0)("IDDB_BAZE")
                Else
                    mIDDB_ovebaze = ""
                End If
                If tblDBGlavna.Rows.Count > 0 Then
                    mIDDB_glavnedb = tblDBGlavna.Rows(0)("IDDB_GLAVNA")
                Else
                    mIDDB_glavnedb = ""
                End If
                mBrkase = 0
                ' Unlike the single-database path, there is no fallback to the main-database id
                ' here. An empty Config leaves IDDB_MTDB as "".
                mIDDB_mtdb = mIDDB_ovebaze
                mMT_uldok = True
                mMT_izldok = True
                mMT_kalkTrg = True
                mMT_kalkPro = True
                mSyncIzvorIzlDok = False
                mSyncUlDok = False
                mMT_primkakalkulacija = False
                
                ' When a Centrala row exists but its credentials are incomplete, the matching
                ' connection stays Nothing. The shared myConnection is used only when no Centrala
                ' row exists.
                If tblUdNTC.Rows.Count>0 Then
                    If "" + tblUdNTC.Rows(0)("Server") <> "" And "" + tblUdNTC.Rows(0)("KorisnickoIme") <> "" And "" + tblUdNTC.Rows(0)("Lozinka") <> "" And "" + tblUdNTC.Rows(0)("Baza") <> "" Then
                        mMTDBConn1 = New SqlConnection("Data Source=" & tblUdNTC.Rows(0)("Server") & If(tblUdNTC.Rows(0)("Port") <> 0, "," & tblUdNTC.Rows(0)("Port").ToString, "") & ";Initial Catalog=" & tblUdNTC.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & tblUdNTC.Rows(0)("KorisnickoIme") & ";Password=" & tblUdNTC.Rows(0)("Lozinka") & ";Connect Timeout=10")
                    End If

                    If "" + tblUdNTC.Rows(0)("Server2") <> "" And "" + tblUdNTC.Rows(0)("KorisnickoIme") <> "" And "" + tblUdNTC.Rows(0)("Lozinka") <> "" And "" + tblUdNTC.Rows(0)("Baza") <> "" Then
                        mMTDBConn2 = New SqlConnection("Data Source=" & tblUdNTC.Rows(0)("Server2") & If(tblUdNTC.Rows(0)("Port2") <> 0, "," & tblUdNTC.Rows(0)("Port2").ToString, "") & ";Initial Catalog=" & tblUdNTC.Rows(0)("Baza") & ";Persist Security Info=True;User ID=" & tblUdNTC.Rows(0)("KorisnickoIme") & ";Password=" & tblUdNTC.Rows(0)("Lozinka") & ";Connect Timeout=10")
                    End If

                Else
                    mMTDBConn1 = modPCKasa.myConnection
                    mMTDBConn2 = modPCKasa.myConnection
                End If
                mAzurirajMaticnePodatke = False
                mCitajZalihu = True
                mSlanjeDirektnaKom = False
                mSmartComm = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' All properties are plain accessors with no validation. Setting one after construction
    ''' replaces the loaded value for every later reader of this instance.
    ''' </summary>
    Public Property MT() As Long
        Get
            Return mMT
        End Get
        Set(value As Long)
            mMT = value
        End Set
    End Property

    Public Property BrKase() As Long
        Get
            Return mBrkase
        End Get
        Set(value As Long)
            mBrkase = value
        End Set
    End Property

    Public Property IDDB_GLAVNEDB() As String
        Get
            Return mIDDB_glavnedb
        End Get
        Set(value As String)
            mIDDB_glavnedb = value
        End Set
    End Property

    Public Property IDDB_MTDB() As String
        Get
            Return mIDDB_mtdb
        End Get
        Set(value As String)
            mIDDB_mtdb = value
        End Set
    End Property

    Public Property MT_ULDOK() As Boolean
        Get
            Return mMT_uldok
        End Get
        Set(value As Boolean)
            mMT_uldok = value
        End Set
    End Property

    Public Property MT_IZL_DOK() As Boolean
        Get
            Return mMT_izldok
        End Get
        Set(value As Boolean)
            mMT_izldok = value
        End Set
    End Property

    Public Property MT_KALKTRG() As Boolean
        Get
            Return mMT_kalkTrg
        End Get
        Set(value As Boolean)
            mMT_kalkTrg = value
        End Set
    End Property
    Public Property MT_KALKPRO() As Boolean
        Get
            Return mMT_kalkPro
        End Get
        Set(value As Boolean)
            mMT_kalkPro = value
        End Set
    End Property
    Public Property MT_SyncIzvor_IZLDOK() As Boolean
        Get
            Return mSyncIzvorIzlDok
        End Get
        Set(value As Boolean)
            mSyncIzvorIzlDok = value
        End Set
    End Property
    Public Property MT_SYNCULDOK() As Boolean
        Get
            Return mSyncUlDok
        End Get
        Set(value As Boolean)
            mSyncUlDok = value
        End Set
    End Property
    Public Property MT_PRIMKAKALKULACIJA() As Boolean
        Get
            Return mMT_primkakalkulacija
        End Get
        Set(value As Boolean)
            mMT_primkakalkulacija = value
        End Set
    End Property
    Public Property IDDB_OVEBAZE() As String
        Get
            Return mIDDB_ovebaze
        End Get
        Set(value As String)
            mIDDB_ovebaze = value
        End Set
    End Property
    ''' <summary>
    ''' Callers must allow for Nothing, which this can return when the stored credentials were
    ''' incomplete on the multi-database or Centrala path.
    ''' </summary>
    Public Property MTDBConn1() As SqlConnection
        Get
            Return mMTDBConn1
        End Get
        Set(value As SqlConnection)
            mMTDBConn1 = value
        End Set
    End Property
    ''' <summary>
    ''' Comes from Server2/Port2 with the same credentials as MTDBConn1. On the default paths
    ''' without a Centrala row it is the same object as MTDBConn1.
    ''' </summary>
    Public Property MTDBConn2() As SqlConnection
        Get
            Return mMTDBConn2
        End Get
        Set(value As SqlConnection)
            mMTDBConn2 = value
        End Set
    End Property
    Public Property AzurirajMaticnePodatke() As Boolean
        Get
            Return mAzurirajMaticnePodatke
        End Get
        Set(value As Boolean)
            mAzurirajMaticnePodatke = value
        End Set
    End Property
    Public Property CitajZalihu() As Boolean
        Get
            Return mCitajZalihu
        End Get
        Set(value As Boolean)
            mCitajZalihu = value
        End Set
    End Property
    Public Property SlanjeDirektnaKom() As Boolean
        Get
            Return mSlanjeDirektnaKom
        End Get
        Set(value As Boolean)
            mSlanjeDirektnaKom = value
        End Set
    End Property
    ''' <summary>
    ''' True only on the multi-database path when the SmartComm column is set; both default paths
    ''' store False.
    ''' </summary>
    Public Property Is_SmartComm() As Boolean
        Get
            Return mSmartComm
        End Get
        Set(value As Boolean)
            mSmartComm = value
        End Set
    End Property
End Class
