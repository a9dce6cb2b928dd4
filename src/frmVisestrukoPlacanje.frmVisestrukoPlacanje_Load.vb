' Prepares the form when it loads, in a fixed sequence. It first checks the card value held in
' frmRacunSplit_1024.btnLoyality.Tag against LoyalityCard and operateri and may set
' moze_subvencija. It then calls EnableKontrole and styles the controls according to the NacinRada
' registry setting. Next it shows the EFT buttons whose registry keys are active. Finally it binds
' dgv1 to VrstePlacanja rows, filtered by lblTrgovina, by whether EFT is usable, and by
' DjelatnikFakturira. The local dt is reused: first to test for rows with an EFT name, then as the
' grid's data source.
Partial Public Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    Private Sub frmVisestrukoPlacanje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dt, dtLoyalty As DataTable
        Dim bEFT As Boolean

        ' When the tag is empty, no lookup runs and moze_subvencija keeps whatever value it
        ' already had, because this method never resets it.
        If frmRacunSplit_1024.btnLoyality.Tag <> "" Then
            ' The inner join returns rows only when the card's OIBKorisnika matches an operateri
            ' OIB. Single quotes in the tag are doubled, so the value stays inside the SQL string
            ' literal.
            dtLoyalty = SelectResult("select LoyalityCard.OIBKorisnika, operateri.OIB from LoyalityCard inner join operateri on LoyalityCard.OIBKorisnika = Operateri.OIB where LoyalityCard.Kartica ='" & Replace(frmRacunSplit_1024.btnLoyality.Tag, "'", "''") & "'", False, Nothing)
            If dtLoyalty.Rows.Count > 0 Then
                ' Only the first returned row is examined. DataTable column lookup ignores case,
                ' so "OibKorisnika" finds the OIBKorisnika column.
                If dtLoyalty.Rows(0)("OibKorisnika") = dtLoyalty.Rows(0)("OIB") Then
                    moze_subvencija = loyality_limit_provjera(frmRacunSplit_1024.btnLoyality.Tag, 0, 1, 1, 1)
                End If
            End If
        End If

        EnableKontrole()

        ' GetSetting reads from the registry under the myEXEname application, section "Param". A
        ' missing NacinRada key returns "1", which sends control to the Else branch.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            lblPopustCijeliRacun.Visible = True
            lblPopustCijeliRacun.ForeColor = Color.MidnightBlue
            lblPopustCijeliRacunIznos.Visible = True
            nudPopustCijeliRacun.Visible = True
            nudPopustRacunIznos.Visible = True
            Me.BackColor = Color.LightSteelBlue
            lblIznosRacuna.ForeColor = Color.MidnightBlue
            lblPreostaliIznos.ForeColor = Color.MidnightBlue
            lblPrimljeniIznos.ForeColor = Color.MidnightBlue

            ' Every button gets its own cBlendItems instance. All three colour stops are RGB
            ' 176,196,222, which equals Color.LightSteelBlue, so the fill is flat and matches the
            ' form background set above. iPoint supplies the three matching positions: 0, about
            ' 0.506, and 1.
            Dim Z As New CButtonLib.cBlendItems
            With Z
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Z
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT1.ColorFillBlend = Z
            btnEFT1.ForeColor = Color.MidnightBlue

            Dim Zb As New CButtonLib.cBlendItems
            With Zb
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Zb
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT2.ColorFillBlend = Zb
            btnEFT2.ForeColor = Color.MidnightBlue


            Dim Zc As New CButtonLib.cBlendItems
            With Zc
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Zc
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT3.ColorFillBlend = Zc
            btnEFT3.ForeColor = Color.MidnightBlue

            Dim Zd As New CButtonLib.cBlendItems
            With Zd
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Zd
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT4.ColorFillBlend = Zd
            btnEFT4.ForeColor = Color.MidnightBlue


            Dim Ze As New CButtonLib.cBlendItems
            With Ze
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Ze
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT5.ColorFillBlend = Ze
            btnEFT5.ForeColor = Color.MidnightBlue

            Dim Zf As New CButtonLib.cBlendItems
            With Zf
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Zf
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT6.ColorFillBlend = Zf
            btnEFT6.ForeColor = Color.MidnightBlue


            Dim Zg As New CButtonLib.cBlendItems
            With Zg
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Zg
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT7.ColorFillBlend = Zg
            btnEFT7.ForeColor = Color.MidnightBlue

            Dim Zh As New CButtonLib.cBlendItems
            With Zh
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With Zh
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnEFT8.ColorFillBlend = Zh
            btnEFT8.ForeColor = Color.MidnightBlue


            'pomicanje gore, dolje

            Dim myCButtonLibGR As New CButtonLib.cBlendItems
            With myCButtonLibGR
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With myCButtonLibGR
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnUP.ColorFillBlend = myCButtonLibGR

            Dim myCButtonLibGR2 As New CButtonLib.cBlendItems
            With myCButtonLibGR2
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With myCButtonLibGR2
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnDown.ColorFillBlend = myCButtonLibGR2

            Dim myCButtonLibNUM As New CButtonLib.cBlendItems
            With myCButtonLibNUM
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222), Color.FromArgb(176, 196, 222)}
            End With
            With myCButtonLibNUM
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnNUM.ColorFillBlend = myCButtonLibNUM

            ' The grid is recoloured only in this branch; in the other branch it keeps its
            ' designer colours.
            dgv1.BackgroundColor = Color.Silver
            dgv1.DefaultCellStyle.BackColor = Color.Silver
            dgv1.DefaultCellStyle.ForeColor = Color.Black
            dgv1.DefaultCellStyle.SelectionBackColor = Color.SteelBlue
            dgv1.DefaultCellStyle.SelectionForeColor = Color.White

            Dim myCButtonLibGR3 As New CButtonLib.cBlendItems
            ' The Tag of btnNaplatiSve is set to "1" in both branches, so its value does not
            ' depend on NacinRada.
            btnNaplatiSve.Tag = "1"
            With myCButtonLibGR3
                ' The middle stop is green (0,128,0) between two light steel blue ends, so the
                ' gradient peaks in the centre of the button.
                .iColor = {Color.FromArgb(176, 196, 222), Color.FromArgb(0, 128, 0), Color.FromArgb(176, 196, 222)}
            End With
            With myCButtonLibGR3
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnNaplatiSve.ColorFillBlend = myCButtonLibGR3
            btnNaplatiSve.ForeColor = Color.WhiteSmoke

            Dim myCButtonLib As New CButtonLib.cBlendItems
            With myCButtonLib
                ' btnR1 gets a dark-red gradient whose brighter red (128,0,0) sits in the middle.
                .iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
            End With
            With myCButtonLib
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnR1.ColorFillBlend = myCButtonLib
            ' Both branches set Tag to 0 and copy the caption from lblbtnBezR1. Only this branch
            ' makes btnR1 visible.
            btnR1.Tag = 0
            btnR1.Text = lblbtnBezR1.Text
            btnR1.Visible = True


        Else
            lblPopustCijeliRacun.Visible = False
            lblPopustCijeliRacunIznos.Visible = False
            nudPopustCijeliRacun.Visible = False
            nudPopustRacunIznos.Visible = False


            Dim myCButtonLibGR3 As New CButtonLib.cBlendItems
            btnNaplatiSve.Tag = "1"
            ' Only in this branch does btnNaplatiSve take its caption from the resource string.
            ' The other branch leaves the designer text.
            btnNaplatiSve.Text = My.Resources.EFT_NAPLATI_SVE_F10
            With myCButtonLibGR3
                .iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            End With
            With myCButtonLibGR3
                .iPoint = {0.0!, 0.5061728!, 1.0!}
            End With
            btnNaplatiSve.ColorFillBlend = myCButtonLibGR3

            btnR1.Tag = 0
            btnR1.Text = lblbtnBezR1.Text
            btnR1.Visible = False
        End If

        ' bEFT becomes True only when at least one terminal is enabled and VrstePlacanja has a row
        ' with a NazivEFT.
        bEFT = False

        ' Or does not short-circuit, so all eight registry values are read even when EFT1Aktivan
        ' is already "1".
        If GetSetting(myEXEname, "Param", "EFT1Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT2Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT3Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT4Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT5Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT6Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT7Aktivan", "0") = "1" Or GetSetting(myEXEname, "Param", "EFT8Aktivan", "0") = "1" Then
            bEFT = True
        End If
        dt = Nothing
        ' If no row has a non-empty NazivEFT, bEFT is cleared even when terminals are enabled.
        ' Rows whose NazivEFT is NULL fail the <> '' test and are not counted.
        dt = SelectResult("Select * from VrstePlacanja where NazivEFT <> ''", False, Nothing)
        If dt.Rows.Count = 0 Then
            bEFT = False
        End If


        ' Each terminal button is shown according to its own key alone, independent of bEFT. These
        ' blocks only ever set Visible to True; they never hide a button.
        If GetSetting(myEXEname, "Param", "EFT1Aktivan", "0") = "1" Then
            btnEFT1.Visible = True
            ' Mid from position 4 drops the first three characters: a stored "COM3" leaves "3".
            ' The default "1" is shorter than four characters, so the Tag becomes an empty string.
            btnEFT1.Tag = Mid(GetSetting(myEXEname, "Param", "EFT1CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT2Aktivan", "0") = "1" Then
            btnEFT2.Visible = True
            btnEFT2.Tag = Mid(GetSetting(myEXEname, "Param", "EFT2CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT3Aktivan", "0") = "1" Then
            btnEFT3.Visible = True
            btnEFT3.Tag = Mid(GetSetting(myEXEname, "Param", "EFT3CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT4Aktivan", "0") = "1" Then
            btnEFT4.Visible = True
            btnEFT4.Tag = Mid(GetSetting(myEXEname, "Param", "EFT4CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT5Aktivan", "0") = "1" Then
            btnEFT5.Visible = True
            btnEFT5.Tag = Mid(GetSetting(myEXEname, "Param", "EFT5CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT6Aktivan", "0") = "1" Then
            btnEFT6.Visible = True
            btnEFT6.Tag = Mid(GetSetting(myEXEname, "Param", "EFT6CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT7Aktivan", "0") = "1" Then
            btnEFT7.Visible = True
            btnEFT7.Tag = Mid(GetSetting(myEXEname, "Param", "EFT7CommPort", "1"), 4)
        End If
        If GetSetting(myEXEname, "Param", "EFT8Aktivan", "0") = "1" Then
            btnEFT8.Visible = True
            btnEFT8.Tag = Mid(GetSetting(myEXEname, "Param", "EFT8CommPort", "1"), 4)
        End If

        ' With lblTrgovina = "1", the query chosen depends on bEFT and on DjelatnikFakturira.
        ' Vrsta 4 is always excluded, and Vrsta 3 is also excluded when DjelatnikFakturira is "1".
        ' Rows named 'MOL' are always left out.
        If lblTrgovina.Text = "1" Then
            If bEFT = True Then
                gbEFT.Visible = True

                If GetSetting(myEXEname, "Param", "DjelatnikFakturira", "0") = "1" Then
                    ' When EFT is usable, NazivEFT = '' keeps only rows without an EFT name. Those
                    ' with an EFT name are presumably reached through the gbEFT buttons instead.
                    dt = SelectResult("SELECT ID, Naziv, Popust, Vrsta, NazivEFT, ObaveznaIdentifikacija FROM VrstePlacanja  WHERE (Vrsta <> 3 and Vrsta <> 4) and Aktivno = 1 and NazivEFT ='' and NazivEFT <> 'MOL' ORDER BY ID", False, Nothing)
                Else
                    dt = SelectResult("SELECT ID, Naziv, Popust, Vrsta, NazivEFT, ObaveznaIdentifikacija FROM VrstePlacanja  WHERE Vrsta <> 4 and Aktivno = 1 and NazivEFT =''  and NazivEFT <> 'MOL' ORDER BY ID", False, Nothing)
                End If
            Else
                gbEFT.Visible = False

                If GetSetting(myEXEname, "Param", "DjelatnikFakturira", "0") = "1" Then
                    ' With gbEFT hidden, rows that carry an EFT name are listed in the grid along
                    ' with the rest.
                    dt = SelectResult("SELECT ID, Naziv, Popust, Vrsta, NazivEFT, ObaveznaIdentifikacija FROM VrstePlacanja  WHERE (Vrsta <> 3 and Vrsta <> 4) and Aktivno = 1 and NazivEFT <> 'MOL' ORDER BY ID", False, Nothing)
                Else
                    dt = SelectResult("SELECT ID, Naziv, Popust, Vrsta, NazivEFT, ObaveznaIdentifikacija FROM VrstePlacanja  WHERE Vrsta <> 4 and Aktivno = 1 and NazivEFT <> 'MOL' ORDER BY ID", False, Nothing)
                End If
            End If
        Else
            If bEFT = True Then
                gbEFT.Visible = True
                ' Outside lblTrgovina = "1", DjelatnikFakturira is not consulted, so Vrsta 3 stays
                ' in the list. The only difference between the two queries is the NazivEFT = ''
                ' filter.
                dt = SelectResult("SELECT ID, Naziv, Popust, Vrsta, NazivEFT, ObaveznaIdentifikacija FROM VrstePlacanja  WHERE Vrsta <> 4 and Aktivno = 1 and NazivEFT ='' and NazivEFT <> 'MOL' ORDER BY ID", False, Nothing)
            Else
                gbEFT.Visible = False
                dt = SelectResult("SELECT ID, Naziv, Popust, Vrsta, NazivEFT, ObaveznaIdentifikacija FROM VrstePlacanja  WHERE Vrsta <> 4 and Aktivno = 1 and NazivEFT <> 'MOL' ORDER BY ID", False, Nothing)
            End If
        End If

        ' The grid receives ID, Naziv, Popust, Vrsta, NazivEFT and ObaveznaIdentifikacija, ordered
        ' by ID. The table checked at the EFT test is replaced by one of the queries above before
        ' this binding.
        dgv1.DataSource = dt


    End Sub

End Class
