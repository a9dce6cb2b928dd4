' Drives a table-selection screen: it loads open tables (and, optionally, delivery orders) from
' the Narudzbe table into two grids, and lets the user pick a table by clicking a row or typing
' its number on an on-screen keypad. PrikaziStolove runs once on load and builds the queries, grid
' contents, form size, layout and rounded outline from stored settings, then calls Grid to set up
' the columns. Timer1 shows the clock, runs an optional logout countdown kept in btnIzlaz.Text,
' and opens a table balance view after a held click. Every user action calls LogoutTimer to
' restart that countdown. Timer2 and Timer3 together make btnPodaci1 blink while
' imaPristiglihPodataka reports data.
Imports System.Drawing.Drawing2D

Partial Public Class frmStol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts Timer1 ticks since the last reset; it is reset to zero only when the held-click
    ''' balance view is opened.
    ''' </summary>
    Dim Seconds As Integer
    ''' <summary>
    ''' When True, the next Timer1 tick with Seconds above 1 opens the balance view for the selected
    ''' dg1 row; it is cleared before the query runs, so each request fires at most once.
    ''' </summary>
    Dim cekaj_dugi_klik As Boolean

    Private Sub frmStol_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Timer1.Enabled = True
    End Sub
    Private Sub frmStol_Click(sender As Object, e As System.EventArgs) Handles Me.Click
        LogoutTimer()
    End Sub
    ''' <summary>
    ''' Stopping the timer while the form is inactive also pauses the logout countdown.
    ''' </summary>
    Private Sub frmStol_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Each tick refreshes the clock, checks for a pending held click, counts a tick, and, when the
    ''' timeout is active, moves the logout countdown down by one.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        lblTime.Text = Date.Now

        ' Seconds > 1 means at least two ticks have passed since the last reset, so a short click
        ' does not open the view.
        If cekaj_dugi_klik = True And Seconds > 1 Then
            cekaj_dugi_klik = False
            Seconds = 0
            Try
                ' Sums kolicina per item for the selected table of this mt and kasa; if no dg1 row
                ' is selected, SelectedRows(0) throws, the Catch ignores it and the tick goes on
                ' normally.
                frm_saldo_stola.DataGridView1.DataSource = SelectResult("select idartikla, naziv, sum(kolicina) kol from narudzbe" & _
                  " where mt=" & myMT & " and kasa=" & myKasa & " and stol=" & dg1.SelectedRows(0).Cells("Stol").Value & " group by idartikla, naziv", False, Nothing)
                frm_saldo_stola.DataGridView1.ClearSelection()
                frm_saldo_stola.Show()
                ' After the view opens, this tick neither counts up Seconds nor moves the logout
                ' countdown.
                Exit Sub
            Catch ex As Exception
            End Try
        End If

        Seconds += 1

        ' The countdown is stored as button text: LogoutTimer sets it to the TimeOut setting, and
        ' here it is decremented, e.g. "30" becomes "29" on one tick.
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            btnIzlaz.Text -= 1
            ' Reaching "0" shows the login form and closes this one; any user action that calls
            ' LogoutTimer puts the count back to the full value.
            If btnIzlaz.Text = "0" Then
                frmLoginUGO.Show()
                Me.Close()

            End If
        End If


    End Sub

    ''' <summary>
    ''' Restarts the logout countdown at the TimeOut setting (default 30); it does nothing when the
    ''' timeout is off.
    ''' </summary>
    Sub LogoutTimer()
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            btnIzlaz.Text = GetSetting(myEXEname, "Param", "TimeOut", "30")
        End If

    End Sub


    ''' <summary>
    ''' Loads dine-in tables and optionally delivery orders, sizes the form to fit them, lays out
    ''' controls according to the settings, and clips the form to a rounded rectangle.
    ''' </summary>
    Private Sub PrikaziStolove()
        Dim SQL As String
        Dim DT As DataTable = Nothing
        Dim DT1 As DataTable = Nothing
        Dim DostavaNaziv1 As String
        DostavaNaziv1 = ""

        ' With PrikazSvihSNazivomNaNumPrikazu on, a FULL OUTER JOIN also lists named tables from
        ' StoloviNaziv_Def that have no orders; otherwise only tables with orders appear.
        Dim JoinNaziv As String = IIf(GetSetting(myEXEname, "Param", "PrikazSvihSNazivomNaNumPrikazu", "0") = "0", " LEFT JOIN ", "FULL OUTER JOIN ")

        Dim strOperater As String

        ' By default only this operator's orders are listed; DozvolaOK(258, ...) returning True
        ' removes this filter below.
        strOperater = " and Narudzbe.Operater = " & myID

        ' With BezStolova on, orders on the DefStol table are left out of both queries.
        If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then DostavaNaziv1 = " and Narudzbe.Stol <> " & GetSetting(myEXEname, "Param", "DefStol", "999")

        If DozvolaOK(258, myID, False) = True Then strOperater = ""


        ' The inner query totals each table's order lines after discount, rounded to 2 places,
        ' e.g. 3 × 10.00 at 10% gives 30 − 3 = 27.00. The outer query fills in the table number
        ' and name from StoloviNaziv_Def when either side is missing. Only dine-in rows
        ' (Dostava=0) are included, and only up to DefStol.
        SQL = " Select isnull(Nar.Stol,Naz.Stol) Stol, Nar.IDGosta,Nar.NazivGosta, Nar.IDPartnera,Nar.NazivPartnera, isnull(Nar.Naziv,Naz.naziv) Naziv, Nar.mIDPoziva, " & _
          "  isnull(Nar.Iznos,0) Iznos, isnull(Nar.Predracun,0) Predracun from (Select Narudzbe.Stol,GostiPartneri.IDGosta,Gosti.ImeGosta as NazivGosta, " & _
          " GostiPartneri.IDPartnera,Adresar.NazivTvrtke as NazivPartnera, Stolovinaziv.naziv,isnull(StoloviNaziv.IDPoziva,'') as mIDPoziva, " & _
          " SUM(round((Narudzbe.Kolicina * narudzbe.Cijena)-(Narudzbe.Kolicina * narudzbe.Cijena * Narudzbe.Popust/100),2)) as Iznos, Narudzbe.Predracun  from Narudzbe  left join GostiPartneri on Narudzbe.MT=GostiPartneri.MT " & _
          " and Narudzbe.Kasa=GostiPartneri.Kasa  and narudzbe.stol=GostiPartneri.Stol  left join Gosti on Gosti.id=GostiPartneri.IDGosta " & _
          " left join Adresar on GostiPartneri.idpartnera=Adresar.ID  left join StoloviNaziv on Narudzbe.MT=StoloviNaziv.MT and narudzbe.kasa=stolovinaziv.kasa and narudzbe.Stol=stolovinaziv.stol" & _
          " where Narudzbe.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And Narudzbe.kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Dostava=0" & _
          DostavaNaziv1 & " and Narudzbe.Stol <= " & Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")) & strOperater & _
          " group by Narudzbe.Stol,GostiPartneri.IDGosta,Gosti.ImeGosta, " & _
          " GostiPartneri.IDPartnera, Adresar.NazivTvrtke, Narudzbe.Predracun, Stolovinaziv.naziv,StoloviNaziv.IDPoziva ) Nar " & _
          JoinNaziv & "(Select Stol,Naziv from StoloviNaziv_Def where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " ) Naz" & _
          " on nar.stol=naz.stol " & _
          " Order by Stol"
        ' DT feeds dg1; DT1 stays Nothing unless the Dostava setting is on.
        DT = SelectResult(SQL, False, Nothing)

        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            If DozvolaOK(264, myID, False) = True Then
                ' Delivery orders are kept under table numbers offset by 100000, so Dostava1 shows
                ' the short number, e.g. Stol 100007 shows as 7. With DozvolaOK(264, ...) all
                ' operators' deliveries are listed.
                SQL = " Select Narudzbe.Stol-100000 as Dostava1, Narudzbe.Stol as Stol1, SUM(round((Narudzbe.Kolicina * narudzbe.Cijena)-(Narudzbe.Kolicina * narudzbe.Cijena * Narudzbe.Popust/100),2)) as Iznos1, Stolovinaziv.naziv as Naziv1,isnull(StoloviNaziv.IDPoziva,'') as IDPozivaDostava  from Narudzbe  left join StoloviNaziv on Narudzbe.MT=StoloviNaziv.MT and narudzbe.kasa=stolovinaziv.kasa and narudzbe.Stol=stolovinaziv.stol where Narudzbe.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & _
                      " And Narudzbe.kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                      " and Narudzbe.Dostava = 1" & DostavaNaziv1 & " group by Narudzbe.Stol, Stolovinaziv.naziv,StoloviNaziv.IDPoziva Order by Narudzbe.Stol"
            Else
                ' Same query limited to this operator's delivery orders.
                SQL = " Select Narudzbe.Stol-100000 as Dostava1, Narudzbe.Stol as Stol1, SUM(round((Narudzbe.Kolicina * narudzbe.Cijena)-(Narudzbe.Kolicina * narudzbe.Cijena * Narudzbe.Popust/100),2)) as Iznos1, Stolovinaziv.naziv as Naziv1,isnull(StoloviNaziv.IDPoziva,'') as IDPozivaDostava  from Narudzbe  left join StoloviNaziv on Narudzbe.MT=StoloviNaziv.MT and narudzbe.kasa=stolovinaziv.kasa and narudzbe.Stol=stolovinaziv.stol where Narudzbe.Operater = " & myID & _
                      " and Narudzbe.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & _
                      " And Narudzbe.kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                      " and Narudzbe.Dostava = 1" & DostavaNaziv1 & " group by Narudzbe.Stol, Stolovinaziv.naziv,StoloviNaziv.IDPoziva Order by Narudzbe.Stol"
            End If
            DT1 = SelectResult(SQL, False, Nothing)
        End If

        ' DT1 is only read here under the same Dostava check that filled it.
        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            ' With nothing to show, width 320 leaves the grids (placed at x=322) outside the form,
            ' so only the keypad side is visible and the grids keep their earlier data.
            If DT.Rows.Count = 0 And DT1.Rows.Count = 0 Then
                Me.Width = 320
            Else
                Me.Width = 930
                dg1.DataSource = DT
                dgvDostava.DataSource = DT1
                DT = Nothing
                DT1 = Nothing
            End If
        Else
            If DT.Rows.Count = 0 Then
                Me.Width = 320
            Else
                Me.Width = 930
                dg1.DataSource = DT
                DT = Nothing
            End If
        End If

        ' Grid runs after binding because it looks up the bound columns by name and colours rows
        ' by their Predracun value.
        Grid()
        lblTime.Text = Date.Now
        lblStol.Text = GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1)
        LogoutTimer()

        ' With the timeout off, the countdown text is blanked, so Timer1 never counts it down.
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "0" Then
            btnIzlaz.Text = ""
        End If
        ' Delivery mode stacks the two grids (272 px each) in a 600 px tall form; otherwise dg1
        ' alone gets 380 px in a 440 px form, and the second pair of scroll buttons is hidden.
        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            dg1.Visible = True
            dgvDostava.Visible = True
            btnDostava.Visible = True
            btnDostava.Location = New Point(66, 409)
            Me.Height = 600
            Panel1.Visible = True
            dg1.Location = New Point(322, 13)
            dg1.Size = New Size(544, 272)
            dgvDostava.Location = New Point(322, 303)
            dgvDostava.Size = New Size(544, 272)
            btnIzlaz.Location = New Point(8, 65)
            btnUP.Visible = True
            btnDown.Visible = True
            btnUp1.Visible = True
            btnDown1.Visible = True
            If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                WMP.Location = New Point(49, 537)
                WMP.Visible = True
            Else
                WMP.Visible = False
            End If
        Else
            dg1.Visible = True
            dgvDostava.Visible = False
            btnDostava.Visible = False
            Me.Height = 440
            Panel1.Visible = True
            dg1.Location = New Point(322, 13)
            dg1.Size = New Size(544, 380)
            dgvDostava.Location = New Point(322, 303)
            btnIzlaz.Location = New Point(8, 65)
            Panel1.SendToBack()
            btnUP.Visible = True
            btnDown.Visible = True
            btnUp1.Visible = False
            btnDown1.Visible = False
            If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                WMP.Location = New Point(49, 380)
                WMP.Visible = True
            Else
                WMP.Visible = False
            End If
        End If

        ' Centres horizontally by hand, e.g. a 1920 px screen and 930 px form give Left = 495;
        ' CenterToScreen then places the form on both axes.
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.CenterToScreen()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Builds the outline from four quarter arcs in 40×40 boxes at the corners, joined by
        ' straight edges; it uses the Width and Height set above, so the sizing must come first.
        Dim myGraphicsPath As New GraphicsPath
        myGraphicsPath.StartFigure()
        myGraphicsPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        myGraphicsPath.AddLine(40, 0, Me.Width - 40, 0)
        myGraphicsPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        myGraphicsPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        myGraphicsPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        myGraphicsPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        myGraphicsPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        myGraphicsPath.CloseFigure()
        ' Clicks outside the region are not part of the form, and with no border the rounded shape
        ' is the whole visible window.
        Me.Region = New Region(myGraphicsPath)

        If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then
            btnPoruka.Visible = False
        Else
            btnPoruka.Visible = True
        End If

        If GetSetting(myEXEname, "Param", "UnosNazivaStola", "0") = "1" Then
            btnNazivStola.Visible = True
        Else
            btnNazivStola.Visible = False
        End If
    End Sub

    Private Sub frmStol_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
    End Sub

    Private Sub frmStol_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        PrikaziStolove()
        ' OdlokajStol runs only after the grids are loaded, and only when myZalokaniStol is not
        ' −1.
        If myZalokaniStol <> -1 Then OdlokajStol(myZalokaniStol)
    End Sub

    ''' <summary>
    ''' Later blocks override earlier ones. For example, with GostSpavaKodDrugoga and
    ''' UnosNazivaStola both on, Iznos ends at 180 and becomes 100 if the phone link is also on. Any
    ''' exception, such as a missing column, silently skips the rest.
    ''' </summary>
    Private Sub Grid()
        Try
            If GetSetting(myEXEname, "Param", "GostSpavaKodDrugoga", "0") = "1" Then
                dg1.Columns.Item("NazivGosta").Visible = True
                dg1.Columns.Item("NazivPartnera").Visible = True
                dg1.Columns.Item("Naziv").Visible = False
                dg1.Columns.Item("Stol").Width = 50
                dg1.Columns.Item("Iznos").Width = 174
            Else
                dg1.Columns.Item("NazivGosta").Visible = False
                dg1.Columns.Item("NazivPartnera").Visible = False
                dg1.Columns.Item("Naziv").Visible = False
                dg1.Columns.Item("Stol").Width = 100
                dg1.Columns.Item("Iznos").Width = 424

            End If
            ' The table-name view overrides the guest/partner columns set just above.
            If GetSetting(myEXEname, "Param", "UnosNazivaStola", "0") = "1" Or GetSetting(myEXEname, "Param", "PrikazSvihSNazivomNaNumPrikazu", "0") = "1" Then
                dg1.Columns.Item("NazivGosta").Visible = False
                dg1.Columns.Item("NazivPartnera").Visible = False
                dg1.Columns.Item("Naziv").Visible = True
                dg1.Columns.Item("Stol").Width = 70
                dg1.Columns.Item("Iznos").Width = 180
            End If

            If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
                dg1.Columns.Item("Play").Visible = True
                dgvDostava.Columns.Item("PlayDostava").Visible = True
                ' Makes room for the Play column by taking 80 px from Iznos, whatever width was
                ' chosen above.
                dg1.Columns.Item("Iznos").Width = dg1.Columns.Item("Iznos").Width - 80
            Else
                dg1.Columns.Item("Play").Visible = False
                dgvDostava.Columns.Item("PlayDostava").Visible = False
                dgvDostava.Columns.Item("Iznos1").Width = 180
            End If

            ' Rows with Predracun = 1 are drawn white on red, and selection swaps the colours so
            ' they stay recognisable.
            For i As Integer = 0 To dg1.Rows.Count - 1
                If dg1.Rows(i).Cells("Predracun").Value = 1 Then
                    dg1.Rows(i).DefaultCellStyle.BackColor = Color.Red
                    dg1.Rows(i).DefaultCellStyle.ForeColor = Color.White
                    dg1.Rows(i).DefaultCellStyle.SelectionBackColor = Color.White
                    dg1.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Red
                End If
            Next

            ' Fixes the column order of the delivery grid, which does not depend on its data
            ' source order.
            dgvDostava.Columns.Item("Dostava1").DisplayIndex = 0
            dgvDostava.Columns.Item("Naziv1").DisplayIndex = 1
            dgvDostava.Columns.Item("Iznos1").DisplayIndex = 2
            dgvDostava.Columns.Item("PlayDostava").DisplayIndex = 3
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Polls imaPristiglihPodataka on each tick; the button and its blink timer are switched on and
    ''' off together.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        If imaPristiglihPodataka(False) Then
            btnPodaci1.Visible = True
            Timer3.Enabled = True
        Else
            btnPodaci1.Visible = False
            Timer3.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Alternates the Tag between "0" and "1" on each tick, so the middle colour of btnPodaci1
    ''' switches between dark red and green and the button blinks.
    ''' </summary>
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        Dim blender As New CButtonLib.cBlendItems()
        If btnPodaci1.Visible = True Then

            If btnPodaci1.Tag = "0" Then
                btnPodaci1.Tag = "1"
                blender.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), _
                                Color.FromArgb(64, 0, 0)}
                blender.iPoint = New Single() {0.0F, 0.5061728F, 1.0F}
                btnPodaci1.ColorFillBlend = blender
            Else
                btnPodaci1.Tag = "0"
                blender.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), _
                                Color.FromArgb(64, 0, 0)}
                blender.iPoint = New Single() {0.0F, 0.5061728F, 1.0F}
                btnPodaci1.ColorFillBlend = blender
            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing a dine-in row copies its table number into txtStol and clears mDostava; with no
    ''' selected row the exception is ignored.
    ''' </summary>
    Private Sub dg1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg1.CellClick
        Try
            LogoutTimer()
            txtStol.Text = dg1.SelectedRows(0).Cells("Stol").Value
            mDostava = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both grids are cleared after any rebinding, so no table counts as chosen until the user
    ''' clicks one.
    ''' </summary>
    Private Sub dg1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dg1.DataBindingComplete
        dg1.ClearSelection()
        dgvDostava.ClearSelection()
    End Sub
    Private Sub dg1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg1.RowEnter

    End Sub

    ''' <summary>
    ''' Puts the short delivery number (Stol − 100000) into txtStol and sets mDostava to True;
    ''' typing on the keypad afterwards sets it back to False.
    ''' </summary>
    Private Sub dgvDostava_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDostava.CellClick
        Try
            LogoutTimer()
            txtStol.Text = dgvDostava.SelectedRows(0).Cells("Dostava1").Value
            mDostava = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvDostava_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvDostava.DataBindingComplete
        dg1.ClearSelection()
        dgvDostava.ClearSelection()
    End Sub
    Private Sub dgvDostava_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDostava.RowEnter

    End Sub


    ''' <summary>
    ''' Shared by all ten digit buttons: each appends its own caption, so pressing 1 then 2 gives
    ''' "12".
    ''' </summary>
    Private Sub btn1_clickbuttonarea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btn1.ClickButtonArea, btn2.ClickButtonArea, btn3.ClickButtonArea, btn6.ClickButtonArea, btn5.ClickButtonArea, btn4.ClickButtonArea, btn9.ClickButtonArea, btn8.ClickButtonArea, btn7.ClickButtonArea, btn0.ClickButtonArea
        LogoutTimer()
        txtStol.Text = txtStol.Text & CType(Sender, System.Windows.Forms.Control).Text
        mDostava = False
    End Sub
    ''' <summary>
    ''' Clears the whole number rather than removing the last digit.
    ''' </summary>
    Private Sub btnBackspace_clickbuttonarea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.ClickButtonArea
        txtStol.Clear()
        LogoutTimer()
        mDostava = False
    End Sub
    ''' <summary>
    ''' Empty or non-numeric input shows the error message and stops; only a numeric table number
    ''' reaches Potvrda.
    ''' </summary>
    Private Sub btnPotvrdaStola_clickbuttonarea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnPotvrdaStola.ClickButtonArea
        If Len(txtStol.Text) = 0 Then
            Poruka(My.Resources.POGREŠAN_UNOS)
            My.Application.DoEvents()
            Exit Sub
        End If

        If Not IsNumeric(txtStol.Text) Then
            Poruka(My.Resources.POGREŠAN_UNOS)
            My.Application.DoEvents()
            Exit Sub
        End If


        Potvrda()
    End Sub

End Class
