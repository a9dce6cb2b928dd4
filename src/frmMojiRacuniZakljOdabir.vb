''' <summary>
''' Lets the user pick a closing (Z) number for one cash register on one day, then opens
''' frmMojiRacuniZaklj_1024 for it. On load, the MT and register number come from settings into
''' labels, and the window gets rounded corners. btnDatum asks for a date and fills dgvZ with that
''' day's distinct Z values. A click on the grid enables btnOK, which passes the selected Z, the
''' date and chkFunk to the next form. btnKraj and Escape go back to a menu chosen by the NacinRada
''' setting and chkFunk.
''' </summary>
Public Class frmMojiRacuniZakljOdabir
    Private Sub btnKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKraj.Click
        ' NacinRada "0" (the default is "1" when the setting is missing) returns to frmIzbornik;
        ' otherwise frmOstaleFunkcije opens only when chkFunk is unchecked.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
            Me.Close()
        Else
            If Not chkFunk.Checked Then
                frmOstaleFunkcije.Show()
                Me.Close()
            Else
                Me.Close()
            End If
        End If
    End Sub
    Private Sub btnDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatum.Click
        ' The grid rows are about to be replaced, so OK stays disabled until a row is clicked
        ' again.
        btnOK.Enabled = False
        txtDatum.Text = frmKolicina.NumDatum(False, My.Resources.DATUM0, False, 0D, False, False)
        txtDatum.Text = Format(IzrDatum(txtDatum.Text), "dd.MM.yyyy")
        ' The range runs from 00:00:00 to 23:59:59 of the chosen day, and Group by yields one row
        ' per distinct Z in ascending order.
        dgvZ.DataSource = SelectResult("Select Z from MPRGlava where MT=" & CLng(Val(lblMT.Text)) & " and Kasa=" & CLng(Val(lblKasa.Text)) & " and Datum between '" & _
        (Format(Convert.ToDateTime(txtDatum.Text), "yyyy-MM-dd 00:00:00")) & "' and '" & _
        (Format(Convert.ToDateTime(txtDatum.Text), "yyyy-MM-dd 23:59:59")) & "' Group by Z  Order by Z", False, Nothing)
        ' No row starts selected, so btnOK_Click cannot pick a row the user never chose.
        dgvZ.ClearSelection()
    End Sub
    Private Sub frmMojiRacuniZakljOdabir_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' chkFunk is cleared on every close.
        chkFunk.Checked = False
    End Sub
    Private Sub frmMojiRacuniZakljOdabir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Call btnKraj_Click(sender, e)
    End Sub
    Private Sub frmMojiRacuniZakljOdabir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Height = 495
        Width = 546
        Dim GraphPath As New Drawing2D.GraphicsPath
        GraphPath.StartFigure()
        ' Four 40x40 arcs, one at each corner, joined by straight edges, clip the borderless
        ' window to a rounded rectangle.
        GraphPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        GraphPath.AddLine(40, 0, Me.Width - 40, 0)
        GraphPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        GraphPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        GraphPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        GraphPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        GraphPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        GraphPath.CloseFigure()
        Me.Region = New Region(GraphPath)
        lblMT.Text = GetSetting(myEXEname, "Param", "MT", "0")
        lblKasa.Text = GetSetting(myEXEname, "Param", "BrKase", "0")
        btnOK.Enabled = False
        ' In mode "0", GroupBox children are recoloured, but only one level deep.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each c As Object In Me.Controls
                If TypeOf c Is Label Or TypeOf c Is Button Or TypeOf c Is CheckBox Then
                    c.forecolor = Color.MidnightBlue
                ElseIf TypeOf c Is GroupBox Then
                    For Each l As Object In c.controls
                        l.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
            btnOK.UseVisualStyleBackColor = True
            btnKraj.UseVisualStyleBackColor = True
            btnDatum.UseVisualStyleBackColor = True
            GroupBox1.BackColor = Color.LightSteelBlue
            GroupBox2.BackColor = Color.LightSteelBlue
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dgvZ.SelectedRows.Count = 0 Then Exit Sub
        ' The Z value is read from the first selected row.
        frmMojiRacuniZaklj_1024.lblZ.Text = dgvZ.SelectedRows(0).Cells("Z").Value
        frmMojiRacuniZaklj_1024.lblDatumObracuna.Text = txtDatum.Text
        frmMojiRacuniZaklj_1024.chkFunk.Checked = chkFunk.Checked
        frmMojiRacuniZaklj_1024.Show()
        Me.Close()
    End Sub
    Private Sub dgvZ_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvZ.CellContentClick

    End Sub
    Private Sub dgvZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvZ.Click
        ' An empty grid leaves OK disabled.
        If dgvZ.Rows.Count = 0 Then Exit Sub
        btnOK.Enabled = True
    End Sub
End Class
