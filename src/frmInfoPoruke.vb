' Lists internal messages from the IPoruke table in a grid and pushes unsent ones to other sites'
' databases. Prikazi builds a WHERE clause from the chosen year, the local MT value read from
' settings under myEXEname, and the radio buttons, then binds the result to dgv; every filter
' control calls it again. btnSend_Click walks the grid, opens a connection to each row's receiving
' MT taken from UdaljeneKonekcije, and hands it to Slanje_Poruke. Slanje_Poruke copies the row
' into the remote IPoruke inside a remote transaction, then closes that connection. The shared
' myConnection and mTransaction carry both the local and the remote work, and Slanje_Poruke
' reassigns mTransaction while it runs.
Imports System.Data.SqlClient
Public Class frmInfoPoruke

    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        Call frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnNoviUnos_Click(sender As Object, e As EventArgs) Handles btnNoviUnos.Click
        ' Resets the shared editor form before opening it modally: blank title and body, saving
        ' enabled, ID set to 0, and both title and body buttons shown.
        frmInfoPoruke_NovaPoruka.txtNaslov.Text = ""
        frmInfoPoruke_NovaPoruka.txtPoruka.Text = ""
        frmInfoPoruke_NovaPoruka.btnSpremi.Enabled = True
        frmInfoPoruke_NovaPoruka.nudID.Value = 0
        frmInfoPoruke_NovaPoruka.btnNaslov.Visible = True
        frmInfoPoruke_NovaPoruka.btnPoruka.Visible = True
        Call frmInfoPoruke_NovaPoruka.ShowDialog()
    End Sub

    Private Sub btnPrikazi_Click(sender As Object, e As EventArgs) Handles btnPrikazi.Click
        Call Prikazi()
    End Sub

    ''' <summary>
    ''' Every branch filters on Godina and on the local MT setting, which defaults to "0" when it is
    ''' missing; the rest depends on the radio pair chosen.
    ''' </summary>
    Sub Prikazi()
        Dim mTable As DataTable = Nothing
        Dim mSelectWhere As String = ""
        Dim mSelect As String
        ' Received rows match MTPrima to the local MT, with SmartCommStatus 3 for rbProcitane and
        ' 0 for rbNeProcitane; sent rows match MTSalje with 2 or 3, 3, or 2.
        If rbPrimljenePoruke.Checked = True Then
            If rbSve.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTPrima = " & GetSetting(myEXEname, "Param", "MT", "0")
            ElseIf rbProcitane.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTPrima = " & GetSetting(myEXEname, "Param", "MT", "0") & " and SmartCommStatus=3"
            ElseIf rbNeProcitane.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTPrima = " & GetSetting(myEXEname, "Param", "MT", "0") & " and SmartCommStatus=0"
            End If
        ElseIf rbPoslanePoruke.Checked = True Then
            If rbSve.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTSalje = " & GetSetting(myEXEname, "Param", "MT", "0") & " and (SmartCommStatus=2 or SmartCommStatus=3)"
            ElseIf rbProcitane.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTSalje = " & GetSetting(myEXEname, "Param", "MT", "0") & " and SmartCommStatus=3"
            ElseIf rbNeProcitane.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTSalje = " & GetSetting(myEXEname, "Param", "MT", "0") & " and SmartCommStatus=2"
            End If
        Else 'neposlane poruke
            If rbNeposlanePoruke.Checked = True Then
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTSalje = " & GetSetting(myEXEname, "Param", "MT", "0") & " and (SmartCommStatus=0 or SmartCommStatus=1)"
            Else
                mSelectWhere = " where Godina=" & nudGodina.Value & " and MTPrima <> " & GetSetting(myEXEname, "Param", "MT", "0") & " and MTSalje <> " & GetSetting(myEXEname, "Param", "MT", "0")
            End If
        End If
        ' Sorting by ID descending puts the newest message at the top of the grid.
        mSelect = " SELECT ID,MTSalje,MTPrima,MTSaljeNaziv,MTPrimaNaziv,DatumKreiranja,DatumSlanja, DatumCitanja,Kreirao,Procitao,PredmetPoruke FROM IPoruke" & mSelectWhere & " order by ID desc"
        mTable = SelectResult(mSelect, False, Nothing)
        dgv.DataSource = mTable
        dgv.ClearSelection()
        ' With a sort of ID descending, scrolling to the last row brings the lowest ID into view;
        ' this is skipped when there is zero or one row.
        If dgv.RowCount > 1 Then
            dgv.FirstDisplayedScrollingRowIndex = dgv.RowCount - 1
        End If
    End Sub

    Private Sub dgv_DoubleClick(sender As Object, e As EventArgs) Handles dgv.DoubleClick
        Try
            If dgv.RowCount = 0 Then Exit Sub
            ' Passes the ID of the first selected row to the editor form. When nothing is selected
            ' the lookup throws, and the empty Catch quietly ignores the double-click.
            frmInfoPoruke_NovaPoruka.nudID.Value = dgv.SelectedRows.Item(0).Cells("ID").Value
            frmInfoPoruke_NovaPoruka.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmInfoPoruke_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Changing the year fires nudGodina_ValueChanged, which already refreshes the grid, so the
        ' explicit call that follows can run a second identical query.
        nudGodina.Value = Date.Now.Year
        btnPrikazi_Click(sender, e)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being cleared as well as the one being set, so one
    ''' switch can run Prikazi twice. The column tweaks are wrapped in Try so a missing column
    ''' cannot stop the refresh.
    ''' </summary>
    Private Sub rbPoslanePoruke_CheckedChanged(sender As Object, e As EventArgs) Handles rbPoslanePoruke.CheckedChanged
        btnSend.Visible = False
        Try
            dgv.Columns("Status").Visible = False
            dgv.Columns("PredmetPoruke").Width = 500
        Catch ex As Exception
        End Try
        Prikazi()
    End Sub

    Private Sub rbPrimljenePoruke_CheckedChanged(sender As Object, e As EventArgs) Handles rbPrimljenePoruke.CheckedChanged
        btnSend.Visible = False
        Try
            dgv.Columns("Status").Visible = False
            dgv.Columns("PredmetPoruke").Width = 500
        Catch ex As Exception
        End Try
        Prikazi()
    End Sub

    Private Sub rbNeposlanePoruke_CheckedChanged(sender As Object, e As EventArgs) Handles rbNeposlanePoruke.CheckedChanged
        ' Only the unsent view exposes the send button and the Status icon column, and it narrows
        ' PredmetPoruke to make room.
        btnSend.Visible = True
        Try
            dgv.Columns("Status").Visible = True
            dgv.Columns("PredmetPoruke").Width = 450
        Catch ex As Exception
        End Try
        Prikazi()
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Dim mMT As DataTable = Nothing
        Dim mSQLConnectString As String = ""
        Dim MTConnectionIsTested As Boolean = False
        Dim pass As Boolean = False
        If dgv.Rows.Count = 0 Then Exit Sub
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI2, My.Resources.SLANJE_PODATAKA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = MsgBoxResult.No Then Exit Sub
        'resetiraj stanja
        Dim mSQLCommand As SqlCommand
        ' This command is built once on the local connection with whatever mTransaction holds at
        ' that moment. It is reused later for each status update.
        mSQLCommand = New SqlCommand("", myConnection, mTransaction)
        mSQLCommand.CommandTimeout = 0
        ' First pass sets every row's icon to logic_not, so rows skipped later keep that neutral
        ' mark.
        For mData = 0 To dgv.RowCount - 1
            dgv.Rows(mData).Cells("Status").Value = My.Resources.logic_not
        Next
        For mData = 0 To dgv.RowCount - 1
            mMT = SelectResult("Select * from UdaljeneKonekcije where MT = " & dgv.Rows(mData).Cells("MTPrima").Value, False, Nothing)

            ' A receiving MT with no UdaljeneKonekcije row gets a message and is skipped. It is
            ' still counted as tried.
            If mMT.Rows.Count = 0 Then
                moj_msgbox(My.Resources.MJESTO_TROŠKA & dgv.Rows(mData).Cells("MTPrimaNaziv").Value & " NEMA POSTAVLJENE PARAMETRE ZA DIREKTNU KOMUNIKACIJU", My.Resources.IPORUKE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MTConnectionIsTested = False
                ' A Port of 0 leaves the port out. For example, Server srv with Port 1433 gives
                ' "Data Source=srv,1433", while Port 0 gives "Data Source=srv". Connect Timeout=5
                ' caps how long the login can hang.
                mSQLConnectString = "Data Source=" & mMT.Rows(0).Item("Server") & IIf(mMT.Rows(0).Item("Port") = 0, "", "," & mMT.Rows(0).Item("Port")) & ";Initial Catalog=" & mMT.Rows(0).Item("Baza") & ";Persist Security Info=True;User ID=" & mMT.Rows(0).Item("KorisnickoIme") & ";Password=" & mMT.Rows(0).Item("Lozinka") & ";Connect Timeout=5"
                Dim mConnection As New SqlConnection
                Try
                    mConnection.ConnectionString = mSQLConnectString
                    lblPricekajte.Visible = True
                    ' Shows the wait label and pumps messages, because the connection attempt
                    ' blocks the UI thread.
                    My.Application.DoEvents()
                    If clsTrySQLConnect.QuickOpen(mConnection, 5) Then
                        MTConnectionIsTested = True
                        lblPricekajte.Visible = False
                        '  JESTE
                    Else
                        lblPricekajte.Visible = False
                        If mConnection.State = ConnectionState.Open Then mConnection.Close()
                        moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_MT & dgv.Rows(mData).Cells("MTPrimaNaziv").Value, My.Resources.DIREKTNA_KOMUNIKACIJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Catch SQLexc As Exception
                    lblPricekajte.Visible = False
                    If mConnection.State = ConnectionState.Open Then mConnection.Close()
                    moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_MT & dgv.Rows(mData).Cells("MTPrimaNaziv").Value & vbCrLf & vbCrLf & SQLexc.Message, My.Resources.DIREKTNA_KOMUNIKACIJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    GoTo ThatsIT
                End Try
                ' A failed or thrown open jumps to ThatsIT, which moves straight on to the next
                ' grid row without calling Slanje_Poruke.
                If MTConnectionIsTested = False Then GoTo ThatsIT

                pass = Slanje_Poruke(mConnection, mData, dgv.Rows(mData).Cells("ID").Value)
                ' On success the local row gets SmartCommStatus 2, which moves it out of the
                ' unsent filter (0 or 1) on the next refresh. The icon turns green even if this
                ' update fails.
                If pass = True Then
                    Try
                        mSQLCommand.CommandText = "UPDATE IPoruke SET SmartCommStatus=2 where ID=@ID"
                        mSQLCommand.Parameters.Clear()
                        mSQLCommand.Parameters.AddWithValue("@ID", dgv.Rows(mData).Cells("ID").Value)
                        mSQLCommand.ExecuteNonQuery()
                    Catch exc As Exception
                        moj_msgbox(My.Resources.NEMOGU_STAVITI_STATUS_POSLANO_ & vbCrLf & vbCrLf & exc.Message, My.Resources.SLANJE_PORUKA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try
                    dgv.Rows(mData).Cells("Status").Value = My.Resources.green_button_32x32
                Else
                    dgv.Rows(mData).Cells("Status").Value = My.Resources.red_button_32x32
                End If
                My.Application.DoEvents()
            End If
ThatsIT:
        Next mData

    End Sub

    ''' <summary>
    ''' Returns True when the row was copied to the remote database or no longer exists locally, and
    ''' False otherwise. The remote connection is closed on every path that gets past the row load.
    ''' </summary>
    Private Function Slanje_Poruke(ByVal sqlconnection As SqlConnection, ByVal mGridIndex As Integer, ByVal mIDDok As Long) As Boolean
        Dim mTable As DataTable = Nothing
        Dim pass As Boolean

        Dim sqlString As String
        Dim sqlCommand As SqlCommand
        Dim BulkCopy As SqlBulkCopy
        Try
            sqlCommand = New SqlCommand("", myConnection, mTransaction)
            ' Stamps the local send time first, through the local connection; a failure here is
            ' ignored and the copy still goes ahead.
            sqlCommand.CommandText = "UPDATE IPoruke SET DatumSlanja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ID=" & mIDDok
            sqlCommand.ExecuteNonQuery()
        Catch exc As Exception

        End Try

        Try
            mTable = SelectResult("Select * from IPoruke where ID=" & mIDDok, False, Nothing)
            ' A row that has vanished locally counts as success, so the caller still marks it as
            ' sent.
            If mTable.Rows.Count = 0 Then
                dgv.Rows(mGridIndex).Cells("Status").Value = My.Resources.logic_not
                Return True
            End If
        Catch exc As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_PORUKA, My.Resources.DIREKTNA_KOMUNIKACIJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try

        pass = False
        Dim sqlDelCommand As New SqlCommand
        sqlDelCommand.CommandTimeout = 15
        Try
            dgv.Rows(mGridIndex).Cells("Status").Value = My.Resources.share_32x32
            My.Application.DoEvents()
            ' mTransaction now points at the remote transaction, so the shared variable is not the
            ' local one until it is reset to Nothing.
            mTransaction = sqlconnection.BeginTransaction
            sqlDelCommand.Transaction = mTransaction

            ' Deleting any remote row with the same ID before the insert makes a resend replace
            ' the earlier copy instead of adding a duplicate.
            For mData = 0 To mTable.Rows.Count - 1
                sqlString = "DELETE FROM IPoruke WHERE ID = @ID"
                sqlDelCommand.CommandText = sqlString
                sqlDelCommand.Parameters.Clear()
                sqlDelCommand.Parameters.AddWithValue("@ID", mTable.Rows(mData)("ID"))
                sqlDelCommand.Connection = sqlconnection
                sqlDelCommand.ExecuteNonQuery()

            Next
            ' KeepIdentity inserts the local ID value itself, so both databases hold the message
            ' under the same ID. Mapping each column by name makes the result independent of
            ' column order in the remote table.
            BulkCopy = New SqlBulkCopy(sqlconnection, SqlBulkCopyOptions.KeepIdentity, mTransaction)
            For ii = 0 To mTable.Columns.Count - 1
                BulkCopy.ColumnMappings.Add(mTable.Columns.Item(ii).ColumnName, mTable.Columns.Item(ii).ColumnName)
            Next
            BulkCopy.DestinationTableName = "IPoruke"
            BulkCopy.WriteToServer(mTable)

            mTransaction.Commit()
            mTransaction = Nothing
            pass = True
        Catch exc As Exception
            pass = False
        End Try

        If pass = True Then
            If sqlconnection.State = ConnectionState.Open Then sqlconnection.Close()
            Return True
        Else
            ' The rollback is itself in a Try, so a failed rollback still closes the connection
            ' and returns False.
            Try
                mTransaction.Rollback()
                mTransaction = Nothing
                If sqlconnection.State = ConnectionState.Open Then sqlconnection.Close()
                Return False
            Catch ex As Exception
                If sqlconnection.State = ConnectionState.Open Then sqlconnection.Close()
                Return False
            End Try
        End If
    End Function
    Private Sub nudGodina_ValueChanged(sender As Object, e As EventArgs) Handles nudGodina.ValueChanged
        Prikazi()
    End Sub

    Private Sub dgv_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click

    End Sub

    ''' <summary>
    ''' Each status filter simply reruns the query with the current selection.
    ''' </summary>
    Private Sub rbSve_CheckedChanged(sender As Object, e As EventArgs) Handles rbSve.CheckedChanged
        Prikazi()
    End Sub

    Private Sub rbProcitane_CheckedChanged(sender As Object, e As EventArgs) Handles rbProcitane.CheckedChanged
        Prikazi()
    End Sub

    Private Sub rbNeProcitane_CheckedChanged(sender As Object, e As EventArgs) Handles rbNeProcitane.CheckedChanged
        Prikazi()
    End Sub
End Class
