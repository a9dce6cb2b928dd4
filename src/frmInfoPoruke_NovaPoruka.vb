''' <summary>
''' Shows one message from the IPoruke table and lets the user create, re-save, mark as read or
''' print it. When nudID is zero, the user ticks recipients in the dgv grid and picks a sender in
''' cboSalje, and one row is inserted per ticked recipient. Otherwise the stored row is loaded and
''' its status shown, and the buttons are set by whether this location is the recipient. Marking as
''' read updates the sender's remote database first and the local one after it. Every closing path
''' except print refreshes frmInfoPoruke before Me.Close.
''' </summary>
Public Class frmInfoPoruke_NovaPoruka
    ''' <summary>
    ''' Guards Activated so UcitajPoruku runs only on the first activation of an opening; otherwise
    ''' every refocus would rebind the grid and combo and wipe ticks and typed text. FormClosed
    ''' resets it so a reused instance loads again.
    ''' </summary>
    Dim mFormLoaded As Boolean = False

    Private Sub frmInfoPoruke_NovaPoruka_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If mFormLoaded = False Then
            UcitajPoruku()
            mFormLoaded = True
        End If

    End Sub

    ''' <summary>
    ''' nudID must already hold the message ID (or 0 for a new message) before the form is first
    ''' activated, because its value alone picks the mode.
    ''' </summary>
    Private Sub UcitajPoruku()
        Dim mt_load As DataTable = Nothing
        Dim MTPrima As Long = 0, MTSalje As Long = 0

        If nudID.Value = 0 Then
            lblStatusPoruke.Text = My.Resources.NOVA_PORUKA
            ' The recipient list leaves out this location's own MT, so a new message cannot be
            ' addressed back to the sender location.
            mt_load = SelectResult("SELECT MT, NazivMT from MT where MT <> " & GetSetting(myEXEname, "Param", "MT", "0") & " order by MT", False, Nothing)
            dgv.DataSource = mt_load
            dgv.ClearSelection()

            'SELECT posiljatelja
            cboSalje.DataSource = SelectResult("SELECT MT, NazivMT from MT order by NazivMT", False, Nothing)
            cboSalje.DisplayMember = "NazivMT"
            cboSalje.ValueMember = "MT"
            ' The sender defaults to this location's MT, or to "0" if the setting is missing. The value
            ' is given as the MT column's type (int), since the combo matches it by type and value.
            cboSalje.SelectedValue = CInt(GetSetting(myEXEname, "Param", "MT", "0"))
            dgv.Enabled = True
            ' A message that is not yet stored cannot be marked as read.
            btnProcitano.Enabled = False
        Else
            'Ucitavamo poruku
            mt_load = SelectResult("Select MTSalje,MTPrima,SmartCommStatus,PredmetPoruke,Poruka from IPoruke where ID=" & nudID.Value, False, Nothing)
            If mt_load.Rows.Count > 0 Then
                MTSalje = mt_load.Rows(0)("MTSalje")
                MTPrima = mt_load.Rows(0)("MTPrima")
                txtNaslov.Text = mt_load.Rows(0)("PredmetPoruke")
                txtPoruka.Text = mt_load.Rows(0)("Poruka")
                ' Status 1, 2 and 3 each map to a resource text; any other value, including the 0
                ' that saving writes, leaves the label empty.
                If mt_load.Rows(0)("SmartCommStatus") = 1 Then
                    lblStatusPoruke.Text = My.Resources.PORUKA_NIJE_POSLANA
                Else
                    If mt_load.Rows(0)("SmartCommStatus") = 2 Then
                        lblStatusPoruke.Text = My.Resources.PORUKA_JE_POSLANA_NIJE_PROČITA
                    Else
                        If mt_load.Rows(0)("SmartCommStatus") = 3 Then
                            lblStatusPoruke.Text = My.Resources.PORUKA_JE_PROČITANA
                        Else
                            lblStatusPoruke.Text = ""
                        End If
                    End If
                End If

                'Ako sam ja primatelj te poruke onda to onemogućujem
                If mt_load.Rows(0)("MTPrima") = GetSetting(myEXEname, "Param", "MT", "0") Then
                    ' This location is the recipient: saving is always off, and reading is offered
                    ' only while the status is not yet 3. The keyboard buttons are hidden so
                    ' subject and body cannot be retyped.
                    If mt_load.Rows(0)("SmartCommStatus") = 3 Then
                        btnProcitano.Enabled = False
                        btnSpremi.Enabled = False
                    Else
                        btnProcitano.Enabled = True
                        btnSpremi.Enabled = False
                    End If

                    btnNaslov.Visible = False
                    btnPoruka.Visible = False
                Else
                    ' This location is not the recipient, so it may edit and re-save but not mark
                    ' the message as read.
                    btnProcitano.Enabled = False
                    btnSpremi.Enabled = True

                    btnNaslov.Visible = True
                    btnPoruka.Visible = True
                End If
            End If

            'Vi ne smijete kreirati poruku već samo prikazati
            mt_load = SelectResult("SELECT MT, NazivMT from MT order by MT", False, Nothing)
            ' An existing message shows the full MT list, unlike the new-message list, with the
            ' grid disabled and only its recipient ticked.
            dgv.DataSource = mt_load
            dgv.ClearSelection()
            My.Application.DoEvents()


            dgv.Enabled = False
            If dgv.RowCount > 0 Then
                Dim i As Integer
                For i = 0 To dgv.RowCount - 1
                    ' Only the first row whose MT equals the stored recipient is ticked; Exit For
                    ' stops the scan there.
                    If dgv.Rows(i).Cells("MT").Value = MTPrima Then
                        dgv.Rows(i).Cells("Odabir").Value = True
                        Exit For
                    End If
                Next
            End If

            cboSalje.DataSource = SelectResult("SELECT MT, NazivMT from MT order by NazivMT", False, Nothing)
            cboSalje.DisplayMember = "NazivMT"
            cboSalje.ValueMember = "MT"
            ' The sender is matched the same way as in the new-message branch, by converting to
            ' Integer.
            cboSalje.SelectedValue = CInt(MTSalje)

        End If

    End Sub

    ''' <summary>
    ''' Cancel writes nothing; it only refreshes the message list and closes.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        frmInfoPoruke.Prikazi()
        Me.Close()
    End Sub

    Private Sub btnSpremi_Click(sender As Object, e As EventArgs) Handles btnSpremi.Click
        ' One command is reused for every insert or update, bound to the shared connection and the
        ' current mTransaction; a CommandTimeout of 0 lets it wait without a time limit.
        Dim SqlCMD2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        SqlCMD2.CommandTimeout = 0

        Dim mt_data As DataTable = Nothing
        Dim IDPoruke As Long = 0
        Try
            If nudID.Value = 0 Then
                'Nova poruka
                Dim ImaOdabranoMtKuda As Boolean = False
                Dim RedMtKuda As Integer
                ' Checks for at least one ticked recipient before anything is written, so an empty
                ' selection exits without inserting a row.
                For RedMtKuda = 0 To dgv.RowCount - 1
                    If dgv.Rows(RedMtKuda).Cells("Odabir").Value = True Then
                        ImaOdabranoMtKuda = True
                        Exit For
                    End If
                Next
                If ImaOdabranoMtKuda = False Then
                    moj_msgbox("Nema odredišta poruke ! - Poruka nije kreirana", "IPoruke", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                Dim i As Integer
                For i = 0 To dgv.RowCount - 1
                    If dgv.Rows(i).Cells("Odabir").Value = True Then
                        ' Counts this year's messages for the same sender and recipient pair; the
                        ' count plus one becomes the sequence part of the new ID.
                        mt_data = SelectResult("Select COUNT(ID) as Max from IPoruke where MTSalje=" & cboSalje.SelectedValue & " and MTPrima=" & dgv.Rows(i).Cells("MT").Value & " and Godina=" & Date.Now.Year, False, Nothing)
                        If IsDBNull(mt_data.Rows(0)("Max")) Then
                            IDPoruke = Mid(Date.Now.Year.ToString, 3, 2) & cboSalje.SelectedValue.ToString.PadLeft(5, "0") & dgv.Rows(i).Cells("MT").Value.ToString.PadLeft(5, "0") & "000001"
                        Else
                            ' The ID is the last two digits of the year, the sender and recipient
                            ' MT each padded to 5 digits, and the sequence padded to 6. For
                            ' example, year digits 24, sender 12, recipient 7 and a count of 4
                            ' give "24"+"00012"+"00007"+"000005" = 2400012000007000005, which is
                            ' then converted to Long.
                            IDPoruke = Mid(Date.Now.Year.ToString, 3, 2) & cboSalje.SelectedValue.ToString.PadLeft(5, "0") & dgv.Rows(i).Cells("MT").Value.ToString.PadLeft(5, "0") & (mt_data.Rows(0)("Max") + 1).ToString.PadLeft(6, "0")
                        End If

                        ' A new row starts with SmartCommStatus 0, '1900-01-01' in both the send
                        ' and read dates, an empty reader and DaniUTjednu 0. The numeric values
                        ' are concatenated in, and the names and texts go in as parameters.
                        SqlCMD2.CommandText = "INSERT INTO IPoruke (ID,Godina,MTSalje,MTPrima,MTSaljeNaziv,MTPrimaNaziv,DatumKreiranja, DatumSlanja,DatumCitanja,Kreirao,Procitao,PredmetPoruke,Poruka,DaniUTjednu,SmartCommStatus) " &
                                              "VALUES (" & IDPoruke & "," & Date.Now.Year & "," & cboSalje.SelectedValue & "," & dgv.Rows(i).Cells("MT").Value & ",@MTSaljeNaziv,@MTPrimaNaziv,'" &
                                                Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','1900-01-01','1900-01-01',@Kreirao,'',@PredmetPoruke,@Poruka,0,0)"
                        ' Clearing is needed because the same command is reused for each ticked
                        ' row; without it, AddWithValue would add a second set of the same
                        ' parameter names.
                        SqlCMD2.Parameters.Clear()
                        SqlCMD2.Parameters.AddWithValue("@MTSaljeNaziv", cboSalje.Text)
                        ' If() sends DBNull when the grid cell holds Nothing.
                        SqlCMD2.Parameters.AddWithValue("@MTPrimaNaziv", If(dgv.Rows(i).Cells("NazivMT").Value, DBNull.Value))
                        SqlCMD2.Parameters.AddWithValue("@Kreirao", If(myUserName, ""))
                        SqlCMD2.Parameters.AddWithValue("@PredmetPoruke", txtNaslov.Text)
                        SqlCMD2.Parameters.AddWithValue("@Poruka", txtPoruka.Text)
                        SqlCMD2.ExecuteNonQuery()
                    End If
                Next
            Else
                'Spremamo poruku
                SqlCMD2.CommandText = "UPDATE IPoruke SET DatumKreiranja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', DatumSlanja='1900-01-01',DatumCitanja='1900-01-01',Kreirao=@Kreirao, Procitao='', PredmetPoruke=@PredmetPoruke, " &
                                         "Poruka=@Poruka, SmartCommStatus=0 where ID=" & nudID.Value
                ' Re-saving puts the row back into its initial state: the creation time becomes
                ' now, the send and read dates and the reader are reset, and SmartCommStatus
                ' returns to 0.
                SqlCMD2.Parameters.Clear()
                SqlCMD2.Parameters.AddWithValue("@Kreirao", If(myUserName, ""))
                SqlCMD2.Parameters.AddWithValue("@PredmetPoruke", txtNaslov.Text)
                SqlCMD2.Parameters.AddWithValue("@Poruka", txtPoruka.Text)
                ' SmartCommStatus “0” – Nije spremljena/nema vrijednosti "1" – Poruka nije poslana; 2 – Poruka je poslana(moze se vise puta poslati), 3 – Poruka je procitana
                SqlCMD2.ExecuteNonQuery()
            End If

            ' On success the confirmation is shown, DoEvents lets it paint, and the one-second
            ' sleep keeps it visible before the list refreshes and the form closes.
            Poruka(My.Resources.INFO_PORUKA_KREIRANA)
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            frmInfoPoruke.Prikazi()
            Me.Close()

        Catch ex As Exception
            ' Any failure in either branch leaves the form open with its entered text. With
            ' several recipients, rows inserted before the failing one are not removed here.
            moj_msgbox(My.Resources.GREŠKA_PRI_KREIRANJU_INFO_PORU, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    Private Sub btnProcitano_Click(sender As Object, e As EventArgs) Handles btnProcitano.Click
        ' With nudID 0, nothing is written and the handler goes straight to the refreshes and
        ' closing.
        If nudID.Value <> 0 Then
            'Provjerimo da čitanjem ne pravimo zbrku, tj. ako je u uduljenim i nisam poslao iz nekog razloga da ne prepišem čitanjem nešto što ne želim
            Dim mt_data As DataTable = Nothing
            ' The status is read again from the database rather than trusted from the loaded form.
            ' A missing row or one already at 3 ends the handler silently without refreshing or
            ' closing.
            mt_data = SelectResult("Select SmartCommStatus from IPoruke where ID=" & nudID.Value, False, Nothing)
            If mt_data.Rows.Count > 0 Then
                If mt_data.Rows(0)("SmartCommStatus") = 3 Then
                    Exit Sub 'Pobrinuti se da se ne dođe do ovog jer ne bi trebalo biti tako
                End If
            Else
                Exit Sub 'Pobrinuti se da se ne dođe do ovog jer ne bi trebalo biti tako
            End If

            'Najprije ćemo čitanje proslijediti na udaljenu bazu
            Dim myUdaljeniConn_String As String = ""
            Dim mt_udaljeni_data As DataTable = Nothing

            ' Remote connection settings are looked up by the sender's MT, so the read mark is
            ' sent back to the sender's database.
            mt_udaljeni_data = SelectResult("Select * from UdaljeneKonekcije where MT = " & cboSalje.SelectedValue, False, Nothing)
            If mt_udaljeni_data.Rows.Count = 0 Then
                moj_msgbox(My.Resources.MJESTO_TROŠKA & cboSalje.Text & My.Resources._NEMA_POSTAVLJENE_PARAMETRE_ZA, My.Resources.IPORUKE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' A Port of 0 adds no port suffix. For example, Server "srv" with Port 1433 gives
            ' "Data Source=srv,1433", while Port 0 gives "Data Source=srv".
            myUdaljeniConn_String = "Data Source=" & mt_udaljeni_data.Rows(0)("Server") & IIf(mt_udaljeni_data.Rows(0)("Port") = 0, "", "," & mt_udaljeni_data.Rows(0)("Port")) &
                              ";Initial Catalog=" & mt_udaljeni_data.Rows(0)("Baza") &
                              ";Persist Security Info=True;User ID=" & mt_udaljeni_data.Rows(0)("KorisnickoIme") &
                              ";Password=" & mt_udaljeni_data.Rows(0)("Lozinka") & ";Connect Timeout=5"

            Dim myUdaljeniConnection As New SqlClient.SqlConnection

            Try
                myUdaljeniConnection.ConnectionString = myUdaljeniConn_String
                Dim myUdaljeniSQLCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("", myUdaljeniConnection)
                myUdaljeniSQLCommand.CommandTimeout = 15
                poruka_radim(False, "", "")
                My.Application.DoEvents()
                ' The remote update runs only when the quick open succeeds. Both the failure
                ' branch and the Catch close the connection and exit, so the local row is left
                ' unread whenever the remote one could not be updated.
                If clsTrySQLConnect.QuickOpen(myUdaljeniConnection, 5) Then
                    myUdaljeniSQLCommand.CommandText = "UPDATE IPoruke SET SmartCommStatus=3, Procitao=@Procitao, DatumCitanja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ID=" & nudID.Value
                    myUdaljeniSQLCommand.Parameters.AddWithValue("@Procitao", If(myUserName, ""))
                    myUdaljeniSQLCommand.ExecuteNonQuery()
                    'Ovo zatvori
                    If myUdaljeniConnection.State = ConnectionState.Open Then myUdaljeniConnection.Close()
                    poruka_radim(True, "", "")
                Else
                    poruka_radim(True, "", "")
                    If myUdaljeniConnection.State = ConnectionState.Open Then myUdaljeniConnection.Close()
                    moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_MT & cboSalje.Text, My.Resources.DIREKTNA_KOMUNIKACIJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Catch ex As Exception
                poruka_radim(True, "", "")
                If myUdaljeniConnection.State = ConnectionState.Open Then myUdaljeniConnection.Close()
                moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_MT & cboSalje.Text & vbCrLf & vbCrLf & ex.Message, My.Resources.DIREKTNA_KOMUNIKACIJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try

            Dim ins_komanda As String = ""
            Dim SqlCMD2 As New SqlClient.SqlCommand("", myConnection, mTransaction)
            ' The local update mirrors the remote one, with status 3, reader and read time, and
            ' runs only after the remote update has gone through.
            ins_komanda = "UPDATE IPoruke SET SmartCommStatus=3, Procitao=@Procitao, DatumCitanja='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ID=" & nudID.Value
            SqlCMD2.CommandText = ins_komanda
            SqlCMD2.Parameters.AddWithValue("@Procitao", If(myUserName, ""))
            SqlCMD2.ExecuteNonQuery()
        End If

        ' Each refresh is wrapped on its own and errors are ignored, so a failure in either list
        ' form never stops this form from closing.
        Try
            frmPristigliPodaci.Prikaz()
        Catch ex As Exception

        End Try


        Try
            frmInfoPoruke.Prikazi()
        Catch ex As Exception

        End Try

        Me.Close()
    End Sub

    Private Sub btnIspis_Click(sender As Object, e As EventArgs) Handles btnIspis.Click
        Dim ispis As String = ""

        Dim mt_data As DataTable

        ' The drawer-open code is added in front of the print text only when the setting is "1",
        ' which is also the default when it is missing.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
            ispis &= ESC2String(myPrinter.ESCLadica)
        End If

        ispis &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")

        Try
            ' If the message row is not found, the handler returns without printing anything.
            mt_data = SelectResult("Select * from IPoruke where ID=" & nudID.Value, False, Nothing)
            If mt_data.Rows.Count = 0 Then
                mt_data = Nothing
                Exit Sub
            Else
                ' The cash register number is padded to 5 characters before the date; PadLeft(17)
                ' changes the line only when it is shorter than 17 characters.
                ispis &= ("Kasa: " & GetSetting(myEXEname, "Param", "BrKase", "0").PadRight(5) & "Datum: " & Format(mt_data.Rows(0)("DatumKreiranja"), "dd.MM.yyyy")).PadLeft(17) & vbLf
                ispis &= "Broj: " & nudID.Value.ToString & vbLf
                ' Each separator line is ZnakovaUredu '=' characters long.
                For i = 1 To myPrinter.ZnakovaUredu
                    ispis &= "="
                Next
                ispis &= vbLf & vbLf
                ispis &= My.Resources._P_O_R_U_K_A & vbLf & vbLf
                ispis &= My.Resources.ŠALJE & cboSalje.Text & My.Resources._MT & mt_data.Rows(0)("MTSalje").ToString & ")" & vbLf
                ispis &= My.Resources.PREDMET_PORUKE & vbLf
                ispis &= mt_data.Rows(0)("PredmetPoruke") & vbLf
                For i = 1 To myPrinter.ZnakovaUredu
                    ispis &= "="
                Next
                ispis &= vbLf
                ispis &= My.Resources.PORUKA0 & vbLf
                ispis &= mt_data.Rows(0)("Poruka") & vbLf
                For i = 1 To myPrinter.ZnakovaUredu
                    ispis &= "="
                Next
                ispis &= vbLf

                ispis &= POSIspis(KrajIspisa(), True, "")

                ' The header and footer pieces come from POSIspis calls with True and are appended
                ' to the buffer. The finished text is then passed once with False.
                POSIspis(ispis, False, "")

            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_PORUKE & vbCrLf & ex.Message, My.Resources.ISPIS_PORUKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A click flips the Odabir tick on the selected row. The grid is disabled for existing
    ''' messages, so only new messages can change recipients this way.
    ''' </summary>
    Private Sub dgv_Click(sender As Object, e As EventArgs) Handles dgv.Click
        If dgv.RowCount > 0 AndAlso dgv.SelectedRows.Count > 0 Then
            If dgv.SelectedRows(0).Cells("Odabir").Value = True Then
                dgv.SelectedRows(0).Cells("Odabir").Value = False
            Else
                dgv.SelectedRows(0).Cells("Odabir").Value = True
            End If
        End If
    End Sub

    Private Sub btnNaslov_Click(sender As Object, e As EventArgs) Handles btnNaslov.Click
        ' The subject and body are replaced by whatever the on-screen keyboard form returns, not
        ' appended to the current text.
        txtNaslov.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnPoruka_Click(sender As Object, e As EventArgs) Handles btnPoruka.Click
        txtPoruka.Text = frmTipkovnica.ABC(False, False, False, False, True, "")
    End Sub

    ''' <summary>
    ''' Clears the load guard so the next activation of this instance loads the message again.
    ''' </summary>
    Private Sub frmInfoPoruke_NovaPoruka_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        mFormLoaded = False
    End Sub

End Class
