' Builds a grid of article buttons for one department, runs an inactivity countdown shown on
' cbtnOK, and lays out the order grid. PrikažiOdjel queries the department's articles and fills
' MyControlArray with up to 50 buttons for the requested Layer. Each button's MouseUp goes to
' PLUGumb_Klik, which restarts the countdown and passes the sender's Tag to Narudzba. Timer1_Tick
' counts cbtnOK down and at zero hands the table state back to frmKasaUgo_1024 through Kraj.
' MyControlArray must be created in New before any department is shown, and SrediGrid ends by
' calling IznosNarudzbe.
Imports CButtonLib
Imports System.Data.SqlClient
Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Dim OdjelPage As Integer = 0

    ''' <summary>
    ''' Copies btnSlijed text, the table label and the order grid's Tag onto frmKasaUgo_1024 and
    ''' shows it before closing, so that form is already visible when this one closes.
    ''' </summary>
    Private Sub Kraj(ByVal TimerLogout As Boolean)
        frmKasaUgo_1024.btnSlijed.Text = Me.btnSlijed.Text
        frmKasaUgo_1024.lblStol.Text = Me.lblStol.Text
        frmKasaUgo_1024.btn_podstol_all.Tag = Me.dgvNarudzba.Tag
        frmKasaUgo_1024.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' The countdown lives in cbtnOK.Text. Empty text means no countdown is running. With TimeOut
    ''' 30, thirty ticks bring the text to "0", and the next tick stops the timer and calls Kraj.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            If Me.cbtnOK.Text = "" Then Exit Sub
            If Me.cbtnOK.Text = "0" Then
                Me.Timer1.Enabled = False
                Kraj(True)
                Exit Sub
            End If
            ' The text is converted to a number implicitly, decremented, and stored back as text.
            Me.cbtnOK.Text = Me.cbtnOK.Text - 1
        End If
    End Sub
    ''' <summary>
    ''' Restarts the countdown from the TimeOut setting, default 30, but only while TimeOutAktivan
    ''' is "1". It is called on every department display and every article click, so any activity
    ''' pushes the logout back.
    ''' </summary>
    Public Sub LogoutTimer()
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            Me.cbtnOK.Text = GetSetting(myEXEname, "Param", "TimeOut", "30")
        End If
    End Sub
    ''' <summary>
    ''' Layer 0 to 3 selects which block of 50 query rows becomes buttons: Layer 2 shows rows 100 to
    ''' 149.
    ''' </summary>
    Private Sub PrikažiOdjel(ByVal IDodjela As Integer, Optional ByVal Layer As Integer = 0)
        LogoutTimer()
        Dim redak As Integer = 1
        Dim stupac As Integer = 0
        Dim Naziv As String = ""
        Dim fn As Font
        Dim FontSize As Single
        Dim sSQL As String
        Dim i, ei As Integer
        Dim command As SqlCommand


        ' lblStol.Text is compared with the number 99 through implicit conversion. When option 202
        ' reads "1", the department is also passed to frm_big_screen.
        If read_opt(1, 202, False) = "1" And lblStol.Text = 99 Then ' vanjski prikaz
            frm_big_screen.prikaz_odjela(IDodjela)
        End If

        numOdjelTag.Value = IDodjela

        '#### Osvježavanje ekrana ####
        sSQL = ""
        redak = 1
        stupac = 0
        Naziv = ""
        ' Fifty-one Remove calls clear the buttons of the previous display, and one display adds
        ' at most 50.
        For i = 0 To 50
            MyControlArray.Remove()
        Next i
        nudPrikazaniOdjel.Value = IDodjela
        ' All layer buttons are hidden here and shown again below according to the row count. The
        ' yellow border marks the layer being displayed.
        btnLayer1.Visible = False
        btnLayer2.Visible = False
        btnLayer3.Visible = False
        btnLayer4.Visible = False

        If Layer = 0 Then btnLayer1.BorderColor = System.Drawing.Color.Yellow
        If Layer = 1 Then btnLayer2.BorderColor = System.Drawing.Color.Yellow
        If Layer = 2 Then btnLayer3.BorderColor = System.Drawing.Color.Yellow
        If Layer = 3 Then btnLayer4.BorderColor = System.Drawing.Color.Yellow

        BojeLayers()

        Dim cmpCijena As String
        cmpCijena = "MPC1"
        ' There are three query variants. With Cent "0" and option 203 "0", the registry MT,
        ' BrKase and PodBrKase are used, zero MPC1 prices are dropped unless
        ' PrikaziArtikleSCijenomNula is set, and Vrsta 2 is excluded. The option 203 variant uses
        ' myMT, myKasa and myPodBrKase and keeps only IDs listed in cjenik_podbroj. With Cent not
        ' "0", the price and Vrsta filters are left out.
        If GetSetting(myEXEname, "Param", "Cent", "0") = "0" Then
            If read_opt(1, 203, False) = "0" Then
                sSQL = "select y.id,y.naziv,y.nazivkasa, y.slika, y.aktivan, y.polaPola, Sortiranje.RB, isnull(Sortiranje.Boja,0) as Boja " &
                   "from " &
                   "(select x.mt, x.kasa, " & GetSetting(myEXEname, "Param", "PodBrKase", "0") & " as PodBrKase, " &
                   IDodjela & " as odjel, x.id, x.naziv, x.NazivKasa, X.SLika, X.Aktivan, Artikli_dodatno.PolaPola " &
                   "from " &
                   "(SELECT cjenik.mt, cjenik.kasa, Artikli.ID,Artikli.Naziv,Artikli.NazivKasa,Artikli.Slika,Artikli.Aktivan " &
                   "from Artikli INNER JOIN Cjenik " &
                   "On Artikli.ID=Cjenik.IDArtikla " &
                   "where Artikli.Odjel=" & IDodjela & " and Cjenik.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & IIf(GetSetting(myEXEname, "Param", "PrikaziArtikleSCijenomNula", "0") = "0", " and Cjenik." & cmpCijena & " <> 0 ", "") & " and Artikli.Aktivan=1 and " &
                   "Cjenik.Aktivan=1 and Cjenik.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Artikli.Vrsta <> 2) X " &
                   "left join Artikli_Dodatno " &
                   "on X.ID=Artikli_Dodatno.IDArtikla) Y " &
                   "left join Sortiranje on Y.MT=Sortiranje.MT and Y.Kasa=Sortiranje.BrKase and Y.PodBrKase=Sortiranje.PodBrKase and " &
                   "y.odjel=Sortiranje.IDOdjela and Y.ID=Sortiranje.IDArtikla " &
                   "order by RB ,naziv "
            Else
                sSQL = "select c.id,c.Naziv,c.NazivKasa,c.slika,c.aktivan,c.PolaPola , c.RB, c.Boja from (select y.id,y.naziv,y.nazivkasa, y.slika, y.aktivan, y.polaPola, Sortiranje.RB, isnull(Sortiranje.Boja,0) as Boja " &
                   "from " &
                   "(select x.mt, x.kasa, " & myPodBrKase & " as PodBrKase, " &
                   IDodjela & " as odjel, x.id, x.naziv, x.NazivKasa, X.SLika, X.Aktivan, Artikli_dodatno.PolaPola " &
                   "from " &
                   "(SELECT cjenik.mt, cjenik.kasa, Artikli.ID,Artikli.Naziv,Artikli.NazivKasa,Artikli.Slika,Artikli.Aktivan " &
                   "from Artikli INNER JOIN Cjenik " &
                   "On Artikli.ID=Cjenik.IDArtikla " &
                   "where Artikli.Odjel=" & IDodjela & " and Cjenik.MT=" & myMT & IIf(GetSetting(myEXEname, "Param", "PrikaziArtikleSCijenomNula", "0") = "0", " and Cjenik." & cmpCijena & " <> 0 ", "") & " and Artikli.Aktivan=1 and " &
                   "Cjenik.Aktivan=1 and Cjenik.Kasa=" & myKasa & " and Artikli.Vrsta <> 2) X " &
                   "left join Artikli_Dodatno " &
                   "on X.ID=Artikli_Dodatno.IDArtikla) Y " &
                   "left join Sortiranje on Y.MT=Sortiranje.MT and Y.Kasa=Sortiranje.BrKase and Y.PodBrKase=Sortiranje.PodBrKase and " &
                   "y.odjel=Sortiranje.IDOdjela and Y.ID=Sortiranje.IDArtikla " &
                   ") c " &
                   " where id in (select IDArtikla from cjenik_podbroj where mt=" & myMT & " and kasa=" & myKasa & " and podbroj=" & myPodBrKase & ") " &
                   "order by RB ,naziv "

            End If
        Else
            ' The left join to Sortiranje gives RB and Boja per register and department. Articles
            ' with no Sortiranje row get a null RB, which sorts first in SQL Server, and Boja 0.
            sSQL = "select y.id,y.naziv,y.nazivkasa, y.slika, y.aktivan, y.polaPola, Sortiranje.RB, isnull(Sortiranje.Boja,0) as Boja " &
                   "from " &
                   "(select x.mt, x.kasa, " & GetSetting(myEXEname, "Param", "PodBrKase", "0") & " as PodBrKase, " &
                   IDodjela & " as odjel, x.id, x.naziv, x.NazivKasa, X.SLika, X.Aktivan, Artikli_dodatno.PolaPola " &
                   "from " &
                   "(SELECT cjenik.mt, cjenik.kasa, Artikli.ID,Artikli.Naziv,Artikli.NazivKasa,Artikli.Slika,Artikli.Aktivan " &
                   "from Artikli INNER JOIN Cjenik " &
                   "On Artikli.ID=Cjenik.IDArtikla " &
                   "where Artikli.Odjel=" & IDodjela & " and Cjenik.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Artikli.Aktivan=1 and " &
                   "Cjenik.Aktivan=1 and Cjenik.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & ") X " &
                   "left join Artikli_Dodatno " &
                   "on X.ID=Artikli_Dodatno.IDArtikla) Y " &
                   "left join Sortiranje on Y.MT=Sortiranje.MT and Y.Kasa=Sortiranje.BrKase and Y.PodBrKase=Sortiranje.PodBrKase and " &
                   "y.odjel=Sortiranje.IDOdjela and Y.ID=Sortiranje.IDArtikla " &
                   "order by RB ,naziv "
        End If

        mTable = SelectResult(sSQL, False, Nothing)


        ' With no rows the old buttons are already cleared, so the grid stays empty and the layer
        ' buttons stay hidden.
        If (mTable.Rows.Count = 0) Then
            Exit Sub
        End If

        lblVisakArtikala.Visible = False

        ' With 120 rows, layers 1 to 3 become visible. With 230 rows, all four show and
        ' lblVisakArtikala warns that rows past 200 cannot be reached.
        If mTable.Rows.Count > 50 Then 'prvi puta ima više od 50 -> više layera
            btnLayer1.Visible = True 'prikažemo 'layer 1' ili drugi layer
            btnLayer2.Visible = True
        End If

        If mTable.Rows.Count > 100 Then btnLayer3.Visible = True

        If mTable.Rows.Count > 150 Then btnLayer4.Visible = True

        If mTable.Rows.Count > 200 Then
            lblVisakArtikala.Visible = True
        End If

        ' Asking for a layer beyond the data, such as Layer 2 with 90 rows, leaves the grid empty.
        If (Layer = 1) And (mTable.Rows.Count < 51) Then
            Exit Sub
        End If

        If (Layer = 2) And (mTable.Rows.Count < 101) Then
            Exit Sub
        End If

        If (Layer = 3) And (mTable.Rows.Count < 151) Then
            Exit Sub
        End If

        FontSize = GetSetting(myEXEname, "Param", "FontVelicina", "10")
        fn = New Font("Arial Narrow", FontSize, FontStyle.Bold)

        ' The row index is 50*Layer+ei. For Layer 2 with 120 rows, the loop starts at row 100 and
        ' leaves after 20 buttons, when the index reaches 120.
        For ei = 0 To mTable.Rows.Count - 1

            If (50 * Layer + ei) = mTable.Rows.Count Then Exit For
            ' NazivKasa is preferred as the caption whenever it is non-empty.
            If Len(mTable.Rows(50 * Layer + ei).Item("NazivKasa")) > 0 Then
                Naziv = mTable.Rows(50 * Layer + ei).Item("NazivKasa")
            Else
                Naziv = mTable.Rows(50 * Layer + ei).Item("Naziv")
            End If
            ' Buttons fill column by column, five to a column. Above 1024 width, x = 65*stupac+35
            ' and y = 105*redak+90, so the seventh button (stupac 1, redak 2) lands at 100, 300.
            If RezolucijaW >= 1024 Then
                MyControlArray.AddNewButton(65 * stupac + 35, 105 * redak + 90, 65, 100, Naziv, CInt(mTable.Rows(50 * Layer + ei).Item("ID")), CInt(mTable.Rows(50 * Layer + ei).Item("Boja")))
            Else
                MyControlArray.AddNewButton(50 * stupac + 35, 75 * redak + 65, 50, 73, Naziv, CInt(mTable.Rows(50 * Layer + ei).Item("ID")), CInt(mTable.Rows(50 * Layer + ei).Item("Boja")))
            End If
            ' Because the array was emptied first, Item(ei) is the button just added.
            AddHandler MyControlArray.Item(ei).MouseUp, AddressOf PLUGumb_Klik
            ' Any exception while loading the picture is swallowed, and the button keeps its text
            ' caption.
            Try
                If mTable.Rows(50 * Layer + ei).Item("Slika") = True Then
                    ' The picture query runs on the shared myConnection inside mTransaction.
                    command = New SqlCommand("select Picture from Artikli where ID= @IDArtikla", myConnection, mTransaction)
                    command.Parameters.AddWithValue("@IDArtikla", mTable.Rows(50 * Layer + ei).Item("ID"))
                    MyControlArray.Item(ei).BackgroundImage = Nothing
                    MyControlArray.Item(ei).Image = Nothing
                    ' The stored bytes are decoded into an image that replaces the caption, so the
                    ' text is cleared below.
                    MyControlArray.Item(ei).BackgroundImage = System.Drawing.Image.FromStream(New System.IO.MemoryStream(CType(command.ExecuteScalar, Byte())))
                    MyControlArray.Item(ei).BackgroundImageLayout = ImageLayout.Stretch
                    MyControlArray.Item(ei).Text = ""
                End If
            Catch ex As Exception

            End Try

            MyControlArray.Item(ei).Font = fn
            MyControlArray.Item(ei).Cursor = Cursors.Hand
            If mTable.Rows(50 * Layer + ei).Item("Aktivan") = False Then _
                MyControlArray.Item(ei).Enabled = False
            ' After the fifth row the next column starts. Stopping when stupac passes 9 caps a
            ' layer at 10 columns of 5, or 50 buttons.
            redak = redak + 1
            If redak > 5 Then
                redak = 1
                stupac = stupac + 1
            End If

            Naziv = ""
            If stupac > 9 Then Exit For
        Next

        mTable = Nothing
        ' lblPolaPola visibility simply mirrors fnPolPol.
        If fnPolPol = True Then lblPolaPola.Visible = True Else lblPolaPola.Visible = False
    End Sub

    ''' <summary>
    ''' MyControlArray is created after InitializeComponent with this form as its owner, and
    ''' PrikažiOdjel depends on it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        MyControlArray = New clsCbutton(Me)
    End Sub

    Private Sub PLUGumb_Klik(ByVal sender As System.Object, ByVal e As System.EventArgs)

        LogoutTimer()
        ' The sender's Tag is handed to Narudzba, and the countdown restarts first.
        Narudzba(CType(sender, CButton).Tag)

    End Sub
    Public Sub SrediGrid()
        Dim i As Integer
        Dim PrikaziTanjur As Boolean

        ' Clearing CurrentCell removes the selection before resizing.
        Me.dgvNarudzba.CurrentCell = Nothing
        ' The height fits every row plus the header. Ten rows of 22 pixels with a 25-pixel header
        ' give 245.
        Me.dgvNarudzba.Height = Me.dgvNarudzba.RowCount * Me.dgvNarudzba.RowTemplate.Height + Me.dgvNarudzba.ColumnHeadersHeight

        '########### Sredivanje TANJUR-------------------
        If Me.dgvNarudzba.RowCount > 15 Then
            ' Above 15 rows the grid scrolls instead, and the last row is scrolled into view so
            ' the newest item is visible.
            Me.dgvNarudzba.ScrollBars = ScrollBars.Vertical
            Me.dgvNarudzba.FirstDisplayedScrollingRowIndex = Me.dgvNarudzba.RowCount - 1
        Else
            Me.dgvNarudzba.ScrollBars = ScrollBars.None
        End If

        '####################################
        ' Sredivanje širine naziv stupca
        '############
        PrikaziTanjur = False
        ' The Tanjur column is shown only when some row has a Tanjur value above 1.
        For i = 0 To Me.dgvNarudzba.RowCount - 1
            If Me.dgvNarudzba.Rows(i).Cells("Tanjur").Value > 1 Then
                PrikaziTanjur = True
                Exit For
            End If
        Next i
        If PrikaziTanjur = True Then

            Me.dgvNarudzba.Columns("Tanjur").Visible = True

            ' Below 1366 width, a visible Tanjur column takes 20 pixels from Naziv (120 against
            ' 140, or 190 against 210). IznosStavkeUMenuGridu "1" swaps Cijena for a 50-pixel
            ' Iznos column. At 1366 and above, Naziv is always 260.
            If RezolucijaW < 1366 Then
                If GetSetting(myEXEname, "Param", "IznosStavkeUMenuGridu", "0") = "1" Then
                    Me.dgvNarudzba.Columns("Naziv").Width = 120
                    Me.dgvNarudzba.Columns("Iznos").Width = 50
                    Me.dgvNarudzba.Columns("Iznos").Visible = True
                    Me.dgvNarudzba.Columns("Cijena").Visible = False
                Else
                    Me.dgvNarudzba.Columns("Naziv").Width = 190
                End If
            Else
                Me.dgvNarudzba.Columns("Naziv").Width = 260
            End If
        Else
            Me.dgvNarudzba.Columns("Tanjur").Visible = False

            If RezolucijaW < 1366 Then
                If GetSetting(myEXEname, "Param", "IznosStavkeUMenuGridu", "0") = "1" Then
                    Me.dgvNarudzba.Columns("Naziv").Width = 140
                    Me.dgvNarudzba.Columns("Iznos").Width = 50
                    Me.dgvNarudzba.Columns("Iznos").Visible = True
                    Me.dgvNarudzba.Columns("Cijena").Visible = False
                Else
                    Me.dgvNarudzba.Columns("Naziv").Width = 210
                End If
            Else
                Me.dgvNarudzba.Columns("Naziv").Width = 260
            End If
        End If

        'Sredivanje, ako postoji umetak ne može se mjenjati količina
        For i = 0 To Me.dgvNarudzba.RowCount - 1
            ' Rows with a nonzero ID_Veza get dark red quantity text and a light selection colour.
            If Me.dgvNarudzba.Rows(i).Cells("ID_Veza").Value <> 0 Then
                Me.dgvNarudzba.Rows(i).Cells("Kolicina").Style.ForeColor = Color.FromArgb(64, 0, 0)
                Me.dgvNarudzba.Rows(i).Cells("Kolicina").Style.SelectionForeColor = Color.FromArgb(255, 255, 192)
            End If
        Next i

        IznosNarudzbe()
    End Sub
End Class
