''' <summary>
''' Shows active rooms or reservations in a modal grid and returns the chosen one as a one-row
''' table. FindIDRezervacije picks the grid's data source from the "Hotel" and "HotelskiProgram"
''' settings read with GetSetting, shows the form with ShowDialog, and then copies the selected row.
''' The Escape key, double-click and the select and cancel buttons only set mbCancel and close the
''' form, and FindIDRezervacije reads that flag once ShowDialog returns. The up and down buttons
''' scroll the grid by 14 rows.
''' </summary>
Public Class frmAktivneSobe_1024

    ''' <summary>
    ''' Set by each closing handler before Close and read after ShowDialog returns. True means an
    ''' empty table is returned, False means the selected row is copied.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' mTableGostiUSobi is used only when Hotel is "2" and HotelskiProgram is "1". A cancelled
    ''' dialog or a failed hotel query gives an empty DataTable, not Nothing.
    ''' </summary>
    Public Function FindIDRezervacije(Optional ByVal mTableGostiUSobi As DataTable = Nothing) As DataTable

        'Prikazuje formu sa aktivnim sobama, odnosno rezervacijama (gostima)
        'ako nema aktivnih soba/rezervacija vraca null
        'ako ima aktivnih soba prikazuje ih te vraca izabranu

        Dim dtSoba As DataTable = Nothing


        ' With Hotel "2", program "0" sorts H_AktivneSobe by name, "2" sorts it by IDSobe, and "1"
        ' shows the caller's table. Any other program value leaves the grid's data source
        ' unchanged.
        If GetSetting(myEXEname, "Param", "Hotel", "0") = "2" Then

            If GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "0" Then

                dgvAktivneSobe.DataSource = SelectResult("Select * from H_AktivneSobe order by NazivSobe")

            ElseIf GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "1" Then

                dgvAktivneSobe.DataSource = mTableGostiUSobi

            ElseIf GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "2" Then

                dgvAktivneSobe.DataSource = SelectResult("Select * from H_AktivneSobe order by IDSobe")

            End If

        ElseIf GetSetting(myEXEname, "Param", "Hotel", "0") = "1" Then


            Dim table_av As DataTable

            ' The query renames the view's columns to the eight names copied after the dialog. It
            ' fills IDSobe and IDTag with 0 and both dates with 1900-01-01, so every cell lookup
            ' finds its column.
            If GetSetting(myEXEname, "Param", "HotelskiProgram", "0") = "3" Then
                Try
                    table_av = Nothing

                    table_av = SelectResultHotel(" Select 0 as IDSobe,idrezervacije,naziv_sobe as NazivSobe,gost as ImeGosta, 0 as IDTag,isnull(IDGosta,0) as BrojGosta," & _
                    "'1900-01-01' as DatumDolaska,'1900-01-01' as DatumOdlaska from v_HOT_aktivne_rezervacije order by naziv_sobe")

                    dgvAktivneSobe.DataSource = table_av
                Catch ex As Exception
                    ' The form is not shown here, and the caller gets the same empty table as on
                    ' cancel.
                    moj_msgbox("GREŠKA PRI SPAJANJU NA BAZU PODATAKA HOTELA !", "GREŠKA", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return New DataTable
                End Try

            End If
        End If


        ' The Down key is sent before ShowDialog blocks, so it is handled once the dialog is
        ' active and moves the current row down by one.
        SendKeys.Send("{DOWN}")

        Try
            ' Any exception from ShowDialog is ignored, and the flag keeps whatever value it had.
            ShowDialog()
        Catch ex As Exception

        End Try

        If Not mbCancel Then
            ' Returns Nothing when the grid is empty or has no selection.
            If dgvAktivneSobe.Rows.Count = 0 OrElse dgvAktivneSobe.SelectedRows.Count = 0 Then Return dtSoba

            ' Each of the eight columns is filled from the selected grid cell of the same name.
            ' The grid must therefore have all eight columns, whichever source loaded it.
            Dim tableHotel As New DataTable
            Dim myDataColumnTemp As DataColumn
            Dim myDataRowTemp As DataRow


            myDataColumnTemp = New DataColumn("IDSobe", System.Type.GetType("System.Int64"))
            Dim myDataColumnTemp1 As New DataColumn("IDRezervacije", System.Type.GetType("System.Int64"))
            Dim myDataColumnTemp2 As New DataColumn("NazivSobe", System.Type.GetType("System.String"))
            Dim myDataColumnTemp3 As New DataColumn("ImeGosta", System.Type.GetType("System.String"))
            Dim myDataColumnTemp4 As New DataColumn("IDTag", System.Type.GetType("System.String"))
            Dim myDataColumnTemp5 As New DataColumn("BrojGosta", System.Type.GetType("System.Int64"))
            Dim myDataColumnTemp6 As New DataColumn("DatumDolaska", System.Type.GetType("System.DateTime"))
            Dim myDataColumnTemp7 As New DataColumn("DatumOdlaska", System.Type.GetType("System.DateTime"))
            tableHotel.Columns.Add(myDataColumnTemp)
            tableHotel.Columns.Add(myDataColumnTemp1)
            tableHotel.Columns.Add(myDataColumnTemp2)
            tableHotel.Columns.Add(myDataColumnTemp3)
            tableHotel.Columns.Add(myDataColumnTemp4)
            tableHotel.Columns.Add(myDataColumnTemp5)
            tableHotel.Columns.Add(myDataColumnTemp6)
            tableHotel.Columns.Add(myDataColumnTemp7)


            myDataRowTemp = tableHotel.NewRow()
            myDataRowTemp("IDSobe") = dgvAktivneSobe.SelectedRows(0).Cells("IDSobe").Value
            myDataRowTemp("IDRezervacije") = dgvAktivneSobe.SelectedRows(0).Cells("IDRezervacije").Value
            myDataRowTemp("NazivSobe") = dgvAktivneSobe.SelectedRows(0).Cells("NazivSobe").Value
            myDataRowTemp("ImeGosta") = dgvAktivneSobe.SelectedRows(0).Cells("ImeGosta").Value
            myDataRowTemp("IDTag") = dgvAktivneSobe.SelectedRows(0).Cells("IDTag").Value
            myDataRowTemp("BrojGosta") = dgvAktivneSobe.SelectedRows(0).Cells("BrojGosta").Value
            myDataRowTemp("DatumDolaska") = dgvAktivneSobe.SelectedRows(0).Cells("DatumDolaska").Value
            myDataRowTemp("DatumOdlaska") = dgvAktivneSobe.SelectedRows(0).Cells("DatumOdlaska").Value
            tableHotel.Rows.Add(myDataRowTemp)
            dtSoba = tableHotel
        Else
            ' A table with no columns and no rows, which the caller can tell apart from Nothing.
            dtSoba = New DataTable
        End If

        Close()

        Return dtSoba

    End Function

    Private Sub frmAktivneSobe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Escape counts as cancel.
        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the currently selected row.
    ''' </summary>
    Private Sub dgvAktivneSobe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAktivneSobe.DoubleClick
        'odabrano -> return table sa 1 redom
        mbCancel = False
        Close()

    End Sub

    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp

        If dgvAktivneSobe.RowCount = 0 Then Return

        ' Pages up by 14 rows: a first visible row of 20 becomes 6, and 10 becomes 0.
        If dgvAktivneSobe.FirstDisplayedScrollingRowIndex <= 14 Then
            dgvAktivneSobe.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvAktivneSobe.FirstDisplayedScrollingRowIndex -= 14
        End If

    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp

        If dgvAktivneSobe.RowCount = 0 Then Return
        ' With 30 rows, a first visible row of 10 moves to 24, while 20 stays put because 34 >=
        ' 30.
        If dgvAktivneSobe.FirstDisplayedScrollingRowIndex + 14 >= dgvAktivneSobe.Rows.Count Then Return

        dgvAktivneSobe.FirstDisplayedScrollingRowIndex += 14

    End Sub

    Private Sub btnOdaberi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdaberi.MouseUp

        ' For an empty grid, the message is painted by DoEvents and stays up for 1.5 seconds. The
        ' form then closes as a cancel.
        If dgvAktivneSobe.RowCount = 0 Then
            Poruka(My.Resources.NEMA_AKTIVNIH_SOBA)

            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(1500)
            mbCancel = True
            Close()
        Else
            mbCancel = False
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Cancel makes FindIDRezervacije return an empty table.
    ''' </summary>
    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp

        mbCancel = True
        Close()

    End Sub
End Class
