''' <summary>
''' Lets the user pick a target number on a keypad, optionally with a guest and a partner, and hands
''' that choice on to frmPremjestaj_1024, or returns to frmKasaUgo_1024 on exit. On load the form
''' becomes an 800 by 524 window with rounded corners. When the GostSpavaKodDrugoga setting is "1",
''' load also fills dgv1 with per-Stol guest and partner totals for this MT and kasa. Clicking a
''' grid row copies its Stol, guest and partner into the entry boxes and sets mGostOdabran, which
''' later tells the confirm handler to look in the grid for a guest already on the target. The
''' confirm handler validates the number, applies the lblDostava offset and checks permissions, and
''' only then passes the values on and closes.
''' </summary>
Public Class frmPremjestajOdabir
    ''' <summary>
    ''' True after a grid click picked a row and False after a click on an empty grid;
    ''' btnPotvrdaStola_MouseUp scans dgv1 for a guest on the target only while it is True.
    ''' </summary>
    Dim mGostOdabran As Boolean = False
    Private Sub frmPremjestajOdabir_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With the setting at "1", gbGosti is shown and gb1 narrows to 284 px at x 506 beside it;
        ' otherwise gbGosti is hidden and gb1 spans 783 px from x 7. The same setting is read
        ' again below to decide whether the grid is loaded.
        If GetSetting(myEXEname, "Param", "GostSpavaKodDrugoga", "0") = "1" Then
            gbGosti.Visible = True
            gb1.Location = New Point(506, 58)
            gb1.Size = New Size(284, 446)
        Else
            gbGosti.Visible = False
            gb1.Location = New Point(7, 58)
            gb1.Size = New Size(783, 446)
        End If
        ' Width and height must be set before the path is built, because the arcs and lines take
        ' their corners from Me.Width and Me.Height.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Height = 524
        Me.Width = 800
        Dim Myborder As New System.Drawing.Drawing2D.GraphicsPath
        Myborder.StartFigure()
        ' Each corner is a 90-degree arc of a 40 by 40 box, which gives a 20 px radius, and
        ' straight edges join the arcs; assigning the path as Region clips the borderless form to
        ' that rounded rectangle, so painting and clicks outside it are dropped.
        Myborder.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        Myborder.AddLine(40, 0, Me.Width - 40, 0)
        Myborder.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        Myborder.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        Myborder.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        Myborder.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        Myborder.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        Myborder.CloseFigure()
        Me.Region = New Region(Myborder)
        '*************************************************************
        If GetSetting(myEXEname, "Param", "GostSpavaKodDrugoga", "0") = "1" Then
            Dim strSql As String = ""
            ' When DozvolaOK(258, myID, False) passes, the grid lists the rows of every operator
            ' for this MT and kasa; otherwise the query is the same except that it keeps only
            ' orders whose Operater equals myID.
            If DozvolaOK(258, myID, False) = True Then
                ' The inner join keeps only order lines that have a GostiPartneri row with the
                ' same MT, Kasa and Stol and a nonzero IDGosta, while the left joins let
                ' NazivGosta or NazivPartnera come back NULL. Iznos sums Kolicina times Cijena per
                ' group, so 2 x 3.50 plus 1 x 4.00 gives 11.00. The aliases IDGosta, NazivGosta,
                ' IDPartnera, NazivPartnera and Stol are the column names that the click and
                ' confirm handlers read.
                strSql = " Select Narudzbe.Stol,GostiPartneri.IDGosta,Gosti.ImeGosta as NazivGosta, " _
                & " GostiPartneri.IDPartnera,Adresar.NazivTvrtke as NazivPartnera, " _
                & " SUM(Narudzbe.Kolicina * narudzbe.Cijena) as Iznos " _
                & " from Narudzbe " _
                & " inner join GostiPartneri on Narudzbe.MT=GostiPartneri.MT " _
                & " and Narudzbe.Kasa=GostiPartneri.Kasa " _
                & " and narudzbe.stol=GostiPartneri.Stol " _
                & " left join Gosti on Gosti.id=GostiPartneri.IDGosta " _
                & " left join Adresar on GostiPartneri.idpartnera=Adresar.ID " _
                & " where Narudzbe.MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                & " And Narudzbe.kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") _
                & " and GostiPartneri.IDGosta <> 0 " _
                & " group by Narudzbe.Stol,GostiPartneri.IDGosta,Gosti.ImeGosta, " _
                & " GostiPartneri.IDPartnera, Adresar.NazivTvrtke " _
                & " Order by Narudzbe.Stol"
            Else
                strSql = " Select Narudzbe.Stol,GostiPartneri.IDGosta,Gosti.ImeGosta as NazivGosta, " _
                & " GostiPartneri.IDPartnera,Adresar.NazivTvrtke as NazivPartnera, " _
                & " SUM(Narudzbe.Kolicina * narudzbe.Cijena) as Iznos " _
                & " from Narudzbe " _
                & " inner join GostiPartneri on Narudzbe.MT=GostiPartneri.MT " _
                & " and Narudzbe.Kasa=GostiPartneri.Kasa " _
                & " and narudzbe.stol=GostiPartneri.Stol " _
                & " left join Gosti on Gosti.id=GostiPartneri.IDGosta " _
                & " left join Adresar on GostiPartneri.idpartnera=Adresar.ID " _
                & " where Narudzbe.Operater = " & myID _
                & " and Narudzbe.MT = " & GetSetting(myEXEname, "Param", "MT", "0") _
                & " And Narudzbe.kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") _
                & " and GostiPartneri.IDGosta <> 0 " _
                & " group by Narudzbe.Stol,GostiPartneri.IDGosta,Gosti.ImeGosta, " _
                & " GostiPartneri.IDPartnera, Adresar.NazivTvrtke " _
                & " Order by Narudzbe.Stol"
            End If

            dgv1.DataSource = SelectResult(strSql, False, Nothing)
            ' The grid starts with no selected row and empty boxes, so nothing is carried over
            ' until the user clicks a row.
            dgv1.ClearSelection()
            txtNum.Clear()
            txtGost.Clear()
            txtPartner.Clear()
        End If
    End Sub

    Private Sub btnOdaberiGosta_Click(sender As Object, e As EventArgs) Handles btnOdaberiGosta.Click
        Try
            ' A result of 0 clears the guest; any other ID is stored first and its ImeGosta is
            ' looked up afterwards, and any exception is swallowed.
            Dim intGost As Long = frmFindGost.FindGost()
            If intGost = 0 Then
                nudIDGosta.Value = 0
                txtGost.Text = ""
            Else
                nudIDGosta.Value = intGost
                Dim dtGost As DataTable = SelectResult("Select * from Gosti where ID=" & intGost, False, Nothing)
                txtGost.Text = dtGost.Rows(0)("ImeGosta")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOdaberiPartnera_Click(sender As Object, e As EventArgs) Handles btnOdaberiPartnera.Click
        Try
            ' The ID goes into nudIDPartnera only after the Adresar query, so if the lookup
            ' throws, the previous partner ID and name stay as they were.
            Dim intKupac As Long = frmFindKupac.FindKupac(True, False)
            If intKupac = 0 Then
                nudIDPartnera.Value = 0
                txtPartner.Text = ""
            Else
                Dim dt As DataTable = SelectResult("Select ID,NazivTvrtke from Adresar WHERE ID=" & intKupac & " ORDER BY NazivTvrtke", False, Nothing)
                nudIDPartnera.Value = intKupac
                Dim strNazivPartnera As String = (dt.Rows(0)("NazivTvrtke"))
                txtPartner.Text = strNazivPartnera
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing; row picks are handled in dgv1_Click.
    ''' </summary>
    Private Sub dgv1_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub

    Private Sub dgv1_Click(sender As Object, e As EventArgs) Handles dgv1.Click
        Try
            ' With a selected row, every box is filled from that row by column name. NazivPartnera
            ' is NULL when the left join found no partner, and that maps to an empty box. A click
            ' on an empty grid resets all boxes and mGostOdabran.
            If dgv1.RowCount > 0 Then
                If dgv1.SelectedRows.Count = 0 Then Exit Sub
                mGostOdabran = True
                nudIDGosta.Value = dgv1.SelectedRows(0).Cells("IDGosta").Value
                txtGost.Text = dgv1.SelectedRows(0).Cells("NazivGosta").Value
                nudIDPartnera.Value = dgv1.SelectedRows(0).Cells("IDPartnera").Value
                If IsDBNull(dgv1.SelectedRows(0).Cells("NazivPartnera").Value) = True Then
                    txtPartner.Text = ""
                Else
                    txtPartner.Text = dgv1.SelectedRows(0).Cells("NazivPartnera").Value
                End If
                txtNum.Text = dgv1.SelectedRows(0).Cells("Stol").Value
            Else
                mGostOdabran = False
                nudIDGosta.Value = 0
                txtGost.Text = ""
                nudIDPartnera.Value = 0
                txtPartner.Text = ""
                txtNum.Clear()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgv1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgv1.SelectionChanged

    End Sub

    Private Sub btnBrisi_Click(sender As Object, e As EventArgs) Handles btnBrisi.Click
        ' Clears guest and partner only; txtNum and mGostOdabran keep their values.
        nudIDGosta.Value = 0
        txtGost.Text = ""
        nudIDPartnera.Value = 0
        txtPartner.Text = ""
    End Sub

    ''' <summary>
    ''' Each digit button appends its digit on MouseUp, so pressing 1 then 2 gives "12".
    ''' </summary>
    Private Sub btn1_MouseUp(sender As Object, e As MouseEventArgs) Handles btn1.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "1"
    End Sub

    Private Sub btn2_MouseUp(sender As Object, e As MouseEventArgs) Handles btn2.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "2"
    End Sub

    Private Sub btn3_MouseUp(sender As Object, e As MouseEventArgs) Handles btn3.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "3"
    End Sub

    Private Sub btn4_MouseUp(sender As Object, e As MouseEventArgs) Handles btn4.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "4"
    End Sub

    Private Sub btn5_MouseUp(sender As Object, e As MouseEventArgs) Handles btn5.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "5"
    End Sub

    Private Sub btn6_MouseUp(sender As Object, e As MouseEventArgs) Handles btn6.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "6"
    End Sub

    Private Sub btn7_MouseUp(sender As Object, e As MouseEventArgs) Handles btn7.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "7"
    End Sub

    Private Sub btn8_MouseUp(sender As Object, e As MouseEventArgs) Handles btn8.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "8"
    End Sub

    Private Sub btn9_MouseUp(sender As Object, e As MouseEventArgs) Handles btn9.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "9"
    End Sub

    Private Sub btn0_MouseUp(sender As Object, e As MouseEventArgs) Handles btn0.MouseUp
        Me.txtNum.Text = Me.txtNum.Text & "0"
    End Sub

    ''' <summary>
    ''' Returns to frmKasaUgo_1024 with the starting number, adding 100000 when lblDostava is
    ''' visible, so "12" becomes 100012; lblStariStol must hold an Int32 text or Convert.ToInt32
    ''' throws.
    ''' </summary>
    Private Sub btnIzlaz_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIzlaz.MouseUp
        Dim StariStol As Integer = 0
        Dim bIsDostava As Boolean = False
        If lblDostava.Visible = True Then
            bIsDostava = True
        Else
            bIsDostava = False
        End If

        StariStol = Convert.ToInt32(lblStariStol.Text)
        If bIsDostava = True Then
            StariStol = StariStol + 100000
        End If

        frmKasaUgo_1024.lblStol.Text = StariStol.ToString
        frmKasaUgo_1024.Show()
        Me.Close()
    End Sub

    Private Sub btnPotvrdaStola_MouseUp(sender As Object, e As MouseEventArgs) Handles btnPotvrdaStola.MouseUp
        ' The guards run in this order: numeric entry, Int32 range, a number different from the
        ' starting one, authorization above DefStol, permission when the target already has
        ' orders, and no other guest on the target. Any failure leaves this form open.
        If IsNumeric(txtNum.Text) = False Then
            Exit Sub
        Else
            Dim bIsDostava As Boolean = False
            Dim NoviStol As Integer, StariStol As Integer
            If lblDostava.Visible = True Then
                bIsDostava = True
            Else
                bIsDostava = False
            End If

            ' IsNumeric above only rejects non-numeric text. An entry that does not fit Int32 is
            ' ignored here.
            If Integer.TryParse(txtNum.Text, NoviStol) = False Then Exit Sub
            StariStol = Convert.ToInt32(lblStariStol.Text)

            ' Both numbers get the same offset, so the equality test and the Narudzbe queries
            ' compare like with like; for example, entry 5 from 12 becomes 100005 against 100012.
            If bIsDostava = True Then
                NoviStol = NoviStol + 100000
                StariStol = StariStol + 100000
            End If

            If NoviStol = StariStol Then
                Call Poruka(My.Resources.ISTI_STOL0)
                Exit Sub
            Else
                ' This limit uses the raw entry without the offset. With the default DefStol of
                ' 999, an entry of 1200 needs frmAutorizacijaInput.Autorizacija(359) whether or
                ' not lblDostava is shown.
                If CDbl(txtNum.Text) > CDbl(GetSetting(myEXEname, "Param", "DefStol", "999")) Then
                    If frmAutorizacijaInput.Autorizacija(359) = False Then
                        Call Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                        My.Application.DoEvents()
                        Exit Sub
                    End If
                End If

                'provjera operatera na gostujucem stolu i na stolu s kojeg bjezi
                Dim dtOperateri As DataTable = Nothing
                Dim strSql As String = "Select Operater from Narudzbe WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                                & " and Stol=" & NoviStol _
                                & " group by Operater"
                dtOperateri = SelectResult(strSql, False, Nothing)
                ' An empty result means there are no orders on the target, so the move goes ahead
                ' without DozvolaOK(221, myID, True); if the target has any rows, that check must
                ' pass.
                If dtOperateri.Rows.Count > 0 Then
                    strSql = "Select Operater from Narudzbe WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") _
                                & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") _
                                & " and Stol=" & StariStol _
                                & " group by Operater"
                    dtOperateri = SelectResult(strSql, False, Nothing)
                    'prikaz poruke
                    If DozvolaOK(221, myID, True) = False Then
                        Call Poruka(My.Resources.FUNKCIJA_NIJE_DOZVOLJENA_S_VAŠ)
                        My.Application.DoEvents()
                        Exit Sub
                    End If
                End If


                Dim intIDdruge As Long = 0 'ako se gosta premjesta s vlastitog stola na tudji stol
                Dim intIDprva As Long = 0
                Dim strNazivDruge As String = ""
                Dim bImaGosta As Boolean = False
                ' This check runs only when a row was picked earlier, and only the first grid row
                ' whose Stol equals the offset-adjusted target is used.
                If mGostOdabran = True Then 'gledaj jel ima gosta bez obzira jel bjezi ili ne
                    If dgv1.RowCount > 0 Then
                        For i As Integer = 0 To dgv1.RowCount - 1
                            If NoviStol = dgv1.Rows(i).Cells("Stol").Value Then 'gost sa stola na koji premjestamo
                                intIDdruge = dgv1.Rows(i).Cells("IDGosta").Value
                                strNazivDruge = dgv1.Rows(i).Cells("NazivGosta").Value
                                bImaGosta = True
                                Exit For
                            End If
                        Next
                    End If
                End If

                If bImaGosta = True Then
                    'sa cijim se gostom zeli premjestiti? provjera
                    'provjeri drugog gosta
                    If intIDdruge <> nudIDGosta.Value Then
                        moj_msgbox(My.Resources.NA_ODABRANOM_STOLU_POSTOJI_GOS + vbNewLine + vbNewLine + strNazivDruge, My.Resources.PREMJEŠTAJ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If

                ' lblNoviStol receives the raw txtNum text, not the offset number; the offset
                ' state travels separately through the visibility of lblDostava.
                frmPremjestaj_1024.lblStariStol.Text = lblStariStol.Text
                frmPremjestaj_1024.lblNoviStol.Text = txtNum.Text
                frmPremjestaj_1024.nudIDGosta.Value = nudIDGosta.Value
                frmPremjestaj_1024.txtGost.Text = txtGost.Text
                frmPremjestaj_1024.nudIDPartnera.Value = nudIDPartnera.Value
                frmPremjestaj_1024.txtPartner.Text = txtPartner.Text
                If bIsDostava = True Then
                    frmPremjestaj_1024.lblDostava.Visible = True
                Else
                    frmPremjestaj_1024.lblDostava.Visible = False
                End If

                frmPremjestaj_1024.Show()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the whole entry, not just the last digit.
    ''' </summary>
    Private Sub btnBackspace_MouseUp(sender As Object, e As MouseEventArgs) Handles btnBackspace.MouseUp
        Me.txtNum.Clear()
    End Sub

    ''' <summary>
    ''' Empties the entry each time the form is shown, including when load did not fill the grid and
    ''' so did not clear txtNum.
    ''' </summary>
    Private Sub frmPremjestajOdabir_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtNum.Clear()
    End Sub

    ''' <summary>
    ''' Does nothing; confirmation runs in btnPotvrdaStola_MouseUp.
    ''' </summary>
    Private Sub btnPotvrdaStola_ClickButtonArea(ByVal Sender As Object, e As MouseEventArgs) Handles btnPotvrdaStola.ClickButtonArea

    End Sub

End Class
