<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSkladisnaKartica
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudIDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.btnArtikl = New System.Windows.Forms.Button()
        Me.lblNazivArtikla = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOd = New System.Windows.Forms.TextBox()
        Me.btnOd = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDo = New System.Windows.Forms.TextBox()
        Me.btnDo = New System.Windows.Forms.Button()
        Me.btnPrikazi = New System.Windows.Forms.Button()
        Me.lblPocetno = New System.Windows.Forms.Label()
        Me.dgvKartica = New System.Windows.Forms.DataGridView()
        Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dokument = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Broj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ulaz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Izlaz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stanje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.lblZavrsno = New System.Windows.Forms.Label()
        Me.btnNazad = New System.Windows.Forms.Button()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvKartica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 22)
        Me.Label1.Text = "Artikl:"
        '
        'nudIDArtikla
        '
        Me.nudIDArtikla.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudIDArtikla.Location = New System.Drawing.Point(95, 9)
        Me.nudIDArtikla.Name = "nudIDArtikla"
        Me.nudIDArtikla.Size = New System.Drawing.Size(100, 22)
        Me.nudIDArtikla.TabIndex = 1
        Me.nudIDArtikla.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        '
        'btnArtikl
        '
        Me.btnArtikl.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnArtikl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtikl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnArtikl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnArtikl.Location = New System.Drawing.Point(200, 6)
        Me.btnArtikl.Name = "btnArtikl"
        Me.btnArtikl.Size = New System.Drawing.Size(50, 28)
        Me.btnArtikl.TabIndex = 2
        Me.btnArtikl.Text = "..."
        Me.btnArtikl.UseVisualStyleBackColor = False
        '
        'lblNazivArtikla
        '
        Me.lblNazivArtikla.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNazivArtikla.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazivArtikla.Location = New System.Drawing.Point(255, 12)
        Me.lblNazivArtikla.Name = "lblNazivArtikla"
        Me.lblNazivArtikla.Size = New System.Drawing.Size(400, 22)
        Me.lblNazivArtikla.Text = ""
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 22)
        Me.Label2.Text = "Od:"
        '
        'txtOd
        '
        Me.txtOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtOd.Location = New System.Drawing.Point(95, 42)
        Me.txtOd.Name = "txtOd"
        Me.txtOd.Size = New System.Drawing.Size(100, 22)
        Me.txtOd.TabIndex = 5
        '
        'btnOd
        '
        Me.btnOd.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOd.Location = New System.Drawing.Point(200, 40)
        Me.btnOd.Name = "btnOd"
        Me.btnOd.Size = New System.Drawing.Size(50, 28)
        Me.btnOd.TabIndex = 6
        Me.btnOd.Text = "..."
        Me.btnOd.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(260, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 22)
        Me.Label3.Text = "Do:"
        '
        'txtDo
        '
        Me.txtDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDo.Location = New System.Drawing.Point(300, 42)
        Me.txtDo.Name = "txtDo"
        Me.txtDo.Size = New System.Drawing.Size(100, 22)
        Me.txtDo.TabIndex = 8
        '
        'btnDo
        '
        Me.btnDo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDo.Location = New System.Drawing.Point(405, 40)
        Me.btnDo.Name = "btnDo"
        Me.btnDo.Size = New System.Drawing.Size(50, 28)
        Me.btnDo.TabIndex = 9
        Me.btnDo.Text = "..."
        Me.btnDo.UseVisualStyleBackColor = False
        '
        'btnPrikazi
        '
        Me.btnPrikazi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrikazi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrikazi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrikazi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnPrikazi.Location = New System.Drawing.Point(470, 6)
        Me.btnPrikazi.Name = "btnPrikazi"
        Me.btnPrikazi.Size = New System.Drawing.Size(180, 62)
        Me.btnPrikazi.TabIndex = 10
        Me.btnPrikazi.Text = "PRIKAŽI (F2)"
        Me.btnPrikazi.UseVisualStyleBackColor = False
        '
        'lblPocetno
        '
        Me.lblPocetno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPocetno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPocetno.Location = New System.Drawing.Point(12, 78)
        Me.lblPocetno.Name = "lblPocetno"
        Me.lblPocetno.Size = New System.Drawing.Size(800, 22)
        Me.lblPocetno.Text = "Početno stanje:"
        '
        'dgvKartica
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvKartica.AllowUserToAddRows = False
        Me.dgvKartica.AllowUserToDeleteRows = False
        Me.dgvKartica.AllowUserToResizeRows = False
        Me.dgvKartica.AutoGenerateColumns = False
        Me.dgvKartica.BackgroundColor = System.Drawing.Color.White
        Me.dgvKartica.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvKartica.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKartica.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Datum, Me.Dokument, Me.Broj, Me.Ulaz, Me.Izlaz, Me.Stanje})
        Me.dgvKartica.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvKartica.MultiSelect = False
        Me.dgvKartica.ReadOnly = True
        Me.dgvKartica.RowHeadersVisible = False
        Me.dgvKartica.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKartica.Location = New System.Drawing.Point(12, 105)
        Me.dgvKartica.Name = "dgvKartica"
        Me.dgvKartica.Size = New System.Drawing.Size(800, 420)
        Me.dgvKartica.TabIndex = 12
        '
        'Datum
        '
        DataGridViewCellStyle3.Format = "dd.MM.yyyy"
        Me.Datum.DataPropertyName = "Datum"
        Me.Datum.DefaultCellStyle = DataGridViewCellStyle3
        Me.Datum.HeaderText = "Datum"
        Me.Datum.Name = "Datum"
        Me.Datum.ReadOnly = True
        Me.Datum.Width = 90
        '
        'Dokument
        '
        Me.Dokument.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Dokument.DataPropertyName = "Dokument"
        Me.Dokument.HeaderText = "Dokument"
        Me.Dokument.Name = "Dokument"
        Me.Dokument.ReadOnly = True
        '
        'Broj
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Broj.DataPropertyName = "Broj"
        Me.Broj.DefaultCellStyle = DataGridViewCellStyle4
        Me.Broj.HeaderText = "Broj"
        Me.Broj.Name = "Broj"
        Me.Broj.ReadOnly = True
        Me.Broj.Width = 80
        '
        'Ulaz
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N3"
        Me.Ulaz.DataPropertyName = "Ulaz"
        Me.Ulaz.DefaultCellStyle = DataGridViewCellStyle5
        Me.Ulaz.HeaderText = "Ulaz"
        Me.Ulaz.Name = "Ulaz"
        Me.Ulaz.ReadOnly = True
        Me.Ulaz.Width = 90
        '
        'Izlaz
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N3"
        Me.Izlaz.DataPropertyName = "Izlaz"
        Me.Izlaz.DefaultCellStyle = DataGridViewCellStyle6
        Me.Izlaz.HeaderText = "Izlaz"
        Me.Izlaz.Name = "Izlaz"
        Me.Izlaz.ReadOnly = True
        Me.Izlaz.Width = 90
        '
        'Stanje
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N3"
        Me.Stanje.DataPropertyName = "Stanje"
        Me.Stanje.DefaultCellStyle = DataGridViewCellStyle7
        Me.Stanje.HeaderText = "Stanje"
        Me.Stanje.Name = "Stanje"
        Me.Stanje.ReadOnly = True
        Me.Stanje.Width = 90
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnUp.Location = New System.Drawing.Point(818, 105)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(70, 70)
        Me.btnUp.TabIndex = 13
        Me.btnUp.Text = "▲"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDown.Location = New System.Drawing.Point(818, 455)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(70, 70)
        Me.btnDown.TabIndex = 14
        Me.btnDown.Text = "▼"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'lblZavrsno
        '
        Me.lblZavrsno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblZavrsno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZavrsno.Location = New System.Drawing.Point(12, 530)
        Me.lblZavrsno.Name = "lblZavrsno"
        Me.lblZavrsno.Size = New System.Drawing.Size(800, 22)
        Me.lblZavrsno.Text = "Završno stanje:"
        '
        'btnNazad
        '
        Me.btnNazad.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNazad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnNazad.Location = New System.Drawing.Point(708, 555)
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.Size = New System.Drawing.Size(180, 55)
        Me.btnNazad.TabIndex = 16
        Me.btnNazad.Text = "NAZAD"
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'frmSkladisnaKartica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.btnNazad)
        Me.Controls.Add(Me.lblZavrsno)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.dgvKartica)
        Me.Controls.Add(Me.lblPocetno)
        Me.Controls.Add(Me.btnPrikazi)
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.txtDo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnOd)
        Me.Controls.Add(Me.txtOd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblNazivArtikla)
        Me.Controls.Add(Me.btnArtikl)
        Me.Controls.Add(Me.nudIDArtikla)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSkladisnaKartica"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Skladišna kartica"
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvKartica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudIDArtikla As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnArtikl As System.Windows.Forms.Button
    Friend WithEvents lblNazivArtikla As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents btnOd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents btnDo As System.Windows.Forms.Button
    Friend WithEvents btnPrikazi As System.Windows.Forms.Button
    Friend WithEvents lblPocetno As System.Windows.Forms.Label
    Friend WithEvents dgvKartica As System.Windows.Forms.DataGridView
    Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dokument As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Broj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ulaz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Izlaz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stanje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents lblZavrsno As System.Windows.Forms.Label
    Friend WithEvents btnNazad As System.Windows.Forms.Button
End Class
