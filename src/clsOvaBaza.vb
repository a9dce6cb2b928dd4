''' <summary>
''' Works out, once in the constructor, which database this is and what role it plays, by running
''' several queries through SelectResult. The results are cached in fields exposed as read/write
''' properties. It reads this database's id from Config and the main database's id from DBGLAVNA,
''' and compares them to set IsGlavna. It then checks UdaljeneKonekcije for rows flagged MTGlavnaDB
''' that belong to this id or to other ids, and whether the table has any rows at all. A query that
''' returns Nothing or no rows leaves the matching default in place. Nothing re-queries later, so
''' property values only change when set directly.
''' </summary>
Public Class clsOvaBaza
#Region "Polja"
    Dim mIDDB, mGlavnaDB_IDDB As String
    Dim mIsGlavna As Boolean
    Dim mIsMTbaza As Boolean
    Dim mMTOveBaze As DataTable
    Dim mImaDrugaDBMT As Boolean
    Dim mImaUdaljeneKonekcije As Boolean
#End Region

#Region "Propertiji"
    Public Property IDDB() As String
        Get
            Return mIDDB
        End Get
        Set(ByVal value As String)
            mIDDB = value
        End Set
    End Property

    Public Property IsGlavna() As Boolean
        Get
            Return mIsGlavna
        End Get
        Set(ByVal value As Boolean)
            mIsGlavna = value
        End Set
    End Property

    Public Property IsMTBaza() As Boolean
        Get
            Return mIsMTbaza
        End Get
        Set(ByVal value As Boolean)
            mIsMTbaza = value
        End Set
    End Property

    Public Property IDDB_GLAVNADB() As String
        Get
            Return mGlavnaDB_IDDB
        End Get
        Set(ByVal value As String)
            mGlavnaDB_IDDB = value
        End Set
    End Property

    Public Property MTOveBaze() As DataTable
        Get
            Return mMTOveBaze
        End Get
        Set(ByVal value As DataTable)
            mMTOveBaze = value
        End Set
    End Property

    Public Property ImaDrugaDBMT() As Boolean
        Get
            Return mImaDrugaDBMT
        End Get
        Set(ByVal value As Boolean)
            mImaDrugaDBMT = value
        End Set
    End Property

    Public Property ImaUdaljeneKonekcije() As Boolean
        Get
            Return mImaUdaljeneKonekcije
        End Get
        Set(ByVal value As Boolean)
            mImaUdaljeneKonekcije = value
        End Set
    End Property

#End Region

    Sub New()
        Dim dtIDDB, dtIDDBGlavna, dtMT As DataTable
        Dim dtBezIDDB_GL As DataTable

        ' Only the first Config row is used. ISNULL turns a NULL id into an empty string, so the
        ' field assignment never receives DBNull.
        dtIDDB = SelectResult("SELECT ISNULL(IDDB,'') IDDB_BAZE FROM dbo.Config", False, Nothing)

        ' The defaults are set before the result is read, so a missing or empty Config result
        ' leaves IDDB empty and both flags False.
        mIDDB = ""
        mGlavnaDB_IDDB = ""
        mIsGlavna = False
        mIsMTbaza = False

        If Not dtIDDB Is Nothing Then
            If dtIDDB.Rows.Count > 0 Then
                mIDDB = dtIDDB.Rows(0)("IDDB_BAZE")
            End If
        End If

        dtIDDBGlavna = SelectResult("SELECT ISNULL(IDDB_GLAVNA,'') IDDB_GLAVNA FROM dbo.DBGLAVNA", False, Nothing)
        If Not dtIDDBGlavna Is Nothing Then
            If dtIDDBGlavna.Rows.Count > 0 Then
                mGlavnaDB_IDDB = dtIDDBGlavna.Rows(0)("IDDB_GLAVNA")

                ' If both ids come back empty, for example Config has no id and DBGLAVNA stores an
                ' empty string, they compare equal and IsGlavna becomes True.
                If mIDDB = dtIDDBGlavna.Rows(0)("IDDB_GLAVNA") Then
                    mIsGlavna = True
                End If
            End If
        End If

        ' Single quotes are doubled so the id can sit inside a SQL string literal; for example,
        ' O'K becomes 'O''K'.
        dtMT = SelectResult("SELECT top 1 mt FROM dbo.UdaljeneKonekcije WHERE MTGlavnaDB=1 AND IDDB='" & mIDDB.Replace("'", "''") & "'", False, Nothing)
        If Not dtMT Is Nothing Then
            If dtMT.Rows.Count > 0 Then
                mIsMTbaza = True
            End If
        End If

        ' MTOveBaze stays Nothing if the query returns Nothing. It can also be a table with zero
        ' rows when no flagged connection exists for this id.
        dtMT = SelectResult("SELECT distinct UdaljeneKonekcije.MT,MT.NazivMT FROM dbo.UdaljeneKonekcije inner join MT on UdaljeneKonekcije.MT = MT.MT WHERE MTGlavnaDB=1 AND IDDB='" & mIDDB.Replace("'", "''") & "'", False, Nothing)
        If Not dtMT Is Nothing Then
            mMTOveBaze = dtMT
        End If

        ' ImaDrugaDBMT is True when at least one flagged row belongs to a database id other than
        ' this one.
        dtBezIDDB_GL = SelectResult("SELECT ID from UdaljeneKonekcije where MTGlavnaDB=1 AND IDDB<>'" & mIDDB.Replace("'", "''") & "'", False, Nothing)
        If dtBezIDDB_GL Is Nothing OrElse dtBezIDDB_GL.Rows.Count = 0 Then
            mImaDrugaDBMT = False
        Else
            mImaDrugaDBMT = True
        End If

        ' No filter is applied here, so any row at all in UdaljeneKonekcije sets
        ' ImaUdaljeneKonekcije to True.
        dtBezIDDB_GL = SelectResult("SELECT ID from UdaljeneKonekcije", False, Nothing)
        If dtBezIDDB_GL Is Nothing OrElse dtBezIDDB_GL.Rows.Count = 0 Then
            mImaUdaljeneKonekcije = False
        Else
            mImaUdaljeneKonekcije = True
        End If

    End Sub
End Class
