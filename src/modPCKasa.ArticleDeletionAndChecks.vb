' Groups general helpers for the point-of-sale module: a monthly installment schedule, checks that
' departments, units of measure and VAT rates exist, guarded deletion of an article, a tax-rate
' conversion, a closed-location check and an employee login check. Reads go through SelectResult.
' Deletion reuses the module-level myConnection and mTransaction, so a transaction it starts is
' visible to other code in the module until it is committed or rolled back and set back to
' Nothing. Errors are reported with moj_msgbox. Before any such message, poruka_radim is called
' when a pnl_radim form is open.
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Tring.Fiscal.Eracuni.Connector
Imports System.Data.OracleClient
Imports Digital.CRO.Fiscalization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Imports System.IO.Compression
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSplashScreen
Imports System.Xml.Serialization
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization

Partial Module modPCKasa


    ''' <summary>
    ''' Builds a two-column table with one row per installment: the amount due and the due date. A
    ''' non-positive mBrojRata skips the loop and returns an empty table. Any exception, such as an
    ''' amount too large for CLng, returns Nothing instead of a table.
    ''' </summary>
    Public Function Rate(ByVal mIznos As Decimal, ByVal mBrojRata As Integer) As DataTable
        Dim mIznosRate As Decimal = 0
        Dim mIznosRateLast As Decimal = 0
        Dim mDatumDospijeca As Date
        Dim mDataTable As New DataTable
        Dim column As DataColumn
        column = New DataColumn("IznosRate", GetType(System.Decimal))
        Dim column2 As DataColumn
        column2 = New DataColumn("DatumDospijeca", GetType(System.DateTime))
        Dim row As DataRow
        mDataTable.Columns.Add(column)
        mDataTable.Columns.Add(column2)
        Try
            For i = 0 To mBrojRata - 1
                ' CLng rounds the amount to a whole number first, using banker's rounding, and \
                ' then drops the fraction. For mIznos 100.50 and 3 installments, CLng gives 100
                ' and 100 \ 3 gives 33. The value is the same on every pass.
                mIznosRate = CLng(mIznos) \ mBrojRata ' primjenjujemo funkciju celobrojnog dijeljenja kako bismo dobili zaokruženi broj
                If i = 0 Then ' u prvoj rati do razlike do početnog iznosa pri čemu se prva rata razlikuje od svih ostalih
                    ' The first installment absorbs everything integer division left over,
                    ' including cents. Continuing the example, 33 + (100.50 - 99) = 34.50,
                    ' followed by 33 and 33, which adds back to exactly 100.50.
                    mIznosRateLast = mIznosRate + (mIznos - (mIznosRate * mBrojRata))
                Else
                    mIznosRateLast = mIznosRate
                End If
                ' Due dates are spaced 30 days apart, starting from the current date and time. The
                ' first installment is due now, the second in 30 days, and so on.
                mDatumDospijeca = DateAdd("d", i * 30, Date.Now)
                row = mDataTable.NewRow()
                row("IznosRate") = mIznosRateLast
                row("DatumDospijeca") = mDatumDospijeca
                mDataTable.Rows.Add(row)
            Next
            Return mDataTable
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the Odjeli table has at least one row. On a query error it shows a message
    ''' and then returns the default False, so callers see the same result as for an empty table.
    ''' </summary>
    Public Function PostojiOdjel() As Boolean
        Try
            Dim mDataTable As DataTable
            mDataTable = SelectResult("Select count(ID)as Odjel from Odjeli", False, Nothing)
            ' The count is compared late-bound against 0. Any non-zero count, whatever its numeric
            ' type, counts as present.
            If mDataTable.Rows(0).Item(0) = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.Greška_pri_učitavanju_odjela, My.Resources.Provjera_da_li_postoje_odjeli, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as PostojiOdjel, applied to the JMJ table. It is True when any unit of measure
    ''' exists, and False when none exist or the query fails.
    ''' </summary>
    Public Function PostojiJMJ() As Boolean
        Try
            Dim mDataTable As DataTable
            mDataTable = SelectResult("Select count(IDJMJ)as JMJ from JMJ", False, Nothing)
            If mDataTable.Rows(0).Item(0) = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.Greška_pri_učitavanju_jediničn, My.Resources.Provjera_da_li_postoje_jedinič, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, applied to PoreziPDV. It is True when at least one VAT rate row exists, and
    ''' False when none exist or the query fails.
    ''' </summary>
    Public Function PostojiPDV() As Boolean
        Try
            Dim mDataTable As DataTable
            mDataTable = SelectResult("Select count(ID)as ID from PoreziPDV", False, Nothing)
            If mDataTable.Rows(0).Item(0) = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.Greška_pri_učitavanju_PDV_a, My.Resources.Provjera_da_li_postoji_PDV, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Deletes an article and all its dependent rows, but only if no document or receipt table
    ''' references it. It returns True after a successful delete, and also after an informational
    ''' message when ID 0 is given or the article has turnover. It returns False when the user
    ''' declines the confirmation or when any step throws.
    ''' </summary>
    Public Function BrisanjeArtikli(ByVal mIDArtikla As Long) As Boolean
        ' ID 0 is answered with an explanatory message and no database work. The result is True,
        ' the same as for a handled case.
        If mIDArtikla = 0 Then
            moj_msgbox(My.Resources.BRISATI_MOŽETE_ARTIKL_KOJI_JE_, My.Resources.BRISANJE_ARTIKLA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return True
        End If

        ' Answering No leaves through Exit Function, so the function returns the default False and
        ' touches nothing.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI3, My.Resources.BRISANJE_ARTIKLA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = MsgBoxResult.No Then
            Exit Function
        End If


        Dim mtext As String = ""
        ' The command is bound to the shared connection and to whatever mTransaction holds at this
        ' moment. It is rebound to the new transaction below before any write.
        Dim myCommand As SqlCommand = New SqlCommand("", myConnection, mTransaction)
        ' A CommandTimeout of 0 lets each statement run without a time limit. This matters for the
        ' delete statements that scan large tables.
        myCommand.CommandTimeout = 0

        Dim mOBrisati As Boolean = True
        ' This flag records whether this call opened the transaction. The catch block then rolls
        ' back only its own transaction, never one started elsewhere.
        Dim mTransakcijaPocela As Boolean = False
        Dim mDataTable As DataTable = Nothing
        Try
            ' Usage checks run in a fixed order across retail, receipt, hospitality,
            ' goods-receipt, write-off, return, transfer, offer, production, wholesale and recipe
            ' tables. The first table that returns any row clears mOBrisati, and every later check
            ' is skipped. For the ingredient tables the article is matched as IDSastojka. In
            ' OtpisS it is matched both as IDArtikla and as IDProdArtikla.
            mDataTable = SelectResult("Select IDArtikla from MPRStavke where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
            If mDataTable.Rows.Count > 0 Then
                mOBrisati = False
            Else
                mDataTable = SelectResult("Select IDArtikla from MPRMenu where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                If mDataTable.Rows.Count > 0 Then
                    mOBrisati = False
                Else
                    mDataTable = SelectResult("Select IDArtikla from MPRIdent where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                    If mDataTable.Rows.Count > 0 Then
                        mOBrisati = False
                    Else
                        mDataTable = SelectResult("Select IDSastojka from MPRNorm where IDSastojka=" & mIDArtikla & " group by IDSastojka", False, Nothing)
                        If mDataTable.Rows.Count > 0 Then
                            mOBrisati = False
                        Else

                            mDataTable = SelectResult("Select IDArtikla from RacuniS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                            If mDataTable.Rows.Count > 0 Then
                                mOBrisati = False
                            Else
                                mDataTable = SelectResult("Select IDArtikla from RacuniMenu where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                If mDataTable.Rows.Count > 0 Then
                                    mOBrisati = False
                                Else
                                    mDataTable = SelectResult("Select IDArtikla from RacuniIdent where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                    If mDataTable.Rows.Count > 0 Then
                                        mOBrisati = False
                                    Else
                                        mDataTable = SelectResult("Select IDSastojka from RacuniN where IDSastojka=" & mIDArtikla & " group by IDSastojka", False, Nothing)
                                        If mDataTable.Rows.Count > 0 Then
                                            mOBrisati = False
                                        Else
                                            mDataTable = SelectResult("Select IDArtikla from H_Stavke where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                            If mDataTable.Rows.Count > 0 Then
                                                mOBrisati = False
                                            Else
                                                mDataTable = SelectResult("Select IDArtikla from H_Menu where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                If mDataTable.Rows.Count > 0 Then
                                                    mOBrisati = False
                                                Else
                                                    mDataTable = SelectResult("Select IDSastojka from H_Norm where IDSastojka=" & mIDArtikla & " group by IDSastojka", False, Nothing)
                                                    If mDataTable.Rows.Count > 0 Then
                                                        mOBrisati = False
                                                    Else

                                                        mDataTable = SelectResult("Select IDArtikla from PrimkeS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                        If mDataTable.Rows.Count > 0 Then
                                                            mOBrisati = False
                                                        Else
                                                            mDataTable = SelectResult("Select IDArtikla from OtpisS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                            If mDataTable.Rows.Count > 0 Then
                                                                mOBrisati = False
                                                            Else
                                                                mDataTable = SelectResult("Select IDProdArtikla from OtpisS where IDProdArtikla=" & mIDArtikla & " group by IDProdArtikla", False, Nothing)
                                                                If mDataTable.Rows.Count > 0 Then
                                                                    mOBrisati = False
                                                                Else
                                                                    mDataTable = SelectResult("Select IDArtikla from PovratS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                                    If mDataTable.Rows.Count > 0 Then
                                                                        mOBrisati = False
                                                                    Else
                                                                        mDataTable = SelectResult("Select IDArtikla from MedjusklS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                                        If mDataTable.Rows.Count > 0 Then
                                                                            mOBrisati = False
                                                                        Else
                                                                            mDataTable = SelectResult("Select IDArtikla from PonudaS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                                            If mDataTable.Rows.Count > 0 Then
                                                                                mOBrisati = False
                                                                            Else
                                                                                mDataTable = SelectResult("Select IDArtikla from ProizvodnjaS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                                                If mDataTable.Rows.Count > 0 Then
                                                                                    mOBrisati = False
                                                                                Else
                                                                                    mDataTable = SelectResult("Select IDSastojka from ProizvodnjaN where IDSastojka=" & mIDArtikla & " group by IDSastojka", False, Nothing)
                                                                                    If mDataTable.Rows.Count > 0 Then
                                                                                        mOBrisati = False
                                                                                    Else

                                                                                        mDataTable = SelectResult("Select IDArtikla from VPRStavke where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                                                        If mDataTable.Rows.Count > 0 Then
                                                                                            mOBrisati = False
                                                                                        Else
                                                                                            mDataTable = SelectResult("Select IDSastojka from Normativi where IDSastojka=" & mIDArtikla & " group by IDSastojka", False, Nothing)
                                                                                            If mDataTable.Rows.Count > 0 Then
                                                                                                mOBrisati = False
                                                                                            Else
                                                                                                mDataTable = SelectResult("Select IDSastojka from NormativiS where IDSastojka=" & mIDArtikla & " group by IDSastojka", False, Nothing)
                                                                                                If mDataTable.Rows.Count > 0 Then
                                                                                                    mOBrisati = False
                                                                                                Else
                                                                                                    ' A match in KalkulacijeS leaves mOBrisati True.
                                                                                                    ' Such calculation lines do not block deletion; they
                                                                                                    ' are removed and renumbered further down.
                                                                                                    mDataTable = SelectResult("Select IDArtikla from KalkulacijeS where IDArtikla=" & mIDArtikla & " group by IDArtikla", False, Nothing)
                                                                                                    If mDataTable.Rows.Count > 0 Then
                                                                                                        mOBrisati = True
                                                                                                    Else


                                                                                                    End If
                                                                                                End If
                                                                                            End If
                                                                                        End If

                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Both lookups run before the transaction starts, so their rows reflect the data
            ' before any delete. The EAN codes have to be captured here because EANZbirni rows are
            ' removed by code value, and the EAN rows holding those codes are deleted later.
            If mOBrisati Then
                Dim mDataTableEans As New DataTable
                mDataTableEans = SelectResult("Select EAN from EAN where IDArtikla = " & mIDArtikla, False, Nothing)

                Dim mDataTableKalk As New DataTable
                ' Descending RB within each document ID matters to the renumbering loop at the
                ' end.
                mDataTableKalk = SelectResult("Select ID, RB from KalkulacijeS where IDArtikla=" & mIDArtikla & " order by ID, RB desc", False, Nothing)

                ' All deletes and the Orderman update from here on share one transaction. Either
                ' all of them are committed, or a failure rolls every one back.
                mTransaction = myConnection.BeginTransaction()
                myCommand.Transaction = mTransaction
                mTransakcijaPocela = True

                mtext = "DELETE FROM Artikli_Pretvorba where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Artikli_Identifikatori where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Artikli_Dodatno where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Artikli_Dobavljaci where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Artikli_Akcija where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                ' Each EAN code of the article removes its matching EANZbirni rows. The value is
                ' passed as a parameter and converted to a string.
                If Not IsNothing(mDataTableEans) Then
                    For i = 0 To mDataTableEans.Rows.Count - 1
                        mtext = " DELETE from EANZbirni where EAN = @EAN"
                        myCommand.CommandText = mtext
                        myCommand.Parameters.Clear()
                        myCommand.Parameters.AddWithValue("@EAN", mDataTableEans.Rows(i)("EAN").ToString())
                        myCommand.ExecuteNonQuery()
                    Next
                    ' Clearing the parameters leaves the command without @EAN for the plain-text
                    ' statements that follow.
                    myCommand.Parameters.Clear()
                End If

                mtext = "DELETE FROM EAN where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Artikli where ID=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Cjenik where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM CjenikPriprema where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM CjenikLoyality where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM DnevnaPonuda where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Favoriti where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM HHStavke where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM MenuDesigner where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Normativi where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM NormativiS where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                ' Recipes are cleaned in both directions. Rows where the article is the product
                ' were removed above, and rows where it is an ingredient are removed here.
                mtext = "DELETE FROM Normativi where IDSastojka=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM NormativiS where IDSastojka=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                ' In OrdermanScanCode the article ID is matched against the IDStavke column.
                mtext = "DELETE FROM OrdermanScanCode where IDStavke=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM Sortiranje where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM VagaTipke where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM ZalihaArhiva where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                mtext = "DELETE FROM ZalihaPopis where IDArtikla=" & mIDArtikla
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                ' This update has no WHERE clause, so every Orderman row gets PotrebanInit set to
                ' 1 whenever any article is deleted.
                mtext = "UPDATE Orderman SET PotrebanInit=1"
                myCommand.CommandText = mtext
                myCommand.ExecuteNonQuery()

                If mDataTableKalk.Rows.Count > 0 Then
                    For i = 0 To mDataTableKalk.Rows.Count - 1
                        ' Each batch deletes one calculation line and shifts the later lines of
                        ' the same document down by one, which keeps RB contiguous. Take a
                        ' document with RB 1 to 5 and the article at RB 2 and 4. RB 4 goes first
                        ' and 5 becomes 4. Then RB 2 goes, and 3 and 4 become 2 and 3. Taking the
                        ' higher RB first keeps the lower stored RB values valid.
                        mtext = "DELETE FROM KalkulacijeS where ID=" & mDataTableKalk.Rows(i)("ID") & " and IDArtikla=" & mIDArtikla & " and RB=" & mDataTableKalk.Rows(i)("RB") & "; " & _
                         "UPDATE KalkulacijeS set RB=RB-1 where ID=" & mDataTableKalk.Rows(i)("ID") & " and RB >" & mDataTableKalk.Rows(i)("RB")
                        myCommand.CommandText = mtext
                        myCommand.ExecuteNonQuery()
                    Next
                End If

                mTransaction.Commit()
                ' Clearing the shared variable means later code in the module no longer sees a
                ' finished transaction through mTransaction.
                mTransaction = Nothing

                Poruka(My.Resources.ARTIKL_JE_USPJEŠNO_OBRISAN)
                ' DoEvents lets pending UI messages run, so the success message is shown before
                ' control returns.
                My.Application.DoEvents()
                Return True
            Else
                ' The article has turnover, so nothing was deleted and no transaction was opened.
                ' The message is informational and the result is True.
                moj_msgbox(My.Resources.ARTIKL_JE_IMAO_PROMET_TE_SE_NE, My.Resources.BRISANJE_ARTIKLA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return True
            End If

        Catch ex As Exception
            ' Rollback is done only when this function has opened the transaction.
            If mTransakcijaPocela AndAlso mTransaction IsNot Nothing Then
                mTransaction.Rollback()
                mTransaction = Nothing
            End If
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_ARTIKLA, My.Resources.BRISANJE_ARTIKLA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' An error anywhere, whether in the checks, the deletes or the commit, returns False
            ' after the error message.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts a rate applied to a base amount into the same amount's share of base plus rate, as
    ''' Stopa*100/(Stopa+100). For 25 this gives 2500/125 = 20. A Stopa of -100 makes the divisor
    ''' zero, and Decimal division then throws.
    ''' </summary>
    Public Function PreracunajStopu(ByVal Stopa As Decimal) As Decimal

        Dim Pom As Decimal
        Pom = (Stopa * 100)
        Return (Pom / (Stopa + 100))

    End Function

    ''' <summary>
    ''' True means the location MT has a recorded closing date. Outside fiscal mode it is always
    ''' False. It is also False when a file named nomtz.ggg exists in the current directory, when no
    ''' MT row is found, or when the date is the 1900-01-01 placeholder.
    ''' </summary>
    Public Function MTZatvoreno(ByVal MT As Long) As Boolean

        If myFiskalizirano = False Then Return False
        If Dir("nomtz.ggg") <> "" Then Return False

        Dim mDataTable As DataTable = Nothing
        Try

            ' The closing date is read through the shared SelectResult helper. MT is concatenated
            ' straight into the query text.
            mDataTable = SelectResult("Select DatumZatvaranjaPP from MT where MT=" & MT, False, Nothing)
            If mDataTable.Rows.Count > 0 Then
                ' Formatting to yyyy-MM-dd and converting back drops any time part. A placeholder
                ' stored as 1900-01-01 with a time still counts as not closed.
                If CDate(Format(mDataTable.Rows(0)("DatumZatvaranjaPP"), "yyyy-MM-dd")) <> DateSerial(1900, 1, 1) Then
                    Return True
                End If
            End If

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            ' After showing the error together with the exception text, the End statement
            ' terminates the whole application instead of returning a result.
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_DA_LI_JE_P & vbCrLf + vbCrLf + ex.Message, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End
        End Try
    End Function

    ''' <summary>
    ''' True when the operator has at least one login record for this location and fiscal date with
    ''' Odjava still at 1900-01-01, meaning no logout has been recorded. There is no error handling
    ''' here, so query failures propagate to the caller.
    ''' </summary>
    Public Function _djelatnik_je_prijavljen(ByVal _mt As Integer, ByVal _idoper As Long, ByVal _datum As Date) As Boolean
        Dim mdt As DataTable
        ' Only the date part of _datum is used, formatted as yyyy-MM-dd, so any time of day on
        ' that date matches.
        mdt = SelectResult("select count(*) uk from PrijavaOdjavaDjelatnika where MT=" & _mt & " and IDOper=" & _idoper & " and FiskalniDatum  = '" & Format(_datum, "yyyy-MM-dd") & "' and Odjava='1900-01-01'", False, Nothing)
        ' A count of zero means no open login; any positive count, including several open records,
        ' gives True.
        If mdt.Rows(0)("uk") = 0 Then
            Return False
        End If
        Return True
    End Function

End Module
