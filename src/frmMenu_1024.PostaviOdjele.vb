' Fills a bank of up to twenty department buttons on the menu form from the database, one page at
' a time. PostaviOdjele first clears every button. It then picks one of two layouts from a stored
' setting: ten wide buttons in one column, or twenty narrow ones in two columns. Next it loads the
' ordered department list and copies the rows of the current page, chosen by OdjelPage, into each
' button's Tag and Text. Finally it sets the page Up and Down buttons, calls SrediOdjel(0), and
' gives a gradient fill to the button whose Tag matches numOdjelTag.Value; errors show in a
' message box and are not rethrown.
Imports System.Windows.Forms
Imports System
Imports CButtonLib
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OracleClient


Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the department buttons for the current OdjelPage value. A page holds 10 departments
    ''' in one-column mode and 20 in two-column mode. Each button's Tag holds the department ID,
    ''' which the highlight step at the end compares with numOdjelTag.Value.
    ''' </summary>
    Private Sub PostaviOdjele()

        ' Every button starts hidden, blank and tagged 0, so slots past the end of a short page
        ' stay hidden after the fill loop. The first ten buttons also get their full width of 153
        ' by 54 back, undoing any narrow size set by an earlier two-column run.
        cbtnOdjel1.Visible = False
        cbtnOdjel1.Text = ""
        cbtnOdjel1.Tag = 0
        cbtnOdjel1.Size = New Point(153, 54)

        cbtnOdjel2.Visible = False
        cbtnOdjel2.Text = ""
        cbtnOdjel2.Tag = 0
        cbtnOdjel2.Size = New Point(153, 54)


        cbtnOdjel3.Visible = False
        cbtnOdjel3.Text = ""
        cbtnOdjel3.Tag = 0
        cbtnOdjel3.Size = New Point(153, 54)


        cbtnOdjel4.Visible = False
        cbtnOdjel4.Text = ""
        cbtnOdjel4.Tag = 0
        cbtnOdjel4.Size = New Point(153, 54)


        cbtnOdjel5.Visible = False
        cbtnOdjel5.Text = ""
        cbtnOdjel5.Tag = 0
        cbtnOdjel5.Size = New Point(153, 54)


        cbtnOdjel6.Visible = False
        cbtnOdjel6.Text = ""
        cbtnOdjel6.Tag = 0
        cbtnOdjel6.Size = New Point(153, 54)


        cbtnOdjel7.Visible = False
        cbtnOdjel7.Text = ""
        cbtnOdjel7.Tag = 0
        cbtnOdjel7.Size = New Point(153, 54)


        cbtnOdjel8.Visible = False
        cbtnOdjel8.Text = ""
        cbtnOdjel8.Tag = 0
        cbtnOdjel8.Size = New Point(153, 54)


        cbtnOdjel9.Visible = False
        cbtnOdjel9.Text = ""
        cbtnOdjel9.Tag = 0
        cbtnOdjel9.Size = New Point(153, 54)


        cbtnOdjel10.Visible = False
        cbtnOdjel10.Text = ""
        cbtnOdjel10.Tag = 0
        cbtnOdjel10.Size = New Point(153, 54)

        ' Buttons 11 to 20 are only reset here, not resized; their size is set only in the
        ' two-column branch, and in one-column mode the fill loop never shows them.
        cbtnOdjel11.Visible = False
        cbtnOdjel11.Text = ""
        cbtnOdjel11.Tag = 0

        cbtnOdjel12.Visible = False
        cbtnOdjel12.Text = ""
        cbtnOdjel12.Tag = 0

        cbtnOdjel13.Visible = False
        cbtnOdjel13.Text = ""
        cbtnOdjel13.Tag = 0

        cbtnOdjel14.Visible = False
        cbtnOdjel14.Text = ""
        cbtnOdjel14.Tag = 0

        cbtnOdjel15.Visible = False
        cbtnOdjel15.Text = ""
        cbtnOdjel15.Tag = 0

        cbtnOdjel16.Visible = False
        cbtnOdjel16.Text = ""
        cbtnOdjel16.Tag = 0

        cbtnOdjel17.Visible = False
        cbtnOdjel17.Text = ""
        cbtnOdjel17.Tag = 0

        cbtnOdjel18.Visible = False
        cbtnOdjel18.Text = ""
        cbtnOdjel18.Tag = 0


        cbtnOdjel19.Visible = False
        cbtnOdjel19.Text = ""
        cbtnOdjel19.Tag = 0

        cbtnOdjel20.Visible = False
        cbtnOdjel20.Text = ""
        cbtnOdjel20.Tag = 0

        Dim OdjeliUR As Boolean = False
        ' GetSetting reads the application's stored settings under the section Param and returns
        ' "0" when the key is absent, so two-column mode is on only when the stored value is
        ' exactly "1".
        If GetSetting(myEXEname, "Param", "OdjeliUDvijeKolone", "0") = "1" Then

            ' One Font object is shared by all twenty buttons; the smaller 8-point size fits
            ' labels into the half-width buttons.
            Dim newFont As New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
            OdjeliUR = True
            cbtnOdjel1.Font = newFont
            cbtnOdjel2.Font = newFont
            cbtnOdjel3.Font = newFont
            cbtnOdjel4.Font = newFont
            cbtnOdjel5.Font = newFont
            cbtnOdjel6.Font = newFont
            cbtnOdjel7.Font = newFont
            cbtnOdjel8.Font = newFont
            cbtnOdjel9.Font = newFont
            cbtnOdjel10.Font = newFont
            cbtnOdjel11.Font = newFont
            cbtnOdjel12.Font = newFont
            cbtnOdjel13.Font = newFont
            cbtnOdjel14.Font = newFont
            cbtnOdjel15.Font = newFont
            cbtnOdjel16.Font = newFont
            cbtnOdjel17.Font = newFont
            cbtnOdjel18.Font = newFont
            cbtnOdjel19.Font = newFont
            cbtnOdjel20.Font = newFont
            ' Each button shrinks to 75 wide, about half of 153, so two buttons fit side by side
            ' in the space of one wide button.
            cbtnOdjel1.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel2.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel3.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel4.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel5.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel6.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel7.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel8.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel9.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel10.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel11.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel12.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel13.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel14.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel15.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel16.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel17.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel18.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel19.Size = New System.Drawing.Point(75, 54)
            cbtnOdjel20.Size = New System.Drawing.Point(75, 54)
        Else

            ' In one-column mode only the ten usable buttons get the 10-point font; buttons 11 to
            ' 20 keep whatever font they had.
            Dim newFont As New System.Drawing.Font("Arial Narrow", 10, FontStyle.Bold)
            cbtnOdjel1.Font = newFont
            cbtnOdjel2.Font = newFont
            cbtnOdjel3.Font = newFont
            cbtnOdjel4.Font = newFont
            cbtnOdjel5.Font = newFont
            cbtnOdjel6.Font = newFont
            cbtnOdjel7.Font = newFont
            cbtnOdjel8.Font = newFont
            cbtnOdjel9.Font = newFont
            cbtnOdjel10.Font = newFont
        End If

        ' Errors from the queries or from reading row fields land in the Catch below, and buttons
        ' filled before the failure stay as they are.
        Try
            ' Checks whether a custom order exists for this point of sale, matched by the MT,
            ' BrKase and PodBrKase settings, each inserted into the SQL as text with "0" as
            ' default. Its result only decides which of the two queries below runs.
            mTable = SelectResult("Select * from Sortiranje where Vrsta=0 and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and  PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0"), False, Nothing)
            If mTable.Rows.Count = 0 Then 'tada baci na defaultni uredjaj
                ' Default order: departments with at least one article whose Vrsta is not 2 and
                ' which is priced in Cjenik for this MT and kasa, one row per department because
                ' of the group by. A Sort of 0 becomes 99999, so departments without an explicit
                ' Sort come after all sorted ones, with ties broken by ID. For example, Sort
                ' values 3, 0, 1 list as 1, 3, then the one with 0.
                mTable = SelectResult("select Odjeli.ID, Odjeli.Naziv, case Odjeli.Sort when 0 then 99999 else odjeli.sort end as Sort from Odjeli inner join artikli on Odjeli.ID=Artikli.odjel inner join Cjenik on Artikli.ID=Cjenik.IDArtikla where mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " and kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Artikli.Vrsta <> 2 group by Odjeli.ID, Odjeli.Sort, Odjeli.Naziv order by Sort,Odjeli.id", False, Nothing)
            Else
                ' Custom order: the same set of priced departments, inner joined to Sortiranje for
                ' this MT, BrKase and PodBrKase and ordered by RB. A department that has priced
                ' articles but no Sortiranje row is left out entirely.
                mTable = SelectResult("select X.ID,X.Naziv, Sortiranje.RB from " & _
                           " (select Odjeli.ID, Odjeli.Naziv from Odjeli " & _
                           " inner join artikli on Odjeli.ID=Artikli.odjel" & _
                           " inner join Cjenik on Artikli.ID=Cjenik.IDArtikla " & _
                           " where mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " and kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Artikli.Vrsta <> 2 group by Odjeli.ID, Odjeli.Naziv) X " & _
                           " inner join Sortiranje on X.ID=Sortiranje.IDOdjela " & _
                           " where Sortiranje.Vrsta=0 and Sortiranje.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Sortiranje.BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Sortiranje.PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "0") & " " & _
                           " order by Sortiranje.RB", False, Nothing)
            End If
            ' With no departments the method returns with all buttons hidden. This happens before
            ' Up and Down are updated, so they keep their previous Enabled state, and SrediOdjel
            ' and the highlight are skipped.
            If mTable.Rows.Count = 0 Then Exit Sub
            If OdjeliUR = False Then
                ' Down is disabled when the last slot of this page (index OdjelPage*10+9) reaches
                ' the last row index. With 25 rows, page 1 gives 19 against 24, so Down stays on;
                ' page 2 gives 29 against 24 and turns it off. With exactly 20 rows, page 1 gives
                ' 19 against 19, so Down turns off there too.
                If OdjelPage * 10 + 9 >= mTable.Rows.Count - 1 Then
                    cbtnOdjelDown.Enabled = False
                Else
                    cbtnOdjelDown.Enabled = True
                End If
                ' Up is disabled only on page 0, the first page.
                If OdjelPage = 0 Then
                    cbtnOdjelUp.Enabled = False
                Else
                    cbtnOdjelUp.Enabled = True
                End If
                ' i is the slot on the page, from 0 to 9, while p walks the absolute row index;
                ' OdjelPage*10+i always equals p.
                Dim i As Integer = 0
                ' The upper bound is the smaller of the page's last slot and the last row index.
                ' With 13 rows on page 1, p runs from 10 to 12 and fills buttons 1 to 3. If
                ' OdjelPage points past the last page, the start exceeds the end, the loop body
                ' never runs and every button stays hidden.
                For p As Integer = OdjelPage * 10 To IIf((OdjelPage * 10 + 9 > mTable.Rows.Count - 1), mTable.Rows.Count - 1, OdjelPage * 10 + 9)
                    ' Each slot number maps to one fixed button: slot 0 is cbtnOdjel1 and slot 9
                    ' is cbtnOdjel10.
                    Select Case i
                        Case 0
                            ' Tag gets the row's ID value and Text gets Naziv; the highlight step
                            ' below matches buttons by this Tag.
                            cbtnOdjel1.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel1.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel1.Visible = True
                        Case 1
                            cbtnOdjel2.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel2.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel2.Visible = True
                        Case 2
                            cbtnOdjel3.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel3.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel3.Visible = True
                        Case 3
                            cbtnOdjel4.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel4.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel4.Visible = True
                        Case 4
                            cbtnOdjel5.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel5.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel5.Visible = True
                        Case 5
                            cbtnOdjel6.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel6.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel6.Visible = True
                        Case 6
                            cbtnOdjel7.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel7.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel7.Visible = True
                        Case 7
                            cbtnOdjel8.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel8.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel8.Visible = True
                        Case 8
                            cbtnOdjel9.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel9.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel9.Visible = True
                        Case 9
                            cbtnOdjel10.Tag = mTable.Rows(OdjelPage * 10 + i)("ID")
                            cbtnOdjel10.Text = mTable.Rows(OdjelPage * 10 + i)("Naziv")
                            cbtnOdjel10.Visible = True
                    End Select
                    i += 1
                Next
            Else
                ' Same paging rule with a page of 20. With 45 rows, page 1 gives 39 against 44 and
                ' keeps Down on; page 2 gives 59 against 44 and turns it off.
                If OdjelPage * 20 + 19 >= mTable.Rows.Count - 1 Then
                    cbtnOdjelDown.Enabled = False
                Else
                    cbtnOdjelDown.Enabled = True
                End If
                If OdjelPage = 0 Then
                    cbtnOdjelUp.Enabled = False
                Else
                    cbtnOdjelUp.Enabled = True
                End If
                Dim i As Integer = 0
                ' The row index is OdjelPage*20+i, so page 1 starts at row 20 and puts it on
                ' cbtnOdjel1. With 23 rows it shows rows 20 to 22 on buttons 1 to 3.
                For p As Integer = OdjelPage * 20 To IIf((OdjelPage * 20 + 19 > mTable.Rows.Count - 1), mTable.Rows.Count - 1, OdjelPage * 20 + 19)
                    Select Case i
                        Case 0
                            cbtnOdjel1.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel1.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel1.Visible = True
                        Case 1
                            cbtnOdjel2.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel2.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel2.Visible = True
                        Case 2
                            cbtnOdjel3.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel3.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel3.Visible = True
                        Case 3
                            cbtnOdjel4.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel4.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel4.Visible = True
                        Case 4
                            cbtnOdjel5.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel5.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel5.Visible = True
                        Case 5
                            cbtnOdjel6.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel6.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel6.Visible = True
                        Case 6
                            cbtnOdjel7.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel7.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel7.Visible = True
                        Case 7
                            cbtnOdjel8.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel8.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel8.Visible = True
                        Case 8
                            cbtnOdjel9.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel9.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel9.Visible = True
                        Case 9
                            cbtnOdjel10.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel10.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel10.Visible = True
                        Case 10
                            cbtnOdjel11.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel11.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel11.Visible = True
                        Case 11
                            cbtnOdjel12.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel12.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel12.Visible = True
                        Case 12
                            cbtnOdjel13.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel13.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel13.Visible = True
                        Case 13
                            cbtnOdjel14.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel14.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel14.Visible = True
                        Case 14
                            cbtnOdjel15.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel15.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel15.Visible = True
                        Case 15
                            cbtnOdjel16.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel16.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel16.Visible = True
                        Case 16
                            cbtnOdjel17.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel17.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel17.Visible = True
                        Case 17
                            cbtnOdjel18.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel18.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel18.Visible = True
                        Case 18
                            cbtnOdjel19.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel19.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel19.Visible = True
                        Case 19
                            cbtnOdjel20.Tag = mTable.Rows(OdjelPage * 20 + i)("ID")
                            cbtnOdjel20.Text = mTable.Rows(OdjelPage * 20 + i)("Naziv")
                            cbtnOdjel20.Visible = True
                    End Select
                    i += 1
                Next

            End If
            'bojanje odjela
            SrediOdjel(0)
            ' The blend has four colors and four positions: dark red at 0 and 1, and white at 0.25
            ' and at about 0.79.
            Dim cBlend As New cBlendItems
            cBlend.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(255, 255, 255), Color.FromArgb(255, 255, 255), Color.FromArgb(64, 0, 0)}
            cBlend.iPoint = New Single() {0.0F, 0.25F, 0.7901235F, 1.0F}
            'bojanje odjela
            If OdjeliUR = False Then
                ' Only the first button whose Tag equals numOdjelTag.Value gets the blend, because
                ' the ElseIf chain stops at the first match; in one-column mode only buttons 1 to
                ' 10 are checked. If the matching department sits on another page, no button here
                ' matches and none is marked.
                If cbtnOdjel1.Tag = numOdjelTag.Value Then
                    cbtnOdjel1.ColorFillBlend = cBlend
                ElseIf cbtnOdjel2.Tag = numOdjelTag.Value Then
                    cbtnOdjel2.ColorFillBlend = cBlend
                ElseIf cbtnOdjel3.Tag = numOdjelTag.Value Then
                    cbtnOdjel3.ColorFillBlend = cBlend
                ElseIf cbtnOdjel4.Tag = numOdjelTag.Value Then
                    cbtnOdjel4.ColorFillBlend = cBlend
                ElseIf cbtnOdjel5.Tag = numOdjelTag.Value Then
                    cbtnOdjel5.ColorFillBlend = cBlend
                ElseIf cbtnOdjel6.Tag = numOdjelTag.Value Then
                    cbtnOdjel6.ColorFillBlend = cBlend
                ElseIf cbtnOdjel7.Tag = numOdjelTag.Value Then
                    cbtnOdjel7.ColorFillBlend = cBlend
                ElseIf cbtnOdjel8.Tag = numOdjelTag.Value Then
                    cbtnOdjel8.ColorFillBlend = cBlend
                ElseIf cbtnOdjel9.Tag = numOdjelTag.Value Then
                    cbtnOdjel9.ColorFillBlend = cBlend
                ElseIf cbtnOdjel10.Tag = numOdjelTag.Value Then
                    cbtnOdjel10.ColorFillBlend = cBlend
                End If
            Else
                ' Two-column mode checks all twenty buttons in order, with the same first-match
                ' rule.
                If cbtnOdjel1.Tag = numOdjelTag.Value Then
                    cbtnOdjel1.ColorFillBlend = cBlend

                ElseIf cbtnOdjel2.Tag = numOdjelTag.Value Then

                    cbtnOdjel2.ColorFillBlend = cBlend

                ElseIf cbtnOdjel3.Tag = numOdjelTag.Value Then

                    cbtnOdjel3.ColorFillBlend = cBlend

                ElseIf cbtnOdjel4.Tag = numOdjelTag.Value Then

                    cbtnOdjel4.ColorFillBlend = cBlend

                ElseIf cbtnOdjel5.Tag = numOdjelTag.Value Then

                    cbtnOdjel5.ColorFillBlend = cBlend

                ElseIf cbtnOdjel6.Tag = numOdjelTag.Value Then

                    cbtnOdjel6.ColorFillBlend = cBlend

                ElseIf cbtnOdjel7.Tag = numOdjelTag.Value Then

                    cbtnOdjel7.ColorFillBlend = cBlend

                ElseIf cbtnOdjel8.Tag = numOdjelTag.Value Then

                    cbtnOdjel8.ColorFillBlend = cBlend

                ElseIf cbtnOdjel9.Tag = numOdjelTag.Value Then

                    cbtnOdjel9.ColorFillBlend = cBlend

                ElseIf cbtnOdjel10.Tag = numOdjelTag.Value Then

                    cbtnOdjel10.ColorFillBlend = cBlend

                ElseIf cbtnOdjel11.Tag = numOdjelTag.Value Then

                    cbtnOdjel11.ColorFillBlend = cBlend

                ElseIf cbtnOdjel12.Tag = numOdjelTag.Value Then

                    cbtnOdjel12.ColorFillBlend = cBlend

                ElseIf cbtnOdjel13.Tag = numOdjelTag.Value Then

                    cbtnOdjel13.ColorFillBlend = cBlend

                ElseIf cbtnOdjel14.Tag = numOdjelTag.Value Then

                    cbtnOdjel14.ColorFillBlend = cBlend

                ElseIf cbtnOdjel15.Tag = numOdjelTag.Value Then

                    cbtnOdjel15.ColorFillBlend = cBlend

                ElseIf cbtnOdjel16.Tag = numOdjelTag.Value Then

                    cbtnOdjel16.ColorFillBlend = cBlend

                ElseIf cbtnOdjel17.Tag = numOdjelTag.Value Then

                    cbtnOdjel17.ColorFillBlend = cBlend

                ElseIf cbtnOdjel18.Tag = numOdjelTag.Value Then

                    cbtnOdjel18.ColorFillBlend = cBlend

                ElseIf cbtnOdjel19.Tag = numOdjelTag.Value Then

                    cbtnOdjel19.ColorFillBlend = cBlend

                ElseIf cbtnOdjel20.Tag = numOdjelTag.Value Then

                    cbtnOdjel20.ColorFillBlend = cBlend
                End If

            End If


        Catch ex As Exception
            ' Shows the error text with the POSTAVI_ODJELE resource as title and an error icon.
            ' The method then returns normally, so callers cannot tell that the load failed.
            moj_msgbox(ex.Message, My.Resources.POSTAVI_ODJELE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
