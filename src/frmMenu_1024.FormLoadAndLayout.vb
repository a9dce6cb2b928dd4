' Sets up the order-entry menu form when it opens: it widens the layout for screens at least 1366
' pixels wide, loads the current order and table name, and then shows either a favourites layer or
' the first department. Start-up choices are read with GetSetting from the "Param" section under
' myEXEname, and the given default applies when a key is missing. Layer buttons mark the active
' layer with a yellow border, and BojeLayers turns that border state into fill colours. Load runs
' the resolution layout first, then data and panel selection, and finishes with SrediGrid.
Imports DevExpress.XtraBars.Ribbon.ViewInfo
Imports SmartPOS.PrintReceipts
Imports System.IO.Ports
Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

#Region "Moje funkcije"
    Sub Rezolucija()
        ' Below 1366 the form keeps its designer layout, with the Cijena, Popust and Iznos columns
        ' left as the designer set them.
        If RezolucijaW < 1366 Then Exit Sub
        Me.Width = 1366
        GroupBox2.Size = New Point(607, 472)

        dgvNarudzba.Columns("Naziv").Width = 300
        dgvNarudzba.Columns("Cijena").Visible = True
        dgvNarudzba.Columns("Popust").Visible = True
        dgvNarudzba.Columns("Iznos").Visible = True
        Label4.Location = New Point(1107, 631)
        lblIznosNarudzbe.Location = New Point(1133, 662)
        lblIznosNarudzbe.TextAlign = ContentAlignment.MiddleCenter

        cbtnBrisi.Location = New Point(748, 510)
        cbtnFax.Location = New Point(815, 510)
        cbtnABC.Location = New Point(882, 510)
        cbtnKolicina.Location = New Point(949, 510)

        cbtnOpcije.Location = New Point(1088, 510)
        cbtnSveOpcije.Location = New Point(1155, 510)
        cbtnPredefPoruke.Location = New Point(1222, 510)
        cbtnPolPol.Location = New Point(1289, 510)

        cbtnBrisiSve.Location = New Point(748, 566)
        cbtnMalaPorcija.Location = New Point(815, 566)

        cbtnOK.Location = New Point(748, 692)
        cbtnOK.Width = 604

        ' Centres the form in the primary screen's working area. For example, a 1920-wide working
        ' area with a 1366-wide form gives Left = (1920 - 1366) / 2 = 277.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
    End Sub


    ''' <summary>
    ''' Colours the four layer buttons from their border colour. A yellow border marks the selected
    ''' layer and gets the red gradient, and every other button gets the pale yellow one.
    ''' </summary>
    Private Sub BojeLayers()
        Dim cBlendCrveni As New CButtonLib.cBlendItems
        Dim cBlendZuti As New CButtonLib.cBlendItems

        ' Both gradients start at the same dark red (64, 0, 0) at point 0 and differ only in the
        ' end colour at point 1.
        cBlendZuti.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(238, 232, 170)}
        cBlendZuti.iPoint = New Single() {0, 1}

        cBlendCrveni.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(255, 000, 000)}
        cBlendCrveni.iPoint = New Single() {0, 1}

        If btnLayer1.BorderColor = Color.Yellow Then
            btnLayer1.ColorFillBlend = cBlendCrveni
        Else
            btnLayer1.ColorFillBlend = cBlendZuti
        End If

        If btnLayer2.BorderColor = Color.Yellow Then
            btnLayer2.ColorFillBlend = cBlendCrveni
        Else
            btnLayer2.ColorFillBlend = cBlendZuti
        End If

        If btnLayer3.BorderColor = Color.Yellow Then
            btnLayer3.ColorFillBlend = cBlendCrveni
        Else
            btnLayer3.ColorFillBlend = cBlendZuti
        End If

        If btnLayer4.BorderColor = Color.Yellow Then
            btnLayer4.ColorFillBlend = cBlendCrveni
        Else
            btnLayer4.ColorFillBlend = cBlendZuti
        End If
    End Sub
#End Region


    'Forma
    Private Sub frmMenu_1024_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops the form's timer once the form is closed.
        Timer1.Enabled = False
    End Sub

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resizing runs before any data is shown, so the extra grid columns are visible before
        ' PrikazNarudzbe fills the order.
        Rezolucija()

        nudIDOperatera.Value = myID

        PostaviOdjele()
        PrikazNarudzbe()

        lblNazivStola.Text = StoloviNazivNaziv(lblStol.Text)

        If GetSetting(myEXEname, "Param", "Favoriti", "0") = "1" Then
            If GetSetting(myEXEname, "Param", "ZapamtiZadnjiLayerFavoriti", "0") = "1" Then
                ' The stored layer number picks the one button that gets a yellow border. A value
                ' outside 1 to 4 leaves all borders as they were, and BojeLayers then colours from
                ' that unchanged state.
                If GetSetting(myEXEname, "Param", "FavoritiDefLayer", "1") = "1" Then
                    btnLayer1.BorderColor = Color.Yellow
                    btnLayer2.BorderColor = Color.White
                    btnLayer3.BorderColor = Color.White
                    btnLayer4.BorderColor = Color.White
                ElseIf GetSetting(myEXEname, "Param", "FavoritiDefLayer", "1") = "2" Then
                    btnLayer1.BorderColor = Color.White
                    btnLayer2.BorderColor = Color.Yellow
                    btnLayer3.BorderColor = Color.White
                    btnLayer4.BorderColor = Color.White
                ElseIf GetSetting(myEXEname, "Param", "FavoritiDefLayer", "1") = "3" Then
                    btnLayer1.BorderColor = Color.White
                    btnLayer2.BorderColor = Color.White
                    btnLayer3.BorderColor = Color.Yellow
                    btnLayer4.BorderColor = Color.White
                ElseIf GetSetting(myEXEname, "Param", "FavoritiDefLayer", "1") = "4" Then
                    btnLayer1.BorderColor = Color.White
                    btnLayer2.BorderColor = Color.White
                    btnLayer3.BorderColor = Color.White
                    btnLayer4.BorderColor = Color.Yellow
                End If
                BojeLayers()
                PrikažiFavorite(Convert.ToInt32(GetSetting(myEXEname, "Param", "FavoritiDefLayer", "1")))
            Else
                ' When the last layer isn't remembered, layer 1 favourites are shown, but the
                ' borders and colours are left unchanged.
                PrikažiFavorite(1)
            End If
        Else
            ' With favourites turned off, the first department is shown only if its button is
            ' visible, while SrediOdjel(1) runs either way.
            If cbtnOdjel1.Visible = True Then PrikažiOdjel(cbtnOdjel1.Tag, 0)
            SrediOdjel(1)
        End If

        ' With the timeout turned off, the OK button shows no text.
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "0" Then cbtnOK.Text = ""

        ' These five order-printing buttons are shown or hidden together. Delete, quantity and the
        ' other buttons placed in Rezolucija stay as they are.
        If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then
            cbtnFax.Visible = False
            cbtnABC.Visible = False
            cbtnOpcije.Visible = False
            cbtnSveOpcije.Visible = False
            cbtnPredefPoruke.Visible = False
        Else
            cbtnFax.Visible = True
            cbtnABC.Visible = True
            cbtnOpcije.Visible = True
            cbtnSveOpcije.Visible = True
            cbtnPredefPoruke.Visible = True
        End If

        If GetSetting(myEXEname, "Param", "NePrikazujSlijed", "0") = "1" Then
            pnlSlijed.Visible = False
        End If

        SrediGrid()
    End Sub

End Class
