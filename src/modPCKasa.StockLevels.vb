' Checks whether a sale would push stock below zero, and reads stock balances from SQL Server
' stored procedures. ImaNaZalihi drives the check: it reads two registry flags and looks up the
' article's Vrsta. It then adds pending Narudzbe quantities to the new amount and compares the
' total with balances that ZalihaArtiklaBEZNC returns as two tables, mTableU and mTableT. Vrsta 9,
' 96 and 93 are matched against mTableT and the TRG flag, and most other Vrsta values against
' mTableU and the UGO flag. ZalihaArtikla and ZalihaNCSviArtikli instead fill session temp tables
' through the shared myConnection and mTransaction.
Imports System.Data.OracleClient
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports Tring.Fiscal

Partial Module modPCKasa

    ''' <summary>
    ''' Returns True when selling Unos more of the article is allowed. It returns False only after
    ''' showing a message, when a checked balance minus demand goes below zero. Every early exit
    ''' returns True, and so does any Vrsta other than 4, 0, 9, 96 or 93.
    ''' </summary>
    Public Function ImaNaZalihi(Unos As Decimal, IDArtikla As Long) As Boolean
        ' Both flags default to "0" when unset, so with neither one stored the check is skipped
        ' entirely.
        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusUGO", "0") = "0" And GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusTRG", "0") = "0" Then
            Return True
        End If
        Dim tbl As DataTable = Nothing
        ' Only the first row's Vrsta is read, and every branch below keys off it.
        tbl = SelectResult("Select Vrsta from Artikli where ID=" & IDArtikla, False, Nothing)
        ' Vrsta 9, 96 and 93 form the group governed by the TRG flag; with that flag off, such an
        ' article passes without any stock query.
        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusTRG", "0") = "0" And
          (tbl.Rows(0)("Vrsta") = 9 Or tbl.Rows(0)("Vrsta") = 96 Or tbl.Rows(0)("Vrsta") = 93) Then
            Return True
        End If
        ' With UGO off, every article outside 9, 96 and 93 returns here. That includes Vrsta 4 and
        ' 0, whose TRG-type ingredients would otherwise be checked against mTableT.
        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusUGO", "0") = "0" And
             tbl.Rows(0)("Vrsta") <> 9 And
             tbl.Rows(0)("Vrsta") <> 96 And
             tbl.Rows(0)("Vrsta") <> 93 Then
            Return True
        End If
        Dim mDataTable As DataTable = Nothing
        Dim mDataTable2 As DataTable = Nothing
        ' Quantities already in Narudzbe for this article and the registry MT count as demand too.
        ' SUM over no rows yields one row holding DBNull, which is handled below.
        mDataTable = SelectResult("Select SUM(Kolicina) as Kolicina from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and IDArtikla=" & IDArtikla, False, Nothing)
        Dim mOst As Decimal = 0
        Dim mUkupno As Decimal = 0
        If Not IsDBNull(mDataTable.Rows(0)("Kolicina")) Then
            mUkupno = mDataTable.Rows(0)("Kolicina")
        End If
        ' Example: 3 already ordered plus Unos 2 give mUkupno 5, the total that each stock figure
        ' must cover.
        mUkupno += Unos
        Dim SqlSelect As String = ""


        Dim ds As DataSet
        Dim mDate As DateTime = Date.Now
        ' Balances are taken as of now for the registry MT, with the article argument left at its
        ' default 0.
        ds = ZalihaArtiklaBEZNC(GetSetting(myEXEname, "Param", "MT", "0"), mDate)

        ' ZalihaArtiklaBEZNC returns Nothing when either stored-procedure call throws, and in that
        ' case the sale is allowed.
        If IsNothing(ds) Then
            Return True
        End If

        ' For Vrsta 4 the demand is spread over ingredients. Each ingredient's NormativNeto is
        ' summed across the general norms (mt = -1) of every article listed in MenuDesigner under
        ' this ID.
        If tbl.Rows(0)("Vrsta") = 4 Then
            SqlSelect = "select norms.idsastojka, sum(norms.NormativNeto) NormativNeto, Artikli.Vrsta, Artikli.Naziv from NormG inner join NormS on NormG.idNorm = NormS.idNorm inner join Artikli on NormS.idsastojka = artikli.id where normg.mt = -1 and normg.idartikla in (select IDArtikla from MenuDesigner where IDMenu=" & IDArtikla & ") group by norms.idsastojka , Artikli.Vrsta, Artikli.Naziv order by norms.idsastojka "
            mDataTable2 = SelectResult(SqlSelect, False, Nothing)
            For i = 0 To mDataTable2.Rows.Count - 1
                Dim mSastojak As Boolean = False

                ' Vrsta 93 fails this test, so a 93 ingredient is checked against mTableT.
                ' Ingredients of Vrsta 1 or 5 fall to the last Else and are never checked.
                If mDataTable2.Rows(i)("Vrsta") <> 9 And mDataTable2.Rows(i)("Vrsta") <> 96 And mDataTable2.Rows(i)("Vrsta") <> 93 And mDataTable2.Rows(i)("Vrsta") <> 1 And mDataTable2.Rows(i)("Vrsta") <> 5 Then
                    ' An empty mTableU leaves every non-TRG ingredient unchecked, because
                    ' mSastojak stays False.
                    If ds.Tables("mTableU").Rows.Count > 0 Then
                        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusUGO", "0") = "1" Then
                            Try
                                ' DataTable.Select returns an empty array when no row matches, so
                                ' indexing (0) throws and the catch sets mOst to 0.
                                mOst = ds.Tables("mTableU").Select("idartikla=" & mDataTable2.Rows(i)("IDSastojka"))(0)("saldo")
                            Catch ex As Exception

                                mOst = 0
                            End Try
                            ' mOst is overwritten in every iteration that sets mSastojak True, so
                            ' a value left over from an earlier ingredient is never compared.
                            mSastojak = True
                        Else
                            mSastojak = False
                        End If
                    End If
                ElseIf mDataTable2.Rows(i)("Vrsta") = 9 Or mDataTable2.Rows(i)("Vrsta") = 96 Or mDataTable2.Rows(i)("Vrsta") = 93 Then
                    If ds.Tables("mTableT").Rows.Count > 0 Then
                        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusTRG", "0") = "1" Then
                            Try
                                mOst = ds.Tables("mTableT").Select("idartikla=" & mDataTable2.Rows(i)("IDSastojka"))(0)("saldo")
                            Catch ex As Exception
                                mOst = 0
                            End Try
                            mSastojak = True
                        End If
                    Else
                        mSastojak = False
                    End If

                Else
                    mSastojak = False
                End If
                If mSastojak Then

                    ' Example: NormativNeto 0.2, mUkupno 5 and saldo 0.8 give 0.8 - 1.0 = -0.2, so
                    ' the sale is refused at the first short ingredient and the rest are not
                    ' checked.
                    If mOst - (mUkupno * mDataTable2.Rows(i)("NormativNeto")) < 0 Then

                        moj_msgbox(mDataTable2.Rows(i)("Naziv") & vbNewLine & My.Resources.NEDOVOLJNO_NA_ZALIHI & vbNewLine & My.Resources.NIJE_DOZVOLJENA_PRODAJA, My.Resources.PROVJERA_ZALIHE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If

            Next
        ElseIf tbl.Rows(0)("Vrsta") = 0 Then

            ' For Vrsta 0 the article's own norm is used. The IF EXISTS inside this single batch
            ' picks the norm for myMT when one exists, and the general one with mt = -1 otherwise.
            ' This query uses myMT, whereas the Narudzbe sum and the balances use the registry MT.
            SqlSelect = "if exists(select idnorm from normg where idartikla=" & CStr(IDArtikla) & " and mt=" & myMT & ")" &
                            "select norms.idsastojka, sum(norms.NormativNeto) NormativNeto, Artikli.Vrsta, Artikli.Naziv from NormG inner join NormS on NormG.idNorm = NormS.idNorm inner join Artikli on NormS.idsastojka  = artikli.id where normg.mt = " & myMT & " And NormG.Idartikla = " & IDArtikla & " group by norms.idsastojka , Artikli.Vrsta, Artikli.Naziv order by norms.idsastojka " &
                        "Else " &
                            "select norms.idsastojka, sum(norms.NormativNeto) NormativNeto, Artikli.Vrsta, Artikli.Naziv from NormG inner join NormS on NormG.idNorm = NormS.idNorm inner join Artikli on NormS.idsastojka  = artikli.id where normg.mt = -1 and NormG.Idartikla = " & IDArtikla & " group by norms.idsastojka , Artikli.Vrsta, Artikli.Naziv order by norms.idsastojka "
            mDataTable2 = SelectResult(SqlSelect, False, Nothing)
            ' The per-ingredient test matches the Vrsta 4 branch. The one difference: an mTableU
            ' case with the UGO flag not "1" leaves mSastojak at its initial False rather than
            ' setting it explicitly.
            For i = 0 To mDataTable2.Rows.Count - 1
                Dim mSastojak As Boolean = False
                If mDataTable2.Rows(i)("Vrsta") <> 9 And mDataTable2.Rows(i)("Vrsta") <> 96 And mDataTable2.Rows(i)("Vrsta") <> 93 And mDataTable2.Rows(i)("Vrsta") <> 1 And mDataTable2.Rows(i)("Vrsta") <> 5 Then
                    If ds.Tables("mTableU").Rows.Count > 0 Then
                        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusUGO", "0") = "1" Then
                            ' An ingredient with no row in mTableU counts as 0 on hand.
                            Try
                                mOst = ds.Tables("mTableU").Select("idartikla=" & mDataTable2.Rows(i)("IDSastojka"))(0)("saldo")
                            Catch ex As Exception
                                mOst = 0
                            End Try
                            mSastojak = True
                        End If
                    Else
                        mSastojak = False
                    End If
                ElseIf mDataTable2.Rows(i)("Vrsta") = 9 Or mDataTable2.Rows(i)("Vrsta") = 96 Or mDataTable2.Rows(i)("Vrsta") = 93 Then
                    If ds.Tables("mTableT").Rows.Count > 0 Then
                        If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusTRG", "0") = "1" Then
                            Try
                                mOst = ds.Tables("mTableT").Select("idartikla=" & mDataTable2.Rows(i)("IDSastojka"))(0)("saldo")
                            Catch ex As Exception
                                mOst = 0
                            End Try
                            mSastojak = True
                        End If
                    Else
                        mSastojak = False
                    End If

                Else
                    mSastojak = False
                End If

                If mSastojak Then
                    If mOst - (mUkupno * mDataTable2.Rows(i)("NormativNeto")) < 0 Then
                        moj_msgbox(mDataTable2.Rows(i)("Naziv") & vbNewLine & My.Resources.NEDOVOLJNO_NA_ZALIHI & vbNewLine & My.Resources.NIJE_DOZVOLJENA_PRODAJA, My.Resources.PROVJERA_ZALIHE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If
            Next
        ElseIf tbl.Rows(0)("Vrsta") = 9 Or tbl.Rows(0)("Vrsta") = 96 Or tbl.Rows(0)("Vrsta") = 93 Then
            ' A TRG-type article is compared directly with its own mTableT saldo, with no norm
            ' involved. Example: saldo 4 and mUkupno 5 give -1, so the sale is refused.
            If ds.Tables("mTableT").Rows.Count > 0 Then
                If GetSetting(myEXEname, "Param", "NedozvoljenOdlazakUMinusTRG", "0") = "1" Then
                    Try
                        mOst = ds.Tables("mTableT").Select("idartikla=" & IDArtikla)(0)("saldo")
                    Catch ex As Exception
                        mOst = 0
                    End Try
                    If mOst - (mUkupno) < 0 Then
                        moj_msgbox(My.Resources.ARTIKLA_NEMA_DOVOLJNO_NA_ZALIH & vbNewLine & My.Resources.NIJE_DOZVOLJENA_PRODAJA, My.Resources.PROVJERA_ZALIHE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If
            End If
        End If
        ' Reached when nothing was short, or when the Vrsta has no branch above.
        Return True
    End Function

    ''' <summary>
    ''' Returns one article's Saldo at mDatumDo for mMT, using storage 'T' for Vrsta 9, 96 and 93
    ''' and 'U' otherwise. An empty result gives 0, and so does any exception, including a missing
    ''' article, since Rows(0) then throws inside the Try.
    ''' </summary>
    Public Function ZalihaArtikla(mMT As Integer, mDatumDo As Date, mIDArtikla As Long) As Decimal
        Dim SqlSelect As String = ""
        Dim mt As String
        Dim sqlcommand As New SqlCommand("", myConnection, mTransaction)
        ' A CommandTimeout of 0 lets the procedure run with no time limit.
        sqlcommand.CommandTimeout = 0
        Dim mDataTable As DataTable = Nothing
        Dim mDataTable2 As DataTable = Nothing
        Try
            mDataTable2 = SelectResult("Select Vrsta from Artikli where ID=" & mIDArtikla, False, Nothing)
            If mDataTable2.Rows(0)("Vrsta") = 9 Or mDataTable2.Rows(0)("Vrsta") = 96 Or mDataTable2.Rows(0)("Vrsta") = 93 Then
                mt = "T"
            Else
                mt = "U"
            End If

            ' INSERT ... EXEC captures the procedure's result set into a local temp table, so the
            ' column list must match the procedure's output in order and count. The date is
            ' embedded as yyyy-MM-dd HH:mm:ss text.
            SqlSelect = "CREATE TABLE #TempStanje1 ( IDArtikla bigint,  Saldo decimal(18,3), NC decimal(18,5), UkUlaz decimal(18,3),  UkIzlaz decimal(18,3), id_inv_U bigint, datum_inv_U datetime,  id_inv_T bigint, datum_inv_T datetime,  NazivArtikla nvarchar(200),  Vrsta int, ProsUlNC decimal(18,5)) " &
                "INSERT INTO #TempStanje1 (IDArtikla, Saldo,NC,UkUlaz,UkIzlaz,id_inv_U,datum_inv_U,id_inv_T,datum_inv_T,NazivArtikla,Vrsta,ProsUlNC) EXEC dbo.StanjeNaDanNew " & mMT & ", '" & Format(mDatumDo, "yyyy-MM-dd HH:mm:ss") & "','" & mt & "'," & mIDArtikla & ",0," & mStanjeArtikala
            sqlcommand.CommandText = SqlSelect
            sqlcommand.ExecuteNonQuery()
            ' A # table is visible only to the session that created it, so this read must reach
            ' the same connection session as sqlcommand.
            mDataTable = SelectResult("Select Saldo from #TempStanje1", False, Nothing)
            sqlcommand.CommandText = "DROP TABLE #TempStanje1"
            sqlcommand.ExecuteNonQuery()

            If mDataTable.Rows.Count = 0 Then
                Return 0
            Else
                Return mDataTable.Rows(0)("Saldo")
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Builds #TempStanjeSVIArtikli with IDArtikla and Saldo for both storage kinds at mMT and
    ''' mDatumDo. Only the two intermediate tables are dropped, so the combined table stays in the
    ''' session for later statements. Exceptions are swallowed, so callers cannot tell whether the
    ''' table was created.
    ''' </summary>
    Public Sub ZalihaNCSviArtikli(mMT As Integer, mDatumDo As Date)
        Dim SqlSelect As String = ""
        Dim sqlcommand As New SqlCommand("", myConnection, mTransaction)
        sqlcommand.CommandTimeout = 0

        Try

            ' Both procedure calls pass 0 for the article and the next argument, so neither is
            ' narrowed to one article.
            SqlSelect = "CREATE TABLE #TempStanjeTRG ( IDArtikla bigint,  Saldo decimal(18,3), UkUlaz decimal(18,3),  UkIzlaz decimal(18,3), id_inv_U bigint, datum_inv_U datetime,  id_inv_T bigint, datum_inv_T datetime,  NazivArtikla nvarchar(200),  Vrsta int, Odjel int,OdjelNaziv nvarchar(100)) " &
            "INSERT INTO #TempStanjeTRG (IDArtikla, Saldo,UkUlaz,UkIzlaz,id_inv_U,datum_inv_U,id_inv_T,datum_inv_T,NazivArtikla,Vrsta,Odjel,OdjelNaziv) EXEC dbo.StanjeBezNC " & mMT & ", '" & Format(mDatumDo, "yyyy-MM-dd HH:mm:ss") & "','T',0,0," & mStanjeArtikala & ",3"
            sqlcommand.CommandText = SqlSelect
            sqlcommand.ExecuteNonQuery()

            SqlSelect = "CREATE TABLE #TempStanjeUGO ( IDArtikla bigint,  Saldo decimal(18,3), UkUlaz decimal(18,3),  UkIzlaz decimal(18,3), id_inv_U bigint, datum_inv_U datetime,  id_inv_T bigint, datum_inv_T datetime,  NazivArtikla nvarchar(200),  Vrsta int, Odjel int,OdjelNaziv nvarchar(100)) " &
            "INSERT INTO #TempStanjeUGO (IDArtikla, Saldo,UkUlaz,UkIzlaz,id_inv_U,datum_inv_U,id_inv_T,datum_inv_T,NazivArtikla,Vrsta,Odjel,OdjelNaziv) EXEC dbo.StanjeBezNC " & mMT & ", '" & Format(mDatumDo, "yyyy-MM-dd HH:mm:ss") & "','U',0,0," & mStanjeArtikala & ",3"
            sqlcommand.CommandText = SqlSelect
            sqlcommand.ExecuteNonQuery()

            ' UNION ALL keeps duplicates, so an article returned for both 'T' and 'U' gets two
            ' rows.
            SqlSelect = "CREATE TABLE #TempStanjeSVIArtikli ( IDArtikla bigint,  Saldo decimal(18,3)) " &
            "INSERT INTO #TempStanjeSVIArtikli (IDArtikla, Saldo) " &
            "Select #TempStanjeTRG.IDArtikla, #TempStanjeTRG.Saldo " &
            "from #TempStanjeTRG " &
            "UNION ALL Select #TempStanjeUGO.IDArtikla, #TempStanjeUGO.Saldo from #TempStanjeUGO Order by IDArtikla"

            sqlcommand.CommandText = SqlSelect
            sqlcommand.ExecuteNonQuery()

            SqlSelect = "DROP Table #TempStanjeTRG"
            sqlcommand.CommandText = SqlSelect
            sqlcommand.ExecuteNonQuery()

            SqlSelect = "DROP Table #TempStanjeUGO"
            sqlcommand.CommandText = SqlSelect
            sqlcommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try

    End Sub

    Public Function ZalihaArtiklaBEZNC(mMT As Integer, mDatumDo As Date, Optional idartikla As Long = 0) As DataSet
        Dim mTable As DataTable = New DataTable("mTableU")
        Dim mTable2 As DataTable = New DataTable("mTableT")
        Dim mDataSet As DataSet = New DataSet()
        Try
            Dim cmdparams(6) As SqlParameter
            Dim field(6) As SqlParameter

            cmdparams(0) = New SqlParameter("@MT", SqlDbType.Int)
            cmdparams(0).Value = mMT
            cmdparams(1) = New SqlParameter("@dateEnd", SqlDbType.DateTime)
            ' The date goes into a DateTime parameter as formatted text, so fractions of a second
            ' are dropped before conversion.
            cmdparams(1).Value = Format(mDatumDo, "yyyy-MM-dd HH:mm:ss")
            cmdparams(2) = New SqlParameter("@VrstaSkladista", SqlDbType.NVarChar)
            cmdparams(2).Value = "U"
            cmdparams(3) = New SqlParameter("@IDArtikla", SqlDbType.BigInt)
            cmdparams(3).Value = idartikla
            cmdparams(4) = New SqlParameter("@odjel", SqlDbType.BigInt)
            cmdparams(4).Value = 0
            cmdparams(5) = New SqlParameter("@tip", SqlDbType.Int)
            cmdparams(5).Value = 2
            cmdparams(6) = New SqlParameter("@hrana_pice", SqlDbType.Int)
            cmdparams(6).Value = 3

            mTable = SelectFromSP("StanjeBezNC", cmdparams, Nothing, False)
            ' SelectFromSP returns a new table that replaces the one created above, so the name is
            ' set again; ImaNaZalihi finds the tables only by these names.
            mTable.TableName = "mTableU"

            field(0) = New SqlParameter("@MT", SqlDbType.Int)
            field(0).Value = mMT
            field(1) = New SqlParameter("@dateEnd", SqlDbType.DateTime)
            field(1).Value = Format(mDatumDo, "yyyy-MM-dd HH:mm:ss")
            field(2) = New SqlParameter("@VrstaSkladista", SqlDbType.NVarChar)
            field(2).Value = "T"
            field(3) = New SqlParameter("@IDArtikla", SqlDbType.BigInt)
            field(3).Value = idartikla
            field(4) = New SqlParameter("@odjel", SqlDbType.BigInt)
            field(4).Value = 0
            field(5) = New SqlParameter("@tip", SqlDbType.Int)
            field(5).Value = 2
            field(6) = New SqlParameter("@hrana_pice", SqlDbType.Int)
            field(6).Value = 3

            mTable2 = SelectFromSP("StanjeBezNC", field, Nothing, False)
            mTable2.TableName = "mTableT"


            ' mTableU is added before mTableT, but callers look the tables up by name, not by
            ' index.
            mDataSet.Tables.Add(mTable)
            mDataSet.Tables.Add(mTable2)

            Return mDataSet

        Catch ex As Exception
            ' ImaNaZalihi treats Nothing as permission to sell.
            Return Nothing
        End Try


    End Function


End Module
