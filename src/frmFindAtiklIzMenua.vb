''' <summary>
''' Lets the user pick articles from one menu. FindMenu loads the menu's items, sorted by Grupa,
''' into dgvMenu, shades the groups in alternating colours, marks every group-0 row as chosen, and
''' then waits on ShowDialog. Clicking a row switches its choice on or off within the group's Max.
''' The choice is kept in Odabir_Num (1 chosen, 0 not), and an icon in Odabir shows it. The choose
''' button closes the form only when every nonzero group has reached its Min; the cancel button
''' closes it at once. Both buttons set mbCancel, which FindMenu reads to decide between returning a
''' table of the chosen rows and Nothing.
''' </summary>
Public Class frmFindAtiklIzMenua
    ''' <summary>
    ''' Set to False by the choose button and to True by the cancel button; FindMenu reads it after
    ''' ShowDialog returns.
    ''' </summary>
    Dim mbCancel As Boolean
    ''' <summary>
    ''' Appends three columns after any existing ones, in this order: a 70-pixel minus button, a
    ''' text column named kolicina_odabir, and a 70-pixel plus button.
    ''' </summary>
    Private Sub dodaj_kolone_odabira()


        Dim minus As New DataGridViewButtonColumn()
        minus.Name = "minus"
        minus.HeaderText = "-"
        minus.Width = 70
        dgvMenu.Columns.Add(minus)

        dgvMenu.Columns.Add("kolicina_odabir", "-")

        Dim plus As New DataGridViewButtonColumn()
        plus.Name = "plus"
        plus.HeaderText = "+"
        plus.Width = 70
        dgvMenu.Columns.Add(plus)

    End Sub
    ''' <summary>
    ''' Returns Nothing for an empty menu or a cancelled dialog; otherwise it returns a new table
    ''' holding only the rows whose Odabir_Num is 1 when the dialog closes.
    ''' </summary>
    Public Function FindMenu(ByVal IDMenua As Integer, ByVal NazivMenua As String) As DataTable

        ' Three slots are allocated but only two are set; nSwitch below only ever indexes 0 or 1.
        Dim colors(2) As Color
        colors(0) = Color.AliceBlue
        colors(1) = Color.AntiqueWhite

        ' The form is shown and hidden at once; it is shown again modally by ShowDialog after the
        ' grid has been filled and styled.
        Me.Show()
        Me.Visible = 0
        lblNazivMenua.Text = NazivMenua


        ' Ordering by Grupa keeps each group's rows next to each other, which the colour banding
        ' loop below depends on.
        Dim dtMenu As DataTable = modPCKasa.SelectResult("Select IDMenu,IDArtikla,Naziv,Kolicina,Porez,PP,Grupa,Min,Max from MenuDesigner inner join Artikli on MenuDesigner.IDArtikla=Artikli.ID where Menudesigner.IDMenu=" & IDMenua & " order by MenuDesigner.Grupa", False, Nothing)
        Me.dgvMenu.DataSource = dtMenu

        ' An empty menu closes the form without ever showing the dialog.
        If dgvMenu.Rows.Count = 0 Then
            Me.Close()
            Return Nothing
        End If
        Dim nSwitch As Integer = 0
        Dim nPrevGrupa As Integer = dgvMenu.Rows(0).Cells("Grupa").Value
        For i As Integer = 0 To dgvMenu.Rows.Count - 1
            ' The colour flips only when Grupa changes, so a whole group shares one shade: groups
            ' 0,0,1,1,2 get colours 0,0,1,1,0. The first group keeps colours(0) because nPrevGrupa
            ' starts with its own value.
            If (dgvMenu.Rows(i).Cells("Grupa").Value <> nPrevGrupa) Then
                If nSwitch = 0 Then
                    nSwitch = 1
                Else
                    nSwitch = 0
                End If
                dgvMenu.Rows(i).Cells("NazivArtikla").Style.BackColor = colors(nSwitch)
                nPrevGrupa = dgvMenu.Rows(i).Cells("Grupa").Value

            Else
                dgvMenu.Rows(i).Cells("NazivArtikla").Style.BackColor = colors(nSwitch)

            End If

            ' Group-0 rows start chosen and dgvMenu_Click never changes them; all other rows start
            ' unchosen.
            If dgvMenu.Rows(i).Cells("Grupa").Value = 0 Then
                dgvMenu.Rows(i).Cells("Odabir").Value = My.Resources.add_32_32
                dgvMenu.Rows(i).Cells("Odabir_Num").Value = 1
            Else
                dgvMenu.Rows(i).Cells("Odabir_Num").Value = 0
            End If

        Next
        ' No row starts as the current cell, so dgvMenu_Click only reacts to rows the user
        ' actually touches.
        dgvMenu.CurrentCell = Nothing


        ' More than 12 rows turns on the vertical scroll bar; 12 or fewer hide scroll bars
        ' completely.
        If dgvMenu.RowCount > 12 Then
            dgvMenu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Else
            dgvMenu.ScrollBars = System.Windows.Forms.ScrollBars.None

        End If
        ' Blocks until a button handler closes the form.
        Me.ShowDialog()
        If mbCancel = False Then
            Dim dtMenuVracam As New DataTable()


            ' Create new DataColumn, set DataType, ColumnName 
            ' and add to DataTable.    

            Dim column As DataColumn = New DataColumn("IDMenu", Type.GetType("System.Int64"))
            Dim column1 As DataColumn = New DataColumn("IDArtikla", Type.GetType("System.Int64"))
            Dim column1_2 As DataColumn = New DataColumn("NazivArtikla", Type.GetType("System.String"))
            Dim column2 As DataColumn = New DataColumn("Kolicina", Type.GetType("System.Decimal"))
            Dim column3 As DataColumn = New DataColumn("PDVID", Type.GetType("System.Int32"))
            Dim column4 As DataColumn = New DataColumn("PPID", Type.GetType("System.Int32"))
            Dim column5 As DataColumn = New DataColumn("Grupa", Type.GetType("System.Int32"))
            Dim column6 As DataColumn = New DataColumn("BrStavkeMenu", Type.GetType("System.Int32"))

            dtMenuVracam.Columns.Add(column)
            dtMenuVracam.Columns.Add(column1)
            dtMenuVracam.Columns.Add(column1_2)
            dtMenuVracam.Columns.Add(column2)
            dtMenuVracam.Columns.Add(column3)
            dtMenuVracam.Columns.Add(column4)
            dtMenuVracam.Columns.Add(column5)
            dtMenuVracam.Columns.Add(column6)

            For i As Integer = 0 To dgvMenu.Rows.Count - 1
                If dgvMenu.Rows(i).Cells("Odabir_Num").Value = 1 Then
                    Dim dr As DataRow = dtMenuVracam.NewRow()
                    dr("IDMenu") = dgvMenu.Rows(i).Cells("IDMenu").Value
                    dr("IDArtikla") = dgvMenu.Rows(i).Cells("IDArtikla").Value
                    dr("NazivArtikla") = dgvMenu.Rows(i).Cells("NazivArtikla").Value
                    dr("Kolicina") = dgvMenu.Rows(i).Cells("Kolicina").Value
                    dr("PDVID") = dgvMenu.Rows(i).Cells("PDVID").Value
                    dr("PPID") = dgvMenu.Rows(i).Cells("PPID").Value
                    dr("Grupa") = dgvMenu.Rows(i).Cells("Grupa").Value
                    ' Holds the row's 1-based position in the whole grid, not in the result, so
                    ' unchosen rows leave gaps: choosing grid rows 0 and 2 gives 1 and 3.
                    dr("BrStavkeMenu") = i + 1
                    dtMenuVracam.Rows.Add(dr)
                End If
            Next
            Return dtMenuVracam
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Each click acts on SelectedRows(0). Any exception is caught and ignored, including the one
    ''' raised when no row is selected.
    ''' </summary>
    Private Sub dgvMenu_Click(sender As Object, e As EventArgs) Handles dgvMenu.Click
        Try

            Dim i As Integer = 0
            ' Starts at 1 so that the count includes the row about to be chosen.
            Dim nBrojOdabranihArtikala As Integer = 1
            ' Group-0 rows are fixed choices, so clicks on them change nothing.
            If dgvMenu.SelectedRows(0).Cells("Grupa").Value <> 0 Then
                If dgvMenu.SelectedRows(0).Cells("Odabir_Num").Value = 1 Then
                    dgvMenu.SelectedRows(0).Cells("Odabir_Num").Value = 0
                    dgvMenu.SelectedRows(0).Cells("Odabir").Value = My.Resources._stop
                Else
                    For i = 0 To dgvMenu.Rows.Count - 1
                        If dgvMenu.Rows(i).Cells("Grupa").Value <> 0 Then
                            ' When the group's Max is 0, the first row found in that group is
                            ' marked not chosen and the search ends.
                            If dgvMenu.Rows(i).Cells("Grupa").Value = dgvMenu.SelectedRows(0).Cells("Grupa").Value And dgvMenu.SelectedRows(0).Cells("Max").Value = 0 Then
                                dgvMenu.Rows(i).Cells("Odabir").Value = My.Resources._stop
                                dgvMenu.Rows(i).Cells("Odabir_Num").Value = 0
                                Exit For
                            ElseIf dgvMenu.Rows(i).Cells("Grupa").Value = dgvMenu.SelectedRows(0).Cells("Grupa").Value Then
                                ' Counts the rows already chosen in the group. With Max 2 and two
                                ' already chosen, the total is 3, so the new pick is refused and
                                ' shows the stop icon.
                                For o = 0 To dgvMenu.RowCount - 1
                                    If dgvMenu.Rows(o).Cells("Grupa").Value = dgvMenu.SelectedRows(0).Cells("Grupa").Value And dgvMenu.Rows(o).Cells("Odabir_Num").Value = 1 Then
                                        nBrojOdabranihArtikala = nBrojOdabranihArtikala + 1
                                    End If

                                Next
                                If nBrojOdabranihArtikala <= dgvMenu.SelectedRows(0).Cells("Max").Value Then
                                    dgvMenu.SelectedRows(0).Cells("Odabir_Num").Value = 1
                                    dgvMenu.SelectedRows(0).Cells("Odabir").Value = My.Resources.add_32_32

                                Else
                                    dgvMenu.SelectedRows(0).Cells("Odabir").Value = My.Resources._stop
                                    dgvMenu.SelectedRows(0).Cells("Odabir_Num").Value = 0

                                End If

                                ' Only the first matching row is needed to run the count, so the
                                ' outer loop stops here.
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
            ' Clearing the selection makes the next click work on a newly selected row.
            dgvMenu.ClearSelection()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Pages up 13 rows and snaps to the top once the first visible index is 13 or less: index 20
    ''' goes to 7, and index 10 goes to 0.
    ''' </summary>
    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp
        If dgvMenu.RowCount = 0 Then Exit Sub
        If dgvMenu.FirstDisplayedScrollingRowIndex <= 13 Then
            dgvMenu.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvMenu.FirstDisplayedScrollingRowIndex = dgvMenu.FirstDisplayedScrollingRowIndex - 13

        End If

    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp
        If dgvMenu.RowCount = 0 Then Exit Sub
        ' Pages down 13 rows unless that would pass the end. With 30 rows, index 13 goes to 26;
        ' from 26 the button does nothing, since 39 is not below 30.
        If dgvMenu.FirstDisplayedScrollingRowIndex + 13 >= dgvMenu.Rows.Count Then
            Exit Sub
        Else
            dgvMenu.FirstDisplayedScrollingRowIndex = dgvMenu.FirstDisplayedScrollingRowIndex + 13

        End If

    End Sub

    Private Sub btnUP_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnUP.ClickButtonArea

    End Sub

    Private Sub dgvMenu_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMenu.CellContentClick

    End Sub

    Private Sub btnOdaberi_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnOdaberi.ClickButtonArea


    End Sub

    ''' <summary>
    ''' Checks every nonzero group against its Min before accepting. A group is checked again for
    ''' each of its rows, each time using that row's Min.
    ''' </summary>
    Private Sub btnOdaberi_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOdaberi.MouseUp
        Dim nPreskoceno As Boolean = False
        For i As Integer = 0 To dgvMenu.RowCount - 1
            Dim nBrojOdabranihArtikala As Integer = 0
            If dgvMenu.Rows(i).Cells("Grupa").Value <> 0 Then
                Dim nGrupa As Integer = dgvMenu.Rows(i).Cells("Grupa").Value
                Dim Min As Integer = dgvMenu.Rows(i).Cells("Min").Value
                For o As Integer = 0 To dgvMenu.RowCount - 1
                    If dgvMenu.Rows(o).Cells("Grupa").Value = nGrupa And dgvMenu.Rows(o).Cells("Odabir_Num").Value = 1 Then
                        nBrojOdabranihArtikala = nBrojOdabranihArtikala + 1

                    End If
                Next
                ' At the first group below its Min, a message names the group and the required
                ' count, and the form stays open.
                If nBrojOdabranihArtikala < Min Then

                    moj_msgbox(My.Resources.GRUPA & nGrupa & My.Resources._ZAHTJEVA_ODABIR_MINIMALNO & Min & My.Resources._ARTIKALA & vbNewLine & vbNewLine & My.Resources.ODABERITE_JOŠ_ARTIKALA_IZ_GRUP & nGrupa & ".", My.Resources.MENU_ARTIKLI, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    nPreskoceno = True
                    Exit For
                End If
            End If
        Next
        If nPreskoceno = True Then Exit Sub
        ' Clearing mbCancel before Close makes FindMenu build and return the chosen rows.
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnOdustani.ClickButtonArea

    End Sub

    Private Sub btnOdustani_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOdustani.MouseUp
        ' Setting mbCancel makes FindMenu return Nothing once ShowDialog ends.
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub frmFindAtiklIzMenua_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub lblNazivMenua_Click(sender As Object, e As EventArgs) Handles lblNazivMenua.Click

    End Sub
End Class
