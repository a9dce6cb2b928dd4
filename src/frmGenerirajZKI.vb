''' <summary>
''' Lets the user pick receipts that have no JIR yet and write a newly computed ZKI onto each picked
''' one. btnPrikazi_Click fills dgv1 from MPRGlava or RacuniG, depending on rbZakljuceni.
''' btnGenerirajZKI_Click then walks the rows whose Odabir cell is checked, computes the ZKI with
''' modFiskal.ZKI and updates the same table that was shown. On load and whenever either radio
''' button changes, IsprazniGrid reloads the grid with a fixed RacuniG query. The user must
''' therefore press btnPrikazi again to see the list for the chosen table before generating.
''' </summary>
Public Class frmGenerirajZKI
    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs only when fiscalization is on and the grid has rows, and only after the user confirms.
    ''' Each checked row is updated by its own UPDATE on the form's shared connection and
    ''' transaction.
    ''' </summary>
    Private Sub btnGenerirajZKI_Click(sender As Object, e As EventArgs) Handles btnGenerirajZKI.Click
        ' When fiscalization is off, the handler always exits. The warning is shown only if
        ' NijePotrebnoFiskalizirati returns False.
        If myFiskalizirano = False Then
            If NijePotrebnoFiskalizirati() = False Then
                moj_msgbox(My.Resources.BLAGAJNA_NIJE_FISKALIZIRANA, My.Resources.GENERIRANJE_ZKI_a, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        End If
        If dgv1.RowCount = 0 Then Exit Sub
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.NAKNADNO_GENERIRANJE_ZKI_a, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        Dim mySQL As String = ""
        ' One command object serves every row. Only its text and parameters change inside the
        ' loop, and it runs in mTransaction.
        Dim mySQLCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim sZKI As String = ""
        Try
            ' Shows the busy indicator, and DoEvents lets it paint before the loop blocks the UI
            ' thread.
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            For i As Integer = 0 To (dgv1.RowCount - 1)
                If dgv1.Rows(i).Cells("Odabir").Value = True Then
                    ' The date and time cells are joined as text with a space between them, and VB
                    ' converts the result to Date using the current culture.
                    Dim dDatumRacuna As Date = dgv1.Rows(i).Cells("DatumRacuna").Value & " " & dgv1.Rows(i).Cells("Sat").Value
                    Dim lBrRacuna As Long = dgv1.Rows(i).Cells("BrRacuna").Value
                    Dim iMT As Integer = dgv1.Rows(i).Cells("MT").Value
                    Dim iKasa As Integer = dgv1.Rows(i).Cells("Kasa").Value
                    Dim dIznos As Decimal = dgv1.Rows(i).Cells("Iznos").Value
                    ' FiskMTOznaka maps the numeric MT from the row to the label passed to the ZKI
                    ' calculation, together with the number, register, amount and date-time.
                    sZKI = modFiskal.ZKI(dDatumRacuna, lBrRacuna, FiskMTOznaka(iMT), iKasa, dIznos)
                    ' A row whose ZKI comes back empty is left untouched, and no error is raised
                    ' for it.
                    If Not (sZKI = "") Then
                        ' The target table must match the one the grid was loaded from. If the
                        ' radio button was switched without pressing btnPrikazi, the grid holds
                        ' RacuniG rows while the IDs would go to MPRGlava.
                        If (rbZakljuceni.Checked = True) Then
                            mySQL = "UPDATE MPRGlava SET ZKI = @ZKI where ID = @ID"
                            mySQLCommand.CommandText = mySQL
                            ' Clearing is needed because the command is reused. Without it, the
                            ' second row would add a duplicate @ZKI and the statement would fail.
                            mySQLCommand.Parameters.Clear()
                            mySQLCommand.Parameters.AddWithValue("@ZKI", sZKI)
                            mySQLCommand.Parameters.AddWithValue("@ID", dgv1.Rows(i).Cells("ID").Value)
                            mySQLCommand.ExecuteNonQuery()
                        Else
                            mySQL = "UPDATE RacuniG SET ZKI = @ZKI where ID = @ID"
                            mySQLCommand.CommandText = mySQL
                            mySQLCommand.Parameters.Clear()
                            mySQLCommand.Parameters.AddWithValue("@ZKI", sZKI)
                            mySQLCommand.Parameters.AddWithValue("@ID", dgv1.Rows(i).Cells("ID").Value)
                            mySQLCommand.ExecuteNonQuery()
                        End If
                    End If
                End If
            Next i
            poruka_radim(True, "", "")
            ' Reloads the list, so updated rows drop out through the JIR and ZKI filters only if
            ' their values now fail them.
            btnPrikazi_Click(sender, e)
            moj_msgbox(My.Resources.NAKNADNO_GENERIRANJE_ZKI_a_USP, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_NAKNADNOM_GENERIRAN & vbCrLf & vbCrLf & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    Private Sub frmGenerirajZKI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaults the range to the whole current month, for example day 1 to day 30 in a 30-day
        ' month.
        dtpOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, 1)
        dtpDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.DaysInMonth(Date.Now.Year, Date.Now.Month))
        IsprazniGrid()
    End Sub
    ''' <summary>
    ''' Loads RacuniG receipts for this register whose payment kind has Vrsta=100, with an empty JIR
    ''' and a ZKI other than '$', within the picked dates. The result replaces the grid's data
    ''' source.
    ''' </summary>
    Private Sub IsprazniGrid()
        Dim mySQL As String = ""
        Dim myDT As DataTable = Nothing
        ' MT and register number come from the stored settings under myEXEname/Param and default
        ' to "0". SUM gives one total per receipt across its joined payment rows.
        mySQL = " Select RacuniG.ID, " & _
                "RacuniG.DatumRacuna, " & _
                "RacuniG.Sat, " & _
                "RacuniG.BrRacuna, " & _
                "RacuniG.MT, " & _
                "RacuniG.Kasa, " & _
                "SUM(RacuniP.Iznos) as Iznos, " & _
                "RacuniG.ZKI, " & _
                "RacuniG.JIR, " & _
                "RacuniG.ParagonBrRacun " & _
                "from RacuniG " & _
                "inner join RacuniP on RacuniG.ID = RacuniP.ID " & _
                "inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID " & _
                "where RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa = " & _
                GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI <> '$' and VrstePlacanja.Vrsta=100 and RacuniG.Datum between '" & _
                Format(dtpOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & _
                "' group by RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun order by RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna"
        myDT = SelectResult(mySQL, False, Nothing)
        dgv1.DataSource = myDT
        dgv1.ClearSelection()
    End Sub
    ''' <summary>
    ''' Builds a payment-kind filter and then queries either MPRGlava/MPRPlacanja or RacuniG/RacuniP
    ''' with the same columns, so the generate step can read identical cell names.
    ''' </summary>
    Private Sub btnPrikazi_Click(sender As Object, e As EventArgs) Handles btnPrikazi.Click
        Dim mySQL As String = ""
        Dim myDT As DataTable = Nothing
        Try
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            Dim strVrstePlacanja As String = ""
            Dim tempDT As DataTable = Nothing
            ' Payment kinds marked SlanjeUPU=1 decide which IDs are included. When there are none,
            ' a fixed exclusion on Vrsta is used instead.
            tempDT = SelectResult("Select ID from VrstePlacanja where SlanjeUPU=1 order by ID", False, Nothing)
            If tempDT.Rows.Count > 0 Then
                For i As Integer = 0 To (tempDT.Rows.Count - 1)
                    ' Every branch leaves an opening parenthesis and a trailing "or" or "and (".
                    ' The query text later closes it with "Vrsta=0 or Vrsta=1)". For a single ID 5
                    ' the text is " (VrstePlacanja.ID = 5 or ".
                    If tempDT.Rows.Count = 1 Then
                        strVrstePlacanja = " (VrstePlacanja.ID = " & tempDT.Rows(i)("ID") & " or "
                        Exit For
                    End If
                    ' For IDs 3, 7 and 9 the loop builds " (VrstePlacanja.ID = 3 or
                    ' VrstePlacanja.ID = 7 or VrstePlacanja.ID = 9 or ".
                    If (i = 0) Then
                        strVrstePlacanja = " (VrstePlacanja.ID = " & tempDT.Rows(i)("ID")
                    ElseIf i = tempDT.Rows.Count - 1 Then
                        strVrstePlacanja = strVrstePlacanja & " or VrstePlacanja.ID = " & tempDT.Rows(i)("ID") & " or "
                    Else
                        strVrstePlacanja = strVrstePlacanja & " or VrstePlacanja.ID = " & tempDT.Rows(i)("ID")
                    End If
                Next i
            Else
                ' Opens the second group with "and (", so the appended Vrsta=0/Vrsta=1 test is
                ' combined with these exclusions.
                strVrstePlacanja = " (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5) and ("
            End If
            ' rbZakljuceni selects the MPRGlava tables. Otherwise RacuniG is used, matching the
            ' table choice in the UPDATE step.
            If rbZakljuceni.Checked = True Then
                mySQL = " Select MPRGlava.ID, " & _
                "MPRGlava.DatumRacuna, " & _
                "MPRGlava.Sat, " & _
                "MPRGlava.BrRacuna, " & _
                "MPRGlava.MT, " & _
                "MPRGlava.Kasa, " & _
                "SUM(MPRPlacanja.Iznos) as Iznos, " & _
                "MPRGlava.ZKI, " & _
                "MPRGlava.JIR, " & _
                "MPRGlava.ParagonBrRacun " & _
                "from MPRGlava " & _
                "inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID " & _
                "inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID " & _
                "where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa = " & _
                GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '$' and" & strVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) and MPRGlava.Datum between '" & _
                Format(dtpOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & _
                "' group by MPRGlava.ID, MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna, MPRGlava.MT, MPRGlava.Kasa, MPRGlava.ZKI, MPRGlava.JIR, MPRGlava.ParagonBrRacun order by MPRGlava.DatumRacuna, MPRGlava.Sat, MPRGlava.BrRacuna"
            Else
                mySQL = " Select RacuniG.ID, " & _
                "RacuniG.DatumRacuna, " & _
                "RacuniG.Sat, " & _
                "RacuniG.BrRacuna, " & _
                "RacuniG.MT, " & _
                "RacuniG.Kasa, " & _
                "SUM(RacuniP.Iznos) as Iznos, " & _
                "RacuniG.ZKI, " & _
                "RacuniG.JIR, " & _
                "RacuniG.ParagonBrRacun " & _
                "from RacuniG " & _
                "inner join RacuniP on RacuniG.ID = RacuniP.ID " & _
                "inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID " & _
                "where RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa = " & _
                GetSetting(myEXEname, "Param", "BrKase", "0") & " and RacuniG.JIR = '' and RacuniG.ZKI <> '$' and " & strVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1) and RacuniG.Datum between '" & _
                Format(dtpOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDo.Value, "yyyy-MM-dd 23:59:59") & _
                "' group by RacuniG.ID, RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna, RacuniG.MT, RacuniG.Kasa, RacuniG.ZKI, RacuniG.JIR, RacuniG.ParagonBrRacun order by RacuniG.DatumRacuna, RacuniG.Sat, RacuniG.BrRacuna"
            End If
            myDT = SelectResult(mySQL, False, Nothing)
            dgv1.DataSource = myDT
            dgv1.ClearSelection()
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_RAČUNA & vbCrLf & vbCrLf & ex.Message, My.Resources.NAKNADNO_GENERIRANJE_ZKI_a, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Pages up by 17 rows. From row 40 the view moves to 23, and from any row up to 17 it snaps to
    ''' 0.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If dgv1.RowCount = 0 Then Exit Sub
        If dgv1.FirstDisplayedScrollingRowIndex <= 17 Then
            dgv1.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv1.FirstDisplayedScrollingRowIndex = dgv1.FirstDisplayedScrollingRowIndex - 17
        End If
    End Sub
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If dgv1.RowCount = 0 Then Exit Sub
        ' Does nothing when a full page step would pass the end. With 50 rows, row 30 moves to 47,
        ' but from row 40 there is no move.
        If dgv1.FirstDisplayedScrollingRowIndex + 17 >= dgv1.Rows.Count Then Exit Sub
        dgv1.FirstDisplayedScrollingRowIndex = dgv1.FirstDisplayedScrollingRowIndex + 17
    End Sub
    ''' <summary>
    ''' Sets Odabir on every row. The matching handler below clears them all the same way.
    ''' </summary>
    Private Sub btnOznaciSve_Click(sender As Object, e As EventArgs) Handles btnOznaciSve.Click
        If dgv1.RowCount = 0 Then Exit Sub
        poruka_radim(False, "", "")
        My.Application.DoEvents()
        For i As Integer = 0 To (dgv1.RowCount - 1)
            dgv1.Rows(i).Cells("Odabir").Value = True
        Next i
        poruka_radim(True, "", "")
    End Sub
    Private Sub btnOdznaciSve_Click(sender As Object, e As EventArgs) Handles btnOdznaciSve.Click
        If dgv1.RowCount = 0 Then Exit Sub
        poruka_radim(False, "", "")
        My.Application.DoEvents()
        For i As Integer = 0 To (dgv1.RowCount - 1)
            dgv1.Rows(i).Cells("Odabir").Value = False
        Next i
        poruka_radim(True, "", "")
    End Sub
    Private Sub dgv1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellContentClick
    End Sub
    ''' <summary>
    ''' Toggles Odabir only on the lowest-index selected row, so one click flips one receipt even if
    ''' several rows are selected.
    ''' </summary>
    Private Sub dgv1_Click(sender As Object, e As EventArgs) Handles dgv1.Click
        If dgv1.RowCount = 0 Then Exit Sub
        For i As Integer = 0 To (dgv1.RowCount - 1)
            If dgv1.Rows(i).Selected = True Then
                If dgv1.Rows(i).Cells("Odabir").Value = True Then
                    dgv1.Rows(i).Cells("Odabir").Value = False
                Else
                    dgv1.Rows(i).Cells("Odabir").Value = True
                End If
                Exit For
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Both radio handlers reload the default RacuniG list rather than the query for the newly
    ''' chosen table.
    ''' </summary>
    Private Sub rbNezakljuceni_CheckedChanged(sender As Object, e As EventArgs) Handles rbNezakljuceni.CheckedChanged
        IsprazniGrid()
    End Sub
    Private Sub rbZakljuceni_CheckedChanged(sender As Object, e As EventArgs) Handles rbZakljuceni.CheckedChanged
        IsprazniGrid()
    End Sub
End Class
