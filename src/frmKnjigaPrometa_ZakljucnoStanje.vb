''' <summary>
''' Shows a turnover and closing-stock listing for the location chosen in cboMT, filtered by a date
''' range, a set of departments and food/drink type, and prints it as a Crystal report. lblOdjel
''' holds the department selection shared by the handlers: "0" means every department, otherwise it
''' is a comma-separated ID list picked through frmFindOdjeli. KnjigaPrometaProc checks the printer
''' setting and both dates, then fills dgvKnjigaPrometa from KnjigaPrometaIZakljStanje. btnIspis
''' prints whatever table the grid currently holds, so it prints the last listing shown. The up and
''' down buttons page the grid 19 rows at a time.
''' </summary>
Public Class frmKnjigaPrometa_ZakljucnoStanje

    Private Sub frmKnjigaPrometa_ZakljucnoStanje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cboMT.DataSource = SelectResult("Select MT,NazivMT from MT order by NazivMT", False, Nothing)
        cboMT.DisplayMember = "NazivMT"
        cboMT.ValueMember = "MT"
        ' Preselects the location saved under Param/MT in the application's settings, falling back
        ' to "0" when none is stored.
        cboMT.SelectedValue = GetSetting(myEXEname, "Param", "MT", "0")

        ' Throughout the form, "0" in lblOdjel stands for all departments.
        lblOdjel.Text = "0"
        chkSviOdjeli.Checked = False

    End Sub

    Private Sub chkSviOdjeli_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSviOdjeli.CheckedChanged

        ' Unchecking the box asks for a department list. An empty answer means nothing was chosen,
        ' so the form falls back to "0" and rechecks the box, which runs this handler again
        ' through the Else branch and clears the shown names.
        If chkSviOdjeli.Checked = False Then
            lblOdjel.Text = frmFindOdjeli.FindOdjeli()
            If lblOdjel.Text = "" Then
                lblOdjel.Text = "0"
                chkSviOdjeli.Checked = True
            End If
        Else
            lblOdjel.Text = "0"
            lblOdjelNaziv.Text = ""
        End If
    End Sub

    Private Sub btnOd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOd.Click
        ' Together these two lines turn the entered value into a dd.MM.yyyy string, which is
        ' exactly the 10 characters that KnjigaPrometaProc later requires.
        txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, Decimal.Zero, False, False)
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub btnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDo.Click
        ' Applies the same conversion as the start date, here for the end of the range.
        txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, Decimal.Zero, False, False)
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

    Private Sub btnPrikazi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrikazi.MouseUp

        KnjigaPrometaProc()

    End Sub

    Private Sub KnjigaPrometaProc()

        ' The report is printed to POSPrinter2, so without that setting the listing is not even
        ' built.
        If GetSetting(myEXEname, "Param", "POSPrinter2", "") = "" Then
            Poruka(My.Resources.POSTAVITE_PRINTER2)
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        'ako je datum nepravilno unesen
        If Len(txtOd.Text) <> 10 Then

            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
            Exit Sub
        End If
        'ako je datum nepravilno unesen
        If Len(txtDo.Text) <> 10 Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
            Exit Sub

        End If
        'ako nije unešen datum
        If Not IsNumeric(txtOd.Text) Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
            Exit Sub
        End If
        'ako nije unešen datum
        If Not IsNumeric(txtDo.Text) Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
            Exit Sub
        End If

        Dim n As Integer
        Dim Vrsta As Integer


        Dim NaziviOdjela As String
        Dim dt As DataTable = Nothing
        Dim dt1 As DataTable = Nothing

        Dim Dat As DateTime
        Dim DatO As DateTime

        Dim UvjetOdjela As String

        Try
            ' Shows the busy indicator; every path past this call clears it with
            ' poruka_radim(True…) in either the Try or the Catch below. Errors from the indicator
            ' itself are ignored.
            poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
        ' n selects the sort order passed to KnjigaPrometaIZakljStanje: 1 is alphabetical, 2 is by
        ' department, and 3 is used when neither of those radio buttons is checked.
        n = 1
        If rbSortAbeceda.Checked = True Then
            n = 1
        ElseIf rbSordOdjeli.Checked = True Then
            n = 2
        Else
            n = 3
        End If

        Try ' ----------------------- Try -------------------------------

            ' This is an implicit String-to-DateTime conversion. Text that passes the length and
            ' numeric checks but is not a valid date throws here and ends in the Catch.
            Dat = txtOd.Text
            DatO = txtDo.Text

            NaziviOdjela = ""
            UvjetOdjela = ""
            Dim OdjeliID(0) As String
            ' For lblOdjel "3,7" this builds " and ( Artikli.Odjel = 3 or Artikli.Odjel = 7 ) "
            ' and joins the two department names with a comma. For "0", the Else branch sets the
            ' all-departments caption instead.
            OdjeliID = Split(lblOdjel.Text, ",")
            If OdjeliID.Count() > 0 And lblOdjel.Text <> "0" Then
                UvjetOdjela = " and ("
                For i = 0 To OdjeliID.Count() - 1
                    UvjetOdjela = UvjetOdjela & " Artikli.Odjel = " & OdjeliID(i)
                    ' CLng throws on a non-numeric ID, and Rows(0) fails when the ID has no Odjeli
                    ' row; the Catch reports either error.
                    dt1 = SelectResult("Select Naziv from Odjeli where ID=" & CLng(OdjeliID(i)), False, Nothing)
                    If i = OdjeliID.Count() - 1 Then
                        UvjetOdjela = UvjetOdjela & " ) "
                        NaziviOdjela = NaziviOdjela & dt1.Rows(0).Item("Naziv")
                    Else
                        UvjetOdjela = UvjetOdjela & " or"
                        NaziviOdjela = NaziviOdjela & dt1.Rows(0).Item("Naziv") & ","
                    End If
                Next
            Else
                UvjetOdjela = ""
                NaziviOdjela = My.Resources.SVI_ODJELI_GRUPE_PROIZVODA
            End If
            lblOdjelNaziv.Text = NaziviOdjela
            Vrsta = 3
            ' If neither type is checked, both are switched on, so the listing covers food and
            ' drink (Vrsta 3). Vrsta 1 is food only and 2 is drink only.
            If chkHrana.Checked = False And chkPice.Checked = False Then
                chkHrana.Checked = True
                chkPice.Checked = True
            End If
            If chkHrana.Checked = True And chkPice.Checked = True Then
                Vrsta = 3
            ElseIf chkHrana.Checked = True And chkPice.Checked = False Then
                Vrsta = 1
            ElseIf chkHrana.Checked = False And chkPice.Checked = True Then
                Vrsta = 2
            End If
            ' The range runs from 00:00:00 on the start date to 23:59:59 on the end date, so both
            ' whole days are included. The department selection is passed as the raw lblOdjel
            ' text.
            dt = KnjigaPrometaIZakljStanje(cboMT.SelectedValue, Format(Dat, "yyyy-MM-dd 00:00:00"), Format(DatO, "yyyy-MM-dd 23:59:59"), lblOdjel.Text, Vrsta, 2, n)
            Me.dgvKnjigaPrometa.DataSource = dt
            dgvKnjigaPrometa.ClearSelection()

            poruka_radim(True, "", "")

        Catch ex As Exception
            ' The busy indicator is cleared before the error box so it does not stay over the
            ' form.
            dt = Nothing
            poruka_radim(True, "", "")
            moj_msgbox(ex.Message, My.Resources.GREŠKA_PRI_PRIKAZU_KNJIGE_PROM, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try ' ----------------------- Try ---------------------------
    End Sub

    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgvKnjigaPrometa.RowCount = 0 Then Exit Sub
        ' Pages up by 19 rows. From index 19 or less it snaps to the top: 15 becomes 0, while 40
        ' becomes 21.
        If dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex <= 19 Then
            dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex = dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex - 19
        End If
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        'pomicanje artikala prema dolje
        'ne pomicemo se dolje ako je zadnji artikl vec prikazan
        If dgvKnjigaPrometa.RowCount = 0 Then Exit Sub
        ' Example: with 50 rows, index 25 moves to 44, but index 40 stays put because 40 + 19 = 59
        ' is not below 50.
        If dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex + 19 >= dgvKnjigaPrometa.Rows.Count Then Exit Sub
        dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex = dgvKnjigaPrometa.FirstDisplayedScrollingRowIndex + 19
    End Sub

    Private Sub btnIspis_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIspis.MouseUp

        Try
            poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try

        ' Any failure in this block, including a date CDate cannot parse or a printer error, ends
        ' with the error message shown.
        Dim myrptKnjigaPrometa As rptKnjigaPrometa = Nothing
        Try
            myrptKnjigaPrometa = New rptKnjigaPrometa

            ' The report takes the grid's current table, while the MT and date parameters below
            ' are read from the controls at print time.
            myrptKnjigaPrometa.SetDataSource(dgvKnjigaPrometa.DataSource)
            frmCR.CrystalReportViewer1.ReportSource = myrptKnjigaPrometa

            myrptKnjigaPrometa.SetParameterValue("NazivKorisnika", mNazivKorisnika)
            myrptKnjigaPrometa.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
            myrptKnjigaPrometa.SetParameterValue("Tel", mTelefon)
            myrptKnjigaPrometa.SetParameterValue("Fax", mFax)
            myrptKnjigaPrometa.SetParameterValue("Ziro", mZiro)
            myrptKnjigaPrometa.SetParameterValue("MB", mOIBKorisnika)

            myrptKnjigaPrometa.SetParameterValue("mTel", My.Resources.Telefon)
            myrptKnjigaPrometa.SetParameterValue("mFax", "Fax:")
            myrptKnjigaPrometa.SetParameterValue("mZiro", My.Resources.Žiro_račun)
            myrptKnjigaPrometa.SetParameterValue("mMB", My.Resources.OIB)

            ' The footer line holds the program version as major.minor.build, the machine name,
            ' the Windows user and the print timestamp.
            myrptKnjigaPrometa.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
            myrptKnjigaPrometa.SetParameterValue("MT", cboMT.Text)
            myrptKnjigaPrometa.SetParameterValue("DatumOd", CDate(txtOd.Text))
            myrptKnjigaPrometa.SetParameterValue("DatumDo", CDate(txtDo.Text))

            ' Uses the same printer setting that KnjigaPrometaProc checks. PrintToPrinter(1,
            ' False, 0, 0) sends one uncollated copy of all pages.
            myrptKnjigaPrometa.PrintOptions.PrinterName = GetSetting(myEXEname, "Param", "POSPrinter2", "")
            myrptKnjigaPrometa.PrintToPrinter(1, False, 0, 0)
            poruka_radim(True, "", "")

        Catch ex As Exception
            poruka_radim(True, "", "")
            Poruka(ex.Message)
        Finally
            ' The report object is closed and disposed on success and on failure alike. The
            ' Nothing check covers a failure in the constructor itself.
            If myrptKnjigaPrometa IsNot Nothing Then
                myrptKnjigaPrometa.Close()
                myrptKnjigaPrometa.Dispose()
            End If
        End Try

    End Sub

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp

        Try
            ' Clears any busy indicator still showing, then returns to frmOstaleFunkcije and
            ' closes this form.
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
        End Try

        frmOstaleFunkcije.Show()
        Me.Close()

    End Sub


End Class
