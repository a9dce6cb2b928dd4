' Handles two actions on the bill-splitting form: toggling a voucher deduction, and moving drink
' rows from the table grid (dgvNaStolu) to the grid being paid (dgvZaNaplatu). The voucher toggle
' first checks registry settings under "Param", the loyalty button's Tag and, in some modes, the
' VrstePlacanja or Artikli tables. It then flips btnMojCaffe's Tag between "0" and an amount and
' recolors the button. The transfer copies each selected row, plus every row linked to it through
' IDVeza, into dgvZaNaplatu and deletes it from dgvNaStolu. Both paths end by calling Iznos().
Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents N As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDVeza As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nGratis0 As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Sub btnMojCaffe_MouseUp(sender As Object, e As MouseEventArgs) Handles btnMojCaffe.MouseUp
        ' There is nothing to discount while the to-pay grid is empty, and with the "Cent" setting
        ' at "1" the button does nothing.
        If Me.dgvZaNaplatu.RowCount = 0 Then Exit Sub
        If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
            Return
        End If

        Dim MojCaffePostotak As Decimal = 0
        Dim dt As DataTable
        ' A non-empty loyalty Tag blocks the voucher, so the user is told and nothing changes.
        If btnLoyality.Tag <> "" Then
            moj_msgbox(My.Resources.UZ_LOYALITY_POPUST_NIJE_MOGUĆ_, My.Resources.POPUST0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Mode "0" needs a VrstePlacanja row with a non-zero moj_caffe_voucher and reads the first
        ' one. Any other mode takes MojCaffeVoucher_kn (default "5"), and mode "2" also refuses
        ' when any to-pay article has Vrsta 9.
        If GetSetting(myEXEname, "Param", "MojCaffe_Voucher", "0") = "0" Then
            dt = SelectResult("select moj_caffe_voucher from VrstePlacanja where moj_caffe_voucher <> 0", False, Nothing)
            If dt.Rows.Count = 0 Then
                Poruka(My.Resources.VOUCHER_NIJE_DEFINIRAN_U_VRSTA)
                Exit Sub
            Else
                MojCaffePostotak = CDec(dt.Rows(0)("moj_caffe_voucher"))
            End If
        Else
            If GetSetting(myEXEname, "Param", "MojCaffe_Voucher", "0") = "2" Then
                ' This runs one Artikli query per to-pay row, and the first Vrsta 9 article aborts
                ' before the button changes.
                For i = 0 To dgvZaNaplatu.RowCount - 1
                    Dim dtvr As DataTable = SelectResult("Select Vrsta from Artikli where ID=" & dgvZaNaplatu.Rows(i).Cells("IDArtikla1").Value, False, Nothing)
                    If dtvr.Rows(0)("Vrsta") = 9 Then
                        Poruka(My.Resources.NEMOGUĆE_ISKORISTITI_MOJ_CAFFE)
                        Exit Sub
                    End If
                Next
            End If
            MojCaffePostotak = CDec(GetSetting(myEXEname, "Param", "MojCaffeVoucher_kn", "5"))
        End If
        Dim MojCaffeButtonBlend As New CButtonLib.cBlendItems
        ' Tag is the on/off state. "0" means off, so the click turns it on with a green centre and
        ' stores the MojCaffeVoucher_kn text (e.g. "5"). Any other Tag means on, so it reverts to
        ' dark red and "0".
        If Me.btnMojCaffe.Tag = "0" Then
            MojCaffeButtonBlend.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(0, 128, 0), Color.FromArgb(64, 0, 0)}
            MojCaffeButtonBlend.iPoint = {0, 0.5061728, 1}
            btnMojCaffe.ColorFillBlend = MojCaffeButtonBlend
            Me.btnMojCaffe.Tag = GetSetting(myEXEname, "Param", "MojCaffeVoucher_kn", "5")
        Else
            MojCaffeButtonBlend.iColor = {Color.FromArgb(64, 0, 0), Color.FromArgb(128, 0, 0), Color.FromArgb(64, 0, 0)}
            MojCaffeButtonBlend.iPoint = {0, 0.5061728, 1}
            btnMojCaffe.ColorFillBlend = MojCaffeButtonBlend
            Me.btnMojCaffe.Tag = "0"
        End If
        ' Every early exit above skips this call and leaves Tag and colors untouched.
        Iznos()
    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnSvaPlacanja_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnArtiklDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPlacanje5_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnDostavaDrugiPorez_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnR1_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPredracun_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPopust_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnLoyality_MouseWheel(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPlacanje9_RegionChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnPlacanje1_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPlacanje9_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPlacanje7_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnPlacanje3_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnLoyality_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub dgvNaStolu_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub btnPlacanje6_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub lblIznos_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnDown1_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnKolicinaDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' Passing 0 selects rows whose article has hrana False.
    ''' </summary>
    Private Sub btn_pice_hrana_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btn_pice_hrana.ClickButtonArea
        prebaci_pice_hrana(0)
    End Sub

    Private Sub btnSveDodaj_ClickButtonArea(Sender As Object, e As MouseEventArgs)

    End Sub
    ''' <summary>
    ''' _vrsta 0 moves selected rows whose article has hrana False, and 1 moves those with hrana
    ''' True.
    ''' </summary>
    Private Sub prebaci_pice_hrana(_vrsta As Integer)
        If dgvNaStolu.SelectedRows.Count = 0 Then Return
        If lblIznos.ForeColor = Color.Red Then Return
        Dim mPrebaciPiceHrana(11) As Object
        Dim mID As Long = 0
        Dim dtartikl As DataTable = Nothing
        ' Each pass works on SelectedRows(0), not row i, so i only caps the passes at the starting
        ' row count. The loop ends once no row is selected.
        For i As Integer = 0 To dgvNaStolu.RowCount - 1
            If dgvNaStolu.SelectedRows.Count = 0 Then Exit For
            ' The ID is kept so that linked rows can still be found after this row is removed.
            mID = dgvNaStolu.SelectedRows(0).Cells("ID").Value
            dtartikl = SelectResult("select hrana from Artikli where id=" & dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value, False, Nothing)
            ' A selected row of the other kind stays in place and selected, so later passes see it
            ' again without moving anything.
            If (dtartikl.Rows(0)("hrana") = False And _vrsta = 0) Or (dtartikl.Rows(0)("hrana") = True And _vrsta = 1) Then
                ' Rows.Add fills cells in column order, so these twelve values must match
                ' dgvZaNaplatu's columns. Both copy blocks change together.
                mPrebaciPiceHrana(0) = dgvNaStolu.SelectedRows(0).Cells("N").Value
                mPrebaciPiceHrana(1) = dgvNaStolu.SelectedRows(0).Cells("RB").Value
                mPrebaciPiceHrana(2) = dgvNaStolu.SelectedRows(0).Cells("IDArtikla").Value
                mPrebaciPiceHrana(3) = dgvNaStolu.SelectedRows(0).Cells("Naziv").Value
                mPrebaciPiceHrana(4) = dgvNaStolu.SelectedRows(0).Cells("Kolicina").Value
                mPrebaciPiceHrana(5) = dgvNaStolu.SelectedRows(0).Cells("Cijena").Value
                mPrebaciPiceHrana(6) = dgvNaStolu.SelectedRows(0).Cells("ID").Value
                mPrebaciPiceHrana(7) = dgvNaStolu.SelectedRows(0).Cells("IDVeza").Value
                mPrebaciPiceHrana(8) = dgvNaStolu.SelectedRows(0).Cells("nGratis0").Value
                mPrebaciPiceHrana(9) = dgvNaStolu.SelectedRows(0).Cells("Odjel").Value
                mPrebaciPiceHrana(10) = dgvNaStolu.SelectedRows(0).Cells("Popust").Value
                mPrebaciPiceHrana(11) = dgvNaStolu.SelectedRows(0).Cells("ArtikliBON").Value
                dgvZaNaplatu.Rows.Add(mPrebaciPiceHrana)
                dgvNaStolu.Rows.Remove(dgvNaStolu.SelectedRows(0))
                ' Moving ID 42 also moves every row with IDVeza 42, whatever its hrana value.
                ' Walking backwards keeps unvisited indices valid after each Remove.
                For i2 As Integer = dgvNaStolu.Rows.Count - 1 To 0 Step -1
                    If dgvNaStolu.Rows(i2).Cells("IDVeza").Value = mID Then
                        mPrebaciPiceHrana(0) = dgvNaStolu.Rows(i2).Cells("N").Value
                        mPrebaciPiceHrana(1) = dgvNaStolu.Rows(i2).Cells("RB").Value
                        mPrebaciPiceHrana(2) = dgvNaStolu.Rows(i2).Cells("IDArtikla").Value
                        mPrebaciPiceHrana(3) = dgvNaStolu.Rows(i2).Cells("Naziv").Value
                        mPrebaciPiceHrana(4) = dgvNaStolu.Rows(i2).Cells("Kolicina").Value
                        mPrebaciPiceHrana(5) = dgvNaStolu.Rows(i2).Cells("Cijena").Value
                        mPrebaciPiceHrana(6) = dgvNaStolu.Rows(i2).Cells("ID").Value
                        mPrebaciPiceHrana(7) = dgvNaStolu.Rows(i2).Cells("IDVeza").Value
                        mPrebaciPiceHrana(8) = dgvNaStolu.Rows(i2).Cells("nGratis0").Value
                        mPrebaciPiceHrana(9) = dgvNaStolu.Rows(i2).Cells("Odjel").Value
                        mPrebaciPiceHrana(10) = dgvNaStolu.Rows(i2).Cells("Popust").Value
                        mPrebaciPiceHrana(11) = dgvNaStolu.Rows(i2).Cells("ArtikliBON").Value
                        dgvZaNaplatu.Rows.Add(mPrebaciPiceHrana)
                        dgvNaStolu.Rows.Remove(dgvNaStolu.Rows(i2))
                    End If
                Next
            End If
        Next
        Grid()
        dgvZaNaplatu.CurrentCell = Nothing
        Iznos()
    End Sub
End Class
