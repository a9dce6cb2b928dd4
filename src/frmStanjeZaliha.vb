' Shows and prints stock levels for one chosen day. The display button has ZalihaNCSviArtikli fill
' the temporary table #TempStanjeSVIArtikli for the configured MT and the end of that day. It then
' joins that table with Artikli and Odjeli, copies the rows into a five-column DataTable bound to
' the grid, and drops the temporary table. Every print path reads from the grid, so a print shows
' the result of the last display. The A4 path hands the grid's DataSource to a report, while the
' receipt path builds either a raw text job or a Windows print job row by row.
Imports System.Data.SqlClient

Public Class frmStanjeZaliha

    ''' <summary>
    ''' Returns to frmRobno when lblSmartPosPlus shows "1" and to frmOstaleFunkcije otherwise; the
    ''' Escape branch of the KeyDown handler repeats this same choice.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click

        If lblSmartPosPlus.Text = "1" Then
            frmRobno.Show()

            Me.Close()
        Else

            frmOstaleFunkcije.Show()
            Me.Close()
        End If

    End Sub

    Private Sub btnPrikaz_Click(sender As System.Object, e As System.EventArgs) Handles btnPrikaz.Click

        ' The False call here is paired with a True call on both the success and the error path;
        ' DoEvents lets pending UI messages run before the long work blocks the thread.
        poruka_radim(False, "", "")
        My.Application.DoEvents()
        Try
            Dim dtT_RAC As DataTable = Nothing
            ' The command uses the shared myConnection and mTransaction, because the DROP at the
            ' end only finds the # table on the session that created it.
            Dim sqlCmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
            Dim sSQL As String = ""
            Dim where_uslov As String = ""
            Dim orderby_field As String = ""
            Dim sqlJoin As String = ""
            ' Rows are sorted by article name, by department ID, or otherwise by the Hrana flag;
            ' the spaces keep the concatenated SQL words apart.
            If rbSortAbeceda.Checked = True Then orderby_field = " Artikli.Naziv" Else If rbSortOdjel.Checked Then orderby_field = " Odjeli.ID" Else orderby_field = " Artikli.Hrana "
            If rbTrgovina.Checked = True Then
                ' rbTrgovina selects Vrsta 9, 96 and 93, and any other choice selects 2 and 3; the
                ' parentheses keep the OR group whole inside the WHERE clause.
                where_uslov = "(Vrsta=9 or Vrsta=96 or Vrsta=93)"
            Else
                where_uslov = "(Vrsta=2 or Vrsta=3)"
            End If

            ' The columns have fixed names because both receipt prints read cells by the names
            ' NazivArtikla and Zaliha, so renaming a column breaks printing.
            Dim dtRC As New DataTable("dtTmp")
            Dim DataColumn1 As New DataColumn("NazivArtikla", GetType(System.String))
            Dim DataColumn2 As New DataColumn("Zaliha", GetType(System.Decimal))
            Dim DataColumn9 As New DataColumn("IDOdjela", GetType(System.Int64))
            Dim DataColumn8 As New DataColumn("NazivOdjela", GetType(System.String))
            Dim DataColumn18 As New DataColumn("Hrana", GetType(System.Boolean))
            dtRC.Columns.Add(DataColumn1)
            dtRC.Columns.Add(DataColumn2)
            dtRC.Columns.Add(DataColumn9)
            dtRC.Columns.Add(DataColumn8)
            dtRC.Columns.Add(DataColumn18)

            ' The date is reformatted to 23:59:59, so movements at any time on the chosen day
            ' count; a label for day D becomes D 23:59:59. The MT number comes from the saved
            ' settings and defaults to 1 here.
            ZalihaNCSviArtikli(CInt(GetSetting(myEXEname, "Param", "MT", "1")), CDate(Format(IzrDatum(lblDatum.Text), "yyyy-MM-dd 23:59:59")))
            ' The inner joins leave out articles that have no department or no row in the
            ' temporary table; Saldo becomes the Zaliha column below.
            dtT_RAC = SelectResult("Select Artikli.ID, Artikli.Naziv as NazivArtikla, Odjeli.ID as IDOdjela, Odjeli.Naziv as NazivOdjela, Artikli.Hrana,#TempStanjeSVIArtikli.Saldo from Artikli inner join Odjeli on Artikli.Odjel = Odjeli.ID inner join #TempStanjeSVIArtikli on #TempStanjeSVIArtikli.IDArtikla=Artikli.ID where" & where_uslov & "order by " & orderby_field, False, Nothing)

            ' Rows are copied one at a time, with Saldo mapped to Zaliha; with no rows the grid is
            ' still bound to the empty table, which clears any earlier result.
            If dtT_RAC.Rows.Count > 0 Then
                For i As Integer = 0 To dtT_RAC.Rows.Count - 1
                    Dim newRow As DataRow = dtRC.NewRow()
                    newRow("NazivArtikla") = dtT_RAC.Rows(i)("NazivArtikla")
                    newRow("Zaliha") = dtT_RAC.Rows(i)("Saldo")
                    newRow("IDOdjela") = dtT_RAC.Rows(i)("IDOdjela")
                    newRow("NazivOdjela") = dtT_RAC.Rows(i)("NazivOdjela")
                    newRow("Hrana") = dtT_RAC.Rows(i)("Hrana")
                    dtRC.Rows.Add(newRow)
                Next
            End If
            DataGridView1.DataSource = dtRC
            ' The DROP runs only after the grid is bound, so the displayed data no longer depends
            ' on the temporary table, and the next display can create it again.
            sSQL = "DROP Table #TempStanjeSVIArtikli"
            sqlCmd.CommandText = sSQL
            sqlCmd.ExecuteNonQuery()
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_IZRAČUNU_TRENUTNE_Z & vbCrLf & vbCrLf & ex.Message, My.Resources.IZRAČUN_ZALIHE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Escape mirrors btnOdustani, while F2 and F3 call the Prikaz and Ispis handlers directly with
    ''' this event's arguments.
    ''' </summary>
    Private Sub frmStanjeZaliha_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If lblSmartPosPlus.Text = "1" Then
                frmRobno.Show()

                Me.Close()
            Else

                frmOstaleFunkcije.Show()
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            btnPrikaz_Click(sender, e)
        ElseIf e.KeyCode = Keys.F3 Then
            btnIspis_Click(sender, e)
        End If
    End Sub

    Private Sub frmStanjeZaliha_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' NacinRada "0" switches to the alternative look: function-key captions, rbSortPice_Hrana
        ' and rbUgo hidden, and rbTrgovina forced on, so the query uses the first Vrsta group.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = System.Drawing.Color.LightSteelBlue
            btnPrikaz.Text = My.Resources.F2_Prikaz
            btnIspis.Text = My.Resources.F3_Ispis
            btnOdustani.Text = My.Resources.ESC_Odustani
            rbSortPice_Hrana.Visible = False
            rbUgo.Visible = False
            rbTrgovina.Checked = True
            Dim xControl As Object
            Dim yControl As Object
            ' Properties are accessed late-bound on Object to recolor each top-level control by
            ' its type; group boxes are walked one level down to reach their children.
            For Each xControl In Me.Controls
                If TypeOf xControl Is Label Or TypeOf xControl Is Button Or TypeOf xControl Is CheckBox Or TypeOf xControl Is RadioButton Then
                    xControl.forecolor = System.Drawing.Color.MidnightBlue
                    xControl.backcolor = System.Drawing.Color.Transparent
                ElseIf TypeOf xControl Is GroupBox Then
                    xControl.forecolor = System.Drawing.Color.MidnightBlue
                    For Each yControl In xControl.controls
                        yControl.backcolor = System.Drawing.Color.Transparent
                        yControl.forecolor = System.Drawing.Color.MidnightBlue
                    Next
                ElseIf TypeOf xControl Is TextBox Or TypeOf xControl Is NumericUpDown Then
                    xControl.forecolor = System.Drawing.Color.MidnightBlue
                    xControl.backcolor = System.Drawing.Color.WhiteSmoke
                ElseIf TypeOf xControl Is DataGridView Then
                    xControl.BackgroundColor = System.Drawing.Color.WhiteSmoke
                    xControl.GridColor = System.Drawing.Color.LightSteelBlue
                    xControl.DefaultCellStyle.ForeColor = System.Drawing.Color.MidnightBlue
                    xControl.DefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke
                    xControl.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.MidnightBlue
                    xControl.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.WhiteSmoke
                End If
            Next
        End If

        ' The default date is today in dd.MM.yyyy; the display reads it back through IzrDatum, and
        ' both print paths print the label text.
        lblDatum.Text = Format(Date.Now, "dd.MM.yyyy")

    End Sub

    Private Sub btnUp_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click

        If DataGridView1.RowCount = 0 Then Exit Sub
        ' Pages up by 14 rows and stops at the first row: a top row of 10 goes to 0, and 30 goes
        ' to 16.
        If DataGridView1.FirstDisplayedScrollingRowIndex <= 14 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex - 14
        End If

    End Sub

    Private Sub btnDown_Click(sender As System.Object, e As System.EventArgs) Handles btnDown.Click

        If DataGridView1.RowCount = 0 Then
            Exit Sub
        Else
            ' Pages down by 14 only if the new top row exists: with 20 rows and the top at 10, 24
            ' >= 20, so nothing moves.
            If DataGridView1.FirstDisplayedScrollingRowIndex + 14 >= DataGridView1.Rows.Count Then Exit Sub
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex + 14
        End If

    End Sub

    Private Sub btnDatum_Click(sender As System.Object, e As System.EventArgs) Handles btnDatum.Click
        ' The date from frmKolicina.NumDatum passes through IzrDatum and is stored as text; the
        ' label is the only place the date lives for display and printing.
        lblDatum.Text = CStr(IzrDatum(frmKolicina.NumDatum(False, My.Resources.DATUM0, False, 0D, False, False)))

    End Sub

    Private Sub btnIspis_Click(sender As System.Object, e As System.EventArgs) Handles btnIspis.Click
        Dim ODGOVOR As DialogResult
        Dim IspisNaA4 As Boolean
        ' Yes prints the A4 report, No prints on the receipt printer, and Cancel prints nothing.
        ' IspisNaA4 holds only this A4 choice.
        ODGOVOR = moj_msgbox(My.Resources.ISPIS_NA_A4, My.Resources.ODABIR_ISPISA, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If ODGOVOR = DialogResult.Yes Then
            IspisNaA4 = True
        ElseIf ODGOVOR = DialogResult.No Then
            IspisNaA4 = False
        Else
            Exit Sub
        End If
        If IspisNaA4 = True Then
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            Try

                Dim NazivMT As String = ""
                Dim dt As DataTable = Nothing

                ' The MT name for the report header is looked up by the configured MT number,
                ' which defaults to 0 here; with no match it stays empty.
                dt = SelectResult("Select NazivMT from MT where MT=" & CInt(GetSetting(myEXEname, "Param", "MT", "0")).ToString(), False, Nothing)
                If dt.Rows.Count > 0 Then NazivMT = dt.Rows(0)("NazivMT")
                ' The table built by btnPrikaz goes to the report directly as the grid's
                ' DataSource, together with the label date.
                dx_ispis("xrpt_stanje_zaliha_bez_nc", DataGridView1.DataSource, Nothing, Nothing, "STANJE ZALIHA", NazivMT, "", "", "", lblDatum.Text, "", "", False, "", "", Nothing)
                poruka_radim(True, "", "")
            Catch ex As Exception
                ' Here a failure closes the busy message and shows an error box.
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            IspisStanjeZalihe()
        End If
    End Sub
    Private Sub IspisStanjeZalihe()
        ' RacuniRAWIspis "0" sends the job through the Windows print path; any other value builds
        ' one string for the raw receipt printer.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            IspisStanjeZaliheWIN()
            Exit Sub
        End If
        Dim Ispis As String = ""
        Dim Ispis1 As String = ""
        ' When this setting is "1", the drawer-open escape sequence is placed at the very start of
        ' the print string.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then

            Ispis = Ispis & ESC2String(myPrinter.ESCLadica)
        Else

            Ispis = Ispis
        End If
        ' The company header is added before the Try, so it is built even when the grid turns out
        ' to be empty and nothing is printed.
        Ispis = Ispis & POSIspis(ZaglavljeFirme(-1L, False, False, False, False), True, "")

        Try


            If DataGridView1.RowCount = 0 Then
                Exit Sub
            Else
                Ispis = Ispis & POS_Sredina(My.Resources._STANJE_ZALIHA, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)

                ' Each separator line is exactly ZnakovaUredu characters long, which is one full
                ' printer line.
                For j As Integer = 1 To myPrinter.ZnakovaUredu
                    Ispis = Ispis & "="
                Next j
                Ispis = Ispis & My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").ToString.PadRight(5) & My.Resources.Datum & lblDatum.Text & Chr(10)

                For j As Integer = 1 To myPrinter.ZnakovaUredu
                    Ispis = Ispis & "="
                Next j
                Ispis = Ispis & My.Resources.NAZIV_ARTIKLA_ZALIHA & Chr(10)

                For j As Integer = 1 To myPrinter.ZnakovaUredu
                    Ispis = Ispis & "="
                Next j
                Ispis = Ispis & Chr(10)
                Dim Artikal As String
                Artikal = ""
                For I As Integer = 0 To DataGridView1.RowCount - 1
                    Artikal = DataGridView1.Rows(I).Cells("NazivArtikla").Value
                    ' Each row is the name, cut or padded to 30 characters, followed by the
                    ' quantity with three decimals and grouping, right-aligned in the rest of the
                    ' line; at 40 characters per line the quantity gets 40 - 30 = 10 columns.
                    Ispis1 = Ispis1 & Mid(Artikal, 1, 30).ToString.PadRight(30, " "c) & Format(DataGridView1.Rows(I).Cells("Zaliha").Value, "#,##0.000").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & Chr(10)
                Next

                For j As Integer = 1 To myPrinter.ZnakovaUredu
                    Ispis1 = Ispis1 & "="
                Next j
                Ispis1 = Ispis1 & Chr(10)

                ' The article rows and the closing separator are collected in Ispis1 and then
                ' appended in one step after the column heading.
                Ispis = Ispis & Ispis1
                Ispis = Ispis & Chr(10)
                Ispis = Ispis & Chr(10)
                Ispis = Ispis & Chr(10)
                Ispis = Ispis & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
                Ispis = Ispis & POS_Sredina(My.Resources.Potpis, False, myPrinter.ZnakovaUredu, False, False)
                Ispis = Ispis & Chr(10)
                Ispis = Ispis & Chr(10)
                Ispis = Ispis & POSIspis(KrajIspisa(), True, "")
                ' After everything from the drawer code to the KrajIspisa footer has been
                ' appended, the whole string is passed to POSIspis once, this time with False.
                POSIspis(Ispis, False, "")
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
    End Sub
    Private Sub IspisStanjeZaliheWIN()
        Dim Ispis As String = ""
        Dim Ispis1 As String = ""
        ' The header starts the Windows job before the Try; every path after it ends in p.EndDoc
        ' or p.KillDoc, so the started job is always ended or discarded.
        ZaglavljeFirmeWIN(-1L, False, False)

        Try
            If DataGridView1.RowCount = 0 Then
                p.KillDoc()
                Exit Sub
            Else
                ' The title and the MT/date line are collected in Ispis and written with one
                ' p.Write between the separator calls.
                Ispis = Ispis & POS_Sredina(My.Resources._STANJE_ZALIHA, False, myPrinter.ZnakovaUredu, False, False)
                POSCrtaWIN(True)
                Ispis = Ispis & My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").ToString.PadRight(5) & My.Resources.Datum & lblDatum.Text & Chr(10)
                p.Write(Ispis)
                POSCrtaWIN(True)
                p.Write(My.Resources.NAZIV_ARTIKLA)
                POSDesno("ZALIHA")
                POSCrtaWIN(True)
                Dim Artikal As String = ""
                For I As Integer = 0 To DataGridView1.RowCount - 1
                    ' Each row writes the first 30 characters of the article name, then hands the
                    ' formatted quantity to POSDesno.
                    Artikal = DataGridView1.Rows(I).Cells("NazivArtikla").Value
                    p.Write(Mid(Artikal, 1, 30))
                    POSDesno(Format(DataGridView1.Rows(I).Cells("Zaliha").Value, "#,##0.000"))
                Next
                POSCrtaWIN(True)
                ' Five p.Print calls separate the closing separator from the signature line and
                ' the Potpis caption.
                p.Print()
                p.Print()
                p.Print()
                p.Print()
                p.Print()
                POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
                POS_Sredina(My.Resources.Potpis, False, 0, False, False)

                p.EndDoc()
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            p.KillDoc()
            Exit Sub
        End Try
    End Sub

End Class
