' Lists, per operator, the total of item amounts on bills not yet closed for the location and till
' numbers read from the MT and BrKase settings, with a grand total below the grid. Clicking the
' first grid column closes the selected operator's bills. It either opens frmObracunBlagajnika or,
' after confirmation, runs a fiscal or ObracunKase printout and then sets KonobarZakljucen = 1.
' Clicking the second column opens frmVrstePlacanjaKonobar with that operator's totals per payment
' type. The global myID is temporarily switched to the selected operator during closing, with its
' previous value kept in lblIDOrig.
Imports System.Data.SqlClient

Public Class frmPregledPoKonobarima

    ''' <summary>
    ''' Escape behaves like the OK button, reopening frmOstaleFunkcije and closing this form; any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub frmPregledPoKonobarima_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                btnOK_Click(sender, e)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPregledPoKonobarima_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Prikaz()
        ' The size must be fixed before the path is built, because every arc and line below is
        ' computed from Width and Height.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Height = 534
        Me.Width = 728
        ' Each corner arc uses a 40x40 rectangle, giving a 20-pixel radius; for example, the
        ' top-right arc starts at x = 728 - 40 = 688. The form is clipped to that rounded outline.
        Dim gp As New Drawing2D.GraphicsPath
        gp.StartFigure()
        gp.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        gp.AddLine(40, 0, Width - 40, 0)
        gp.AddArc(New Rectangle(Width - 40, 0, 40, 40), -90, 90)
        gp.AddLine(Width, 40, Width, Height - 40)
        gp.AddArc(New Rectangle(Width - 40, Height - 40, 40, 40), 0, 90)
        gp.AddLine(Width - 40, Height, 40, Height)
        gp.AddArc(New Rectangle(0, Height - 40, 40, 40), 90, 90)
        gp.CloseFigure()
        Me.Region = New Region(gp)

        ' The Escape hint is shown only when the NacinRada setting equals "2".
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
        Else
            lblEsc.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sums RacuniS.Iznos over open bills (KonobarZakljucen = 0), grouped by operator. The left
    ''' join keeps bills whose Konobar has no Operateri row, which produces a row with a null
    ''' IDOperatera.
    ''' </summary>
    Public Sub Prikaz()
        Dim Tablica As DataTable = Nothing
        ' When DozvolaOK(308, myID, False) returns False, only rows for the current myID are
        ' listed; otherwise every operator with open bills is listed.
        If Not DozvolaOK(308, myID, False) Then
            ' Adding 0 to the setting string forces a numeric conversion, so the number, not the
            ' raw text, is concatenated into the SQL.
            Tablica = SelectResult("select Operateri.ID as IDOperatera, ImeOperatera, SUM(Iznos) as Iznos from  RacuniG inner Join RacuniS on RacuniG.ID=RacuniS.ID " & _
                " left join Operateri on RacuniG.Konobar=Operateri.ID " & _
                " where racuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                " and RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & _
                " and RacuniG.KonobarZakljucen = 0 " & _
                " and RacuniG.Konobar = " & myID & _
                " group by Operateri.ID, Operateri.ImeOperatera ", False, Nothing)
        Else
            Tablica = SelectResult("select Operateri.ID as IDOperatera, ImeOperatera, SUM(Iznos) as Iznos from  RacuniG inner Join RacuniS on RacuniG.ID=RacuniS.ID " & _
                " left join Operateri on RacuniG.Konobar=Operateri.ID " & _
                " where racuniG.MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & _
                " and RacuniG.Kasa=" & 0 + GetSetting(myEXEname, "Param", "BrKase", "0") & _
                " and RacuniG.KonobarZakljucen = 0 " & _
                " group by Operateri.ID, Operateri.ImeOperatera ", False, Nothing)
        End If

        DataGridView1.DataSource = Tablica
        DataGridView1.ClearSelection()
        ' The grand total is summed from the bound rows; for example, rows of 120.50 and 79.50
        ' display "200.00".
        Dim suma As Decimal = 0
        For i As Integer = 0 To DataGridView1.RowCount - 1
            suma += DataGridView1.Rows(i).Cells("Iznos").Value
        Next
        lblIznos.Text = Format(suma, "#,##0.00")

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        frmOstaleFunkcije.Show()
        Me.Close()

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' The handler reads SelectedRows(0), not e.RowIndex. Rows with a null or zero operator ID
        ' do nothing.
        If IsDBNull(DataGridView1.SelectedRows(0).Cells("IDOperatera").Value) Then Exit Sub
        If DataGridView1.SelectedRows(0).Cells("IDOperatera").Value <> 0 Then
            If e.ColumnIndex = 0 Then
                ' The current myID is parked in lblIDOrig so it can be restored once the selected
                ' operator's closing is done.
                lblIDOrig.Text = myID
                myID = DataGridView1.SelectedRows(0).Cells("IDOperatera").Value
                ' When UnosNovcanika is "1", closing is handed to frmObracunBlagajnika with lblA
                ' set to "1", and myID is restored after the dialog returns.
                If GetSetting(myEXEname, "Param", "UnosNovcanika", "0") = "1" Then
                    frmObracunBlagajnika.lblA.Text = "1"
                    frmObracunBlagajnika.ShowDialog()
                    myID = lblIDOrig.Text
                Else
                    ' The default button is No, so pressing Enter does not start the closing.
                    If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Obračun_blagajnika0 & DataGridView1.SelectedRows(0).Cells("ImeKonobara").Value & ")", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = vbNo Then
                        Exit Sub
                    End If
                    '-------------------------------------------------
                    Dim Za_Komand As New SqlClient.SqlCommand("", myConnection, mTransaction)
                    Try
                        'ISPIS ZA FISKALNE APARATE
                        If (GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena) Then
                            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                                Call FiskalniIspisObracunOperatera_0()
                            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                                Call FiskalniIspisObracunOperatera_1()
                            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                                Call FiskalniIspisObracunOperatera_2()
                            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                                Call ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), 0 + GetSetting(myEXEname, "Param", "BrKase", "0"), 0, "01011000", "01011000", True, 0, False, True, "", False, False)
                            End If
                        Else
                            Call ObracunKase(0 + GetSetting(myEXEname, "Param", "MT", "0"), 0 + GetSetting(myEXEname, "Param", "BrKase", "0"), 0, "01011000", "01011000", True, 0, False, True, "", False, False)
                        End If

                        ' Closes the open bills of this waiter on this location and till, the
                        ' same set that is listed.
                        Za_Komand.CommandText = "Update RacuniG set KonobarZakljucen = 1 where Konobar = @Konobar and MT = @MT and Kasa = @Kasa"
                        ' The MT and Kasa values are passed as the raw setting strings.
                        Za_Komand.Parameters.AddWithValue("@Konobar", DataGridView1.SelectedRows(0).Cells("IDOperatera").Value)
                        Za_Komand.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                        Za_Komand.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                        Za_Komand.ExecuteNonQuery()
                        ' This confirmation is reached only if the printout and the update both
                        ' succeeded. An exception from printing skips the update and is shown in
                        ' the error box instead.
                        Poruka(My.Resources.BLAGAJNIK0 & DataGridView1.SelectedRows(0).Cells("ImeKonobara").Value & My.Resources._ZAKLJUČEN)
                    Catch ex As Exception
                        Za_Komand = Nothing
                        moj_msgbox(ex.Message, My.Resources.Zaključenje_blagajnika, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try

                    ' After restoring myID, the grid is refreshed, so the closed operator's row
                    ' disappears because it now has KonobarZakljucen = 1.
                    myID = lblIDOrig.Text
                    Prikaz()
                End If
            ElseIf e.ColumnIndex = 1 Then
                ' Totals RacuniP amounts per payment type for the same open bills of the selected
                ' operator, ordered by payment ID.
                Dim Tablica As DataTable = SelectResult(" Select RacuniP.IDPlacanja as ID, VrstePlacanja.Naziv as VrstaPlacanja, SUM(RacuniP.Iznos) as Iznos from RacuniP" & _
                        " inner join RacuniG on RacuniP.ID = RacuniG.ID " & _
                        " inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja " & _
                        " where RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0") & _
                        " And RacuniG.Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                        " And RacuniG.Konobar = " & DataGridView1.SelectedRows(0).Cells("IDOperatera").Value & _
                        " and RacuniG.KonobarZakljucen = 0 " & _
                        " group by RacuniP.IDPlacanja, VrstePlacanja.Naziv " & _
                        " order by RacuniP.IDPlacanja", False, Nothing)
                ' The other form's label and grid are filled before ShowDialog, so they already
                ' show this operator's data when it opens.
                frmVrstePlacanjaKonobar.lblKonobar.Text = DataGridView1.SelectedRows(0).Cells("ImeKonobara").Value
                frmVrstePlacanjaKonobar.dgvPlacanja.DataSource = Tablica
                frmVrstePlacanjaKonobar.dgvPlacanja.ClearSelection()
                frmVrstePlacanjaKonobar.ShowDialog()
            End If
        End If

    End Sub


End Class
