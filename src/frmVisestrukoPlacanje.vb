' This form takes a bill split over several payments and can charge part of it on a card terminal
' over a serial line, then returns the payment lines as a DataTable. VisestrukoPlacanje copies its
' options into form fields and shows the form modally. While the form is open, a terminal charge
' opens the port, disables the inputs and sends an STX-framed request with an LRC byte.
' SerialPort1_DataReceived collects bytes into the shared inputData string until a frame ends in
' ETX plus LRC, then hands over to SerialData on the form's thread. SerialData answers the
' terminal and, on approval, passes the card details to DodajEFT. After the form closes without
' cancel, optional Cent steps run and each grid row is copied into the returned table.
Imports System.IO
Imports System.IO.Ports


Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

#Region "EFT"
    ''' <summary>
    ''' Opens "COM" plus the given number at 7 data bits, even parity, one stop bit and 1 s
    ''' timeouts. A port that is already open is reused with its current settings. Returns True when
    ''' the port is open or already was, and False after showing the error.
    ''' </summary>
    Private Function OpenMySerialPort(portname As String, portspeed As Integer) As Boolean
        Try
            If SerialPort1 Is Nothing Then SerialPort1 = New System.IO.Ports.SerialPort
            If Not SerialPort1.IsOpen Then
                SerialPort1.PortName = "COM" & portname
                SerialPort1.BaudRate = portspeed
                SerialPort1.Parity = IO.Ports.Parity.Even
                SerialPort1.DataBits = 7
                SerialPort1.StopBits = IO.Ports.StopBits.One
                SerialPort1.WriteTimeout = 1000
                SerialPort1.ReadTimeout = 1000
                SerialPort1.Open()
            End If
            If SerialPort1.IsOpen Then
                ' Clears the shared receive buffer so a new reply is not appended to bytes left
                ' from an earlier exchange.
                inputData = ""
                ' Waits 11000/baud ms plus 2 ms; at 9600 baud this is 1.15 + 2 = 3.15, which CInt
                ' rounds to 3 ms.
                System.Threading.Thread.Sleep(CInt(11000 / SerialPort1.BaudRate + 2))
            End If
            Return True
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_OTVARANJU_COM_PORTA0 & vbCrLf & vbCrLf & ex.Message,
                       My.Resources.VIŠESTRUKO_PLAĆANJA,
                       MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Dispose runs on a new thread, so this method returns without waiting for the port to close;
    ''' any exception here is ignored.
    ''' </summary>
    Sub CloseMySerialPort()
        Try
            If SerialPort1.IsOpen Then
                Dim zatvaranjeThread As New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf Me.ClosePort))
                zatvaranjeThread.Start()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' When p is set, disposes the port and clears the field, so the next OpenMySerialPort creates
    ''' a new port object.
    ''' </summary>
    Private Sub ClosePort()
        If Not p Is Nothing Then
            SerialPort1.Dispose()
            SerialPort1 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs on the port's thread. It keeps calling ReadExisting and appending to inputData until
    ''' the character before the last one is ETX (the last is the LRC byte) or a read throws. The
    ''' loop keeps polling until then, even when a read returns nothing.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim fMessage As Boolean = True
        Dim sBuffer As String = ""
        Do While fMessage
            Try
                sBuffer = SerialPort1.ReadExisting
            Catch exw As Exception
                fMessage = False
            End Try
            If Len(sBuffer) > 0 Then
                inputData += sBuffer
                If Len(inputData) > 2 Then
                    ' Example: for a 10-character inputData, Mid(…, 9, 1) tests the 9th character,
                    ' the one before the trailing LRC.
                    If Mid(inputData, Len(inputData) - 1, 1) = Chr(3) Then fMessage = False
                End If
            End If
        Loop
        Try
            ' Invoke runs SerialData on the form's thread and waits for it, so SerialData can
            ' update controls and send replies on the port.
            Me.Invoke(New EventHandler(AddressOf SerialData))
        Catch exs As Exception
            ' An error of SerialData, which runs on the form's thread, comes back here on the
            ' port's thread; it is shown on the form's thread while the form still has one.
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() moj_msgbox(My.Resources.GREŠKI_PRI_EFT_NAPLATI & vbCrLf & exs.Message, My.Resources.EFT_NAPLATA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)))
        End Try
    End Sub

    ''' <summary>
    ''' Takes the collected reply and clears inputData before parsing. A reply starting with ACK STX
    ''' "PUR11" is acknowledged and the user is asked to swipe the card. A reply starting with STX
    ''' "PUR12" is confirmed with a "PUR13" frame, and its two-character response code decides the
    ''' outcome. Any other reply, or one without ETX before its last character, is dropped.
    ''' </summary>
    Private Sub SerialData()
        Dim sBuffer As String = ""

        sBuffer = inputData
        inputData = ""

        Dim eft As String = ""

        If Len(sBuffer) > 1 Then
            If Mid(sBuffer, Len(sBuffer) - 1, 1) = Chr(3) Then
                If Strings.Left(sBuffer, 7) = Chr(6) & Chr(2) & "PUR11" Then
                    ' WriteLine sends ACK followed by the port's NewLine string.
                    If SerialPort1.IsOpen Then SerialPort1.WriteLine(Chr(6))
                    poruka_radim(False, My.Resources.PROVUCITE_KARTICU, "")
                    My.Application.DoEvents()
                ElseIf Strings.Left(sBuffer, 6) = Chr(2) & "PUR12" Then
                    Dim message As String = ""
                    message = "PUR13." & Chr(3)
                    ' The confirmation is built like a request: text ending in ETX, then the LRC
                    ' of that text. STX is sent in front but is not part of the LRC.
                    message = message & (getLRC(message))

                    If SerialPort1.IsOpen Then SerialPort1.WriteLine(Chr(6) & Chr(2) & message) ' Send data handshake confirm
                    poruka_radim(False, My.Resources.ČEKAM_AUTORIZACIJU, "")
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(1000)

                    ' Characters 8–9 come after STX (1), "PUR12" (2–6) and one more character (7).
                    Select Case Mid(sBuffer, 8, 2) ' Response Code - Ops
                        Case "00", "Y1", "Y3"
                            Dim ss

                            ' Fields are split on the FS character. ss(3) is the amount in
                            ' hundredths, so "12345" gives 123.45. ss(5) is the card number. ss(8)
                            ' holds the confirmation number at 1–6, the approval number at 7–12
                            ' and the card name at 21–28. A reply with fewer than nine fields
                            ' throws here, and the error reaches the catch in
                            ' SerialPort1_DataReceived.
                            ss = Split(sBuffer, Chr(28))
                            NazKart = Mid(ss(8), 21, 8)
                            BrKart = ss(5)
                            NaplIzn = 0 + (ss(3) / 100)
                            BrPotvrde = Mid(ss(8), 1, 6)
                            BrOdobrenja = Mid(ss(8), 7, 6)
                            ' The first two characters of field 2 give the instalment count and
                            ' the next two the deferral; an empty field gives "00" for both.
                            If Len(ss(2)) > 0 Then
                                BrRata = Mid(ss(2), 1, 2)
                                Odgoda = Mid(ss(2), 3, 2)
                            Else
                                BrRata = "00"
                                Odgoda = "00"
                            End If
                            poruka_radim(True, "", "")
                            My.Application.DoEvents()

                            Try
                                ' Appends one tab-separated line per approved charge, including
                                ' the raw reply, to a fixed log path. Any error while writing is
                                ' ignored, so DodajEFT still runs.
                                Using writer As New StreamWriter("C:\Smart\EFT.log", True)
                                    writer.Write(My.Resources.Datum + Format(Date.Now, "dd.MM.yyyy HH:mm:ss") + vbTab +
                                                 My.Resources.Naziv_kartice + NazKart + vbTab +
                                                 My.Resources.Broj_kartice + BrKart + vbTab +
                                                 My.Resources.Naplaćeni_iznos + NaplIzn + vbTab +
                                                 My.Resources.Broj_potvrde + BrPotvrde + vbTab +
                                                 My.Resources.Broj_odobrenja + BrOdobrenja + vbTab +
                                                 My.Resources.Broj_rata + BrRata + vbTab +
                                                 My.Resources.Odgoda + Odgoda + vbTab + "(Buffer: " + sBuffer + ")" + vbNewLine)
                                    writer.Close()
                                    writer.Flush()
                                End Using
                            Catch ex As Exception
                            End Try
                            ' Seven values, each followed by FS, make up the string that DodajEFT
                            ' receives.
                            eft = NazKart + Chr(28) + BrKart + Chr(28) + NaplIzn + Chr(28) + BrPotvrde + Chr(28) + BrOdobrenja + Chr(28) + BrRata + Chr(28) + Odgoda + Chr(28)
                            DodajEFT(eft)
                        ' Each code below shows a message that asks for ESC to continue, and none
                        ' of them calls DodajEFT; "02" also waits 3 s.
                        Case "02"
                            frmRadim.Radim(My.Resources.PODIGNITE_SLUŠALICU & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            Threading.Thread.Sleep(3000)
                            Exit Sub
                        Case "12"
                            frmRadim.Radim(My.Resources.AUTORIZACIJA_ODBIJENA + vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        Case "14"
                            frmRadim.Radim(My.Resources.NEISPRAVNA_KARTICA & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        Case "41"
                            frmRadim.Radim(My.Resources.KARTICA_JE_IZGUBLJENA_SAČUVAJT & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        Case "54"
                            frmRadim.Radim(My.Resources.KARTICA_JE_ISTEKLA0 & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        Case "43"
                            frmRadim.Radim(My.Resources.KARTICA_JE_UKRADENA_SAČUVAJTE_ & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        Case "51"
                            frmRadim.Radim(My.Resources.AUTORIZACIJA_ODBIJENA & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        ' Two spaces is also handled as a declined authorization.
                        Case "  "
                            frmRadim.Radim(My.Resources.AUTORIZACIJA_ODBIJENA & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                            Exit Sub
                        Case Else
                            frmRadim.Radim(My.Resources.NEUSPJEŠNA_AUTORIZACIJA & vbCrLf & vbCrLf & My.Resources.ESC_za_nastavak, True, True, True)
                            My.Application.DoEvents()
                            eft = ""
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the given COM number at 9600 baud, disables the form's inputs and sends STX, the
    ''' request and its LRC. The reply arrives later through SerialPort1_DataReceived. If the port
    ''' cannot be opened, nothing is sent and the inputs stay enabled.
    ''' </summary>
    Private Sub EFT_HypercomOptimumT4220(ByVal Kasa As Integer, ByVal Rn As Integer, ByVal Iznos As Decimal, ByVal BrEFT As Integer, ByVal Port As Integer)
        Dim message As String = ""
        Try
            If Not OpenMySerialPort(Port, 9600) Then
                Exit Sub
            End If

            ' Inputs are locked before the request goes out, so the bill cannot change while the
            ' terminal is busy; the exit button stays enabled.
            DisableKontrole()

            ' The amount is sent as twelve digits in hundredths: 45.50 becomes "000000004550".
            message = "PUR10." & Chr(28) & Chr(28) & Format(Iznos * 100, "000000000000") & ""
            message = message & (getLRC(message))
            ' Send Message
            If SerialPort1.IsOpen Then SerialPort1.Write(Chr(2) & message)

        Catch exw As Exception
            moj_msgbox(My.Resources.GREŠKI_PRI_EFT_NAPLATI & vbCrLf & exw.Message,
                       My.Resources.EFT_NAPLATA,
                       MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#End Region

#Region "PRIVATE"

    ''' <summary>
    ''' Turns back on everything DisableKontrole turns off, except nudIznosRacuna, which stays
    ''' disabled in both. Then it focuses the remaining amount and selects up to 20 characters of it
    ''' for retyping.
    ''' </summary>
    Private Sub EnableKontrole()
        dgv1.Enabled = True
        gbEFT.Enabled = True
        lblPopustCijeliRacun.Enabled = True
        lblIznosRacuna.Enabled = True
        lblPrimljeniIznos.Enabled = True
        lblPreostaliIznos.Enabled = True
        lblPopustCijeliRacunIznos.Enabled = True
        nudPopustCijeliRacun.Enabled = True
        nudPopustRacunIznos.Enabled = True
        nudIznosRacuna.Enabled = False
        nudPrimljeniIznos.Enabled = True
        nudPreostaliIznos.Enabled = True
        btnNUM.Enabled = True
        btnR1.Enabled = True
        btnPotvrda.Enabled = True
        btnIzlaz.Enabled = True
        nudPreostaliIznos.Focus()
        nudPreostaliIznos.Select(0, 20)
    End Sub

    Private Sub DisableKontrole()
        dgv1.Enabled = False
        gbEFT.Enabled = False
        lblPopustCijeliRacun.Enabled = False
        lblPopustCijeliRacunIznos.Enabled = False
        lblIznosRacuna.Enabled = False
        lblPrimljeniIznos.Enabled = False
        lblPreostaliIznos.Enabled = False
        nudPopustCijeliRacun.Enabled = False
        nudPopustRacunIznos.Enabled = False
        nudIznosRacuna.Enabled = False
        nudPrimljeniIznos.Enabled = False
        nudPreostaliIznos.Enabled = False
        btnNUM.Enabled = False
        btnR1.Enabled = False
        btnPotvrda.Enabled = False
        btnIzlaz.Enabled = True
        ' DoEvents repaints the disabled controls before the serial exchange starts.
        My.Application.DoEvents()
    End Sub

#End Region

    ''' <summary>
    ''' XORs the character codes of every character in the message and returns the result as one
    ''' character; for "AB" this is 65 Xor 66 = 3.
    ''' </summary>
    Function getLRC(ByVal message As String) As String
        Dim LRC As Integer = 0
        Dim ch As String
        For i = 1 To Len(message)
            ch = Mid(message, i, 1)
            LRC = Asc(ch) Xor LRC
        Next i
        Return Chr(LRC)
    End Function


    ''' <summary>
    ''' Builds the result schema, stores the options in form fields and shows the form modally. It
    ''' returns the grid rows as a table, or Nothing when showing fails, the form is cancelled, the
    ''' grid is empty or a Cent step fails.
    ''' </summary>
    Public Function VisestrukoPlacanje(ByVal mDopustenaPlacanja As String, Optional ByVal mCentTipCijene As Integer = 1, Optional ByVal mCentPovecanjeCijene As Decimal = 0, Optional ByVal mCentUnosUkup As Boolean = False, Optional ByVal mCentDefIznos As Decimal = 0, Optional ByVal mCentObaveznaIdentifikacija As Boolean = False, Optional ByVal mCentZabranjenaPlacanja As String = "", Optional IDPlacanjaMultiPlusCard As Long = -1, Optional MultiPlusCardBon As Decimal = 0) As DataTable

        Dim dtVisestruko As New DataTable
        Dim dcID As New DataColumn("ID", Type.GetType("System.Int64"))
        Dim dcNaziv As New DataColumn("Naziv", Type.GetType("System.String"))
        Dim dcPopust As New DataColumn("Popust", Type.GetType("System.Decimal"))
        Dim dcIznos As New DataColumn("Iznos", Type.GetType("System.Decimal"))
        Dim dcVrsta As New DataColumn("Vrsta", Type.GetType("System.Int32"))
        Dim dcBrojKartice As New DataColumn("BrojKartice", Type.GetType("System.String"))
        Dim dcBrojPotvrde As New DataColumn("BrojPotvrde", Type.GetType("System.String"))
        Dim dcBrojOdobrenja As New DataColumn("BrojOdobrenja", Type.GetType("System.String"))
        Dim dcBrojRata As New DataColumn("BrojRata", Type.GetType("System.String"))
        Dim dcOdgoda1 As New DataColumn("Odgoda1", Type.GetType("System.String"))
        Dim dcNazivEFT As New DataColumn("NazivEFT", Type.GetType("System.String"))
        Dim dcSifra As New DataColumn("Sifra", Type.GetType("System.String"))
        Dim dcObaveznaIdentifikacija As New DataColumn("ObaveznaIdentifikacija", Type.GetType("System.Boolean"))
        Dim dcOdabir As New DataColumn("Odabir", Type.GetType("System.Boolean"))
        dtVisestruko.Columns.Add(dcID)
        dtVisestruko.Columns.Add(dcNaziv)
        dtVisestruko.Columns.Add(dcPopust)
        dtVisestruko.Columns.Add(dcIznos)
        dtVisestruko.Columns.Add(dcVrsta)
        dtVisestruko.Columns.Add(dcBrojKartice)
        dtVisestruko.Columns.Add(dcBrojPotvrde)
        dtVisestruko.Columns.Add(dcBrojOdobrenja)
        dtVisestruko.Columns.Add(dcBrojRata)
        dtVisestruko.Columns.Add(dcOdgoda1)
        dtVisestruko.Columns.Add(dcNazivEFT)
        dtVisestruko.Columns.Add(dcSifra)
        dtVisestruko.Columns.Add(dcObaveznaIdentifikacija)
        dtVisestruko.Columns.Add(dcOdabir)

        Dim naloziVisestruko As DataTable = Nothing

        Try
            myDopustenaPlacanja = mDopustenaPlacanja
            myCentTipCijene = mCentTipCijene
            myCentPovecanjeCijene = mCentPovecanjeCijene
            myCentUnosUkup = mCentUnosUkup
            myCentDefIznos = mCentDefIznos
            myCentObaveznaIdentifikacija = mCentObaveznaIdentifikacija
            myCentZabranjenaPlacanja = mCentZabranjenaPlacanja
            ' -1 means no MultiPlus card payment. The fields are reset so values from an earlier
            ' call are not carried over.
            If IDPlacanjaMultiPlusCard <> -1 Then
                myIDMultiPlus = IDPlacanjaMultiPlusCard
                myMultiPlusBon = MultiPlusCardBon
            Else
                myIDMultiPlus = -1
                myMultiPlusBon = 0
            End If

            ' Blocks until the form closes; any terminal exchange happens while it is shown.
            Me.ShowDialog()

        Catch exShow As Exception
            ' An exception while showing the form leaves the function returning Nothing.
            Exit Function
        End Try
        If mbCancel = False Then
            If dgv1.Rows.Count = 0 Then Exit Function
            ' A registry value "1" under Param/Cent turns on the extra steps. Every Exit Function
            ' inside them returns Nothing, so the caller receives no payments.
            If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
                If Not myCentUnosUkup Then
                    frmRacunSplit_1024.CentNaplata()
                End If

                Dim CentIdentifikacija As String = ""
                If myCentObaveznaIdentifikacija Then
                    CentIdentifikacija = frmLoyalityInput.Loyality(My.Resources.UNESITE_KORISNIKA, True, False, False)
                    ' An empty identification, or one that ProvjeriCentLoyality rejects, aborts
                    ' the whole result.
                    If CentIdentifikacija = "" Then Exit Function
                    If Not frmRacunSplit_1024.ProvjeriCentLoyality(CentIdentifikacija) Then Exit Function
                End If

                ' And evaluates both comparisons; the update runs only with a non-zero default
                ' amount and a Tag equal to 9.
                If myCentDefIznos <> 0 And frmRacunSplit_1024.btnCentTipGosta.Tag = 9 Then
                    If Not frmRacunSplit_1024.Cent_AzurirajNarudzbePonudaDanaGosti(myCentDefIznos, True) Then Exit Function
                End If
            End If


            For i As Integer = 0 To (dgv1.Rows.Count - 1)
                Dim row As DataRow = dtVisestruko.NewRow

                row("ID") = dgv1.Rows(i).Cells("ID").Value
                row("Naziv") = dgv1.Rows(i).Cells("Naziv").Value
                row("Popust") = dgv1.Rows(i).Cells("Popust").Value
                ' Cells that are Nothing get 0 for the amount and card fields, and False for
                ' Odabir. DBNull values are copied unchanged.
                row("Iznos") = IIf(IsNothing(dgv1.Rows(i).Cells("Iznos").Value), 0, dgv1.Rows(i).Cells("Iznos").Value)
                row("Vrsta") = dgv1.Rows(i).Cells("Vrsta").Value
                row("BrojKartice") = IIf(IsNothing(dgv1.Rows(i).Cells("BrojKartice").Value), 0, dgv1.Rows(i).Cells("BrojKartice").Value)
                row("BrojPotvrde") = IIf(IsNothing(dgv1.Rows(i).Cells("BrojPotvrde").Value), 0, dgv1.Rows(i).Cells("BrojPotvrde").Value)
                row("BrojOdobrenja") = IIf(IsNothing(dgv1.Rows(i).Cells("BrojOdobrenja").Value), 0, dgv1.Rows(i).Cells("BrojOdobrenja").Value)
                row("BrojRata") = IIf(IsNothing(dgv1.Rows(i).Cells("BrojRata").Value), 0, dgv1.Rows(i).Cells("BrojRata").Value)
                row("Odgoda1") = IIf(IsNothing(dgv1.Rows(i).Cells("Odgoda1").Value), 0, dgv1.Rows(i).Cells("Odgoda1").Value)
                row("NazivEFT") = dgv1.Rows(i).Cells("NazivEFT").Value

                row("Sifra") = dgv1.Rows(i).Cells("Sifra").Value
                row("ObaveznaIdentifikacija") = dgv1.Rows(i).Cells("ObaveznaIdentifikacija").Value
                row("Odabir") = IIf(IsNothing(dgv1.Rows(i).Cells("Odabir").Value), False, dgv1.Rows(i).Cells("Odabir").Value)

                dtVisestruko.Rows.Add(row)

            Next

            ' The table holds one row per grid row, in grid order.
            naloziVisestruko = dtVisestruko
        Else
            naloziVisestruko = Nothing
        End If

        Return naloziVisestruko

    End Function

End Class
