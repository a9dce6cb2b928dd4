''' <summary>
''' Stock card of one article for a period in this cost centre: the balance before the period
''' (ZalihaArtikla), then each closed receipt (Primke), return (Povrat) and write-off (Otpis)
''' and each day's sales (MPRStavke), with the running balance.
''' </summary>
Public Class frmSkladisnaKartica

    ''' <summary>
    ''' When the NacinRada setting is "0", the form switches to a blue theme. Only controls placed
    ''' directly on the form are recoloured, because Me.Controls holds only direct children.
    ''' </summary>
    Private Sub frmSkladisnaKartica_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' The period defaults to 1 January of the current year through today. Both dates are kept
        ' as dd.MM.yyyy text, which btnPrikazi_Click parses back with IzrDatum.
        txtOd.Text = Format(DateSerial(Year(Now), 1, 1), "dd.MM.yyyy")
        txtDo.Text = Format(Now, "dd.MM.yyyy")
    End Sub

    ''' <summary>
    ''' Escape and F2 call the same handlers as the Back and Show buttons.
    ''' </summary>
    Private Sub frmSkladisnaKartica_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnNazad_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            btnPrikazi_Click(sender, e)
        End If
    End Sub

    Private Sub btnArtikl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArtikl.Click
        ' Assigning a different value raises nudIDArtikla_ValueChanged, which loads the article
        ' name and clears the grid.
        nudIDArtikla.Value = frmFindPLU.FindPLU(9, 96, 93, "", 999)
    End Sub

    Private Sub nudIDArtikla_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIDArtikla.ValueChanged
        lblNazivArtikla.Text = ""
        ' Any change of article discards the shown card, so the grid never lists rows for an
        ' article other than the one named in the label. A value of 0 leaves both empty.
        dgvKartica.DataSource = Nothing
        If nudIDArtikla.Value = 0 Then Exit Sub
        Dim cmd As New SqlClient.SqlCommand("Select Naziv from Artikli where ID=@ID", myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@ID", CLng(nudIDArtikla.Value))
        ' A failed lookup is ignored and the label stays blank. An unknown ID also gives a blank
        ' name, since Convert.ToString of Nothing is an empty string.
        Try
            lblNazivArtikla.Text = Convert.ToString(cmd.ExecuteScalar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnOd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOd.Click
        txtOd.Text = Format(IzrDatum(frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0D, False, False)), "dd.MM.yyyy")
    End Sub

    Private Sub btnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDo.Click
        txtDo.Text = Format(IzrDatum(frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0D, False, False)), "dd.MM.yyyy")
    End Sub

    Private Sub txtOd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOd.LostFocus
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub txtDo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDo.LostFocus
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

    Private Sub btnPrikazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrikazi.Click
        If nudIDArtikla.Value = 0 Then
            Poruka("ODABERITE ARTIKL !")
            Exit Sub
        End If
        ' datDo runs to the last second of the end day. For example, an end date of 31.12 becomes
        ' 31.12 23:59:59, so BETWEEN still includes documents timed during that day.
        Dim datOd As Date = IzrDatum(txtOd.Text).Date
        Dim datDo As Date = IzrDatum(txtDo.Text).Date.AddDays(1).AddSeconds(-1)
        Dim mMT As Integer = CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))

        poruka_radim(False, "", "")
        Try
            ' The opening balance is asked for one second before the period starts. For a period
            ' from 1.1, that is 31.12 23:59:59.
            Dim pocetno As Decimal = ZalihaArtikla(mMT, datOd.AddSeconds(-1), CLng(nudIDArtikla.Value))

            ' Receipts fill Ulaz, while returns and write-offs fill Izlaz. Sales give one row per
            ' DatumRacuna, with the count of distinct bills in Broj and the summed quantity in
            ' Izlaz. ORDER BY 1 sorts every row by its date column, which gives the running
            ' balance its chronological order.
            Dim cmd As New SqlClient.SqlCommand(
                "Select G.Datum, 'PRIMKA' as Dokument, G.BrojPrimke as Broj, S.Kolicina as Ulaz, 0 as Izlaz from PrimkeS S inner join PrimkeG G on G.ID = S.IDGlave " &
                "where G.MT = @MT and G.Zakljuceno = 1 and G.Storno = 0 and S.IDArtikla = @IDArtikla and G.Datum between @Od and @Do " &
                "UNION ALL Select G.Datum, 'POVRAT', G.BrojPovrata, 0, S.Kolicina from PovratS S inner join PovratG G on G.ID = S.IDGlave " &
                "where G.MT = @MT and G.Zakljuceno = 1 and G.Storno = 0 and S.IDArtikla = @IDArtikla and G.Datum between @Od and @Do " &
                "UNION ALL Select G.Datum, 'OTPIS', G.BrojOtpisa, 0, S.Kolicina from OtpisS S inner join OtpisG G on G.ID = S.IDGlave " &
                "where G.MT = @MT and G.Zakljuceno = 1 and G.Storno = 0 and S.IDArtikla = @IDArtikla and G.Datum between @Od and @Do " &
                "UNION ALL Select G.DatumRacuna, 'PRODAJA', count(distinct G.ID), 0, sum(S.Kolicina) from MPRStavke S inner join MPRGlava G on G.ID = S.ID " &
                "where G.MT = @MT and S.IDArtikla = @IDArtikla and G.Datum between @Od and @Do group by G.DatumRacuna " &
                "order by 1", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", mMT)
            cmd.Parameters.AddWithValue("@IDArtikla", CLng(nudIDArtikla.Value))
            cmd.Parameters.AddWithValue("@Od", datOd)
            cmd.Parameters.AddWithValue("@Do", datDo)
            Dim dt As New DataTable
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)

            ' The balance is computed here, not in SQL: each row adds Ulaz and subtracts Izlaz.
            ' For example, an opening of 10, then a receipt of 5 and a sale of 3, gives 15 and
            ' then 12. The last value becomes the closing balance.
            dt.Columns.Add("Stanje", GetType(Decimal))
            Dim stanje As Decimal = pocetno
            For Each r As DataRow In dt.Rows
                stanje = stanje + CDec(r("Ulaz")) - CDec(r("Izlaz"))
                r("Stanje") = stanje
            Next

            lblPocetno.Text = "Početno stanje na " & Format(datOd, "dd.MM.yyyy") & ": " & Format(pocetno, "#,##0.000")
            dgvKartica.DataSource = dt
            dgvKartica.ClearSelection()
            lblZavrsno.Text = "Završno stanje na " & Format(datDo, "dd.MM.yyyy") & ": " & Format(stanje, "#,##0.000")
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(ex.Message, "Skladišna kartica", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        frmRobno.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The scroll buttons move the first visible row by one. Moving past either end makes the grid
    ''' throw, and the exception is ignored.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If dgvKartica.RowCount > 1 Then dgvKartica.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If dgvKartica.RowCount > 1 Then dgvKartica.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

End Class
