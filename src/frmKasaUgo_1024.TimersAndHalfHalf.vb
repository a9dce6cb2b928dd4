' Handles the till form's idle timeout, grid-row clicks, the blinking alert for arrived data and
' the half-portion toggle on order lines. Timer1 counts down on btnKraj when the timeout is
' enabled. At zero it prints the current order the configured number of times and returns to the
' login form. User clicks call LogoutTimer. A grid click shows or hides the function buttons
' configured with code 33. Timer2 turns Timer3's blinking of btnPodaci1 on and off. PolaPola uses
' the shared fnPolPol flag to switch the last order line between a half portion on its own seat
' and a full portion.
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "[ TIMERI ]"

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The countdown runs only when TimeOutAktivan is "1". Otherwise the button caption is
        ' cleared on every tick.
        If GetSetting(myEXEname, "Param", "TimeOutAktivan", "0") = "1" Then
            ' btnKraj.Text holds the remaining tick count and depends on implicit string-to-number
            ' conversion. For example, "30" becomes 29 and is written back as "29".
            btnKraj.Text = btnKraj.Text - 1
            If btnKraj.Text = "0" Then
                ' With BezStolova set to "1", the order is printed and the form logs out only when
                ' the grid is empty. A non-empty grid calls LogoutTimer instead.
                If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                    If dgvKasaUgo.RowCount = 0 Then
                        myStol = lblStol.Text
                        myBrojNarudzbe = lblNarudzba.Text
                        myKopija = False
                        myImeOperatera = myName
                        ' CInt throws on a non-numeric setting. A value of 0 or less skips the
                        ' loop, so nothing prints but the form still returns to login.
                        Dim BrPrimjerakaNarudzbe As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))
                        For i As Integer = 1 To BrPrimjerakaNarudzbe
                            ' Only the first pass is the original. Passes 2 to n set myKopija.
                            If i > 1 Then myKopija = True Else myKopija = False
                            If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                                ' Only the last pass supplies True as an optional argument. With 3
                                ' copies, passes 1 and 2 call without it and pass 3 calls with
                                ' True.
                                If i = BrPrimjerakaNarudzbe Then
                                    PrintNarudzbeRAW(, , True)
                                Else
                                    PrintNarudzbeRAW()
                                End If
                            Else
                                If i = BrPrimjerakaNarudzbe Then
                                    PrintNarudzbe(myMT, myKasa, myStol, , True)
                                Else
                                    PrintNarudzbe(myMT, myKasa, myStol)
                                End If
                            End If
                        Next
                        ' The login form is shown before this form closes.
                        Call frmLoginUGO.Show()
                        Me.Close()
                    Else
                        LogoutTimer()
                    End If
                Else
                    ' Same print-and-logout sequence as the empty-grid case above, but without
                    ' checking the grid.
                    myStol = lblStol.Text
                    myBrojNarudzbe = lblNarudzba.Text
                    myKopija = False
                    myImeOperatera = myName
                    Dim BrPrimjerakaNarudzbe As Integer = CInt(GetSetting(myEXEname, "Param", "BrojPrimjerakaNarudzbe", "1"))
                    For i As Integer = 1 To BrPrimjerakaNarudzbe
                        If i > 1 Then myKopija = True Else myKopija = False
                        If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "0") = "1" Then
                            If i = BrPrimjerakaNarudzbe Then
                                PrintNarudzbeRAW(, , True)
                            Else
                                PrintNarudzbeRAW()
                            End If
                        Else
                            If i = BrPrimjerakaNarudzbe Then
                                PrintNarudzbe(myMT, myKasa, myStol, , True)
                            Else
                                PrintNarudzbe(myMT, myKasa, myStol)
                            End If
                        End If
                    Next
                    Call frmLoginUGO.Show()
                    Me.Close()
                End If
            End If
        Else
            btnKraj.Text = ""
        End If
        ' Runs on every tick whatever the timeout setting. It shows the date as day.month.year,
        ' three spaces, then the 24-hour time with seconds.
        lblLogout.Text = Format(Date.Now, "dd.MM.yyyy") & "   " & Format(Date.Now, "HH:mm:ss")
    End Sub
#End Region

#Region "[ KLIK NA BILO STO SPREČAVA LOGOUT TIMER KOJI JE VEĆ KRENUO ]"

    Private Sub GroupBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
        LogoutTimer()
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Besides calling LogoutTimer, a click on the amount label also runs Postavi(1) and
    ''' BrziOdjeliBorderColor.
    ''' </summary>
    Private Sub lblIznos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIznos.Click
        LogoutTimer()
        Postavi(1)
        BrziOdjeliBorderColor()
    End Sub
#End Region

#Region "[ KLIK NA ARTIKL U DATAGRIDU ]"
    Private Sub dgvKasaUgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvKasaUgo.Click
        LogoutTimer()
        ' Nothing changes unless the grid has rows and a selected row.
        If dgvKasaUgo.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvKasaUgo.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        Dim DT As DataTable = Nothing
        Dim DTA As DataTable = Nothing
        ' For a line already marked Ispisano, every function button whose configured code is 33 is
        ' hidden.
        If dgvKasaUgo.SelectedRows(0).Cells.Item("Ispisano").Value = True Then
            ' The bounds 0 To 1 + 6 give eight passes. They read columns Funk1 to Funk8 and map to
            ' MyControlArray indexes 0 to 7.
            For i As Integer = 0 To 1 + 6
                ' Each pass queries one FunkN column of the Kase row for this till, selected by
                ' the MT and BrKase settings. An index is touched only when that row exists and
                ' its value equals 33.
                DT = SelectResult("Select " & "Funk" & (i + 1).ToString & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"))
                If DT.Rows.Count > 0 Then
                    If DT.Rows(0)("Funk" & (i + 1).ToString) = 33 Then
                        CType(MyControlArray.Item(i), Control).Visible = False
                    End If
                End If
            Next
        Else
            ' For an unprinted line, the code-33 buttons follow the article's MalaPorcija flag:
            ' True shows them, anything else hides them.
            DTA = SelectResult("Select MalaPorcija from Artikli where ID=" & dgvKasaUgo.SelectedRows(0).Cells.Item("IDArtikla").Value)
            If DTA.Rows(0).Item("MalaPorcija") = True Then
                For i As Integer = 0 To 1 + 6
                    DT = SelectResult("Select " & "Funk" & (i + 1).ToString & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"))
                    If DT.Rows.Count > 0 Then
                        If DT.Rows(0)("Funk" & (i + 1).ToString) = 33 Then
                            CType(MyControlArray.Item(i), Control).Visible = True
                        End If
                    End If
                Next
            Else
                For i As Integer = 0 To 1 + 6
                    DT = SelectResult("Select " & "Funk" & (i + 1).ToString & " from Kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"))
                    If DT.Rows.Count > 0 Then
                        If DT.Rows(0)("Funk" & (i + 1).ToString) = 33 Then
                            CType(MyControlArray.Item(i), Control).Visible = False
                        End If
                    End If
                Next
            End If
        End If
    End Sub
#End Region

#Region "[ TIMER ZA PROVJERU STATUSA DOLASKA NARUDZBI]"
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Visibility of btnPodaci1 mirrors _ima_pristiglih_podataka, and Timer3 runs only while
        ' that flag is set.
        If _ima_pristiglih_podataka Then
            btnPodaci1.Visible = True
            Timer3.Enabled = True
        Else
            btnPodaci1.Visible = False
            Timer3.Enabled = False
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim OK_iBlend As New CButtonLib.cBlendItems
        If btnPodaci1.Visible = True Then
            ' Tag alternates between "0" and "1", so each tick swaps the blend's centre colour
            ' between dark red and green. Both ends stay at 64,0,0. Any Tag other than "0" takes
            ' the green branch and resets the Tag to "0".
            If btnPodaci1.Tag = "0" Then
                btnPodaci1.Tag = "1"
                OK_iBlend.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
                OK_iBlend.iPoint = New Single() {0.0F, 0.5061728F, 1.0F}
                btnPodaci1.ColorFillBlend = OK_iBlend
            Else
                btnPodaci1.Tag = "0"
                OK_iBlend.iColor = New Color() {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
                OK_iBlend.iPoint = New Single() {0.0F, 0.5061728F, 1.0F}
                btnPodaci1.ColorFillBlend = OK_iBlend
            End If
        End If
    End Sub
#End Region

#Region "[POLAPOLA ZA UGOSTITELJE]"
    ''' <summary>
    ''' The target is the Narudzbe row whose BrStavke matches the last grid row, on the current MT,
    ''' till, table and order. The updates run on myConnection inside mTransaction, and fnPolPol
    ''' records which half of the toggle comes next.
    ''' </summary>
    Public Sub PolaPola()
        Dim Komanda As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim Update As String = ""
        Dim Boja1 As Color
        Dim Boja2 As Color

        Dim Stolica As Integer
        Dim ID As Int64

        Dim DT As DataTable
        Dim DTA As DataTable

        Stolica = 0
        ID = 0
        Boja1 = Color.FromArgb(64, 0, 0)
        Boja2 = Color.FromArgb(255, 255, 192)
        DTA = Nothing

        DT = SelectResult("Select ID from Narudzbe " _
                          & " where MT=" & (GetSetting(myEXEname, "Param", "MT", "0")) _
                          & " and Kasa=" & (GetSetting(myEXEname, "Param", "BrKase", "0")) _
                          & " and Stol=" & lblStol.Text _
                          & " and BrojNarudzbe=" & lblNarudzba.Text _
                          & " and BrStavke=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells.Item("BrStavke").Value)
        If DT.Rows.Count > 0 Then
            ID = DT.Rows(0)("ID")
            ' When fnPolPol is True, the previous call split the line. This call restores quantity
            ' 1 and seat 0, then clears the flag. Button colours are left unchanged here.
            If (fnPolPol = True) Then
                Update = "UPDATE Narudzbe SET Kolicina=1, Stolica=0 " _
                    & " where id=" & ID
                Komanda.CommandText = Update
                Komanda.ExecuteNonQuery()
                ' With NarudzbeCook set to "1", the copy table is updated by the same ID so both
                ' tables stay aligned.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    Update = "UPDATE NarudzbeCook SET Kolicina=1, Stolica=0 " _
                        & " where id=" & ID
                    Komanda.CommandText = Update
                    Komanda.ExecuteNonQuery()
                End If
                fnPolPol = False
                lblStolica.Text = 0
            Else
                ' The new seat number is one above the highest seat on this order. MAX returns
                ' NULL when nothing matches, which gives seat 1. For example, a maximum of 2 sets
                ' the line to Kolicina 0.5 and Stolica 3. Adding 0 makes the setting and label
                ' strings convert to numbers.
                DTA = SelectResult("Select MAX(Stolica) as Stolica from Narudzbe" _
                   & " where MT=" & (0 + GetSetting(myEXEname, "Param", "MT", "0")) _
                   & " and Kasa=" & (0 + GetSetting(myEXEname, "Param", "BrKase", "0")) _
                   & " and Stol=" & (0 + lblStol.Text) _
                   & " and BrojNarudzbe=" & (0 + lblNarudzba.Text))
                If IsDBNull(DTA.Rows(0)("Stolica")) Then
                    Stolica = 1
                Else
                    Stolica = DTA.Rows(0)("Stolica") + 1
                End If
                Update = "UPDATE Narudzbe SET Kolicina=0.5, Stolica=" & Stolica _
                    & " where ID=" & ID
                Komanda.CommandText = Update
                Komanda.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    Update = "UPDATE NarudzbeCook SET Kolicina=0.5, Stolica=" & Stolica _
                        & " where id=" & ID
                    Komanda.CommandText = Update
                    Komanda.ExecuteNonQuery()
                End If
                fnPolPol = True
                ' Among the eight function buttons, only those with Tag 12 get the Boja1
                ' foreground and Boja2 background.
                For x As Integer = 0 To 7
                    If (CType(MyControlArray.Item(x), Control).Tag = 12) Then
                        MyControlArray.Item(x).ForeColor = Boja1
                        CType(MyControlArray.Item(x), Control).BackColor = Boja2
                    End If
                Next
            End If
        End If
        ' Prikaz runs whether or not a matching order row was found.
        Prikaz()
    End Sub
#End Region
End Class
