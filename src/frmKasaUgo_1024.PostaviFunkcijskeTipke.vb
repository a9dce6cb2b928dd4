' Rebuilds the fourteen configurable function buttons of the touch till form from the Kase table,
' then decides which of them are shown. For each slot 0–13 it reads column FunkN (N = slot + 1)
' for the till named by the MT and BrKase settings. It maps the stored code to a caption and an
' optional image, places the button at a position fixed per slot and per screen width, styles it,
' and wires the shared click and mouse-down handlers. A second pass sets visibility by the same
' codes, driven by the KasaSamoBon, BezStolova, IspisNarudzbi and Prepaid settings and by the
' fnPolPol, fnParking and mUplateIsplate flags. Building some codes also sets shared state
' (mPolaPolaSeKoristi, modPOSIspisi.mPrinter, mPorez2, fnParking), and any exception in the build
' or visibility pass stops the remaining work with a single error message.
Imports SmartPOS.modPOSKalk
Imports SmartPOS.FNC
Imports SmartPOS.modPOSIspisi
Imports SmartPOS.modPCKasa
Imports SmartPOS.modFiskalizacija
Imports SmartPOS.modSmartFiskalizacija10
Imports SmartPOS.frmStartFiskalizacija
Imports Tring.Fiscal.Driver
Imports System.Security.Cryptography
Imports SmartPOS.frmUtrosakAnketa
Imports System.Xml.Serialization
Imports IN2_connector
Imports Ionic.Zip
Imports System.Collections.Generic
Imports SmartSRVConector
Imports System.Data.SqlClient
Imports System.Linq
Imports SmartPOS.ModPax
Imports SmartPOS.modPOSKalk_Fiskalizacija
Imports SmartPOS.modUnoseURacun
Imports Gma.QrCodeNet.Encoding
Imports CButtonLib

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Public and repeatable: it first removes the previous buttons, so the new ones are added in
    ''' slot order 0 to 13 and MyControlArray(y) refers to slot y for the rest of the method.
    ''' </summary>
    Public Sub PostaviFunkcijskeTipke()
        ' Image for the current slot. It is reset to Nothing at the top of every iteration, so a
        ' picture chosen for one slot never carries into the next. Whether it is set later picks
        ' the image styling branch.
        Dim SlikaiButtona As Image = Nothing
        Dim FontTekstButtona As Font
        ' Caption handed to AddNewButton. Unlike the image it is not reset per slot, so it changes
        ' only when a case below assigns it.
        Dim TekstButtona As String
        Dim rs As DataTable = Nothing
        TekstButtona = ""

        ' The manual code entry box is only ever switched on here, never off; with the default "0"
        ' it keeps its current visibility. The same setting is read again at the end to hide
        ' certain slots on both screen sizes.
        If GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" Then
            gbRucniUnos.Visible = True
        End If

        ' NePrikazujSlijed only hides the sequence panel here. It is read again in the final
        ' screen-size rules to choose which slots get hidden.
        If GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "1" Then
            pnlSlijed.Visible = False
        End If

        ' Clears the previously built buttons. Any exception raised by Remove ends this loop at
        ' once and is swallowed, so the rebuild below still runs.
        Try
            ' Fourteen iterations, one per configurable slot, matching the Funk1 to Funk14 columns
            ' read below.
            For y = 0 To 13
                MyControlArray.Remove()
            Next
        Catch ex As Exception
            'greška
        End Try

        Try
            ' y is the zero-based slot and the column is Funk(y + 1), so slot 0 reads Funk1 and
            ' slot 13 reads Funk14.
            For y = 0 To 13
                SlikaiButtona = Nothing
                ' One query per slot reads only column FunkN. MT and BrKase go through Val and are
                ' printed with the invariant culture, so any decimal separator is a dot and a
                ' non-numeric setting becomes 0. Example: with MT=2 and BrKase=1, slot 0 selects
                ' Funk1 where MT=2 AND BrKase=1.
                rs = SelectResult("Select Funk" & (y + 1).ToString & " from Kase where MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")).ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND BrKase=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")).ToString(System.Globalization.CultureInfo.InvariantCulture), False, Nothing)
                ' Without a matching Kase row this slot gets no button, no styling and no
                ' handlers; when several rows match, only the first is used.
                If rs.Rows.Count > 0 Then
                    ' The stored code selects caption, font and image. Codes 0 to 47 are functions
                    ' and 1001 to 1008 are group buttons; any other value matches no case, so
                    ' nothing in this Select is set for that slot.
                    Select Case rs.Rows(0)("Funk" & (y + 1).ToString)
                        ' Codes 0 and 8 produce the same caption and font; they differ only in the
                        ' visibility rules further down.
                        Case 0
                            TekstButtona = My.Resources.BEZ_FUNKCIJE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold)
                        Case 1
                            ' The drawer caption can be overridden by the TekstNaTipkiLadica
                            ' setting; the resource text is only the default.
                            TekstButtona = GetSetting(myEXEname, "Param", "TekstNaTipkiLadica", My.Resources.LADICA)
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold)
                        Case 2
                            TekstButtona = My.Resources.PREMJESTI_NA_DRUGI_STOL
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 3
                            TekstButtona = My.Resources.KOPIJA_NARUDŽBE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold)
                        Case 4
                            TekstButtona = My.Resources.PREDAJ_STOL_DRUGOM_BLAGAJNIKU
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 7.0!, System.Drawing.FontStyle.Bold)
                        Case 5
                            TekstButtona = My.Resources.STOLAC
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold)
                        Case 6
                            ' Code 6 is singled out again in the styling branch, where its font
                            ' becomes 14 points regardless of the 18 chosen here.
                            TekstButtona = My.Resources.X
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold)
                        Case 7
                            TekstButtona = My.Resources.GOTOVINA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold)
                            ' Codes with an image (7, 15, 22, 34 to 39 and 42 to 46) take the
                            ' image styling branch below, which clears the button text and shows
                            ' only the picture.
                            SlikaiButtona = My.Resources.money
                        Case 8
                            TekstButtona = My.Resources.BEZ_FUNKCIJE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold)
                        Case 9
                            TekstButtona = My.Resources.DODATNE_OPCIJE_ARTIKLA_1
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 10
                            TekstButtona = My.Resources.DODATNE_OPCIJE_ARTIKLA_2
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 11
                            TekstButtona = My.Resources.BRIŠI_SVE_STAVKE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 12
                            TekstButtona = My.Resources.POLA_POLA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            ' Only sets the flag to True; nothing in this method clears it, so
                            ' once a slot with code 12 has been built the flag stays True across
                            ' later rebuilds.
                            mPolaPolaSeKoristi = True
                        Case 13
                            TekstButtona = My.Resources.PORUKA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 14
                            TekstButtona = My.Resources.PRINTER_1
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            ' Building a code 14 button sets the shared printer selector in
                            ' modPOSIspisi to 1 as a side effect, before the button is ever
                            ' clicked.
                            modPOSIspisi.mPrinter = 1
                        Case 15
                            TekstButtona = My.Resources.PARKING
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.Parking_Pic
                        Case 16
                            TekstButtona = My.Resources.BON
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 17
                            TekstButtona = My.Resources.UZMI_S_VAGE_1
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 18
                            TekstButtona = My.Resources.UZMI_S_VAGE_2
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 19
                            TekstButtona = My.Resources.AKONTACIJA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 20
                            TekstButtona = My.Resources.IZVRAT_NOVCA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 21
                            TekstButtona = My.Resources.R_1_GOTOVINSKI
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 22
                            TekstButtona = My.Resources.REZERVACIJA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.Wincal
                        Case 23
                            TekstButtona = My.Resources.REKLAMACIJA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold)
                        Case 24
                            TekstButtona = My.Resources.DOKUMENTI_ZA_CENTRALU  'Dokumenti za centralu
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 25
                            TekstButtona = My.Resources.MOJI_RAČUNI  'Moji racuni
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 26
                            TekstButtona = My.Resources.ZAKLJUČENI_RAČUNI  'Zakljuceni racuni
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 27
                            TekstButtona = My.Resources.POREZ_1  'Porez-dostava
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 28
                            TekstButtona = My.Resources.OTVARANJE_STOLA  'Otvaranje stola
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 29
                            TekstButtona = My.Resources.PRIKAŽI_STAVKE_ZBIRNO  'Prikazi stavke zbirno
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 30
                            TekstButtona = My.Resources.VIP_STOL
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 31
                            TekstButtona = My.Resources.ISPIS_NARUDŽBE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 32
                            TekstButtona = My.Resources.UPLATE_ISPLATE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 33
                            TekstButtona = My.Resources.MALA_PORCIJA  'Mala porcija
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 34
                            TekstButtona = My.Resources.MINUS
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.delete
                        Case 35
                            TekstButtona = My.Resources.PLUS
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.add
                        Case 36 'Prepaid - uplata
                            TekstButtona = My.Resources.PREPAID_UPLATA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.uplata_png
                        Case 37 'Prepaid - naplata
                            TekstButtona = My.Resources.PREPAID_NAPLATA
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.Naplata_png
                        Case 38 'Prepaid - stanje
                            TekstButtona = My.Resources.PREPAID_STANJE
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.stanje_png
                        Case 39 'Minimiziraj
                            TekstButtona = My.Resources.MINIMIZIRAJ
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.element_down
                        Case 40 'Broj osoba
                            Dim br As Integer
                            ' The caption is the count returned by broj_osoba for the table number
                            ' shown in lblStol. CInt throws if that label does not hold a number,
                            ' which aborts the whole build through the outer Catch.
                            br = broj_osoba(CInt(lblStol.Text))
                            TekstButtona = br.ToString
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 41 'Media info
                            ' Codes 41 to 47 use fixed captions instead of resource strings.
                            TekstButtona = "MEDIA INFO"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 42 'Loyalty
                            TekstButtona = "LOYALTY"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.loyalty
                        Case 43 'Rukopis
                            TekstButtona = "RUKOPIS"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.edit_32x32
                        Case 44 'Predef.poruke
                            TekstButtona = "PREDEF.PORUKE"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.edit_script_32x32
                        Case 45 'Opcije
                            TekstButtona = "OPCIJE"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.cubes_blue
                        Case 46 'Sve Opcije
                            TekstButtona = "SVE OPCIJE"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                            SlikaiButtona = My.Resources.cubes
                        Case 47 'Personal
                            TekstButtona = "PERSONAL"
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        ' Codes 1001 to 1008 show group captions. No visibility rule below
                        ' mentions them, so they keep the visibility the button was created with.
                        Case 1001
                            TekstButtona = My.Resources.GRUPA_1
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1002
                            TekstButtona = My.Resources.GRUPA_2
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1003
                            TekstButtona = My.Resources.GRUPA_3
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1004
                            TekstButtona = My.Resources.GRUPA_4
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1005
                            TekstButtona = My.Resources.GRUPA_5
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1006
                            TekstButtona = My.Resources.GRUPA_6
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1007
                            TekstButtona = My.Resources.GRUPA_7
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        Case 1008
                            TekstButtona = My.Resources.GRUPA_8
                            FontTekstButtona = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                    End Select

                    'Resolucija
                    If RezolucijaW < 1366 Then

                        ' Narrow layout (width below 1366): slots 0 to 7 form a single line of
                        ' 67x67 buttons whose second coordinate is y * 68 + 105, leaving one unit
                        ' between buttons. Slot 0 sits at 105, slot 3 at 3 * 68 + 105 = 309, slot
                        ' 7 at 581.
                        If y < 8 Then
                            ' The stored code is passed to AddNewButton as an integer along with
                            ' the caption; the visibility pass later switches on each button's Tag
                            ' using the same code numbers.
                            MyControlArray.AddNewButton(7, y * 68 + 45 + 60, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                        Else
                            ' Slots 8 to 13 map to 0 to 5 and form a two-by-three block: first
                            ' coordinate 80 or 160, second 790, 870 or 950, 80 units apart.
                            ' Example: slot 11 gives y - 8 = 3 and lands at 160, 790.
                            Select Case y - 8
                                Case 0 '-9-
                                    MyControlArray.AddNewButton(80, 790, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                                Case 1 '-9-
                                    MyControlArray.AddNewButton(80, 870, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                                Case 2 '-9-
                                    MyControlArray.AddNewButton(80, 950, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                                Case 3 '-9-
                                    MyControlArray.AddNewButton(160, 790, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                                Case 4 '-9-
                                    MyControlArray.AddNewButton(160, 870, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                                Case 5 '-9-
                                    MyControlArray.AddNewButton(160, 950, 67, 67, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            End Select
                        End If
                    Else
                        'HD+
                        Select Case y
                            Case 0 '-9-
                                ' Wide layout (width 1366 or more): slots 0 to 7 form four pairs
                                ' of 83x78 buttons. The first coordinate is 280, 370, 460 or 550
                                ' (steps of 90) and the second is 1153 or 1258; slot 5, for
                                ' example, lands at 460, 1258.
                                MyControlArray.AddNewButton(280, 1153, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 1 '-9-
                                MyControlArray.AddNewButton(280, 1258, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 2 '-9-
                                MyControlArray.AddNewButton(370, 1153, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 3 '-9-
                                MyControlArray.AddNewButton(370, 1258, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 4 '-9-
                                MyControlArray.AddNewButton(460, 1153, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 5 '-9-
                                MyControlArray.AddNewButton(460, 1258, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 6 '-9-
                                MyControlArray.AddNewButton(550, 1153, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 7 '-9-
                                MyControlArray.AddNewButton(550, 1258, 83, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)

                            Case 8 '-9-
                                ' Slots 8 to 13 form a separate two-by-three block of 78x78
                                ' buttons, first coordinate 7 or 83 and second 890, 975 or 1060.
                                MyControlArray.AddNewButton(7, 890, 78, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 9 '-9-
                                MyControlArray.AddNewButton(7, 975, 78, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 10 '-9-
                                MyControlArray.AddNewButton(7, 1060, 78, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 11 '-9-
                                MyControlArray.AddNewButton(83, 890, 78, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 12 '-9-
                                MyControlArray.AddNewButton(83, 975, 78, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)
                            Case 13 '-9-
                                MyControlArray.AddNewButton(83, 1060, 78, 78, TekstButtona, CInt(rs.Rows(0)("Funk" & (y + 1).ToString)), 0)

                        End Select
                    End If

                    'Boje
                    If rs.Rows(0)("Funk" & (y + 1).ToString) = 27 Then 'Porez-dostava
                        ' Code 27 is checked before the image test, so it gets only a font and a
                        ' name. It keeps whatever look AddNewButton gave it, without the gradient
                        ' styling applied to every other built button.
                        MyControlArray(y).Font = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        ' Building a code 27 button sets mPorez2 to "1"; as with the other flags
                        ' set during the build, this method never sets it back.
                        mPorez2 = "1"
                        ' The name matches the Kase column the slot came from, Funk1 to Funk14.
                        MyControlArray(y).Name = "Funk" & (y + 1).ToString
                    ElseIf Not IsNothing(SlikaiButtona) Then

                        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))

                        ' Both styling branches build the same four-stop vertical gradient. It
                        ' runs from AliceBlue at 0 to a dark red of RGB 64,0,0 held from about
                        ' 0.20 to about 0.82, ending in a grey of RGB 192,192,192 at 1.
                        Dim fillBlend2 As cBlendItems = New cBlendItems
                        MyControlArray(y).BorderShow = False
                        Dim Colors() As Color = {System.Drawing.Color.AliceBlue, _
                                System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), _
                                System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), _
                                System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))}
                        fillBlend2.iColor = Colors
                        Dim Points() As Single = {0.0!, 0.2018633!, 0.8229814!, 1.0!}
                        fillBlend2.iPoint = Points
                        MyControlArray(y).ColorFillBlend = fillBlend2
                        MyControlArray(y).ColorFillSolid = System.Drawing.SystemColors.Control
                        MyControlArray(y).FillType = cButtonLib.cButton.eFillType.GradientLinear
                        MyControlArray(y).FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                        MyControlArray(y).FocalPoints.CenterPtX = 0.5!
                        MyControlArray(y).FocalPoints.CenterPtY = 0.5!
                        MyControlArray(y).FocalPoints.FocusPtX = 0.0!
                        MyControlArray(y).FocalPoints.FocusPtY = 0.0!
                        ' Image buttons show the picture centred at 48x48, and their text is
                        ' emptied a few lines below, so the caption chosen in the Select does not
                        ' appear on them.
                        MyControlArray(y).Image = SlikaiButtona
                        MyControlArray(y).ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
                        MyControlArray(y).ImageIndex = 0
                        MyControlArray(y).ImageSize = New System.Drawing.Size(48, 48)
                        MyControlArray(y).Name = "Funk" & (y + 1).ToString
                        MyControlArray(y).Shape = cButtonLib.cButton.eShape.RoundedSquare
                        MyControlArray(y).SideImage = Nothing
                        MyControlArray(y).SideImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                        MyControlArray(y).SideImageSize = New System.Drawing.Size(48, 48)
                        MyControlArray(y).Text = ""
                        MyControlArray(y).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                        MyControlArray(y).TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                        MyControlArray(y).TextMargin = New System.Windows.Forms.Padding(2)
                        MyControlArray(y).TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                        MyControlArray(y).UseMnemonic = True
                    Else

                        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))

                        Dim fillBlend2 As cBlendItems = New cBlendItems
                        MyControlArray(y).BorderShow = False
                        ' Buttons without an image get the same gradient but keep their text,
                        ' drawn in yellow, with a font size chosen by code just below.
                        Dim Colors2() As Color = {System.Drawing.Color.AliceBlue, _
                                System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), _
                                System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), _
                                System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))}
                        fillBlend2.iColor = Colors2
                        Dim Points2() As Single = {0.0!, 0.2018633!, 0.8229814!, 1.0!}
                        fillBlend2.iPoint = Points2
                        MyControlArray(y).ColorFillBlend = fillBlend2
                        MyControlArray(y).ColorFillSolid = System.Drawing.SystemColors.Control
                        MyControlArray(y).FillType = cButtonLib.cButton.eFillType.GradientLinear
                        MyControlArray(y).FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Vertical
                        MyControlArray(y).FocalPoints.CenterPtX = 0.5!
                        MyControlArray(y).FocalPoints.CenterPtY = 0.5!
                        MyControlArray(y).FocalPoints.FocusPtX = 0.0!
                        MyControlArray(y).FocalPoints.FocusPtY = 0.0!
                        MyControlArray(y).Name = "Funk" & (y + 1).ToString
                        MyControlArray(y).Shape = cButtonLib.cButton.eShape.RoundedSquare
                        MyControlArray(y).SideImage = Nothing
                        MyControlArray(y).SideImageAlign = System.Drawing.ContentAlignment.MiddleLeft
                        MyControlArray(y).SideImageSize = New System.Drawing.Size(48, 48)

                        ' Code 40 shows only a number, so it gets a 36-point font and its text is
                        ' set from broj_osoba again. This is a second call, made after the one in
                        ' the caption step, with the same CInt conversion of lblStol.
                        If rs.Rows(0)("Funk" & (y + 1).ToString) = 40 Then
                            MyControlArray(y).Font = New System.Drawing.Font("Arial Narrow", 36.0!, System.Drawing.FontStyle.Bold)
                            MyControlArray(y).Text = broj_osoba(CInt(lblStol.Text)).ToString
                        ElseIf rs.Rows(0)("Funk" & (y + 1).ToString) = 6 Then
                            MyControlArray(y).Font = New System.Drawing.Font("Arial Narrow", 14.0!, System.Drawing.FontStyle.Bold)
                        Else
                            MyControlArray(y).Font = New System.Drawing.Font("Arial Narrow", 8.0!, System.Drawing.FontStyle.Bold)
                        End If

                        MyControlArray(y).ForeColor = System.Drawing.Color.Yellow
                        MyControlArray(y).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                        MyControlArray(y).TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                        MyControlArray(y).TextMargin = New System.Windows.Forms.Padding(2)
                        MyControlArray(y).TextSmoothingMode = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                        MyControlArray(y).UseMnemonic = True
                    End If

                    ' All fourteen slots share the same two handlers, attached to the button just
                    ' created for this slot.
                    AddHandler MyControlArray(y).Click, AddressOf FunkButton_Klik
                    AddHandler MyControlArray(y).MouseDown, AddressOf FunkButton_MouseDown
                End If

            Next

            ' Visibility pass. With KasaSamoBon set, only the rules in this branch run; the
            ' IspisNarudzbi, Prepaid and screen-size rules in the other branch are skipped, so
            ' codes 34 and above keep the visibility they were created with.
            If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                'Samo bon
                For y = 0 To 13
                    ' Tag is compared with the same code numbers used in the build step; a code
                    ' not listed leaves Visible unchanged.
                    Select Case MyControlArray(y).Tag
                        Case 0 'bez funkcije
                            ' In this mode codes 1, 9 to 11, 16 to 19, 29 and 30 are shown, and
                            ' codes 6, 12, 23 and 32 depend on flags or settings. Every other code
                            ' up to 33 is hidden.
                            MyControlArray(y).Visible = False
                        Case 1 'ladica
                            MyControlArray(y).Visible = True
                        Case 2 ' Premjesti na drugi stol
                            MyControlArray(y).Visible = False
                        Case 3 'kopija narudzbe
                            MyControlArray(y).Visible = False
                        Case 4 'Predaj stol u drugoj smjeni
                            MyControlArray(y).Visible = False
                        Case 5 ' Stolac / Mala porcija
                            MyControlArray(y).Visible = False
                        Case 6 'x
                            ' The X button (code 6) is hidden while fnPolPol is True, the same in
                            ' all three modes.
                            MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                        Case 7 ' Gotovina
                            MyControlArray(y).Visible = False
                        Case 8 '=================OSTALE PRIMARNE ===================
                            MyControlArray(y).Visible = False
                        Case 9 '=======================================================================
                            MyControlArray(y).Visible = True
                        Case 10 '=======================================================================
                            MyControlArray(y).Visible = True
                        Case 11 'minuseve obrisi - to je simboliziral kantom za smece  / sve obrisi
                            MyControlArray(y).Visible = True
                        Case 12 'pola pola
                            ' Code 12 is shown only when dgvKasaUgo has at least one row at the
                            ' moment of this call; the same rule is repeated in all three modes.
                            If dgvKasaUgo.Rows.Count > 0 Then
                                MyControlArray(y).Visible = True
                            Else
                                MyControlArray(y).Visible = False
                            End If
                        Case 13 'poruka
                            MyControlArray(y).Visible = False
                        Case 14 ' Printer1
                            MyControlArray(y).Visible = False
                        Case 15 ' PARKING
                            MyControlArray(y).Visible = False
                        Case 16 ' BON
                            MyControlArray(y).Visible = True
                        Case 17 ' 1. Uzmi s vage
                            MyControlArray(y).Visible = True
                        Case 18 ' 2. Uzmi s vage
                            MyControlArray(y).Visible = True
                        Case 19 ' AKONTACIJA
                            MyControlArray(y).Visible = True
                        Case 20 'IZVRAT NOVCA
                            MyControlArray(y).Visible = False
                        Case 21 '1. GOTOVINSKI
                            MyControlArray(y).Visible = False
                        Case 22 ' rezervacija stolova
                            MyControlArray(y).Visible = False
                        Case 23 ' REKLAMACIJA
                            ' Code 23 depends only on the FiskalnaBlagajna setting, identically in
                            ' every mode.
                            MyControlArray(y).Visible = IIf(GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1", True, False)
                        Case 24 'Dokumenti za centralu
                            MyControlArray(y).Visible = False
                        Case 25 'Moji racuni
                            MyControlArray(y).Visible = False
                        Case 26 'Zakljuceni racuni
                            MyControlArray(y).Visible = False
                        Case 27 'Porez-Dostava
                            MyControlArray(y).Visible = False
                        Case 28 'Otvaranje stola
                            MyControlArray(y).Visible = False
                        Case 29 'Prikazi zbirno
                            MyControlArray(y).Visible = True
                        Case 30 'VIP stol
                            MyControlArray(y).Visible = True
                        Case 31 'Ispis narudzbi na jednom printeru
                            MyControlArray(y).Visible = False
                        Case 32 'Uplate i isplate
                            ' Code 32 follows mUplateIsplate in every mode.
                            MyControlArray(y).Visible = IIf(mUplateIsplate = False, False, True)
                        Case 33 'Mala porcija
                            MyControlArray(y).Visible = False
                    End Select
                Next
            Else
                For y = 0 To 13

                    ' BezStolova is read again for every slot. When it is "1" the table-less rules
                    ' below apply, several of them keyed on fnParking.
                    If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then

                        Select Case MyControlArray(y).Tag
                            Case 0 'bez funkcije
                                ' In table-less mode, empty slots (code 0) and codes 2 to 5 and 8
                                ' are shown only while fnParking is True.
                                MyControlArray(y).Visible = IIf(fnParking = True, True, False)
                            Case 1 'ladica
                                MyControlArray(y).Visible = True
                            Case 2 ' Premjesti na drugi stol
                                MyControlArray(y).Visible = IIf(fnParking = True, True, False)
                            Case 3 'kopija narudzbe
                                MyControlArray(y).Visible = IIf(fnParking = True, True, False)
                            Case 4 'Predaj stol u drugoj smjeni
                                MyControlArray(y).Visible = IIf(fnParking = True, True, False)
                            Case 5 ' Stolac / Mala porcija
                                MyControlArray(y).Visible = IIf(fnParking = True, True, False)
                            Case 6 'x
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 7 ' Gotovina
                                ' Code 7 is always shown in table-less mode, whereas in table mode
                                ' fnPolPol can hide it.
                                MyControlArray(y).Visible = True
                            Case 8 '=================OSTALE PRIMARNE ===================
                                MyControlArray(y).Visible = IIf(fnParking = True, True, False)
                            Case 9 '=======================================================================
                                MyControlArray(y).Visible = True
                            Case 10 '=======================================================================
                                MyControlArray(y).Visible = True
                            Case 11 'minuseve obrisi - to je simboliziral kantom za smece  / sve obrisi
                                MyControlArray(y).Visible = True
                            Case 12 'pola pola
                                If dgvKasaUgo.Rows.Count > 0 Then
                                    MyControlArray(y).Visible = True
                                Else
                                    MyControlArray(y).Visible = False
                                End If
                            Case 13 'poruka
                                MyControlArray(y).Visible = True
                            Case 14 ' Printer1
                                MyControlArray(y).Visible = True
                            Case 15 ' PARKING
                                MyControlArray(y).Visible = True
                            Case 16 ' BON
                                MyControlArray(y).Visible = True
                            Case 17 ' 1. Uzmi s vage
                                MyControlArray(y).Visible = True
                            Case 18 ' 2. Uzmi s vage
                                MyControlArray(y).Visible = True
                            Case 19 ' AKONTACIJA
                                MyControlArray(y).Visible = True
                            Case 20 'IZVRAT NOVCA
                                MyControlArray(y).Visible = True
                            Case 21 '1. GOTOVINSKI
                                MyControlArray(y).Visible = True
                            Case 22 ' rezervacija stolova
                                MyControlArray(y).Visible = True
                            Case 23 ' REKLAMACIJA
                                MyControlArray(y).Visible = IIf(GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1", True, False)
                            Case 24 'Dokumenti za centralu
                                MyControlArray(y).Visible = True
                            Case 25 'Moji racuni
                                MyControlArray(y).Visible = True
                            Case 26 'Zakljuceni racuni
                                MyControlArray(y).Visible = True
                            Case 27 'Porez-Dostava
                                ' Code 27 is shown only when KoristiPorez2ZaDostavu is "1", even
                                ' though building it already set mPorez2.
                                MyControlArray(y).Visible = IIf(GetSetting(myEXEname, "Param", "KoristiPorez2ZaDostavu", "0") = "1", True, False)
                            Case 28 'Otvaranje stola
                                ' Codes 28, 31 and 33 are always hidden in table-less mode.
                                MyControlArray(y).Visible = False
                            Case 29 'Prikazi zbirno
                                MyControlArray(y).Visible = True
                            Case 30 'VIP stol
                                MyControlArray(y).Visible = True
                            Case 31 'Ispis narudzbi na jednom printeru
                                MyControlArray(y).Visible = False
                            Case 32 'Uplate i isplate
                                MyControlArray(y).Visible = IIf(mUplateIsplate = False, False, True)
                            Case 33 'Mala porcija
                                MyControlArray(y).Visible = False
                        End Select

                    Else
                        ' With tables, most functions are hidden while fnPolPol is True, and empty
                        ' slots and code 8 are always hidden.
                        Select Case MyControlArray(y).Tag
                            Case 0 'bez funkcije
                                MyControlArray(y).Visible = False
                            Case 1 'ladica
                                MyControlArray(y).Visible = True
                            Case 2 ' Premjesti na drugi stol
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 3 'kopija narudzbe
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 4 'Predaj stol u drugoj smjeni
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 5 ' Stolac / Mala porcija
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 6 'x
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 7 ' Gotovina
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 8 '=================OSTALE PRIMARNE ===================
                                MyControlArray(y).Visible = False
                            Case 9 '=======================================================================
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 10 '=======================================================================
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 11 'minuseve obrisi - to je simboliziral kantom za smece  / sve obrisi
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 12 'pola pola
                                If dgvKasaUgo.Rows.Count > 0 Then
                                    MyControlArray(y).Visible = True
                                Else
                                    MyControlArray(y).Visible = False
                                End If
                            Case 13 'poruka
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 14 ' Printer1
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 15 ' PARKING
                                MyControlArray(y).Visible = False
                                ' As a side effect, fnParking is reset to False whenever a code 15
                                ' slot is met in table mode.
                                fnParking = False
                            Case 16 ' BON
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 17 ' 1. Uzmi s vage
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 18 ' 2. Uzmi s vage
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 19 ' AKONTACIJA
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 20 'IZVRAT NOVCA
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 21 '1. GOTOVINSKI
                                MyControlArray(y).Visible = IIf(fnPolPol = True, False, True)
                            Case 22 ' rezervacija stolova
                                ' Codes 22, 24 to 26 and 28 to 31 are shown regardless of fnPolPol
                                ' in table mode. Codes 23 and 27 between them are driven by
                                ' settings.
                                MyControlArray(y).Visible = True
                            Case 23 ' REKLAMACIJA
                                MyControlArray(y).Visible = IIf(GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1", True, False)
                            Case 24 'Dokumenti za centralu
                                MyControlArray(y).Visible = True
                            Case 25 'Moji racuni
                                MyControlArray(y).Visible = True
                            Case 26 'Zakljuceni racuni
                                MyControlArray(y).Visible = True
                            Case 27 'Porez-Dostava
                                MyControlArray(y).Visible = IIf(GetSetting(myEXEname, "Param", "KoristiPorez2ZaDostavu", "0") = "1", True, False)
                            Case 28 'Otvaranje stola
                                MyControlArray(y).Visible = True
                            Case 29 'Prikazi zbirno
                                MyControlArray(y).Visible = True
                            Case 30 'VIP stol
                                MyControlArray(y).Visible = True
                            Case 31 'Ispis narudzbi na jednom printeru
                                MyControlArray(y).Visible = True
                            Case 32 'Uplate i isplate
                                MyControlArray(y).Visible = IIf(mUplateIsplate = False, False, True)
                            Case 33 'Mala porcija
                                MyControlArray(y).Visible = False
                        End Select
                    End If

                    ' Runs after the mode rules, so with IspisNarudzbi left at "0", codes 28 and
                    ' 31 end up hidden even where the mode rules showed them.
                    If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then

                        Select Case MyControlArray(y).Tag
                            Case 28 'Otvaranje stola
                                MyControlArray(y).Visible = False
                            Case 31 'Ispis narudzbi
                                MyControlArray(y).Visible = False
                        End Select

                    End If

                    ' Prepaid buttons 36 to 38 and Loyalty 42 are shown only when Prepaid is "1"
                    ' and both PrepaidURL and PrepaidTerminalID have at least two characters, so a
                    ' one-character value counts as unset. In every other case the next branch
                    ' hides them.
                    If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" And Len(GetSetting(myEXEname, "Param", "PrepaidURL", "")) > 1 And Len(GetSetting(myEXEname, "Param", "PrepaidTerminalID", "")) > 1 Then
                        Select Case MyControlArray(y).Tag
                            Case 36 'Prepaid uplata
                                MyControlArray(y).Visible = True
                            Case 37 'Prepaid naplata
                                MyControlArray(y).Visible = True
                            Case 38 'Prepaid stanje
                                MyControlArray(y).Visible = True
                            Case 42 'Loyalty
                                MyControlArray(y).Visible = True
                        End Select
                    Else
                        Select Case MyControlArray(y).Tag
                            Case 36 'Prepaid uplata
                                MyControlArray(y).Visible = False
                            Case 37 'Prepaid naplata
                                MyControlArray(y).Visible = False
                            Case 38 'Prepaid stanje
                                MyControlArray(y).Visible = False
                            Case 42 'Loyalty
                                MyControlArray(y).Visible = False
                        End Select
                    End If

                    'Resolucija (nad-generalno)
                    If RezolucijaW < 1366 Then
                        ' Last rule for each slot, so it overrides everything above for the slots
                        ' it names; these are slot positions, not function codes. On narrow
                        ' screens with manual entry on, slots 5 and 6 are hidden while the
                        ' sequence panel is shown, and slots 7 and 8 when it is hidden.
                        If GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "0" And (y = 5 Or y = 6) Then
                            MyControlArray(y).Visible = False
                        ElseIf GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "1" And (y = 7 Or y = 8) Then
                            MyControlArray(y).Visible = False
                        End If
                    ElseIf RezolucijaW >= 1366 Then
                        ' On wide screens only the case with manual entry on and the sequence
                        ' panel shown hides anything, namely slots 6 and 7. With NePrikazujSlijed
                        ' at "1" no slot is hidden here.
                        If GetSetting(myEXEname, "Param", "RucniUnosSifreTouch", "0") = "1" And GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "0" And (y = 6 Or y = 7) Then
                            MyControlArray(y).Visible = False
                        End If
                    End If

                Next

            End If
        Catch ex As Exception
            ' Any exception after the removal step lands here, such as a failed query or a
            ' non-numeric table label. Buttons and visibility set before the failure stay as they
            ' are, and the slots after it are not processed.
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_FUNKCIJA, My.Resources.FUNKCIJSKE_TIPKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


End Class
