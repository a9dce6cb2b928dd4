' Runs the point-of-sale screen's department buttons, quick-item buttons, sub-table buttons and
' table discount. A department click reads that department's items from the database and restyles
' the quick-item buttons (mButtonFavorit) from the rows. Sub-table buttons keep the chosen
' sub-table in btn_podstol_all.Tag, with -1 meaning all sub-tables, and pass it to PrikažiStol;
' boje_podstolova colours the buttons from that same Tag. The discount routine works on the shared
' myConnection and mTransaction. It rewrites Popust on the table's order lines, rebuilds the
' per-type discount records, and then recalculates the total label.
Imports CButtonLib
Imports System.Data.SqlClient

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the item search. A returned ID of 0 counts as no selection and only clears the EAN
    ''' box. Any other ID is ordered through Narudzba, and the quantity box goes back to 1.
    ''' Exceptions are swallowed silently.
    ''' </summary>
    Private Sub lblNazivArtikla_Click(sender As Object, e As EventArgs) Handles lblNazivArtikla.Click
        Try
            Dim IDArtikla = frmFindPLU.FindPLUUGO(0, 4, 9, "", 96, True)
            If IDArtikla = 0 Then
                Me.txtEAN.Clear()
                Exit Sub
            End If
            Narudzba(IDArtikla, False, 0, False, "", False)
            Me.txtKol.Text = "1"
            Me.txtEAN.Clear()
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Handles all 24 department buttons. The clicked button's Tag carries the department ID that
    ''' is passed to PrikaziOdjel.
    ''' </summary>
    Private Sub btnOdjel1_clickbuttonarea(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnOdjel1.ClickButtonArea, _
        btnOdjel2.ClickButtonArea, btnOdjel3.ClickButtonArea, btnOdjel4.ClickButtonArea, _
        btnOdjel5.ClickButtonArea, btnOdjel6.ClickButtonArea, btnOdjel7.ClickButtonArea, btnOdjel8.ClickButtonArea, _
        btnOdjel9.ClickButtonArea, btnOdjel10.ClickButtonArea, btnOdjel11.ClickButtonArea, btnOdjel12.ClickButtonArea, _
        btnOdjel13.ClickButtonArea, btnOdjel14.ClickButtonArea, btnOdjel15.ClickButtonArea, _
        btnOdjel16.ClickButtonArea, btnOdjel17.ClickButtonArea, btnOdjel18.ClickButtonArea, btnOdjel19.ClickButtonArea, btnOdjel20.ClickButtonArea, _
        btnOdjel21.ClickButtonArea, btnOdjel22.ClickButtonArea, btnOdjel23.ClickButtonArea, btnOdjel24.ClickButtonArea
        Call NultoPostavljanje()
        PrikaziOdjel(CType(sender, Control).Tag)
        Dim b As CButton = CType(sender, CButton)
        ' Every department button is reset to grey before the sender turns green. Reversing these
        ' two lines would overwrite the green, and without the reset earlier selections would stay
        ' highlighted.
        BrziOdjeliBorderColor()
        b.BorderColor = Color.FromArgb(0, 255, 0)
    End Sub

    ''' <summary>
    ''' The loop variable is Object, so BorderColor is set through late binding on every control in
    ''' both department panels. The light grey (E0,E0,E0) matches the default border used for the
    ''' quick-item buttons.
    ''' </summary>
    Private Sub BrziOdjeliBorderColor()
        Try
            For Each ele In pnlOdjel1.Controls
                ele.BorderColor() = Color.FromArgb(&HE0, &HE0, &HE0)
            Next
            For Each ele In pnlOdjel2.Controls
                ele.BorderColor() = Color.FromArgb(&HE0, &HE0, &HE0)
            Next
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub PrikaziOdjel(ByVal IDOdjela As Long)
        Try
            LogoutTimer()
            ' When option 202 is "1" and the table label reads 99, the department is also shown on
            ' frm_big_screen. Its Tag keeps the ID as a string.
            If mod_app_options.read_opt(1, 202, False) = "1" And lblStol.Text = 99 Then
                frm_big_screen.Tag = IDOdjela.ToString
                frm_big_screen.prikaz_odjela(IDOdjela)
            End If

            Dim mBrziOdjel As DataTable = Nothing

            ' Option 203 picks between two queries. With "0", every active price-list item for
            ' this MT and till is used. Otherwise the items are further limited to IDs listed in
            ' cjenik_podbroj for myPodBrKase.
            If mod_app_options.read_opt(1, 203, False) = "0" Then
                ' Excludes Vrsta 2 and inactive items. A left join to Sortiranje supplies the
                ' per-till order RB and colour Boja, both defaulting to 0. Items with
                ' DnevnaPonuda=0 are kept, and so are flagged items listed in DnevnaPonuda for the
                ' business date from ZBO_Datum. An item with no Artikli_Dodatno row has a null
                ' DnevnaPonuda, fails both tests and is dropped. Results are ordered by RB, then
                ' Naziv.
                mBrziOdjel = modPCKasa.SelectResult("select art.* from (Select x.ID,x.Naziv,x.NazivKasa,isnull(Sortiranje.RB,0) as RB,isnull(Sortiranje.Boja,0) as Boja FROM (Select Artikli.ID, Artikli.Naziv, Artikli.NazivKasa from Artikli inner join cjenik on Artikli.ID=cjenik.IDArtikla " &
                                                    "where Cjenik.MT=" & myMT & " AND Cjenik.Aktivan=1 and Cjenik.Kasa=" & myKasa & " and Artikli.Vrsta <> 2 and Artikli.Aktivan=1 and Odjel =" & IDOdjela & ")x left join Sortiranje on x.ID=Sortiranje.IDArtikla and Sortiranje.MT=" & myMT & " and Sortiranje.BrKase=" & myKasa & " and Sortiranje.PodBrKase=" & myPodBrKase & ")  art left join Artikli_Dodatno on art.id=Artikli_Dodatno.IDArtikla where Artikli_Dodatno.DnevnaPonuda=0 or (Artikli_Dodatno.DnevnaPonuda=1 and id in (select idartikla from DnevnaPonuda where mt=" & myMT & " and datum = '" & Format(ZBO_Datum(myMT), "yyyy-MM-dd") & "')) order by RB,Naziv", False, Nothing)
            Else
                ' Same filters, joins and ordering as the other query, plus the cjenik_podbroj
                ' restriction.
                mBrziOdjel = modPCKasa.SelectResult("select art.* from(select c.ID,c.Naziv,c.NazivKasa,c.RB,c.Boja from (Select x.ID,x.Naziv,x.NazivKasa,isnull(Sortiranje.RB,0) as RB,isnull(Sortiranje.Boja,0) as Boja FROM (Select Artikli.ID, Artikli.Naziv, Artikli.NazivKasa from Artikli inner join cjenik on Artikli.ID=cjenik.IDArtikla " &
                                        "where Cjenik.MT=" & myMT & " AND Cjenik.Aktivan=1 and Cjenik.Kasa=" & myKasa & " and Artikli.Vrsta <> 2 and Artikli.Aktivan=1 and Odjel =" & IDOdjela & ")x left join Sortiranje on x.ID=Sortiranje.IDArtikla and Sortiranje.MT=" & myMT & " and Sortiranje.BrKase=" & myKasa & " and Sortiranje.PodBrKase=" & myPodBrKase & " ) c " & _
                                        " where id in (select IDArtikla from cjenik_podbroj  where mt=" & myMT & " and kasa=" & myKasa & " and podbroj=" & myPodBrKase & ")) art left join Artikli_Dodatno on art.id=Artikli_Dodatno.IDArtikla where Artikli_Dodatno.DnevnaPonuda=0 or (Artikli_Dodatno.DnevnaPonuda=1 and id in (select idartikla from DnevnaPonuda where mt=" & myMT & "and datum = '" & Format(ZBO_Datum(myMT), "yyyy-MM-dd") & "'))  order by RB,Naziv", False, Nothing)
            End If

            Dim mSifra As DataTable = Nothing
            ' The font size comes from the FontVelicinaBrze registry setting and defaults to 8.25.
            Dim myFontSize As Single = GetSetting(myEXEname, "Param", "FontVelicinaBrze", CStr(8.25!))

            Dim ID As Integer = 0
            ' The upper bound is the smaller of the BrzeTipke setting (default 30) and the row
            ' count, minus one. For example, 30 buttons and 12 rows give 0 to 11, and 30 buttons
            ' and 40 rows give 0 to 29. With no rows the bound is -1 and the loop does not run.
            ' mButtonFavorit needs at least that many entries.
            For ID = 0 To IIf(CInt(GetSetting(myEXEname, "Param", "BrzeTipke", "30")) <= mBrziOdjel.Rows.Count, CInt(GetSetting(myEXEname, "Param", "BrzeTipke", "30")) - 1, mBrziOdjel.Rows.Count - 1)
                Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu_1024))
                Dim myBrzaTipka As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
                ' A non-zero Boja is read as an ARGB integer for the two middle gradient stops. A
                ' zero Boja falls back to FFFF8080. The outer stops are always dark red (40,0,0).
                If mBrziOdjel.Rows(ID).Item("Boja") <> 0 Then
                    myBrzaTipka.iColor = New Color() {Color.FromArgb(&H40, &H0, &H0), Color.FromArgb(mBrziOdjel.Rows(ID).Item("Boja")), Color.FromArgb(mBrziOdjel.Rows(ID).Item("Boja")), Color.FromArgb(&H40, &H0, &H0)}
                Else
                    myBrzaTipka.iColor = New Color() {Color.FromArgb(&H40, &H0, &H0), Color.FromArgb(&HFFFF8080), Color.FromArgb(&HFFFF8080), Color.FromArgb(&H40, &H0, &H0)}
                End If

                Dim font As Font = mButtonFavorit(ID).Font
                ' Keeps the button's current font when it is already Arial Regular at the
                ' configured size. Otherwise it builds a new one.
                If font Is Nothing OrElse font.Name <> "Arial" OrElse font.Size <> myFontSize OrElse font.Style <> FontStyle.Regular Then font = New System.Drawing.Font("Arial", myFontSize, FontStyle.Regular)

                mButtonFavorit(ID).Visible = True
                mButtonFavorit(ID).Enabled = True
                ' The button's Tag holds the item ID from the row.
                mButtonFavorit(ID).Tag = mBrziOdjel.Rows(ID).Item("ID")
                mButtonFavorit(ID).BackColor = Color.Transparent
                mButtonFavorit(ID).BorderColor = Color.FromArgb(&HE0, &HE0, &HE0)

                ' These positions pair one-to-one with the four iColor entries. The dark edge
                ' fades into the item colour by about 13%, holds it to about 87%, and returns to
                ' dark at the bottom.
                myBrzaTipka.iPoint = New Single() {0.0!, 0.1296296!, 0.8672839!, 1.0!}
                mButtonFavorit(ID).ColorFillBlend = myBrzaTipka
                mButtonFavorit(ID).ColorFillSolid = System.Drawing.SystemColors.Control
                mButtonFavorit(ID).Corners.All = CType(5, Short)
                mButtonFavorit(ID).Corners.LowerLeft = CType(5, Short)
                mButtonFavorit(ID).Corners.LowerRight = CType(5, Short)
                mButtonFavorit(ID).Corners.UpperLeft = CType(5, Short)
                mButtonFavorit(ID).Corners.UpperRight = CType(5, Short)
                mButtonFavorit(ID).FillType = CButtonLib.CButton.eFillType.GradientLinear
                mButtonFavorit(ID).FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                mButtonFavorit(ID).FocalPoints.CenterPtX = 0.6190476!
                mButtonFavorit(ID).FocalPoints.CenterPtY = 0.6086956!
                mButtonFavorit(ID).FocalPoints.FocusPtX = 0.0!
                mButtonFavorit(ID).FocalPoints.FocusPtY = 0.0!
                mButtonFavorit(ID).Font = font
                mButtonFavorit(ID).ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mButtonFavorit(ID).Image = Nothing
                mButtonFavorit(ID).ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
                mButtonFavorit(ID).ImageIndex = CType(0, Short)
                mButtonFavorit(ID).ImageSize = New System.Drawing.Size(16, 16)
                mButtonFavorit(ID).Name = "btnFav1"
                mButtonFavorit(ID).Shape = CButtonLib.CButton.eShape.Rectangle
                mButtonFavorit(ID).SideImage = Nothing
                mButtonFavorit(ID).SideImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                mButtonFavorit(ID).SideImageSize = New System.Drawing.Size(48, 48)
                mButtonFavorit(ID).Size = New System.Drawing.Size(63, 46)
                mButtonFavorit(ID).TabIndex = 233
                ' Uses the till name NazivKasa when it is non-empty, otherwise the full name
                ' Naziv.
                mButtonFavorit(ID).Text = IIf(Len(mBrziOdjel.Rows(ID).Item("NazivKasa")) > 0, mBrziOdjel.Rows(ID).Item("NazivKasa"), mBrziOdjel.Rows(ID).Item("Naziv"))
                mButtonFavorit(ID).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                mButtonFavorit(ID).TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                mButtonFavorit(ID).TextMargin = New System.Windows.Forms.Padding(1)
                mButtonFavorit(ID).TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                mButtonFavorit(ID).TextShadowShow = False
                mButtonFavorit(ID).UseMnemonic = True
            Next

        Catch ex As Exception
            ' Any failure while loading or styling ends the loop. The error is shown with the
            ' resource texts and the exception message.
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_ODJELA0 + vbNewLine + vbNewLine + ex.Message, My.Resources.BRZI_ODJELI,
                       MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
        End Try
    End Sub

    'DG btnUp
    Private Sub btnUP_clickbuttonarea(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea

        ' Scrolls the order grid up one row. At the top, the index becomes -1, which the
        ' DataGridView rejects with an exception. The empty Catch swallows it, so the button
        ' simply does nothing there.
        Try
            LogoutTimer()

            'odaberi ćeliju koja se želi prikazati (to je redni broj u kontroli koji treba biti vidljiv)
            Me.dgvKasaUgo.FirstDisplayedScrollingRowIndex = Me.dgvKasaUgo.FirstDisplayedScrollingRowIndex - 1
        Catch ex As Exception
        Finally
        End Try
    End Sub

    'DG btnDown
    Private Sub btnDown_clickbuttonarea(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        Try
            LogoutTimer()

            ' Scrolls down one row. An index the grid rejects raises an exception that is
            ' swallowed the same way.
            Me.dgvKasaUgo.FirstDisplayedScrollingRowIndex = Me.dgvKasaUgo.FirstDisplayedScrollingRowIndex + 1

        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Counts how many of the seven sub-table buttons are visible and reveals the next one. For
    ''' example, only btn_podstol1 visible gives broj 1, so case 0 shows btn_podstol2 and sets Tag
    ''' to 2. Revealing the seventh also hides the plus button. With all seven visible, broj-1 is 6,
    ''' no case matches, and Tag stays unchanged.
    ''' </summary>
    Private Sub btn_podstol_plus_clickbuttonarea(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btn_podstol_plus.ClickButtonArea
        Dim broj As Integer = 0
        Dim podstol As CButtonLib.CButton
        For i As Integer = 1 To 7
            podstol = CType(Me.gbGrid.Controls.Find("btn_podstol" & i, False).FirstOrDefault(), CButtonLib.CButton)
            If podstol.Visible Then
                broj += 1
            End If
        Next

        Select Case broj - 1
            Case 0
                Me.btn_podstol2.Visible = True
                Me.btn_podstol_all.Tag = 2
            Case 1
                Me.btn_podstol3.Visible = True
                Me.btn_podstol_all.Tag = 3
            Case 2
                Me.btn_podstol4.Visible = True
                Me.btn_podstol_all.Tag = 4
            Case 3
                Me.btn_podstol5.Visible = True
                Me.btn_podstol_all.Tag = 5
            Case 4
                Me.btn_podstol6.Visible = True
                Me.btn_podstol_all.Tag = 6
            Case 5
                Me.btn_podstol7.Visible = True
                Me.btn_podstol_all.Tag = 7
                btn_podstol_plus.Visible = False
        End Select
        ' Reloads the table with the newly revealed sub-table selected. The table number is parsed
        ' from lblStol.
        PrikažiStol(Convert.ToInt64(Me.lblStol.Text), "", "", True, False, CInt(btn_podstol_all.Tag))
    End Sub

    ''' <summary>
    ''' Tag -1 marks "all sub-tables". The same -1 goes to PrikažiStol, and boje_podstolova then
    ''' greens no button.
    ''' </summary>
    Private Sub btn_podstol_all_clickbuttonarea(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btn_podstol_all.ClickButtonArea
        Me.btn_podstol_all.Tag = -1
        PrikažiStol(CType(Me.lblStol.Text, Integer), "", "", True, False, -1)
    End Sub


    ''' <summary>
    ''' Records the pressed sub-table and marks the pending long press as "PODSTOL". It then starts
    ''' _timer from zero milliseconds so the press length can be measured. The click handler stops
    ''' this timer.
    ''' </summary>
    Private Sub btn_podstol_MouseDown(sender As Object, e As MouseEventArgs) Handles btn_podstol1.MouseDown, btn_podstol2.MouseDown, btn_podstol3.MouseDown, btn_podstol4.MouseDown, btn_podstol5.MouseDown, btn_podstol6.MouseDown, btn_podstol7.MouseDown
        Dim btn = CType(sender, CButtonLib.CButton)
        Me._podstol = CInt(btn.Tag)
        Me._long_press_button = "PODSTOL"

        Me.milliseconds = 0
        Me._timer.Start()
    End Sub

    Private Sub btn_podstol_clickbuttonarea(sender As Object, e As MouseEventArgs) Handles btn_podstol1.ClickButtonArea, _
        btn_podstol2.ClickButtonArea, btn_podstol3.ClickButtonArea, btn_podstol4.ClickButtonArea, btn_podstol5.ClickButtonArea, btn_podstol6.ClickButtonArea, btn_podstol7.ClickButtonArea
        ' The timer is stopped first so the press ends as an ordinary selection.
        Me._timer.Stop()
        Dim btn = CType(sender, CButtonLib.CButton)
        Me._podstol = CInt(btn.Tag)
        ' Stores the selection in btn_podstol_all.Tag, which boje_podstolova reads for its
        ' colours.
        Me.btn_podstol_all.Tag = Me._podstol
        PrikažiStol(Convert.ToInt64(Me.lblStol.Text), "", "", True, False, Me._podstol)
    End Sub

    ''' <summary>
    ''' The button whose number equals btn_podstol_all.Tag gets a green border, and the others get
    ''' dark red. Each button's text colour is copied from its border.
    ''' </summary>
    Private Sub boje_podstolova()
        Dim btn As CButtonLib.CButton = Nothing
        For i As Integer = 1 To 7
            btn = CType(Me.gbGrid.Controls("btn_podstol" & i), CButtonLib.CButton)
            If CInt(Me.btn_podstol_all.Tag) = i Then
                btn.BorderColor = Color.FromArgb(0, 255, 0)
            Else
                btn.BorderColor = Color.FromArgb(&H40, &H0, &H0)
            End If
            btn.ForeColor = btn.BorderColor
        Next
    End Sub

    Private Sub lblIznos_DoubleClick(sender As Object, e As EventArgs) Handles lblIznos.DoubleClick
        ' Parses the displayed total as a Double in the current culture and passes it to the
        ' currency-conversion form.
        frm_iznos_u_valuti.iznos_u_valuti(0 + CDbl(Me.lblIznos.Text))
    End Sub

    ''' <summary>
    ''' Combines three percentage discounts multiplicatively, not additively. For example, prepaid
    ''' 10, loyalty 5 and special 0 give 1 - 0.90×0.95×1.00 = 0.145, which is stored as Popust 14.5
    ''' rather than 15. Only lines with VrstaCijene 1 to 5, ID_HH 0 and DubravicaCombo 0 are
    ''' touched.
    ''' </summary>
    Private Sub primjeni_popust_loyalty(ByVal mLoyalityPopust As Decimal, ByVal mPrepaidPopust As Decimal, ByVal mSpecialPopust As Decimal)
        Try
            Dim SQLupd As SqlCommand
            Dim sSQL As String = ""
            ' Runs inside mTransaction on myConnection, so the caller must have both open.
            SQLupd = New SqlCommand("", myConnection, mTransaction)
            ' MT and till number are read from the registry settings here, not taken from myMT and
            ' myKasa.
            SQLupd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            SQLupd.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
            SQLupd.Parameters.AddWithValue("@Stol", Me.lblStol.Text)
            Dim Popust As Decimal = CType(lblIznos.Text, Decimal)
            Dim Popust_str As Decimal = 0

            ' Replace swaps a decimal comma for a dot, because converting a Decimal to text
            ' follows the current culture and SQL needs a dot.
            sSQL = "UPDATE Narudzbe SET Popust=" & Replace((1 - ((100 - mPrepaidPopust) / 100) * ((100 - mLoyalityPopust) / 100) * ((100 - mSpecialPopust) / 100)) * 100, ",", ".") &
                      " Where Narudzbe.MT=@MT" &
                      " and Narudzbe.Kasa=@Kasa" &
                      " and Narudzbe.Stol = @Stol and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and DubravicaCombo=0 "
            SQLupd.CommandText = sSQL
            SQLupd.ExecuteNonQuery()

            ' Existing per-type discount rows for the same lines are deleted before new ones go
            ' in. This means applying a discount again replaces the old records instead of adding
            ' duplicates.
            sSQL = " delete from narudzbe_popusti where id in (select id from narudzbe  Where Narudzbe.MT=@MT" &
                      " and Narudzbe.Kasa=@Kasa" &
                      " and Narudzbe.Stol = @Stol and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and DubravicaCombo=0) "
            SQLupd.CommandText = sSQL
            SQLupd.ExecuteNonQuery()

            ' One record per line is inserted for each non-zero discount type: 1 for prepaid, 2
            ' for loyalty and 3 for special. A zero discount gets no record.
            If mPrepaidPopust <> 0 Then
                SQLupd.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,1," & Replace(mPrepaidPopust, ",", ".") &
                      " from narudzbe  Where Narudzbe.MT=@MT" &
                      " and Narudzbe.Kasa=@Kasa" &
                      " and Narudzbe.Stol = @Stol and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and DubravicaCombo=0 "
                SQLupd.ExecuteNonQuery()
            End If

            If mLoyalityPopust <> 0 Then
                SQLupd.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,2," & Replace(mLoyalityPopust, ",", ".") &
                      " from narudzbe  Where Narudzbe.MT=@MT" &
                      " and Narudzbe.Kasa=@Kasa" &
                      " and Narudzbe.Stol = @Stol and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and DubravicaCombo=0 "
                SQLupd.ExecuteNonQuery()
            End If

            If mSpecialPopust <> 0 Then
                SQLupd.CommandText = "Insert into narudzbe_popusti (id,vrsta_popusta,vrijednost_popusta) select id,3," & Replace(mSpecialPopust, ",", ".") &
                      " from narudzbe  Where Narudzbe.MT=@MT" &
                      " and Narudzbe.Kasa=@Kasa" &
                      " and Narudzbe.Stol = @Stol and VrstaCijene <=5 and VrstaCijene <> 0 and ID_HH=0 and DubravicaCombo=0 "
                SQLupd.ExecuteNonQuery()
            End If

            Dim mIznos As DataTable = Nothing
            ' Recalculates the total over every line of the table, not just the discounted ones,
            ' as quantity×price minus the Popust percentage. For example, 2 × 10.00 at Popust 14.5
            ' gives 20.00 - 2.90 = 17.10. isnull returns 0 when the table has no lines.
            mIznos = SelectResult("Select isnull(sum((Kolicina*cijena)- (Kolicina*cijena* popust/100)),0) as Izn from Narudzbe where MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & CLng(Me.lblStol.Text), False, Nothing)
            Me.lblIznos.Text = Format(mIznos.Rows(0).Item("Izn"), "#,##0.00")

        Catch ex As Exception
            ' Rethrows the original exception with its stack, so the caller sees the failure
            ' inside its transaction.
            Throw
        End Try
    End Sub

    Private Sub gbFavoriti_Enter(sender As Object, e As EventArgs) Handles gbFavoriti.Enter
    End Sub

    Private Sub frmKasaUgo_1024_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub
End Class
