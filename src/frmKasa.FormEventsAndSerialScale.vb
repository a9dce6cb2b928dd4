' Runs the till form's item entry and its link to a serial scale. PripremiStavku checks a scanned
' article and stages it as the pending line (the PR_ controls), handing any earlier pending line
' to SpremiPrethodni first. A scale reading comes in along this path: FunkUzmiSVage opens the port
' for the configured model, SerialInput moves each received line onto the UI thread,
' ProcessSerialData pulls the weight into lblOdvagaSVage, and PromjeniKolicinuStavkeZbogVage sets
' that as the pending quantity and recomputes the totals. KrajRacuna commits the last line and
' routes the receipt to payment or to a partner document.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports SmartPOS.modPCKasa
Imports SmartFiskalSLO
Imports System.IO.Ports

Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the article in nudIDArtikla, reads its latest price and VAT data, and fills the
    ''' pending-line controls. Every rejection hides the price-entry and open-description buttons
    ''' and exits without staging anything.
    ''' </summary>
    Public Sub PripremiStavku()
        Dim myCmd As SqlClient.SqlCommand
        Dim myDataResult As DataTable

        Dim sSQL As String = ""


        myCmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        myCmd.CommandTimeout = 0

        Try


            ' With accumulation on, rescanning the article already pending only raises its
            ' quantity. For example, pending 2, scanned 1 with multiplier 3 gives 2 + 1 × 3 =
            ' 5.00000. At MPC 2.00 and 10% discount the amount is 5 × 2.00 × 0.9 = 9.00.
            If CBool(GetSetting(myEXEname, "Param", "ZbrajanjeArtikala", False)) Then
                If nudPR_IDArtikla.Value <> 0 And nudIDArtikla.Value = nudPR_IDArtikla.Value Then
                    txtPrKolicina.Text = Format(CDbl(txtPrKolicina.Text) + (CDbl(txtKolicina.Text) * Convert.ToDouble(nudKolicinaZbirno.Value)), "#,##0.00000")

                    lblPrIznos.Text = Format(Convert.ToDecimal(txtPrKolicina.Text) * Convert.ToDecimal(lblPrMPC.Text) * (1 - (nudPopust.Value / 100)), "#,##0.00")
                    lblPrPopust.Text = Format(nudPopust.Value, "#,##0.00")

                    txtKolicina.Text = "1"
                    txtEAN.Text = Nothing
                    Exit Sub
                End If
            End If

            ' A different article replaces the pending one, so the pending line goes to
            ' SpremiPrethodni before the PR_ fields are overwritten below.
            If nudPR_IDArtikla.Value <> 0 Then
                Call SpremiPrethodni()
            End If

            myDataResult = SelectResult("Select * from Artikli where id=" & nudIDArtikla.Value, False, Nothing)
            If myDataResult.Rows.Count = 0 Then
                Call Poruka(My.Resources.NE_MOGU_PRONAĆI_ARTIKL)

                btnUnosCijene.Visible = False
                btnOtvoreniOpis.Visible = False

                Exit Sub
            End If


            ' Only article kinds 1, 9, 93 and 96 can be sold here. Any other kind triggers a
            ' message and a reset through NovaStavka.
            If myDataResult.Rows(0).Item("Vrsta") <> 9 And myDataResult.Rows(0).Item("Vrsta") <> 1 And myDataResult.Rows(0).Item("Vrsta") <> 96 And myDataResult.Rows(0).Item("Vrsta") <> 93 Then
                Call Poruka(My.Resources.ARTIKL_NE_POSTOJI0)

                btnUnosCijene.Visible = False
                btnOtvoreniOpis.Visible = False

                Call NovaStavka()
                Exit Sub
            End If


            lblPR_Naziv.Text = myDataResult.Rows(0).Item("Naziv")
            nudPR_Vrsta.Value = myDataResult.Rows(0).Item("Vrsta")

            myDataResult = Nothing

            'provjera prikaza zalihe artikla
            If GetSetting(myEXEname, "Param", "PrikaziZalihuArtikla", "1") = "1" Then
                Dim mPostojiZaliha As Decimal = 0
                ' The date is widened to 23:59:59 so that the whole selected day counts toward
                ' stock.
                mPostojiZaliha = ZalihaArtikla(nudMT.Value, CDate(Format(dtpDatum.Value, "yyyy-MM-dd 23:59:59")), nudIDArtikla.Value)

                nudZalihaArtikla.Value = mPostojiZaliha

            End If

            ' The ## prefix makes this a global temp table, so SelectResult can read it even if it
            ' uses another connection. A table left behind by a failed call is dropped before the
            ' CREATE.
            sSQL = "IF OBJECT_ID('tempdb..##TempKalk') IS NOT NULL DROP TABLE ##TempKalk " & _
                   "CREATE TABLE ##TempKalk ( IDArtikla bigint,  Sifra nvarchar(80), EAN nvarchar(80), naziv nvarchar(50), odjel int, NC decimal (18,3) , MPC decimal (18,3), Vrsta int, PDVID int, Ambalaza decimal (18,2), " & _
                   "Broj bigint, Godina int, VrstaDok nvarchar(10) ) " & _
                   "INSERT INTO ##TempKalk " & _
                   "EXEC dbo.ZadnjeKalkulacijeTRGJedanArtiklNew " & nudMT.Value & ", " & "'" & Format(dtpDatum.Value, "yyyy-MM-dd 23:59:59") & "', " & nudIDArtikla.Value

            ' Fills the temp table from the stored procedure in one batch. The next statement
            ' reads it through SelectResult.
            myCmd.CommandText = sSQL
            myCmd.ExecuteNonQuery()

            myDataResult = SelectResult("Select * from ##TempKalk", False, Nothing)

            ' Dropped right after reading. If an error strikes before this point, the table stays
            ' behind until the next call's IF OBJECT_ID check removes it.
            sSQL = "DROP Table ##TempKalk"
            myCmd.CommandText = sSQL
            myCmd.ExecuteNonQuery()

            If myDataResult.Rows.Count = 0 Then
                myDataResult = Nothing

                Call Poruka(My.Resources.ARTIKL_NEMA_KALKULACIJU)

                btnUnosCijene.Visible = False
                btnOtvoreniOpis.Visible = False

                nudZalihaArtikla.Value = 0

                Call ČistiPrethodni()

                Exit Sub
            End If


            ' A NULL price and a zero price lead to the same rejection. Both clear the stock
            ' display and call ČistiPrethodni.
            If IsDBNull(myDataResult.Rows(0).Item("MPC")) Then
                Call Poruka(My.Resources.ARTIKL_NEMA_DEFINIRANU_CIJENU)

                btnUnosCijene.Visible = False
                btnOtvoreniOpis.Visible = False

                nudZalihaArtikla.Value = 0

                Call ČistiPrethodni()

                Exit Sub
            End If

            If myDataResult.Rows(0).Item("MPC") = 0 Then
                Call Poruka(My.Resources.ARTIKL_NEMA_DEFINIRANU_CIJENU)

                btnUnosCijene.Visible = False
                btnOtvoreniOpis.Visible = False

                nudZalihaArtikla.Value = 0

                Call ČistiPrethodni()

                Exit Sub
            End If

            nudPR_IDArtikla.Value = nudIDArtikla.Value
            lblPr_EAN.Text = txtEAN.Text
            ' A NULL packaging value counts as 0. PDVID and NC are read without such a check.
            nudPR_Ambalaza.Value = IIf(IsDBNull(myDataResult.Rows(0).Item("Ambalaza")), 0, myDataResult.Rows(0).Item("Ambalaza"))
            nudPR_IDPDV.Value = myDataResult.Rows(0).Item("PDVID")
            lblPrMPC.Text = Format(myDataResult.Rows(0).Item("MPC"), "#,##0.00")


            ' The typed quantity is scaled by the bundle multiplier. The multiplier goes back to 1
            ' below, so it covers only this one scan.
            txtPrKolicina.Text = Convert.ToDecimal(txtKolicina.Text) * nudKolicinaZbirno.Value
            lblPrIznos.Text = Format(Convert.ToDecimal(txtPrKolicina.Text) * myDataResult.Rows(0).Item("MPC") * (1 - (nudPopust.Value / 100)), "#,##0.00")
            lblPrPopust.Text = Format(nudPopust.Value, "#,##0.00")

            nudPR_NC.Value = myDataResult.Rows(0).Item("NC")

            txtEAN.Text = Nothing
            txtKolicina.Text = "1"
            nudKolicinaZbirno.Value = 1


            ' Sends price, line amount (quantity × MPC × (1 − discount/100)) and quantity with 3
            ' decimals to PosDisp, with the article name.
            Call PosDisp(Format(Convert.ToDecimal(lblPrMPC.Text), "#,##0.00"), Format(Convert.ToDecimal(txtPrKolicina.Text) * Convert.ToDecimal(lblPrMPC.Text) * (1 - (Convert.ToDecimal(lblPrPopust.Text) / 100)), "#,##0.00"), Format(Convert.ToDecimal(txtPrKolicina.Text), "#0.000"), "", lblPR_Naziv.Text, False)
        Catch ex As Exception
            ' Any exception hides the two buttons, the same as the validation exits, and reports
            ' the error with the method name.
            btnUnosCijene.Visible = False
            btnOtvoreniOpis.Visible = False

            moj_msgbox("Greška ! (PripremiStavku)" & vbNewLine & ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Every time the form regains focus, the cursor goes back to the barcode box and the stock
    ''' display follows the PrikaziZalihuArtikla setting.
    ''' </summary>
    Private Sub frmKasa_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        txtEAN.Select()

        If GetSetting(myEXEname, "Param", "PrikaziZalihuArtikla", "1") = "1" Then
            lblZaliha.Visible = True
            nudZalihaArtikla.Visible = True
        Else
            lblZaliha.Visible = False
            nudZalihaArtikla.Visible = False
        End If

    End Sub

    Private Sub frmKasa_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Errors while closing the port are ignored so that they cannot disturb form closing.
            Call CloseMySerialPort()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmKasa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            ' Ctrl+S does nothing on an empty grid, or while IspisKompletnogRacuna is not "1".
            If dgvKasa.RowCount = 0 Then Exit Sub

            If (Control.ModifierKeys And Keys.Control) And (e.KeyCode = Keys.S) Then

                If GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "0" Then
                    Exit Sub
                End If

                ' Commits the pending line and starts a new one without finishing the receipt,
                ' then moves focus to the grid.
                Call SpremiPrethodni()
                Call NovaStavka()

                dgvKasa.Focus()

            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub frmKasa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnBezPoreza.Tag = "0"

        ' If reading the user name or the date fails, the label and date keep their designer
        ' values, and loading continues.
        Try
            Dim myDataResult As DataTable
            myDataResult = SelectResult("Select NazivKorisnika from Config", False, Nothing)
            lblKorisnik.Text = myDataResult.Rows(0).Item("NazivKorisnika")

            myDataResult = Nothing

            dtpDatum.Value = DatumZBO()
        Catch ex As Exception
        End Try


        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            Button7.Visible = False
        End If

        ' Till number and location come from saved settings with "0" as the default. nudMT is
        ' later used as the location in the stock and price queries.
        nudBrKase.Value = GetSetting(myEXEname, "Param", "BrKase", "0")
        nudMT.Value = GetSetting(myEXEname, "Param", "MT", "0")

        lblSortArtiklaPoPocetnomSlovu.Text = GetSetting(myEXEname, "Param", "SortNazivArtikla", "0")

        If GetSetting(myEXEname, "Param", "DjelatnikFakturira", "0") = "0" Then
            btnVirman.Visible = False
            btnNapomena.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "IspisKompletnogRacuna", "0") = "1" Then
            ' The grid is usable only when IspisKompletnogRacuna is "1". This is the same setting
            ' that gates Ctrl+S.
            dgvKasa.Enabled = True
        Else
            dgvKasa.Enabled = False
        End If

        If GetSetting(myEXEname, "Param", "ZalihaUdaljeno", "0") = "1" Then
            btnZalihaUdaljeno.Visible = True
        Else
            btnZalihaUdaljeno.Visible = False
        End If

        lblOperater.Text = myName

        Call NovaStavka()

        ' The tax-free button shows only when mSUSPDV is nonzero and BezPoreza is "1". Its Tag is
        ' reset to "0" in every branch.
        If mSUSPDV <> 0 Then
            If GetSetting(myEXEname, "Param", "BezPoreza", "0") = "1" Then
                btnBezPoreza.Tag = "0"
                btnBezPoreza.Visible = True
            Else
                btnBezPoreza.Tag = "0"
                btnBezPoreza.Visible = False
            End If
        Else
            btnBezPoreza.Tag = "0"
            btnBezPoreza.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "UzmiSVageTRG", "0") = "1" Then
            btnUzmiSVage.Visible = True
        Else
            btnUzmiSVage.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "11Gratis", "0") = "1" Then
            ' Showing the Gratis column narrows the name column from 350 to 300.
            dgvKasa.Columns("Gratis").Visible = True
            dgvKasa.Columns("NazivArtikla").Width = 300
        Else
            dgvKasa.Columns("Gratis").Visible = False
            dgvKasa.Columns("NazivArtikla").Width = 350
        End If

    End Sub


    ''' <summary>
    ''' Configures and opens COMPort for scale model tipVage and sends that model's request. Only
    ''' models 0, 1 and 2 are set up here. Any other value reopens the port with its previous
    ''' settings.
    ''' </summary>
    Public Sub OpenMySerialPort(ByVal portname As String, ByVal tipVage As Integer)

        ' An already open port first has RTS and DTR dropped and is closed. It then gets 200 ms
        ' before it is reconfigured, because the settings are changed on a closed port.
        If COMPort.IsOpen Then

            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            COMPort.Close()

            Application.DoEvents()

            System.Threading.Thread.Sleep(200)
        End If


        ' Model 0 uses 9600 baud, 8 data bits, no parity, 1 stop bit and 2-second timeouts.
        If tipVage = 0 Then
            COMPort.PortName = portname
            COMPort.BaudRate = 9600
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 8

            COMPort.WriteTimeout = 2000
            COMPort.ReadTimeout = 2000

        ElseIf tipVage = 1 Then

            COMPort.PortName = portname
            ' Model 1 uses 38400 baud, 7 data bits, no parity, no handshake and 2-second timeouts.
            COMPort.BaudRate = 38400
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 7

            COMPort.Handshake = Handshake.None

            COMPort.WriteTimeout = 2000
            COMPort.ReadTimeout = 2000


        ElseIf tipVage = 2 Then

            COMPort.PortName = portname
            ' Model 2 uses 19200 baud, 8 data bits, no parity, no handshake and longer 3-second
            ' timeouts.
            COMPort.BaudRate = 19200
            COMPort.StopBits = StopBits.One
            COMPort.Parity = Parity.None
            COMPort.DataBits = 8

            COMPort.Handshake = Handshake.None

            COMPort.WriteTimeout = 3000
            COMPort.ReadTimeout = 3000

        End If

        Try
            ' An open failure shows the message and nothing else. The writes below check IsOpen,
            ' so nothing is sent to a port that failed to open.
            COMPort.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If tipVage = 0 Then
            If COMPort.IsOpen Then
                ' Model 0 is asked with "IP" plus CR, and WriteLine also appends the port's
                ' NewLine. Model 2 gets an ENQ character, while model 1 is sent nothing and the
                ' code waits for what it sends.
                COMPort.WriteLine("IP" & Chr(13))
            End If
        ElseIf tipVage = 2 Then
            If COMPort.IsOpen Then
                COMPort.WriteLine(Chr(5))
            End If
        End If


    End Sub

    Public Sub CloseMySerialPort()
        If COMPort.IsOpen Then
            COMPort.Close()
        End If
    End Sub

    ''' <summary>
    ''' DataReceived fires on a worker thread, so the line is passed to ProcessSerialData through
    ''' BeginInvoke on the UI thread. ReadLine blocks until a newline or ReadTimeout, and a timeout
    ''' is swallowed here.
    ''' </summary>
    Sub SerialInput(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Try
            Me.BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), COMPort.ReadLine)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Extracts the weight from one scale line, following the ModelVage setting, and puts it in
    ''' lblOdvagaSVage. It leaves the buffer alone if the port has already been closed.
    ''' </summary>
    Public Sub ProcessSerialData(ByVal Buffer As String)
        Dim zadnjiEtx As Integer = 0

        Dim mKg As String = ""

        Dim svaka As Integer
        Dim mBuff As String

        If Not COMPort.IsOpen Then Exit Sub

        zadnjiEtx = 0
        mKg = ""

        If GetSetting(myEXEname, "Param", "ModelVage", "0") = "1" Then
            ' The loop runs at most once. For a non-empty buffer it turns the text into Buffer &
            ' ETX & Buffer, so at least one ETX is always present for the scan below.
            For svaka = 1 To Len(Buffer)
                Buffer = Buffer + vbEtx + Buffer
                Exit For
            Next

            mBuff = Buffer
            ' Records the position of the last ETX character, which anchors the fixed-offset read
            ' that follows.
            For svaka = 1 To Len(mBuff)
                If Mid(mBuff, svaka, 1) = vbEtx Then zadnjiEtx = svaka
            Next

            ' Takes 9 characters starting 14 before the last ETX and divides them by 10000. For
            ' example, "000012500" becomes 1.25, rounded to 3 decimals.
            mKg = Mid(mBuff, zadnjiEtx - 14, 9)

            lblOdvagaSVage.Text = Math.Round(Convert.ToDecimal(mKg) / 10000, 3)
            Buffer = ""
            ' Model 1 closes the port after one reading. A later line that is still queued then
            ' exits at the IsOpen check.
            Call CloseMySerialPort()
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(500)

            Call PromjeniKolicinuStavkeZbogVage()
        ElseIf GetSetting(myEXEname, "Param", "ModelVage", "0") = "2" Then
            ' Model 2 lines are used only when character 4 is "0". The weight is then characters 5
            ' to 10.
            If Mid(Buffer, 4, 1) = "0" Then
                lblOdvagaSVage.Text = Mid(Buffer, 5, 6)

                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)

                Call PromjeniKolicinuStavkeZbogVage()
            End If
        Else
            ' Default model: the two characters before the last one must be "kg". For example, "
            ' 1.250 kg" plus CR (11 characters) passes, and characters 1 to 7, "  1.250", become
            ' the weight.
            If Mid(Buffer, Len(Buffer) - 2, 2) = "kg" Then
                lblOdvagaSVage.Text = Mid(Buffer, 1, Len(Buffer) - 4)

                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)

                Call PromjeniKolicinuStavkeZbogVage()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns the scale label into the pending line's quantity and refreshes the line amount, the
    ''' receipt total and the customer display.
    ''' </summary>
    Private Sub PromjeniKolicinuStavkeZbogVage()
        Dim mKg As Decimal = 0

        Dim myDataResult As DataTable


        ' "0" and "ES" count as no weight. Any other text has its dot swapped for a comma before
        ' the implicit string-to-Decimal conversion, which parses by the current culture.
        If lblOdvagaSVage.Text = "0" Or lblOdvagaSVage.Text = "ES" Then
            mKg = 0
        Else
            mKg = Replace(lblOdvagaSVage.Text, ".", ",")
        End If

        If mKg = 0 Then
            Call Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
            My.Application.DoEvents()
            dgvKasa.ClearSelection()
        Else

            ' Without a pending article a nonzero weight is dropped, and the labels stay
            ' unchanged.
            If nudPR_IDArtikla.Value = 0 Then
                Exit Sub
            End If

            txtPrKolicina.Text = Format(Convert.ToDecimal(mKg), "#,##0.000")

            txtEAN.Text = Nothing

            lblPrIznos.Text = Format(Convert.ToDecimal(txtPrKolicina.Text) * Convert.ToDecimal(lblPrMPC.Text) * (1 - (Convert.ToDecimal(lblPrPopust.Text) / 100)), "#,##0.00")

            ' With an empty grid, the total is the pending amount alone. Otherwise it is the sum
            ' of the saved RacuniS amounts for this receipt plus the pending amount, with a NULL
            ' sum counted as no saved lines.
            If dgvKasa.RowCount = 0 Then
                lblIznosRacuna.Text = lblPrIznos.Text
            Else
                myDataResult = SelectResult("SELECT SUM(RacuniS.Iznos) AS Iznos FROM RacuniS WHERE RacuniS.ID = " & nudIDRacuna.Value, False, Nothing)

                If IsDBNull(myDataResult.Rows(0).Item("Iznos")) Then
                    lblIznosRacuna.Text = Format(lblPrIznos.Text, "#,##0.00")
                Else
                    lblIznosRacuna.Text = Format((lblPrIznos.Text) + myDataResult.Rows(0).Item("Iznos"), "#,##0.00")

                End If
                myDataResult = Nothing
            End If

            Call PosDisp(Format(Convert.ToDecimal(lblPrMPC.Text), "#,##0.00"), Format(Convert.ToDecimal(txtPrKolicina.Text) * Convert.ToDecimal(lblPrMPC.Text) * (1 - (Convert.ToDecimal(lblPrPopust.Text) / 100)), "#,##0.00"), Format(Convert.ToDecimal(txtPrKolicina.Text), "#0.000"), "", lblPR_Naziv.Text, False)

        End If


    End Sub

    ''' <summary>
    ''' Resets the weight label to "0" and opens the port for the configured model. The reading
    ''' arrives later through SerialInput, so a scale that never answers leaves the "0" in place.
    ''' </summary>
    Private Sub FunkUzmiSVage(ByVal mCOMPort As String)
        lblOdvagaSVage.Text = "0"

        If GetSetting(myEXEname, "Param", "ModelVage", "0") = "0" Then
            Call OpenMySerialPort(mCOMPort, 0)
        ElseIf GetSetting(myEXEname, "Param", "ModelVage", "0") = "1" Then
            Call OpenMySerialPort(mCOMPort, 1)

        ElseIf GetSetting(myEXEname, "Param", "ModelVage", "0") = "2" Then
            Call OpenMySerialPort(mCOMPort, 2)

        End If

    End Sub

    ''' <summary>
    ''' Commits the pending line and clears the article id. A receipt with no rows then stops here.
    ''' </summary>
    Private Sub KrajRacuna()

        Call SpremiPrethodni()
        Call NovaStavka()

        nudIDArtikla.Value = 0

        If dgvKasa.RowCount = 0 Then

        Else

            ' Without a partner, the multi-payment form starts with the whole total outstanding.
            ' The optional receipt note comes before payment, and Naplata receives
            ' VisestrukoPlacanje's result.
            If nudIDPartnera.Value = 0 Then
                frmVisestrukoPlacanje.nudIznosRacuna.Value = Convert.ToDecimal(lblIznosRacuna.Text)
                frmVisestrukoPlacanje.nudPrimljeniIznos.Value = 0
                frmVisestrukoPlacanje.nudPreostaliIznos.Value = Convert.ToDecimal(lblIznosRacuna.Text)

                frmVisestrukoPlacanje.lblTrgovina.Text = "1"

                If GetSetting(myEXEname, "Param", "NapomenaNaRacunu", "0") = "1" Then
                    frmNapomenaTrg.lblTekst.Text = My.Resources.NAPOMENA_NA_RAČUNU_ZAGLAVLJE
                    frmNapomenaTrg.btnOdustani.Enabled = True
                    frmNapomenaTrg.nudIDRacuna.Value = nudIDRacuna.Value
                    frmNapomenaTrg.nudBrStavke.Value = 0
                    frmNapomenaTrg.chkOtvoreniOpis.Checked = False

                    frmNapomenaTrg.ShowDialog()

                End If


                Call Naplata(frmVisestrukoPlacanje.VisestrukoPlacanje("0", 1, 0, False, 0, False, "", -1, 0))
            Else

                ' With a partner, the note dialog is always shown for a non-empty grid, and then
                ' Virman is called.
                If dgvKasa.RowCount > 0 Then


                    frmNapomenaTrg.lblTekst.Text = My.Resources.NAPOMENA_NA_RAČUNU_ZAGLAVLJE
                    frmNapomenaTrg.btnOdustani.Enabled = True
                    frmNapomenaTrg.nudIDRacuna.Value = nudIDRacuna.Value
                    frmNapomenaTrg.nudBrStavke.Value = 0
                    frmNapomenaTrg.chkOtvoreniOpis.Checked = False

                    frmNapomenaTrg.ShowDialog()
                End If

                Call Virman()
            End If

            ' Called after either branch, but only when the receipt had rows.
            Call ProvjeriVerziju(True, False, False)

        End If

    End Sub


End Class
