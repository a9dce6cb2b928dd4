<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtvoreniStolovi_1024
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
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.rbRegularni = New System.Windows.Forms.RadioButton()
        Me.rbVIP = New System.Windows.Forms.RadioButton()
        Me.rbSvi = New System.Windows.Forms.RadioButton()
        Me.rbDostave = New System.Windows.Forms.RadioButton()
        Me.dgvStolovi = New System.Windows.Forms.DataGridView()
        Me.Stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Konobar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stavki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblIznos = New System.Windows.Forms.Label()
        Me.btnArtikli = New System.Windows.Forms.Button()
        Me.btnNazad = New System.Windows.Forms.Button()
        CType(Me.dgvStolovi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNaslov.Location = New System.Drawing.Point(12, 9)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(600, 26)
        Me.lblNaslov.Text = "OTVORENI STOLOVI"
        '
        'rbRegularni
        '
        Me.rbRegularni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbRegularni.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbRegularni.Location = New System.Drawing.Point(12, 40)
        Me.rbRegularni.Name = "rbRegularni"
        Me.rbRegularni.Size = New System.Drawing.Size(180, 26)
        Me.rbRegularni.TabIndex = 1
        Me.rbRegularni.Text = "REGULARNI"
        Me.rbRegularni.UseVisualStyleBackColor = True
        '
        'rbVIP
        '
        Me.rbVIP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbVIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbVIP.Location = New System.Drawing.Point(200, 40)
        Me.rbVIP.Name = "rbVIP"
        Me.rbVIP.Size = New System.Drawing.Size(180, 26)
        Me.rbVIP.TabIndex = 2
        Me.rbVIP.Text = "VIP"
        Me.rbVIP.UseVisualStyleBackColor = True
        '
        'rbSvi
        '
        Me.rbSvi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbSvi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbSvi.Location = New System.Drawing.Point(388, 40)
        Me.rbSvi.Name = "rbSvi"
        Me.rbSvi.Size = New System.Drawing.Size(180, 26)
        Me.rbSvi.TabIndex = 3
        Me.rbSvi.Text = "SVI"
        Me.rbSvi.UseVisualStyleBackColor = True
        '
        'rbDostave
        '
        Me.rbDostave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbDostave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbDostave.Location = New System.Drawing.Point(576, 40)
        Me.rbDostave.Name = "rbDostave"
        Me.rbDostave.Size = New System.Drawing.Size(180, 26)
        Me.rbDostave.TabIndex = 4
        Me.rbDostave.Text = "DOSTAVE"
        Me.rbDostave.UseVisualStyleBackColor = True
        '
        'dgvStolovi
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvStolovi.AllowUserToAddRows = False
        Me.dgvStolovi.AllowUserToDeleteRows = False
        Me.dgvStolovi.AllowUserToResizeRows = False
        Me.dgvStolovi.AutoGenerateColumns = False
        Me.dgvStolovi.BackgroundColor = System.Drawing.Color.White
        Me.dgvStolovi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvStolovi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStolovi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Stol, Me.Konobar, Me.Stavki, Me.Iznos})
        Me.dgvStolovi.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvStolovi.MultiSelect = False
        Me.dgvStolovi.ReadOnly = True
        Me.dgvStolovi.RowHeadersVisible = False
        Me.dgvStolovi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStolovi.Location = New System.Drawing.Point(12, 72)
        Me.dgvStolovi.Name = "dgvStolovi"
        Me.dgvStolovi.Size = New System.Drawing.Size(710, 430)
        Me.dgvStolovi.TabIndex = 5
        '
        'Stol
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Stol.DataPropertyName = "Stol"
        Me.Stol.DefaultCellStyle = DataGridViewCellStyle3
        Me.Stol.HeaderText = "Stol"
        Me.Stol.Name = "Stol"
        Me.Stol.ReadOnly = True
        Me.Stol.Width = 90
        '
        'Konobar
        '
        Me.Konobar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Konobar.DataPropertyName = "Konobar"
        Me.Konobar.HeaderText = "Konobar"
        Me.Konobar.Name = "Konobar"
        Me.Konobar.ReadOnly = True
        '
        'Stavki
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Stavki.DataPropertyName = "Stavki"
        Me.Stavki.DefaultCellStyle = DataGridViewCellStyle4
        Me.Stavki.HeaderText = "Stavki"
        Me.Stavki.Name = "Stavki"
        Me.Stavki.ReadOnly = True
        Me.Stavki.Width = 80
        '
        'Iznos
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.Iznos.DataPropertyName = "Iznos"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle5
        Me.Iznos.HeaderText = "Iznos"
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.Width = 120
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnUp.Location = New System.Drawing.Point(738, 72)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 70)
        Me.btnUp.TabIndex = 6
        Me.btnUp.Text = "▲"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDown.Location = New System.Drawing.Point(738, 432)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(70, 70)
        Me.btnDown.TabIndex = 7
        Me.btnDown.Text = "▼"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(400, 510)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 28)
        Me.Label1.Text = "UKUPNO:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIznos
        '
        Me.lblIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIznos.Location = New System.Drawing.Point(552, 510)
        Me.lblIznos.Name = "lblIznos"
        Me.lblIznos.Size = New System.Drawing.Size(170, 28)
        Me.lblIznos.Text = "0,00"
        Me.lblIznos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnArtikli
        '
        Me.btnArtikli.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnArtikli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnArtikli.Location = New System.Drawing.Point(12, 540)
        Me.btnArtikli.Name = "btnArtikli"
        Me.btnArtikli.Size = New System.Drawing.Size(180, 55)
        Me.btnArtikli.TabIndex = 10
        Me.btnArtikli.Text = "ARTIKLI"
        Me.btnArtikli.UseVisualStyleBackColor = False
        '
        'btnNazad
        '
        Me.btnNazad.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNazad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnNazad.Location = New System.Drawing.Point(628, 540)
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.Size = New System.Drawing.Size(180, 55)
        Me.btnNazad.TabIndex = 11
        Me.btnNazad.Text = "NAZAD"
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'frmOtvoreniStolovi_1024
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(820, 600)
        Me.Controls.Add(Me.btnNazad)
        Me.Controls.Add(Me.btnArtikli)
        Me.Controls.Add(Me.lblIznos)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.dgvStolovi)
        Me.Controls.Add(Me.rbDostave)
        Me.Controls.Add(Me.rbSvi)
        Me.Controls.Add(Me.rbVIP)
        Me.Controls.Add(Me.rbRegularni)
        Me.Controls.Add(Me.lblNaslov)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOtvoreniStolovi_1024"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Otvoreni stolovi"
        CType(Me.dgvStolovi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents rbRegularni As System.Windows.Forms.RadioButton
    Friend WithEvents rbVIP As System.Windows.Forms.RadioButton
    Friend WithEvents rbSvi As System.Windows.Forms.RadioButton
    Friend WithEvents rbDostave As System.Windows.Forms.RadioButton
    Friend WithEvents dgvStolovi As System.Windows.Forms.DataGridView
    Friend WithEvents Stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Konobar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stavki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblIznos As System.Windows.Forms.Label
    Friend WithEvents btnArtikli As System.Windows.Forms.Button
    Friend WithEvents btnNazad As System.Windows.Forms.Button
End Class
