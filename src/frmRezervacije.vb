' Manages reservations for the dates selected in the calendar `cal`, optionally limited to one
' table whose number is passed in through the form's Tag. `Prikaz` fills the grid from the
' `Rezervacije` table. Clicking a row copies that reservation into the editor controls, and
' `Briši` resets them. Saving, deleting and closing a reservation all run on the shared
' `myConnection` and `mTransaction`, and each then refreshes the grid and clears the editor.
' `nudID` holds the selected reservation: 0 means the next save inserts a new row, and any other
' value means it updates that row.
Imports System.Data.SqlClient
Public Class frmRezervacije

    ''' <summary>
    ''' Holds -1 when the form shows every table; otherwise it holds the table number, which filters
    ''' the grid and is written into `Stol` on insert.
    ''' </summary>
    Dim moj_stol As Integer = -1

    Private Sub frmRezervacije_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Me.Tag.ToString = "" Then
            btnSviStolovi.Visible = False
            lblNazivStola.Visible = False
        Else
            btnSviStolovi.Visible = True
            lblNazivStola.Visible = True
            lblNazivStola.Text = "STOL : " & Me.Tag.ToString
        End If

        ' `moj_stol` must be set before `Prikaz` runs below, because `Prikaz` uses it to pick its
        ' query.
        If Me.Tag.ToString = "" Then
            moj_stol = -1
        Else
            moj_stol = CInt(Me.Tag.ToString)
        End If

        Rezolucija()
        Prikaz()
        DataGridView1.ClearSelection()
        Briši()
    End Sub


    Private Sub btnTermin_Click(sender As Object, e As EventArgs) Handles btnTermin.Click
        ' The date comes from the first day selected in the calendar, and the time part is
        ' whatever `IzrSat` returns for the value from `frmKolicina.Num`.
        dtpTermin.Value = CDate(cal.SelectionStart.Date & " " & IzrSat(frmKolicina.Num(False, "Termin", False, 0D, False, False, False, -1L, -1D, False)))
    End Sub

    Sub Rezolucija()
        ' The window is only resized and centred on the primary screen's working area when
        ' `RezolucijaW` equals 1366; otherwise the designer size stays.
        If RezolucijaW = 1366 Then
            Me.Width = 1366
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        End If
    End Sub

    Sub Prikaz(Optional ID As Integer = 0)
        Try

            Dim SqlText As String = ""

            ' Both queries show only rows with `Zavrseno=0`. The range runs from midnight of the
            ' first selected day to 23:59:59 of the last, so a single selected day covers that
            ' whole day. With one table, `Stol` is also filtered and its number is put in front of
            ' `Naziv`.
            If moj_stol = -1 Then
                SqlText = "Select ID,Datum,Naziv+' ('+Napomena+')' as Naziv,Napomena,Stranka from Rezervacije where datum between '" & Format(cal.SelectionStart, "yyyy-MM-dd") & "' and '" & Format(cal.SelectionEnd, "yyyy-MM-dd 23:59:59") & "' and Zavrseno=0 " & IIf(moj_stol = -1, "", " and Stol=" & moj_stol) & " ORDER BY DATUM"

            Else
                SqlText = "Select ID,Datum,' (' + convert(varchar,stol) + ')' + Naziv + ' (' + Napomena + ')' as Naziv,Napomena,Stranka from Rezervacije where datum between '" & Format(cal.SelectionStart, "yyyy-MM-dd") & "' and '" & Format(cal.SelectionEnd, "yyyy-MM-dd 23:59:59") & "' and Zavrseno=0 " & IIf(moj_stol = -1, "", " and Stol=" & moj_stol) & " ORDER BY DATUM"
            End If

            DataGridView1.DataSource = SelectResult(SqlText, False, Nothing)
            ' SelectResult gives Nothing instead of raising when the query fails.
            If IsNothing(DataGridView1.DataSource) Then Throw New Exception(My.Resources.GREŠKA_PRI_PRIKAZU)

            ' Passing the ID of a row that was just saved re-selects that row and scrolls it to
            ' the top. If the row no longer matches the filter, as after a delete or after it is
            ' closed, the loop finds nothing and nothing stays selected.
            If ID > 0 Then
                DataGridView1.ClearSelection()

                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(i).Cells("ID").Value = ID Then
                        DataGridView1.Rows(i).Selected = True
                        DataGridView1.FirstDisplayedScrollingRowIndex = i
                        Exit For
                    End If
                Next
            Else
                DataGridView1.ClearSelection()

            End If
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs)
        Prikaz()
    End Sub

    Private Sub btnZatvori_Click(sender As Object, e As EventArgs) Handles btnZatvori.Click
        Close()
    End Sub

    Private Sub btnNoviUnos_Click(sender As Object, e As EventArgs) Handles btnNoviUnos.Click
        Briši()
    End Sub

    Sub Briši()
        ' Setting `nudID` back to 0 makes the next save an insert. The two time pickers default to
        ' the start and end of today.
        nudID.Value = 0
        nudStranka.Value = 0
        txtNaziv.Clear()
        txtNapomena.Clear()
        dtpTermin.Value = CDate(Format(DateTime.Now.Date, "yyyy-MM-dd") & " 00:00")
        dtpTerminDo.Value = CDate(Format(DateTime.Now.Date, "yyyy-MM-dd") & " 23:59")
    End Sub

    Private Sub btnStranka_Click(sender As Object, e As EventArgs) Handles btnStranka.Click
        frmTipkovnicaFunk.chkSlobodniNaziv.Checked = True
        frmTipkovnicaFunk.chkKupacVirman.Checked = False
        Dim idStranke As Long = 0
        Dim unos As String = ""

        unos = frmTipkovnicaFunk.ABC(False, False, False, False, False, True, False, False, False)

        ' Empty or "0" input clears the customer. Input whose first character is "1" carries a
        ' customer ID after that character, and its name is looked up in `AdresarEvidencijski` for
        ' the MT value stored in settings. Any other input is taken as free text after its first
        ' character.
        If IsNothing(unos) Or unos = "0" Then
            txtNaziv.Clear()
            nudStranka.Value = 0
        Else
            If Mid(unos, 1, 1) = "1" Then
                idStranke = CLng(Mid(unos, 2))
                nudStranka.Value = idStranke
                If nudStranka.Value > 0 Then
                    Dim dt As DataTable = SelectResult("Select Naziv from AdresarEvidencijski where ID =" & nudStranka.Value & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                    If dt.Rows.Count > 0 Then
                        txtNaziv.Text = dt.Rows(0)("Naziv")
                    End If
                    dt = Nothing
                End If
            Else
                txtNaziv.Text = Mid(unos, 2)
            End If
        End If
    End Sub

    Private Sub btnNapomena_Click(sender As Object, e As EventArgs) Handles btnNapomena.Click
        frmTipkovnicaFunk.chkSlobodniNaziv.Checked = True

        Dim unos As String = ""
        unos = frmTipkovnicaFunk.ABC(False, False, False, False, False, False, False, True, False)

        If IsNothing(unos) Or unos = "0" Then
            txtNapomena.Clear()
            Exit Sub
        End If

        ' For input starting with "3", the text taken is everything after the first "ł" except the
        ' last two characters. For example, "3abłxyzQQ" has "ł" at position 4 and length 9, so it
        ' takes 9-6=3 characters from position 5, giving "xyz". Each entry is appended with a
        ' comma and a new line rather than replacing the note.
        If Mid(unos, 1, 1) = "3" Then
            Dim pozicijaOdvojnika As Integer = InStr(unos, "ł")
            txtNapomena.Text &= Mid(unos, pozicijaOdvojnika + 1, Len(unos) - (2 + pozicijaOdvojnika)) & "," & vbNewLine
        Else
            txtNapomena.Text &= Mid(unos, 2) & "," & vbNewLine
        End If

    End Sub

    Private Sub btnSpremi_Click(sender As Object, e As EventArgs) Handles btnSpremi.Click
        Try
            Dim cmd As SqlCommand

            If nudID.Value = 0 Then

                If moj_msgbox(My.Resources.Resources.Jeste_li_sigurni, My.Resources.Resources.NOVI_UNOS, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                ' The stored start uses the calendar's first selected date with the time from
                ' `dtpTermin`, and the stored end uses the last selected date with the time from
                ' `dtpTerminDo`. The dates in the pickers themselves are not used. For example, a
                ' picker time of 18:30 becomes "<first date> 18:30". The batch returns the new ID
                ' through `SCOPE_IDENTITY`, and that ID is kept in `nudID` so `Prikaz` can select
                ' the new row before `Briši` resets the field.
                cmd = New SqlCommand("INSERT INTO Rezervacije (Datum,Naziv,Napomena,Stranka,Stol,Datum_do) VALUES ('" & Format(cal.SelectionStart, "yyyy-MM-dd ") & Format(dtpTermin.Value, "HH:mm") & "',@Naziv,@Napomena," & nudStranka.Value & "," & moj_stol & ",'" & Format(cal.SelectionEnd, "yyyy-MM-dd ") & Format(dtpTerminDo.Value, "HH:mm") & "'); SELECT ID From Rezervacije where (ID=SCOPE_IDENTITY())", myConnection, mTransaction)
                cmd.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
                cmd.Parameters.AddWithValue("@Napomena", txtNapomena.Text)
                nudID.Value = cmd.ExecuteScalar
            Else
                If moj_msgbox(My.Resources.Resources.Jeste_li_sigurni, My.Resources.Resources.SPREMANJE_PROMJENA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
                ' `Stol` is rewritten only when a table filter is active, so a change made in the
                ' all-tables view keeps the reservation's own table.
                cmd = New SqlCommand("UPDATE Rezervacije Set Datum = '" & Format(cal.SelectionStart, "yyyy-MM-dd ") & Format(dtpTermin.Value, "HH:mm") & "',Naziv = @Naziv, Napomena = @Napomena, Stranka = " & nudStranka.Value & IIf(moj_stol = -1, "", ", Stol=" & moj_stol) & ", datum_do='" & Format(cal.SelectionEnd, "yyyy-MM-dd ") & Format(dtpTerminDo.Value, "HH:mm") & "'  where ID=" & nudID.Value, myConnection, mTransaction)
                cmd.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
                cmd.Parameters.AddWithValue("@Napomena", txtNapomena.Text)
                cmd.ExecuteNonQuery()
            End If
            Poruka(My.Resources.Resources.PODACI_SPREMLJENI0)
            Prikaz(nudID.Value)
            Briši()
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.RowCount = 0 Then Exit Sub

        Try
            Dim dt As DataTable = Nothing
            ' The row is read again by ID and not taken from the grid cells, because the grid's
            ' `Naziv` column is a combined display value. Loading it sets `nudID`, which makes the
            ' next save an update. Any error here is ignored and leaves the editor as it was.
            dt = SelectResult("Select * from Rezervacije where ID=" & DataGridView1.SelectedRows(0).Cells("ID").Value, False, Nothing)

            If dt.Rows.Count > 0 Then
                nudID.Value = CDec(DataGridView1.SelectedRows(0).Cells("ID").Value)
                dtpTermin.Value = CDate(dt.Rows(0)("Datum"))
                txtNaziv.Text = dt.Rows(0)("Naziv")
                txtNapomena.Text = dt.Rows(0)("Napomena")
                nudStranka.Value = dt.Rows(0)("Stranka")
                dtpTerminDo.Value = dt.Rows(0)("datum_do")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnBrisi_Click(sender As Object, e As EventArgs) Handles btnBrisi.Click
        If nudID.Value = 0 Then Exit Sub

        If moj_msgbox(My.Resources.Resources.Jeste_li_sigurni, My.Resources.Resources.BRISANJE0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        Dim cmd As New SqlCommand("DELETE from rezervacije where ID=" & nudID.Value, myConnection, mTransaction)
        cmd.ExecuteNonQuery()

        Poruka(My.Resources.Resources.PODACI_OBRISANI0)
        ' The deleted ID is passed so that `Prikaz` finds no matching row and ends with nothing
        ' selected.
        Prikaz(nudID.Value)
        Briši()

    End Sub

    Private Sub btnRacun_Click(sender As Object, e As EventArgs) Handles btnRacun.Click
        If nudID.Value = 0 Then
            Poruka(My.Resources.Resources.ODABERITE_REZERVACIJU)
            My.Application.DoEvents()
            Exit Sub
        End If

        If moj_msgbox(My.Resources.Resources.Jeste_li_sigurni, My.Resources.Resources.ZAKLJUČI_REZERVACIJU, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub

        Dim SQL As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        ' A `CommandTimeout` of 0 lets the update wait without a time limit.
        cmd.CommandTimeout = 0
        Try

            ' Setting `Zavrseno=1` removes the reservation from the grid, because `Prikaz` lists
            ' only rows where `Zavrseno=0`.
            SQL = "UPDATE Rezervacije SET Zavrseno=1 where ID=" & nudID.Value
            cmd.CommandText = SQL
            cmd.ExecuteNonQuery()

            Poruka(My.Resources.Resources.REZERVACIJA_ZAKLJUČENA)
            Prikaz(nudID.Value)
            Briši()

        Catch ex As Exception
            moj_msgbox(My.Resources.Resources.GREŠKA_PRI_ZAKLJUČENJU & vbCrLf & vbCrLf & ex.Message, My.Resources.Resources.REZERVACIJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If DataGridView1.RowCount = 0 Then Exit Sub
        ' Pages up by 16 rows and clamps at the top. For example, a first visible row of 20 moves
        ' to 4, and a first visible row of 10 moves to 0.
        If DataGridView1.FirstDisplayedScrollingRowIndex <= 16 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex - 16
        End If
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If DataGridView1.RowCount = 0 Then Exit Sub

        ' Pages down by 16 rows only while the target row exists. With 30 rows and a first visible
        ' row of 14, the target 30 is out of range, so nothing moves.
        If DataGridView1.FirstDisplayedScrollingRowIndex + 16 >= DataGridView1.Rows.Count Then Exit Sub
        DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex + 16
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged

    End Sub

    Private Sub cal_DateChanged(sender As Object, e As DateRangeEventArgs) Handles cal.DateChanged
        ' Keeps each picker's time of day but moves it to the new calendar selection, start date
        ' for `dtpTermin` and end date for `dtpTerminDo`, then reloads the grid for the new range.
        dtpTermin.Value = cal.SelectionStart.Date & " " & dtpTermin.Value.ToShortTimeString

        dtpTerminDo.Value = cal.SelectionEnd.Date & " " & dtpTerminDo.Value.ToShortTimeString

        Prikaz()
    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub btnSviStolovi_Click(sender As Object, e As EventArgs) Handles btnSviStolovi.Click
        ' The label and Tag are left as they are. Until the form reopens, new bookings store
        ' Stol = -1, and an edited booking keeps its own table.
        moj_stol = -1
        ' With `moj_stol` at -1, `Prikaz` now runs the unfiltered query and drops the table number
        ' from the names.
        Prikaz()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Works like the start-time button, but sets the end time on the last date selected in the
        ' calendar.
        dtpTerminDo.Value = cal.SelectionEnd.Date & " " & IzrSat(frmKolicina.Num(False, "Termin", False, 0D, False, False, False, -1L, -1D, False))
    End Sub

End Class
