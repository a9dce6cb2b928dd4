''' <summary>
''' Edits one cash register's receipt settings and its POS printer settings in a SQL Server
''' database, picking the register by the MT registry value plus a register number. Load builds and
''' opens the connection that the shared command and reader use for every query, then Prikaz fills
''' the header and footer lines, bold flags and printer list from the Kase and POSPrinteri tables.
''' Choosing a printer loads its control codes into the printer fields. Saving inserts or updates
''' the Kase row, then the printer row, stores the register number in the registry and opens the
''' next form. The Tag value PRVO_POKRETANJE selects the first-run flow.
''' </summary>
Public Class frmMT_Kasa
    ''' <summary>
    ''' Filled in only by Load; until then the connection below holds an empty connection string, so
    ''' no query may run before Load.
    ''' </summary>
    Dim mconstring As String = ""
    ''' <summary>
    ''' One connection, one command and one reader serve every query on the form. Each query only
    ''' swaps CommandText on the same command, so parameters left from an earlier statement must be
    ''' cleared before new ones are added.
    ''' </summary>
    Dim mconn As New SqlClient.SqlConnection(mconstring)
    Dim mcommand As New SqlClient.SqlCommand("", mconn)
    ''' <summary>
    ''' Each reader is closed and set to Nothing right after its table loads, because the connection
    ''' string does not enable multiple active result sets and a second ExecuteReader would fail
    ''' while one is open.
    ''' </summary>
    Dim mReader As SqlClient.SqlDataReader

    Private Sub frmMT_Kasa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The same NacinRada setting, default "1", also decides which form opens after cancel or
        ' save.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then 'ako radimo bez kase
            Me.BackColor = Color.LightSteelBlue


            ' Only direct children are recoloured, plus the children of a group box one level
            ' down; controls nested deeper, or inside panels and other containers, keep their
            ' colours.
            For Each c In Me.Controls
                If TypeOf (c) Is Label Or TypeOf (c) Is Button Or TypeOf (c) Is CheckBox Then
                    c.forecolor = Color.MidnightBlue
                ElseIf TypeOf (c) Is GroupBox Then
                    For Each c2 In c.controls
                        c2.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
        End If


        ' Server, database, user and password come from four stored settings, each passed through
        ' Decrypt on its own. The 100 second timeout applies only to opening the connection; each
        ' command below sets its own 30 second timeout.
        mconstring = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"
        mconn.ConnectionString = mconstring

        ' Opened once here and kept open for every later query until cancel or save closes it.
        If mconn.State = ConnectionState.Closed Then
            mconn.Open()
        End If
        Prikaz()
    End Sub
    Sub Prikaz()
        Try
            Dim qry As String = ""
            Dim tbl As DataTable

            qry = ""
            ' The register number comes from nudBrKase on first run, otherwise from the registry
            ' BrKase value, where an empty string becomes 1; adding 0 makes the result numeric.
            ' Example: not first run, MT "2" and BrKase "3" give MT=2 and BrKase=3. With no BrKase
            ' key the default "0" is used, so register 0 is looked up.
            qry = "Select * from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", CStr(0)) & " and BrKase=" & 0 + IIf(Me.Tag = "PRVO_POKRETANJE", nudBrKase.Value, IIf(GetSetting(myEXEname, "Param", "BrKase", "0") = "", 1, GetSetting(myEXEname, "Param", "BrKase", "0")))
            mcommand.CommandText = qry
            mcommand.CommandTimeout = 30
            tbl = New DataTable
            mReader = mcommand.ExecuteReader()
            tbl.Load(mReader)
            mReader.Close()
            mReader = Nothing


            ' Only the first row is read. The text columns are assigned directly, so a null in any
            ' of them raises an exception that jumps to the message box, leaving later fields
            ' unchanged.
            If tbl.Rows.Count > 0 Then
                nudBrKase.Value = tbl.Rows(0).Item("BrKase")
                txtNazivKase.Text = tbl.Rows(0).Item("NazivKase")
                txtHEA1.Text = tbl.Rows(0).Item("HEA1")
                txtHEA2.Text = tbl.Rows(0).Item("HEA2")
                txtHEA3.Text = tbl.Rows(0).Item("HEA3")
                txtHEA4.Text = tbl.Rows(0).Item("HEA4")
                txtHEA5.Text = tbl.Rows(0).Item("HEA5")
                txtTRA1.Text = tbl.Rows(0).Item("TRA1")
                txtTRA2.Text = tbl.Rows(0).Item("TRA2")
                txtTRA3.Text = tbl.Rows(0).Item("TRA3")
                txtTRA4.Text = tbl.Rows(0).Item("TRA4")
                txtTRA5.Text = tbl.Rows(0).Item("TRA5")
                chkBoldHea1.Checked = tbl.Rows(0).Item("BoldHea1")
                chkBoldHea2.Checked = tbl.Rows(0).Item("BoldHea2")
                chkBoldHea3.Checked = tbl.Rows(0).Item("BoldHea3")
                chkBoldHea4.Checked = tbl.Rows(0).Item("BoldHea4")
                chkBoldHea5.Checked = tbl.Rows(0).Item("BoldHea5")
                chkBoldTra1.Checked = tbl.Rows(0).Item("BoldTra1")
                chkBoldTra2.Checked = tbl.Rows(0).Item("BoldTra2")
                chkBoldTra3.Checked = tbl.Rows(0).Item("BoldTra3")
                chkBoldTra4.Checked = tbl.Rows(0).Item("BoldTra4")
                chkBoldTra5.Checked = tbl.Rows(0).Item("BoldTra5")
            Else
                'ako tek sad unosimo kasu..
                txtNazivKase.Clear()
                ' No row means the register is not stored yet; its fields are emptied so nothing
                ' from a previously shown register carries over. The printer fields are not
                ' cleared here and follow the combo box selection instead.
                txtHEA1.Clear()
                txtHEA2.Clear()
                txtHEA3.Clear()
                txtHEA4.Clear()
                txtHEA5.Clear()
                txtTRA1.Clear()
                txtTRA2.Clear()
                txtTRA3.Clear()
                txtTRA4.Clear()
                txtTRA5.Clear()
                chkBoldHea1.Checked = False
                chkBoldHea2.Checked = False
                chkBoldHea3.Checked = False
                chkBoldHea4.Checked = False
                chkBoldHea5.Checked = False
                chkBoldTra1.Checked = False
                chkBoldTra2.Checked = False
                chkBoldTra3.Checked = False
                chkBoldTra4.Checked = False
                chkBoldTra5.Checked = False
            End If

            ' Ordered by ID, so after binding the first item, the lowest ID, stays selected when
            ' the register has no stored printer.
            qry = "Select IDPrintera,NazivPrintera from POSPrinteri order by IDPrintera"
            mcommand.CommandText = qry
            mcommand.CommandTimeout = 30
            Dim tblPrinteri As New DataTable
            mReader = mcommand.ExecuteReader()
            tblPrinteri.Load(mReader)
            mReader.Close()
            mReader = Nothing

            ' ValueMember and DisplayMember are set before DataSource so that, when binding raises
            ' SelectedIndexChanged, SelectedValue already returns IDPrintera for the printer
            ' query.
            With cboPrinter
                .ValueMember = "IDPrintera"
                .DisplayMember = "NazivPrintera"
                .DataSource = tblPrinteri
            End With
            ' Selecting the stored POSPrinterID raises SelectedIndexChanged again, which reloads
            ' the printer fields for that printer.
            If tbl.Rows.Count > 0 Then cboPrinter.SelectedValue = tbl.Rows(0).Item("POSPrinterID")

        Catch ex As Exception
            ' The exception text is shown under the resource message, and the form stays open with
            ' whatever fields were filled before the error.
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_KASE & vbCrLf & vbCrLf & ex.Message, My.Resources.POSTAVKE_BLAGAJNE0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Each of these buttons opens frmTipkovnica.ABC and replaces one field with the string it
    ''' returns. Button numbers do not follow field order: Button2 fills HEA1, Button1 fills HEA2,
    ''' Button6 HEA3, Button5 HEA4, Button11 HEA5, and Buttons 8, 7, 10, 9 and 12 fill TRA1 to TRA5.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        txtNazivKase.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        txtHEA1.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        txtHEA2.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        txtHEA3.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        txtHEA4.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        txtHEA5.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        txtTRA1.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        txtTRA2.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        txtTRA3.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        txtTRA4.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        txtTRA5.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' On first run cancel returns to frmMT and passes the PRVO_POKRETANJE tag on to it;
        ' otherwise the connection is closed and NacinRada picks the form to return to.
        If Me.Tag = "PRVO_POKRETANJE" Then
            frmMT.Tag = "PRVO_POKRETANJE"
            frmMT.Show()
            Me.Close()
        Else
            If mconn.State = ConnectionState.Open Then mconn.Close()
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                frmMaticniPodaciTRG.Show()
            Else
                frmOstaleFunkcije.Show()
            End If
            Me.Close()
        End If
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        ' Saving needs the value of mOIBKorisnika to appear in at least one of the five header
        ' lines; InStr returns 0 when it is absent, so all five being 0 blocks the save before any
        ' query runs.
        If InStr(txtHEA1.Text, mOIBKorisnika) = 0 And InStr(txtHEA2.Text, mOIBKorisnika) = 0 And InStr(txtHEA3.Text, mOIBKorisnika) = 0 And InStr(txtHEA4.Text, mOIBKorisnika) = 0 And InStr(txtHEA5.Text, mOIBKorisnika) = 0 Then
            Poruka(My.Resources.ZAGLAVLJE_MORA_SADRŽAVATI_OIB_)
            ' DoEvents lets the form process pending messages so the screen is repainted before
            ' the UI thread is blocked for 1500 ms.
            My.Application.DoEvents()
            Threading.Thread.Sleep(1500)
            Return
        End If

        If moj_msgbox(My.Resources.Jeste_li_sigurni, "Postavke Kase", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Return
        End If

        Dim tQry As String = ""
        Try

            ' The existence check uses the number now in nudBrKase, not the registry value, so
            ' changing the number and saving writes to that register. The Clear that follows drops
            ' any parameters a save that threw part way could have left on the shared command.
            tQry = "Select * from Kase where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & nudBrKase.Value
            mcommand.CommandText = tQry
            mcommand.CommandTimeout = 30
            Dim tblCheck As New DataTable
            mReader = mcommand.ExecuteReader()
            tblCheck.Load(mReader)
            mReader.Close()
            mReader = Nothing
            mcommand.Parameters.Clear()
            If tblCheck.Rows.Count = 0 Then
                ' A new row is always written active, with DatumOrg as local time text in
                ' yyyy-MM-dd HH:mm:ss form, POSPrinterID falling back to 1 when the combo box has
                ' no selected value, and each bold flag as 1 or 0. Example: MT "2", register 3 and
                ' no selection give VALUES(2,3,@Korisnik,'…',1,1,@NazivKase,…).
                tQry = "INSERT INTO Kase" &
                    "(MT,BrKase" &
                    ",UserOrg" &
                    ",DatumOrg" &
                    ",POSPrinterID" &
                    ",Aktivno" &
                    ",NazivKase" &
                    ",Hea1" &
                    ",Hea2" &
                    ",Hea3" &
                    ",Hea4" &
                    ",Hea5" &
                    ",Tra1" &
                    ",Tra2" &
                    ",Tra3" &
                    ",Tra4" &
                    ",Tra5" &
                    ",BoldHea1" &
                    ",BoldHea2" &
                    ",BoldHea3" &
                    ",BoldHea4" &
                    ",BoldHea5" &
                    ",BoldTra1" &
                    ",BoldTra2" &
                    ",BoldTra3" &
                    ",BoldTra4" &
                    ",BoldTra5" &
                         ") VALUES(" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & "," &
                    nudBrKase.Value & ",@Korisnik,'" &
                    Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                    If(cboPrinter.SelectedValue, 1) & ",1," &
                    "@NazivKase," &
                    "@Hea1," &
                    "@Hea2," &
                    "@Hea3," &
                    "@Hea4," &
                    "@Hea5," &
                    "@Tra1," &
                    "@Tra2," &
                    "@Tra3," &
                    "@Tra4," &
                    "@Tra5," &
                     IIf(chkBoldHea1.Checked, 1, 0) & "," &
                     IIf(chkBoldHea2.Checked, 1, 0) & "," &
                     IIf(chkBoldHea3.Checked, 1, 0) & "," &
                     IIf(chkBoldHea4.Checked, 1, 0) & "," &
                     IIf(chkBoldHea5.Checked, 1, 0) & "," &
                     IIf(chkBoldTra1.Checked, 1, 0) & "," &
                     IIf(chkBoldTra2.Checked, 1, 0) & "," &
                     IIf(chkBoldTra3.Checked, 1, 0) & "," &
                     IIf(chkBoldTra4.Checked, 1, 0) & "," &
                     IIf(chkBoldTra5.Checked, 1, 0) & ")"
                ' For a new row the user label is the resource text followed by the user name.
                mcommand.Parameters.AddWithValue("@Korisnik", My.Resources.Unos_s_kase & myUserName)
            Else
                ' The update sets Aktivno back to 1 and records UserLast and DatumLast, leaving
                ' UserOrg and DatumOrg from the insert untouched; the WHERE uses the same MT and
                ' number as the check above.
                tQry = "UPDATE Kase set Userlast=@Korisnik, " &
                "DatumLast='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', " &
                "PosPrinterID = " & If(cboPrinter.SelectedValue, 1) & ", Aktivno = 1 ," &
                "NazivKase = @NazivKase," &
                "Hea1 = @Hea1," &
                "Hea2 = @Hea2," &
                "Hea3 = @Hea3," &
                "Hea4 = @Hea4," &
                "Hea5 = @Hea5," &
                "Tra1 = @Tra1," &
                "Tra2 = @Tra2," &
                "Tra3 = @Tra3," &
                "Tra4 = @Tra4," &
                "Tra5 = @Tra5," &
                "BoldHea1 = " & IIf(chkBoldHea1.Checked, 1, 0) & "," &
                "BoldHea2 = " & IIf(chkBoldHea2.Checked, 1, 0) & "," &
                "BoldHea3 = " & IIf(chkBoldHea3.Checked, 1, 0) & "," &
                "BoldHea4 = " & IIf(chkBoldHea4.Checked, 1, 0) & "," &
                "BoldHea5 = " & IIf(chkBoldHea5.Checked, 1, 0) & "," &
                "BoldTra1 = " & IIf(chkBoldTra1.Checked, 1, 0) & "," &
                "BoldTra2 = " & IIf(chkBoldTra2.Checked, 1, 0) & "," &
                "BoldTra3 = " & IIf(chkBoldTra3.Checked, 1, 0) & "," &
                "BoldTra4 = " & IIf(chkBoldTra4.Checked, 1, 0) & "," &
                "BoldTra5 = " & IIf(chkBoldTra5.Checked, 1, 0) &
                " where MT = " & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & nudBrKase.Value
                mcommand.Parameters.AddWithValue("@Korisnik", "Unos s kase - " & myUserName)
            End If
            ' Added after the branch because both statements use the same eleven text parameters;
            ' only @Korisnik differs between them.
            mcommand.Parameters.AddWithValue("@NazivKase", txtNazivKase.Text)
            mcommand.Parameters.AddWithValue("@Hea1", txtHEA1.Text)
            mcommand.Parameters.AddWithValue("@Hea2", txtHEA2.Text)
            mcommand.Parameters.AddWithValue("@Hea3", txtHEA3.Text)
            mcommand.Parameters.AddWithValue("@Hea4", txtHEA4.Text)
            mcommand.Parameters.AddWithValue("@Hea5", txtHEA5.Text)
            mcommand.Parameters.AddWithValue("@Tra1", txtTRA1.Text)
            mcommand.Parameters.AddWithValue("@Tra2", txtTRA2.Text)
            mcommand.Parameters.AddWithValue("@Tra3", txtTRA3.Text)
            mcommand.Parameters.AddWithValue("@Tra4", txtTRA4.Text)
            mcommand.Parameters.AddWithValue("@Tra5", txtTRA5.Text)
            mcommand.CommandText = tQry
            mcommand.ExecuteNonQuery()
            ' Cleared so the printer statements below start with no leftover parameters.
            mcommand.Parameters.Clear()


            tQry = "Select * from POSPrinteri"
            mcommand.CommandText = tQry
            mcommand.CommandTimeout = 30
            Dim tblPrinteri As New DataTable
            mReader = mcommand.ExecuteReader()
            tblPrinteri.Load(mReader)
            mReader.Close()
            mReader = Nothing
            ' An empty POSPrinteri table means no printer exists yet, so one is created with the
            ' fixed ID 1, the same value used as the fallback POSPrinterID in Kase above.
            ' IDENTITY_INSERT is switched on only around that single INSERT.
            If tblPrinteri.Rows.Count = 0 Then
                ' This insert names the printer 'Printer - kasa' and does not write ESCSlika,
                ' PrintajHeader or PrintajFooter; Feed is sent as a quoted value.
                tQry = "SET IDENTITY_INSERT POSPrinteri ON INSERT INTO POSPrinteri (IDPrintera,NazivPrintera,ZnakovaUredu,ESCBold, ESCUnBold, EscNoz, EscLadica, Feed, Init) VALUES (1,'Printer - kasa'," & nudZnakovaURedu.Value & ",@ESCBold,@ESCUnBold,@ESCNoz,@ESCLadica,'" & nudFeed.Value & "',@Init) SET IDENTITY_INSERT POSPrinteri OFF "
            Else
                ' Otherwise the printer selected in the combo box is updated and renamed to the
                ' combo box text; the header and footer flags are saved only on this path.
                tQry = "Update POSPrinteri set " &
"NazivPrintera=@NazivPrintera, " &
"ZnakovaUredu=" & nudZnakovaURedu.Value & ", " &
"ESCBold=@ESCBold, " &
"ESCUnBold=@ESCUnBold, " &
"ESCNoz=@ESCNoz, " &
"ESCLadica=@ESCLadica, " &
"Feed=" & nudFeed.Value & ", " &
"Init=@Init, " &
"ESCSlika=@ESCSlika, " &
"PrintajHeader=" & IIf(chkPrintajHeader.Checked, 1, 0) & ", " &
"PrintajFooter=" & IIf(chkPrintajFooter.Checked, 1, 0) &
" WHERE IDPrintera=" & cboPrinter.SelectedValue
                ' These two parameters appear only in the update text, so they are added inside
                ' this branch; the five below are used by both statements.
                mcommand.Parameters.AddWithValue("@NazivPrintera", cboPrinter.Text)
                mcommand.Parameters.AddWithValue("@ESCSlika", txtSlika.Text)
            End If
            mcommand.Parameters.AddWithValue("@ESCBold", txtBold.Text)
            mcommand.Parameters.AddWithValue("@ESCUnBold", txtUnBold.Text)
            mcommand.Parameters.AddWithValue("@ESCNoz", txtNož.Text)
            mcommand.Parameters.AddWithValue("@ESCLadica", txtLadica.Text)
            mcommand.Parameters.AddWithValue("@Init", txtInit.Text)
            mcommand.CommandText = tQry
            mcommand.ExecuteNonQuery()
            mcommand.Parameters.Clear()
            ' Closed only after both writes succeed; the statements share no transaction, so if
            ' the printer step fails the Kase row stays written and the form stays open.
            If mconn.State = ConnectionState.Open Then mconn.Close()
            ' Storing the number makes Prikaz load this same register the next time the form opens
            ' outside first run.
            SaveSetting(myEXEname, "Param", "BrKase", nudBrKase.Value)
            InitKase(1)
            InitPrintera()
            InitPoruka()

            ' First run continues to frm_setup_cloud instead of returning to a menu form.
            If Me.Tag = "PRVO_POKRETANJE" Then
                frm_setup_cloud.Show()
                Me.Close()
            Else
                If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                    frmMaticniPodaciTRG.Show()
                    Me.Close()
                Else
                    frmOstaleFunkcije.Show()
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            ' Unlike the load error, this message does not include the exception text.
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_POSTAVKI_, My.Resources.POSTAVKE_BLAGAJNE0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)


        End Try
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' The returned number must lie between the control's Minimum and Maximum, since
        ' NumericUpDown rejects values outside that range with an exception.
        nudZnakovaURedu.Value = frmKolicina.Num(False, My.Resources.ZNAKOVA_U_REDU, False, Decimal.Zero, False, False, False, -1L, Decimal.MinusOne, False)
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        ' Same range rule as above applies to nudFeed.
        nudFeed.Value = frmKolicina.Num(False, "myPrinter.feed", False, Decimal.Zero, False, False, False, -1L, Decimal.MinusOne, False)
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        ' The printer code fields use the same keyboard pattern as the receipt lines: the returned
        ' string replaces the field.
        txtUnBold.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        txtBold.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        txtNož.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        txtLadica.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        txtInit.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        txtSlika.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub cboPrinter_Click(sender As Object, e As EventArgs) Handles cboPrinter.Click

    End Sub

    ''' <summary>
    ''' Raised by user choice and also by Prikaz when it binds the list and when it selects the
    ''' stored printer, so the printer fields reload each time.
    ''' </summary>
    Private Sub cboPrinter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrinter.SelectedIndexChanged
        Try
            Dim qry As String = ""
            Dim tbl As DataTable

            qry = ""
            qry = "Select * from POSPrinteri where IDPrintera=" & cboPrinter.SelectedValue
            mcommand.CommandText = qry
            mcommand.CommandTimeout = 30
            tbl = New DataTable
            mReader = mcommand.ExecuteReader()
            tbl.Load(mReader)
            mReader.Close()
            mReader = Nothing
            ' With no matching row, the fields keep the previous printer's values. Any error is
            ' dropped and leaves the fields partly loaded.
            If tbl.Rows.Count > 0 Then
                nudZnakovaURedu.Value = tbl.Rows(0).Item("ZnakovaUredu")
                txtBold.Text = tbl.Rows(0).Item("ESCBold")
                txtUnBold.Text = tbl.Rows(0).Item("ESCUnBold")
                txtInit.Text = tbl.Rows(0).Item("Init")
                txtLadica.Text = tbl.Rows(0).Item("ESCLadica")
                txtNož.Text = tbl.Rows(0).Item("ESCNoz")
                nudFeed.Value = tbl.Rows(0).Item("Feed")
                ' Prefixing "" turns a null ESCSlika into empty text.
                txtSlika.Text = "" & tbl.Rows(0).Item("ESCSlika")
                chkPrintajHeader.Checked = tbl.Rows(0).Item("PrintajHeader")
                chkPrintajFooter.Checked = tbl.Rows(0).Item("PrintajFooter")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Outside first run Prikaz takes the number from the registry, not from this field, and a
    ''' found row then resets nudBrKase to that number.
    ''' </summary>
    Private Sub nudBrKase_LostFocus(sender As Object, e As EventArgs) Handles nudBrKase.LostFocus
        Prikaz()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The entered number is applied at once through Prikaz; on first run this loads that
        ' register's saved settings if a row exists, or empties the fields.
        nudBrKase.Value = frmKolicina.Num(False, My.Resources.BROJ_BLAGAJNE, False, Decimal.Zero, False, False, False, -1L, Decimal.MinusOne, False)
        Prikaz()
    End Sub
End Class
