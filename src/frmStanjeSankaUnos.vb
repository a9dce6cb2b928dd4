''' <summary>
''' Implements a touch-style entry screen for counting Artikli stock per Odjel into an open count
''' document made of a header row in InventuraSankSKaseG and item rows in InventuraSankSKaseS. Load
''' fills the labels from registry settings, builds the current page of ten Odjel buttons with
''' PostaviOdjele, finds the open header with PostaviInventuru, and shows the first Odjel's Artikli
''' in dgv. Clicking an Odjel button reloads the grid through PrikaziOdjel and highlights that
''' button through SrediOdjel; clicking a grid row asks for a quantity that SpremiStavku writes and
''' then reloads the grid. nudIDDok holds the open header ID shared by saving, the note, the date,
''' closing and printing, and 0 there means no header exists yet, so the first saved item creates
''' one. Closing marks the header Zakljuceno=1, prints it, and calls PostaviInventuru again so the
''' screen moves on to whatever header is still open, or to none.
''' </summary>
Public Class frmStanjeSankaUnos
    Private MyControlArray As clsCbutton
    ''' <summary>
    ''' Odjel list from the most recent PostaviOdjele call; page slot s of page p reads row p*10+s.
    ''' btnUcitajExcel_MouseUp declares a local of the same name that hides this field.
    ''' </summary>
    Dim mTable As DataTable
    ''' <summary>
    ''' Zero-based page of ten Odjel buttons: page p shows list rows p*10 through p*10+9. The Up
    ''' handler clamps it at 0, and the Down handler relies on PostaviOdjele disabling Down on the
    ''' last page.
    ''' </summary>
    Dim OdjelPage As Integer = 0

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyControlArray = New clsCbutton(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the ten Odjel buttons for the current OdjelPage, sets the paging buttons, and marks
    ''' the button whose Tag matches the Odjel currently shown in the grid.
    ''' </summary>
    Private Sub PostaviOdjele()
        ' Every slot is reset first so that on a short last page the unused buttons stay hidden
        ' with an empty Text and Tag 0.
        cbtnOdjel1.Visible = False
        cbtnOdjel1.Text = ""
        cbtnOdjel1.Tag = 0
        cbtnOdjel2.Visible = False
        cbtnOdjel2.Text = ""
        cbtnOdjel2.Tag = 0
        cbtnOdjel3.Visible = False
        cbtnOdjel3.Text = ""
        cbtnOdjel3.Tag = 0
        cbtnOdjel4.Visible = False
        cbtnOdjel4.Text = ""
        cbtnOdjel4.Tag = 0
        cbtnOdjel5.Visible = False
        cbtnOdjel5.Text = ""
        cbtnOdjel5.Tag = 0
        cbtnOdjel6.Visible = False
        cbtnOdjel6.Text = ""
        cbtnOdjel6.Tag = 0
        cbtnOdjel7.Visible = False
        cbtnOdjel7.Text = ""
        cbtnOdjel7.Tag = 0
        cbtnOdjel8.Visible = False
        cbtnOdjel8.Text = ""
        cbtnOdjel8.Tag = 0
        cbtnOdjel9.Visible = False
        cbtnOdjel9.Text = ""
        cbtnOdjel9.Tag = 0
        cbtnOdjel10.Visible = False
        cbtnOdjel10.Text = ""
        cbtnOdjel10.Tag = 0
        Try
            ' Any Sortiranje row with Vrsta=0 for this MT, BrKase and PodBrKase, all taken from
            ' registry settings, switches the list to the custom order below; with none, the
            ' default order is used.
            mTable = SelectResult("Select * from Sortiranje where Vrsta=0 and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and  PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0"), False, Nothing)
            If mTable.Rows.Count = 0 Then
                ' Default order: only Odjeli that have at least one Artikli row of Vrsta 2, 3, 9
                ' or 96, sorted by Sort and then ID. A Sort of 0 is mapped to 99999 so unsorted
                ' Odjeli come last; for example Sort values 0, 2 and 1 come out in the order 1, 2,
                ' then the 0 one.
                mTable = SelectResult("select Odjeli.ID, Odjeli.Naziv, case Odjeli.Sort when 0 then 99999 else odjeli.sort end as Sort from Odjeli inner join Artikli on Odjeli.ID=Artikli.Odjel where Artikli.Vrsta = 2 or Artikli.Vrsta = 3 or Artikli.Vrsta=9 or Artikli.Vrsta=96 group by Odjeli.ID, Odjeli.Sort, Odjeli.Naziv order by Sort,Odjeli.id", False, Nothing)
            Else
                ' Custom order: the same Artikli filter, but an Odjel appears only if it also has
                ' a matching Sortiranje row, and the list is ordered by Sortiranje.RB. Odjeli
                ' missing from Sortiranje are not shown at all.
                mTable = SelectResult("select X.ID,X.Naziv, Sortiranje.RB from " & _
                                       " (select Odjeli.ID, Odjeli.Naziv from Odjeli " & _
                                       " inner join artikli on Odjeli.ID=Artikli.odjel where Artikli.Vrsta = 2 or Artikli.Vrsta = 3 or Artikli.Vrsta=9 or Artikli.Vrsta=96 group by Odjeli.ID, Odjeli.Naziv) X " & _
                                       " inner join Sortiranje on X.ID=Sortiranje.IDOdjela " & _
                                       " where Sortiranje.Vrsta=0 and Sortiranje.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Sortiranje.BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Sortiranje.PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0") & _
                                       "  order by Sortiranje.RB", False, Nothing)
            End If
            ' An empty list leaves all ten buttons hidden, and the Up and Down buttons keep
            ' whatever Enabled state they had before.
            If mTable.Rows.Count = 0 Then Exit Sub
            ' Down is disabled once the last index this page could show reaches the last row
            ' index. With 25 rows (indexes 0 to 24), page 1 gives 19 >= 24, false, so Down stays
            ' enabled; page 2 gives 29 >= 24, so Down is disabled. With exactly 20 rows, page 1
            ' gives 19 >= 19, so Down is disabled.
            If Me.OdjelPage * 10 + 9 >= mTable.Rows.Count - 1 Then
                cbtnOdjelDown.Enabled = False
            Else
                cbtnOdjelDown.Enabled = True
            End If

            If Me.OdjelPage = 0 Then
                cbtnOdjelUp.Enabled = False
            Else
                cbtnOdjelUp.Enabled = True
            End If

            Dim i As Integer = 0

            ' k runs from p*10 up to the smaller of p*10+9 and the last row index, while i counts
            ' the button slot from 0. With 25 rows on page 2, k runs 20..24, so buttons 1 to 5 are
            ' filled and buttons 6 to 10 stay hidden from the reset above.
            For k As Integer = Me.OdjelPage * 10 To IIf(Me.OdjelPage * 10 + 9 > mTable.Rows.Count - 1, mTable.Rows.Count - 1, Me.OdjelPage * 10 + 9)
                Select Case i
                    Case 0
                        cbtnOdjel1.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel1.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel1.Visible = True
                    Case 1
                        cbtnOdjel2.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel2.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel2.Visible = True
                    Case 2
                        cbtnOdjel3.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel3.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel3.Visible = True
                    Case 3
                        cbtnOdjel4.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel4.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel4.Visible = True
                    Case 4
                        cbtnOdjel5.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel5.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel5.Visible = True
                    Case 5
                        cbtnOdjel6.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel6.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel6.Visible = True
                    Case 6
                        cbtnOdjel7.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel7.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel7.Visible = True
                    Case 7
                        cbtnOdjel8.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel8.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel8.Visible = True
                    Case 8
                        cbtnOdjel9.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel9.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel9.Visible = True
                    Case 9
                        cbtnOdjel10.Tag = mTable.Rows(Me.OdjelPage * 10 + i).Item("ID")
                        cbtnOdjel10.Text = mTable.Rows(Me.OdjelPage * 10 + i).Item("Naziv")
                        cbtnOdjel10.Visible = True
                End Select
                i = i + 1
            Next

            ' Slot 0 matches no Case in SrediOdjel, so this only repaints all ten buttons in the
            ' base blend before the white highlight below is applied.
            SrediOdjel(0)
            ' The button whose Tag equals nudOdjel.Value, which is the Odjel currently in the
            ' grid, gets a white-centred blend so it stays marked after paging. ElseIf means only
            ' the first matching button is marked.
            Dim cBlend As New CButtonLib.cBlendItems

            cBlend.iColor = New System.Drawing.Color() _
               {Color.FromArgb(64, 0, 0), Color.FromArgb(255, 255, 255), Color.FromArgb(255, 255, 255), Color.FromArgb(64, 0, 0)}
            cBlend.iPoint = New Single() {0.0F, 0.25F, 0.7901235F, 1.0F}
            If cbtnOdjel1.Tag = nudOdjel.Value Then
                cbtnOdjel1.ColorFillBlend = cBlend
            ElseIf cbtnOdjel2.Tag = nudOdjel.Value Then
                cbtnOdjel2.ColorFillBlend = cBlend
            ElseIf cbtnOdjel3.Tag = nudOdjel.Value Then
                cbtnOdjel3.ColorFillBlend = cBlend
            ElseIf cbtnOdjel4.Tag = nudOdjel.Value Then
                cbtnOdjel4.ColorFillBlend = cBlend
            ElseIf cbtnOdjel5.Tag = nudOdjel.Value Then
                cbtnOdjel5.ColorFillBlend = cBlend
            ElseIf cbtnOdjel6.Tag = nudOdjel.Value Then
                cbtnOdjel6.ColorFillBlend = cBlend
            ElseIf cbtnOdjel7.Tag = nudOdjel.Value Then
                cbtnOdjel7.ColorFillBlend = cBlend
            ElseIf cbtnOdjel8.Tag = nudOdjel.Value Then
                cbtnOdjel8.ColorFillBlend = cBlend
            ElseIf cbtnOdjel9.Tag = nudOdjel.Value Then
                cbtnOdjel9.ColorFillBlend = cBlend
            ElseIf cbtnOdjel10.Tag = nudOdjel.Value Then
                cbtnOdjel10.ColorFillBlend = cBlend
            End If

        Catch ex As Exception
            ' Any query or row-access failure is reported here, and buttons filled before the
            ' failure keep their new values.
            moj_msgbox(ex.Message, My.Resources.POSTAVI_ODJELE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' brojOdjela is a button slot from 1 to 10, not an Odjel ID. All ten buttons are repainted in
    ''' the base blend, then the chosen slot gets the green blend; 0 or any other value highlights
    ''' nothing. Each blend keeps the dark colour at both edges and the solid colour between
    ''' positions 0.25 and about 0.79.
    ''' </summary>
    Private Sub SrediOdjel(brojOdjela As Integer)
        Dim cBlend0 As New CButtonLib.cBlendItems

        cBlend0.iColor = New System.Drawing.Color() _
            {Color.FromArgb(64, 0, 0), Color.FromArgb(238, 232, 170), Color.FromArgb(238, 232, 170), Color.FromArgb(64, 0, 0)}
        cBlend0.iPoint = New Single() {0.0F, 0.25F, 0.7901235F, 1.0F}
        ' The reset of all ten buttons comes first so that at most one button is ever left
        ' highlighted.
        cbtnOdjel1.ColorFillBlend = cBlend0
        cbtnOdjel2.ColorFillBlend = cBlend0
        cbtnOdjel3.ColorFillBlend = cBlend0
        cbtnOdjel4.ColorFillBlend = cBlend0
        cbtnOdjel5.ColorFillBlend = cBlend0
        cbtnOdjel6.ColorFillBlend = cBlend0
        cbtnOdjel7.ColorFillBlend = cBlend0
        cbtnOdjel8.ColorFillBlend = cBlend0
        cbtnOdjel9.ColorFillBlend = cBlend0
        cbtnOdjel10.ColorFillBlend = cBlend0

        Dim cBlend As New CButtonLib.cBlendItems

        cBlend.iColor = New System.Drawing.Color() _
           {Color.FromArgb(64, 0, 0), Color.FromArgb(154, 205, 50), Color.FromArgb(154, 205, 50), Color.FromArgb(64, 0, 0)}
        cBlend.iPoint = New Single() {0.0F, 0.25F, 0.7901235F, 1.0F}
        Select Case brojOdjela
            Case 1
                cbtnOdjel1.ColorFillBlend = cBlend
            Case 2
                cbtnOdjel2.ColorFillBlend = cBlend
            Case 3
                cbtnOdjel3.ColorFillBlend = cBlend
            Case 4
                cbtnOdjel4.ColorFillBlend = cBlend
            Case 5
                cbtnOdjel5.ColorFillBlend = cBlend
            Case 6
                cbtnOdjel6.ColorFillBlend = cBlend
            Case 7
                cbtnOdjel7.ColorFillBlend = cBlend
            Case 8
                cbtnOdjel8.ColorFillBlend = cBlend
            Case 9
                cbtnOdjel9.ColorFillBlend = cBlend
            Case 10
                cbtnOdjel10.ColorFillBlend = cBlend
        End Select
    End Sub

    Private Sub cbtnOdjelUp_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjelUp.MouseUp
        ' Page 0 is the lower bound; PostaviOdjele also disables Up on page 0.
        If OdjelPage > 0 Then OdjelPage = OdjelPage - 1 Else OdjelPage = 0
        PostaviOdjele()
    End Sub

    Private Sub cbtnOdjelDown_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjelDown.MouseUp
        ' There is no upper bound here; going past the last page is prevented only by
        ' PostaviOdjele disabling Down.
        OdjelPage = OdjelPage + 1
        PostaviOdjele()
    End Sub

    ''' <summary>
    ''' Each Odjel button loads the grid from its Tag (the Odjel ID) and then highlights its own
    ''' fixed slot number.
    ''' </summary>
    Private Sub cbtnOdjel1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel1.MouseUp
        PrikaziOdjel(cbtnOdjel1.Tag)
        SrediOdjel(1)
    End Sub

    Private Sub cbtnOdjel2_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel2.MouseUp
        PrikaziOdjel(cbtnOdjel2.Tag)
        SrediOdjel(2)
    End Sub

    Private Sub cbtnOdjel3_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel3.MouseUp
        PrikaziOdjel(cbtnOdjel3.Tag)
        SrediOdjel(3)
    End Sub

    Private Sub cbtnOdjel4_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel4.MouseUp
        PrikaziOdjel(cbtnOdjel4.Tag)
        SrediOdjel(4)
    End Sub

    Private Sub cbtnOdjel5_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel5.MouseUp
        PrikaziOdjel(cbtnOdjel5.Tag)
        SrediOdjel(5)
    End Sub

    Private Sub cbtnOdjel6_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel6.MouseUp
        PrikaziOdjel(cbtnOdjel6.Tag)
        SrediOdjel(6)
    End Sub

    Private Sub cbtnOdjel7_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel7.MouseUp
        PrikaziOdjel(cbtnOdjel7.Tag)
        SrediOdjel(7)
    End Sub

    Private Sub cbtnOdjel8_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel8.MouseUp
        PrikaziOdjel(cbtnOdjel8.Tag)
        SrediOdjel(8)
    End Sub

    Private Sub cbtnOdjel9_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel9.MouseUp
        PrikaziOdjel(cbtnOdjel9.Tag)
        SrediOdjel(9)
    End Sub

    Private Sub cbtnOdjel10_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles cbtnOdjel10.MouseUp
        PrikaziOdjel(cbtnOdjel10.Tag)
        SrediOdjel(10)
    End Sub


    ''' <summary>
    ''' Loads the Artikli of one Odjel into dgv for the open document. With option 206 set to "1"
    ''' the rows come from the stored procedure inventura_sanka; otherwise from inline SQL that
    ''' returns IDArtikla, Naziv, NazivJMJ and Popis. dgv_Click and btnUcitajExcel read the
    ''' IDArtikla and Popis cells by name.
    ''' </summary>
    Private Sub PrikaziOdjel(IDOdjela As Integer)
        ' Stored first because the inline queries read nudOdjel.Value, SpremiStavku reloads with
        ' PrikaziOdjel(nudOdjel.Value), and PostaviOdjele highlights by comparing Tags with it.
        nudOdjel.Value = IDOdjela
        Dim Table As DataTable
        Dim cmdTekst As String = ""
        Table = Nothing
        If read_opt(1, 206, False) = "1" Then
            Dim params(3) As SqlClient.SqlParameter

            Dim command As New SqlClient.SqlCommand()
            params(0) = New SqlClient.SqlParameter("@MT", SqlDbType.BigInt)
            params(0).Value = GetSetting(myEXEname, "Param", "MT", "0")
            params(1) = New SqlClient.SqlParameter("@godina", SqlDbType.Int)
            ' The year comes from the date text on btnDatum, which is formatted as dd.MM.yyyy, so
            ' a date picked in another year changes which year the stored procedure receives.
            params(1).Value = CInt(Format(Convert.ToDateTime(btnDatum.Text), "yyyy"))

            params(2) = New SqlClient.SqlParameter("@odjel", SqlDbType.Int)
            params(2).Value = IDOdjela
            params(3) = New SqlClient.SqlParameter("@id_popisa", SqlDbType.BigInt)
            params(3).Value = nudIDDok.Value

            Table = SelectFromSP("inventura_sanka", params, Nothing, False)
        Else
            ' With no open header, every matching Artikli row is listed with a null Popis, so the
            ' grid shows nothing counted yet.
            If nudIDDok.Value = 0 Then
                Table = SelectResult("Select Artikli.ID as IDArtikla,Artikli.Naziv,JMJ.NazivJMJ,null as Popis from Artikli inner join JMJ on Artikli.JMJ = JMJ.IDJMJ Where (Artikli.Vrsta=2 or Artikli.Vrsta=3 or Artikli.Vrsta=9 or Artikli.Vrsta=96) and Artikli.Odjel = " & nudOdjel.Value & " order by Artikli.Naziv", False, Nothing)
            Else
                ' With an open header, the left join keeps every Artikli row of the Odjel and
                ' fills Popis only where this document already holds an item row.
                Table = SelectResult(" Select x.IDArtikla,x.Naziv,x.NazivJMJ,InventuraSankSKaseS.Popis from " & _
                                    " (Select Artikli.ID as IDArtikla,Artikli.Naziv,JMJ.NazivJMJ from Artikli inner join JMJ on Artikli.JMJ = JMJ.IDJMJ Where (Artikli.Vrsta=2 or Artikli.Vrsta=3 or Artikli.Vrsta=9 or Artikli.Vrsta=96) and Artikli.Odjel =" & nudOdjel.Value & ")x" & _
                                    " left join InventuraSankSKaseS on InventuraSankSKaseS.IDArtikla = x.IDArtikla and InventuraSankSKaseS.ID=" & nudIDDok.Value & _
                                    " order by x.Naziv", False, Nothing)
            End If
        End If
        ' ClearSelection leaves no row selected, so dgv_Click does nothing until the user actually
        ' picks a row.
        Try
            dgv.DataSource = Table
            dgv.ClearSelection()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_ODJELA & vbCrLf & vbCrLf & ex.Message, My.Resources.STANJE_ŠANKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: the labels are set first because ZadnjiBrojInvSanka and SpremiStavku read
    ''' lblMT, lblBrKase and lblSank. PostaviOdjele runs before cbtnOdjel1.Tag is used, and btnDatum
    ''' is set before PrikaziOdjel because the stored-procedure path parses the year from it.
    ''' </summary>
    Private Sub frmStanjeSankaUnos_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        lblMT.Text = GetSetting(myEXEname, "Param", "MT", "0")
        lblBrKase.Text = GetSetting(myEXEname, "Param", "BrKase", "0")
        lblSank.Text = GetSetting(myEXEname, "Param", "SankSkladiste", "0")
        lblOperater.Text = myUserName
        ' A provisional next number; PostaviInventuru overwrites it with the open header's Broj
        ' when one exists.
        lblBroj.Text = ZadnjiBrojInvSanka()
        lblNapomena.Text = ""
        PostaviOdjele()
        btnDatum.Text = Format(Date.Now, "dd.MM.yyyy")

        PostaviInventuru()

        ' If PostaviOdjele found no Odjeli, cbtnOdjel1.Tag is still 0 and the grid is loaded for
        ' Odjel 0.
        PrikaziOdjel(cbtnOdjel1.Tag)
        SrediOdjel(1)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(255, 224, 192)
    End Sub

    ''' <summary>
    ''' Returns the next Broj as max(Broj) + 1 over headers with this MT, BrKase and Sank in the
    ''' current calendar year; isnull makes the first one 1, and a max of 7 gives 8. The year comes
    ''' from Date.Now, not from btnDatum. Any error returns -1.
    ''' </summary>
    Private Function ZadnjiBrojInvSanka() As Integer
        Dim Table As DataTable = Nothing
        Try
            Table = SelectResult("Select isnull(Max(Broj),0) as Broj from InventuraSankSKaseG where MT=" & lblMT.Text & " and BrKase=" & lblBrKase.Text & " and Sank=" & lblSank.Text & " and Godina=" & Year(Date.Now), False, Nothing)

            Return (Table.Rows(0).Item("Broj") + 1)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Finds the open header (Zakljuceno=0) for this MT, BrKase and SankSkladiste and loads its ID,
    ''' Broj and note; if several are open, the first returned row is used. With none, nudIDDok
    ''' becomes 0 and a fresh Broj is shown, so the next saved item creates a new header.
    ''' </summary>
    Private Sub PostaviInventuru()
        Dim Table As DataTable = Nothing
        Try
            Table = SelectResult(" Select InventuraSankSKaseG.ID,InventuraSankSKaseG.Broj,InventuraSankSKaseG.Napomena from InventuraSankSKaseG where InventuraSankSKaseG.MT =" & GetSetting(myEXEname, "Param", "MT", "0") & " and InventuraSankSKaseG.Brkase = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and InventuraSankSKaseG.Sank = " & GetSetting(myEXEname, "Param", "SankSkladiste", "0") & " and InventuraSankSKaseG.Zakljuceno=0", False, Nothing)

            If Table.Rows.Count > 0 Then
                nudIDDok.Value = Table.Rows(0).Item("ID")
                lblBroj.Text = Table.Rows(0).Item("Broj")
                lblNapomena.Text = Table.Rows(0).Item("Napomena")
            Else
                nudIDDok.Value = 0
                lblBroj.Text = ZadnjiBrojInvSanka()
                lblNapomena.Text = ""
            End If
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_POSTAVLJENJU_ZADNJE & vbCrLf & vbCrLf & ex.Message, My.Resources.INVENTURA_ŠANKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnKraj_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.MouseUp
        ' frmOstaleFunkcije is shown before this form closes.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Scrolls the grid up by 20 rows and clamps at the top: a first visible row of 15 becomes 0,
    ''' and 45 becomes 25.
    ''' </summary>
    Private Sub btnUP_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        If dgv.FirstDisplayedScrollingRowIndex <= 20 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 20
        End If
    End Sub

    ''' <summary>
    ''' Scrolls down by 20 only if the new first row would still exist. With 50 rows, a first
    ''' visible row of 25 moves to 45, while 30 does not move because 50 &gt;= 50.
    ''' </summary>
    Private Sub btnDown_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        If dgv.FirstDisplayedScrollingRowIndex + 20 >= dgv.Rows.Count Then Exit Sub
        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 20
    End Sub

    ''' <summary>
    ''' The picked date is normalised to dd.MM.yyyy on the button. It is written to the database
    ''' only when a header exists; for a new header SpremiStavku takes DatumOperatera from this
    ''' button when it inserts.
    ''' </summary>
    Private Sub btnDatum_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDatum.MouseUp
        btnDatum.Text = frmKolicina.NumDatum(False, My.Resources.DATUM0, False, 0D, False, False)
        btnDatum.Text = Format(IzrDatum(btnDatum.Text), "dd.MM.yyyy")
        If nudIDDok.Value = 0 Then Exit Sub
        Dim Tekst As String = ""

        ' Runs on the shared myConnection inside mTransaction, like every write on this form.
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Try
            ' DatumOperatera combines the chosen day with the current time of day, in the form
            ' yyyy-MM-dd HH:mm:ss.
            Tekst = "UPDATE InventuraSankSKaseG SET DatumOperatera='" & Format(Convert.ToDateTime(btnDatum.Text), "yyyy-MM-dd ") & Format(Date.Now, "HH:mm:ss") & "' where ID=" & nudIDDok.Value
            cmd.CommandText = Tekst
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_DATUMA_O & vbCrLf & vbCrLf & ex.Message, My.Resources.INVENTURA_ŠANKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnNapomena_ClickButtonArea(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnNapomena.ClickButtonArea

    End Sub

    ''' <summary>
    ''' The note is edited with frmTipkovnica.ABC starting from the current text. The label is
    ''' updated even when no header exists, and SpremiStavku then stores it when it creates the
    ''' header. Single quotes are doubled for the SQL literal, and on any error the label is
    ''' cleared.
    ''' </summary>
    Private Sub btnNapomena_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnNapomena.MouseUp
        Dim Tekst As String = ""

        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Try
            lblNapomena.Text = frmTipkovnica.ABC(False, False, False, False, False, lblNapomena.Text)
            If nudIDDok.Value = 0 Then Exit Sub

            Tekst = "UPDATE InventuraSankSKaseG SET Napomena='" & Replace(lblNapomena.Text, "'", "''") & "' where ID=" & nudIDDok.Value
            cmd.CommandText = Tekst
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            lblNapomena.Text = ""
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_PODATAKA & vbCrLf & vbCrLf & ex.Message, My.Resources.INVENTURA_ŠANKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    ''' <summary>
    ''' Asks for a quantity for the selected row and saves it. SpremiStavku rebinds the grid, which
    ''' loses the scroll position and selection, so both are saved beforehand and restored
    ''' afterwards.
    ''' </summary>
    Private Sub dgv_Click(sender As Object, e As System.EventArgs) Handles dgv.Click
        If dgv.RowCount = 0 OrElse dgv.SelectedRows.Count = 0 Then Exit Sub
        Dim Tekst As String = ""

        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim index As Integer = dgv.SelectedRows(0).Index
        Dim Kolicina As String
        Dim OFDRScrollIndex As Integer = dgv.FirstDisplayedScrollingRowIndex
        ' The sixth argument is True when the row already holds a Popis value and False when Popis
        ' is DBNull.
        Kolicina = frmKolicina.NumString(True, My.Resources.UNESITE_KOLIČINU, False, 0D, False, IIf(IsDBNull(dgv.SelectedRows(0).Cells("Popis").Value) = True, False, True), False, -1L, -1D)
        ' An empty Kolicina makes SpremiStavku return without writing anything.
        SpremiStavku(dgv.SelectedRows(0).Cells("IDArtikla").Value, Kolicina)
        Try
            dgv.FirstDisplayedScrollingRowIndex = OFDRScrollIndex
            ' Restoring is done in a Try whose errors are ignored, for example when the reloaded
            ' grid no longer has a row at that index.
            dgv.Rows(index).Selected = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Commas are turned into dots and the text is parsed with the invariant culture, so "1,5" and
    ''' "1.5" both give 1.5. Text that cannot be parsed throws, and SpremiStavku's outer Catch
    ''' reports it.
    ''' </summary>
    Private Function ParseKolicina(Vrijednost As String) As Decimal
        Return Decimal.Parse(Replace(Vrijednost, ",", "."), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Saves one counted quantity: creates the header if none is open, then either adds to the
    ''' stored Popis (input starting with "+") or replaces it, stamps DatumZadnjeStavke, and reloads
    ''' the grid.
    ''' </summary>
    Private Sub SpremiStavku(IDArtikla As Long, Kolicina As String)
        If Kolicina = "" Then Exit Sub
        Dim Tekst As String = ""

        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim IDPopisa As Long = 0

        Dim Table As DataTable = Nothing
        Try
            If nudIDDok.Value = 0 Then
                ' The header ID is a digit string converted to Long: MT padded to 5, the two-digit
                ' year, BrKase padded to 3, Sank padded to 4, and Broj padded to 4. For MT 12,
                ' BrKase 1, Sank 3 and Broj 8 it is 00012, then YY, then 001 0003 0008, which is
                ' 18 digits and fits in a Long.
                IDPopisa = lblMT.Text.PadLeft(5, "0") & Mid(Year(Date.Now), 3, 2) & lblBrKase.Text.PadLeft(3, "0") & lblSank.Text.PadLeft(4, "0") & lblBroj.Text.PadLeft(4, "0")
                ' The ID above is built from lblBroj as it was, while the inserted Broj column
                ' takes this freshly fetched value.
                lblBroj.Text = ZadnjiBrojInvSanka()
                ' The new header is inserted open (Zakljuceno 0) with SmartCommStatus 0, Godina
                ' from Date.Now, DatumOperatera from btnDatum's day plus the current time, and the
                ' first and last item dates set to now.
                Tekst = "INSERT INTO InventuraSankSKaseG (ID,MT,BrKase,Sank,Broj,Godina,Napomena,Zakljuceno,DatumOperatera,DatumPrveStavke,DatumZadnjeStavke,SmartCommStatus) Values ( " & _
                         IDPopisa & "," & lblMT.Text & "," & lblBrKase.Text & "," & lblSank.Text & "," & lblBroj.Text & "," & Year(Date.Now) & ",'" & Replace(lblNapomena.Text, "'", "''") & "',0,'" & Format(Convert.ToDateTime(btnDatum.Text), "yyyy-MM-dd ") & Format(Date.Now, "HH:mm:ss") & "','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',0)"
                cmd.CommandText = Tekst
                cmd.ExecuteNonQuery()
                ' nudIDDok is set only after the INSERT succeeds, so a failed insert leaves 0 and
                ' the next save tries to create the header again.
                nudIDDok.Value = IDPopisa
            End If

            ' Checks whether this article already has an item row in the document; that decides
            ' whether a leading "+" is allowed.
            Table = SelectResult("Select * from InventuraSankSKaseS where ID=" & nudIDDok.Value & " and IDArtikla=" & IDArtikla, False, Nothing)
            If Table.Rows.Count > 0 Then
                ' A leading "+" adds to the stored amount: a stored 3.000 with the input "+1,5"
                ' becomes 4.500. Mid(Kolicina, 2) removes the sign before parsing.
                If Mid(Kolicina, 1, 1) = "+" Then
                    Tekst = "UPDATE InventuraSankSKaseS SET Popis=Popis + @Popis where ID=" & nudIDDok.Value & " and IDArtikla=" & IDArtikla
                    ' The same command object is reused for every statement, so its parameters are
                    ' cleared before @Popis is added again.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Popis", ParseKolicina(Mid(Kolicina, 2)))
                    cmd.CommandText = Tekst
                    cmd.ExecuteNonQuery()
                Else
                    ' Without "+" the value replaces the old one: the DELETE and INSERT run as one
                    ' batch, which leaves one row for this ID and IDArtikla on this path.
                    Tekst = "DELETE FROM InventuraSankSKaseS where ID=" & nudIDDok.Value & " and IDArtikla=" & IDArtikla & "; " & _
                            "INSERT INTO InventuraSankSKaseS (ID,IDArtikla,Popis) Values ( " & _
                            nudIDDok.Value & "," & IDArtikla & ",@Popis)"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Popis", ParseKolicina(Kolicina))
                    cmd.CommandText = Tekst
                    cmd.ExecuteNonQuery()
                End If
            Else
                ' "+" on an article that has no item row is rejected with a message and nothing is
                ' written, but execution continues to the DatumZadnjeStavke update and the grid
                ' reload below.
                If Mid(Kolicina, 1, 1) = "+" Then
                    Poruka(My.Resources.NEISPRAVAN_UNOS)
                    My.Application.DoEvents()
                Else
                    ' The same replace batch as above; here the DELETE matches nothing, and the
                    ' INSERT creates the first row.
                    Tekst = "DELETE FROM InventuraSankSKaseS where ID=" & nudIDDok.Value & " and IDArtikla=" & IDArtikla & "; " & _
                            "INSERT INTO InventuraSankSKaseS (ID,IDArtikla,Popis) Values ( " & _
                            nudIDDok.Value & "," & IDArtikla & ",@Popis)"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Popis", ParseKolicina(Kolicina))
                    cmd.CommandText = Tekst
                    cmd.ExecuteNonQuery()
                End If
            End If
            ' Has its own Try so that a failure here shows its own message and the grid is still
            ' reloaded.
            Try
                Tekst = "UPDATE InventuraSankSKaseG SET DatumZadnjeStavke='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' where ID=" & nudIDDok.Value
                cmd.CommandText = Tekst
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_ZADNJEG_ & vbCrLf & vbCrLf & ex.Message, My.Resources.INVENTURA_ŠANKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End Try

            ' Reloads the same Odjel so the grid shows the new Popis.
            PrikaziOdjel(nudOdjel.Value)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_PODATAKA & vbCrLf & vbCrLf & ex.Message, My.Resources.INVENTURA_SKLADIŠTA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

        End Try


    End Sub

    ''' <summary>
    ''' Closes the open document once it has a header and at least one item row and the user
    ''' confirms. It then prints, and PostaviInventuru switches the screen to the next open header,
    ''' or to none, before the first Odjel is shown again.
    ''' </summary>
    Private Sub btnZakljuci_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnZakljuci.MouseUp
        If nudIDDok.Value = 0 Then
            Poruka(My.Resources.DOKUMENT_NEMA_STAVKE) : My.Application.DoEvents() : Exit Sub
        End If
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.ZAKLJUČENJE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub

        Dim Tekst As String = ""
        Dim cmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim Table As DataTable = Nothing
        Try
            Table = SelectResult("Select * from InventuraSankSKaseS where ID=" & nudIDDok.Value, False, Nothing)
            If Table.Rows.Count = 0 Then
                Poruka(My.Resources.DOKUMENT_NEMA_STAVKE) : My.Application.DoEvents() : Exit Sub
            End If
            Tekst = "UPDATE InventuraSankSKaseG SET Zakljuceno=1, DatumZaklj='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserZaklj, SmartCommStatus=1 where ID=" & nudIDDok.Value
            cmd.CommandText = Tekst
            ' If myUserName is Nothing, an empty string is sent for @UserZaklj.
            cmd.Parameters.AddWithValue("@UserZaklj", If(myUserName, ""))
            cmd.ExecuteNonQuery()

            ' Printing runs before PostaviInventuru because Ispis reads nudIDDok and the labels,
            ' which still describe the document that was just closed.
            Ispis(True)
            Poruka(My.Resources.DOKUMENT_USPJEŠNO_ZAKLJUČEN) : My.Application.DoEvents()
            PostaviInventuru()

            PrikaziOdjel(cbtnOdjel1.Tag)
            SrediOdjel(1)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_DOKUMEN & vbCrLf & vbCrLf & ex.Message, My.Resources.INVENTURA_ŠANKA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnIspis_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIspis.MouseUp
        Ispis(False)
    End Sub

    ''' <summary>
    ''' Prints the current document: Yes gives the A4 report, No gives the receipt printer, and
    ''' Cancel prints nothing. The passed Zakljuceno flag is used only by the receipt path; the A4
    ''' Status comes from the header's Zakljuceno column.
    ''' </summary>
    Private Sub Ispis(ByVal Zakljuceno As Boolean)
        Dim bA4 As Boolean
        Dim _answer As DialogResult = moj_msgbox(My.Resources.ISPIS_NA_A4, My.Resources.ODABIR_ISPISA, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If _answer = Windows.Forms.DialogResult.Yes Then
            bA4 = True
        ElseIf _answer = Windows.Forms.DialogResult.No Then
            bA4 = False
        Else
            Exit Sub
        End If

        Dim dDatum As DateTime
        Dim bZakljuceno As Boolean = False
        Dim Table As DataTable = Nothing
        Try
            Dim NazivMT As String = ""
            Dim tblMT As DataTable = Nothing
            tblMT = SelectResult("Select NazivMT from MT where MT=" & lblMT.Text, False, Nothing)
            If tblMT.Rows.Count > 0 Then NazivMT = tblMT.Rows(0).Item("NazivMT")


            Table = SelectResult("Select DatumZaklj,Zakljuceno from InventuraSankSKaseG where ID=" & nudIDDok.Value, False, Nothing)
            If Table.Rows.Count > 0 Then
                ' A DatumZaklj equal to the DateSerial sentinel is treated as not yet closed, so
                ' the current time is printed instead.
                dDatum = IIf(Table.Rows(0).Item("DatumZaklj") = DateSerial(1900, 1, 1), Date.Now, Table.Rows(0).Item("DatumZaklj"))
                bZakljuceno = Table.Rows(0).Item("Zakljuceno")
            Else
                dDatum = Date.Now
                bZakljuceno = False
            End If

            ' Hrana is reduced to 0 or 1, and rows are ordered by Hrana, Odjel and name. Both
            ' receipt layouts print an Odjel heading whenever the Odjel value changes from one row
            ' to the next, so this ordering is what groups the items.
            Table = SelectResult(" Select case when Artikli.Hrana=0 then 0 else 1 end as Hrana,Artikli.Odjel,Odjeli.Naziv as OdjelNaziv,Artikli.Naziv as NazivArtikla,InventuraSankSKaseS.Popis from Artikli inner join Odjeli on Odjeli.ID = Artikli.Odjel inner join InventuraSankSKaseS on InventuraSankSKaseS.IDArtikla = Artikli.ID where InventuraSankSKaseS.ID = " & nudIDDok.Value & " order by Artikli.Hrana,Artikli.odjel,Artikli.Naziv", False, Nothing)
            If Table.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                Poruka(My.Resources.DOKUMENT_NEMA_STAVKE) : My.Application.DoEvents() : Exit Sub
            End If

            ' A4 path: the rptStanjePodsankova report is bound to the item table, its parameters
            ' are set, and it is shown maximised and modal in frmCR.
            If bA4 Then
                poruka_radim(False, "", "")
                My.Application.DoEvents()

                Dim DD As New rptStanjePodsankova
                DD.SetDataSource(Table)
                frmCR.CrystalReportViewer1.ReportSource = DD
                DD.SetParameterValue("MT", NazivMT)
                DD.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                DD.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                DD.SetParameterValue("Tel", mTelefon)
                DD.SetParameterValue("Fax", mFax)
                DD.SetParameterValue("Ziro", mZiro)
                DD.SetParameterValue("MB", mOIBKorisnika)
                DD.SetParameterValue("mTel", My.Resources.Telefon)
                DD.SetParameterValue("mFax", My.Resources.Fax)
                DD.SetParameterValue("mZiro", My.Resources.Žiro_račun)
                DD.SetParameterValue("mMB", My.Resources.OIB)
                ' rptInfo combines the application's major, minor and build version numbers with
                ' the computer name, the user name and the current time.
                DD.SetParameterValue("rptInfo", " SmartPOS Ver:" + My.Application.Info.Version.Major.ToString() + "." + My.Application.Info.Version.Minor.ToString() + "." + My.Application.Info.Version.Build.ToString + ", " + _
                         My.Computer.Name + ", " + My.User.Name + ", " + Format(Now, "dd.MM.yyyy HH:mm:ss"))


                DD.SetParameterValue("MT", NazivMT)
                DD.SetParameterValue("BrKase", lblBrKase.Text)
                DD.SetParameterValue("Podsank", lblSank.Text)
                DD.SetParameterValue("BrDokumenta", lblBroj.Text)
                DD.SetParameterValue("Datum", Format(dDatum, "dd.MM.yyyy HH:mm:ss"))
                DD.SetParameterValue("Djelatnik", lblOperater.Text)
                DD.SetParameterValue("Napomena", lblNapomena.Text)
                DD.SetParameterValue("Status", IIf(bZakljuceno = True, My.Resources.ZAKLJUČENI_DOKUMENT, My.Resources.NEZAKLJUČENI_DOKUMENT))

                poruka_radim(True, "", "")

                frmCR.WindowState = FormWindowState.Maximized
                frmCR.ShowDialog()

            Else
                ' The receipt path gets the caller's Zakljuceno flag, which is True only when
                ' printing from btnZakljuci.
                IspisPOSInvSanka(Zakljuceno, Table, dDatum)
            End If
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Receipt printing: when RacuniRAWIspis is "0" the Windows printing variant is used; otherwise
    ''' the whole receipt is built as one string and sent in a single call. The drawer-opening
    ''' sequence goes first when OtvaranjeLadiceNakonIspisa is "1", which is also the default. Every
    ''' rule line is ZnakovaUredu characters wide.
    ''' </summary>
    Private Sub IspisPOSInvSanka(ByVal Zakljuceno As Boolean, Table As DataTable, Datum As Date)
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            IspisPOSInvSankaWIN(Zakljuceno, Table, Datum)
            Exit Sub
        End If

        Dim Ispis As String = ""
        Dim TmpTekst As String = ""
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
            Ispis = Ispis & ESC2String(myPrinter.ESCLadica)
        Else
            Ispis = Ispis
        End If

        ' POSIspis is called with True here and at the end, and its return value is appended to
        ' the string being built.
        Ispis = Ispis & POSIspis(ZaglavljeFirme(-1L, False, False, False, False), True, "")
        Try
            Ispis = Ispis & POS_Sredina(My.Resources._INVENTURA_ŠANKA, False, myPrinter.ZnakovaUredu, False, False) & vbLf
            Ispis = Ispis & POS_Sredina(IIf(Zakljuceno = True, My.Resources.ZAKLJUČENI_DOKUMENT0, My.Resources.NEZAKLJUČENI_DOKUMENT0), False, myPrinter.ZnakovaUredu, False, False) & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                Ispis = Ispis + "="
            Next

            Ispis = Ispis + My.Resources.MT0 & lblMT.Text.PadRight(5) & My.Resources._Kasa & lblBrKase.Text & vbLf
            Ispis = Ispis + My.Resources.Šank_Skladište & lblSank.Text & vbLf
            Ispis = Ispis + My.Resources.Broj_dokumenta & lblBroj.Text & vbLf
            Ispis = Ispis + My.Resources.Datum1 & Format(Datum, "dd.MM.yyyy HH:mm:ss") & vbLf
            Ispis = Ispis + My.Resources.Djelatnik1 & lblOperater.Text & vbLf
            Ispis = Ispis + My.Resources.Napomena2 & lblNapomena.Text & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                Ispis = Ispis + "="
            Next

            Ispis = Ispis & My.Resources.NAZIV_ARTIKLA_POPISANO_STANJE & vbLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                Ispis = Ispis + "="
            Next
            Ispis = Ispis & vbLf


            Dim NazivArtikla As String = ""
            Dim Odjel As Integer = 0

            ' The first row prints its Odjel heading and a dashed rule. After that, each change of
            ' Odjel between consecutive rows adds a rule, the new heading and another rule.
            For i As Integer = 0 To Table.Rows.Count - 1
                If i = 0 Then
                    TmpTekst = TmpTekst & POS_Sredina(Table.Rows(i).Item("OdjelNaziv"), False, myPrinter.ZnakovaUredu, False, False) & vbLf
                    For b As Integer = 1 To myPrinter.ZnakovaUredu
                        TmpTekst = TmpTekst + "-"
                    Next
                    TmpTekst = TmpTekst + vbLf
                    Odjel = Table.Rows(i).Item("Odjel")
                End If

                If Odjel <> Table.Rows(i).Item("Odjel") Then
                    For b As Integer = 1 To myPrinter.ZnakovaUredu
                        TmpTekst = TmpTekst + "-"
                    Next
                    TmpTekst = TmpTekst + vbLf
                    TmpTekst = TmpTekst & POS_Sredina(Table.Rows(i).Item("OdjelNaziv"), False, myPrinter.ZnakovaUredu, False, False) & vbLf
                    For b As Integer = 1 To myPrinter.ZnakovaUredu
                        TmpTekst = TmpTekst + "-"
                    Next
                    TmpTekst = TmpTekst + vbLf
                    Odjel = Table.Rows(i).Item("Odjel")
                End If

                NazivArtikla = Table.Rows(i).Item("NazivArtikla")
                ' Each item line is the name cut to 30 characters and padded to 30, followed by
                ' Popis formatted as #,##0.000 and right-aligned in the remaining ZnakovaUredu -
                ' 30 characters; with 42 characters per line, the quantity gets 12.
                TmpTekst = TmpTekst & Mid(NazivArtikla, 1, 30).ToString.PadRight(30, " ") & Format(Table.Rows(i).Item("Popis"), "#,##0.000").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbLf
            Next i

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                TmpTekst = TmpTekst + "="
            Next
            TmpTekst = TmpTekst + vbLf

            Ispis = Ispis & TmpTekst
            Ispis = Ispis & vbLf
            Ispis = Ispis & vbLf
            Ispis = Ispis & vbLf
            Ispis = Ispis & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            Ispis = Ispis & POS_Sredina(My.Resources.Potpis, False, myPrinter.ZnakovaUredu, False, False)
            Ispis = Ispis & vbLf
            Ispis = Ispis & vbLf
            Ispis = Ispis & POSIspis(KrajIspisa(), True, "")

            ' Only this call passes False, and it sends the assembled text; its return value is
            ' not used.
            POSIspis(Ispis, False, "")
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' The Windows variant of the receipt uses the same header lines, the same Odjel grouping and
    ''' the same 30-character names, with POSCrtaWIN drawing the rules and POSDesno right-aligning
    ''' the quantities. On an error it shows the message and calls KillDoc on p instead of EndDoc.
    ''' </summary>
    Private Sub IspisPOSInvSankaWIN(ByVal Zakljuceno As Boolean, Table As DataTable, Datum As Date)
        Dim TmpTekst As String = ""
        Dim Ispis As String = ""
        ' This call is outside the Try, so its exceptions reach the Catch in Ispis.
        ZaglavljeFirmeWIN(-1L, False, False)

        Try
            Ispis = Ispis & POS_Sredina(My.Resources._INVENTURA_ŠANKA, False, myPrinter.ZnakovaUredu, False, False)
            Ispis = Ispis & POS_Sredina(IIf(Zakljuceno = True, My.Resources.ZAKLJUČENI_DOKUMENT0, My.Resources.NEZAKLJUČENI_DOKUMENT0), False, myPrinter.ZnakovaUredu, False, False)
            POSCrtaWIN(True)
            Ispis = Ispis + My.Resources.MT0 & lblMT.Text.PadRight(5) & My.Resources._Kasa & lblBrKase.Text & vbLf
            Ispis = Ispis + My.Resources.Šank_Skladište & lblSank.Text & vbLf
            Ispis = Ispis + My.Resources.Broj_dokumenta & lblBroj.Text & vbLf
            Ispis = Ispis + My.Resources.Datum & Format(Datum, "dd.MM.yyyy HH:mm:ss") & vbLf
            Ispis = Ispis + My.Resources.Djelatnik2 & lblOperater.Text & vbLf
            Ispis = Ispis + My.Resources.Napomena1 & lblNapomena.Text & vbLf

            p.Write(Ispis)

            POSCrtaWIN(True)
            p.Write(My.Resources.NAZIV_ARTIKLA)
            POSDesno(My.Resources.POPISANO_STANJE)
            POSCrtaWIN(True)

            Dim NazivArtikla As String = ""
            Dim Odjel As Integer = 0

            ' The same grouping as the raw layout: the first row prints a heading, and each change
            ' of Odjel prints a rule, the new heading and another rule.
            For i As Integer = 0 To Table.Rows.Count - 1
                If i = 0 Then
                    POS_Sredina(Table.Rows(i).Item("OdjelNaziv"), False, myPrinter.ZnakovaUredu, False, False)
                    POSCrtaWIN(False)
                    Odjel = Table.Rows(i).Item("Odjel")
                End If

                If Odjel <> Table.Rows(i).Item("Odjel") Then
                    POSCrtaWIN(False)
                    POS_Sredina(Table.Rows(i).Item("OdjelNaziv"), False, myPrinter.ZnakovaUredu, False, False)
                    POSCrtaWIN(False)
                    Odjel = Table.Rows(i).Item("Odjel")
                End If

                NazivArtikla = Table.Rows(i).Item("NazivArtikla")
                p.Write(Mid(NazivArtikla, 1, 30))
                POSDesno(Format(Table.Rows(i).Item("Popis"), "#,##0.000"))
            Next i

            POSCrtaWIN(True)

            p.Print()
            p.Print()
            p.Print()
            p.Print()
            p.Print()
            POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            POS_Sredina(My.Resources.Potpis, False, 0, False, False)
            p.EndDoc()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            p.KillDoc()
        End Try

    End Sub

    ''' <summary>
    ''' Imports counts from a spreadsheet that must have "ean" and "izmjereno" columns. Each EAN is
    ''' mapped to an IDArtikla, and only articles currently listed in dgv (the Odjel on screen) are
    ''' saved, always as a replacement rather than an addition. Rows whose EAN maps to 0 are
    ''' skipped.
    ''' </summary>
    Private Sub btnUcitajExcel_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUcitajExcel.MouseUp
        Dim mTable As DataTable = Nothing
        Dim IDArtikla As Long = 0
        mTable = ImportFromExcel("")
        If IsNothing(mTable) Then Exit Sub
        Dim Kolicina As String

        If mTable.Columns.Contains("ean") And mTable.Columns.Contains("izmjereno") Then
            For m As Integer = 0 To mTable.Rows.Count - 1
                IDArtikla = DajIDizEAN(mTable.Rows(m).Item("ean"))
                If IDArtikla <> 0 Then
                    For d As Integer = 0 To dgv.Rows.Count - 1
                        If IDArtikla = dgv.Rows(d).Cells("IDArtikla").Value Then
                            Kolicina = ""
                            ' Dots in the measured value are turned into commas before CDec, so it
                            ' parses under a comma-decimal culture. The result is formatted as
                            ' 0.000, and ParseKolicina later turns commas back into dots.
                            Kolicina = Format(0 + CDec(mTable.Rows(m).Item("izmjereno").ToString.Replace(".", ",")), "0.000")
                            ' Each save rebinds dgv to the same Odjel through PrikaziOdjel, so the
                            ' inner loop keeps comparing against that Odjel's rows.
                            SpremiStavku(dgv.Rows(d).Cells("IDArtikla").Value, Kolicina)
                        End If
                    Next
                End If
            Next

            ' The success message is shown whether or not any spreadsheet row matched an article
            ' in the grid.
            Poruka("INVENTURA ŠANKA IZ EXCEL-a USPJEŠNO UČITANA")
        Else
            Poruka("ODABRANI EXCEL NIJE ISPRAVNOG FORMATA !")
        End If
        My.Application.DoEvents()
    End Sub
End Class
