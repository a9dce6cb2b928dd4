''' <summary>
''' Price list of this till (Cjenik for MT and BrKase, active articles), optionally for one
''' department. ISPIS prints it on the receipt printer, ISPIS A4 shows it as a report.
''' </summary>
Public Class frmCjenik

    ''' <summary>
    ''' Stays True while the department list is bound, because setting DataSource and SelectedIndex
    ''' on cboOdjel raises SelectedIndexChanged; Load fills the grid once itself after the flag is
    ''' cleared.
    ''' </summary>
    Private mUcitavanje As Boolean = False

    Private Sub frmCjenik_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With NacinRada "0" only the form's direct child labels and buttons are recoloured;
        ' controls nested inside containers keep their designer colours.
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
        mUcitavanje = True
        Dim dtOdjeli As DataTable = SelectResult("Select ID, Naziv from Odjeli order by Naziv", False, Nothing)
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Long))
        dt.Columns.Add("Naziv", GetType(String))
        ' The first row, ID 0 "SVI ODJELI", is the all-departments choice, which the query's
        ' "@Odjel = 0" branch turns into no department filter.
        dt.Rows.Add(0, "SVI ODJELI")
        ' If the department query returns Nothing, only the all-departments row is offered.
        If dtOdjeli IsNot Nothing Then
            For Each r As DataRow In dtOdjeli.Rows
                dt.Rows.Add(r("ID"), r("Naziv"))
            Next
        End If
        cboOdjel.DisplayMember = "Naziv"
        cboOdjel.ValueMember = "ID"
        cboOdjel.DataSource = dt
        cboOdjel.SelectedIndex = 0
        mUcitavanje = False
        lblNaslov.Text = "CJENIK - " & My.Resources.Mjesto_troška1 & GetSetting(myEXEname, "Param", "MT", "0") & ", " & My.Resources.Naplatno_mjesto_kasa & GetSetting(myEXEname, "Param", "BrKase", "0")
        NapuniCjenik()
    End Sub

    Private Sub frmCjenik_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnNazad_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Reloads the grid for the till's MT and BrKase settings and the chosen department, listing
    ''' only rows active in both Cjenik and Artikli, sorted by name.
    ''' </summary>
    Private Sub NapuniCjenik()
        Dim cmd As New SqlClient.SqlCommand("Select Artikli.ID as IDArtikla, Artikli.Naziv, Cjenik.MPC1, Cjenik.MPC2, Cjenik.MPC3, Cjenik.MPC4, Cjenik.MPC5, Cjenik.OtvorenaCijena " &
                                            "from Cjenik inner join Artikli on Artikli.ID = Cjenik.IDArtikla " &
                                            "where Cjenik.MT = @MT and Cjenik.Kasa = @Kasa and Cjenik.Aktivan = 1 and Artikli.Aktivan = 1 " &
                                            "and (@Odjel = 0 or Artikli.Odjel = @Odjel) order by Artikli.Naziv", myConnection, mTransaction)
        ' Val reads the leading number and gives 0 for text with none, so a setting of "12a"
        ' becomes 12 and "abc" becomes 0 rather than throwing.
        cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
        cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
        ' With no selected value, Convert.ToString gives "" and Val("") gives 0, so the list falls
        ' back to all departments.
        cmd.Parameters.AddWithValue("@Odjel", CLng(Val(Convert.ToString(cboOdjel.SelectedValue))))
        Dim dt As New DataTable("Cjenik")
        Try
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(ex.Message, "Cjenik", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' On a failed query the grid still gets the new empty table, so rows from the previous
        ' department do not stay on screen.
        dgvCjenik.DataSource = dt
        dgvCjenik.ClearSelection()
    End Sub

    Private Sub cboOdjel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOdjel.SelectedIndexChanged
        If mUcitavanje Then Exit Sub
        NapuniCjenik()
    End Sub

    ''' <summary>
    ''' Receipt-printer list: name cut to fit, then MPC1 right-aligned, like the stock print.
    ''' </summary>
    Private Sub btnIspis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIspis.Click
        ' An empty list prints nothing, and the drawer does not open.
        If dgvCjenik.RowCount = 0 Then Exit Sub
        Dim Ispis As String = ""
        Try
            ' The drawer code leads the text only when OtvaranjeLadiceNakonIspisa is "1", which is
            ' also the default.
            If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then Ispis = Ispis & ESC2String(myPrinter.ESCLadica)
            ' The header and footer pass through POSIspis with True and their result is appended,
            ' while the assembled text goes out in a single POSIspis call with False at the end.
            Ispis = Ispis & POSIspis(ZaglavljeFirme(-1L, False, False, False, False), True, "")
            Ispis = Ispis & POS_Sredina("CJENIK", False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
            Ispis = Ispis & "".PadRight(myPrinter.ZnakovaUredu, "="c) & Chr(10)
            Ispis = Ispis & My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").PadRight(5) & My.Resources.Datum & Format(Now, "dd.MM.yyyy") & Chr(10)
            ' The department name is printed only when a specific department is chosen, because
            ' index 0 is the all-departments row.
            If cboOdjel.SelectedIndex > 0 Then Ispis = Ispis & cboOdjel.Text & Chr(10)
            Ispis = Ispis & "".PadRight(myPrinter.ZnakovaUredu, "="c) & Chr(10)
            ' Twelve characters of each line are kept for the price. For example, on a
            ' 42-character printer the name is cut or padded to 30 characters, and MPC1 is
            ' right-aligned in the last 12.
            Dim sirina As Integer = myPrinter.ZnakovaUredu - 12
            For i As Integer = 0 To dgvCjenik.RowCount - 1
                Ispis = Ispis & Mid(Convert.ToString(dgvCjenik.Rows(i).Cells("Naziv").Value), 1, sirina).PadRight(sirina, " "c) &
                        Format(dgvCjenik.Rows(i).Cells("MPC1").Value, "#,##0.00").PadLeft(12) & Chr(10)
            Next
            Ispis = Ispis & "".PadRight(myPrinter.ZnakovaUredu, "="c) & Chr(10) & Chr(10)
            Ispis = Ispis & POSIspis(KrajIspisa(), True, "")
            POSIspis(Ispis, False, "")
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A4 list through the price-list report that frmPristigliPodaci also uses.
    ''' </summary>
    Private Sub btnIspisA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIspisA4.Click
        If dgvCjenik.RowCount = 0 Then Exit Sub
        Try
            Dim rpt As New rptPristigliCjenik
            ' The report takes the grid's current table, so it shows the same department filter as
            ' the screen.
            rpt.SetDataSource(dgvCjenik.DataSource)
            frmCR.CrystalReportViewer1.ReportSource = rpt

            rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
            rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
            rpt.SetParameterValue("Tel", mTelefon)
            rpt.SetParameterValue("Fax", mFax)
            rpt.SetParameterValue("Ziro", mZiro)
            rpt.SetParameterValue("MB", mOIBKorisnika)
            rpt.SetParameterValue("mTel", My.Resources.Telefon)
            rpt.SetParameterValue("mFax", My.Resources.Fax)
            rpt.SetParameterValue("mZiro", My.Resources.Žiro_račun)
            rpt.SetParameterValue("mMB", My.Resources.OIB)
            rpt.SetParameterValue("Datum", My.Resources.Datum & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
            rpt.SetParameterValue("MT", My.Resources.Mjesto_troška1 & GetSetting(myEXEname, "Param", "MT", "0"))
            rpt.SetParameterValue("Kasa", My.Resources.Naplatno_mjesto_kasa & GetSetting(myEXEname, "Param", "BrKase", "0"))
            ' Adds version major.minor.build, machine name, user name and print time as the
            ' report's info line.
            rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
            frmCR.WindowState = FormWindowState.Maximized
            ' Blocks until the shared frmCR is closed, for example with Escape.
            frmCR.ShowDialog()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        ' Returns to frmIzbornik when NacinRada is "0", otherwise to frmOstaleFunkcije, and "1" is
        ' the default.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmIzbornik.Show() Else frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' Moves one row at a time and needs at least two rows. At the top, the index would
            ' become -1, which the grid rejects, and the exception is ignored, so the view stays
            ' put.
            If dgvCjenik.RowCount > 1 Then dgvCjenik.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            ' Past the last row the grid rejects the index in the same way, and the swallowed
            ' exception leaves the view unchanged.
            If dgvCjenik.RowCount > 1 Then dgvCjenik.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

End Class
