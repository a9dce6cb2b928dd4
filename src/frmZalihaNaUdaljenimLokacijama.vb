' Shows the stock balance of one article at every remote location. The article is chosen by typing
' a barcode and pressing Enter, or by leaving the box empty to open a picker; the chosen ID is
' kept in nudIDArtikla, where zero means nothing is chosen. The button or F5 first binds an empty
' grid and then visits each distinct connection row from UdaljeneKonekcije. For each location it
' opens the primary server, or the secondary one if that fails, and runs dbo.StanjeNaDanNew into a
' session temp table. It reads back Saldo and adds one row of location name and balance to a table
' that is bound to the grid at the end.
Imports System.Data.SqlClient
Public Class frmZalihaNaUdaljenimLokacijama

    ''' <summary>
    ''' On Enter, a non-empty box is resolved as a barcode and an empty box opens the picker. Either
    ''' path ends in PostaviArtikl, which also tabs focus onward.
    ''' </summary>
    Private Sub txtEAN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEAN.KeyDown
        If e.KeyCode = Keys.Enter Then
            lblNazivArtikla.Text = ""
            If txtEAN.Text <> "" Then
                Try

                    ' Single quotes are doubled so the typed barcode stays inside the SQL literal.
                    ' The join limits matches to articles with Vrsta 9 or 96, so barcodes of other
                    ' articles report that the article does not exist.
                    Dim rsEAN As DataTable = SelectResult("Select * from EAN INNER JOIN Artikli on EAN.IDArtikla=Artikli.ID where EAN.EAN='" & txtEAN.Text.Replace("'", "''") & "' and (Artikli.Vrsta=9 or Artikli.Vrsta=96)", False, Nothing)
                    If rsEAN.Rows.Count = 0 Then
                        rsEAN = Nothing
                        Poruka(My.Resources.ARTIKL_NE_POSTOJI)
                        Exit Sub
                    End If
                    ' If one barcode matches several rows, only the first row's article is used.
                    nudIDArtikla.Value = CDec(rsEAN.Rows(0).Item("IDArtikla"))

                    PostaviArtikl(nudIDArtikla.Value)
                Catch ex As Exception
                    Poruka(My.Resources.GREŠKA2 & ex.Message)
                End Try
            Else
                ' The picker returns 0 when nothing is picked, and the label then stays cleared.
                nudIDArtikla.Value = frmFindPLU.FindPLU(9, 96, 999, "", 999)
                If nudIDArtikla.Value = 0 Then Exit Sub
                PostaviArtikl(nudIDArtikla.Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Queries by nudIDArtikla, so the caller must set it first. The name goes to the label, and
    ''' the text box is overwritten with the article's preferred barcode.
    ''' </summary>
    Private Sub PostaviArtikl(ID As Int64)
        Try
            Dim rsArtikli As DataTable = SelectResult("Select * From Artikli where ID=" & nudIDArtikla.Value, False, Nothing)
            lblNazivArtikla.Text = rsArtikli.Rows(0).Item("Naziv")

            Dim bGlavniEAN As Boolean = False
            Dim _rsEAN As DataTable = SelectResult("Select * from EAN where IDArtikla=" & nudIDArtikla.Value, False, Nothing)
            If _rsEAN.Rows.Count > 0 Then
                ' Takes the first row flagged GlavniEAN, or else the first row. For example, rows
                ' (A,false),(B,true) give B, and (A,false),(C,false) give A. An article with no
                ' barcodes leaves the text box unchanged.
                For II = 0 To _rsEAN.Rows.Count - 1
                    If _rsEAN.Rows(II).Item("GlavniEAN") = True Then
                        txtEAN.Text = _rsEAN.Rows(II).Item("EAN")
                        bGlavniEAN = True
                        Exit For
                    Else
                        bGlavniEAN = False
                    End If
                Next
                If Not bGlavniEAN Then
                    txtEAN.Text = _rsEAN.Rows(0).Item("EAN")
                End If
            End If
            _rsEAN = Nothing

            rsArtikli = Nothing

        Catch ex As Exception
            Poruka(My.Resources.GREŠKA2 & ex.Message)
            Exit Sub
        End Try

        ' The Tab keystroke moves focus to the next control. On an error the Catch exits first, so
        ' focus does not move.
        SendKeys.Send(vbTab)
    End Sub
    ''' <summary>
    ''' Binding an empty table with the same MT and Zaliha columns clears stale results but keeps
    ''' the column headers. Any error here is ignored.
    ''' </summary>
    Private Sub IsprazniGrid()
        Try
            Dim dtResult As DataTable
            Dim dcMT, dcZaliha As DataColumn
            dtResult = New DataTable
            dcMT = New DataColumn("MT", GetType(System.String))
            dcZaliha = New DataColumn("Zaliha", GetType(System.Decimal))
            dtResult.Columns.Add(dcMT)
            dtResult.Columns.Add(dcZaliha)
            dgv.DataSource = dtResult


        Catch ex As Exception
        End Try
    End Sub
    Private Sub PrikaziZalihuUdaljeno()
        ' Zero in nudIDArtikla means no article was chosen.
        If nudIDArtikla.Value = 0 Then
            Poruka(My.Resources.ODABERITE_ARTIKL0)
            My.Application.DoEvents()
            txtEAN.Focus()
            Exit Sub
        End If
        Dim intUsedConnection As Integer = 0
        Dim dt_URKone As DataTable = Nothing
        Dim dtResult As DataTable
        Dim dcMT, dcZaliha As DataColumn


        dtResult = New DataTable
        dcMT = New DataColumn("MT", GetType(System.String))
        dcZaliha = New DataColumn("Zaliha", GetType(System.Decimal))
        dtResult.Columns.Add(dcMT)
        dtResult.Columns.Add(dcZaliha)

        Try
            ' GROUP BY over every selected column collapses duplicate connection rows, so each
            ' distinct setup is queried once, in MT order.
            dt_URKone = SelectResult(" Select MT,Server,Baza,KorisnickoIme,Lozinka,Port,Server2,Port2 from UdaljeneKonekcije group by MT,Server,Baza,KorisnickoIme,Lozinka,Port,Server2,Port2 order by mt", False, Nothing)
            If dt_URKone.Rows.Count = 0 Then
                moj_msgbox(My.Resources.PARAMETRI_UDALJENIH_KONEKCIJA_, My.Resources.PREGLED_ZALIHA_NA_UDALJENIM_LO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' Called with False before the loop and with True on both exits of this Try.
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            For ik As Integer = 0 To dt_URKone.Rows.Count - 1
                Dim CanConnect As Boolean = False
                Dim cn1 As New SqlConnection
                Dim cn2 As New SqlConnection
                Dim str As String = ""
                ' The port is appended after a comma only when it is non-zero. For example, Server
                ' "srv" with Port 1433 gives "Data Source=srv,1433", and Port 0 gives "Data
                ' Source=srv".
                str = "Data Source=" & dt_URKone.Rows(ik).Item("Server") & IIf(dt_URKone.Rows(ik).Item("Port") = 0, "", "," & dt_URKone.Rows(ik).Item("Port")) & ";Initial Catalog=" & dt_URKone.Rows(ik).Item("Baza") &
             ";Persist Security Info=True;User ID=" & dt_URKone.Rows(ik).Item("KorisnickoIme") & ";Password=" & dt_URKone.Rows(ik).Item("Lozinka") & ";Connect Timeout=10"
                cn1.ConnectionString = str
                intUsedConnection = 0
                ' When the primary cannot be opened, Server2 and Port2 are tried with the same
                ' database and credentials. intUsedConnection records which one opened, 1 or 2.
                If clsTrySQLConnect.QuickOpen(cn1, 5) Then
                    CanConnect = True
                    intUsedConnection = 1
                Else
                    str = "Data Source=" & dt_URKone.Rows(ik).Item("Server2") & IIf(dt_URKone.Rows(ik).Item("Port2") = 0, "", "," & dt_URKone.Rows(ik).Item("Port2")) & ";Initial Catalog=" & dt_URKone.Rows(ik).Item("Baza") &
             ";Persist Security Info=True;User ID=" & dt_URKone.Rows(ik).Item("KorisnickoIme") & ";Password=" & dt_URKone.Rows(ik).Item("Lozinka") & ";Connect Timeout=10"

                    cn2.ConnectionString = str
                    If clsTrySQLConnect.QuickOpen(cn2, 5) Then
                        CanConnect = True
                        intUsedConnection = 2
                    Else
                        CanConnect = False
                        If cn1.State = ConnectionState.Open Then cn1.Close()
                        If cn2.State = ConnectionState.Open Then cn2.Close()
                        ' When both fail, the location is reported by MT and skipped, so one
                        ' unreachable site does not stop the others.
                        moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_MT & dt_URKone.Rows(ik).Item("MT"), My.Resources.PREGLED_ZALIHA_NA_UDALJENIM_LO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        Continue For
                    End If
                End If
                If Not CanConnect Then
                    Continue For
                End If

                Dim strCommand As String = ""
                ' IIf picks whichever connection actually opened.
                Dim cmd1 As New SqlCommand("", IIf(intUsedConnection = 1, cn1, cn2))
                ' The procedure run has no time limit. The later read is given 30 seconds.
                cmd1.CommandTimeout = 0 'disable timeouts
                Dim dtStanje As New DataTable
                Dim dt_TEMP_VRST As DataTable = Nothing
                ' Vrsta is read from the local database, not the remote one. Values 9, 96 and 93
                ' send 'T' to the procedure and every other value sends 'U'.
                dt_TEMP_VRST = SelectResult("Select Vrsta from Artikli where ID=" & nudIDArtikla.Value, False, Nothing)
                Dim TempVRST As String
                If dt_TEMP_VRST.Rows(0).Item("Vrsta") = 9 Or dt_TEMP_VRST.Rows(0).Item("Vrsta") = 96 Or dt_TEMP_VRST.Rows(0).Item("Vrsta") = 93 Then
                    TempVRST = "T"
                Else
                    TempVRST = "U"
                End If


                ' A # temp table lives only in this connection's session, so CREATE, INSERT…EXEC,
                ' SELECT and DROP must all run through cmd1 on the same open connection. The
                ' column list must match the procedure's result set. The arguments are MT, the end
                ' of today, T/U, the article ID, 0 and mStanjeArtikala.
                strCommand = "CREATE TABLE #TempStanjeNaUdaljenojLok ( IDArtikla bigint, " & _
                                      " Saldo decimal(18,3), NC decimal(18,5), UkUlaz decimal(18,3), " & _
                                      " UkIzlaz decimal(18,3), id_inv_U bigint, datum_inv_U datetime, " & _
                                      " id_inv_T bigint, datum_inv_T datetime, " & _
                                      " NazivArtikla nvarchar(200), " & _
                                      " Vrsta int,ProsUlNC decimal(18,5))" & _
                                      " INSERT INTO #TempStanjeNaUdaljenojLok (IDArtikla, Saldo,NC,UkUlaz,UkIzlaz,id_inv_U,datum_inv_U,id_inv_T,datum_inv_T,NazivArtikla,Vrsta,ProsUlNC)" & _
                                      " EXEC dbo.StanjeNaDanNew " & dt_URKone.Rows(ik).Item("MT") & ", '" & Format(Date.Now, "yyyy-MM-dd 23:59:59") & "','" & TempVRST & "'," & nudIDArtikla.Value & ",0," & mStanjeArtikala
                Try
                cmd1.CommandText = strCommand
                cmd1.ExecuteNonQuery()

                strCommand = "Select Saldo from #TempStanjeNaUdaljenojLok"
                cmd1.CommandText = strCommand
                cmd1.CommandTimeout = 30
                Dim sdr1 As SqlClient.SqlDataReader
                sdr1 = cmd1.ExecuteReader
                dtStanje.Load(sdr1)
                sdr1.Close()
                sdr1 = Nothing

                cmd1.CommandText = "DROP TABLE #TempStanjeNaUdaljenojLok"
                cmd1.ExecuteNonQuery()
                Finally

                cmd1.Dispose()
                cmd1 = Nothing

                If cn1.State = ConnectionState.Open Then cn1.Close()
                If cn2.State = ConnectionState.Open Then cn2.Close()
                cn1.Dispose()
                cn2.Dispose()
                End Try
                ' No row or a NULL Saldo counts as 0. Otherwise the first row's Saldo is used.
                Dim nZaliha As Decimal = 0
                If dtStanje.Rows.Count > 0 Then
                    If IsDBNull(dtStanje.Rows(0).Item("Saldo")) Then
                        nZaliha = 0
                    Else
                        If dtStanje.Rows.Count > 0 Then
                            nZaliha = dtStanje.Rows(0).Item("Saldo")
                        Else
                            nZaliha = 0
                        End If
                    End If
                Else
                    nZaliha = 0
                End If


                Dim dt_m As DataTable = Nothing
                ' The location name comes from the local MT table. A missing MT shows an error and
                ' adds no row for that location.
                dt_m = SelectResult("Select NazivMT from MT where MT=" & dt_URKone.Rows(ik).Item("MT"), False, Nothing)
                If dt_m.Rows.Count = 0 Then
                    moj_msgbox("Mjesto troška " & dt_URKone.Rows(ik).Item("MT") & " nije definirano u bazi !", "Greška", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    Continue For
                End If
                Dim drNew As DataRow = dtResult.NewRow
                ' The display text is NazivMT, then the resource separator, then the MT number.
                drNew.Item("MT") = dt_m.Rows(0).Item("NazivMT") & My.Resources._MT0 & dt_URKone.Rows(ik).Item("MT")
                drNew.Item("Zaliha") = nZaliha
                dtResult.Rows.Add(drNew)
            Next
            poruka_radim(True, "", "")
            ' The grid is bound once after all locations are done, so no result appears until the
            ' loop ends.
            dgv.DataSource = dtResult
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA3 & vbNewLine & vbNewLine & ex.Message, My.Resources.PREGLED_ZALIHA_NA_UDALJENIM_LO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' The grid is emptied first so old balances are not shown while remote queries run.
    ''' </summary>
    Private Sub btnOdaberi_Click(sender As Object, e As EventArgs) Handles btnOdaberi.Click
        IsprazniGrid()
        PrikaziZalihuUdaljeno()
    End Sub

    Private Sub btnOdustani_Click_1(sender As Object, e As EventArgs) Handles btnOdustani.Click
        Me.Close()
    End Sub

    Private Sub frmZalihaNaUdaljenimLokacijama_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        txtEAN.Focus()
    End Sub

    ''' <summary>
    ''' F5 behaves like the button. Escape resets the article state before closing.
    ''' </summary>
    Private Sub frmZalihaNaUdaljenimLokacijama_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F5 Then
            btnOdaberi_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            txtEAN.Clear()
            lblNazivArtikla.Text = ""
            nudIDArtikla.Value = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each opening starts with no article chosen and an empty grid with headers.
    ''' </summary>
    Private Sub frmZalihaNaUdaljenimLokacijama_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtEAN.Clear()
        lblNazivArtikla.Text = ""
        nudIDArtikla.Value = 0
        txtEAN.Focus()
        IsprazniGrid()
    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub txtEAN_TextChanged(sender As Object, e As EventArgs) Handles txtEAN.TextChanged

    End Sub

    Private Sub dgv_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    ''' <summary>
    ''' Runs after every binding, including the empty table, so no row appears preselected.
    ''' </summary>
    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        dgv.ClearSelection()
    End Sub
End Class
