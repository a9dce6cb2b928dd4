' Lets the waiter hand one table, or all of their open tables, to another user who confirms with a
' login code typed on the keypad or read from an RFID reader on a serial port. Load records the
' current waiter and opens the port if the reader is enabled. Potvrda then reassigns the orders,
' reprints unprinted orders and logs each handover. Incoming serial lines are moved to the UI
' thread, written into txtLogin and passed straight to Potvrda. The port is closed both after a
' successful handover and when the form closes.
Imports System.IO.Ports
Public Class frmPredajStol
    ''' <summary>
    ''' Has the same signature as ProcessSerialData, so SerialInput can pass that method to
    ''' BeginInvoke.
    ''' </summary>
    Public Delegate Sub StringSubPointer(ByVal Buffer As String)
    ''' <summary>
    ''' Declared WithEvents so that SerialInput can handle DataReceived through its Handles clause.
    ''' </summary>
    Private WithEvents COMPort As New IO.Ports.SerialPort

    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click
        txtLogin.Text = txtLogin.Text & "1"
    End Sub
    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        txtLogin.Text = txtLogin.Text & "2"
    End Sub
    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        txtLogin.Text = txtLogin.Text & "3"
    End Sub
    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click
        txtLogin.Text = txtLogin.Text & "4"
    End Sub
    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click
        txtLogin.Text = txtLogin.Text & "5"
    End Sub
    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click
        txtLogin.Text = txtLogin.Text & "6"
    End Sub
    Private Sub btn7_Click(sender As Object, e As EventArgs) Handles btn7.Click
        txtLogin.Text = txtLogin.Text & "7"
    End Sub
    Private Sub btn8_Click(sender As Object, e As EventArgs) Handles btn8.Click
        txtLogin.Text = txtLogin.Text & "8"
    End Sub
    Private Sub btn9_Click(sender As Object, e As EventArgs) Handles btn9.Click
        txtLogin.Text = txtLogin.Text & "9"
    End Sub
    Private Sub btn0_Click(sender As Object, e As EventArgs) Handles btn0.Click
        txtLogin.Text = txtLogin.Text & "0"
    End Sub
    Private Sub btnBackspace_Click(sender As Object, e As EventArgs) Handles btnBackspace.Click
        ' Anything of length 0 or 1 is cleared, so Mid is never called with a length below 1.
        If Len(txtLogin.Text) > 1 Then
            txtLogin.Text = Mid(txtLogin.Text, 1, Len(txtLogin.Text) - 1)
        Else
            txtLogin.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns to the register form with the same table and the original operator ID, without
    ''' changing any orders.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        frmKasaUgo_1024.lblStol.Text = Me.lblStol.Text
        frmKasaUgo_1024.nudIDOperatera.Value = Me.nudIDOperatera.Value

        frmKasaUgo_1024.Show()
        Me.Close()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Potvrda()
    End Sub

    ''' <summary>
    ''' Runs from the confirm button and from every RFID read.
    ''' </summary>
    Sub Potvrda()

        ' IIf evaluates both branches, so lblStol.Text is converted to Integer even when all
        ' tables are selected. This line is outside the Try. With lblStol "12" the filter is " and
        ' Stol=12"; with the box checked and no DefStol setting it is " and stol < 999".
        Dim uvjetStola As String = IIf(chk_prebaci_sve_stolove.Checked = True, " and stol < " & CInt(GetSetting(myEXEname, "Param", "DefStol", "999")), " and Stol=" & CType(Me.lblStol.Text, Integer))

        If chk_prebaci_sve_stolove.Checked = True Then
            ' Answering No leaves the form open and changes nothing.
            If moj_msgbox("SVI otvoreni stolovi djelatnika " & myUserName & " biti će prabačeni na novog djelatnika !!!" & vbLf & vbLf & "Želite li nastaviti ?", "!!!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        ' Nothing is changed unless LoginOK returns a positive value for the entered code. The
        ' updates then use whatever myID holds at that point.
        If LoginOK(True, txtLogin.Text, "Username") > 0 Then
            Try

                Dim sqlComm As New SqlClient.SqlCommand("", myConnection, mTransaction)
                ' When all tables are moved, the update is also limited to rows whose Operater is
                ' nudIDOperatera, the waiter recorded on Load.
                sqlComm.CommandText = "UPDATE Narudzbe SET " & _
                                      "Operater = " & myID & _
                                      " WHERE MT=" & CInt(GetSetting(myEXEname, "Param", "MT", "0")) & _
                                      " and Kasa=" & CInt(GetSetting(myEXEname, "Param", "BrKase", "0")) & uvjetStola & _
                                      IIf(chk_prebaci_sve_stolove.Checked = True, " and Operater=" & CInt(Me.nudIDOperatera.Value), "")

                sqlComm.ExecuteNonQuery()

                ' The same reassignment is repeated on NarudzbeCook only when that setting is "1".
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    sqlComm.CommandText = "UPDATE NarudzbeCook SET " & _
                                          "Operater = " & myID & _
                                          " WHERE MT=" & CInt(GetSetting(myEXEname, "Param", "MT", "0")) & _
                                          " and Kasa=" & CInt(GetSetting(myEXEname, "Param", "BrKase", "0")) & uvjetStola & _
                                          IIf(chk_prebaci_sve_stolove.Checked = True, " and Operater=" & CInt(Me.nudIDOperatera.Value), "")
                    sqlComm.ExecuteNonQuery()
                End If


                ' This runs after the updates, so in the all-tables case it selects by the new
                ' operator (myID). It returns one row per distinct table and order number that
                ' still has Ispisano=0.
                Dim myDT As DataTable = SelectResult(" Select Stol,BrojNarudzbe from Narudzbe where MT=" & CInt(GetSetting(myEXEname, "Param", "MT", "0")) & _
                                                     " and Kasa=" & CInt(GetSetting(myEXEname, "Param", "BrKase", "0")) & _
                                                     uvjetStola & IIf(chk_prebaci_sve_stolove.Checked = True, " and Operater=" & myID, "") & " and Ispisano=0 group by Stol,BrojNarudzbe", False, Nothing)

                For i As Integer = 0 To myDT.Rows.Count - 1

                    myStol = myDT.Rows(i)("stol")
                    myBrojNarudzbe = myDT.Rows(i)("BrojNarudzbe")
                    ' Only the first copy of each order is printed with myKopija False. Later
                    ' copies set it to True.
                    myKopija = False  'prvi put ispisuje upozorenje
                    myImeOperatera = myName
                    ' Read once per order. A value of 0 or less skips printing and logging for
                    ' that order.
                    Dim brojPrimjeraka As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))

                    For primjerak As Integer = 1 To brojPrimjeraka
                        If primjerak > 1 Then myKopija = True Else myKopija = False
                        If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                            ' Only the last copy passes True as the third argument, in both the
                            ' raw and the normal print path.
                            If primjerak = brojPrimjeraka Then
                                PrintNarudzbeRAW(0, 0, True, False, False)
                            Else
                                PrintNarudzbeRAW(0, 0, False, False, False)
                            End If
                        Else
                            If primjerak = brojPrimjeraka Then
                                PrintNarudzbe(myMT, myKasa, myStol, 0, True, False, "", False)
                            Else
                                PrintNarudzbe(myMT, myKasa, myStol, 0, False, False, "", False)
                            End If
                        End If
                        ' The name lookup and the LOG call run once per printed copy. Any
                        ' exception in them is swallowed, so a logging failure does not stop the
                        ' remaining copies.
                        Try
                            Dim sImeOperatera As String = ""

                            Dim myDT2 As DataTable = SelectResult("Select ImeOperatera from Operateri where ID=" & myID, False, Nothing)
                            If myDT2.Rows.Count > 0 Then
                                sImeOperatera = myDT2.Rows(0).Item("ImeOperatera")

                            End If

                            LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.DJELATNIK0 & lblKonobar.Text & My.Resources._PREDAO_STOL & myStol & My.Resources._DJELATNIKU & sImeOperatera)


                        Catch ex As Exception

                        End Try
                    Next

                Next i

                CloseMySerialPort()

                mDostava = False
                frmLoginUGO.Show()
                Me.Close()
            Catch ex As Exception
                ' Any failure shows the message and keeps the form open. Updates that already ran
                ' are not undone here.
                moj_msgbox(ex.Message, My.Resources.Greška_Predaja_stola, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    Private Sub frmPredajStol_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseMySerialPort()

    End Sub

    Private Sub frmPredajStol_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The border is removed and a fixed 620x411 size is set before the region is built,
        ' because the path is computed from Width and Height.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Height = 411
        Me.Width = 620

        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath
        myPath.StartFigure()

        ' Four 40x40 arcs joined by straight edges give rounded corners with a 20-pixel radius.
        myPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        myPath.AddLine(40, 0, Me.Width - 40, 0)
        myPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        myPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        myPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        myPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        myPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        myPath.CloseFigure()
        Me.Region = New System.Drawing.Region(myPath)

        ' Saved here so Potvrda can still filter on the original waiter after myID changes.
        Me.nudIDOperatera.Value = myID
        lblKonobar.Text = myName

        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            ' Readers with RFIDColumbus "0" use 9600 baud, all others use 115200.
            If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then
                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 9600)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            Else
                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 115200)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try

            End If
        End If

    End Sub

#Region "COM porta"
    Public Sub OpenMySerialPort(ByVal portname As String, ByVal portspeed As Integer)
        ' Close the serial port in case it is already open.
        If COMPort.IsOpen Then
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            COMPort.Close()
            Application.DoEvents()
            System.Threading.Thread.Sleep(200)
        End If
        ' Set port properties.
        COMPort.PortName = portname
        COMPort.BaudRate = portspeed
        COMPort.WriteTimeout = 2000
        COMPort.ReadTimeout = 2000

        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then
            ' Only the non-Columbus reader gets CR as its line terminator. Otherwise the
            ' SerialPort default of LF is what ReadLine waits for.
            COMPort.NewLine = Chr(13)
        End If

        ' Open the serial port.
        Try

            COMPort.Open()
        Catch ex As Exception
            ' A failed open is only reported. The IsOpen check below then skips the line setup.
            MsgBox(ex.Message)
        End Try

        If COMPort.IsOpen Then
            COMPort.RtsEnable = True
            COMPort.DtrEnable = True
            COMPort.BreakState = True
            ' The break lasts (11000/baud)+2 ms, converted to Integer: at 9600 it is 3.15, giving
            ' 3 ms, and at 115200 it is 2.10, giving 2 ms.
            System.Threading.Thread.Sleep((11000 / COMPort.BaudRate) + 2)
            COMPort.BreakState = False
        End If
    End Sub
    Public Sub CloseMySerialPort()
        ' The port is closed only when the reader setting is "1", the same condition under which
        ' Load opens it.
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            If COMPort.IsOpen Then
                COMPort.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' DataReceived fires on a worker thread. ReadLine blocks until NewLine arrives or the 2000 ms
    ''' ReadTimeout expires. A timeout or any other error is ignored, and that chunk is dropped.
    ''' </summary>
    Public Sub SerialInput(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Try
            ' BeginInvoke queues ProcessSerialData on the UI thread, so it can safely touch
            ' txtLogin and the form.
            Me.BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), New Object() {COMPort.ReadLine})
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ProcessSerialData(ByVal Buffer As String)
        ' InStr returns 0 when there is no Chr(2), so the check then starts at the first
        ' character. For Chr(2) & "EVT_OC_READ_" & "0123456789", InStr is 1, Mid(...,2,12)
        ' matches, and Mid(...,14,10) yields "0123456789".
        If Mid(Buffer, InStr(Buffer, Chr(2)) + 1, 12) = "EVT_OC_READ_" Then
            System.Console.Beep(CInt(GetSetting(myEXEname, "Param", "FrekvancijaZvukaRFID", "1000")), CInt(GetSetting(myEXEname, "Param", "DuzinaZvukaRFID", "200")))

            txtLogin.Text = Mid(Buffer, InStr(Buffer, Chr(2)) + 13, 10)
            Potvrda()

        Else

            ' Other readers send everything after the first Chr(2) as the code. For "AB" & Chr(2)
            ' & "1234", i is 3 and the result is Mid(buffer,4,4) = "1234". With no Chr(2) the
            ' whole line is used.
            For i As Integer = 1 To Len(Buffer)
                If Asc(Mid(Buffer, i, 1)) = 2 Then
                    Buffer = Mid(Buffer, i + 1, Len(Buffer) - i) 'ova druga 1 znaci duzinu
                    Exit For
                End If
            Next i
            ' Setting the text and calling Potvrda means a card read behaves exactly like typing
            ' the code and pressing confirm.
            txtLogin.Text = Buffer
            Potvrda()
        End If
    End Sub
#End Region

    Private Sub txtLogin_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtLogin.TextChanged

    End Sub
End Class
