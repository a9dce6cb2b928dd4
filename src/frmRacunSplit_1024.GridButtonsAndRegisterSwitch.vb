' Drives the split-bill form's controls: a two-colour toggle button, 16-row paging for the
' dgvNaStolu and dgvZaNaplatu grids, per-item discount entry on dgvZaNaplatu, and two actions on
' lblIznos. Holding the mouse on lblIznos while the Drzava setting is "1" starts Timer1; releasing
' before it ticks stops it. If it ticks, PrebacajKase runs, and when KasaPrebacena is set, every
' row of both grids is renumbered and the order tables are updated through the shared
' myConnection/mTransaction. A completed click on lblIznos reads SmartPOS.d and passes its
' contents to naplati_sve.
Imports System.Data.SqlClient
Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Tag holds the toggle state, "1" or "0", flipped on each MouseUp.
    ''' </summary>
    Friend WithEvents btnStavkeDetaljno As CButtonLib.CButton
    ''' <summary>
    ''' Enabled only between MouseDown and MouseUp on lblIznos, so it ticks only when the label is
    ''' held longer than its interval.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust1 As System.Windows.Forms.DataGridViewButtonColumn

    ''' <summary>
    ''' A Tag that is neither "1" nor "0", such as an unset one, falls to the Else branch, so the
    ''' first press sets "1" and the green middle colour. Both branches use the same blend
    ''' positions; only the middle colour differs, so the colour always matches the current Tag.
    ''' </summary>
    Private Sub btnStavkeDetaljno_MouseUp(sender As Object, e As MouseEventArgs) Handles btnStavkeDetaljno.MouseUp
        Dim col As New CButtonLib.cBlendItems

        If btnStavkeDetaljno.Tag = "1" Then
            btnStavkeDetaljno.Tag = "0"
            col.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
            col.iPoint = {0.0F, 0.5061728F, 1.0F}
            btnStavkeDetaljno.ColorFillBlend = col

        Else
            btnStavkeDetaljno.Tag = "1"
            col.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            col.iPoint = {0.0F, 0.5061728F, 1.0F}
            btnStavkeDetaljno.ColorFillBlend = col

        End If
    End Sub

    ''' <summary>
    ''' Pages up 16 rows, clamping at the top: a first visible row of 20 becomes 4, while 10 becomes
    ''' 0.
    ''' </summary>
    Private Sub btnUP_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP.MouseUp
        Dim PrviVidljivi As Integer

        If dgvNaStolu.RowCount = 0 Then Exit Sub

        PrviVidljivi = dgvNaStolu.FirstDisplayedScrollingRowIndex
        If PrviVidljivi <= 16 Then
            dgvNaStolu.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvNaStolu.FirstDisplayedScrollingRowIndex = dgvNaStolu.FirstDisplayedScrollingRowIndex - 16
        End If
    End Sub

    ''' <summary>
    ''' Pages down 16 rows only when the target row exists: with 30 rows, first visible 10 moves to
    ''' 26, but first visible 20 (20 + 16 = 36 &gt;= 30) stays put.
    ''' </summary>
    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp
        If dgvNaStolu.RowCount = 0 Then Exit Sub


        If dgvNaStolu.FirstDisplayedScrollingRowIndex + 16 >= dgvNaStolu.Rows.Count Then Exit Sub
        dgvNaStolu.FirstDisplayedScrollingRowIndex = dgvNaStolu.FirstDisplayedScrollingRowIndex + 16

    End Sub

    ''' <summary>
    ''' Same upward paging as btnUP, applied to dgvZaNaplatu.
    ''' </summary>
    Private Sub btnUP1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUP1.MouseUp
        If dgvZaNaplatu.RowCount = 0 Then Exit Sub
        Dim PrviVidljivi As Integer

        PrviVidljivi = dgvZaNaplatu.FirstDisplayedScrollingRowIndex
        If PrviVidljivi <= 16 Then
            dgvZaNaplatu.FirstDisplayedScrollingRowIndex = 0
        Else
            dgvZaNaplatu.FirstDisplayedScrollingRowIndex = dgvZaNaplatu.FirstDisplayedScrollingRowIndex - 16
        End If
    End Sub

    ''' <summary>
    ''' Same downward paging as btnDown, applied to dgvZaNaplatu.
    ''' </summary>
    Private Sub btnDown1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown1.MouseUp

        If dgvZaNaplatu.RowCount = 0 Then Exit Sub
        If dgvZaNaplatu.FirstDisplayedScrollingRowIndex + 16 >= dgvZaNaplatu.Rows.Count Then Exit Sub

        dgvZaNaplatu.FirstDisplayedScrollingRowIndex = dgvZaNaplatu.FirstDisplayedScrollingRowIndex + 16

    End Sub

    ''' <summary>
    ''' Guards run in order, and any failing one exits with nothing written: the tax-exempt toggle,
    ''' the Cent setting, the column index, the printer or discount settings, permission 302, an
    ''' empty grid and an active loyalty tag. Only after all of them is the user asked for a
    ''' discount.
    ''' </summary>
    Private Sub dgvZaNaplatu_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvZaNaplatu.CellContentClick

        If btnOslobođenoPoreza.Tag = "1" Then Exit Sub

        If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then Exit Sub

        If e.ColumnIndex = 10 Then

            ' When the FiskalnaBlagajna setting is "1", BihPrinterImaPopust decides. Otherwise
            ' DozvoljenPopustUGO decides.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" Then
                If GetSetting(myEXEname, "Param", "BihPrinterImaPopust", "0") = "0" Then
                    moj_msgbox(My.Resources.VAŠ_FISKALNI_PRINTER_NEMA_MOGU, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) : Exit Sub
                End If
            Else
                If GetSetting(myEXEname, "Param", "DozvoljenPopustUGO", "0") <> "1" Then moj_msgbox(My.Resources.OPCIJA_DEFINIRANJA_POPUSTA_JE_, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) : Exit Sub
            End If

            If Not DozvolaOK(302, myID, True) Then Exit Sub

            If dgvZaNaplatu.RowCount = 0 Then Exit Sub
            If btnLoyality.Tag <> "" Then moj_msgbox(My.Resources.UZ_LOYALITY_POPUST_NIJE_MOGUĆ_, My.Resources.POPUST0, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) : Exit Sub

            ' The discount applies to the first selected row, which every later step reads through
            ' SelectedRows(0).
            Dim Popust As Decimal = frmKolicina.Num(True, My.Resources.POPUST_STAVKE, False, 0D, False, True, False, -1, -1D, False)

            Try
                Dim Query As String = ""
                Dim mySqlCommand As New SqlCommand("", myConnection, mTransaction)
                Dim Res As DataTable = Nothing
                Dim LoyBod As DataTable = Nothing
                ' The article must allow discounts and must not be an ArtikliBON item. If either
                ' check fails, or no row is found, nothing is saved and no message is shown.
                Res = SelectResult("Select Artikli_Dodatno.DozvoljenPopust,Artikli.Ambalaza,Artikli.ArtikliBON from Artikli_Dodatno inner join Artikli on Artikli.ID=Artikli_Dodatno.IDArtikla where IDArtikla=" & dgvZaNaplatu.SelectedRows(0).Cells("IDArtikla1").Value, False, Nothing)
                If Res.Rows.Count > 0 Then
                    If Res.Rows(0).Item("DozvoljenPopust") = True And Res.Rows(0).Item("ArtikliBON") = False Then
                        ' The Decimal is turned into text with the current culture, so a decimal
                        ' comma is replaced by a dot for the SQL literal.
                        Query = "UPDATE Narudzbe SET Popust = " & Replace(Popust, ",", ".") & " where ID = " & dgvZaNaplatu.SelectedRows(0).Cells("ID1").Value
                        mySqlCommand.CommandText = Query
                        mySqlCommand.ExecuteNonQuery()

                        dgvZaNaplatu.SelectedRows(0).Cells("Popust1").Value = Popust
                        ' Cijena and Popust are read back from Narudzbe instead of using the grid,
                        ' so the line total uses the stored unit price.
                        LoyBod = SelectResult("Select Cijena, Popust from Narudzbe where ID = " & dgvZaNaplatu.SelectedRows(0).Cells("ID1").Value, False, Nothing)

                        ' Total = quantity × price minus the discount percent of that. Example: 2
                        ' × 10.00 = 20.00, less 15% (3.00) = 17.00, rounded to 2 places with
                        ' midpoints going away from zero.
                        dgvZaNaplatu.SelectedRows(0).Cells("Cijena1").Value = Math.Round(((dgvZaNaplatu.SelectedRows(0).Cells("Kolicina1").Value * LoyBod.Rows(0).Item("Cijena")) - ((dgvZaNaplatu.SelectedRows(0).Cells("Kolicina1").Value * LoyBod.Rows(0).Item("Cijena")) * (LoyBod.Rows(0).Item("Popust") / 100))), 2, MidpointRounding.AwayFromZero)
                    End If
                End If
            Catch ex As Exception
                ' Closes the busy panel if it is open, so the error box is not hidden behind it.
                If Application.OpenForms.OfType(Of pnl_radim)().Any Then poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_NARUDŽBE1 & vbNewLine & vbNewLine & ex.Message, My.Resources.POPUST0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try

            ' Totals are recalculated only after a successful save. The error path exits before
            ' this line.
            Iznos()
        End If


    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabled first so one long press runs the transfer only once.
        Timer1.Enabled = False

        PrebacajKase()

        Dim Redovi As Integer
        Dim Query As String = ""
        Dim mySqlCommand As New SqlCommand("", myConnection, mTransaction)
        Dim Res As DataTable = Nothing
        Dim i As Integer

        If KasaPrebacena Then
            nudMT.Value = GetSetting(myEXEname, "Param", "MT", "0")
            nudBrKase.Value = GetSetting(myEXEname, "Param", "BrKase", "0")
            ' The next order number for this MT, Kasa and table is the highest existing one plus
            ' one. Example: a max of 7 gives 8, and no rows (DBNull) gives 1.
            Res = SelectResult("Select max(BrojNarudzbe) as Br from Narudzbe where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and Stol=" & lblStol.Text, False, Nothing)
            If IsDBNull(Res.Rows(0).Item("Br")) Then
                Redovi = 1
            Else
                Redovi = Res.Rows(0).Item("Br") + 1
            End If

            If dgvZaNaplatu.RowCount > 0 Then
                ' Every row in dgvZaNaplatu gets the new order number, item numbers 1..n in grid
                ' order, and the MT/Kasa values just loaded from settings. The same ID1 value is
                ' the key in each table.
                For i = 0 To dgvZaNaplatu.RowCount - 1

                    Query = "UPDATE Narudzbe SET BrojNarudzbe=" & Redovi & ", BrStavke=" & i + 1 & _
                        ", MT=" & nudMT.Value & ", Kasa=" & nudBrKase.Value & _
                        " where ID=" & dgvZaNaplatu.Rows(i).Cells("ID1").Value
                    mySqlCommand.CommandText = Query
                    mySqlCommand.ExecuteNonQuery()

                    Query = "UPDATE NarudzbeMenu SET BrojNarudzbe=" & Redovi & ", BrStavkeNarudzbe=" & i + 1 & _
                        ", MT=" & nudMT.Value & ", Kasa=" & nudBrKase.Value & _
                        " where ID=" & dgvZaNaplatu.Rows(i).Cells("ID1").Value
                    mySqlCommand.CommandText = Query
                    mySqlCommand.ExecuteNonQuery()

                    ' The Cook tables are kept in step only when the NarudzbeCook setting is "1".
                    ' Otherwise they are left untouched.
                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        Query = "UPDATE NarudzbeCook SET BrojNarudzbe=" & Redovi & ", BrStavke=" & i + 1 & _
                            ", MT=" & nudMT.Value & ", Kasa=" & nudBrKase.Value & _
                            " where ID=" & dgvZaNaplatu.Rows(i).Cells("ID1").Value
                        mySqlCommand.CommandText = Query
                        mySqlCommand.ExecuteNonQuery()

                        Query = "UPDATE NarudzbeMenuCook SET BrojNarudzbe=" & Redovi & ", BrStavkeNarudzbe=" & i + 1 & _
                            ", MT=" & nudMT.Value & ", Kasa=" & nudBrKase.Value & _
                            " where ID=" & dgvZaNaplatu.Rows(i).Cells("ID1").Value
                        mySqlCommand.CommandText = Query
                        mySqlCommand.ExecuteNonQuery()
                    End If

                    ' Grid cells are updated to match the database so no reload is needed.
                    dgvZaNaplatu.Rows(i).Cells("N1").Value = Redovi
                    dgvZaNaplatu.Rows(i).Cells("RB1").Value = i + 1
                Next

                ' The red total marks that the transfer has been applied. DoEvents lets the label
                ' repaint inside this handler.
                lblIznos.ForeColor = Color.Red
                My.Application.DoEvents()
            End If

            If dgvNaStolu.RowCount > 0 Then
                ' Rows left in dgvNaStolu keep their order number. They get only new item numbers
                ' 1..n and the TmpMT/TmpBrKase settings.
                For i = 0 To dgvNaStolu.RowCount - 1

                    Query = "UPDATE Narudzbe SET BrStavke=" & i + 1 & _
                        ", MT=" & GetSetting(myEXEname, "Param", "TmpMT", "0") & ", Kasa=" & GetSetting(myEXEname, "Param", "TmpBrKase", "0") & _
                        " where ID=" & dgvNaStolu.Rows(i).Cells("ID").Value
                    mySqlCommand.CommandText = Query
                    mySqlCommand.ExecuteNonQuery()

                    Query = "UPDATE NarudzbeMenu SET BrStavkeNarudzbe=" & i + 1 & _
                        ", MT=" & GetSetting(myEXEname, "Param", "TmpMT", "0") & ", Kasa=" & GetSetting(myEXEname, "Param", "TmpBrKase", "0") & _
                        " where ID=" & dgvNaStolu.Rows(i).Cells("ID").Value
                    mySqlCommand.CommandText = Query
                    mySqlCommand.ExecuteNonQuery()

                    If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                        Query = "UPDATE NarudzbeCook SET BrStavke=" & i + 1 & _
                            ", MT=" & GetSetting(myEXEname, "Param", "TmpMT", "0") & ", Kasa=" & GetSetting(myEXEname, "Param", "TmpBrKase", "0") & _
                            " where ID=" & dgvNaStolu.Rows(i).Cells("ID").Value
                        mySqlCommand.CommandText = Query
                        mySqlCommand.ExecuteNonQuery()

                        Query = "UPDATE NarudzbeMenuCook SET BrStavkeNarudzbe=" & i + 1 & _
                            ", MT=" & GetSetting(myEXEname, "Param", "TmpMT", "0") & ", Kasa=" & GetSetting(myEXEname, "Param", "TmpBrKase", "0") & _
                            " where ID=" & dgvNaStolu.Rows(i).Cells("ID").Value
                        mySqlCommand.CommandText = Query
                        mySqlCommand.ExecuteNonQuery()
                    End If
                    dgvNaStolu.Rows(i).Cells("RB").Value = i + 1

                    My.Application.DoEvents()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless SmartPOS.d exists in the startup folder, and asks for confirmation with
    ''' No as the default button.
    ''' </summary>
    Private Sub lblIznos_Click(sender As Object, e As EventArgs) Handles lblIznos.Click
        Dim objStr As System.IO.StreamReader
        Dim UpListuProdajnihMjesta(1)
        Dim PML As String

        If Dir(Application.StartupPath & "\SmartPOS.d", FileAttribute.Normal) = "" Then Exit Sub

        If moj_msgbox(My.Resources.Jeste_li_sigurni, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        objStr = New System.IO.StreamReader(Application.StartupPath & "\SmartPOS.d")
        ' Only the first line is used. It is split on "@": part 0 goes as the first argument to
        ' naplati_sve, and part 1 is converted with CInt as a later argument.
        PML = objStr.ReadLine()
        UpListuProdajnihMjesta = Split(PML, "@")
        objStr.Close()

        ' Payment goes ahead only if update_kolicina_za_naplatu_split reports success.
        If Not update_kolicina_za_naplatu_split() Then Exit Sub
        naplati_sve(UpListuProdajnihMjesta(0), lblStol.Text, "", False, False, Nothing, "", -1, myMT, myKasa, myID, "", "1", -1, 0, False, 0, CInt(UpListuProdajnihMjesta(1)), False)

    End Sub

    ''' <summary>
    ''' Paired with MouseUp: with rows present and Drzava set to "1", holding the press starts
    ''' Timer1's countdown.
    ''' </summary>
    Private Sub lblIznos_MouseDown(sender As Object, e As MouseEventArgs) Handles lblIznos.MouseDown
        If dgvZaNaplatu.RowCount = 0 Then
            Exit Sub
        End If

        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Releasing before the interval ends stops Timer1, so a short click never runs the transfer.
    ''' </summary>
    Private Sub lblIznos_MouseUp(sender As Object, e As MouseEventArgs) Handles lblIznos.MouseUp
        If dgvZaNaplatu.RowCount = 0 Then
            Exit Sub
        End If

        If GetSetting(myEXEname, "Param", "Drzava", "0") = "1" Then
            Timer1.Enabled = False
        End If
    End Sub
End Class
