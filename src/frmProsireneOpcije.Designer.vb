<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProsireneOpcije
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
        Me.dgvOpcije = New System.Windows.Forms.DataGridView()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOdaberi = New CButtonLib.CButton()
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.colIDOpcije = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNazivOpcije = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNaslov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNaslov.Location = New System.Drawing.Point(12, 12)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(476, 30)
        Me.lblNaslov.TabIndex = 0
        Me.lblNaslov.Text = "OPCIJE"
        '
        'dgvOpcije
        '
        Me.dgvOpcije.AllowUserToAddRows = False
        Me.dgvOpcije.AllowUserToDeleteRows = False
        Me.dgvOpcije.AllowUserToResizeRows = False
        Me.dgvOpcije.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvOpcije.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOpcije.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.dgvOpcije.MultiSelect = False
        Me.dgvOpcije.ReadOnly = True
        Me.dgvOpcije.RowHeadersVisible = False
        Me.dgvOpcije.RowTemplate.Height = 36
        Me.dgvOpcije.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOpcije.AutoGenerateColumns = False
        Me.dgvOpcije.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIDOpcije, Me.colNazivOpcije})
        Me.dgvOpcije.Location = New System.Drawing.Point(12, 50)
        Me.dgvOpcije.Name = "dgvOpcije"
        Me.dgvOpcije.Size = New System.Drawing.Size(406, 400)
        Me.dgvOpcije.TabIndex = 1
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
        Me.btnUP.Location = New System.Drawing.Point(428, 50)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.Size = New System.Drawing.Size(60, 60)
        Me.btnUP.TabIndex = 2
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
        Me.btnDown.Location = New System.Drawing.Point(428, 390)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(60, 60)
        Me.btnDown.TabIndex = 3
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
        Me.btnOdustani.Location = New System.Drawing.Point(358, 460)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(120, 56)
        Me.btnOdustani.TabIndex = 4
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
        Me.btnOdaberi.Location = New System.Drawing.Point(228, 460)
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.Size = New System.Drawing.Size(120, 56)
        Me.btnOdaberi.TabIndex = 5
        Me.btnOdaberi.Text = "ODABERI"
        '
        'colIDOpcije
        '
        Me.colIDOpcije.DataPropertyName = "IDOpcije"
        Me.colIDOpcije.HeaderText = "ID"
        Me.colIDOpcije.Name = "colIDOpcije"
        Me.colIDOpcije.ReadOnly = True
        Me.colIDOpcije.Width = 5
        Me.colIDOpcije.Visible = False
        '
        'colNazivOpcije
        '
        Me.colNazivOpcije.DataPropertyName = "NazivOpcije"
        Me.colNazivOpcije.HeaderText = "OPCIJA"
        Me.colNazivOpcije.Name = "colNazivOpcije"
        Me.colNazivOpcije.ReadOnly = True
        Me.colNazivOpcije.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'frmProsireneOpcije
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(500, 528)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.dgvOpcije)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOdaberi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProsireneOpcije"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opcije"
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents dgvOpcije As System.Windows.Forms.DataGridView
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOdaberi As CButtonLib.CButton
    Friend WithEvents colIDOpcije As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNazivOpcije As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
