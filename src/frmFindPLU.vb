''' <summary>
''' Shows a modal list of active articles from the database and returns the ID of the one picked, or
''' 0. A caller enters through FindPLU or FindPLUUGO. Each stores the Vrsta filter, the search text
''' and an optional price clause in form fields, fills the grid once, then blocks in ShowDialog.
''' While the dialog is open, the TextChanged handlers re-query using those same fields, and Grid or
''' GridUGO sets up the columns. Closing handlers only set mbCancel and call Close. After ShowDialog
''' returns, the entry function reads the selected grid row, so the selection must still be there
''' after the form closes.
''' </summary>
Public Class frmFindPLU
    ''' <summary>
    ''' True means the caller gets 0. Entry functions set it to True before ShowDialog, so closing
    ''' by the title bar counts as cancel. Only Return, a grid double-click and btnOdaberi set it to
    ''' False.
    ''' </summary>
    Dim mbCancel As Boolean

    ''' <summary>
    ''' OR-list of Vrsta conditions, for example "Vrsta=3 OR VRSTA=5" when VrstaArtikla is 3 and
    ''' Vrsta1 is 5. Queries splice it inside parentheses so the OR stays grouped and does not
    ''' escape the Aktivan=1 AND chain.
    ''' </summary>
    Dim gFilt As String
    ''' <summary>
    ''' Set only by FindPLUUGO. The value 999 makes ugo_prikaz leave gFilt out of its query.
    ''' </summary>
    Dim gVrstaArtikla As Integer
    Dim gVrsta As Integer
    ''' <summary>
    ''' Search text read by ugo_prikaz, which does not look at txtInput itself.
    ''' </summary>
    Dim gPattern As String
    ''' <summary>
    ''' Either empty or a clause starting with " and ", so it can be appended straight after the
    ''' other WHERE conditions.
    ''' </summary>
    Dim gfilt_s_cijenom As String

    ''' <summary>
    ''' Doubles every single quote so the text stays inside a quoted SQL literal, for example a'b
    ''' becomes a''b.
    ''' </summary>
    Private Function SqlTekst(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    ''' <summary>
    ''' The GotFocus and LostFocus pairs of all three search boxes paint the active box yellow and
    ''' restore white when focus leaves.
    ''' </summary>
    Private Sub txtInput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.GotFocus
        txtInput.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Up or Down hands focus to the grid so the arrows move through results. SuppressKeyPress
    ''' keeps the text box from also acting on the key.
    ''' </summary>
    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            e.SuppressKeyPress = True
            Artikli1DataGridView.Select()
        End If
    End Sub


    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        txtInput.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' txtInputEAN is visible only in FindPLU mode, so its visibility picks the query family. The
    ''' MPCIzKalkNula setting then decides whether a price column from KalkulacijeS is added.
    ''' </summary>
    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged

If GetSetting(myEXEname, "Param", "MPCIzKalkNula", "0") = "0" Then
   If txtInputEAN.Visible = True Then

            ' SortNazivArtikla "0" means a contains match; anything else means a prefix match. For
            ' text "ab", '%ab%' also finds "Tabla", while 'ab%' finds only names or codes that
            ' begin with ab.
            If GetSetting(myEXEname, "Param", "SortNazivArtikla", "0") = "0" Then
                ' GlavniEAN=1 sits in the left join's ON clause, so articles with no main EAN
                ' still appear and show '-'.
                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and (Artikli.Naziv like '%" & SqlTekst(txtInput.Text) & "%' or Artikli.Sifra like '%" & SqlTekst(txtInput.Text) & "%')  and ( " & gFilt & " )  ORDER BY Artikli.Naziv ", False, Nothing)
            Else
                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv, isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and (Artikli.Naziv like '" & SqlTekst(txtInput.Text) & "%' or Artikli.Sifra like '" & SqlTekst(txtInput.Text) & "%') and ( " & gFilt & " )  ORDER BY Artikli.Naziv ", False, Nothing)
            End If

            Grid()
        Else
            ' ugo_prikaz reads only gPattern, so the new text has to be copied in before the call.
            gPattern = txtInput.Text
            ugo_prikaz()
            GridUGO()
        End If
Else
        If txtInputEAN.Visible = True Then

            If GetSetting(myEXEname, "Param", "SortNazivArtikla", "0") = "0" Then
                ' In the price variant only Naziv is searched, not Sifra. Rows are limited to
                ' KalkulacijeS entries whose ID appears in KalkulacijeG for the MT setting with
                ' broj=0. The MT setting is concatenated unquoted, so it must hold numeric text.
                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN,KalkulacijeS.MPC from Artikli left join ean  on Artikli.ID=EAN.IDArtikla inner join KalkulacijeS on KalkulacijeS.IDArtikla = Artikli.ID and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '%" & SqlTekst(txtInput.Text) & "%' and ( " & gFilt & " )  AND dbo.KalkulacijeS.ID IN (SELECT ID FROM dbo.KalkulacijeG WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND broj=0) ORDER BY Artikli.Naziv ", False, Nothing)
            Else
                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN,KalkulacijeS.MPC from Artikli left join ean  on Artikli.ID=EAN.IDArtikla inner join KalkulacijeS on KalkulacijeS.IDArtikla = Artikli.ID and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '" & SqlTekst(txtInput.Text) & "%' and ( " & gFilt & " )  AND dbo.KalkulacijeS.ID IN (SELECT ID FROM dbo.KalkulacijeG WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND broj=0) ORDER BY Artikli.Naziv ", False, Nothing)
            End If

            Grid()
        Else
            gPattern = txtInput.Text
            ugo_prikaz()
            GridUGO()
        End If

    End If
    End Sub

    ''' <summary>
    ''' Picks one of four queries. read_opt(1, 218, False) equal to "0" gives three columns plus the
    ''' optional gfilt_s_cijenom clause. Any other value inner-joins cjenik for myMT and myKasa and
    ''' adds mpc1. That join already keeps only articles with a cjenik row for that pair. A
    ''' gVrstaArtikla of 999 drops gFilt. GridUGO must run afterwards because the column count
    ''' differs between variants.
    ''' </summary>
    Public Sub ugo_prikaz()
        If read_opt(1, 218, False) = "0" Then
            If gVrstaArtikla <> 999 Then

                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv from Artikli where Artikli.Aktivan=1 and (Artikli.Naziv like '%" & SqlTekst(gPattern) & "%' or Artikli.Sifra like '%" & SqlTekst(gPattern) & "%') and ( " & gFilt & " ) " & gfilt_s_cijenom & " ORDER BY Artikli.Naziv ", False, Nothing)

            Else


                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv from Artikli where Artikli.Aktivan=1 and (Artikli.Naziv like '%" & SqlTekst(gPattern) & "%' or Artikli.Sifra like '%" & SqlTekst(gPattern) & "%') " & gfilt_s_cijenom & " ORDER BY Artikli.Naziv ", False, Nothing)
            End If
        Else
            If gVrstaArtikla <> 999 Then

                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv, cjenik.mpc1 from Artikli inner join cjenik  on artikli.id=cjenik.idartikla  where Artikli.Aktivan=1 and (Artikli.Naziv like '%" & SqlTekst(gPattern) & "%' or Artikli.Sifra like '%" & SqlTekst(gPattern) & "%') and ( " & gFilt & " )  and cjenik.mt=" & myMT & " and cjenik.kasa=" & myKasa & " ORDER BY Artikli.Naziv ", False, Nothing)

            Else


                Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv, cjenik.mpc1 from Artikli inner join cjenik  on artikli.id=cjenik.idartikla  where Artikli.Aktivan=1 and (Artikli.Naziv like '%" & SqlTekst(gPattern) & "%' or Artikli.Sifra like '%" & SqlTekst(gPattern) & "%')  and cjenik.mt=" & myMT & " and cjenik.kasa=" & myKasa & " ORDER BY Artikli.Naziv ", False, Nothing)
            End If


        End If
    End Sub

    Private Sub Artikli1DataGridView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Artikli1DataGridView.DoubleClick
        mbCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets typing continue while the grid has focus. Each change to txtInput.Text raises
    ''' TextChanged and re-runs the search.
    ''' </summary>
    Private Sub Artikli1DataGridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Artikli1DataGridView.KeyDown
        If e.KeyCode = Keys.Back Then
            ' A non-zero length counts as True, so an empty box is skipped instead of calling Mid
            ' with length -1. For example, "abc" becomes "ab".
            If Len(txtInput.Text) Then
                txtInput.Text = Mid(txtInput.Text, 1, Len(txtInput.Text) - 1)
            End If
        ElseIf e.KeyCode = Keys.OemSemicolon Then
            ' These OEM keys append Č, Š, Đ, Ž and Ć respectively. Other keys pressed in the grid
            ' do not reach txtInput.
            txtInput.Text = txtInput.Text + "Č"
        ElseIf e.KeyCode = Keys.OemOpenBrackets Then
            txtInput.Text = txtInput.Text + "Š"
        ElseIf e.KeyCode = Keys.OemCloseBrackets Then
            txtInput.Text = txtInput.Text + "Đ"
        ElseIf e.KeyCode = Keys.OemPipe Then
            txtInput.Text = txtInput.Text + "Ž"
        ElseIf e.KeyCode = Keys.OemQuotes Then
            txtInput.Text = txtInput.Text + "Ć"
        End If


    End Sub

    ''' <summary>
    ''' Return accepts and Escape cancels. F5, F6 and F7 jump to the name, EAN and Sifra boxes.
    ''' </summary>
    Private Sub frmFindPLU_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()

        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            mbCancel = True
            Me.Close()

        ElseIf e.KeyCode = Keys.F5 Then
            e.SuppressKeyPress = True
            txtInput.Select()
        ElseIf e.KeyCode = Keys.F6 Then
            e.SuppressKeyPress = True
            txtInputEAN.Select()
        ElseIf e.KeyCode = Keys.F7 Then
            e.SuppressKeyPress = True
            txtInputSifra.Select()
        End If


    End Sub

    Private Sub btnOdaberi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the picked ID, or 0 on cancel, an empty grid (Exit Function leaves the default 0) or
    ''' any error while reading the selection. The initial query has eight variants: MPCIzKalkNula
    ''' by SortNazivArtikla by whether VrstaArtikla was given. Unlike the TextChanged queries, it
    ''' searches only Naziv.
    ''' </summary>
    Public Function FindPLU(Optional ByVal VrstaArtikla As Integer = 999, Optional ByVal Vrsta1 As Integer = 999, Optional ByVal Vrsta2 As Integer = 999, Optional ByVal Pattern As String = "", Optional ByVal Vrsta3 As Integer = 999) As Long

        Dim e As Exception

        ' gFilt always starts with VrstaArtikla, even when it is 999. The initial query below
        ' leaves gFilt out in that case, but the txtInput TextChanged queries always include it.
        ' For example, 999 with Vrsta1 5 gives "Vrsta=999 OR VRSTA=5".
        gFilt = "Vrsta=" & VrstaArtikla
        If Vrsta1 <> 999 Then
            gFilt = gFilt & " OR VRSTA=" & Vrsta1
        End If
        If Vrsta2 <> 999 Then
            gFilt = gFilt & " OR VRSTA=" & Vrsta2
        End If
        If Vrsta3 <> 999 Then
            gFilt = gFilt & " OR VRSTA=" & Vrsta3
        End If

        ' If the text differs, this assignment raises TextChanged, which runs its own query. The
        ' explicit query further down replaces that data source before the dialog opens.
        txtInput.Text = Pattern
        gPattern = Pattern

        ' These are switched back on because FindPLUUGO hides them, and txtInputEAN's visibility
        ' is what steers txtInput_TextChanged.
        Me.lblPretragaNaziv.Visible = True
        Me.txtInput.Visible = True
        Me.lblPretragaEAN.Visible = True
        Me.txtInputEAN.Visible = True
        Me.lblPretragaSifra.Visible = True
        Me.txtInputSifra.Visible = True


        If GetSetting(myEXEname, "Param", "MPCIzKalkNula", "0") = "0" Then
            If GetSetting(myEXEname, "Param", "SortNazivArtikla", "0") = "0" Then
                If VrstaArtikla <> 999 Then
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '%" & SqlTekst(gPattern) & "%' and ( " & gFilt & " )  ORDER BY Artikli.Naziv ", False, Nothing)
                Else
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '%" & SqlTekst(gPattern) & "%'  ORDER BY Artikli.Naziv ", False, Nothing)
                End If
            Else
                If VrstaArtikla <> 999 Then
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '" & SqlTekst(gPattern) & "%' and ( " & gFilt & " )  ORDER BY Artikli.Naziv ", False, Nothing)
                Else
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '" & SqlTekst(gPattern) & "%'  ORDER BY Artikli.Naziv ", False, Nothing)
                End If
            End If
        Else

            If GetSetting(myEXEname, "Param", "SortNazivArtikla", "0") = "0" Then
                If VrstaArtikla <> 999 Then
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN,KalkulacijeS.MPC from Artikli left join ean  on Artikli.ID=EAN.IDArtikla inner join KalkulacijeS on KalkulacijeS.IDArtikla = Artikli.ID and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '%" & SqlTekst(gPattern) & "%' and ( " & gFilt & " )  AND dbo.KalkulacijeS.ID IN (SELECT ID FROM dbo.KalkulacijeG WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND broj=0) ORDER BY Artikli.Naziv ", False, Nothing)
                Else
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN,KalkulacijeS.MPC from Artikli left join ean  on Artikli.ID=EAN.IDArtikla inner join KalkulacijeS on KalkulacijeS.IDArtikla = Artikli.ID and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '%" & SqlTekst(gPattern) & "%'  AND dbo.KalkulacijeS.ID IN (SELECT ID FROM dbo.KalkulacijeG WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND broj=0) ORDER BY Artikli.Naziv ", False, Nothing)
                End If
            Else
                If VrstaArtikla <> 999 Then
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN,KalkulacijeS.MPC from Artikli left join ean  on Artikli.ID=EAN.IDArtikla inner join KalkulacijeS on KalkulacijeS.IDArtikla = Artikli.ID and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '" & SqlTekst(gPattern) & "%' and ( " & gFilt & " )  AND dbo.KalkulacijeS.ID IN (SELECT ID FROM dbo.KalkulacijeG WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND broj=0) ORDER BY Artikli.Naziv ", False, Nothing)
                Else
                    Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN,KalkulacijeS.MPC from Artikli left join ean  on Artikli.ID=EAN.IDArtikla inner join KalkulacijeS on KalkulacijeS.IDArtikla = Artikli.ID and EAN.GlavniEAN=1 where Artikli.Aktivan=1 and Artikli.Naziv like '" & SqlTekst(gPattern) & "%'  AND dbo.KalkulacijeS.ID IN (SELECT ID FROM dbo.KalkulacijeG WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND broj=0) ORDER BY Artikli.Naziv ", False, Nothing)
                End If
            End If

        End If

        ' Sets up columns for the initial result; Grid does nothing when no rows came back.
        Grid()

        mbCancel = True
        Try
            ' Blocks until one of the closing handlers runs. An exception here is treated as a
            ' cancel.
            Me.ShowDialog()

        Catch e
            mbCancel = True
        End Try

        Try
            If Not mbCancel Then
                ' PretrazivanjePoIdentGrupe "0" returns the row's ID. Otherwise a row with an
                ' empty Sifra still returns its ID, and a non-empty Sifra, the ID and the
                ' IdentGrupe setting go to frmFindIdent.FindIdent, whose result is returned.
                If GetSetting(myEXEname, "Param", "PretrazivanjePoIdentGrupe", "0") = "0" Then
                    If Artikli1DataGridView.Rows.Count = 0 Then
                             Exit Function
                    End If
                    ' If no row is selected, SelectedRows(0) throws, and the Catch below turns
                    ' that into 0. The cell value is converted implicitly to Long.
                    FindPLU = Artikli1DataGridView.SelectedRows(0).Cells("ID").Value
                Else
                    If Artikli1DataGridView.SelectedRows(0).Cells("Sifra").Value = "" Then
                        FindPLU = Artikli1DataGridView.SelectedRows(0).Cells("ID").Value
                    Else
                        FindPLU = frmFindIdent.FindIdent(GetSetting(myEXEname, "Param", "IdentGrupe", "0"), Artikli1DataGridView.SelectedRows(0).Cells("Sifra").Value, Artikli1DataGridView.SelectedRows(0).Cells("ID").Value)
                    End If
                End If
            Else
                FindPLU = 0
            End If
        Catch e
            FindPLU = 0
        End Try
        Close()



    End Function

    ''' <summary>
    ''' Same contract as FindPLU: returns 0 on cancel, an empty grid or an error. It hides the EAN
    ''' and Sifra boxes, which switches txtInput_TextChanged to the ugo_prikaz path. It has no
    ''' ident-group step.
    ''' </summary>
    Public Function FindPLUUGO(Optional ByVal VrstaArtikla As Integer = 999, Optional ByVal Vrsta1 As Integer = 999, Optional ByVal Vrsta2 As Integer = 999, Optional ByVal Pattern As String = "", Optional ByVal Vrsta3 As Integer = 999, Optional ByVal samo_s_cijenom As Boolean = False) As Long

        Dim e As Exception

        gFilt = "Vrsta=" & VrstaArtikla
        If Vrsta1 <> 999 Then
            gFilt = gFilt & " OR VRSTA=" & Vrsta1
        End If
        If Vrsta2 <> 999 Then
            gFilt = gFilt & " OR VRSTA=" & Vrsta2
        End If
        If Vrsta3 <> 999 Then
            gFilt = gFilt & " OR VRSTA=" & Vrsta3
        End If

        ' Stored for ugo_prikaz, where 999 means no Vrsta filter.
        gVrstaArtikla = VrstaArtikla
        txtInput.Text = Pattern
        gPattern = Pattern
        ' With myMT 2 and myKasa 1, this gives " and id in (select Idartikla from Cjenik where
        ' mt=2 and kasa=1) ". The else branch resets it so a value stored on this instance by an
        ' earlier call is not reused.
        If samo_s_cijenom = True Then
            gfilt_s_cijenom = " and id in (select Idartikla from Cjenik where mt=" & myMT & " and kasa=" & myKasa & ") "
        Else
                gfilt_s_cijenom = ""
        End If
        Me.lblPretragaEAN.Visible = False
        Me.txtInputEAN.Visible = False
        Me.lblPretragaSifra.Visible = False
        Me.txtInputSifra.Visible = False
        Me.lblZaliha.Visible = False
        Me.nudZalihaArtikla.Visible = False
        Me.btnABC.Visible = False
            ' ugo_prikaz fills the grid, and GridUGO then sizes the columns it produced.
            ugo_prikaz()
            GridUGO()


        mbCancel = True
        Try
            Me.ShowDialog()

        Catch e
            mbCancel = True
        End Try

        Try
            If Not mbCancel Then
                If Artikli1DataGridView.Rows.Count = 0 Then
                    Exit Function
                End If
                FindPLUUGO = Artikli1DataGridView.SelectedRows(0).Cells("ID").Value
            Else
                FindPLUUGO = 0
            End If
        Catch e
            FindPLUUGO = 0
        End Try

    End Function

    ''' <summary>
    ''' Hides ID and returns early when there are no rows. With the price column, widths are
    ''' 100+610+200 = 910. Without it, the single 910 goes to column 1. Column 3 exists only in the
    ''' price variant, so the read_opt test must match the one in ugo_prikaz.
    ''' </summary>
    Public Sub GridUGO()
        If Artikli1DataGridView.RowCount = 0 Then
            Exit Sub
        End If
        Artikli1DataGridView.Columns.Item(0).Visible = False
        If read_opt(1, 218, False) = "1" Then
            Artikli1DataGridView.Columns.Item(1).Width = 100
            Artikli1DataGridView.Columns.Item(2).Width = 610
            Artikli1DataGridView.Columns.Item(3).Width = 200
            Artikli1DataGridView.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Else
            Artikli1DataGridView.Columns.Item(1).Width = 910
        End If
        Artikli1DataGridView.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Artikli1DataGridView.Columns.Item(2).HeaderText = My.Resources.Naziv_artikla0

    End Sub

    ''' <summary>
    ''' Both branches hide ID and sum to the same width: 250+350+310 = 910, or 250+350+190+120 = 910
    ''' with the price column. Returns early when there are no rows.
    ''' </summary>
    Public Sub Grid()
        If Artikli1DataGridView.RowCount = 0 Then
            Exit Sub
        End If
        If GetSetting(myEXEname, "Param", "MPCIzKalkNula", "0") = "0" Then

            Artikli1DataGridView.Columns.Item(0).Visible = False


            Artikli1DataGridView.Columns.Item(1).Width = 250
            Artikli1DataGridView.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Artikli1DataGridView.Columns.Item(2).Width = 350
            Artikli1DataGridView.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Artikli1DataGridView.Columns.Item(3).Width = 310
            Artikli1DataGridView.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Artikli1DataGridView.Columns.Item(1).HeaderText = My.Resources.Šifra_artikla
            Artikli1DataGridView.Columns.Item(2).HeaderText = My.Resources.Naziv_artikla0
            Artikli1DataGridView.Columns.Item(3).HeaderText = My.Resources.EAN_Barcode0

        Else

            Artikli1DataGridView.Columns.Item(0).Visible = False


            Artikli1DataGridView.Columns.Item(1).Width = 250
            Artikli1DataGridView.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Artikli1DataGridView.Columns.Item(2).Width = 350
            Artikli1DataGridView.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Artikli1DataGridView.Columns.Item(3).Width = 190
            Artikli1DataGridView.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The EAN and Sifra searches return four columns even when MPCIzKalkNula is set, so
            ' column 4 is touched only if it exists.
            If Artikli1DataGridView.Columns.Count > 4 Then
                Artikli1DataGridView.Columns.Item(4).Width = 120
                Artikli1DataGridView.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            Artikli1DataGridView.Columns.Item(1).HeaderText = My.Resources.Šifra_artikla
            Artikli1DataGridView.Columns.Item(2).HeaderText = My.Resources.Naziv_artikla0
            Artikli1DataGridView.Columns.Item(3).HeaderText = My.Resources.EAN_Barcode0

        End If

    End Sub

    ''' <summary>
    ''' The string returned by frmTipkovnica.ABC replaces txtInput.Text, which raises TextChanged
    ''' and re-runs the search.
    ''' </summary>
    Private Sub btnABC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnABC.Click
        txtInput.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    ''' <summary>
    ''' NacinRada "1" applies a dark palette. The recolouring loop reaches labels, buttons and check
    ''' boxes placed directly on the form and one level inside group boxes, through late-bound
    ''' forecolor. Controls nested deeper or of other types keep their colours.
    ''' </summary>
    Private Sub frmFindPLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "1" Then
            Me.BackColor = Color.FromArgb(64, 0, 0)

            For Each oControl As Object In Me.Controls
                If TypeOf oControl Is Label Or TypeOf oControl Is Button Or TypeOf oControl Is CheckBox Then
                    oControl.forecolor = Color.FromArgb(255, 255, 192)

                ElseIf TypeOf oControl Is GroupBox Then
                    For Each oGroupControl As Object In oControl.controls
                        oGroupControl.forecolor = Color.FromArgb(255, 255, 192)
                    Next
                End If

            Next

            btnOdustani.BackColor = Color.FromArgb(64, 0, 0)
            btnOdaberi.BackColor = Color.FromArgb(64, 0, 0)
            btnUp.BackColor = Color.FromArgb(64, 0, 0)
            btnDown.BackColor = Color.FromArgb(64, 0, 0)
            Artikli1DataGridView.BackgroundColor = Color.FromArgb(64, 0, 0)
            Artikli1DataGridView.DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 192)
            Artikli1DataGridView.DefaultCellStyle.BackColor = Color.FromArgb(64, 0, 0)
            Artikli1DataGridView.DefaultCellStyle.SelectionForeColor = Color.FromArgb(64, 0, 0)
            Artikli1DataGridView.DefaultCellStyle.SelectionBackColor = Color.FromArgb(255, 255, 192)

        End If
    End Sub

    Private Sub Artikli1DataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Artikli1DataGridView.CellContentClick
    End Sub

    ''' <summary>
    ''' Shows the stock of the selected article for frmKasa.nudMT.Value as of today at 23:59:59. The
    ''' value is reset to 0 first, so if the lookup throws, the box shows 0 rather than the previous
    ''' article's stock. Failures are swallowed, such as no selected row or a value outside the
    ''' control's Minimum and Maximum.
    ''' </summary>
    Private Sub Artikli1DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Artikli1DataGridView.SelectionChanged

        Try


            If GetSetting(myEXEname, "Param", "PrikaziZalihuArtikla", "1") = "1" Then
                nudZalihaArtikla.Value = 0
                nudZalihaArtikla.Value = ZalihaArtikla(frmKasa.nudMT.Value, Format(Date.Now, "yyyy-MM-dd 23:59:59"), Artikli1DataGridView.SelectedRows(0).Cells("ID").Value)

            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub txtInputEAN_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtInputEAN.GotFocus
        txtInputEAN.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Moves focus to the grid on Up or Down. The key itself is not suppressed here.
    ''' </summary>
    Private Sub txtInputEAN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtInputEAN.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then

            Artikli1DataGridView.Select()
        End If
    End Sub

    Private Sub txtInputEAN_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtInputEAN.LostFocus
        txtInputEAN.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Contains match on any EAN, not only the main one. It ignores gFilt and MPCIzKalkNula. An
    ''' article with several matching EANs appears once per match, and articles with no EAN never
    ''' match.
    ''' </summary>
    Private Sub txtInputEAN_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtInputEAN.TextChanged
        Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla where Artikli.Aktivan=1 and EAN.EAN like '%" & SqlTekst(txtInputEAN.Text) & "%'  ORDER BY Artikli.Naziv ", False, Nothing)
        Grid()
    End Sub

    Private Sub txtInputSifra_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtInputSifra.GotFocus
        txtInputSifra.BackColor = Color.Yellow
    End Sub

    Private Sub txtInputSifra_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtInputSifra.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Artikli1DataGridView.Select()
        End If
    End Sub

    Private Sub txtInputSifra_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtInputSifra.LostFocus
        txtInputSifra.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Contains match on Sifra, ignoring gFilt. The left join covers all EANs, so an article with
    ''' several EANs appears once per EAN.
    ''' </summary>
    Private Sub txtInputSifra_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtInputSifra.TextChanged
        Artikli1DataGridView.DataSource = SelectResult(" Select Artikli.ID,Artikli.Sifra,Artikli.Naziv,isnull(EAN.EAN,'-') as EAN from Artikli left join ean  on Artikli.ID=EAN.IDArtikla where Artikli.Aktivan=1 and Artikli.Sifra like '%" & SqlTekst(txtInputSifra.Text) & "%'  ORDER BY Artikli.Naziv ", False, Nothing)
        Grid()
    End Sub

    Private Sub lblPretragaNaziv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblPretragaNaziv.Click
        txtInput.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub lblPretragaEAN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblPretragaEAN.Click
        ' The text returned by frmKolicina.Num fills the box and raises its TextChanged search;
        ' the Sifra label below calls it with the same arguments.
        Me.txtInputEAN.Text = frmKolicina.Num(False, "EAN", False, 0D, False, True, False, -1L, -1D, False)
    End Sub

    Private Sub lblPretragaSifra_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblPretragaSifra.Click
        Me.txtInputSifra.Text = frmKolicina.Num(False, "EAN", False, 0D, False, True, False, -1L, -1D, False)
    End Sub

    ''' <summary>
    ''' Scrolls up by 17 rows and stops at the top. A top row of 40 becomes 23, and 10 becomes 0.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
        If Artikli1DataGridView.RowCount = 0 Then Exit Sub


        If Artikli1DataGridView.FirstDisplayedScrollingRowIndex <= 17 Then
            Artikli1DataGridView.FirstDisplayedScrollingRowIndex = 0
        Else
            Artikli1DataGridView.FirstDisplayedScrollingRowIndex = Artikli1DataGridView.FirstDisplayedScrollingRowIndex - 17
        End If

    End Sub

    ''' <summary>
    ''' Scrolls down by 17 only when the new top row still exists. With 100 rows, a top row of 82
    ''' moves to 99, while 83 stays put because 100 is not below the row count.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDown.Click
        If Artikli1DataGridView.RowCount = 0 Then Exit Sub
        If Artikli1DataGridView.FirstDisplayedScrollingRowIndex + 17 >= Artikli1DataGridView.Rows.Count Then

            Exit Sub
        End If
        Artikli1DataGridView.FirstDisplayedScrollingRowIndex = Artikli1DataGridView.FirstDisplayedScrollingRowIndex + 17

    End Sub

    ''' <summary>
    ''' The stock widgets are hidden only when PrikaziZalihuArtikla is "0". The same setting,
    ''' defaulting to "1", gates the stock lookup in SelectionChanged, so showing and computing stay
    ''' in step.
    ''' </summary>
    Private Sub frmFindPLU_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        If GetSetting(myEXEname, "Param", "PrikaziZalihuArtikla", "1") = "0" Then
            Me.lblZaliha.Visible = False
            Me.nudZalihaArtikla.Visible = False
        Else
            Me.lblZaliha.Visible = True
            Me.nudZalihaArtikla.Visible = True
        End If


    End Sub
End Class
