<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCjenik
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboOdjel = New System.Windows.Forms.ComboBox()
        Me.dgvCjenik = New System.Windows.Forms.DataGridView()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OtvorenaCijena = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnIspis = New System.Windows.Forms.Button()
        Me.btnIspisA4 = New System.Windows.Forms.Button()
        Me.btnNazad = New System.Windows.Forms.Button()
        CType(Me.dgvCjenik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNaslov.Location = New System.Drawing.Point(12, 9)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(600, 26)
        Me.lblNaslov.Text = "CJENIK"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(620, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 22)
        Me.Label1.Text = "Odjel:"
        '
        'cboOdjel
        '
        Me.cboOdjel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cboOdjel.Location = New System.Drawing.Point(690, 9)
        Me.cboOdjel.Name = "cboOdjel"
        Me.cboOdjel.Size = New System.Drawing.Size(198, 24)
        Me.cboOdjel.TabIndex = 2
        Me.cboOdjel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOdjel.FormattingEnabled = True
        '
        'dgvCjenik
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvCjenik.AllowUserToAddRows = False
        Me.dgvCjenik.AllowUserToDeleteRows = False
        Me.dgvCjenik.AllowUserToResizeRows = False
        Me.dgvCjenik.AutoGenerateColumns = False
        Me.dgvCjenik.BackgroundColor = System.Drawing.Color.White
        Me.dgvCjenik.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCjenik.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCjenik.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.Naziv, Me.MPC1, Me.MPC2, Me.MPC3, Me.MPC4, Me.MPC5, Me.OtvorenaCijena})
        Me.dgvCjenik.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCjenik.MultiSelect = False
        Me.dgvCjenik.ReadOnly = True
        Me.dgvCjenik.RowHeadersVisible = False
        Me.dgvCjenik.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCjenik.Location = New System.Drawing.Point(12, 42)
        Me.dgvCjenik.Name = "dgvCjenik"
        Me.dgvCjenik.Size = New System.Drawing.Size(800, 470)
        Me.dgvCjenik.TabIndex = 3
        '
        'IDArtikla
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        Me.IDArtikla.DefaultCellStyle = DataGridViewCellStyle3
        Me.IDArtikla.HeaderText = "ID"
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.Width = 60
        '
        'Naziv
        '
        Me.Naziv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Naziv.DataPropertyName = "Naziv"
        Me.Naziv.HeaderText = "Naziv artikla"
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'MPC1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        Me.MPC1.DataPropertyName = "MPC1"
        Me.MPC1.DefaultCellStyle = DataGridViewCellStyle4
        Me.MPC1.HeaderText = "MPC1"
        Me.MPC1.Name = "MPC1"
        Me.MPC1.ReadOnly = True
        Me.MPC1.Width = 80
        '
        'MPC2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.MPC2.DataPropertyName = "MPC2"
        Me.MPC2.DefaultCellStyle = DataGridViewCellStyle5
        Me.MPC2.HeaderText = "MPC2"
        Me.MPC2.Name = "MPC2"
        Me.MPC2.ReadOnly = True
        Me.MPC2.Width = 80
        '
        'MPC3
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        Me.MPC3.DataPropertyName = "MPC3"
        Me.MPC3.DefaultCellStyle = DataGridViewCellStyle6
        Me.MPC3.HeaderText = "MPC3"
        Me.MPC3.Name = "MPC3"
        Me.MPC3.ReadOnly = True
        Me.MPC3.Width = 80
        '
        'MPC4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        Me.MPC4.DataPropertyName = "MPC4"
        Me.MPC4.DefaultCellStyle = DataGridViewCellStyle7
        Me.MPC4.HeaderText = "MPC4"
        Me.MPC4.Name = "MPC4"
        Me.MPC4.ReadOnly = True
        Me.MPC4.Width = 80
        '
        'MPC5
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        Me.MPC5.DataPropertyName = "MPC5"
        Me.MPC5.DefaultCellStyle = DataGridViewCellStyle8
        Me.MPC5.HeaderText = "MPC5"
        Me.MPC5.Name = "MPC5"
        Me.MPC5.ReadOnly = True
        Me.MPC5.Width = 80
        '
        'OtvorenaCijena
        '
        Me.OtvorenaCijena.DataPropertyName = "OtvorenaCijena"
        Me.OtvorenaCijena.HeaderText = "Otv."
        Me.OtvorenaCijena.Name = "OtvorenaCijena"
        Me.OtvorenaCijena.ReadOnly = True
        Me.OtvorenaCijena.Width = 45
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnUp.Location = New System.Drawing.Point(818, 42)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 70)
        Me.btnUp.TabIndex = 4
        Me.btnUp.Text = "▲"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDown.Location = New System.Drawing.Point(818, 442)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(70, 70)
        Me.btnDown.TabIndex = 5
        Me.btnDown.Text = "▼"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnIspis
        '
        Me.btnIspis.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIspis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnIspis.Location = New System.Drawing.Point(12, 525)
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.Size = New System.Drawing.Size(180, 60)
        Me.btnIspis.TabIndex = 6
        Me.btnIspis.Text = "ISPIS"
        Me.btnIspis.UseVisualStyleBackColor = False
        '
        'btnIspisA4
        '
        Me.btnIspisA4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIspisA4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspisA4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIspisA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnIspisA4.Location = New System.Drawing.Point(200, 525)
        Me.btnIspisA4.Name = "btnIspisA4"
        Me.btnIspisA4.Size = New System.Drawing.Size(180, 60)
        Me.btnIspisA4.TabIndex = 7
        Me.btnIspisA4.Text = "ISPIS A4"
        Me.btnIspisA4.UseVisualStyleBackColor = False
        '
        'btnNazad
        '
        Me.btnNazad.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNazad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnNazad.Location = New System.Drawing.Point(708, 525)
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.Size = New System.Drawing.Size(180, 60)
        Me.btnNazad.TabIndex = 8
        Me.btnNazad.Text = "NAZAD"
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'frmCjenik
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.btnNazad)
        Me.Controls.Add(Me.btnIspisA4)
        Me.Controls.Add(Me.btnIspis)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.dgvCjenik)
        Me.Controls.Add(Me.cboOdjel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblNaslov)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCjenik"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cjenik"
        CType(Me.dgvCjenik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboOdjel As System.Windows.Forms.ComboBox
    Friend WithEvents dgvCjenik As System.Windows.Forms.DataGridView
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OtvorenaCijena As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnIspis As System.Windows.Forms.Button
    Friend WithEvents btnIspisA4 As System.Windows.Forms.Button
    Friend WithEvents btnNazad As System.Windows.Forms.Button
End Class
