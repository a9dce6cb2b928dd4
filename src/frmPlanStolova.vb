' Draws a clickable floor plan of tables for one area and sends each table click to the right next
' screen. The Load handler fills dgvRajoni with areas from PlanStolovaG. Prikaz then loads the
' area's background picture and calls DodajStol once per PlanStolovaS row, building one button per
' table. Each button's picture, caption and colour come from that table's Narudzbe rows, StolLock
' rows and predracun flag. A click takes one of four paths, chosen by form state: finishing a move
' (lblPremjestaj), returning a bill to a table (lblVratiNaStol), naming a table
' (StatusbtnNazivStola) or opening the table. Timer1 runs the clock, the logout countdown and the
' long-press contents view; Timer2, when enabled, rebuilds the plan of the saved area.
Imports Gma.QrCodeNet.Encoding

Imports CButtonLib.CButton
Imports System.Windows.Forms

Public Class frmPlanStolova

    ''' <summary>
    ''' Holds the table buttons created at run time. DodajStol appends a button and then reaches it
    ''' through index Count - 1, and Prikaz calls Remove on it before each rebuild.
    ''' </summary>
    Private MyControlArrayTM As clsArrayTM
    Dim SelControl As Object, Drag1, Drag2, Drag3, Drag4 As Boolean
    Dim isMoving As Boolean
    ''' <summary>
    ''' Table number of the button clicked in move mode. It is stored as a String, so the Long Tag
    ''' is converted on assignment; "-1" means no table has been picked yet.
    ''' </summary>
    Public BrojStolaGraficki As String = "-1"
    ''' <summary>
    ''' Naming-mode switch, 0 or 1. When it is 1, the next table click names the table instead of
    ''' opening it. It returns to 0 after one naming and on Activated, Deactivate and FormClosed.
    ''' </summary>
    Private StatusbtnNazivStola As Integer = 0
    ''' <summary>
    ''' Counts Timer1 ticks since the last MouseDown on a table button and is used only for
    ''' long-press detection.
    ''' </summary>
    Dim Seconds As Integer = 0
    ''' <summary>
    ''' Set by MouseDown and cleared by the click paths that name or open a table. If it is still
    ''' set on a Timer1 tick where Seconds is already 1 or more, the table contents window opens.
    ''' </summary>
    Dim cekaj_dugi_klik As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.


        InitializeComponent()
        ' The button collection is given this form. It is created after InitializeComponent, so
        ' the designer controls already exist when buttons are added.
        MyControlArrayTM = New clsArrayTM(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ' Dodaj Button
    Private Sub DodajStol(ByVal mXPos As Integer, ByVal mYPos As Integer, ByVal mHeight As Integer, ByVal mWidth As Integer, ByVal IDSlike As Integer, ByVal BrStola As Integer)
        ' Creates one table button at the given position and size and dresses it from the
        ' database. A table with no open orders shows SlikaLock if a StolLock row exists,
        ' otherwise SlikaPrazan. An occupied table shows SlikaPun, unless GrafickiStoloviTimer is
        ' "1": then a lock shows SlikaLock and a set Predracun flag shows SlikaPonuda. The table
        ' number is kept in Tag, and the click and mouse handlers are attached last.
        Dim command As SqlClient.SqlCommand
        Dim SqlString As String
        Dim dt, dtPom, dtSQL As DataTable
        ' The default caption is the table number when option 223 is "1", otherwise empty. A Naziv
        ' from StoloviNaziv_Def replaces it, so table 12 with no defined name shows "12".
        Dim ButNaziv As String = IIf(read_opt(1, 223) = "1", BrStola.ToString, "")
        dtPom = Nothing
        dtPom = SelectResult("Select Naziv from StoloviNaziv_Def where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & BrStola)
        If dtPom.Rows.Count > 0 Then
            ButNaziv = dtPom.Rows(0).Item("Naziv")
        End If

        ' With option 222 set to "1", the operator name from the query is added under the caption.
        ' It goes on a new line only when the caption is not empty.
        If read_opt(1, 222) = "1" Then
            dtPom = SelectResult("select max(operateri.ImeOper) operater " & _
                                 " from narudzbe left join operateri on narudzbe.Operater = operateri.id " & _
                                 "and narudzbe.mt=" & myMT & " and kasa=" & myKasa & " and Stol=" & BrStola)

            If dtPom.Rows.Count > 0 Then ButNaziv += IIf(ButNaziv = "", "", vbLf) & dtPom.Rows(0).Item("operater")
        End If

        ' The index argument is Count + 1, taken before the button is added. With 3 buttons it
        ' passes 4, and the new button is then item 3 (Count - 1), which every later line in this
        ' method addresses.
        MyControlArrayTM.AddNewButton(mXPos, mYPos, mHeight, mWidth, ButNaziv, MyControlArrayTM.Count + 1)
        MyControlArrayTM(MyControlArrayTM.Count - 1).TextAlign = ContentAlignment.MiddleCenter
        MyControlArrayTM(MyControlArrayTM.Count - 1).Font = New Font("Arial Narrow", 12, FontStyle.Bold)
        MyControlArrayTM(MyControlArrayTM.Count - 1).Cursor = Cursors.Hand

        'Odredi da li je stol zauzet

        SqlString = " Select Narudzbe.Stol, Narudzbe.Operater, min(Vrijeme) vr, " & _
            "sum(kolicina*cijena * (1-popust/100)) izn " & _
            " from Narudzbe  where Narudzbe.Stol= " & BrStola & " and Narudzbe.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & _
            " And Narudzbe.kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Narudzbe.Dostava=0 group by Narudzbe.Stol, Narudzbe.Operater"

        ' Open non-delivery orders of this table, grouped per operator, so there is one row per
        ' operator. vr is that operator's earliest order time and izn the sum of quantity times
        ' price less the percent discount: 2 × 10.00 at popust 10 gives 18.00. No rows means the
        ' table is free.
        dtSQL = SelectResult(SqlString)
        ' A single command on the shared connection and current transaction serves both the
        ' Predracun reset and the picture query that follows.
        command = New SqlClient.SqlCommand("", myConnection, mTransaction)

        ' For a free table, the Predracun flag is cleared in every plan of this MT, register and
        ' sub-register. A failure here is ignored so the picture still loads.
        If dtSQL.Rows.Count = 0 Then
            Try
                command.CommandText = "update PlanStolovaS SET Predracun=0 where IDGlave in (Select ID from PlanStolovaG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0") & ") and BrojStola=" & BrStola
                command.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' The lock check only chooses between the locked and empty picture columns of the same
            ' PlanStolovaSlike row.
            dt = SelectResult("Select * from StolLock where Stol=" & BrStola & " and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0"))
            If dt.Rows.Count > 0 Then
                command.CommandText = "select SlikaLock from PlanStolovaSlike where ID=" & IDSlike
            Else
                command.CommandText = "select SlikaPrazan from PlanStolovaSlike where ID=" & IDSlike
            End If
        Else
            ' Another operator's table is disabled unless permission 258 is granted. Only the
            ' Operater of the first grouped row is compared with myID.
            If Not DozvolaOK(258, myID, False) And myID <> dtSQL.Rows(0).Item("Operater") Then
                MyControlArrayTM(MyControlArrayTM.Count - 1).Enabled = False
            End If

            ' With the timer setting on, an occupied table's picture follows the order lock first,
            ' then predracun, then plain occupied.
            If GetSetting(myEXEname, "Param", "GrafickiStoloviTimer", "0") = "1" Then
                Dim SqlString1 As String = "Select IDGlave from PlanStolovaS where IDGlave in (Select ID from PlanStolovaG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0") & ") and BrojStola=" & BrStola & " and Predracun=1"
                Dim datapredracun As DataTable = SelectResult(SqlString1)
                dt = SelectResult("Select * from StolLock where Stol=" & BrStola & " and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " And kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0"))
                If dt.Rows.Count > 0 Then
                    command.CommandText = "select SlikaLock from PlanStolovaSlike where ID=" & IDSlike
                Else
                    If datapredracun.Rows.Count > 0 Then
                        command.CommandText = "select SlikaPonuda from PlanStolovaSlike where ID=" & IDSlike
                    Else
                        command.CommandText = "select SlikaPun from PlanStolovaSlike where ID=" & IDSlike
                    End If

                End If
            Else
                command.CommandText = "select SlikaPun from PlanStolovaSlike where ID=" & IDSlike
            End If
        End If

        ' ExecuteScalar returns the picture bytes. A missing PlanStolovaSlike row or a null column
        ' throws, and the exception is ignored, so the button keeps no image and its size is not
        ' set again here.
        Try

            Dim bytes As Byte() = DirectCast(command.ExecuteScalar(), Byte())
            Dim img As Image = Image.FromStream(New IO.MemoryStream(bytes))
            MyControlArrayTM(MyControlArrayTM.Count - 1).BackgroundImage = img
            MyControlArrayTM(MyControlArrayTM.Count - 1).Height = mHeight
            MyControlArrayTM(MyControlArrayTM.Count - 1).Width = mWidth
        Catch ex As Exception

        End Try

        MyControlArrayTM(MyControlArrayTM.Count - 1).BackgroundImageLayout = ImageLayout.Stretch
        MyControlArrayTM(MyControlArrayTM.Count - 1).FlatStyle = System.Windows.Forms.FlatStyle.Flat
        MyControlArrayTM(MyControlArrayTM.Count - 1).FlatAppearance.BorderSize = 0
        ' The button turns yellow when VrijemeZaOznakuStola is above 0 and the minutes since the
        ' earliest vr exceed it. With a setting of 30, an order placed 45 minutes ago gives yellow
        ' and one placed 20 minutes ago gives transparent.
        If dtSQL.Rows.Count > 0 Then
            If CDbl(GetSetting(myEXEname, "Param", "VrijemeZaOznakuStola", "0")) > 0 And DateDiff(DateInterval.Minute, dtSQL.Compute("Min(vr)", ""), Date.Now) > CDbl(GetSetting(myEXEname, "Param", "VrijemeZaOznakuStola", "0")) Then
                MyControlArrayTM(MyControlArrayTM.Count - 1).BackColor = Color.Yellow
            Else
                MyControlArrayTM(MyControlArrayTM.Count - 1).BackColor = Color.Transparent
            End If
        Else
            MyControlArrayTM(MyControlArrayTM.Count - 1).BackColor = Color.Transparent
        End If

        ' Tag carries the table number. The click, MouseDown and long-press code all read it back
        ' as Long.
        MyControlArrayTM(MyControlArrayTM.Count - 1).Tag = BrStola
        ' With option 216 set to "1", the table total over all operator rows is added in
        ' parentheses. The format is "#,##0.00" with current-culture separators, so 1234.5 shows
        ' as "(1,234.50)".
        If read_opt(1, 216) = "1" Then
            If dtSQL.Rows.Count > 0 Then
                With MyControlArrayTM(MyControlArrayTM.Count - 1)
                    .Text += IIf(MyControlArrayTM(MyControlArrayTM.Count - 1).Text = "", "", vbLf) & "(" & Format(dtSQL.Compute("Sum(izn)", ""), "#,##0.00") & ")"
                End With
            Else
            End If
        End If

        ' Handlers are attached to each new button. Prikaz removes the old buttons before
        ' rebuilding, so each rebuild wires fresh buttons.
        AddHandler MyControlArrayTM(MyControlArrayTM.Count - 1).Click, AddressOf myButton_Click
        AddHandler MyControlArrayTM(MyControlArrayTM.Count - 1).MouseDown, AddressOf myButton_MouseDown
        AddHandler MyControlArrayTM(MyControlArrayTM.Count - 1).MouseUp, AddressOf myButton_MouseUp



    End Sub


    Private Sub myButton_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Releasing the mouse closes the contents window if it is open, so the long-press view
        ' lasts only while the button is held.
        If Application.OpenForms.OfType(Of frm_saldo_stola)().Any Then
            frm_saldo_stola.Close()
        End If
    End Sub

    Private Sub myButton_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Arms long-press detection and saves the pressed table's number in Label2.Tag for the
        ' Timer1 query.
        Seconds = 0
        cekaj_dugi_klik = True
        Label2.Tag = CType(CType(sender, System.Windows.Forms.Button).Tag, Long)
    End Sub

    Private Sub myButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The selected area is saved before any path runs, so the next Load or Activated reopens
        ' that area.
        If dgvRajoni.RowCount <> 0 Then SaveSetting(myEXEname, "Param", "Rajon", dgvRajoni.SelectedRows(0).Cells("ID").Value)
        ' Move mode: this click picks the destination table for the orders of lblStariStol.
        If lblPremjestaj.Text = "1" Then
            BrojStolaGraficki = CType(CType(sender, System.Windows.Forms.Button).Tag, Long)
            ' Both values are compared as strings. Picking the source table again shows a message
            ' and keeps move mode active.
            If BrojStolaGraficki.ToString = lblStariStol.Text Then
                Poruka(My.Resources.ISTI_STOL0)
                My.Application.DoEvents()
                Exit Sub
            End If
            ' Adding 0 turns the DefStol setting into a number, so the comparison is numeric. With
            ' the default 999, table 1000 needs authorization 359 and table 999 does not.
            If BrojStolaGraficki > 0 + GetSetting(myEXEname, "Param", "DefStol", "999") Then
                If Not frmAutorizacijaInput.Autorizacija(359) Then
                    Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                    My.Application.DoEvents()
                    Exit Sub
                End If
            End If
            Dim t As DataTable
            ' When the destination table already has orders, the move also needs permission 221.
            t = SelectResult("Select Operater from Narudzbe WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & BrojStolaGraficki & " group by Operater")
            If t.Rows.Count > 0 Then
                t = SelectResult("Select Operater from Narudzbe WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & lblStariStol.Text & " group by Operater")
                If Not DozvolaOK(221, myID, True) Then
                    Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                    My.Application.DoEvents()
                    Exit Sub
                End If
            End If
            Dim dtPrem As DataTable
            ' Each half of the union yields at most one name, and the max per column over the
            ' shared Br merges them into one row. If neither table has a defined name, the result
            ' has no rows and both names stay empty.
            dtPrem = SelectResult(" select max(x.NoviStol) as NoviStol,max(x.StariStol) as StariStol from " & _
                                   "(Select 1 as Br, Naziv as NoviStol, '' as StariStol from StoloviNaziv_Def where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                   " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                                   " and Stol=" & BrojStolaGraficki & _
                                   " union all " & _
                                 "Select 1 as Br, '' as NoviStol, Naziv as StariStol from StoloviNaziv_Def where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                 " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                                 " and Stol=" & lblStariStol.Text & _
                                   ")x group by Br")
            Dim NoviStolNaziv As String = ""
            Dim StariStolNaziv As String = ""
            If dtPrem.Rows.Count > 0 Then
                NoviStolNaziv = dtPrem.Rows(0).Item("NoviStol")
                StariStolNaziv = dtPrem.Rows(0).Item("StariStol")
            End If
            ' The source and destination numbers and names go to frmPremjestaj_1024. The move
            ' flags are reset before this form closes, so its next activation starts in normal
            ' mode.
            frmPremjestaj_1024.lblStariStol.Text = lblStariStol.Text
            frmPremjestaj_1024.lblNazivStariStol.Text = StariStolNaziv
            frmPremjestaj_1024.lblNoviStol.Text = BrojStolaGraficki
            frmPremjestaj_1024.lblNazivNoviStol.Text = NoviStolNaziv


            lblPremjestaj.Text = "0"
            lblStariStol.Text = "0"
            frmPremjestaj_1024.Show()
            Me.Close()
        ElseIf lblVratiNaStol.Text = "1" Then
            Dim dt As DataTable
            dt = SelectResult(" Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & CLng(CType(sender, System.Windows.Forms.Button).Tag))

            If dt.Rows.Count > 0 Then
                Poruka(My.Resources.ODABRANI_STOL_NIJE_PRAZAN)
                My.Application.DoEvents()
                Exit Sub
            End If

            ' After VratiNaStol, every mode label is reset to "0" and control passes to
            ' frmMojiRacuni_1024.
            VratiNaStol(Convert.ToInt64(lblIDRacuna.Text), CType(CType(sender, System.Windows.Forms.Button).Tag, Long))
            lblVratiNaStol.Text = "0"
            lblPremjestaj.Text = "0"
            lblStariStol.Text = "0"
            lblIDRacuna.Text = "0"
            frmMojiRacuni_1024.Show()
            Me.Close()
        ElseIf StatusbtnNazivStola = 1 Then
            cekaj_dugi_klik = False
            Call UnosNazivaStola(CType(CType(sender, System.Windows.Forms.Button).Tag, Long))
            StatusbtnNazivStola = 0
        Else

            ' PrijavaDjelatnikaNakonOdabiraGrafickogStola = "0" opens the table at once and closes
            ' this form only when frmStol.Potvrda succeeds. Otherwise staff log in first through
            ' frmLoginUGO.
            If GetSetting(myEXEname, "Param", "PrijavaDjelatnikaNakonOdabiraGrafickogStola", "0") = "0" Then
                cekaj_dugi_klik = False
                frmStol.txtStol.Text = CType(CType(sender, System.Windows.Forms.Button).Tag, Long)
                If frmStol.Potvrda() Then Me.Close()
            Else

                cekaj_dugi_klik = False
                ' The table number is given to frmLoginUGO, which is shown modally. This form
                ' stays open behind it.
                frmLoginUGO.lblStol.Text = CType(CType(sender, System.Windows.Forms.Button).Tag, Long)
                frmLoginUGO.ShowDialog()

            End If
        End If

    End Sub


    ' Prikaz boja za slike i za tajmer
    Private Sub frmPlanStolova_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Every activation restores the naming button to its plain dark blend and reloads the
        ' saved area, falling back to the first grid row. It then re-reads the Timer2 and
        ' naming-button settings and colours GroupBox1 gold-brown in move mode. A Prikaz failure,
        ' including an empty area grid, is ignored.
        Dim cBlendItems As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        cBlendItems.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(64, 0, 0), Color.FromArgb(64, 0, 0)}
        cBlendItems.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
        btnNazivStola.ForeColor = Color.WhiteSmoke
        Me.btnNazivStola.ColorFillBlend = cBlendItems
        StatusbtnNazivStola = 0
        Try
            Prikaz(CType(GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value), Integer))
        Catch ex As Exception

        End Try
        If GetSetting(myEXEname, "Param", "GrafickiStoloviTimer", "0") = "1" Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If

        If GetSetting(myEXEname, "Param", "UnosNazivaStola", "0") = "1" Then
            btnNazivStola.Visible = True
        Else
            btnNazivStola.Visible = False
        End If


        If lblPremjestaj.Text = "1" Then
            GroupBox1.BackColor = Color.DarkGoldenrod
        Else
            GroupBox1.BackColor = Color.FromArgb(64, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Timer2 stops while another form is in front, so the plan is not rebuilt in the background.
    ''' Naming mode is also cancelled.
    ''' </summary>
    Private Sub frmPlanStolova_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        StatusbtnNazivStola = 0
        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Both timers stop when the form closes.
    ''' </summary>
    Private Sub frmPlanStolova_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        StatusbtnNazivStola = 0
        Timer1.Enabled = False
        Timer2.Enabled = False
    End Sub

    Private Sub frmPlanStolova_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Dim Items As Object()
        Dim s As Integer, myInfo As FileVersionInfo, WhereSql As String, myPart As String
        myInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

        ' With the timeout off, btnIzlaz shows no countdown. With it on, LogoutTimer puts the
        ' TimeOut value on the button, and Timer1 counts it down.
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "0" Then btnIzlaz.Text = ""
        LogoutTimer()
        If GetSetting(myEXEname, "Param", "GrafickiStoloviTimer", "0") = "1" Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If

        ' KasaPrebacena chooses which comma-separated list of area IDs to show.
        If KasaPrebacena Then
            Items = Split(GetSetting(myEXEname, "Param", "GrafickiPrikazID2", ""), ",")
        Else
            Items = Split(GetSetting(myEXEname, "Param", "GrafickiPrikazID", ""), ",")
        End If

        ' Builds an open OR filter; the closing parenthesis is added in the query below. A setting
        ' of "3,5" gives " where ( ID=3 or ID=5".
        WhereSql = ""
        For s = 0 To UBound(Items)
            If s = 0 Then
                WhereSql = " where ( ID=" & Items(s)
            Else
                WhereSql = WhereSql & " or ID=" & Items(s)
            End If
        Next

        myPart = ""

        ' Option 210 limits the areas to this sub-register.
        If read_opt(1, 210) = "1" Then
            myPart = " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1")
        End If
        dgvRajoni.DataSource = SelectResult("Select ID, Naziv from PlanStolovaG " & WhereSql & " ) and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & myPart & " order by ID ")

        ' Shows the saved area, falling back to the first row's ID, then selects the grid row
        ' whose ID matches the saved setting.
        If dgvRajoni.RowCount > 0 Then
            Prikaz(CType(GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value), Integer))
            For s = 0 To dgvRajoni.RowCount - 1
                If dgvRajoni.Rows(s).Cells("ID").Value = GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value) Then
                    dgvRajoni.Rows(s).Selected = True
                    Exit For
                End If
            Next
        End If
        ' btnPoruka is visible only when IspisNarudzbi is not "0".
        If GetSetting(myEXEname, "Param", "IspisNarudzbi", "0") = "0" Then
            btnPoruka.Visible = False
        Else
            btnPoruka.Visible = True
        End If
        lblTime.Text = Date.Now
        ' When myZalokaniStol holds a value other than -1, it is passed to OdlokajStol.
        If myZalokaniStol <> -1 Then OdlokajStol(myZalokaniStol)
    End Sub

    ''' <summary>
    ''' Rebuilds the plan for one PlanStolovaG ID. It sets the background picture, frees the old
    ''' button images, removes the old buttons, adds one button per PlanStolovaS row and optionally
    ''' shows the area total. Any exception stops the rebuild without a message.
    ''' </summary>
    Public Sub Prikaz(ByVal IDPrikaza As Integer) 'IDGlave
        Dim dt As DataTable = Nothing
        Try
            dt = SelectResult("Select * from PlanStolovaG where id=" & IDPrikaza)
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0).Item("Tlocrt")) Then
                    Dim command As SqlClient.SqlCommand
                    ' The Tlocrt picture is read as bytes from the same row just checked for null.
                    command = New SqlClient.SqlCommand("select Tlocrt from PlanStolovaG where ID=" & IDPrikaza, myConnection, mTransaction)

                    Dim bytes As Byte() = DirectCast(command.ExecuteScalar(), Byte())
                    Dim img As Image = Image.FromStream(New IO.MemoryStream(bytes))
                    ' The old background is disposed only after the new one is assigned, so
                    ' repeated Timer2 rebuilds do not keep old images alive.
                    Dim stariTlocrt As Image = Me.BackgroundImage
                    Me.BackgroundImage = img
                    If stariTlocrt IsNot Nothing Then stariTlocrt.Dispose()
                    ' The floor-plan picture is drawn unscaled from the form's top-left corner.
                    Me.BackgroundImageLayout = ImageLayout.None
                Else
                    Me.BackgroundImage = Nothing
                End If
            Else
                Me.BackgroundImage = Nothing
            End If

            ' Counts every Button control directly on the form and frees its picture. The count
            ' then sets how many times Remove is called on the button collection.
            Dim BrojGumbaStolova As Integer = 0
            For Each ctr As System.Windows.Forms.Control In Controls
                If TypeOf ctr Is Button Then
                    BrojGumbaStolova = BrojGumbaStolova + 1
                    Dim staraSlikaStola As Image = ctr.BackgroundImage
                    ctr.BackgroundImage = Nothing
                    If staraSlikaStola IsNot Nothing Then staraSlikaStola.Dispose()
                End If
            Next
            For n As Integer = 0 To BrojGumbaStolova - 1
                MyControlArrayTM.Remove()
            Next
            ' Each PlanStolovaS row supplies position, height, width, picture set and table
            ' number, in the parameter order of DodajStol.
            dt = SelectResult("Select * from PlanStolovaS where idGlave=" & IDPrikaza)
            For s As Integer = 0 To dt.Rows.Count - 1
                DodajStol(dt.Rows(s).Item("PosX"), dt.Rows(s).Item("PosY"), dt.Rows(s).Item("Height"), dt.Rows(s).Item("Width"), dt.Rows(s).Item("idSlike"), dt.Rows(s).Item("BrojStola"))
            Next

            ' With permission 378, the panel shows the open order total over all tables of this
            ' area. isnull makes the sum 0 when nothing is open, so Rows(0) always exists; 3 ×
            ' 5.00 at popust 20 adds 12.00.
            If DozvolaOK(378, myID, False) = True Then 'Iznos otvorenih stavki
                Dim IznosUkupnoJelo As DataTable = Nothing
                IznosUkupnoJelo = SelectResult("Select BrojStola from PlanStolovaS where IDGlave=" & IDPrikaza)
                IznosUkupnoJelo = SelectResult(" Select isnull(SUM((Kolicina*Cijena)-(Kolicina*Cijena*Popust/100)),0) as Uk from Narudzbe nar" & _
                                               " where Stol in (Select BrojStola from PlanStolovaS where IDGlave=" & IDPrikaza & ") and nar.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and nar.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"))
                pnlIznosOtvorenihStavaka.Visible = True
                lblIznosOtv.Text = Format(IznosUkupnoJelo.Rows(0).Item("Uk"), "#,##0.00")
            Else
                pnlIznosOtvorenihStavaka.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Returns the Operater of the first Narudzbe row for the table, or myID when the table has no
    ''' orders. On an error it shows a message and returns 0, the Integer default.
    ''' </summary>
    Private Function VlasnikStola(ByVal Stol As Integer) As Integer
        Try
            Dim dtVlasnik As DataTable = SelectResult("Select Operater from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & Stol)
            If dtVlasnik.Rows.Count = 0 Then
                VlasnikStola = myID
            Else
                VlasnikStola = dtVlasnik.Rows(0).Item("Operater")
            End If

            Return VlasnikStola
        Catch ex As Exception
            ' When a pnl_radim form is open, poruka_radim(True) is called before the error box is
            ' shown.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True)
            moj_msgbox(ex.Message, "Vlasnik stola", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    Private Sub btnPoruka_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPoruka.MouseUp
        ' Any press on btnPoruka restarts the logout countdown before PorukaKuhinji runs.
        LogoutTimer()
        PorukaKuhinji()
    End Sub


    Public Sub LogoutTimer()
        ' Resets the countdown on btnIzlaz to TimeOut (default 30) when the timeout is active.
        ' User actions call this so activity postpones logout.
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            btnIzlaz.Text = GetSetting(myEXEname, "Param", "TimeOut", "30")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Every tick refreshes the clock label.
        lblTime.Text = Date.Now
        'Provjera da li je aktivan timeout za logout
        If cekaj_dugi_klik = True And Seconds >= 1 Then
            cekaj_dugi_klik = False
            Seconds = 0
            ' Lists each article's total quantity on the pressed table. It uses myMT and myKasa
            ' rather than the registry values used elsewhere in this form.
            frm_saldo_stola.DataGridView1.DataSource = SelectResult("select idartikla, naziv, sum(kolicina) kol" & _
               " from narudzbe" & _
               " where mt=" & myMT & _
               " and kasa=" & myKasa & _
               " and stol=" & CInt(Label2.Tag) & _
               " group by idartikla, naziv")
            frm_saldo_stola.DataGridView1.ClearSelection()
            frm_saldo_stola.Show()
        Else
            ' The text is converted to a number, decremented and written back. With TimeOut 30,
            ' the thirtieth counting tick reaches "0" and returns to frmLoginUGO.
            Seconds = Seconds + 1
            If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
                btnIzlaz.Text -= 1
                If btnIzlaz.Text = "0" Then
                    frmLoginUGO.Show()
                    Me.Close()
                End If
            End If
        End If


    End Sub

    Private Sub btnIzlaz_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.MouseUp
        ' Leaves for the login form at once, without any countdown.
        frmLoginUGO.Show()
        Me.Close()
    End Sub

    Private Sub dgvRajoni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvRajoni.Click
        ' With no areas loaded, SelectedRows(0) would not exist, so the click is ignored.
        If dgvRajoni.RowCount = 0 Then Exit Sub

        LogoutTimer()
        ' The chosen area is rebuilt and then saved, so Activated and Timer2 show the same area.
        Prikaz(dgvRajoni.SelectedRows(0).Cells("ID").Value)
        SaveSetting(myEXEname, "Param", "Rajon", dgvRajoni.SelectedRows(0).Cells("ID").Value)
    End Sub

    ''' <summary>
    ''' In move mode, btn6 returns to frmPremjestajOdabir with the source table. Otherwise it opens
    ''' frmStol under the current operator's name.
    ''' </summary>
    Private Sub btn6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.MouseUp
        If lblPremjestaj.Text = "1" Then
            frmPremjestajOdabir.lblStariStol.Text = lblStariStol.Text
            frmPremjestajOdabir.Show()
            Me.Close()
        Else
            frmStol.lblDjelatnik.Text = myName
            frmStol.Show()
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Periodic rebuild of the saved area, so table pictures, colours and totals follow order
    ''' changes made since the last build. Errors, such as an empty area grid, are ignored.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try

            Prikaz(CType(GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value), Integer))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles naming mode. The active state shows a green middle stop and gold text, and the plain
    ''' state restores the uniform dark blend and WhiteSmoke text.
    ''' </summary>
    Private Sub btnNazivStola_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNazivStola.MouseUp

        Dim cBlendItems As CButtonLib.cBlendItems
        If StatusbtnNazivStola = 0 Then
            cBlendItems = New CButtonLib.cBlendItems()
            cBlendItems.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            cBlendItems.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
            btnNazivStola.ForeColor = Color.Gold
            Me.btnNazivStola.ColorFillBlend = cBlendItems
            StatusbtnNazivStola = 1
        Else
            cBlendItems = New CButtonLib.cBlendItems()
            cBlendItems.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(64, 0, 0), Color.FromArgb(64, 0, 0)}
            cBlendItems.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
            btnNazivStola.ForeColor = Color.WhiteSmoke
            Me.btnNazivStola.ColorFillBlend = cBlendItems
            StatusbtnNazivStola = 0
        End If
    End Sub


    ''' <summary>
    ''' Sets the name of a table from the keyboard form's result. The first character of ABC chooses
    ''' the source, and the rest carries the value: "0" is free text, "1" an AdresarEvidencijski ID,
    ''' "2" an operator ID and "4" a delivery pair "ID,ID2". An existing StoloviNaziv row is
    ''' updated, otherwise one is inserted; any other first character writes nothing.
    ''' </summary>
    Private Sub UnosNazivaStola(BrStola As Integer)
        Dim SqlString As String = ""
        Dim ABC As String = ""
        Dim command As SqlClient.SqlCommand
        command = New SqlClient.SqlCommand("", myConnection, mTransaction)
        command.CommandTimeout = 0 'infinity
        Dim dt As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim Naziv As String = ""
        Dim Naziv1 As String = ""

        Try
            frmTipkovnicaFunk.chkSlobodniNaziv.Checked = True
            ABC = frmTipkovnicaFunk.ABC(False, False, False, False, False, True, True, False, True)
            ' When mDostava is set, the stored table number is offset by 100000, so table 7 is
            ' saved as 100007. The same offset is used in every insert and update below.
            dt = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & IIf(mDostava, BrStola + 100000, BrStola))
            If dt.Rows.Count = 0 Then
                ' Free text keeps at most 40 characters after the code character, so "0Terrace"
                ' stores "Terrace". The link fields get their neutral values: -1, -1, '0,0' and
                ' ''.
                If Mid(ABC, 1, 1) = "0" Then
                    SqlString = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID,AdresarDostava,IDPoziva ) Values (" & _
                                " " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                                & IIf(mDostava, BrStola + 100000, BrStola) & ",@Naziv,-1,-1,'0,0','')"
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Mid(ABC, 2, 40))
                    command.ExecuteNonQuery()
                ElseIf Mid(ABC, 1, 1) = "1" Then
                    ' The name comes from AdresarEvidencijski, cut to 40 characters, or is "???"
                    ' when the ID is not found. The ID itself is stored as KupacID.
                    dt2 = SelectResultParam("Select Naziv from AdresarEvidencijski where ID=@p0 and MT=" & GetSetting(myEXEname, "Param", "MT", "0"), Mid(ABC, 2))
                    If dt2.Rows.Count > 0 Then
                        Naziv = Mid(dt2.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    SqlString = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID,AdresarDostava,IDPoziva ) Values (" & _
                                " " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," _
                                & IIf(mDostava, BrStola + 100000, BrStola) & ",@Naziv,@KupacID,-1,'0,0','')"
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Naziv)
                    command.Parameters.AddWithValue("@KupacID", Mid(ABC, 2))
                    command.ExecuteNonQuery()
                ElseIf Mid(ABC, 1, 1) = "2" Then
                    ' The operator's name is cut to 40 characters, or is "???" when the ID is not
                    ' found, and the ID is stored as OperID.
                    dt2 = SelectResultParam("Select ImeOperatera from Operateri where ID=@p0", Mid(ABC, 2))
                    If dt2.Rows.Count > 0 Then
                        Naziv1 = Mid(dt2.Rows(0).Item("ImeOperatera"), 1, 40)
                    Else
                        Naziv1 = "???"
                    End If
                    SqlString = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID, AdresarDostava,IDPoziva ) Values (" & _
                                " " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & IIf(mDostava, BrStola + 100000, BrStola) & _
                                ",@Naziv,-1,@OperID,'0,0','')"
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Naziv1)
                    command.Parameters.AddWithValue("@OperID", Mid(ABC, 2))
                    command.ExecuteNonQuery()
                ElseIf Mid(ABC, 1, 1) = "4" Then
                    ' The value after "4" must hold two comma-separated parts. With fewer parts,
                    ' splitedit(1) throws and the error box below is shown. The stored name is the
                    ' phone number, a dash and up to 40 characters of the address name.
                    Dim splitedit = Split(Mid(ABC, 2), ",", -1)
                    dt2 = SelectResultParam("Select AdresarDostava.BrojTelefona, AdresarDostavaDodatno.Naziv from AdresarDostava inner join AdresarDostavaDodatno on AdresarDostava.ID = AdresarDostavaDodatno.ID " & _
                                     "where AdresarDostavaDodatno.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostavaDodatno.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & _
                                     " and AdresarDostavaDodatno.ID=@p0 and AdresarDostavaDodatno.ID2=@p1", splitedit(0), splitedit(1))
                    If dt2.Rows.Count > 0 Then
                        Naziv = dt2.Rows(0).Item("BrojTelefona") & "-" & Mid(dt2.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    SqlString = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID, AdresarDostava,IDPoziva ) Values (" & _
                                " " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & IIf(mDostava, BrStola + 100000, BrStola) & _
                                ",@Naziv,-1,-1,@AdresarDostava,@IDPoziva)"
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Naziv)
                    command.Parameters.AddWithValue("@AdresarDostava", splitedit(0) & "," & splitedit(1))
                    ' Concatenating with "" turns a Nothing IDPoziva into an empty string before
                    ' it is bound.
                    command.Parameters.AddWithValue("@IDPoziva", IDPoziva & "")
                    command.ExecuteNonQuery()
                End If
            Else
                ' The update branches mirror the insert cases. Each one writes its own source
                ' fields and resets the others to -1, '0,0' and '' so no link from an earlier
                ' naming remains.
                If Mid(ABC, 1, 1) = "0" Then
                    SqlString = " UPDATE StoloviNaziv SET Naziv=@Naziv," & _
                                " KupacID=-1, OperID=-1, AdresarDostava='0,0', IDPoziva='' " & _
                                " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & IIf(mDostava, BrStola + 100000, BrStola)
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Mid(ABC, 2, 40))
                    command.ExecuteNonQuery()
                ElseIf Mid(ABC, 1, 1) = "1" Then
                    dt2 = SelectResultParam("Select Naziv from AdresarEvidencijski where ID=@p0 and MT=" & GetSetting(myEXEname, "Param", "MT", "0"), Mid(ABC, 2))
                    If dt2.Rows.Count > 0 Then
                        Naziv = Mid(dt2.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    SqlString = " UPDATE StoloviNaziv SET Naziv=@Naziv," & _
                                " KupacID=@KupacID," & _
                                " OperID=-1, " & _
                                " AdresarDostava='0,0', IDPoziva='' " & _
                                " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & IIf(mDostava, BrStola + 100000, BrStola)
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Naziv)
                    command.Parameters.AddWithValue("@KupacID", Mid(ABC, 2))
                    command.ExecuteNonQuery()
                ElseIf Mid(ABC, 1, 1) = "2" Then
                    dt2 = SelectResultParam("Select ImeOperatera from Operateri where ID=@p0", Mid(ABC, 2))
                    If dt2.Rows.Count > 0 Then
                        Naziv1 = Mid(dt2.Rows(0).Item("ImeOperatera"), 1, 40)
                    Else
                        Naziv1 = "???"
                    End If
                    SqlString = " UPDATE StoloviNaziv SET Naziv=@Naziv," & _
                                " KupacID=-1," & _
                                " AdresarDostava='0,0', IDPoziva=''," & _
                                " OperID=@OperID" & _
                                " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & IIf(mDostava, BrStola + 100000, BrStola)
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Naziv1)
                    command.Parameters.AddWithValue("@OperID", Mid(ABC, 2))
                    command.ExecuteNonQuery()
                ElseIf Mid(ABC, 1, 1) = "4" Then
                    Dim splitedit = Split(Mid(ABC, 2), ",", -1)
                    dt2 = SelectResultParam("Select AdresarDostava.BrojTelefona, AdresarDostavaDodatno.Naziv from AdresarDostava inner join AdresarDostavaDodatno on AdresarDostava.ID = AdresarDostavaDodatno.ID " & _
                                       "where AdresarDostavaDodatno.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostavaDodatno.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & _
                                       " and AdresarDostavaDodatno.ID=@p0 and AdresarDostavaDodatno.ID2=@p1", splitedit(0), splitedit(1))
                    If dt2.Rows.Count > 0 Then
                        Naziv = dt2.Rows(0).Item("BrojTelefona") & "-" & Mid(dt2.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    SqlString = " UPDATE StoloviNaziv SET KupacID=-1, OperID=-1, Naziv=@Naziv," & _
                                " AdresarDostava=@AdresarDostava," & _
                                " IDPoziva=@IDPoziva" & _
                                " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                                " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & IIf(mDostava, BrStola + 100000, BrStola)
                    command.CommandText = SqlString
                    command.Parameters.AddWithValue("@Naziv", Naziv)
                    command.Parameters.AddWithValue("@AdresarDostava", splitedit(0) & "," & splitedit(1))
                    command.Parameters.AddWithValue("@IDPoziva", IDPoziva & "")
                    command.ExecuteNonQuery()
                End If
            End If

        Catch ex As Exception
            ' Any failure in naming, whether lookup, split or SQL, ends with one error box and
            ' leaves the table name unchanged by that failed statement.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True)
            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_NAZIVA_STOLA & vbCrLf & vbCrLf & ex.Message, My.Resources.GRAFIČKI_PRIKAZ_STOLA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub

    Private Function SelectResultParam(ByVal SqlString As String, ByVal ParamArray Vrijednosti() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New SqlClient.SqlCommand(SqlString, myConnection, mTransaction)
            For i As Integer = 0 To Vrijednosti.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Vrijednosti(i))
            Next
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Private Sub btn6_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.ClickButtonArea

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub dgvRajoni_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRajoni.CellContentClick

    End Sub

    Private Sub CButton1_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton1.ClickButtonArea
        ' Opens a new reservations form and closes the plan.
        Dim frm As frm_rezervacije_stolova = New frm_rezervacije_stolova
        frm.Show()
        Me.Close()
    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub
End Class
