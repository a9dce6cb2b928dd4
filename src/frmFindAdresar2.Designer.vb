<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindAdresar2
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
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.dgvAdresar = New System.Windows.Forms.DataGridView()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOdaberi = New CButtonLib.CButton()
        Me.btnTipkovnica = New CButtonLib.CButton()
        CType(Me.dgvAdresar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.colSIFRA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNAZIV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colADRESA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOIB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNaslov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNaslov.Location = New System.Drawing.Point(12, 12)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(776, 30)
        Me.lblNaslov.TabIndex = 0
        Me.lblNaslov.Text = "ODABIR KUPCA"
        '
        'txtInput
        '
        Me.txtInput.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtInput.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtInput.Location = New System.Drawing.Point(12, 50)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(500, 27)
        Me.txtInput.TabIndex = 1
        '
        'dgvAdresar
        '
        Me.dgvAdresar.AllowUserToAddRows = False
        Me.dgvAdresar.AllowUserToDeleteRows = False
        Me.dgvAdresar.AllowUserToResizeRows = False
        Me.dgvAdresar.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvAdresar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAdresar.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.dgvAdresar.MultiSelect = False
        Me.dgvAdresar.ReadOnly = True
        Me.dgvAdresar.RowHeadersVisible = False
        Me.dgvAdresar.RowTemplate.Height = 36
        Me.dgvAdresar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAdresar.AutoGenerateColumns = False
        Me.dgvAdresar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSIFRA, Me.colNAZIV, Me.colADRESA, Me.colOIB})
        Me.dgvAdresar.Location = New System.Drawing.Point(12, 90)
        Me.dgvAdresar.Name = "dgvAdresar"
        Me.dgvAdresar.Size = New System.Drawing.Size(706, 380)
        Me.dgvAdresar.TabIndex = 2
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnUP.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Location = New System.Drawing.Point(728, 90)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.Size = New System.Drawing.Size(60, 60)
        Me.btnUP.TabIndex = 3
        Me.btnUP.Text = "▲"
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnDown.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Location = New System.Drawing.Point(728, 410)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(60, 60)
        Me.btnDown.TabIndex = 4
        Me.btnDown.Text = "▼"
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
        Me.btnOdustani.Location = New System.Drawing.Point(658, 480)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(120, 56)
        Me.btnOdustani.TabIndex = 5
        Me.btnOdustani.Text = "ODUSTANI"
        '
        'btnOdaberi
        '
        Me.btnOdaberi.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOdaberi.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdaberi.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnOdaberi.Corners.All = CType(10, Short)
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdaberi.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnOdaberi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdaberi.Location = New System.Drawing.Point(528, 480)
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.Size = New System.Drawing.Size(120, 56)
        Me.btnOdaberi.TabIndex = 6
        Me.btnOdaberi.Text = "ODABERI"
        '
        'btnTipkovnica
        '
        Me.btnTipkovnica.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnTipkovnica.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTipkovnica.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnTipkovnica.Corners.All = CType(10, Short)
        Me.btnTipkovnica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTipkovnica.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnTipkovnica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTipkovnica.Location = New System.Drawing.Point(398, 480)
        Me.btnTipkovnica.Name = "btnTipkovnica"
        Me.btnTipkovnica.Size = New System.Drawing.Size(120, 56)
        Me.btnTipkovnica.TabIndex = 7
        Me.btnTipkovnica.Text = "ABC"
        '
        'colSIFRA
        '
        Me.colSIFRA.DataPropertyName = "SIFRA"
        Me.colSIFRA.HeaderText = "ŠIFRA"
        Me.colSIFRA.Name = "colSIFRA"
        Me.colSIFRA.ReadOnly = True
        Me.colSIFRA.Width = 90
        '
        'colNAZIV
        '
        Me.colNAZIV.DataPropertyName = "NAZIV"
        Me.colNAZIV.HeaderText = "NAZIV"
        Me.colNAZIV.Name = "colNAZIV"
        Me.colNAZIV.ReadOnly = True
        Me.colNAZIV.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'colADRESA
        '
        Me.colADRESA.DataPropertyName = "ADRESA"
        Me.colADRESA.HeaderText = "ADRESA"
        Me.colADRESA.Name = "colADRESA"
        Me.colADRESA.ReadOnly = True
        Me.colADRESA.Width = 180
        '
        'colOIB
        '
        Me.colOIB.DataPropertyName = "OIB"
        Me.colOIB.HeaderText = "OIB"
        Me.colOIB.Name = "colOIB"
        Me.colOIB.ReadOnly = True
        Me.colOIB.Width = 120
        '
        'frmFindAdresar2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 548)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.dgvAdresar)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.btnTipkovnica)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindAdresar2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Odabir kupca"
        CType(Me.dgvAdresar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents dgvAdresar As System.Windows.Forms.DataGridView
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOdaberi As CButtonLib.CButton
    Friend WithEvents btnTipkovnica As CButtonLib.CButton
    Friend WithEvents colSIFRA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNAZIV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colADRESA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOIB As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
