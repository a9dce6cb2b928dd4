' Sizes and places the item grid, the favourite quick-button box and two department button panels
' on the point-of-sale form, then fills those buttons from the database. Postavi first queries the
' department quick keys, because whether the two department panels show changes how much height is
' left for the grid. Next it splits the vertical space according to the BrzeTipke count. Last it
' loads the favourites for the given Layer into the shared mButtonFavorit array and labels the
' department buttons. An empty favourites result overrides the layout chosen earlier, so the
' layout has to be set before that query runs.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layer is inserted directly into the favourites query as Favoriti.Layer, so each call shows
    ''' the favourites of one layer only.
    ''' </summary>
    Private Sub Postavi(ByVal Layer As Integer)
        LogoutTimer()


        ' These defaults suit narrow screens: the grid starts 68 px down and the boxes start at
        ' the left edge, with no extra height.
        Dim BoxX As Integer = 0
        Dim BoxH As Integer = 0
        Dim BoxLastX As Integer = 0
        Dim BoxY As Integer = 68

        ' On screens at least 1366 px wide, the layout moves to the top (BoxY 0), the 68 px
        ' becomes extra grid height (BoxH), and both columns shift 100 px to the right.
        If (RezolucijaW >= 1366) Then
            BoxX = 100
            BoxH = 68
            BoxLastX = 100
            BoxY = 0

        End If

        ' OD1H and OD2H stay 0 unless a department panel will be shown; they are subtracted from
        ' the grid height further down.
        Dim OD1H As Integer = 0
        Dim OD2H As Integer = 0
        pnlOdjel1.Visible = False
        pnlOdjel2.Visible = False
        Dim i As Integer

        ' SQL text is built from pieces; the MT and BrKase settings go into it twice, once for the
        ' joined rows and once for the min/max subquery.
        Dim aSQL(8) As String
        aSQL(0) = " Select Odjeli.ID,Odjeli.Naziv,OdjeliBrzeTipke.Tipka,OdjeliBrzeTipke.TipkaTekst,OdjeliBrzeTipke.TipkaBoja,x.mMin,x.mMax from Odjeli right join OdjeliBrzeTipke on OdjeliBrzeTipke.ID=Odjeli.ID and OdjeliBrzeTipke.MT="
        aSQL(1) = GetSetting(myEXEname, "Param", "MT", "0")
        aSQL(2) = " and OdjeliBrzeTipke.Kasa="
        aSQL(3) = GetSetting(myEXEname, "Param", "BrKase", "0")
        aSQL(4) = " cross join (select min(tipka) as mMin, max(tipka) as mMax from OdjeliBrzeTipke where Tipka>0 and OdjeliBrzeTipke.MT="
        aSQL(5) = GetSetting(myEXEname, "Param", "MT", "0")
        aSQL(6) = " and OdjeliBrzeTipke.Kasa="
        aSQL(7) = GetSetting(myEXEname, "Param", "BrKase", "0")
        aSQL(8) = ")x where Odjeli.Aktivan=1 and OdjeliBrzeTipke.Tipka>0 order by OdjeliBrzeTipke.Tipka"
        ' This query runs outside the Try below, so a failure here is not caught by this method's
        ' message box.
        Dim Odjeli As DataTable = SelectResult(String.Concat(aSQL), False)


        ' mMin and mMax come from the cross join, so every row holds the same values and row 0 is
        ' enough to read them.
        If Odjeli.Rows.Count > 0 Then
            ' Department keys 1 to 12 belong to pnlOdjel1; a lowest key of 12 or less means the
            ' first panel is needed, and it takes 55 px.
            If Odjeli.Rows(0)("mMin") <= 12 Then
                OD1H = 55
                pnlOdjel1.Visible = True
            End If
            ' Keys 13 and above belong to pnlOdjel2; for example, keys 3 and 14 show both panels,
            ' giving OD1H = OD2H = 55.
            If Odjeli.Rows(0)("mMax") >= 13 Then
                OD2H = 55
                pnlOdjel2.Visible = True
            End If
        End If

        NultoPostavljanje()

        ' BrzeTipke holds the number of favourite buttons, in steps of 15 up to 135. A value that
        ' matches none of the branches below leaves the sizes and positions as they were.
        Dim BrzeTipke As String = GetSetting(myEXEname, "Param", "BrzeTipke", "30")
        ' With no favourites the grid takes the whole 625 px (plus BoxH), and both department
        ' panels are hidden, so the department buttons are never labelled later.
        If BrzeTipke = "0" Then

            gbFavoriti.Visible = True

            gbFavoriti.Height = 0

            pnlOdjel1.Visible = False
            pnlOdjel2.Visible = False

            gbGrid.Height = 625 + BoxH
            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "15" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 61

            gbGrid.Height = 566 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            ' pnlOdjel2 sits below the favourites box. The OD2H offset is added only when the
            ' first panel exists, because only then does the favourites box start 55 px lower.
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "30" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 111

            gbGrid.Height = 516 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "45" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 161

            gbGrid.Height = 466 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "60" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 211

            gbGrid.Height = 416 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "75" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 261

            gbGrid.Height = 366 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "90" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 311

            gbGrid.Height = 316 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "105" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 361

            gbGrid.Height = 266 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "120" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 411

            gbGrid.Height = 216 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        ElseIf BrzeTipke = "135" Then
            gbFavoriti.Visible = True

            gbFavoriti.Height = 461

            gbGrid.Height = 166 - (OD1H + OD2H) + BoxH

            pnlOdjel1.Location = New Point(BoxX + 0, gbGrid.Height + BoxY)
            gbFavoriti.Location = New Point(BoxX + 0, gbGrid.Height + OD1H - 4 + BoxY)
            pnlOdjel2.Location = New Point(BoxX + 0, gbGrid.Height + gbFavoriti.Height + BoxY + IIf(OD1H = 0, 0, OD2H))

            gbGrid.Location = New Point(BoxLastX, BoxY)
        End If

        ' Any exception from the favourites or department steps ends up in the message box below.
        ' The layout set above stays in place.
        Try
            Dim dtFav As DataTable = Nothing
            Dim sSQLFav As String = ""

            ' Option 203 chooses between two favourites queries. Both keep only items priced and
            ' active for this MT and register, and neither includes items of Vrsta 2.
            If read_opt(1, 203) = "0" Then
                ReDim aSQL(8)
                aSQL(0) = " Select x.Pozicija,x.IDArtikla,x.Tekst,x.Boja,x.boja_teksta,x.Font,x.Slika, Artikli.aktivan  from (select Pozicija,Favoriti.IDArtikla,Tekst,Boja,boja_teksta,Font,Slika from Favoriti inner join cjenik on  Favoriti.idArtikla=cjenik.IDArtikla and Favoriti.MT = Cjenik.MT and Favoriti.Kasa = Cjenik.Kasa  where Favoriti.Layer="
                aSQL(1) = Layer
                aSQL(2) = " and Favoriti.Mali=1 and Cjenik.MT = "
                aSQL(3) = GetSetting(myEXEname, "Param", "MT", "0")
                aSQL(4) = " AND Cjenik.Aktivan=1 and Cjenik.Kasa="
                aSQL(5) = GetSetting(myEXEname, "Param", "BrKase", "0")
                aSQL(6) = " and Favoriti.Pozicija < "
                ' Limiting Pozicija to below the array length keeps each returned position usable
                ' as an index into mButtonFavorit.
                aSQL(7) = mButtonFavorit.Length
                aSQL(8) = ") X inner join Artikli on X.IDArtikla=Artikli.ID where Artikli.Vrsta <> 2 order by pozicija"
                sSQLFav = String.Concat(aSQL)
            Else
                ' This variant also requires the item to appear in cjenik_podbroj for the current
                ' MT, register and sub-number.
                ReDim aSQL(14)
                aSQL(0) = "Select c.Pozicija,c.IDArtikla,c.Tekst,c.Boja,c.boja_teksta,c.Font,c.Slika, c.aktivan from " & _
                          " (Select x.Pozicija,x.IDArtikla,x.Tekst,x.Boja,x.boja_teksta,x.Font,x.Slika, Artikli.aktivan  from " & _
                          "(select Pozicija,Favoriti.IDArtikla,Tekst,Boja,boja_teksta,Font,Slika from Favoriti inner join cjenik on  Favoriti.idArtikla=cjenik.IDArtikla and Favoriti.MT = Cjenik.MT and Favoriti.Kasa = Cjenik.Kasa  where Favoriti.Layer="
                aSQL(1) = Layer
                aSQL(2) = " and Favoriti.Mali=1 and Cjenik.MT = "
                aSQL(3) = GetSetting(myEXEname, "Param", "MT", "0")
                aSQL(4) = " and Favoriti.Pozicija < "
                aSQL(5) = mButtonFavorit.Length()
                aSQL(6) = " AND Cjenik.Aktivan=1 and Cjenik.Kasa="
                aSQL(7) = GetSetting(myEXEname, "Param", "BrKase", "0")
                aSQL(8) = ") X inner join Artikli on X.IDArtikla=Artikli.ID where Artikli.Vrsta <> 2 ) c " & _
                          " where idArtikla in (select IDArtikla from cjenik_podbroj where mt="
                aSQL(9) = myMT
                aSQL(10) = " and kasa="
                aSQL(11) = myKasa
                aSQL(12) = " and podbroj="
                aSQL(13) = myPodBrKase
                aSQL(14) = ") order by pozicija"
                sSQLFav = String.Concat(aSQL)
            End If


            ' Rows come back ordered by Pozicija, which the early exit in the loop relies on.
            dtFav = SelectResult(sSQLFav, False)
            ' With no favourites, the method undoes the layout: it hides the box and the
            ' department panels, gives the grid full height, and returns before the department
            ' buttons are labelled.
            If dtFav.Rows.Count = 0 Then
                gbFavoriti.Visible = False
                gbGrid.Height = 625 + BoxH
                gbGrid.Location = New Point(BoxLastX, BoxY)
                pnlOdjel1.Visible = False
                pnlOdjel2.Visible = False
                dtFav = Nothing
                Return
            End If

            Dim dtOdjeli As DataTable = Nothing

            ' The font size for favourite buttons is read from settings, with 8.25 as the default.
            Dim FVB As Single = CSng(GetSetting(myEXEname, "Param", "FontVelicinaBrze", CStr(8.25!)))
          
            ' Option 211 picks the button size mode: "2" gives wider buttons, "3" gives wider and
            ' taller buttons, and any other value gives small buttons in every slot.
            Dim Skrojena_Slika As String = read_opt(1, 211)


            Dim vidljivePozicije As String = ""

            Dim sirinaDugme As Integer = 0
            Dim visinaDugme As Integer = 0
            ' The lists use 1-based slot numbers in rows of 15. Mode 2 keeps the odd slots of each
            ' row (1..13, 16..28, ...) for 131x46 buttons.
            If Skrojena_Slika = "2" Then
                vidljivePozicije = ",1,3,5,7,9,11,13,16,18,20,22,24,26,28,31,33,35,37,39,41,43,46,48,50,52,54,56,58,61,63,65,67,69,71,73,76,78,80,82,84,86,88,91,93,95,97,99,101,103,106,108,110,112,114,116,118,121,123,125,127,129,131,133,"
                sirinaDugme = 131
                visinaDugme = 46
            ElseIf Skrojena_Slika = "3" Then
                ' Mode 3 keeps the same seven slots, but only on every other row of 15 (1..13,
                ' 31..43, ...), for 131x96 buttons.
                vidljivePozicije = ",1,3,5,7,9,11,13,31,33,35,37,39,41,43,61,63,65,67,69,71,73,91,93,95,97,99,101,103,"
                sirinaDugme = 131
                visinaDugme = 96
            Else
                ' The default list names every slot from 1 to 135, so each favourite gets a 63x46
                ' button.
                vidljivePozicije = ","
                For i = 1 To 135
                    vidljivePozicije = vidljivePozicije & i.ToString() & ","
                Next
                sirinaDugme = 63
                visinaDugme = 46
            End If


            For i = 0 To dtFav.Rows.Count() - 1
                ' Pozicija is 0-based, so 1 is added before lookup. The commas around the number
                ' stop a partial match, so slot 1 does not match inside 11. For example, Pozicija
                ' 14 gives ",15,", which is absent in mode 2, so that button is hidden.
                If InStr(vidljivePozicije, "," & (dtFav.Rows(i)("Pozicija") + 1) & ",") > 0 Then
                    Dim resources As System.ComponentModel.ComponentResourceManager = _
                        New System.ComponentModel.ComponentResourceManager(GetType(frmMenu_1024))
                    Dim blend1 As New CButtonLib.cBlendItems()

                    Dim oFont As New Font("Arial", FVB, FontStyle.Regular)

                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Visible = True
                    ' Enabled follows Artikli.aktivan, so inactive items are shown but cannot be
                    ' pressed. Tag carries the item ID for the click handler.
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Enabled = dtFav.Rows(i)("Aktivan")
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Tag = dtFav.Rows(i)("IDArtikla")
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).BackColor = System.Drawing.Color.Transparent
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    ' Boja and boja_teksta are stored as ARGB integers. The gradient runs dark red
                    ' at the edges and the row's colour in the middle band.
                    blend1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(dtFav.Rows(i)("Boja")), _
                                                                System.Drawing.Color.FromArgb(dtFav.Rows(i)("Boja")), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
                    ' The colours change at 0, about 13% and about 87% of the height, matching the
                    ' four colours above in order.
                    blend1.iPoint = New Single() {0.0!, 0.1296296!, 0.8672839!, 1.0!}
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).ColorFillBlend = blend1
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).ColorFillSolid = System.Drawing.SystemColors.Control
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Corners.All = CType(5, Short)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Corners.LowerLeft = CType(5, Short)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Corners.LowerRight = CType(5, Short)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Corners.UpperLeft = CType(5, Short)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Corners.UpperRight = CType(5, Short)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).FillType = CButtonLib.CButton.eFillType.GradientLinear
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).FocalPoints.CenterPtX = 0.6190476!
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).FocalPoints.CenterPtY = 0.6086956!
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).FocalPoints.FocusPtX = 0.0!
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).FocalPoints.FocusPtY = 0.0!
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Font = oFont
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).ForeColor = System.Drawing.Color.FromArgb(dtFav.Rows(i)("boja_teksta"))
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Image = Nothing
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).ImageIndex = 0
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).ImageSize = New System.Drawing.Size(16, 16)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Name = "btnFav1"
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Shape = CButtonLib.CButton.eShape.Rounded

                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).SideImage = Nothing
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).SideImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).SideImageSize = New System.Drawing.Size(48, 48)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Size = New System.Drawing.Size(sirinaDugme, visinaDugme)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).TabIndex = 233
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Text = "" & dtFav.Rows(i)("Tekst")
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).TextMargin = New System.Windows.Forms.Padding(1)
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).TextShadowShow = False
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).UseMnemonic = True

                Else
                    ' Positions not in the list for the current mode are hidden, so a larger
                    ' button can cover their space.
                    mButtonFavorit(dtFav.Rows(i)("Pozicija")).Visible = False
                End If
                ' The loop stops once the slot equal to the BrzeTipke count is handled. With 30 it
                ' stops after Pozicija 29; with "0" no slot matches, so the loop reads every row.
                If dtFav.Rows(i)("Pozicija") + 1 = CInt(GetSetting(myEXEname, "Param", "BrzeTipke", "30")) Then Exit For
            Next

            'FONTSIZE
            Dim oFont8 As New Font("Arial", 8, FontStyle.Regular)
            'FONTSIZE
            If pnlOdjel1.Visible Or pnlOdjel2.Visible Then
                ' Only department rows are used here. Panels hidden by BrzeTipke "0" skip this
                ' block even when departments exist.
                Dim btn As CButtonLib.CButton = Nothing
                For i = 0 To Odjeli.Rows.Count() - 1
                    ' The key number decides the panel, as in the visibility test above: 1 to 12
                    ' go to pnlOdjel1 and the rest go to pnlOdjel2.
                    If Odjeli.Rows(i)("Tipka") < 13 Then
                        ' Each button is found by the name btnOdjel plus the key number. If no
                        ' control has that name, the lookup gives Nothing, and the next line then
                        ' throws into the Catch.
                        btn = CType(pnlOdjel1.Controls("btnOdjel" & Odjeli.Rows(i)("Tipka").ToString), CButtonLib.CButton)
                    Else
                        btn = CType(pnlOdjel2.Controls("btnOdjel" & Odjeli.Rows(i)("Tipka").ToString), CButtonLib.CButton)
                    End If

                    ' Tag takes the department ID and Text takes TipkaTekst. All department
                    ' buttons share one 8 pt Arial font.
                    btn.Visible = True
                    btn.Tag = Odjeli.Rows(i)("ID")
                    btn.Text = Odjeli.Rows(i)("TipkaTekst")
                    btn.Font = oFont8

                    btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                    btn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                    btn.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                    btn.TextMargin = New System.Windows.Forms.Padding(1)
                    btn.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit


                    btn.TextShadowShow = False
                    btn.UseMnemonic = True
                Next
            End If
        Catch ex As Exception
            ' The exception text is shown with the POSTAVI resource as the title; the method then
            ' ends without retrying.
            moj_msgbox(ex.Message, My.Resources.POSTAVI, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

End Class
