''' <summary>
''' Lets the user choose an active entry from VrsteUplataIsplata (either those with Uplata = 1 or
''' those with Isplata = 1) and then one of up to nine payment-type buttons filled from
''' VrstePlacanja, then shows the Decimal that UplatiIsplati returns. mUplata carries the chosen
''' mode from btnUplata or btnIsplata to the payment buttons and to btnNovaUplataIsplata, and
''' PlacanjePage selects which slice of nine payment rows the buttons show. On load the grid is
''' bound to an empty table, so a mode button must be pressed and a grid row clicked before any
''' payment button reaches UplatiIsplati. FormClosed puts the colours, the mode and the grid back to
''' their starting state.
''' </summary>
Public Class frmUplateIsplate
    Dim MyControlArray As clsCbutton

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyControlArray = New clsCbutton(Me)
    End Sub
    ''' <summary>
    ''' Zero-based page over the VrstePlacanja rows: page p fills the nine buttons from rows p*9 to
    ''' p*9+8. FormClosed does not reset it, so a reopened instance starts on the page it was left
    ''' on.
    ''' </summary>
    Dim PlacanjePage As Integer = 0
    ''' <summary>
    ''' -1 until a mode is chosen, 1 after btnUplata, 0 after btnIsplata, and back to -1 on close.
    ''' The payment buttons test only mUplata = 1, so both -1 and 0 are passed to UplatiIsplati as
    ''' False.
    ''' </summary>
    Dim mUplata As Integer = -1


    ''' <summary>
    ''' Binds the grid to active rows whose MT is 0 or the MT setting and whose Kasa equals the
    ''' BrKase setting, ordered by MT then Broj. The Boolean picks the Uplata = 1 or the Isplata = 1
    ''' filter.
    ''' </summary>
    Sub PrikaziUplateIsplate(ByVal Uplata As Boolean)
        Dim ds As DataTable
        Try
            If Uplata = True Then
                ' Both settings are joined into the SQL text as they are, so an MT setting of 3,5
                ' gives MT in (0,3,5). With no settings stored both default to "0", which gives MT
                ' in (0,0) and Kasa=0.
                ds = SelectResult("Select ID,MT,Opis,ObaveznaIdentifikacija,Loyality,IDLoyalityConn from VrsteUplataIsplata where Aktivno = 1 And MT in (0," & GetSetting(myEXEname, "Param", "MT", "0") & ") and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " And Uplata = 1 order by MT,Broj", False, Nothing)
            Else
                ds = SelectResult("Select ID,MT,Opis,ObaveznaIdentifikacija,Loyality,IDLoyalityConn from VrsteUplataIsplata where Aktivno = 1 And MT in (0," & GetSetting(myEXEname, "Param", "MT", "0") & ") and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " And Isplata = 1 order by MT,Broj", False, Nothing)
            End If
            ' Binding raises DataBindingComplete, which clears the selection, so the user must
            ' pick a row before a payment button will act.
            dgv.DataSource = ds
        Catch ex As Exception
            ' On failure the message is shown and the grid keeps whatever it was bound to before.
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_VRSTA_UPLAT & vbCrLf & vbCrLf & ex.Message, My.Resources.UPLATE_ISPLATE1, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the grid to the same columns with no rows, so the layout stays the same while nothing
    ''' can be selected.
    ''' </summary>
    Private Sub IsprazniGridUplateIsplate()
        Dim ds As DataTable
        Try
            ' The MT = -1 filter is what keeps the table empty, as long as no active row carries
            ' that MT.
            ds = SelectResult("Select ID,MT,Opis,ObaveznaIdentifikacija,Loyality,IDLoyalityConn from VrsteUplataIsplata where Aktivno = 1 And MT = -1", False, Nothing)
            ' Any exception is swallowed, leaving the previous binding in place.
            dgv.DataSource = ds
        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick

        If dgv.RowCount = 0 Then
            Exit Sub
        End If

    End Sub

    Private Sub dgv_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgv.DataBindingComplete
        ' A DataGridView usually selects its first row after binding; clearing it means the
        ' payment buttons' Selected check only passes after the user clicks a row.
        dgv.ClearSelection()
    End Sub


    ''' <summary>
    ''' Scrolls up by nine rows, clamped at the top. For example, a first shown row of 14 becomes 5,
    ''' and 7 becomes 0.
    ''' </summary>
    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        ' With no rows there is nothing to scroll, and setting FirstDisplayedScrollingRowIndex
        ' would fail.
        If dgv.RowCount = 0 Then Exit Sub
        If dgv.FirstDisplayedScrollingRowIndex <= 9 Then
            dgv.FirstDisplayedScrollingRowIndex = 0
        Else
            dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex - 9
        End If
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        If dgv.RowCount = 0 Then Exit Sub
        ' Scrolls only when the target index still exists. With 20 rows, a first row of 9 moves to
        ' 18, but from 12 the target 21 is at least 20, so nothing happens.
        If dgv.FirstDisplayedScrollingRowIndex + 9 >= dgv.Rows.Count Then
            Exit Sub
        End If
        dgv.FirstDisplayedScrollingRowIndex = dgv.FirstDisplayedScrollingRowIndex + 9
    End Sub

    ''' <summary>
    ''' Rebuilds the nine payment buttons for the current PlacanjePage: it hides and clears all of
    ''' them, reloads the payment types, sets btnNext and btnPrev, then shows one button for each
    ''' row on the page.
    ''' </summary>
    Private Sub PostaviPlacanja()
        'sva placanja buton moraju biti nevidljiva
        btnPlac1.Visible = False
        btnPlac1.Text = ""
        btnPlac1.Tag = 0
        btnPlac2.Visible = False
        btnPlac2.Text = ""
        btnPlac2.Tag = 0
        btnPlac3.Visible = False
        btnPlac3.Text = ""
        btnPlac3.Tag = 0
        btnPlac4.Visible = False
        btnPlac4.Text = ""
        btnPlac4.Tag = 0
        btnPlac5.Visible = False
        btnPlac5.Text = ""
        btnPlac5.Tag = 0
        btnPlac6.Visible = False
        btnPlac6.Text = ""
        btnPlac6.Tag = 0
        btnPlac7.Visible = False
        btnPlac7.Text = ""
        btnPlac7.Tag = 0
        btnPlac8.Visible = False
        btnPlac8.Text = ""
        btnPlac8.Tag = 0
        btnPlac9.Visible = False
        btnPlac9.Text = ""
        btnPlac9.Tag = 0
        Dim ds As DataTable

        Try
            ' get dataset di sva plačanja
            ds = SelectResult("select * from VrstePlacanja where Aktivno=1 and Vrsta in (0,1,2) and MultiPlusCard=0", False, Nothing)
            ' No payment types leaves every button hidden and btnNext and btnPrev in their
            ' previous enabled state.
            If ds.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Next is disabled once this page's last slot reaches the last row. With 20 rows, page
            ' 0 checks 8 >= 19 and stays enabled; page 2 checks 26 >= 19 and disables. With
            ' exactly 18 rows, page 1 checks 17 >= 17 and disables, so no empty page follows.
            If (PlacanjePage * 9 + 8 >= ds.Rows.Count - 1) Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If
            If PlacanjePage = 0 Then
                btnPrev.Enabled = False
            Else
                btnPrev.Enabled = True
            End If

            Dim intindex As Integer = 0
            ' The upper bound is the smaller of p*9+8 and the last row index. With 20 rows on page
            ' 2, i runs from 18 to 19, so only btnPlac1 and btnPlac2 are shown. intindex counts
            ' from 0 alongside i, so PlacanjePage*9+intindex always equals i.
            For i As Integer = (PlacanjePage * 9) To IIf(PlacanjePage * 9 + 8 > ds.Rows.Count - 1, ds.Rows.Count - 1, PlacanjePage * 9 + 8)
                Select Case intindex
                    Case 0
                        ' The Tag holds the payment-type ID that the button's MouseUp later passes
                        ' to UplatiIsplati as its first argument.
                        btnPlac1.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac1.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac1.Visible = True
                    Case 1
                        btnPlac2.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac2.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac2.Visible = True
                    Case 2
                        btnPlac3.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac3.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac3.Visible = True
                    Case 3
                        btnPlac4.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac4.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac4.Visible = True
                    Case 4
                        btnPlac5.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac5.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac5.Visible = True
                    Case 5
                        btnPlac6.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac6.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac6.Visible = True
                    Case 6
                        btnPlac7.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac7.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac7.Visible = True
                    Case 7
                        btnPlac8.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac8.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac8.Visible = True
                    Case 8
                        btnPlac9.Tag = ds.Rows(PlacanjePage * 9 + intindex)("ID")
                        btnPlac9.Text = ds.Rows(PlacanjePage * 9 + intindex)("Naziv")
                        btnPlac9.Visible = True
                End Select
                intindex = intindex + 1
            Next
        Catch ex As Exception
            ' Buttons filled before the error stay visible; the rest stay hidden.
            moj_msgbox(ex.Message, My.Resources.POSTAVI_VRSTE_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Returns both mode buttons to the unselected blend that the mode handlers also use, clears
    ''' the mode and hides the new-type button. The grid is emptied so a reused instance opens with
    ''' no mode chosen.
    ''' </summary>
    Private Sub frmUplateIsplate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim ColorBlend1 As New CButtonLib.cBlendItems
        ColorBlend1.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(238, 232, 170)}
        ColorBlend1.iPoint = New Single() {0, 1.0F}

        btnIsplata.ColorFillBlend = ColorBlend1
        btnUplata.ColorFillBlend = ColorBlend1

        mUplata = -1
        btnNovaUplataIsplata.Text = ""
        btnNovaUplataIsplata.Visible = False

        'prikaz p(panel)1
        IsprazniGridUplateIsplate()
    End Sub

    ''' <summary>
    ''' Fills the payment buttons before any mode exists; they still do nothing until the grid holds
    ''' a selected row.
    ''' </summary>
    Private Sub frmUplateIsplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'prikaz p(panel)1
        IsprazniGridUplateIsplate()
        PostaviPlacanja()
        ' The zero is written with a comma as the decimal mark, while later amounts use the
        ' culture-dependent Format output.
        lblIznos.Text = "0,00"
        ' On a fresh form mUplata is -1, so the new-type button stays hidden until a mode handler
        ' decides otherwise.
        If mUplata = -1 Then btnNovaUplataIsplata.Visible = False
    End Sub

    Private Sub btnNext_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNext.ClickButtonArea

    End Sub

    Private Sub btnNext_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNext.MouseUp
        ' No upper check here; the last page is guarded by PostaviPlacanja disabling btnNext, and
        ' a disabled control does not receive mouse input.
        PlacanjePage = PlacanjePage + 1
        PostaviPlacanja()
    End Sub

    Private Sub btnPrev_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrev.ClickButtonArea

    End Sub

    Private Sub btnPrev_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrev.MouseUp
        ' Keeps the page from going below 0 even if this handler runs while already on page 0.
        If PlacanjePage > 0 Then
            PlacanjePage = PlacanjePage - 1
        Else
            PlacanjePage = 0
        End If
        PostaviPlacanja()
    End Sub

    Private Sub btnKraj_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.ClickButtonArea

    End Sub

    Private Sub btnKraj_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.MouseUp
        ' Closing raises FormClosed, which resets the mode, the colours and the grid.
        Close()
    End Sub

    Private Sub btnUplata_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUplata.ClickButtonArea

    End Sub

    Private Sub btnUplata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUplata.MouseUp
        ' Loads the Uplata = 1 entries first, then marks btnUplata with the red blend and
        ' btnIsplata with the default blend also used in FormClosed.
        PrikaziUplateIsplate(True)
        Dim ColorBlendBlue As New CButtonLib.cBlendItems
        Dim ColorBlendRed As New CButtonLib.cBlendItems
        ColorBlendBlue.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(238, 232, 170)}
        ColorBlendBlue.iPoint = New Single() {0, 1.0F}
        ColorBlendRed.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(255, 0, 0)}
        ColorBlendRed.iPoint = New Single() {0, 1.0F}
        btnUplata.ColorFillBlend = ColorBlendRed
        btnIsplata.ColorFillBlend = ColorBlendBlue

        ' From here on the payment buttons pass True as the mode to UplatiIsplati and ask for the
        ' Uplata type in their prompt.
        mUplata = 1

        ' The new-type button appears only when mNovaUplataIsplata is True; its caption matches
        ' the current mode.
        If mNovaUplataIsplata = True Then
            btnNovaUplataIsplata.Text = My.Resources.NOVA_VRSTA_UPLATNICE
            btnNovaUplataIsplata.Visible = True
        Else
            btnNovaUplataIsplata.Visible = False
        End If
    End Sub

    Private Sub btnIsplata_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIsplata.ClickButtonArea

    End Sub

    Private Sub btnIsplata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIsplata.MouseUp
        ' Mirror of btnUplata_MouseUp: loads the Isplata = 1 entries, colours btnIsplata red, and
        ' sets mUplata to 0 so the payment buttons pass False.
        PrikaziUplateIsplate(False)
        Dim ColorBlendBlue As New CButtonLib.cBlendItems
        Dim ColorBlendRed As New CButtonLib.cBlendItems
        ColorBlendBlue.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(238, 232, 170)}
        ColorBlendBlue.iPoint = New Single() {0, 1.0F}
        ColorBlendRed.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(255, 0, 0)}
        ColorBlendRed.iPoint = New Single() {0, 1.0F}
        btnIsplata.ColorFillBlend = ColorBlendRed
        btnUplata.ColorFillBlend = ColorBlendBlue

        mUplata = 0

        ' Same rule as for Uplata, with the Isplata caption.
        If mNovaUplataIsplata = True Then
            btnNovaUplataIsplata.Text = My.Resources.NOVA_VRSTA_ISPLATNICE
            btnNovaUplataIsplata.Visible = True
        Else
            btnNovaUplataIsplata.Visible = False
        End If
    End Sub

    Private Sub btnUP_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea

    End Sub

    Private Sub dgv_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    Private Sub btnNovaUplataIsplata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNovaUplataIsplata.MouseUp
        ' Passes True only when mUplata is 1 and False otherwise, including -1. The dialog is
        ' modal, and the grid is not reloaded when it closes.
        Dim NovaVrstaUplate As New frmNovaUplataIsplata(IIf(mUplata = 1, True, False))
        NovaVrstaUplate.ShowDialog()
    End Sub

    Private Sub btnPlac1_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac1.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Each payment button runs the same steps: it needs a grid row and a selected row, then calls
    ''' UplatiIsplati with its own Tag, the mode, the selected row's ID, False and 0L, and shows the
    ''' returned amount.
    ''' </summary>
    Private Sub btnPlac1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac1.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        ' Any selected row counts; the loop stops at the first one found.
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            ' The prompt appends the Uplata or Isplata wording depending on whether mUplata is 1.
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' SelectedRows(0) is non-empty here because the loop above found a selected row; its ID
        ' column comes from the VrsteUplataIsplata query.
        Iznos = UplatiIsplati(btnPlac1.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        ' Format follows the current culture: 1234.5 gives "1,234.50" where the decimal mark is a
        ' dot, and "1.234,50" where it is a comma.
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac2_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac2.ClickButtonArea

    End Sub

    Private Sub btnPlac2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac2.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE0, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Same call as btnPlac1 but with this button's Tag, which holds the second payment type on
        ' the current page.
        Iznos = UplatiIsplati(btnPlac2.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac3_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac3.ClickButtonArea

    End Sub

    Private Sub btnPlac3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac3.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Uses the Tag of the third button on the page, for example row 12 of VrstePlacanja on
        ' page 1.
        Iznos = UplatiIsplati(btnPlac3.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac4_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac4.ClickButtonArea

    End Sub

    Private Sub btnPlac4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac4.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Uses the fourth slot's Tag; with fewer than four rows on a page this button is hidden
        ' and never reaches here.
        Iznos = UplatiIsplati(btnPlac4.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac5_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac5.ClickButtonArea

    End Sub

    Private Sub btnPlac5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac5.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Fifth slot; same selection check and call as the other payment buttons.
        Iznos = UplatiIsplati(btnPlac5.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac6_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac6.ClickButtonArea

    End Sub

    Private Sub btnPlac6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac6.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Sixth slot; the amount shown is only whatever UplatiIsplati returns for this call.
        Iznos = UplatiIsplati(btnPlac6.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac7_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac7.ClickButtonArea

    End Sub

    Private Sub btnPlac7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac7.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Seventh slot; mode is True only when mUplata is 1.
        Iznos = UplatiIsplati(btnPlac7.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac8_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac8.ClickButtonArea

    End Sub

    Private Sub btnPlac8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac8.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Eighth slot; Tag was set by PostaviPlacanja from row PlacanjePage*9+7.
        Iznos = UplatiIsplati(btnPlac8.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPlac9_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac9.ClickButtonArea

    End Sub

    Private Sub btnPlac9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlac9.MouseUp
        Dim i As Integer
        Dim RedOdabran As Boolean
        Dim Iznos As Decimal
        If dgv.RowCount = 0 Then Exit Sub
        For i = 0 To dgv.RowCount - 1
            If dgv.Rows(i).Selected = True Then
                RedOdabran = True
                Exit For
            End If
        Next
        If RedOdabran = False Then
            Poruka(My.Resources.ODABERITE & IIf(mUplata = 1, My.Resources.VRSTU_UPLATE, My.Resources.VRSTU_ISPLATE))
            My.Application.DoEvents()
            Exit Sub
        End If
        ' Ninth slot, from row PlacanjePage*9+8, the last row a page can show.
        Iznos = UplatiIsplati(btnPlac9.Tag, IIf(mUplata = 1, True, False), dgv.SelectedRows(0).Cells("ID").Value, False, 0L)
        lblIznos.Text = Format(Iznos, "#,##0.00")
    End Sub

    Private Sub btnPregled_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPregled.ClickButtonArea

    End Sub

    Private Sub btnPregled_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPregled.MouseUp
        ' Called on the type name, so Visual Basic uses that form's default instance and shows it
        ' modally.
        frmPregledUplataIsplata.ShowDialog()
    End Sub

End Class
