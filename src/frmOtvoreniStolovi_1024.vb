''' <summary>
''' Open tables of this till (Narudzbe) with their waiter, item count and amount: regular tables
''' (up to DefStol), VIP tables (above DefStol), all tables or deliveries. The permissions are the
''' ones frmOtvoreniStolovi_Artikli uses: 258 for other waiters' regular tables, 359 for VIP
''' tables, all three of 258, 359 and 380 for every table. ARTIKLI opens the item totals of the
''' same kind.
''' </summary>
Public Class frmOtvoreniStolovi_1024

    Private Sub frmOtvoreniStolovi_1024_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is RadioButton Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' Checking the first kind loads the grid.
        rbRegularni.Checked = True
    End Sub

    Private Sub frmOtvoreniStolovi_1024_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnNazad_Click(sender, e)
    End Sub

    Private Function TipStola() As Integer
        ' The kind number is also handed to frmOtvoreniStolovi_Artikli, so 1 regular, 2 VIP, 3 all
        ' and 4 deliveries must mean the same there. When no other button is checked, the result
        ' is 1.
        If rbVIP.Checked Then Return 2
        If rbSvi.Checked Then Return 3
        If rbDostave.Checked Then Return 4
        Return 1
    End Function

    Private Sub rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRegularni.CheckedChanged, rbVIP.CheckedChanged, rbSvi.CheckedChanged, rbDostave.CheckedChanged
        ' Switching buttons raises CheckedChanged for both the button cleared and the button set.
        ' Only the set one reloads, so Prikazi runs once per switch.
        If CType(sender, RadioButton).Checked Then Prikazi()
    End Sub

    Private Sub Prikazi()
        Dim uvjet As String = ""
        Dim samoMoji As Boolean = False
        ' Each kind adds its own filter to a query that is always limited to this cost centre and
        ' till.
        Select Case TipStola()
            Case 1
                ' With DefStol 100, table 12 counts as regular and table 150 as VIP.
                uvjet = " and Narudzbe.Stol <= @DefStol and Narudzbe.Dostava = 0"
                samoMoji = Not DozvolaOK(258, myID, False)
            Case 2
                ' Without the VIP permission, the grid is emptied and the total shows 0.00, with
                ' no query run.
                If Not DozvolaOK(359, myID, True) Then
                    dgvStolovi.DataSource = Nothing
                    lblIznos.Text = Format(0, "#,##0.00")
                    Exit Sub
                End If
                uvjet = " and Narudzbe.Stol > @DefStol and Narudzbe.Dostava = 0"
            Case 3
                ' The "all" kind also lists deliveries, because no Dostava filter is added.
                ' Without all three permissions the list narrows to the user's own orders.
                samoMoji = Not (DozvolaOK(258, myID, False) And DozvolaOK(359, myID, False) And DozvolaOK(380, myID, False))
            Case 4
                ' Deliveries are listed for every waiter, with no permission check.
                uvjet = " and Narudzbe.Dostava = 1"
        End Select
        If samoMoji Then uvjet &= " and Narudzbe.Operater = @Operater"

        ' Rows are grouped by table. max picks one waiter name per table, and the left join keeps
        ' orders whose operator is missing, with an empty name.
        Dim cmd As New SqlClient.SqlCommand("select Narudzbe.Stol, max(Operateri.ImeOperatera) as Konobar, count(*) as Stavki, " &
                                            "sum(Narudzbe.Kolicina*Narudzbe.Cijena*(1-Narudzbe.Popust/100)) as Iznos " &
                                            "from Narudzbe left join Operateri on Narudzbe.Operater = Operateri.ID " &
                                            "where Narudzbe.MT = @MT and Narudzbe.Kasa = @Kasa" & uvjet &
                                            " group by Narudzbe.Stol order by Narudzbe.Stol", myConnection, mTransaction)
        ' Val turns a non-numeric setting into 0. DefStol defaults to 999 when unset.
        cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
        cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
        cmd.Parameters.AddWithValue("@DefStol", Convert.ToInt32(GetSetting(myEXEname, "Param", "DefStol", "999")))
        ' @Operater is always supplied, but the text refers to it only in the restricted case.
        cmd.Parameters.AddWithValue("@Operater", myID)
        Dim dt As New DataTable
        Try
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.OTVORENI_STOLOVI0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' After a failed fill, the empty table is still bound, so the grid clears and the total
        ' becomes 0.00.
        dgvStolovi.DataSource = dt
        dgvStolovi.ClearSelection()
        Dim suma As Decimal = 0
        For Each r As DataRow In dt.Rows
            ' NULL amounts are left out of the total.
            If Not IsDBNull(r("Iznos")) Then suma += r("Iznos")
        Next
        lblIznos.Text = Format(suma, "#,##0.00")
    End Sub

    Private Sub btnArtikli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArtikli.Click
        frmOtvoreniStolovi_Artikli.nudTipStola.Value = TipStola()
        frmOtvoreniStolovi_Artikli.Show()
        Me.Close()
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' At the first or last row the new index is out of range. The exception is swallowed,
            ' so the button does nothing there.
            If dgvStolovi.RowCount > 1 Then dgvStolovi.FirstDisplayedScrollingRowIndex -= 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If dgvStolovi.RowCount > 1 Then dgvStolovi.FirstDisplayedScrollingRowIndex += 1
        Catch ex As Exception
        End Try
    End Sub

End Class
