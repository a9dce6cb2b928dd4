<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventuraUGO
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.lblBrojDok = New System.Windows.Forms.Label()
        Me.rbTRGArtikli = New System.Windows.Forms.RadioButton()
        Me.rbUGOArtikli = New System.Windows.Forms.RadioButton()
        Me.dgvArtikli = New System.Windows.Forms.DataGridView()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnIspis = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNaslov.Location = New System.Drawing.Point(12, 9)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(500, 26)
        Me.lblNaslov.Text = "INVENTURA"
        '
        'lblBrojDok
        '
        Me.lblBrojDok.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBrojDok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblBrojDok.Location = New System.Drawing.Point(520, 9)
        Me.lblBrojDok.Name = "lblBrojDok"
        Me.lblBrojDok.Size = New System.Drawing.Size(228, 26)
        Me.lblBrojDok.Text = ""
        Me.lblBrojDok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbTRGArtikli
        '
        Me.rbTRGArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbTRGArtikli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbTRGArtikli.Location = New System.Drawing.Point(12, 40)
        Me.rbTRGArtikli.Name = "rbTRGArtikli"
        Me.rbTRGArtikli.Size = New System.Drawing.Size(240, 26)
        Me.rbTRGArtikli.TabIndex = 2
        Me.rbTRGArtikli.Text = "TRGOVAČKI ARTIKLI"
        Me.rbTRGArtikli.UseVisualStyleBackColor = True
        '
        'rbUGOArtikli
        '
        Me.rbUGOArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbUGOArtikli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbUGOArtikli.Location = New System.Drawing.Point(260, 40)
        Me.rbUGOArtikli.Name = "rbUGOArtikli"
        Me.rbUGOArtikli.Size = New System.Drawing.Size(240, 26)
        Me.rbUGOArtikli.TabIndex = 3
        Me.rbUGOArtikli.Text = "UGOSTITELJSKI ARTIKLI"
        Me.rbUGOArtikli.UseVisualStyleBackColor = True
        '
        'dgvArtikli
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvArtikli.AllowUserToAddRows = False
        Me.dgvArtikli.AllowUserToDeleteRows = False
        Me.dgvArtikli.AllowUserToResizeRows = False
        Me.dgvArtikli.AutoGenerateColumns = False
        Me.dgvArtikli.BackgroundColor = System.Drawing.Color.White
        Me.dgvArtikli.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvArtikli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvArtikli.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.NazivArtikla, Me.Kolicina})
        Me.dgvArtikli.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvArtikli.MultiSelect = False
        Me.dgvArtikli.ReadOnly = True
        Me.dgvArtikli.RowHeadersVisible = False
        Me.dgvArtikli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvArtikli.Location = New System.Drawing.Point(12, 72)
        Me.dgvArtikli.Name = "dgvArtikli"
        Me.dgvArtikli.Size = New System.Drawing.Size(650, 440)
        Me.dgvArtikli.TabIndex = 4
        '
        'IDArtikla
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        Me.IDArtikla.DefaultCellStyle = DataGridViewCellStyle3
        Me.IDArtikla.HeaderText = "ID"
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.Width = 70
        '
        'NazivArtikla
        '
        Me.NazivArtikla.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NazivArtikla.DataPropertyName = "NazivArtikla"
        Me.NazivArtikla.HeaderText = "Naziv artikla"
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        '
        'Kolicina
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N3"
        Me.Kolicina.DataPropertyName = "Kolicina"
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle4
        Me.Kolicina.HeaderText = "Količina"
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.Width = 110
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnUp.Location = New System.Drawing.Point(678, 72)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 70)
        Me.btnUp.TabIndex = 5
        Me.btnUp.Text = "▲"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDown.Location = New System.Drawing.Point(678, 442)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(70, 70)
        Me.btnDown.TabIndex = 6
        Me.btnDown.Text = "▼"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnIspis
        '
        Me.btnIspis.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIspis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnIspis.Location = New System.Drawing.Point(12, 530)
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.Size = New System.Drawing.Size(180, 60)
        Me.btnIspis.TabIndex = 7
        Me.btnIspis.Text = "ISPIS"
        Me.btnIspis.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOdustani.Location = New System.Drawing.Point(568, 530)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(180, 60)
        Me.btnOdustani.TabIndex = 8
        Me.btnOdustani.Text = "ODUSTANI"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'frmInventuraUGO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(760, 600)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnIspis)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.dgvArtikli)
        Me.Controls.Add(Me.rbUGOArtikli)
        Me.Controls.Add(Me.rbTRGArtikli)
        Me.Controls.Add(Me.lblBrojDok)
        Me.Controls.Add(Me.lblNaslov)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInventuraUGO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventura"
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents lblBrojDok As System.Windows.Forms.Label
    Friend WithEvents rbTRGArtikli As System.Windows.Forms.RadioButton
    Friend WithEvents rbUGOArtikli As System.Windows.Forms.RadioButton
    Friend WithEvents dgvArtikli As System.Windows.Forms.DataGridView
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnIspis As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
End Class
