''' <summary>
''' Collects an operator's identification in a modal dialog and returns that operator's VIPStol
''' value, or -1 when the login fails or is cancelled. The input can come from the digit buttons,
''' the on-screen keyboard, a serial RFID reader or an OPOS magnetic stripe reader, and every source
''' ends in Potvrdi. Potvrdi strips the configured reader prefix and suffix from txtInput, sets
''' mbOcisceno and mbCancel, and closes the form. Autorizacija opens the form with ShowDialog and
''' waits; Load opens the readers and FormClosed releases them. Once the dialog returns,
''' Autorizacija reads the cleaned txtInput, looks up the operator, checks the point-of-sale
''' assignment and the permission, and returns the VIPStol column.
''' </summary>
Public Class frmAutorizacijaInputVIPStol
    Dim mbCancel As Boolean
    Dim mbOcisceno As Boolean

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        txtInput.Text = txtInput.Text & "1"
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        txtInput.Text = txtInput.Text & "2"
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        txtInput.Text = txtInput.Text & "3"
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        txtInput.Text = txtInput.Text & "4"
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        txtInput.Text = txtInput.Text & "5"
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        txtInput.Text = txtInput.Text & "6"
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        txtInput.Text = txtInput.Text & "7"
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        txtInput.Text = txtInput.Text & "8"
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        txtInput.Text = txtInput.Text & "9"
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        txtInput.Text = txtInput.Text & "0"
    End Sub

    Private Sub btnABC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnABC.Click
        ' Appends whatever string frmTipkovnica.ABC returns to the current entry, so typed letters
        ' can be mixed with the digit buttons.
        txtInput.Text = txtInput.Text & frmTipkovnica.ABC(False, False, False, False, False, "")

    End Sub


    Private Sub btnSveDodaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSveDodaj.Click
        Potvrdi()
    End Sub

    ''' <summary>
    ''' Shared finish for the Enter key, the confirm button and both card readers. At most one
    ''' prefix and one suffix are removed, and each is the first configured one that matches.
    ''' Example: MSRPrefix ";" and MSRSufix "?" turn ";12345?" into "12345".
    ''' </summary>
    Private Sub Potvrdi()
        ' Blank or whitespace-only input keeps the dialog open with focus in the box, so nothing
        ' is confirmed.
        If Len(Trim(txtInput.Text)) = 0 Then
            txtInput.Focus()
        Else
            ' The whole prefix chain is skipped unless at least one of the three prefix settings
            ' is non-empty.
            If (GetSetting(myEXEname, "Param", "MSRPrefix", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRPrefix2", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRPrefix3", "") <> "") Then
                If GetSetting(myEXEname, "Param", "MSRPrefix", "") <> "" AndAlso Mid(txtInput.Text, 1, Len(GetSetting(myEXEname, "Param", "MSRPrefix", ""))) = GetSetting(myEXEname, "Param", "MSRPrefix", "") Then
                    txtInput.Text = Mid(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRPrefix", "")) + 1)
                ElseIf GetSetting(myEXEname, "Param", "MSRPrefix2", "") <> "" AndAlso Mid(txtInput.Text, 1, Len(GetSetting(myEXEname, "Param", "MSRPrefix2", ""))) = GetSetting(myEXEname, "Param", "MSRPrefix2", "") Then
                    txtInput.Text = Mid(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRPrefix2", "")) + 1)
                ElseIf Mid(txtInput.Text, 1, Len(GetSetting(myEXEname, "Param", "MSRPrefix3", ""))) = GetSetting(myEXEname, "Param", "MSRPrefix3", "") Then
                    txtInput.Text = Mid(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRPrefix3", "")) + 1)
                End If
            End If
            ' The suffixes follow the same rules as the prefixes. Strings.Right takes the last
            ' Len(suffix) characters, and Mid keeps everything before them.
            If (GetSetting(myEXEname, "Param", "MSRSufix", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRSufix2", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRSufix3", "") <> "") Then
                If GetSetting(myEXEname, "Param", "MSRSufix", "") <> "" AndAlso Strings.Right(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRSufix", ""))) = GetSetting(myEXEname, "Param", "MSRSufix", "") Then
                    txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - Len(GetSetting(myEXEname, "Param", "MSRSufix", "")))
                ElseIf GetSetting(myEXEname, "Param", "MSRSufix2", "") <> "" AndAlso Strings.Right(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRSufix2", ""))) = GetSetting(myEXEname, "Param", "MSRSufix2", "") Then
                    txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - Len(GetSetting(myEXEname, "Param", "MSRSufix2", "")))
                ElseIf Strings.Right(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRSufix3", ""))) = GetSetting(myEXEname, "Param", "MSRSufix3", "") Then
                    txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - Len(GetSetting(myEXEname, "Param", "MSRSufix3", "")))
                End If
            End If
            ' Marks the text as already cleaned, so Autorizacija does not strip a second prefix or
            ' suffix that happens to match.
            mbOcisceno = True
            mbCancel = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets mbCancel so Autorizacija returns -1 however the text box was filled.
    ''' </summary>
    Private Sub btnSveVrati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSveVrati.Click
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns -1 for cancel, empty input, an unknown operator, a missing MT assignment, a refused
    ''' permission or any exception. Returns 0 when the VIPStol lookup finds no row, and otherwise
    ''' returns the stored VIPStol value.
    ''' </summary>
    Public Function Autorizacija() As Integer

        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim dt3 As DataTable = Nothing
        Dim sTmp As String

        ' mbOcisceno is reset on each call. mbCancel is not reset here, so it keeps its last value
        ' until Potvrdi sets it False.
        mbOcisceno = False
        Try
            ' Blocks until the form closes. Any exception raised by showing the dialog is
            ' swallowed, and the method goes on with whatever txtInput holds.
            Me.ShowDialog()
        Catch ex As Exception

        End Try
    
        ' An empty box after closing, for example after cancelling, ends here with -1 before
        ' mbCancel is even checked.
        If Len(Trim(txtInput.Text)) = 0 Then
            txtInput.Focus()
            Return -1
        End If
        ' Potvrdi already stripped the prefix and suffix once before closing. The same chain runs
        ' here only when the dialog closed without Potvrdi, so nothing is stripped a second
        ' time.
        If Not mbCancel Then
            If Not mbOcisceno AndAlso ((GetSetting(myEXEname, "Param", "MSRPrefix", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRPrefix2", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRPrefix3", "") <> "")) Then
                If GetSetting(myEXEname, "Param", "MSRPrefix", "") <> "" AndAlso Mid(txtInput.Text, 1, Len(GetSetting(myEXEname, "Param", "MSRPrefix", ""))) = GetSetting(myEXEname, "Param", "MSRPrefix", "") Then
                    txtInput.Text = Mid(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRPrefix", "")) + 1)
                ElseIf GetSetting(myEXEname, "Param", "MSRPrefix2", "") <> "" AndAlso Mid(txtInput.Text, 1, Len(GetSetting(myEXEname, "Param", "MSRPrefix2", ""))) = GetSetting(myEXEname, "Param", "MSRPrefix2", "") Then
                    txtInput.Text = Mid(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRPrefix2", "")) + 1)
                ElseIf Mid(txtInput.Text, 1, Len(GetSetting(myEXEname, "Param", "MSRPrefix3", ""))) = GetSetting(myEXEname, "Param", "MSRPrefix3", "") Then
                    txtInput.Text = Mid(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRPrefix3", "")) + 1)
                End If
            End If
            If Not mbOcisceno AndAlso ((GetSetting(myEXEname, "Param", "MSRSufix", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRSufix2", "") <> "") Or (GetSetting(myEXEname, "Param", "MSRSufix3", "") <> "")) Then
                If GetSetting(myEXEname, "Param", "MSRSufix", "") <> "" AndAlso Strings.Right(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRSufix", ""))) = GetSetting(myEXEname, "Param", "MSRSufix", "") Then
                    txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - Len(GetSetting(myEXEname, "Param", "MSRSufix", "")))
                ElseIf GetSetting(myEXEname, "Param", "MSRSufix2", "") <> "" AndAlso Strings.Right(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRSufix2", ""))) = GetSetting(myEXEname, "Param", "MSRSufix2", "") Then
                    txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - Len(GetSetting(myEXEname, "Param", "MSRSufix2", "")))
                ElseIf Strings.Right(txtInput.Text, Len(GetSetting(myEXEname, "Param", "MSRSufix3", ""))) = GetSetting(myEXEname, "Param", "MSRSufix3", "") Then
                    txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - Len(GetSetting(myEXEname, "Param", "MSRSufix3", "")))
                End If
            End If
            sTmp = txtInput.Text
            Try
                ' Stripping can leave nothing, for example when the input was exactly the prefix,
                ' and that is treated as a failed login.
                If Len(sTmp) = 0 Then
                    Return -1
                End If
                ' Unless card-only login is set, a numeric entry of up to 10 characters is first
                ' tried as KratkaSifra. If no operator matches, it is tried as a card code through
                ' RFIDConvert. Ten digits can exceed the Integer range, so the value is converted
                ' with CLng.
                If GetSetting(myEXEname, "Param", "PrijavaSamoSKarticom", "0") = "0" Then
                    If IsNumeric(sTmp) And Len(sTmp) <= 10 Then
                        dt1 = SelectResult("Select * from Operateri where KratkaSifra=" & CLng(sTmp), False, Nothing)
                        ' Only when the short-code query returns no rows is the same input tried
                        ' as a card code. A number that is both a valid KratkaSifra and a card
                        ' code therefore resolves to the KratkaSifra operator.
                        If dt1.Rows.Count = 0 Then dt1 = SelectResult("Select * from Operateri where Sifra='" & Replace(RFIDConvert(sTmp), "'", "''") & "'", False, Nothing)
                    ElseIf Len(sTmp) > 0 Then
                        dt1 = SelectResult("Select * from Operateri where Sifra='" & Replace(RFIDConvert(sTmp), "'", "''") & "'", False, Nothing)
                    Else
                        dt1 = Nothing
                        Poruka(My.Resources.NEISPRAVNA_PRIJAVA)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(500)
                        Return -1
                    End If
                Else
                    If Len(sTmp) > 0 Then
                        dt1 = SelectResult("Select * from Operateri where Sifra='" & Replace(RFIDConvert(sTmp), "'", "''") & "'", False, Nothing)
                    Else
                        dt1 = Nothing
                        Poruka(My.Resources.NEISPRAVNA_PRIJAVA)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(500)
                        Return -1
                    End If
                End If

                ' An unknown operator gets the error message, and the one-second pause keeps it
                ' visible before returning -1.
                If dt1.Rows.Count = 0 Then
                    Poruka(My.Resources.NEISPRAVNA_PRIJAVA)
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(1000)
                    dt1 = Nothing
                    Return -1
                End If

                ' The operator must be linked to the MT taken from the settings (default "1") in
                ' MTOper. Otherwise the operator passes only if their own Operateri row has
                ' PrebaciMTKasa=1.
                dt2 = SelectResult("Select * from MTOper where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and IDOper=" & dt1.Rows(0)("ID"), False, Nothing)
                If dt2.Rows.Count = 0 Then
                    dt3 = SelectResult("Select MT,BrKase from Operateri where ID=" & dt1.Rows(0)("ID") & " and PrebaciMTKasa=1", False, Nothing)
                    If dt3.Rows.Count = 0 Then
                        moj_msgbox(My.Resources.DJELATNIK_POSTOJI & vbCrLf & My.Resources.ALI_NEMA_OVLASTI_ZA_RAD_NA_OVO, My.Resources.PRIJAVA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Return -1
                    End If
                End If
                ' The operator must also pass DozvolaOK for this permission number. DozvolaOK is
                ' called with the operator ID, and a refusal returns -1 after a short pause.
                If Not DozvolaOK(524, dt1.Rows(0)("ID"), True) Then
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(500)
                    Return -1
                End If

                Dim dtVIPStol As New DataTable
                ' The DataTable created on the line above is replaced at once by the query result.
                dtVIPStol = SelectResult("Select VIPStol from Operateri where ID=" & dt1.Rows(0)("ID"), False, Nothing)
                If dtVIPStol.Rows.Count = 0 Then
                    Return 0
                End If
                ' CInt throws on a null VIPStol, and the Catch below turns that into the error
                ' message and -1.
                Return CInt(dtVIPStol.Rows(0)("VIPStol"))
            Catch ex As Exception
                dt1 = Nothing
                moj_msgbox(My.Resources.GREŠKA_PRI_AUTORIZACIJI & vbCrLf & vbCrLf & ex.Message, _
                "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return -1
            End Try
        Else
            Return -1
        End If

    End Function
    ''' <summary>
    ''' Removes the last character. When one or zero characters are left, the box is cleared and
    ''' focused instead.
    ''' </summary>
    Private Sub btnBackspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackspace.Click
        If Len(txtInput.Text) > 1 Then
            txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - 1)
        Else
            txtInput.Clear()
            txtInput.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Puts focus back in the text box each time the dialog is activated, so keyboard-wedge readers
    ''' and the Enter key go to txtInput.
    ''' </summary>
    Private Sub frmLoyalityInput_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtInput.Focus()
    End Sub

    ''' <summary>
    ''' Releases the readers opened in Load. The OPOS reader is closed only under the same setting
    ''' that initialised it.
    ''' </summary>
    Private Sub frmLoyalityInput_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMySerialPort()
        If GetSetting(myEXEname, "Param", "OrdermanColumbusOposMSR", "0") = "1" Then
            mMSR.Close()
        End If
    End Sub


    Private Sub frmLoyalityInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' With the RFID reader enabled, the plain reader is opened at 9600 baud and the Columbus
        ' reader at 115200, both on the RFIDCOM port. A failure to open only shows a message, and
        ' the form still opens.
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then
                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 9600)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, _
                           MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            Else
                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 115200)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, _
                           MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If

        If GetSetting(myEXEname, "Param", "OrdermanColumbusOposMSR", "0") = "1" Then
            MSR_init()
        End If

        ' Starts each showing with an empty box, so leftover text cannot be confirmed by accident.
        txtInput.Clear()
        txtInput.Focus()

    End Sub

    Private WithEvents COMPort As New System.IO.Ports.SerialPort()
    Private WithEvents mMSR As New OposMSR_1_7_Lib.OPOSMSRClass

    ''' <summary>
    ''' Joins the three track strings and passes them through Potvrdi, which strips the prefix and
    ''' suffix and closes the dialog. An optional beep uses the configured frequency and length.
    ''' </summary>
    Public Sub mMSR_Loyality_DataEvent()
        If GetSetting(myEXEname, "Param", "OrdermanColumbusOposMSRZvuk", "0") = "1" Then
            Console.Beep(CInt(GetSetting(myEXEname, "Param", "FrekvancijaZvukaRFID", "1000")), CInt(GetSetting(myEXEname, "Param", "DuzinaZvukaRFID", "200")))
        End If
        txtInput.Text = mMSR.Track1Data + mMSR.Track2Data + mMSR.Track3Data
        Potvrdi()
    End Sub


    ''' <summary>
    ''' Enter on a blank box does nothing but refocus; otherwise it confirms the same way as the
    ''' confirm button.
    ''' </summary>
    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Trim(txtInput.Text)) = 0 Then
                txtInput.Focus()
            Else
                Potvrdi()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reopens the port from scratch. An already open port is closed with RTS and DTR dropped, and
    ''' a 200 ms pause follows before the new settings are applied.
    ''' </summary>
    Public Sub OpenMySerialPort(ByVal portname As String, ByVal portspeed As Integer)
        If COMPort.IsOpen Then
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            COMPort.Close()
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(200)
        End If

        COMPort.PortName = portname
        COMPort.BaudRate = portspeed
        COMPort.WriteTimeout = 2000
        COMPort.ReadTimeout = 2000
        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then
            ' The plain reader's lines end with carriage return. The Columbus reader keeps the
            ' SerialPort default NewLine, "\n", which ReadLine in SerialInput relies on.
            COMPort.NewLine = Chr(&HD)
        End If
        Try
            COMPort.Open()
        Catch ex As Exception
            ' An open failure is only reported, and the IsOpen check below then skips the line
            ' setup.
            MsgBox(ex.Message)
        End Try

        If COMPort.IsOpen Then
            COMPort.RtsEnable = True
            COMPort.DtrEnable = True
            COMPort.BreakState = True
            ' Holds the break condition briefly. At 9600 baud this is CInt(11000/9600 + 2) =
            ' CInt(3.15) = 3 ms, and at 115200 baud it is CInt(2.10) = 2 ms.
            System.Threading.Thread.Sleep(CInt(11000 / COMPort.BaudRate + 2))
            COMPort.BreakState = False
        End If

        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "1" Then
            ' Switches the Columbus reader on. Its reply, ACK_CMD_OC_ON, is ignored in
            ' ProcessSerialData.
            COMPort.WriteLine("CMD_OC_ON")
        End If

    End Sub

    ''' <summary>
    ''' Closes the port only when the RFID reader setting is on, matching when Load opened it.
    ''' </summary>
    Public Sub CloseMySerialPort()
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            If COMPort.IsOpen Then COMPort.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the serial port's worker thread. ReadLine waits up to the 2000 ms ReadTimeout, and
    ''' any error, including a timeout, is swallowed. BeginInvoke then runs ProcessSerialData on the
    ''' form's UI thread, where txtInput may be touched.
    ''' </summary>
    Public Sub SerialInput(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Try
            BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), New Object() {COMPort.ReadLine})
        Catch ex As Exception

        End Try

    End Sub

    Public Delegate Sub StringSubPointer(ByVal Buffer As String)

    Public Sub ProcessSerialData(ByVal Buffer As String)
        ' Columbus read events carry the 12-character tag EVT_OC_READ_ after an STX character
        ' (code 2), followed by the 10-character card code. If there is no STX, InStr returns 0
        ' and the check starts at position 1.
        If Mid(Buffer, InStr(Buffer, Chr(2)) + 1, 12) = "EVT_OC_READ_" Then
            Console.Beep(CInt(GetSetting(myEXEname, "Param", "FrekvancijaZvukaRFID", "1000")), CInt(GetSetting(myEXEname, "Param", "DuzinaZvukaRFID", "200")))
            txtInput.Text = Mid(Buffer, InStr(Buffer, Chr(2)) + 13, 10)
            Potvrdi()
            Exit Sub
        ElseIf Buffer = "ACK_CMD_OC_ON" Then
            Exit Sub
        End If

        ' For other readers, everything up to and including the first STX is dropped. A line with
        ' no STX is used as it is.
        For i As Integer = 1 To Len(Buffer)
            If Asc(Mid(Buffer, i, 1)) = 2 Then
                Buffer = Mid(Buffer, i + 1, Len(Buffer) - i)
                Exit For
            End If
        Next

        txtInput.Text = Buffer
        Potvrdi()
    End Sub

    ''' <summary>
    ''' Clears the whole entry, unlike backspace, and returns focus for the next input.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        txtInput.Clear()
        txtInput.Focus()
    End Sub

End Class
