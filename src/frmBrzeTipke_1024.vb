' Lets the user assign price-list articles to a grid of 135 radio-button slots on four layers,
' storing each assignment in the Favoriti table for the MT and register number read from settings.
' On load the article grid is filled and styled, the designer buttons are gathered into mButton,
' and layer 1 is drawn by Postavi. Saving and deleting take the checked slot from NađiPoziciju and
' the layer from NađiLayer, change Favoriti, then call Postavi again so the buttons match the
' stored rows. Postavi resets every button, hides or sizes them by a layout option, then paints
' the stored favourites.
Imports System.Data.SqlClient

Partial Public Class frmBrzeTipke_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton124 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton123 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton122 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton121 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The four layer buttons are read only through NađiLayer, which picks the layer that saving
    ''' and deleting work on.
    ''' </summary>
    Friend WithEvents rbLayer4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents cboFunk1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_predef_tipke As System.Windows.Forms.Button
    ''' <summary>
    ''' Upper bound 134 gives 135 slots, indexes 0 to 134. The index is the Pozicija value stored in
    ''' Favoriti, so stored positions must stay in that range or Postavi fails when painting them.
    ''' </summary>
    Private mButton(134) As System.Windows.Forms.RadioButton

    Private Sub frmFavoritiMali_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtArtikli As DataTable
        ' Lists active articles whose Vrsta is not 2 and that have a price row for this MT and
        ' register. Both values come from GetSetting and fall back to "0" when missing.
        dtArtikli = SelectResult("Select Artikli.ID as IDArtikla, Artikli.Naziv as NazivArtikla, Cjenik.MPC1 from Artikli inner join Cjenik on Cjenik.IDArtikla = Artikli.ID where Cjenik.MT=" & _
                        GetSetting(myEXEname, "Param", "MT", "0") & " and Cjenik.Kasa=" & _
                        GetSetting(myEXEname, "Param", "BrKase", "0") & " and Artikli.Vrsta <> 2 and Artikli.Aktivan = 1 order by Artikli.Naziv", False, Nothing)
        ' Grid is called after the data source is set because the columns it styles are created
        ' from this query's result.
        dgvArtikli.DataSource = dtArtikli

        ' Preselects the item at index 7; the combo must hold at least eight items or this line
        ' throws.
        cboFunk1.SelectedIndex = 7

        Grid()

        ' Every slot from 0 to 134 must be filled before Postavi runs, because Postavi and
        ' NultoPostavljanje touch all 135 entries.
        mButton(0) = RadioButton1
        mButton(1) = RadioButton2
        mButton(2) = RadioButton3
        mButton(3) = RadioButton4
        mButton(4) = RadioButton5
        mButton(5) = RadioButton6
        mButton(6) = RadioButton7
        mButton(7) = RadioButton8
        mButton(8) = RadioButton9
        mButton(9) = RadioButton10
        mButton(10) = RadioButton11
        mButton(11) = RadioButton12
        mButton(12) = RadioButton13
        mButton(13) = RadioButton14
        mButton(14) = RadioButton15
        mButton(15) = RadioButton16
        mButton(16) = RadioButton17
        mButton(17) = RadioButton18
        mButton(18) = RadioButton19
        mButton(19) = RadioButton20
        mButton(20) = RadioButton21
        mButton(21) = RadioButton22
        mButton(22) = RadioButton23
        mButton(23) = RadioButton24
        mButton(24) = RadioButton25
        mButton(25) = RadioButton26
        mButton(26) = RadioButton27
        mButton(27) = RadioButton28
        mButton(28) = RadioButton29
        mButton(29) = RadioButton30
        mButton(30) = RadioButton31
        mButton(31) = RadioButton32
        mButton(32) = RadioButton33
        mButton(33) = RadioButton34
        mButton(34) = RadioButton35
        mButton(35) = RadioButton36
        mButton(36) = RadioButton37
        mButton(37) = RadioButton38
        mButton(38) = RadioButton39
        mButton(39) = RadioButton40
        mButton(40) = RadioButton41
        mButton(41) = RadioButton42
        mButton(42) = RadioButton43
        mButton(43) = RadioButton44
        mButton(44) = RadioButton45
        mButton(45) = RadioButton46
        mButton(46) = RadioButton47
        mButton(47) = RadioButton48
        mButton(48) = RadioButton49
        mButton(49) = RadioButton50
        mButton(50) = RadioButton51
        mButton(51) = RadioButton52
        mButton(52) = RadioButton53
        mButton(53) = RadioButton54
        mButton(54) = RadioButton55
        mButton(55) = RadioButton56
        mButton(56) = RadioButton57
        mButton(57) = RadioButton58
        mButton(58) = RadioButton59
        mButton(59) = RadioButton60
        mButton(60) = RadioButton61
        mButton(61) = RadioButton62
        mButton(62) = RadioButton63
        mButton(63) = RadioButton64
        mButton(64) = RadioButton65
        mButton(65) = RadioButton66
        mButton(66) = RadioButton67
        mButton(67) = RadioButton68
        mButton(68) = RadioButton69
        mButton(69) = RadioButton70
        mButton(70) = RadioButton71
        mButton(71) = RadioButton72
        mButton(72) = RadioButton73
        mButton(73) = RadioButton74
        mButton(74) = RadioButton75
        mButton(75) = RadioButton76
        mButton(76) = RadioButton77
        mButton(77) = RadioButton78
        mButton(78) = RadioButton79
        mButton(79) = RadioButton80
        mButton(80) = RadioButton81
        mButton(81) = RadioButton82
        mButton(82) = RadioButton83
        mButton(83) = RadioButton84
        mButton(84) = RadioButton85
        mButton(85) = RadioButton86
        mButton(86) = RadioButton87
        mButton(87) = RadioButton88
        mButton(88) = RadioButton89
        mButton(89) = RadioButton90
        mButton(90) = RadioButton91
        mButton(91) = RadioButton92
        mButton(92) = RadioButton93
        mButton(93) = RadioButton94
        mButton(94) = RadioButton95
        mButton(95) = RadioButton96
        mButton(96) = RadioButton97
        mButton(97) = RadioButton98
        mButton(98) = RadioButton99
        mButton(99) = RadioButton100
        mButton(100) = RadioButton101
        mButton(101) = RadioButton102
        mButton(102) = RadioButton103
        mButton(103) = RadioButton104
        mButton(104) = RadioButton105
        mButton(105) = RadioButton106
        mButton(106) = RadioButton107
        mButton(107) = RadioButton108
        mButton(108) = RadioButton109
        mButton(109) = RadioButton110
        mButton(110) = RadioButton111
        mButton(111) = RadioButton112
        mButton(112) = RadioButton113
        mButton(113) = RadioButton114
        mButton(114) = RadioButton115
        mButton(115) = RadioButton116
        mButton(116) = RadioButton117
        mButton(117) = RadioButton118
        mButton(118) = RadioButton119
        mButton(119) = RadioButton120
        mButton(120) = RadioButton121
        mButton(121) = RadioButton122
        mButton(122) = RadioButton123
        mButton(123) = RadioButton124
        mButton(124) = RadioButton125
        mButton(125) = RadioButton126
        mButton(126) = RadioButton127
        mButton(127) = RadioButton128
        mButton(128) = RadioButton129
        mButton(129) = RadioButton130
        mButton(130) = RadioButton131
        mButton(131) = RadioButton132
        mButton(132) = RadioButton133
        mButton(133) = RadioButton134
        mButton(134) = RadioButton135

        Postavi(1)

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click

        ' Opens the other-functions form before this one closes.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Column indexes follow the select list order: ID of the article (hidden), name, then MPC1
    ''' price, right-aligned.
    ''' </summary>
    Sub Grid()
        dgvArtikli.Columns(0).Visible = False
        dgvArtikli.Columns(1).Width = 456
        dgvArtikli.Columns(1).HeaderText = "Naziv artikla"
        dgvArtikli.Columns(2).Width = 80
        dgvArtikli.Columns(2).HeaderText = "MPC1"
        dgvArtikli.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        ' Stops without saving when DozvolaOK refuses the check with code 244 for the current
        ' user.
        If Not DozvolaOK(244, myID, True) Then
            Exit Sub
        End If
        ' The command is built with whatever mTransaction holds now; the new transaction is
        ' assigned to it only after BeginTransaction below.
        Dim mySqlCmd As New SqlCommand("", myConnection, mTransaction)
        Dim myStr As String = ""
        Dim tekstPoruke As String = ""
        Dim pos As Integer = NađiPoziciju()
        Dim layer As Integer = NađiLayer()
        mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        mySqlCmd.Transaction = mTransaction
        Try
            ' Removing the existing row first means the slot ends up with exactly the one row
            ' inserted next, so saving twice on one slot replaces rather than duplicates.
            myStr = "DELETE from Favoriti where MT=" & _
                GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & _
                GetSetting(myEXEname, "Param", "BrKase", "0") & " and Mali=1 and Layer=" & _
                    layer & " and Pozicija=" & pos

            mySqlCmd.CommandText = myStr
            mySqlCmd.ExecuteNonQuery()

            ' Colors are stored as ARGB integers, for example Color.Red.ToArgb() gives -65536,
            ' which Postavi turns back into red with Color.FromArgb. Only the caption goes in as a
            ' parameter. With no selected article row, SelectedRows(0) throws and the catch rolls
            ' back the delete.
            myStr = "INSERT INTO Favoriti (MT,Kasa,Mali,Layer,Pozicija,IDArtikla,Boja,Tekst,boja_teksta) " & _
            "VALUES (" & GetSetting(myEXEname, "Param", "MT", "0") & "," & _
            GetSetting(myEXEname, "Param", "BrKase", "0") & ",1," & layer & "," & pos & "," & _
            dgvArtikli.SelectedRows(0).Cells(0).Value & "," & _
            btnBoja.BackColor.ToArgb() & ",@Tekst," & btnBoja.ForeColor.ToArgb() & ")"

            mySqlCmd.CommandText = myStr
            mySqlCmd.Parameters.AddWithValue("@Tekst", txtTekst.Text)
            mySqlCmd.ExecuteNonQuery()
            ' The delete and insert commit together; mTransaction is cleared so later commands do
            ' not pick up a finished transaction.
            mTransaction.Commit()
            mTransaction = Nothing
            Poruka(My.Resources.PODACI_SNIMLJENI)

            ' Redraws the same layer so the saved caption and colors appear on the slot at once.
            Postavi(layer)

        Catch ex As Exception
            ' The rollback undoes the delete as well, so a failed insert leaves the slot's old row
            ' in place.
            If mTransaction IsNot Nothing Then mTransaction.Rollback()
            mTransaction = Nothing
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub


    Private Sub btnBoja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBoja.Click
        ' Only the background color is chosen here; the saved text color is whatever ForeColor the
        ' button already has.
        dlgColor.Color = btnBoja.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            btnBoja.BackColor = dlgColor.Color
        End If
    End Sub
    ''' <summary>
    ''' Scans all slots and keeps the last checked one. If none is checked, the function returns its
    ''' default value 0, so slot 0 is used.
    ''' </summary>
    Private Function NađiPoziciju() As Integer
        '*** nalaženje pozicije buttona koji je selektiran *************
        For poz = 0 To 134
            If mButton(poz).Checked = True Then
                NađiPoziciju = poz
            End If
        Next
    End Function
    ''' <summary>
    ''' Draws one layer: defaults for every button, then visibility and size from the layout option,
    ''' then the stored favourites of that layer.
    ''' </summary>
    Sub Postavi(ByVal layer As Integer)
        ''*** postavi sve na neutralne parametre *********************************
        NultoPostavljanje()
        '*************************************************************************

        Dim rFavoriti As DataTable = SelectResult("Select * from Favoriti where MT=" & _
            GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & _
            GetSetting(myEXEname, "Param", "BrKase", "0") & " and Mali=1 and Layer=" & _
            layer & " Order By Pozicija", False, Nothing)

        ' read_opt returns the layout option as a string. "2" and "3" pick fixed slot lists; any
        ' other value keeps all 135 slots.
        Dim dump As String = read_opt(1, 211, False)
        Dim ar_dump As String = ""
        Dim size_x As Integer = 0
        Dim size_y As Integer = 0

        If dump = "2" Then
            ' Numbers are 1-based slot numbers wrapped in commas, so the InStr test below matches
            ' whole numbers only. For example ",3," matches slot 3 but not 13 or 33.
            ar_dump = ",1,3,5,7,9,11,13,16,18,20,22,24,26,28,31,33,35,37,39,41,43,46,48,50,52,54,56,58,61,63,65,67,69,71,73,76,78,80,82,84,86,88,91,93,95,97,99,101,103,106,108,110,112,114,116,118,121,123,125,127,129,131,133,"
            size_x = 132
            size_y = 50
        ElseIf dump = "3" Then
            ar_dump = ",1,3,5,7,9,11,13,31,33,35,37,39,41,43,61,63,65,67,69,71,73,91,93,95,97,99,101,103,"
            size_x = 132
            size_y = 100
        Else
            ' Builds ",1,2,...,135," so every slot passes the visibility test at the smaller 65 by
            ' 50 size.
            ar_dump = ","
            For i = 1 To 135
                ar_dump = ar_dump & i.ToString & ","
            Next
            size_x = 65
            size_y = 50
        End If

        For i = 0 To 134
            ' Converts the zero-based index to the 1-based list form. Under option "3", i = 1
            ' searches ",2,", which is not listed, so mButton(1) is hidden; i = 0 finds ",1," and
            ' is resized to 132 by 100.
            If InStr(ar_dump, "," & i + 1 & ",") > 0 Then
                mButton(i).Size = New Size(size_x, size_y)
            Else
                ' Nothing in this form sets Visible back to True, so a hidden slot stays hidden on
                ' later redraws.
                mButton(i).Visible = False
            End If
        Next

        For i As Integer = 0 To rFavoriti.Rows.Count - 1
            ' Pozicija is used directly as the array index. The Tag holds the article ID, and
            ' NultoPostavljanje leaves Tag at 0 for empty slots.
            mButton(rFavoriti.Rows(i)("Pozicija")).Tag = rFavoriti.Rows(i)("IDArtikla")
            ' Prefixing an empty string turns a null Tekst into an empty caption instead of
            ' failing.
            mButton(rFavoriti.Rows(i)("Pozicija")).Text = "" & rFavoriti.Rows(i)("Tekst")
            mButton(rFavoriti.Rows(i)("Pozicija")).BackColor = Color.FromArgb(CInt(rFavoriti.Rows(i)("Boja")))
            mButton(rFavoriti.Rows(i)("Pozicija")).ForeColor = Color.FromArgb(CInt(rFavoriti.Rows(i)("boja_teksta")))
            ' A stored favourite also gets the layout size, though its visibility is left as the
            ' layout step set it.
            mButton(rFavoriti.Rows(i)("Pozicija")).Size = New Size(size_x, size_y)
        Next
    End Sub
    ''' <summary>
    ''' Resets caption, Tag and colors on all 135 buttons so favourites of a layer drawn earlier do
    ''' not remain. Size and visibility are left to Postavi.
    ''' </summary>
    Sub NultoPostavljanje()
        ''*** postavi sve na neutralne parametre *********************************
        For i As Integer = 0 To 134
            mButton(i).Tag = 0
            mButton(i).Text = ""
            mButton(i).BackColor = Color.DarkGray
            mButton(i).ForeColor = Color.Black
        Next
        '*************************************************************************
    End Sub

    Private Sub btnABC_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnABC.Click
        ' Replaces the caption box with the text returned by the on-screen keyboard form.
        txtTekst.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnBriši_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBriši.Click
        ' Stops without deleting when DozvolaOK refuses the check with code 245.
        If Not DozvolaOK(245, myID, True) Then
            Exit Sub
        End If
        Dim mySqlCmd As New SqlCommand("", myConnection, mTransaction)
        Dim myStr As String = ""
        Dim poruka As String = ""
        Dim pos As Integer = NađiPoziciju()
        Dim layer As Integer = NađiLayer()
        Try
            ' Deletes only the checked slot on the selected layer. The command runs without the
            ' explicit transaction that saving uses, so a single statement takes effect on its
            ' own.
            myStr = "DELETE from Favoriti where MT=" & _
                GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & _
                GetSetting(myEXEname, "Param", "BrKase", "0") & " and Mali=1 and Layer=" & layer & _
                " and Pozicija=" & pos

            mySqlCmd.CommandText = myStr
            mySqlCmd.ExecuteNonQuery()

            ' Redraws the layer so the cleared slot goes back to the gray defaults.
            Postavi(layer)

        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub dgvArtikli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvArtikli.Click
        Try
            ' Copies the article name into the caption box as a starting value. The empty catch
            ' covers the case of no selected row.
            txtTekst.Text = dgvArtikli.SelectedRows(0).Cells(1).Value
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPretraga_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPretraga.TextChanged
        Dim dtArtikli As DataTable = Nothing
        ' Reruns the article query on every text change. Single quotes are doubled so the text
        ' stays inside the LIKE literal, for example "Pi'a" becomes '%Pi''a%'.
        dtArtikli = SelectResult("Select Artikli.ID as IDArtikla, Artikli.Naziv as NazivArtikla, Cjenik.MPC1 from Artikli inner join Cjenik on Cjenik.IDArtikla = Artikli.ID where Cjenik.MT=" & _
                        GetSetting(myEXEname, "Param", "MT", "0") & " and Cjenik.Kasa=" & _
                        GetSetting(myEXEname, "Param", "BrKase", "0") & " and Artikli.Vrsta <> 2 and Artikli.Aktivan = 1 and Naziv like '%" & txtPretraga.Text.Replace("'", "''") & "%' order by Artikli.Naziv", False, Nothing)
        ' A new data source regenerates the columns, so Grid has to be applied again.
        dgvArtikli.DataSource = dtArtikli
        Grid()
    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Filling the search box from the on-screen keyboard raises TextChanged, which reruns the
        ' filter.
        txtPretraga.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub dgvArtikli_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvArtikli.RowEnter
        Try
            ' Does the same as the click handler each time a row is entered, including during
            ' keyboard navigation. Errors are ignored as there.
            txtTekst.Text = dgvArtikli.SelectedRows(0).Cells(1).Value
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The function has no declared return type. Layer 4 is the fallback whenever none of the first
    ''' three buttons is checked.
    ''' </summary>
    Private Function NađiLayer()
        If rbLayer1.Checked Then
            Return 1
        ElseIf rbLayer2.Checked Then
            Return 2
        ElseIf rbLayer3.Checked Then
            Return 3
        Else
            Return 4
        End If
    End Function
End Class
