' Shows employees' clock-in and clock-out records from the database, filtered by operator and date
' range, and prints them either as an A4 Crystal Report or on a receipt printer. Load fills the
' operator list, whose row with ID -1 means every employee, and fills the record grid with an
' initial result. btnPrikazi reruns the query from the selected operator, the MT setting and both
' date pickers. Both print paths read from dgv rather than querying again, so they print whatever
' the last query left in the grid. Option Strict Off allows the late-bound cell comparisons and
' the Mid calls on Object values below.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports System.IO.Ports


Public Class frmPregledEvidencijeRadnogVremena

    ''' <summary>
    ''' Fills both grids, clears their selections and then sets the date pickers to the current
    ''' month. The initial record query uses its own fixed MT and date filter, not the pickers or
    ''' the MT setting.
    ''' </summary>
    Private Sub frmPregledEvidencijeRadnogVremena_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable = Nothing

        ' The UNION adds one row with ID -1 that btnPrikazi treats as "all employees"; UNION
        ' collapses the repeated -1 rows into one. If Operateri is empty, that second SELECT
        ' returns nothing, so the -1 row is missing too.
        dt = SelectResult("SELECT ID as IDOper1, ImeOperatera as ImeOperatera1 from Operateri UNION SELECT -1 as IDOper, '_SVI DJELATNICI' as ImeOperatera1 from Operateri order by ImeOperatera", False, Nothing)

        dgvOper.DataSource = dt

        ' With no row selected, SelectedRows(0) in btnPrikazi raises, and its Catch shows the
        ' error message.
        dgvOper.ClearSelection()

        ' UkupnoRada turns the seconds between Prijava and Odjava into h:m:s with integer division
        ' and modulo, without zero padding: 30605 s gives 30605/3600=8, 30605%3600/60=30 and
        ' 30605%60=5, so "8:30:5". The Odjava <> 1900-01-01 filter leaves out records that have no
        ' clock-out.
        dt = SelectResult(" SELECT dbo.Operateri.ID AS IDOper, dbo.Operateri.ImeOperatera, dbo.PrijavaOdjavaDjelatnika.FiskalniDatum,dbo.PrijavaOdjavaDjelatnika.Prijava, dbo.PrijavaOdjavaDjelatnika.Odjava, convert(varchar(5),DateDiff(s, PrijavaOdjavaDjelatnika.Prijava, PrijavaOdjavaDjelatnika.Odjava)/3600)+':'+convert(varchar(5),DateDiff(s, PrijavaOdjavaDjelatnika.Prijava,  PrijavaOdjavaDjelatnika.Odjava)%3600/60)+':'+convert(varchar(5), (DateDiff(s, PrijavaOdjavaDjelatnika.Prijava, PrijavaOdjavaDjelatnika.Odjava)%60)) as UkupnoRada FROM dbo.PrijavaOdjavaDjelatnika INNER JOIN dbo.Operateri ON dbo.Operateri.ID = dbo.PrijavaOdjavaDjelatnika.IDOper WHERE dbo.PrijavaOdjavaDjelatnika.MT = -1 AND dbo.PrijavaOdjavaDjelatnika.FiskalniDatum BETWEEN '2009-01-01' and '2019-01-01' and PrijavaOdjavaDjelatnika.Odjava <> '1900-01-01 00:00:00.000' ORDER BY FiskalniDatum, ImeOperatera", False, Nothing)

        dgv.DataSource = dt

        dgv.ClearSelection()

        ' Start of the current month; the next line uses DaysInMonth for its last day, for example
        ' 1 to 30 in a 30-day month.
        dtpDatumOd.Value = DateSerial(Now.Year, Now.Month, 1)
        dtpDatumDo.Value = DateSerial(Now.Year, Now.Month, Date.DaysInMonth(Now.Year, Now.Month))
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        Me.Close()
    End Sub

    ''' <summary>
    ''' Yes prints A4 through Crystal Reports and No prints on the receipt printer; Cancel, or any
    ''' other answer, exits.
    ''' </summary>
    Private Sub btnIspis_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIspis.MouseUp

        Dim IspisA4 As Boolean
        Dim Odgovor As DialogResult


        Odgovor = moj_msgbox(My.Resources.ISPIS_NA_A4, My.Resources.ODABIR_ISPISA, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If Odgovor = DialogResult.Yes Then
            IspisA4 = True
        ElseIf Odgovor = DialogResult.No Then
            IspisA4 = False
        Else
            Exit Sub
        End If


        If IspisA4 = True Then

            ' poruka_radim is called with False before the work and with True both after success
            ' and in the Catch, so each path reaches the True call.
            poruka_radim(False, "", "")

            My.Application.DoEvents()

            Try


                Dim RP As New rptPregledEvidencijeRadnogVremena

                ' The report is bound to the grid's current DataTable, so it shows the last
                ' displayed query even if the date pickers changed afterwards.
                RP.SetDataSource(dgv.DataSource)
                frmCR.CrystalReportViewer1.ReportSource = RP
                '---parametri zaglavlja firme
                RP.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                RP.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                RP.SetParameterValue("Tel", mTelefon)
                RP.SetParameterValue("Fax", mFax)
                RP.SetParameterValue("Ziro", mZiro)
                RP.SetParameterValue("MB", mOIBKorisnika)
                RP.SetParameterValue("mTel", My.Resources.Telefon)
                RP.SetParameterValue("mFax", My.Resources.Fax)
                RP.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                RP.SetParameterValue("mMB", My.Resources.OIB)
                ' The footer string joins the application's major.minor.build version, the machine
                ' name, the user name and the current timestamp.
                RP.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Now, "dd.MM.yyyy HH:mm:ss"))
                RP.SetParameterValue("MT", My.Resources.MT1 & GetSetting(myEXEname, "Param", "MT", "0"))
                RP.SetParameterValue("DatumOd", dtpDatumOd.Value)
                RP.SetParameterValue("DatumDo", dtpDatumDo.Value)

                frmCR.WindowState = FormWindowState.Maximized
                frmCR.Show()

                poruka_radim(True, "", "")

            Catch ex As Exception
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            ' The receipt path chooses between raw and Windows printing inside IspisEvidencijaRV.
            IspisEvidencijaRV()
            Exit Sub

        End If


    End Sub

    ''' <summary>
    ''' Builds the whole receipt as one string and sends it in a single POSIspis call at the end. If
    ''' the RacuniRAWIspis setting is "0", it hands off to IspisEvidencijaRVWIN instead.
    ''' </summary>
    Private Sub IspisEvidencijaRV()

        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            Call IspisEvidencijaRVWIN()
            Exit Sub
        End If

        Dim strPrint As String = ""

        Dim dtNew As Date
        Dim dtOLD As Date


        Dim i As Integer

        ' The drawer escape sequence goes first when OtvaranjeLadiceNakonIspisa is "1", which is
        ' also the default.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
            strPrint = strPrint & ESC2String(myPrinter.ESCLadica)
        Else
            strPrint = strPrint
        End If

        strPrint = strPrint & POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")

        Try


            ' With an empty grid, the method returns before the final POSIspis(strPrint, False,
            ' "") call.
            If dgv.RowCount = 0 Then
                Exit Sub
            End If

            strPrint = strPrint & POS_Sredina(My.Resources._EVIDENCIJA_RADNOG_VREMENA, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)

            ' The rule is exactly ZnakovaUredu characters wide, which is the printer's line width
            ' used by POS_Sredina too.
            For i = 1 To myPrinter.ZnakovaUredu
                strPrint = strPrint & "="
            Next

            strPrint = strPrint & My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").ToString.PadRight(5) & Chr(10)

            strPrint = strPrint & My.Resources.Period_od_do & Format(dtpDatumOd.Value, "dd.MM.yyyy") & " - " & Format(dtpDatumDo.Value, "dd.MM.yyyy") & Chr(10)
            strPrint = strPrint & My.Resources.Datum_ispisa0 & Format(Now, "dd.MM.yyyy") & Chr(10)

            For i = 1 To myPrinter.ZnakovaUredu
                strPrint = strPrint & "-"
            Next

            Dim sOper As String = ""
            Dim strP As String = ""
            ' Rows come sorted by FiskalniDatum, so a date heading is printed each time the date
            ' changes. dtOLD starts at the default Date, so the first row always gets a heading.
            ' The x <> 0 check skips the extra closing rule before that first heading.
            For x As Integer = 0 To dgv.RowCount - 1
                dtNew = CType(dgv.Rows(x).Cells("FiskalniDatum").Value, Date)

                ' The name is cut to 30 characters and then padded to 30 below, so the name column
                ' always has the same width.
                sOper = Mid(dgv.Rows(x).Cells("ImeOperatera").Value, 1, 30)
                If dtOLD <> dtNew Then
                    If x <> 0 Then
                        For i = 1 To myPrinter.ZnakovaUredu
                            strP = strP & "-"
                        Next
                    End If
                    strP = strP & Format(dtNew, "dd.MM.yyyy") & Chr(10)
                    For ii As Integer = 1 To myPrinter.ZnakovaUredu
                        strP = strP & "-"
                    Next
                End If
                ' Each entry line is 30 name characters, two spaces and the duration right-aligned
                ' in 10, which makes 42 characters. The next two lines give the raw clock-in and
                ' clock-out values.
                strP = strP & sOper.ToString.PadRight(30, " ") & "  " & dgv.Rows(x).Cells("UkupnoRada").Value.ToString.PadLeft(10, " ") & Chr(10)
                strP = strP & My.Resources.Prijava0 & dgv.Rows(x).Cells("Prijava").Value & Chr(10)
                strP = strP & My.Resources.Odjava & dgv.Rows(x).Cells("Odjava").Value & Chr(10)
                For i = 1 To myPrinter.ZnakovaUredu
                    strP = strP & "."
                Next
                dtOLD = dtNew

            Next

            strP = strP & Chr(10)

            strPrint = strPrint & strP

            strPrint = strPrint & Chr(10)
            strPrint = strPrint & Chr(10)
            strPrint = strPrint & Chr(10)
            ' Three blank lines leave room above the centred signature line and its caption.
            strPrint = strPrint & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            strPrint = strPrint & POS_Sredina(My.Resources.Potpis, False, myPrinter.ZnakovaUredu, False, False)
            strPrint = strPrint & Chr(10)


            strPrint = strPrint & Chr(10)
            strPrint = strPrint & POSIspis(KrajIspisa(), True, "")
            ' The fully assembled text goes to the printer in one call, so a failure anywhere
            ' earlier means nothing from the body is sent.
            POSIspis(strPrint, False, "")
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


    ''' <summary>
    ''' Prints through the object p line by line instead of building one raw string. The company
    ''' header comes from ZaglavljeFirmeWIN before the empty-grid check, so it is issued even when
    ''' there are no rows.
    ''' </summary>
    Private Sub IspisEvidencijaRVWIN()

        Dim strPrint As String = ""
        Dim dtNew As Date
        Dim dtOLD As Date


        Call ZaglavljeFirmeWIN(-1, False, False)


        Try


            If dgv.RowCount = 0 Then
                Exit Sub
            End If

            ' The title and info lines are only collected here and reach p in a single Write
            ' further down, after the POSCrtaWIN(True) call.
            strPrint = strPrint & POS_Sredina(My.Resources._EVIDENCIJA_RADNOG_VREMENA, False, myPrinter.ZnakovaUredu, False, False)
            POSCrtaWIN(True)


            strPrint = strPrint & My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").ToString.PadRight(5) & Chr(10)

            strPrint = strPrint & My.Resources.Period_od_do & Format(dtpDatumOd.Value, "dd.MM.yyyy") & " - " & Format(dtpDatumDo.Value, "dd.MM.yyyy") & Chr(10)
            strPrint = strPrint & My.Resources.Datum_ispisa0 & Format(Now, "dd.MM.yyyy") & Chr(10)


            p.Write(strPrint)

            POSCrtaWIN(False)

            Dim sOper As String = ""
            For x As Integer = 0 To dgv.RowCount - 1
                dtNew = CType(dgv.Rows(x).Cells("FiskalniDatum").Value, Date)

                sOper = Mid(dgv.Rows(x).Cells("ImeOperatera").Value, 1, 30)
                ' Uses the same date-grouping rule as the raw version: a heading on each date
                ' change, with a rule before it except on the first row.
                If dtOLD <> dtNew Then
                    If x <> 0 Then
                        Call POSCrtaWIN(False)
                    End If
                    p.Print(Format(dtNew, "dd.MM.yyyy"))
                    Call POSCrtaWIN(False)
                End If
                ' p.Write leaves the name on the current line, and the duration is then passed to
                ' POSDesno.
                p.Write(sOper)
                Call POSDesno(CStr(dgv.Rows(x).Cells("UkupnoRada").Value))
                p.Print(My.Resources.Prijava0 & dgv.Rows(x).Cells("Prijava").Value)
                p.Print(My.Resources.Odjava & dgv.Rows(x).Cells("Odjava").Value)
                Call POSCrtaWIN(False)

                dtOLD = dtNew
            Next

            ' Five empty lines leave space for the signature before POS_Sredina prints the line
            ' and its caption.
            p.Print()
            p.Print()
            p.Print()
            p.Print()
            p.Print()
            Call POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            Call POS_Sredina(My.Resources.Potpis, False, 0, False, False)
            ' EndDoc closes the print job built by the calls above.
            p.EndDoc()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
    ''' <summary>
    ''' Requeries the records for the MT setting, the selected operator and the date pickers, then
    ''' rebinds dgv. Any error, including having no row selected, is reported in the Catch.
    ''' </summary>
    Private Sub btnPrikazi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrikazi.MouseUp
        Dim dtRadnici As DataTable

        If dgvOper.RowCount = 0 Then
            Exit Sub
        End If

        dtRadnici = Nothing

        Try


            ' -1 is the ID of the "all employees" row added by the UNION in Load, so that branch
            ' has no operator filter.
            If dgvOper.SelectedRows(0).Cells("IDOper1").Value = -1 Then


                ' Val turns a non-numeric MT setting into 0. Both dates are sent at midnight and
                ' BETWEEN is inclusive, so a FiskalniDatum on the end day counts only if its time
                ' is exactly 00:00:00.
                dtRadnici = SelectResult(" SELECT dbo.Operateri.ID AS IDOper, dbo.Operateri.ImeOperatera, dbo.PrijavaOdjavaDjelatnika.FiskalniDatum,dbo.PrijavaOdjavaDjelatnika.Prijava, dbo.PrijavaOdjavaDjelatnika.Odjava, convert(varchar(5),DateDiff(s, PrijavaOdjavaDjelatnika.Prijava, PrijavaOdjavaDjelatnika.Odjava)/3600)+':'+convert(varchar(5),DateDiff(s, PrijavaOdjavaDjelatnika.Prijava,  PrijavaOdjavaDjelatnika.Odjava)%3600/60)+':'+convert(varchar(5), (DateDiff(s, PrijavaOdjavaDjelatnika.Prijava, PrijavaOdjavaDjelatnika.Odjava)%60)) as UkupnoRada FROM dbo.PrijavaOdjavaDjelatnika INNER JOIN dbo.Operateri ON dbo.Operateri.ID = dbo.PrijavaOdjavaDjelatnika.IDOper WHERE dbo.PrijavaOdjavaDjelatnika.MT = " & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " AND dbo.PrijavaOdjavaDjelatnika.FiskalniDatum BETWEEN '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 00:00:00") & "' and PrijavaOdjavaDjelatnika.Odjava <> '1900-01-01 00:00:00.000' ORDER BY FiskalniDatum, ImeOperatera", False, Nothing)
            Else
                ' Same as the query above plus an Operateri.ID filter taken from the selected row.
                dtRadnici = SelectResult(" SELECT dbo.Operateri.ID AS IDOper, dbo.Operateri.ImeOperatera, dbo.PrijavaOdjavaDjelatnika.FiskalniDatum,dbo.PrijavaOdjavaDjelatnika.Prijava, dbo.PrijavaOdjavaDjelatnika.Odjava, convert(varchar(5),DateDiff(s, PrijavaOdjavaDjelatnika.Prijava, PrijavaOdjavaDjelatnika.Odjava)/3600)+':'+convert(varchar(5),DateDiff(s, PrijavaOdjavaDjelatnika.Prijava,  PrijavaOdjavaDjelatnika.Odjava)%3600/60)+':'+convert(varchar(5), (DateDiff(s, PrijavaOdjavaDjelatnika.Prijava, PrijavaOdjavaDjelatnika.Odjava)%60)) as UkupnoRada FROM dbo.PrijavaOdjavaDjelatnika INNER JOIN dbo.Operateri ON dbo.Operateri.ID = dbo.PrijavaOdjavaDjelatnika.IDOper WHERE dbo.PrijavaOdjavaDjelatnika.MT = " & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and Operateri.ID = " & CLng(dgvOper.SelectedRows(0).Cells("IDOper1").Value) & " AND dbo.PrijavaOdjavaDjelatnika.FiskalniDatum" & " BETWEEN '" & Format(dtpDatumOd.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(dtpDatumDo.Value, "yyyy-MM-dd 00:00:00") & "'" & " and PrijavaOdjavaDjelatnika.Odjava <> '1900-01-01 00:00:00.000'" & " ORDER BY FiskalniDatum, ImeOperatera", False, Nothing)
            End If

            dgv.DataSource = dtRadnici

            dgv.ClearSelection()

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_EVIDENCIJE_ & vbCrLf & vbCrLf & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

  
#Region "SCROLL"

    ''' <summary>
    ''' Left empty; the button's scrolling is done in its MouseUp handler.
    ''' </summary>
    Private Sub btnUP2_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP2.ClickButtonArea

    End Sub

    Private Sub btnUP2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP2.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Pages the record grid up by 26 rows and clamps at the top: index 30 goes to 4, and index
        ' 20 goes to 0.
        If dgv.FirstDisplayedScrollingRowIndex <= 26 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex -= 26

        End If

    End Sub

    Private Sub btnDown2_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown2.ClickButtonArea

    End Sub

    Private Sub btnDown2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown2.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Pages down by 26 only while the new index stays inside the grid: with 50 rows, index 20
        ' moves to 46, while index 30 stays put because 56 >= 50.
        If dgv.FirstDisplayedScrollingRowIndex + 26 >= dgv.Rows.Count Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex += 26
    End Sub


    Private Sub btnUP_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea

    End Sub

    Private Sub btnUP_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgvOper.RowCount = 0 Then Exit Sub
        ' The operator grid pages by 19 rows with the same clamping as the record grid: index 25
        ' goes to 6, and index 10 goes to 0.
        If dgvOper.FirstDisplayedScrollingRowIndex <= 19 Then
            dgvOper.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvOper.FirstDisplayedScrollingRowIndex -= 19

        End If
    End Sub

    Private Sub btnDown_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea

    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgvOper.RowCount = 0 Then Exit Sub
        ' With 40 operators, index 15 moves to 34, while index 25 stays put because 44 >= 40.
        If dgvOper.FirstDisplayedScrollingRowIndex + 19 >= dgvOper.Rows.Count Then Exit Sub
        dgvOper.FirstDisplayedScrollingRowIndex += 19
    End Sub
#End Region

    ''' <summary>
    ''' Left empty; printing starts from btnIspis_MouseUp.
    ''' </summary>
    Private Sub btnIspis_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIspis.ClickButtonArea

    End Sub


End Class
