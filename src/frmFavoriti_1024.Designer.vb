<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFavoriti_1024
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.pnlTipke = New System.Windows.Forms.Panel()
        Me.rbLayer1 = New System.Windows.Forms.RadioButton()
        Me.rbLayer2 = New System.Windows.Forms.RadioButton()
        Me.rbLayer3 = New System.Windows.Forms.RadioButton()
        Me.rbLayer4 = New System.Windows.Forms.RadioButton()
        Me.txtPretraga = New System.Windows.Forms.TextBox()
        Me.btnPretraga = New CButtonLib.CButton()
        Me.dgvArtikli = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTekst = New System.Windows.Forms.TextBox()
        Me.btnTekst = New CButtonLib.CButton()
        Me.btnBoja = New System.Windows.Forms.Button()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnBrisi = New CButtonLib.CButton()
        Me.btnSpremi = New CButtonLib.CButton()
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.colIDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMPC1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNaslov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNaslov.Location = New System.Drawing.Point(12, 12)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(1000, 30)
        Me.lblNaslov.TabIndex = 0
        Me.lblNaslov.Text = "FAVORITI"
        '
        'pnlTipke
        '
        Me.pnlTipke.Location = New System.Drawing.Point(12, 90)
        Me.pnlTipke.Name = "pnlTipke"
        Me.pnlTipke.Size = New System.Drawing.Size(662, 352)
        Me.pnlTipke.TabIndex = 1
        '
        'rbLayer1
        '
        Me.rbLayer1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbLayer1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer1.Location = New System.Drawing.Point(12, 48)
        Me.rbLayer1.Name = "rbLayer1"
        Me.rbLayer1.Size = New System.Drawing.Size(100, 36)
        Me.rbLayer1.TabIndex = 2
        Me.rbLayer1.Text = "1"
        '
        'rbLayer2
        '
        Me.rbLayer2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbLayer2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer2.Location = New System.Drawing.Point(118, 48)
        Me.rbLayer2.Name = "rbLayer2"
        Me.rbLayer2.Size = New System.Drawing.Size(100, 36)
        Me.rbLayer2.TabIndex = 3
        Me.rbLayer2.Text = "2"
        '
        'rbLayer3
        '
        Me.rbLayer3.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbLayer3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer3.Location = New System.Drawing.Point(224, 48)
        Me.rbLayer3.Name = "rbLayer3"
        Me.rbLayer3.Size = New System.Drawing.Size(100, 36)
        Me.rbLayer3.TabIndex = 4
        Me.rbLayer3.Text = "3"
        '
        'rbLayer4
        '
        Me.rbLayer4.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbLayer4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer4.Location = New System.Drawing.Point(330, 48)
        Me.rbLayer4.Name = "rbLayer4"
        Me.rbLayer4.Size = New System.Drawing.Size(100, 36)
        Me.rbLayer4.TabIndex = 5
        Me.rbLayer4.Text = "4"
        '
        'txtPretraga
        '
        Me.txtPretraga.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtPretraga.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPretraga.Location = New System.Drawing.Point(690, 48)
        Me.txtPretraga.Name = "txtPretraga"
        Me.txtPretraga.Size = New System.Drawing.Size(250, 27)
        Me.txtPretraga.TabIndex = 6
        '
        'btnPretraga
        '
        Me.btnPretraga.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnPretraga.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPretraga.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnPretraga.Corners.All = CType(10, Short)
        Me.btnPretraga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPretraga.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnPretraga.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPretraga.Location = New System.Drawing.Point(946, 44)
        Me.btnPretraga.Name = "btnPretraga"
        Me.btnPretraga.Size = New System.Drawing.Size(66, 36)
        Me.btnPretraga.TabIndex = 7
        Me.btnPretraga.Text = "ABC"
        '
        'dgvArtikli
        '
        Me.dgvArtikli.AllowUserToAddRows = False
        Me.dgvArtikli.AllowUserToDeleteRows = False
        Me.dgvArtikli.AllowUserToResizeRows = False
        Me.dgvArtikli.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvArtikli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvArtikli.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.dgvArtikli.MultiSelect = False
        Me.dgvArtikli.ReadOnly = True
        Me.dgvArtikli.RowHeadersVisible = False
        Me.dgvArtikli.RowTemplate.Height = 36
        Me.dgvArtikli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvArtikli.AutoGenerateColumns = False
        Me.dgvArtikli.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIDArtikla, Me.colNazivArtikla, Me.colMPC1})
        Me.dgvArtikli.Location = New System.Drawing.Point(690, 90)
        Me.dgvArtikli.Name = "dgvArtikli"
        Me.dgvArtikli.Size = New System.Drawing.Size(322, 352)
        Me.dgvArtikli.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(12, 458)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 22)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Tekst:"
        '
        'txtTekst
        '
        Me.txtTekst.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTekst.Location = New System.Drawing.Point(96, 455)
        Me.txtTekst.Name = "txtTekst"
        Me.txtTekst.Size = New System.Drawing.Size(300, 27)
        Me.txtTekst.TabIndex = 10
        '
        'btnTekst
        '
        Me.btnTekst.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnTekst.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTekst.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnTekst.Corners.All = CType(10, Short)
        Me.btnTekst.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTekst.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTekst.Location = New System.Drawing.Point(402, 451)
        Me.btnTekst.Name = "btnTekst"
        Me.btnTekst.Size = New System.Drawing.Size(66, 36)
        Me.btnTekst.TabIndex = 11
        Me.btnTekst.Text = "ABC"
        '
        'btnBoja
        '
        Me.btnBoja.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnBoja.Location = New System.Drawing.Point(480, 451)
        Me.btnBoja.Name = "btnBoja"
        Me.btnBoja.Size = New System.Drawing.Size(120, 36)
        Me.btnBoja.TabIndex = 12
        Me.btnBoja.Text = "BOJA"
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOdustani.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Location = New System.Drawing.Point(892, 500)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(120, 56)
        Me.btnOdustani.TabIndex = 13
        Me.btnOdustani.Text = "ODUSTANI"
        '
        'btnBrisi
        '
        Me.btnBrisi.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnBrisi.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBrisi.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnBrisi.Corners.All = CType(10, Short)
        Me.btnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrisi.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnBrisi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrisi.Location = New System.Drawing.Point(762, 500)
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.Size = New System.Drawing.Size(120, 56)
        Me.btnBrisi.TabIndex = 14
        Me.btnBrisi.Text = "BRIŠI"
        '
        'btnSpremi
        '
        Me.btnSpremi.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnSpremi.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnSpremi.Corners.All = CType(10, Short)
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Location = New System.Drawing.Point(632, 500)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(120, 56)
        Me.btnSpremi.TabIndex = 15
        Me.btnSpremi.Text = "SPREMI"
        '
        'colIDArtikla
        '
        Me.colIDArtikla.DataPropertyName = "IDArtikla"
        Me.colIDArtikla.HeaderText = "ID"
        Me.colIDArtikla.Name = "colIDArtikla"
        Me.colIDArtikla.ReadOnly = True
        Me.colIDArtikla.Width = 5
        Me.colIDArtikla.Visible = False
        '
        'colNazivArtikla
        '
        Me.colNazivArtikla.DataPropertyName = "NazivArtikla"
        Me.colNazivArtikla.HeaderText = "NAZIV ARTIKLA"
        Me.colNazivArtikla.Name = "colNazivArtikla"
        Me.colNazivArtikla.ReadOnly = True
        Me.colNazivArtikla.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'colMPC1
        '
        Me.colMPC1.DataPropertyName = "MPC1"
        Me.colMPC1.HeaderText = "MPC1"
        Me.colMPC1.Name = "colMPC1"
        Me.colMPC1.ReadOnly = True
        Me.colMPC1.Width = 90
        '
        'frmFavoriti_1024
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 568)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.pnlTipke)
        Me.Controls.Add(Me.rbLayer1)
        Me.Controls.Add(Me.rbLayer2)
        Me.Controls.Add(Me.rbLayer3)
        Me.Controls.Add(Me.rbLayer4)
        Me.Controls.Add(Me.txtPretraga)
        Me.Controls.Add(Me.btnPretraga)
        Me.Controls.Add(Me.dgvArtikli)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTekst)
        Me.Controls.Add(Me.btnTekst)
        Me.Controls.Add(Me.btnBoja)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnBrisi)
        Me.Controls.Add(Me.btnSpremi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFavoriti_1024"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Favoriti"
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents pnlTipke As System.Windows.Forms.Panel
    Friend WithEvents rbLayer1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer4 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPretraga As System.Windows.Forms.TextBox
    Friend WithEvents btnPretraga As CButtonLib.CButton
    Friend WithEvents dgvArtikli As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTekst As System.Windows.Forms.TextBox
    Friend WithEvents btnTekst As CButtonLib.CButton
    Friend WithEvents btnBoja As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnBrisi As CButtonLib.CButton
    Friend WithEvents btnSpremi As CButtonLib.CButton
    Friend WithEvents colIDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMPC1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
End Class
