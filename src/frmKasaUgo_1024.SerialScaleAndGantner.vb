' Reads a weight from a serial scale and applies it as the quantity of an order line, and turns a
' wristband or card medium read through two web services into order lines. Scale data arrives on a
' worker thread in SerialInput and is passed to ProcessSerialData on the UI thread.
' ProcessSerialData parses it by the ModelVage setting into lblOdvagaSVage, and
' PromjeniKolicinuStavkeZbogVage reads that label to update the database. FunkUzmiSVage starts a
' reading by resetting the label and opening the port. Funk_gantner_media_info waits for a medium,
' fetches its sales and places orders for the rows chosen by the user.
Imports System.Threading
Imports System.IO.Ports
Imports System.Linq
Imports SmartPOS.SmartNET_web_service


Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "COMPORT"

    ''' <summary>
    ''' Dispose follows Close only when the port is open, so calling this on a closed port does
    ''' nothing.
    ''' </summary>
    Public Sub CloseMySerialPort()
        If COMPort.IsOpen Then
            COMPort.Close()
            COMPort.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' DataReceived runs on a thread-pool thread, so the text is handed to the UI thread with
    ''' BeginInvoke. Model 4 frames end at Chr(3); every other model reads one line. Any read error
    ''' is ignored and the frame is dropped.
    ''' </summary>
    Public Sub SerialInput(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Try
            If GetSetting(myEXEname, "Param", "ModelVage", "0") = "4" Then
                BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), COMPort.ReadTo(Chr(3)))
            Else
                BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), COMPort.ReadLine)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once if the port was closed, for example after an earlier frame already applied a
    ''' weight.
    ''' </summary>
    Public Sub ProcessSerialData(ByVal Buffer As String)
        If COMPort.IsOpen = False Then Exit Sub

        Dim OdvagaSVage As String
        Dim StxPosition As Integer = 0

        OdvagaSVage = ""

        ' Model 1: the weight is a fixed-width field found by its offset from a Chr(3) marker.
        If GetSetting(myEXEname, "Param", "ModelVage", "0") = "1" Then

            ' Runs once and appends Chr(3) plus a second copy of the buffer, so at least one
            ' marker exists and the last marker falls after the second copy.
            For i = 1 To 1
                Buffer = Buffer & Chr(3) & Buffer
            Next

            Dim PrimljeniPodaci As String = Buffer

            ' Keeps the position of the last Chr(3) in the string.
            For i = 1 To Len(PrimljeniPodaci)
                If Mid(PrimljeniPodaci, i, 1) = Chr(3) Then
                    StxPosition = i
                End If
            Next

            ' Reads the 9 characters that start 14 before the marker. With the marker at 30 this
            ' takes characters 16 to 24.
            OdvagaSVage = Mid(PrimljeniPodaci, StxPosition - 14, 9)

            Try
                ' The field counts ten-thousandths. For example, "000012500" becomes 12500 / 10000
                ' = 1.25, rounded to 3 decimals.
                lblOdvagaSVage.Text = Math.Round(Convert.ToDecimal(OdvagaSVage) / 10000, 3)

                Buffer = ""

                ' The port is closed before the quantity changes, so later frames are ignored by
                ' the IsOpen check above.
                Call CloseMySerialPort()
                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)

                Call PromjeniKolicinuStavkeZbogVage()
            Catch ex As Exception
                Poruka(ex.Message)
            End Try

        ElseIf GetSetting(myEXEname, "Param", "ModelVage", "0") = "2" Then
            If Mid(Buffer, 4, 1) = "0" Then
                lblOdvagaSVage.Text = Mid(Buffer, 5, 6)
                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)

                Call PromjeniKolicinuStavkeZbogVage()
            End If

        ElseIf GetSetting(myEXEname, "Param", "ModelVage", "0") = "3" Then
            ' Model 3: only frames that start with "+" are used.
            If Buffer.Length = 0 Or (Not Mid(Buffer, 1, 1) = "+") Then
                Exit Sub
            End If
            ' For example, "+ 12500 g" gives "12500", which the division below turns into 1.25.
            OdvagaSVage = Buffer.Replace("+", "").Replace("g", "").Trim()

            Try
                lblOdvagaSVage.Text = Math.Round(Convert.ToDecimal(OdvagaSVage) / 10000, 3)

                Buffer = ""

                Call CloseMySerialPort()
                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)

                Call PromjeniKolicinuStavkeZbogVage()
            Catch ex As Exception
                Poruka(ex.Message)
            End Try
        ElseIf GetSetting(myEXEname, "Param", "ModelVage", "0") = "4" Then
            ' Model 4: fields are split on Chr(28), and the sixth field (index 5) holds the
            ' weight.
            Dim results() As String = Buffer.Split(Chr(28))
            If results.Length > 5 Then
                If IsNumeric(results(5)) Then
                    ' A numeric value of zero or less is shown as "1", and so is a non-numeric
                    ' value, so the quantity never becomes 0 on this path.
                    lblOdvagaSVage.Text = IIf((0.0 + results(5)) > 0.0, results(5), "1")
                Else
                    lblOdvagaSVage.Text = "1"
                End If

                Call CloseMySerialPort()
                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)
                Call PromjeniKolicinuStavkeZbogVage()
            End If
        Else
            ' Default model: the two characters just before the final one must be "kg". For
            ' example, "1.250 kg" plus one trailing character has length 9. Characters 7 and 8 are
            ' "kg", and the first 5 characters, "1.250", are shown.
            If Mid(Buffer, (Len(Buffer) - 2), 2) = "kg" Then
                lblOdvagaSVage.Text = Mid(Buffer, 1, Len(Buffer) - 4)
                My.Application.DoEvents()
                System.Threading.Thread.Sleep(500)

                Call PromjeniKolicinuStavkeZbogVage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the weighed quantity to one order line. The line is the selected row if any row is
    ''' selected, otherwise the last row. Rows with Stolica greater than 0 are left unchanged. The
    ''' line must still be unprinted (Ispisano=0) in Narudzbe, or nothing happens.
    ''' </summary>
    Private Sub PromjeniKolicinuStavkeZbogVage()
        If dgvKasaUgo.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim OznaceneStavke As Boolean = False
        Dim sqlstr As String = ""
        ' The command runs on the form's shared connection and current transaction.
        Dim SQLCmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim dt As DataTable = Nothing
        Dim IDStavke As Long = 0
        Dim mNovaKolicina As Decimal = 0
        Dim mStaraKolicina As Decimal = 0
        Dim kolicina_razlika As Decimal = 0

        For br As Integer = 0 To dgvKasaUgo.Rows.Count - 1
            If dgvKasaUgo.Rows(br).Selected Then
                OznaceneStavke = True
                Exit For
            End If
        Next

        ' Only the first selected row is used, even if several are selected.
        If OznaceneStavke Then
            If dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value > 0 Then
                Exit Sub
            End If

            dt = SelectResult("Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & "AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & "AND Stol=" & dgvKasaUgo.SelectedRows(0).Cells("Stol").Value & "AND BrojNarudzbe=" & dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value & "AND BrStavke=" & dgvKasaUgo.SelectedRows(0).Cells("BrStavke").Value & "AND IDArtikla=" & dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value & "AND Ispisano=0", False, Nothing)
        Else
            If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Stolica").Value > 0 Then
                Exit Sub
            End If

            dt = SelectResult("Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & "AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & "AND Stol=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Stol").Value & "AND BrojNarudzbe=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("BrojNarudzbe").Value & "AND BrStavke=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("BrStavke").Value & "AND IDArtikla=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value & "AND Ispisano=0", False, Nothing)
        End If

        ' No unprinted matching line means there is nothing to update.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        IDStavke = CLng(dt.Rows(0).Item("ID"))

        If OznaceneStavke Then
            mStaraKolicina = dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value

            ' "0" and "ES" both count as zero, and zero is rejected with a message.
            If lblOdvagaSVage.Text = "0" Or lblOdvagaSVage.Text = "ES" Then
                mNovaKolicina = 0
            Else
                ' The dot is swapped for a comma before CDec, so a scale value like "1.250" parses
                ' as 1.25 under a comma-decimal culture. The write below swaps back to a dot for
                ' SQL.
                mNovaKolicina = CDec(Replace(lblOdvagaSVage.Text, ".", ","))
            End If

            If mNovaKolicina = 0 Then
                Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
                My.Application.DoEvents()
                dgvKasaUgo.ClearSelection()
                Exit Sub
            End If

            kolicina_razlika = mStaraKolicina - mNovaKolicina

            sqlstr = "UPDATE Narudzbe SET Kolicina=" & Replace(CStr(mNovaKolicina), ",", ".") & "WHERE ID = " & IDStavke
            SQLCmd.CommandText = sqlstr
            SQLCmd.ExecuteNonQuery()

            ' When the NarudzbeCook setting is "1", the kitchen copy is updated too, and the old
            ' and new quantities are logged with a timestamp.
            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                sqlstr = "UPDATE NarudzbeCook SET Kolicina=" & Replace(CStr(mNovaKolicina), ",", ".") & " WHERE ID = " & IDStavke
                SQLCmd.CommandText = sqlstr
                SQLCmd.ExecuteNonQuery()

                sqlstr = " INSERT INTO NarudzbeKolicinaCook (ID,StaraKolicina,NovaKolicina,Vrijeme) Values ( " & IDStavke & "," & Replace(CStr(mStaraKolicina), ",", ".") & "," & Replace(CStr(mNovaKolicina), ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                SQLCmd.CommandText = sqlstr
                SQLCmd.ExecuteNonQuery()
            End If

        Else
            ' Same steps as the selected-row branch, applied to the last grid row.
            mStaraKolicina = dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Kolicina").Value

            If lblOdvagaSVage.Text = "0" Or lblOdvagaSVage.Text = "ES" Then
                mNovaKolicina = 0
            Else
                mNovaKolicina = CDec(Replace(lblOdvagaSVage.Text, ".", ","))
            End If

            If mNovaKolicina = 0 Then
                Poruka(My.Resources.KOLIČINA_NE_MOŽE_BITI_0)
                My.Application.DoEvents()
                dgvKasaUgo.ClearSelection()
                Exit Sub
            End If

            kolicina_razlika = mStaraKolicina - mNovaKolicina

            sqlstr = "UPDATE Narudzbe SET Kolicina=" & Replace(CStr(mNovaKolicina), ",", ".") & " WHERE ID = " & IDStavke
            SQLCmd.CommandText = sqlstr
            SQLCmd.ExecuteNonQuery()

            If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                sqlstr = "UPDATE NarudzbeCook SET Kolicina=" & Replace(CStr(mNovaKolicina), ",", ".") & " WHERE ID = " & IDStavke
                SQLCmd.CommandText = sqlstr
                SQLCmd.ExecuteNonQuery()

                sqlstr = " INSERT INTO NarudzbeKolicinaCook (ID,StaraKolicina,NovaKolicina,Vrijeme) Values ( " & IDStavke & "," & Replace(CStr(mStaraKolicina), ",", ".") & "," & Replace(CStr(mNovaKolicina), ",", ".") & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"
                SQLCmd.CommandText = sqlstr
                SQLCmd.ExecuteNonQuery()
            End If
        End If

        ' Reloads the table shown in lblStol so the grid reflects the new quantity.
        Call PrikažiStol(CInt(lblStol.Text), "", "", True, False, -1)

        ' Shows the unit price, the line total (price times new quantity) and the name cut or
        ' padded to exactly 20 characters on the customer display.
        If Not OznaceneStavke Then
            Call PosDisp(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Cijena").Value.ToString(), Format(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Cijena").Value * (mNovaKolicina), "#,##0.00"), mNovaKolicina.ToString(), "", Mid(CStr(dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Naziv").Value), 1, 20).PadRight(20, " "c), False)
        Else
            Call PosDisp(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value.ToString(), Format(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value * (mNovaKolicina), "#,##0.00"), mNovaKolicina.ToString(), "", Mid(CStr(dgvKasaUgo.SelectedRows(0).Cells("Naziv").Value), 1, 20).PadRight(20, " "c), False)
        End If

        ' Clearing the selection makes the next weighing default to the last row again.
        dgvKasaUgo.ClearSelection()
    End Sub

    ''' <summary>
    ''' Clears the label so a stale weight is not reused, then opens the port with the ModelVage
    ''' number. Further work happens in the DataReceived handler.
    ''' </summary>
    Private Sub FunkUzmiSVage(ByVal mCOMPort As String)
        lblOdvagaSVage.Text = "0"
        Call OpenMySerialPort(mCOMPort, CInt(GetSetting(myEXEname, "Param", "ModelVage", "0")))
    End Sub

#End Region

#Region "Gantner"

    ''' <summary>
    ''' Reads a medium through the IOWriter service, asks the SNAC facade for its sales and turns
    ''' the rows chosen by the user into orders. Both endpoint addresses come from settings.
    ''' </summary>
    Private Sub Funk_gantner_media_info()
        Dim gantner As New SmartPOS.SmartNETGAT.IOWriterServiceClient()
        gantner.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "IOWriterServiceClient", ""))

        Dim service As New SmartPOS.SmartNET_web_service.SNACFacadeServiceClient

        service.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetSetting(myEXEname, "Param", "SNACFacadeServiceClient", ""))

        lbl_cekam_medij.Visible = True
        My.Application.DoEvents()

        Dim medij As SmartPOS.SmartNETGAT.WaitForMediumDTO = Nothing
        Try
            ' Blocks the UI thread until a medium is presented or the service gives up. The
            ' argument 10000 is passed to the service unchanged. Without a Catch, an exception
            ' still leaves the method after the Finally block.
            medij = gantner.WaitForMedium(10000)
        Finally
            ' A faulted WCF channel must be aborted, because Close would throw on it.
            If gantner.State = System.ServiceModel.CommunicationState.Faulted Then
                gantner.Abort()
            Else
                gantner.Close()
            End If
        End Try
        lbl_cekam_medij.Visible = False
        My.Application.DoEvents()

        ' The service connection is closed right after the single MediumInfo call. The gantner
        ' client was closed above.
        Dim response As MediumInfoDTO = service.MediumInfo(medij.MediumNumber)
        service.Close()

        If IsNothing(response) Then
            Exit Sub
        Else

            If response.ResponseCode <> 0 Then
                moj_msgbox(response.ResponseMessage, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                If response.Items.Count = 0 Then
                    moj_msgbox("NEMA PODATAKA !", "MEDIA INFO", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    Dim info As New DataTable

                    Dim id_col As New DataColumn("id", GetType(Integer))
                    Dim naziv_col As New DataColumn("naziv", GetType(String))
                    Dim datum_col As New DataColumn("datum", GetType(DateTime))
                    Dim prekoracenje_col As New DataColumn("prekoracenje", GetType(String))
                    Dim vrijeme_prekoracenja_col As New DataColumn("vrijeme_prekoracenja", GetType(Integer))
                    Dim postpaid_col As New DataColumn("postpaid", GetType(Boolean))

                    info.Columns.Add(id_col)
                    info.Columns.Add(naziv_col)
                    info.Columns.Add(datum_col)
                    info.Columns.Add(prekoracenje_col)
                    info.Columns.Add(vrijeme_prekoracenja_col)
                    info.Columns.Add(postpaid_col)

                    ' Copies each sale item into a DataTable so the payment dialog can list it.
                    ' The overdraft flag becomes the text "DA" or "NE".
                    For i As Integer = 0 To response.Items.Count - 1
                        Dim red As DataRow = info.NewRow

                        red("id") = response.Items(i).ProductId
                        red("naziv") = response.Items(i).ProductName
                        red("datum") = response.Items(i).SaleDate
                        red("prekoracenje") = IIf(response.Items(i).IsOverdraft, "DA", "NE")
                        red("vrijeme_prekoracenja") = response.Items(i).OverdraftMinutes
                        red("postpaid") = response.Items(i).IsPostpaid

                        info.Rows.Add(red)

                    Next

                    Dim array_string() As String
                    ' The dialog returns comma-separated values that are used below as indexes
                    ' into response.Items.
                    array_string = Split(frm_gantner_naplata.find_naplata(info), ",")

                    ' Stops one before the last split element, so whatever follows the final comma
                    ' is never used as an index.
                    For i As Integer = 0 To UBound(array_string) - 1

                        ' Each postpaid item is ordered once, with quantity 1, against the article
                        ' mapped from its product id and the medium number.
                        If response.Items(array_string(i)).IsPostpaid Then
                            Narudzba(mod_Gantner.gantner_find_id_artikla(response.Items(array_string(i)).ProductId), False, 1, True, medij.MediumNumber, False)
                        End If

                        If response.Items(array_string(i)).OverdraftMinutes > 0 Then

                            Dim array_string_prek() As Object
                            ' The lookup returns "article@minutes". Element 0 is the article id
                            ' for overdraft charges and element 1 is the minutes per unit.
                            array_string_prek = Split(mod_Gantner.gantner_find_id_artikla_za_prekoracenje(response.Items(array_string(i)).ProductId), "@")

                            ' The quantity is an integer division. For example, 95 overdraft
                            ' minutes at 30 minutes per unit orders 3 units. No order is placed
                            ' when the article id is not positive.
                            If array_string_prek(0) > 0 Then
                                Narudzba(array_string_prek(0), False, (response.Items(array_string(i)).OverdraftMinutes \ array_string_prek(1)), True, medij.MediumNumber, True)
                            End If
                        End If
                    Next
                End If
            End If

        End If

    End Sub

#End Region

End Class
