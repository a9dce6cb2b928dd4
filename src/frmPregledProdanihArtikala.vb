''' <summary>
''' Sold items for a period. With chkStorno unchecked, PERIOD opens frmPeriodOdDo, which fills the
''' grid, the title and the total of this default instance and prints on request
''' (chkIspisPoOperaterima splits that print by operator). With chkStorno checked the grid lists
''' the storno lines (negative quantities) of the chosen period.
''' </summary>
Public Class frmPregledProdanihArtikala

    Private Sub frmPregledProdanihArtikala_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is CheckBox Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' The storno list has no operator split in its print.
        chkIspisPoOperaterima.Visible = Not chkStorno.Checked
        If chkStorno.Checked And lblNazivPregleda.Text = "" Then lblNazivPregleda.Text = "PREGLED STORNO STAVKI"
        lblIznos.Text = Format(0, "#,##0.00")
    End Sub

    Private Sub frmPregledProdanihArtikala_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnNazad_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            btnPeriod_Click(sender, e)
        End If
    End Sub

    Private Sub btnPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriod.Click
        If chkStorno.Checked Then
            StornoStavke()
        Else
            frmPeriodOdDo.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Storno lines of this till (MT and BrKase) between the two dates asked for, grouped by
    ''' article and price like the sold-items list.
    ''' </summary>
    Private Sub StornoStavke()
        Dim datOd As Date = IzrDatum(frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0D, False, False))
        Dim datDo As Date = IzrDatum(frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0D, False, False))
        Try
            Dim dt As New DataTable
            Dim cmd As New SqlClient.SqlCommand("Select MPRStavke.NazivArtikla, SUM(MPRStavke.Kolicina) as Kolicina, MPRStavke.MPC, " &
                                                "SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos " &
                                                "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " &
                                                "where MPRStavke.Kolicina < 0 and MPRGlava.MT = @MT and MPRGlava.Kasa = @Kasa and MPRGlava.Datum between @Od and @Do " &
                                                "group by MPRStavke.NazivArtikla, MPRStavke.MPC order by MPRStavke.NazivArtikla", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(GetSetting(myEXEname, "Param", "MT", "0")))
            cmd.Parameters.AddWithValue("@Kasa", CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
            cmd.Parameters.AddWithValue("@Od", datOd.Date)
            cmd.Parameters.AddWithValue("@Do", datDo.Date.AddDays(1).AddSeconds(-1))
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)

            lblNazivPregleda.Text = "PREGLED STORNO STAVKI " & My.Resources.OD & Format(datOd, "dd.MM.yyyy") & My.Resources._DO & Format(datDo, "dd.MM.yyyy")
            dgv.DataSource = dt
            dgv.ClearSelection()
            Dim suma As Decimal = 0
            For x As Integer = 0 To dgv.RowCount - 1
                suma = suma + dgv.Rows(x).Cells("Iznos").Value
            Next
            lblIznos.Text = Format(suma, "#,##0.00")
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.PRODANI_ARTIKLI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        ' Retail mode (NacinRada "0") came from frmIzbornik, the other modes from frmOstaleFunkcije.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmIzbornik.Show() Else frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If dgv.RowCount > 1 Then dgv.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If dgv.RowCount > 1 Then dgv.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

End Class
