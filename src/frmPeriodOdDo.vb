''' <summary>
''' Asks for a date range and shows the items sold at this till in that range on
''' frmPregledProdanihArtikala, with an option to print them on the POS printer. Load gives the
''' window its borderless shape and clears both boxes. Each box is reformatted to dd.MM.yyyy when it
''' loses focus, and Enter tabs onward so that step runs. btnOK_Click (also reached with F4) checks
''' both boxes, queries MPRStavke joined to MPRGlava for the MT and BrKase settings, and binds the
''' rows and total to the other form. On a Yes answer it calls IspisProdanihArtikala, which reads
''' the range again from the same two boxes before this form closes.
''' </summary>
Public Class frmPeriodOdDo
    Private Sub frmPeriodOdDo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Form-level shortcuts call the button handlers directly, so F4 runs the same checks as
        ' btnOK and Escape closes just like btnNazad.
        If e.KeyCode = Keys.F4 Then
            btnOK_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            btnNazad_Click(sender, e)
        End If
    End Sub


    Private Sub frmPeriodOdDo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The size is fixed before the path is built because every arc and line below is placed
        ' from Width and Height; changing the size afterwards would leave the region clipped to
        ' the old outline.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Height = 339
        Me.Width = 562

        ' Each corner is drawn as a quarter of a 40x40 ellipse, which gives a 20-pixel corner
        ' radius. The figure runs clockwise from the top-left corner (start angle 180, sweep 90)
        ' through the top, right and bottom edges. CloseFigure joins the last arc back to the
        ' start.
        Dim gp As New Drawing2D.GraphicsPath()

        gp.StartFigure()
        gp.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        gp.AddLine(40, 0, Me.Width - 40, 0)
        gp.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        gp.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        gp.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        gp.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        gp.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        gp.CloseFigure()

        ' Setting Region clips both drawing and mouse hits to the rounded outline. With a 562x339
        ' window, the straight top edge runs from x=40 to x=522.
        Me.Region = New Region(gp)


        ' Both boxes are cleared on every load, so a reused instance never keeps an earlier range.
        ' Focus then goes to the box that holds the lower bound.
        Me.txtOd.Clear()
        Me.txtDo.Clear()
        Me.txtOd.Focus()
        ' The NacinRada setting defaults to "1", so the blue background and the Esc/F4 hint labels
        ' appear only when it is set to "0" explicitly.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = System.Drawing.Color.LightSteelBlue
            lblEsc.Visible = True
            lblF4.Visible = True
        Else
            lblEsc.Visible = False
            lblF4.Visible = False
        End If

    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        Try
            ' The same poruka_radim call is made once more if the first one throws. The form
            ' closes either way.
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
        End Try
        Me.Close()
    End Sub

    Private Sub btnOd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOd.Click
        ' The value returned by frmKolicina.NumDatum is put through IzrDatum and Format, so it
        ' ends up in the same dd.MM.yyyy shape as typed input.
        Me.txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0D, False, False)
        Me.txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub btnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDo.Click
        Me.txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0D, False, False)
        Me.txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

    Private Sub txtOd_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOd.KeyDown
        ' Sending Tab moves focus to the next control. That fires LostFocus on this box, which is
        ' where the text gets normalized.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtOd_LostFocus(sender As Object, e As EventArgs) Handles txtOd.LostFocus
        ' Whatever was typed is replaced by IzrDatum's result formatted as dd.MM.yyyy. That format
        ' is always 10 characters, which is the length btnOK_Click checks for.
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")

    End Sub

    Private Sub txtDo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDo.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)

        End If
    End Sub

    Private Sub txtDo_LostFocus(sender As Object, e As EventArgs) Handles txtDo.LostFocus
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click


        ' Any empty box stops here. DoEvents lets pending window messages run before the
        ' one-second pause, and focus is then put back in the first box.
        If Len(Me.txtOd.Text) = 0 Or Len(Me.txtOd.Text) = 0 Or Me.txtOd.Text = "" Or Me.txtDo.Text = "" Then
            Poruka(My.Resources.UPIŠITE_PERIOD)
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            Me.txtOd.Focus()
            Exit Sub
        End If

        ' Each of the checks below stops at the first failure. It shows the message for that box,
        ' waits one second, and puts focus back in the box at fault.
        If Len(Me.txtOd.Text) <> 10 Then

            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
            System.Threading.Thread.Sleep(1000)
            Me.txtOd.Focus()
            Exit Sub
        End If
        If Len(Me.txtDo.Text) <> 10 Then

            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
            System.Threading.Thread.Sleep(1000)
            Me.txtDo.Focus()
            Exit Sub
        End If


        If Not IsNumeric(Me.txtOd.Text) Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
            System.Threading.Thread.Sleep(1000)
            Me.txtOd.Focus()
            Exit Sub
        End If


        If Not IsNumeric(Me.txtDo.Text) Then

            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
            System.Threading.Thread.Sleep(1000)
            Me.txtDo.Focus()
            Exit Sub
        End If

        Try
            ' The title on the other form is set before the query runs. If the query fails, the
            ' title already shows the new range.
            frmPregledProdanihArtikala.lblNazivPregleda.Text = My.Resources.PREGLED_PRODANIH_ARTIKALA_ZA_P & txtOd.Text & My.Resources._DO & txtDo.Text
            Dim dt As DataTable = Nothing
            Dim sSQL As String = ""

            ' In the "0" variant the query groups sales only by item name and price. Any other
            ' value also joins Artikli, so rows are grouped and ordered by Artikli.Hrana first.
            ' Iznos is quantity × price × (1 − item discount/100) × (1 − header discount/100). For
            ' example, 2 × 10.00 with 10 and 5 percent discounts gives 20 × 0.9 × 0.95 = 17.10.
            If lblPiceHrana.Text = "0" Then
                ' The lower date is taken from 00:00:00 and the upper from 23:59:59, so BETWEEN
                ' covers both whole end days. Convert.ToDateTime reads the dd.MM.yyyy text using
                ' the current culture.
                sSQL = "Select MPRStavke.NazivArtikla," &
                        "SUM(MPRStavke.Kolicina) as Kolicina," &
                        "MPRStavke.MPC, SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos " &
                        "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' " &
                        "group by MPRStavke.NazivArtikla,MPRStavke.MPC order by MPRStavke.NazivArtikla"
                dt = modPCKasa.SelectResult(sSQL, False, Nothing)
            Else
                sSQL = "Select MPRStavke.NazivArtikla," &
                      "SUM(MPRStavke.Kolicina) as Kolicina," &
                      "MPRStavke.MPC, SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos " &
                      "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID" &
                      " inner join Artikli on Artikli.ID=MPRStavke.IDArtikla" &
                      " where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' " &
                      "group by MPRStavke.NazivArtikla,MPRStavke.MPC,Artikli.Hrana order by Artikli.Hrana,MPRStavke.NazivArtikla"
                dt = modPCKasa.SelectResult(sSQL, False, Nothing)
            End If

            ' The table is bound to the other form's grid, and ClearSelection leaves no row
            ' highlighted when that form appears.
            frmPregledProdanihArtikala.dgv.DataSource = dt
            frmPregledProdanihArtikala.dgv.ClearSelection()

            Dim suma As Decimal = 0
            ' The total is summed from the grid's Iznos cells rather than from dt. It is shown
            ' with thousands separators and two decimals.
            For x As Integer = 0 To frmPregledProdanihArtikala.dgv.RowCount - 1
                suma = suma + frmPregledProdanihArtikala.dgv.Rows(x).Cells("Iznos").Value
            Next

            frmPregledProdanihArtikala.lblIznos.Text = Format(suma, "#,##0.00")


            ' The print prompt appears only when the query returned rows. The form closes whether
            ' the user answers Yes or No.
            If dt.Rows.Count > 0 Then
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS_PROMETA_ZA_PER, My.Resources.PREGLED_PROMETA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    IspisProdanihArtikala(My.Resources.OD & txtOd.Text & My.Resources._DO & txtDo.Text)
                End If

            End If


            Me.Close()
        Catch ex As Exception
            ' On any failure the message includes the exception text and Close is skipped, so the
            ' user can correct the range and try again.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_PRODANIH_ART & vbCrLf & vbCrLf & ex.Message, My.Resources.PRODANI_ARTIKLI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub IspisProdanihArtikala(ByVal DatumPrometa As String)
        ' Nothing is printed when the grid on the other form is empty.
        If frmPregledProdanihArtikala.dgv.RowCount = 0 Then Exit Sub

        Dim dt As DataTable = Nothing

        ' The same lblPiceHrana switch as in btnOK_Click picks the query, now crossed with
        ' chkIspisPoOperaterima, which gives four variants. The per-operator variants left-join
        ' Operateri, so sales whose operator has no matching row are still listed. They order by
        ' Operater first, which keeps each operator's rows together for the header logic below.
        If lblPiceHrana.Text = "0" Then
            If frmPregledProdanihArtikala.chkIspisPoOperaterima.Checked = True Then
                dt = modPCKasa.SelectResult("Select MPRStavke.NazivArtikla," &
                                             "SUM(MPRStavke.Kolicina) as Kolicina," &
                                             "MPRStavke.MPC, SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos, MPRGlava.Operater, Operateri.ImeOperatera " &
                                             "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID left join Operateri on Operateri.ID = MPRGlava.Operater where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' " &
                                             "group by MPRStavke.NazivArtikla,MPRStavke.MPC,MPRGlava.Operater,Operateri.ImeOperatera order by MPRGlava.Operater, MPRStavke.NazivArtikla", False, Nothing)
            Else
                dt = modPCKasa.SelectResult("Select MPRStavke.NazivArtikla," &
                                             "SUM(MPRStavke.Kolicina) as Kolicina," &
                                             "MPRStavke.MPC, SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos " &
                                             "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' " &
                                             "group by MPRStavke.NazivArtikla,MPRStavke.MPC order by MPRStavke.NazivArtikla", False, Nothing)
            End If

        Else
            If frmPregledProdanihArtikala.chkIspisPoOperaterima.Checked = True Then
                dt = modPCKasa.SelectResult("Select MPRStavke.NazivArtikla," &
                                             "SUM(MPRStavke.Kolicina) as Kolicina," &
                                             "MPRStavke.MPC, SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos, MPRGlava.Operater, Operateri.ImeOperatera " &
                                             "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " &
                                             "inner join Artikli on Artikli.ID = MPRStavke.IDArtikla left join Operateri on Operateri.ID = MPRGlava.Operater where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' " &
                                             "group by MPRStavke.NazivArtikla,MPRStavke.MPC,MPRGlava.Operater,Operateri.ImeOperatera,Artikli.Hrana order by MPRGlava.Operater,Artikli.Hrana, MPRStavke.NazivArtikla", False, Nothing)
            Else
                dt = modPCKasa.SelectResult("Select MPRStavke.NazivArtikla," &
                                             "SUM(MPRStavke.Kolicina) as Kolicina," &
                                             "MPRStavke.MPC, SUM(MPRStavke.Kolicina*MPRStavke.MPC*(1-MPRStavke.Popust/100)*(1-MPRGlava.Popust/100)) as Iznos " &
                                             "from MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID " &
                                             "inner join Artikli on Artikli.ID = MPRStavke.IDArtikla where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "' " &
                                             "group by MPRStavke.NazivArtikla,MPRStavke.MPC,Artikli.Hrana order by Artikli.Hrana,MPRStavke.NazivArtikla", False, Nothing)
            End If

        End If

        Dim ispis_val As String = ""


        ' The setting defaults to "1", so unless it is turned off the drawer command is put at the
        ' very start of the print buffer.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
            ispis_val = ispis_val & ESC2String(myPrinter.ESCLadica)
        Else
            ispis_val = ispis_val
        End If

        ' Each piece is passed to POSIspis with True and the result is appended to the buffer. The
        ' whole buffer then goes out in one final call with False.
        ispis_val = ispis_val & POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")


        Try
            ispis_val = ispis_val + My.Resources.Kasa0 & GetSetting(myEXEname, "Param", "BrKase", "0").ToString & vbLf
            ispis_val = ispis_val + My.Resources.Datum_ispisa & Format(DateTime.Now, "dd.MM.yyyy HH:mm:ss") & vbLf
            ispis_val = ispis_val + My.Resources.Datum_prometa & DatumPrometa & vbLf
            ispis_val = ispis_val + My.Resources.Ispisao & myImeOperatera & vbLf
            ' Each separator line is ZnakovaUredu characters long, so it spans exactly the
            ' printer's line width.
            For x As Integer = 1 To myPrinter.ZnakovaUredu
                ispis_val = ispis_val + "="
            Next
            ispis_val = ispis_val + vbLf + vbLf
            ispis_val = ispis_val + POS_Sredina(My.Resources._PRODANI_ARTIKLI, False, myPrinter.ZnakovaUredu, False, False) & vbLf
            For x As Integer = 1 To myPrinter.ZnakovaUredu
                ispis_val = ispis_val + "="
            Next
            ispis_val = ispis_val + vbLf + vbLf

            ' The column header uses the same widths as the item lines: 20 for the name, 1 space,
            ' 10 for quantity, 1 space and 10 for price, which is 42 characters.
            ispis_val = ispis_val & My.Resources.NAZIV_ARTIKLA.PadRight(20, " ") & " " & My.Resources.KOLIČINA1.PadLeft(10) & " " & My.Resources.CIJENA.PadLeft(10) & vbLf

            For x As Integer = 1 To myPrinter.ZnakovaUredu
                ispis_val = ispis_val + "="
            Next
            ispis_val = ispis_val + vbLf
            Dim ukupno As Decimal = 0
            ' pomoc_id holds the operator of the previous row. A header is printed whenever the
            ' current row's operator differs from it. Because it starts at 0, the first row gets a
            ' header unless its operator is 0.
            Dim pomoc_id As Long = 0
            Dim pomDT As DataTable = Nothing

            For i As Integer = 0 To dt.Rows.Count - 1
                If frmPregledProdanihArtikala.chkIspisPoOperaterima.Checked = True Then
                    If pomoc_id <> dt.Rows(i).Item("Operater") Then
                        ' The operator subtotal comes from a separate query that sums the stored
                        ' MPRStavke.Iznos column for that operator and range. A DBNull result,
                        ' meaning no rows, is printed as 0.
                        pomDT = modPCKasa.SelectResult("Select Sum(MPRStavke.Iznos) as Iznos From MPRStavke inner join MPRGlava on MPRGlava.ID = MPRStavke.ID where MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and MPRGlava.Operater = " & dt.Rows(i).Item("Operater") & " and MPRGlava.Datum between '" & Format(Convert.ToDateTime(txtOd.Text), "yyyy-MM-dd 00:00:00") & "' and '" & Format(Convert.ToDateTime(txtDo.Text), "yyyy-MM-dd 23:59:59") & "'", False, Nothing)
                        ispis_val = ispis_val & vbLf
                        ispis_val = ispis_val + My.Resources.Djelatnik & dt.Rows(i).Item("ImeOperatera") & vbLf
                        ' The amount is padded to 10 characters and then right-aligned in a field
                        ' of ZnakovaUredu − 8 characters. On a 40-character line that field is 32
                        ' characters wide.
                        ispis_val = ispis_val + My.Resources.UKUPNO0 & Format(IIf(IsDBNull(pomDT.Rows(0).Item("Iznos")), 0, pomDT.Rows(0).Item("Iznos")), "#,##0.00").PadLeft(10, " ").PadLeft(myPrinter.ZnakovaUredu - 8) & vbLf
                        For x As Integer = 1 To myPrinter.ZnakovaUredu
                            ispis_val = ispis_val + "-"
                        Next
                    End If

                    ' The name is cut to its first 20 characters and padded. Quantity is shown
                    ' with three decimals and price with two, each right-aligned in 10 characters.
                    ispis_val = ispis_val & Mid(dt.Rows(i).Item("NazivArtikla"), 1, 20).PadRight(20, " ") & " " & Format(dt.Rows(i).Item("Kolicina"), "#,##0.000").PadLeft(10) & " " & Format(dt.Rows(i).Item("MPC"), "#,##0.00").PadLeft(10) & vbLf
                    ' ukupno adds up the query's computed Iznos for every row, whichever layout is
                    ' used. It feeds the grand total at the end.
                    ukupno = ukupno + dt.Rows(i).Item("Iznos")
                    pomoc_id = dt.Rows(i).Item("Operater")
                Else
                    ispis_val = ispis_val & Mid(dt.Rows(i).Item("NazivArtikla"), 1, 20).PadRight(20, " ") & " " & Format(dt.Rows(i).Item("Kolicina"), "#,##0.000").PadLeft(10) & " " & Format(dt.Rows(i).Item("MPC"), "#,##0.00").PadLeft(10) & vbLf
                    ukupno = ukupno + dt.Rows(i).Item("Iznos")
                End If
            Next

            For x As Integer = 1 To myPrinter.ZnakovaUredu
                ispis_val = ispis_val + "="
            Next
            ispis_val = ispis_val + vbLf
            ' The grand total is right-aligned in a field of ZnakovaUredu − 11 characters, after
            ' the SVEUKUPNO label.
            ispis_val = ispis_val + My.Resources.SVEUKUPNO & Format(ukupno, "#,##0.00").PadLeft(10, " ").PadLeft(myPrinter.ZnakovaUredu - 11) & vbLf
            ispis_val = ispis_val & POSIspis(Trailer(True, False, "", False, 0), True, "")
            ispis_val = ispis_val & POSIspis(KrajIspisa(), True, "")
            POSIspis(ispis_val, False, "")

        Catch ex As Exception
            ' A failure while building or sending the printout only shows a message. The buffer
            ' built so far is dropped without being printed.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_PRODANIH_ART0 & vbCrLf & ex.Message, My.Resources.PRODANI_ARTIKLI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


    Private Sub txtOd_TextChanged(sender As Object, e As EventArgs) Handles txtOd.TextChanged

    End Sub
End Class
