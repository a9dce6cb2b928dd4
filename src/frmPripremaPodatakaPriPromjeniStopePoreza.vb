' Prepares pending VAT rate changes for articles: the user filters articles, checks rows and
' stores a chosen rate plus a start date in each article's NoviPorez and NoviPorezVrijediOd
' columns. The upper grid lists articles and is refilled by UcitajArtikle or the filter box, after
' which Grid marks rows that already carry a pending rate. The lower grid, filled by
' UcitajPromjene, lists articles pending for the rate selected in cboPorez. The delete actions
' return articles to the unset pair of -1 and '1900-01-01'. The delete actions and the save then
' reload both grids so they match the database. The shared myConnection and mTransaction, which
' are not declared in this class, carry all database writes.
Imports System.Data.SqlClient
Public Class frmPripremaPodatakaPriPromjeniStopePoreza


    Private Sub frmPripremaPodatakaPriPromjeniStopePoreza_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F5 clears the filter, which raises TextChanged and reruns the filter query with an empty
        ' pattern; F8 does the same as the all-articles button.
        If e.KeyCode = Keys.F5 Then
            txtFilter.Clear()
            txtFilter.SelectAll()
            txtFilter.Focus()
        ElseIf e.KeyCode = Keys.F8 Then
            cboOdjeli.SelectedValue = -1
            UcitajArtikle(True)
        End If
    End Sub

    Private Sub frmPripremaPodatakaPriPromjeniStopePoreza_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Setting DataSource and SelectedIndex on cboPorez can raise SelectedValueChanged, so
        ' UcitajPromjene may run here before any user action.
        cboPorez.DataSource = modPCKasa.SelectResult("Select ID,Naziv from PoreziPDV order by ID", False, Nothing)
        cboPorez.DisplayMember = "Naziv"
        cboPorez.ValueMember = "ID"
        cboPorez.SelectedIndex = 0
        UcitajOdjele()

    End Sub

    Private Sub UcitajOdjele()

        ' The first SELECT adds a -1 row labelled as all departments, and UNION collapses its
        ' repeats to one row; with an empty Odjeli table both halves return nothing, so the combo
        ' stays empty and the message below is shown.
        cboOdjeli.DataSource = modPCKasa.SelectResult("Select -1 as ID, '_SVI ODJELI' AS Naziv from Odjeli union Select ID, Naziv from Odjeli order by ID", False, Nothing)
        cboOdjeli.DisplayMember = "Naziv"
        cboOdjeli.ValueMember = "ID"
        If cboOdjeli.Items.Count > 0 Then
            cboOdjeli.SelectedIndex = 0
        Else
            moj_msgbox(My.Resources.UNESITE_ODJELE1, My.Resources.PRIPREMA_PRI_PROMJENI_STOPE_PO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
        End If

    End Sub


    ''' <summary>
    ''' Rebinds the article grid; when mSviArtikli is True or the department is -1 the same
    ''' unfiltered query is used, otherwise only that department's articles are loaded; rows with
    ''' Vrsta 2 are always excluded here.
    ''' </summary>
    Private Sub UcitajArtikle(Optional ByVal mSviArtikli As Boolean = False)

        Try
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            ' The current cell is cleared before and after rebinding so no row is left highlighted
            ' over the new data.
            dgvArtikli.CurrentCell = Nothing

            If Not mSviArtikli Then
                If cboOdjeli.SelectedValue = -1 Then
                    ' The left join on the main EAN keeps articles that have no main barcode,
                    ' showing an empty EAN for them.
                    dgvArtikli.DataSource = SelectResult(" Select Artikli.ID as IDArtikla, Artikli.Naziv, X.EAN, Artikli.NoviPorez from Artikli " & _
                                                         "left join (Select EAN.IDArtikla, EAN.EAN from EAN where GlavniEAN=1)X on X.IDArtikla = Artikli.ID " & _
                                                         "where Artikli.Vrsta <> 2 " & _
                                                         "order by Artikli.Naziv", False, Nothing)
                Else
                    dgvArtikli.DataSource = SelectResult(" Select Artikli.ID as IDArtikla, Artikli.Naziv, X.EAN, Artikli.NoviPorez from Artikli " & _
                                                    "left join (Select EAN.IDArtikla, EAN.EAN from EAN where GlavniEAN=1)X on X.IDArtikla = Artikli.ID " & _
                                                    "where Artikli.Odjel = " & cboOdjeli.SelectedValue & " and Artikli.Vrsta <> 2" & _
                                                    " order by Artikli.Naziv", False, Nothing)
                End If
            Else
                dgvArtikli.DataSource = SelectResult(" Select Artikli.ID as IDArtikla, Artikli.Naziv, X.EAN, Artikli.NoviPorez from Artikli " & _
                                             "left join (Select EAN.IDArtikla, EAN.EAN from EAN where GlavniEAN=1)X on X.IDArtikla = Artikli.ID " & _
                                             "where Artikli.Vrsta <> 2 " & _
                                             "order by Artikli.Naziv", False, Nothing)

            End If

            ' Must run after each rebind, because the Status checkbox and row colours are not part
            ' of the query result.
            Grid()

            dgvArtikli.CurrentCell = Nothing
            poruka_radim(True, "", "")

        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(ex.Message, My.Resources.PRIPREMA_PRI_PROMJENI_STOPE_PO, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Derives the Status column and row colour from NoviPorez: -1 means no pending rate, so Status
    ''' is False; any other value sets Status True and paints the row green with white text.
    ''' </summary>
    Private Sub Grid()
        Dim i As Integer

        ' Returns early when the grid has no rows.
        If dgvArtikli.RowCount = 0 Then Exit Sub

        'oboji cijeli grid

        For i = 0 To dgvArtikli.RowCount - 1
            ' Rows with -1 keep their default colour; the rebind before this call creates fresh
            ' rows, so an earlier green row that has since been reset shows unpainted.
            If dgvArtikli.Rows(i).Cells("NoviPorez").Value = -1 Then
                dgvArtikli.Rows(i).Cells("Status").Value = False
            Else
                dgvArtikli.Rows(i).Cells("Status").Value = True
                dgvArtikli.Rows(i).DefaultCellStyle.BackColor = Color.Green
                dgvArtikli.Rows(i).DefaultCellStyle.ForeColor = Color.White
            End If
        Next i
        My.Application.DoEvents()
    End Sub

    Private Sub btnOdustani_Click(sender As Object, e As EventArgs) Handles btnOdustani.Click
        ' Shows frmOstaleFunkcije before closing this form.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnSviArtikli_Click(sender As Object, e As EventArgs) Handles btnSviArtikli.Click
        cboOdjeli.SelectedValue = -1
        UcitajArtikle(True)
    End Sub

    ''' <summary>
    ''' Filters on each keystroke by name or by main EAN, ignoring the department combo and the
    ''' Vrsta filter; single quotes are doubled so a typed apostrophe stays inside the SQL string
    ''' literal.
    ''' </summary>
    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged

        Try
            If rbPoNazivu.Checked Then
                dgvArtikli.DataSource = SelectResult(" Select Artikli.ID as IDArtikla, Artikli.Naziv, X.EAN, Artikli.NoviPorez from Artikli " & _
                                             "left join (Select EAN.IDArtikla, EAN.EAN from EAN where GlavniEAN=1)X on X.IDArtikla = Artikli.ID " & _
                                             "where Artikli.Naziv like '%" & txtFilter.Text.Replace("'", "''") & "%' order by Artikli.Naziv", False, Nothing)
            Else
                ' With an empty filter in EAN mode the pattern is '%%', and articles with no main
                ' EAN still drop out, because LIKE on a NULL EAN is never true.
                dgvArtikli.DataSource = SelectResult(" Select Artikli.ID as IDArtikla, Artikli.Naziv, X.EAN, Artikli.NoviPorez from Artikli " & _
                                             "left join (Select EAN.IDArtikla, EAN.EAN from EAN where GlavniEAN=1)X on X.IDArtikla = Artikli.ID " & _
                                             "where X.EAN like '%" & txtFilter.Text.Replace("'", "''") & "%' order by Artikli.Naziv", False, Nothing)
            End If

            Grid()

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRETRAŽIVANJU_ARTIK & vbCrLf & vbCrLf & ex.Message, My.Resources.DEFINIRANJE_ARTIKALA_I_IDENTIF, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the Odabir box on every loaded row, and the button below unchecks all of them; only
    ''' rows checked this way or by clicking are written when the rate is saved.
    ''' </summary>
    Private Sub btnOznaciSve_Click(sender As Object, e As EventArgs) Handles btnOznaciSve.Click
        Dim i As Integer

        If dgvArtikli.RowCount = 0 Then Exit Sub

        poruka_radim(False, "", "")
        My.Application.DoEvents()

        For i = 0 To dgvArtikli.RowCount - 1
            dgvArtikli.Rows(i).Cells("Odabir").Value = True
        Next i

        poruka_radim(True, "", "")
    End Sub

    Private Sub btnOdznaciSve_Click(sender As Object, e As EventArgs) Handles btnOdznaciSve.Click
        Dim i As Integer

        If dgvArtikli.RowCount = 0 Then Exit Sub

        poruka_radim(False, "", "")
        My.Application.DoEvents()

        For i = 0 To dgvArtikli.RowCount - 1
            dgvArtikli.Rows(i).Cells("Odabir").Value = False
        Next i

        poruka_radim(True, "", "")

    End Sub

    Private Sub dgvArtikli_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvArtikli.CellContentClick

    End Sub

    ''' <summary>
    ''' Saves the selected rate and start date for each checked article inside a single transaction,
    ''' so either every checked row is updated or, on any error, none are.
    ''' </summary>
    Private Sub btnPrebaci_Click(sender As Object, e As EventArgs) Handles btnPrebaci.Click
        Dim sqlString As String
        Dim sqlCommand As SqlCommand

        Dim ID As Int64
        Dim stavka As Integer

        If dgvArtikli.Rows.Count = 0 Then
            Exit Sub
        End If


        ' The confirmation shows the rate name and the chosen start date; answering No leaves the
        ' database untouched.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0 & vbCrLf & vbCrLf & My.Resources.NOVI_POREZ & cboPorez.Text & vbCrLf & vbCrLf & My.Resources.NOVI_POREZ_VRIJEDI_OD & dtpVrijediOd.Value, My.Resources.PRIPREMA_PODATAKA_KOD_PROMJENE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        ID = 0
        sqlString = ""

        ' The command is created first and then given the transaction begun on the next line,
        ' because ExecuteNonQuery on a connection with an open transaction needs the command
        ' enlisted in it.
        sqlCommand = New SqlCommand("", myConnection, mTransaction)

        mTransaction = myConnection.BeginTransaction
        sqlCommand.Transaction = mTransaction

        Try

            poruka_radim(False, "", "")
            My.Application.DoEvents()

            For stavka = 0 To dgvArtikli.Rows.Count - 1

                If dgvArtikli.Rows(stavka).Cells("Odabir").Value = True Then

                    ' The start date keeps only the day: a picked value at 14:30 is written as
                    ' that day at 00:00:00.
                    sqlString = " UPDATE Artikli SET NoviPorez = " & cboPorez.SelectedValue & "," & _
                            " NoviPorezVrijediOd = '" & Format(dtpVrijediOd.Value, "yyyy-MM-dd 00:00:00") & "'" & _
                            " where ID=" & dgvArtikli.Rows(stavka).Cells("IDArtikla").Value

                    ' ID holds the article currently being written, so the error message below
                    ' names the row that failed.
                    ID = dgvArtikli.Rows(stavka).Cells("IDArtikla").Value

                    sqlCommand.CommandText = sqlString
                    sqlCommand.ExecuteNonQuery()

                End If

            Next stavka

            ' After the commit mTransaction is set back to Nothing, because it is shared with the
            ' rest of the program.
            mTransaction.Commit()
            mTransaction = Nothing

            poruka_radim(True, "", "")
            ' Both grids are reloaded after the commit so the lower list and the green marking
            ' show the stored data.
            UcitajPromjene()
            UcitajArtikle(False)
            moj_msgbox(My.Resources.PODACI_USPJEŠNO_SPREMLJENI, My.Resources.PRIPREMA_PODATAKA_KOD_PROMJENE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            poruka_radim(True, "", "")
            ' Rollback errors are ignored so the original failure is the one reported, and
            ' mTransaction is cleared either way.
            If mTransaction IsNot Nothing Then
                Try
                    mTransaction.Rollback()
                Catch
                End Try
                mTransaction = Nothing
            End If
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_PODATAKA_2 & ID & " !" & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIPREMA_PODATAKA_KOD_PROMJENE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>
    ''' Lists articles whose pending rate equals the rate now selected in cboPorez; the inner join
    ''' drops articles whose NoviPorez has no PoreziPDV row, so reset articles with -1 never appear.
    ''' Errors are not reported, only the second poruka_radim call is made.
    ''' </summary>
    Private Sub UcitajPromjene()

        Try
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            dgvNoviPorez.DataSource = SelectResult("Select Artikli.ID as IDArtikla1, Artikli.Naziv as Naziv1, X.EAN as EAN1, PoreziPDV.Stopa as PDVStopa1, Artikli.NoviPorezVrijediOd as NoviPorezVrijediOd1 from Artikli" & _
                                                       " inner join PoreziPDV on Artikli.NoviPorez = PoreziPDV.ID" & _
                                                        " left join (Select EAN.IDArtikla, EAN.EAN from EAN where GlavniEAN=1)X on X.IDArtikla = Artikli.ID" & _
                                                       " where Artikli.NoviPorez = " & cboPorez.SelectedValue & " order by Artikli.Naziv", False, Nothing)
            dgvNoviPorez.CurrentCell = Nothing
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
        End Try

    End Sub

    Private Sub cboPorez_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPorez.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reloads the lower grid whenever the chosen rate changes, so it always shows the pending
    ''' articles for that rate.
    ''' </summary>
    Private Sub cboPorez_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPorez.SelectedValueChanged
        UcitajPromjene()
    End Sub

    Private Sub dgvNoviPorez_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvNoviPorez.CellContentClick

    End Sub

    ''' <summary>
    ''' The Delete key resets the pending rate of the first selected row in the lower grid, after
    ''' confirming that at least one row is selected.
    ''' </summary>
    Private Sub dgvNoviPorez_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvNoviPorez.KeyDown
        Dim sqlString As String
        Dim sqlCommand As SqlCommand
        Dim i As Integer
        Dim bOK As Boolean

        If dgvNoviPorez.Rows.Count = 0 Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Delete Then

            bOK = False

            ' Stops at the first selected row; if none is selected the key does nothing.
            For i = 0 To dgvNoviPorez.Rows.Count - 1
                If dgvNoviPorez.Rows(i).Selected = True Then
                    bOK = True
                    Exit For
                End If
            Next i

            If bOK = False Then Exit Sub

            If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.BRISANJE_ARTIKLA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = MsgBoxResult.No Then Exit Sub

            sqlString = ""
            sqlCommand = New SqlCommand("", myConnection, mTransaction)

            Try

                ' Writing -1 and '1900-01-01' returns the article to the unset state, which Grid
                ' shows as unmarked and UcitajPromjene leaves out.
                sqlString = " Update Artikli SET NoviPorez = -1, NoviPorezVrijediOd = '1900-01-01' where ID = " & dgvNoviPorez.SelectedRows(0).Cells("IDArtikla1").Value
                sqlCommand.CommandText = sqlString
                sqlCommand.ExecuteNonQuery()

                ' Both grids are reloaded so the article leaves the lower list and loses its green
                ' colour above.
                UcitajPromjene()
                UcitajArtikle(False)
                moj_msgbox(My.Resources.PODACI_USPJEŠNO_OBRISANI, My.Resources.PRIPREMA_PODATAKA_KOD_PROMJENE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_ARTIKLA_ID & dgvNoviPorez.SelectedRows(0).Cells("IDArtikla1").Value & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIPREMA_PODATAKA_PRI_PROMJENI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try


        End If
    End Sub


    ''' <summary>
    ''' Flips the Odabir checkbox of the first selected row, so a click anywhere on a row checks or
    ''' unchecks it.
    ''' </summary>
    Private Sub dgvArtikli_Click(sender As Object, e As EventArgs) Handles dgvArtikli.Click
        Dim i As Integer

        If dgvArtikli.RowCount = 0 Then Exit Sub
        'Selektiranje value, false/true postavi on klik the reda (fullrowselect)

        For i = 0 To dgvArtikli.RowCount - 1
            If dgvArtikli.Rows(i).Selected = True Then
                If dgvArtikli.Rows(i).Cells("Odabir").Value = True Then
                    dgvArtikli.Rows(i).Cells("Odabir").Value = False
                Else
                    dgvArtikli.Rows(i).Cells("Odabir").Value = True
                End If
                Exit For
            End If

        Next i

    End Sub

    Private Sub btnPrikazi_Click(sender As Object, e As EventArgs) Handles btnPrikazi.Click
        UcitajArtikle(False)
    End Sub

    ''' <summary>
    ''' Resets every article shown in the lower grid, that is all articles pending for the currently
    ''' chosen rate as of the last reload.
    ''' </summary>
    Private Sub btnBrisiSve_Click(sender As Object, e As EventArgs) Handles btnBrisiSve.Click
        Dim sqlString As String
        Dim sqlCommand As SqlCommand
        Dim i As Integer

        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.BRISANJE_SVIH_ARTIKALA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = MsgBoxResult.No Then Exit Sub

        sqlString = ""
        sqlCommand = New SqlCommand("", myConnection, mTransaction)

        Try

            ' Each row is updated by its own statement, and the loop stops at the first failure
            ' and goes to the error message.
            For i = 0 To dgvNoviPorez.Rows.Count - 1

                sqlString = " Update Artikli SET NoviPorez = -1, NoviPorezVrijediOd = '1900-01-01' where ID = " & dgvNoviPorez.Rows(i).Cells("IDArtikla1").Value
                sqlCommand.CommandText = sqlString
                sqlCommand.ExecuteNonQuery()

            Next i

            UcitajPromjene()
            UcitajArtikle(False)
            moj_msgbox(My.Resources.PODACI_USPJEŠNO_OBRISANI, My.Resources.PRIPREMA_PODATAKA_KOD_PROMJENE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_SVIH_ARTIK & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIPREMA_PODATAKA_PRI_PROMJENI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Resets only the first selected row of the lower grid; if no row is selected, SelectedRows(0)
    ''' raises and the error message is shown instead.
    ''' </summary>
    Private Sub btnBrisiArtikl_Click(sender As Object, e As EventArgs) Handles btnBrisiArtikl.Click
        Dim sqlString As String
        Dim sqlCommand As SqlCommand

        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.BRISANJE_ARTIKLA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3) = MsgBoxResult.No Then Exit Sub

        sqlString = ""
        sqlCommand = New SqlCommand("", myConnection, mTransaction)

        Try

            sqlString = " Update Artikli SET NoviPorez = -1, NoviPorezVrijediOd = '1900-01-01' where ID = " & dgvNoviPorez.SelectedRows(0).Cells("IDArtikla1").Value
            sqlCommand.CommandText = sqlString
            sqlCommand.ExecuteNonQuery()

            UcitajPromjene()
            UcitajArtikle(False)
            moj_msgbox(My.Resources.PODACI_USPJEŠNO_OBRISANI, My.Resources.PRIPREMA_PODATAKA_KOD_PROMJENE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_ARTIKLA & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIPREMA_PODATAKA_PRI_PROMJENI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub btnIspis_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Asks for a date through frmKolicina.NumDatum and converts it with IzrDatum, then sets the
    ''' picker to that day with the time at 00:00:00.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim sDatum As String = ""
        sDatum = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0D, False, False)
        dtpVrijediOd.Value = CDate(Format(IzrDatum(sDatum), "dd.MM.yyyy 00:00:00"))
    End Sub

    ''' <summary>
    ''' Pages down by 19 rows, but only if the new first row would still exist: with 60 rows, first
    ''' row 30 moves to 49, while first row 45 would give 64 and stays put.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If dgvArtikli.RowCount = 0 Then Exit Sub
        If (dgvArtikli.FirstDisplayedScrollingRowIndex + 19) >= dgvArtikli.Rows.Count Then Exit Sub
        dgvArtikli.FirstDisplayedScrollingRowIndex = dgvArtikli.FirstDisplayedScrollingRowIndex + 19
    End Sub

    ''' <summary>
    ''' Pages up by 19 rows and stops at the top: first row 12 goes to 0, first row 40 goes to 21.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If dgvArtikli.RowCount = 0 Then Exit Sub
        If dgvArtikli.FirstDisplayedScrollingRowIndex <= 19 Then
            dgvArtikli.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvArtikli.FirstDisplayedScrollingRowIndex = dgvArtikli.FirstDisplayedScrollingRowIndex - 19
        End If
    End Sub

End Class
