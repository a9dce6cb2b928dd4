<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNormativi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNormativi))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblNazivArtikla = New System.Windows.Forms.Label()
        Me.nudArtikl = New System.Windows.Forms.NumericUpDown()
        Me.lblNazivSastojka = New System.Windows.Forms.Label()
        Me.nudSastojak = New System.Windows.Forms.NumericUpDown()
        Me.btnSpremiStavku = New System.Windows.Forms.Button()
        Me.nudKolicina = New System.Windows.Forms.NumericUpDown()
        Me.lblNazivDokumenta = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.idNorm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDSastojka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Normativ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bris = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnArtikl = New System.Windows.Forms.Button()
        Me.btnSastojak = New System.Windows.Forms.Button()
        Me.btnNormativ = New System.Windows.Forms.Button()
        CType(Me.nudArtikl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSastojak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKolicina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNazivArtikla
        '
        resources.ApplyResources(Me.lblNazivArtikla, "lblNazivArtikla")
        Me.lblNazivArtikla.ForeColor = System.Drawing.Color.Red
        Me.lblNazivArtikla.Name = "lblNazivArtikla"
        '
        'nudArtikl
        '
        Me.nudArtikl.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.nudArtikl, "nudArtikl")
        Me.nudArtikl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudArtikl.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudArtikl.Name = "nudArtikl"
        '
        'lblNazivSastojka
        '
        resources.ApplyResources(Me.lblNazivSastojka, "lblNazivSastojka")
        Me.lblNazivSastojka.ForeColor = System.Drawing.Color.Red
        Me.lblNazivSastojka.Name = "lblNazivSastojka"
        '
        'nudSastojak
        '
        Me.nudSastojak.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.nudSastojak, "nudSastojak")
        Me.nudSastojak.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudSastojak.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudSastojak.Name = "nudSastojak"
        '
        'btnSpremiStavku
        '
        Me.btnSpremiStavku.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremiStavku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremiStavku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremiStavku.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremiStavku, "btnSpremiStavku")
        Me.btnSpremiStavku.Name = "btnSpremiStavku"
        Me.btnSpremiStavku.UseVisualStyleBackColor = False
        '
        'nudKolicina
        '
        Me.nudKolicina.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudKolicina.DecimalPlaces = 3
        resources.ApplyResources(Me.nudKolicina, "nudKolicina")
        Me.nudKolicina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudKolicina.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudKolicina.Name = "nudKolicina"
        '
        'lblNazivDokumenta
        '
        resources.ApplyResources(Me.lblNazivDokumenta, "lblNazivDokumenta")
        Me.lblNazivDokumenta.ForeColor = System.Drawing.Color.Red
        Me.lblNazivDokumenta.Name = "lblNazivDokumenta"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idNorm, Me.IDSastojka, Me.NazivArtikla, Me.Normativ, Me.Bris})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 30
        Me.DataGridView1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'idNorm
        '
        Me.idNorm.DataPropertyName = "idNorm"
        resources.ApplyResources(Me.idNorm, "idNorm")
        Me.idNorm.Name = "idNorm"
        Me.idNorm.ReadOnly = True
        '
        'IDSastojka
        '
        Me.IDSastojka.DataPropertyName = "IDSastojka"
        resources.ApplyResources(Me.IDSastojka, "IDSastojka")
        Me.IDSastojka.Name = "IDSastojka"
        Me.IDSastojka.ReadOnly = True
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "Naziv"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.NullValue = Nothing
        Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        '
        'Normativ
        '
        Me.Normativ.DataPropertyName = "Normativ"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N3"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Normativ.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Normativ, "Normativ")
        Me.Normativ.Name = "Normativ"
        Me.Normativ.ReadOnly = True
        '
        'Bris
        '
        resources.ApplyResources(Me.Bris, "Bris")
        Me.Bris.Image = My.Resources.Resources.delete1
        Me.Bris.Name = "Bris"
        Me.Bris.ReadOnly = True
        Me.Bris.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnArtikl
        '
        Me.btnArtikl.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnArtikl, "btnArtikl")
        Me.btnArtikl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnArtikl.Name = "btnArtikl"
        Me.btnArtikl.UseVisualStyleBackColor = False
        '
        'btnSastojak
        '
        Me.btnSastojak.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSastojak, "btnSastojak")
        Me.btnSastojak.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSastojak.Name = "btnSastojak"
        Me.btnSastojak.UseVisualStyleBackColor = False
        '
        'btnNormativ
        '
        Me.btnNormativ.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNormativ, "btnNormativ")
        Me.btnNormativ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNormativ.Name = "btnNormativ"
        Me.btnNormativ.UseVisualStyleBackColor = False
        '
        'frmNormativi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNormativ)
        Me.Controls.Add(Me.btnSastojak)
        Me.Controls.Add(Me.btnArtikl)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblNazivDokumenta)
        Me.Controls.Add(Me.btnSpremiStavku)
        Me.Controls.Add(Me.nudKolicina)
        Me.Controls.Add(Me.lblNazivSastojka)
        Me.Controls.Add(Me.nudSastojak)
        Me.Controls.Add(Me.lblNazivArtikla)
        Me.Controls.Add(Me.nudArtikl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmNormativi"
        CType(Me.nudArtikl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSastojak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKolicina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNazivArtikla As Label
    Friend WithEvents nudArtikl As NumericUpDown
    Friend WithEvents lblNazivSastojka As System.Windows.Forms.Label
    Friend WithEvents nudSastojak As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSpremiStavku As System.Windows.Forms.Button
    Friend WithEvents nudKolicina As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNazivDokumenta As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnOdustani As Button
    Friend WithEvents btnArtikl As Button
    Friend WithEvents btnSastojak As Button
    Friend WithEvents btnNormativ As Button
    Friend WithEvents idNorm As DataGridViewTextBoxColumn
    Friend WithEvents IDSastojka As DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As DataGridViewTextBoxColumn
    Friend WithEvents Normativ As DataGridViewTextBoxColumn
    Friend WithEvents Bris As DataGridViewImageColumn
End Class
