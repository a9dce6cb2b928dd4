<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrimka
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrimka))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblNazivDokumenta = New System.Windows.Forms.Label()
        Me.nudBroj = New System.Windows.Forms.NumericUpDown()
        Me.nudDobavljac = New System.Windows.Forms.NumericUpDown()
        Me.lblDobavljac = New System.Windows.Forms.Label()
        Me.lblNaziv = New System.Windows.Forms.Label()
        Me.nudArtikl = New System.Windows.Forms.NumericUpDown()
        Me.nudKolicina = New System.Windows.Forms.NumericUpDown()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.RB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bris = New System.Windows.Forms.DataGridViewImageColumn()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.nudRB = New System.Windows.Forms.NumericUpDown()
        Me.nudGodina = New System.Windows.Forms.NumericUpDown()
        Me.txtDokument = New System.Windows.Forms.TextBox()
        Me.nudIDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.nudIDPrimke = New System.Windows.Forms.NumericUpDown()
        Me.btnKolicina = New System.Windows.Forms.Button()
        Me.btnArtikl = New System.Windows.Forms.Button()
        Me.btnDobavljac = New System.Windows.Forms.Button()
        Me.btnDokument = New System.Windows.Forms.Button()
        Me.btnBroj = New System.Windows.Forms.Button()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnDatum = New System.Windows.Forms.Button()
        Me.btnGodina = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnSpremiStavku = New System.Windows.Forms.Button()
        Me.btnNovaPrimka = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnIspis = New System.Windows.Forms.Button()
        CType(Me.nudBroj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDobavljac, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudArtikl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKolicina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDPrimke, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNazivDokumenta
        '
        resources.ApplyResources(Me.lblNazivDokumenta, "lblNazivDokumenta")
        Me.lblNazivDokumenta.ForeColor = System.Drawing.Color.Red
        Me.lblNazivDokumenta.Name = "lblNazivDokumenta"
        '
        'nudBroj
        '
        Me.nudBroj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.nudBroj, "nudBroj")
        Me.nudBroj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudBroj.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudBroj.Name = "nudBroj"
        Me.nudBroj.TabStop = False
        Me.nudBroj.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudDobavljac
        '
        Me.nudDobavljac.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.nudDobavljac, "nudDobavljac")
        Me.nudDobavljac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudDobavljac.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudDobavljac.Name = "nudDobavljac"
        Me.nudDobavljac.TabStop = False
        '
        'lblDobavljac
        '
        Me.lblDobavljac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblDobavljac, "lblDobavljac")
        Me.lblDobavljac.ForeColor = System.Drawing.Color.Red
        Me.lblDobavljac.Name = "lblDobavljac"
        '
        'lblNaziv
        '
        resources.ApplyResources(Me.lblNaziv, "lblNaziv")
        Me.lblNaziv.ForeColor = System.Drawing.Color.Red
        Me.lblNaziv.Name = "lblNaziv"
        '
        'nudArtikl
        '
        Me.nudArtikl.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.nudArtikl, "nudArtikl")
        Me.nudArtikl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudArtikl.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudArtikl.Name = "nudArtikl"
        Me.nudArtikl.TabStop = False
        '
        'nudKolicina
        '
        Me.nudKolicina.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudKolicina.DecimalPlaces = 2
        resources.ApplyResources(Me.nudKolicina, "nudKolicina")
        Me.nudKolicina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudKolicina.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudKolicina.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudKolicina.Name = "nudKolicina"
        Me.nudKolicina.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RB, Me.IDArtikla, Me.NazivArtikla, Me.Kol, Me.Bris})
        Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 30
        Me.DataGridView1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.TabStop = False
        '
        'RB
        '
        Me.RB.DataPropertyName = "BrStavke"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.RB.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.RB, "RB")
        Me.RB.Name = "RB"
        Me.RB.ReadOnly = True
        Me.RB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "Naziv"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.NullValue = Nothing
        Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        Me.NazivArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kol
        '
        Me.Kol.DataPropertyName = "Kolicina"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Kol.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Kol, "Kol")
        Me.Kol.Name = "Kol"
        Me.Kol.ReadOnly = True
        Me.Kol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Bris
        '
        resources.ApplyResources(Me.Bris, "Bris")
        Me.Bris.Image = My.Resources.Resources.delete1
        Me.Bris.Name = "Bris"
        Me.Bris.ReadOnly = True
        Me.Bris.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'lblDatum
        '
        resources.ApplyResources(Me.lblDatum, "lblDatum")
        Me.lblDatum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDatum.Name = "lblDatum"
        '
        'nudRB
        '
        resources.ApplyResources(Me.nudRB, "nudRB")
        Me.nudRB.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudRB.Name = "nudRB"
        Me.nudRB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudGodina
        '
        Me.nudGodina.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.nudGodina, "nudGodina")
        Me.nudGodina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudGodina.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudGodina.Name = "nudGodina"
        Me.nudGodina.TabStop = False
        Me.nudGodina.Value = New Decimal(New Integer() {2012, 0, 0, 0})
        '
        'txtDokument
        '
        Me.txtDokument.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.txtDokument, "txtDokument")
        Me.txtDokument.ForeColor = System.Drawing.Color.Red
        Me.txtDokument.Name = "txtDokument"
        Me.txtDokument.TabStop = False
        '
        'nudIDArtikla
        '
        resources.ApplyResources(Me.nudIDArtikla, "nudIDArtikla")
        Me.nudIDArtikla.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDArtikla.Name = "nudIDArtikla"
        Me.nudIDArtikla.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudIDPrimke
        '
        resources.ApplyResources(Me.nudIDPrimke, "nudIDPrimke")
        Me.nudIDPrimke.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDPrimke.Name = "nudIDPrimke"
        '
        'btnKolicina
        '
        Me.btnKolicina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKolicina, "btnKolicina")
        Me.btnKolicina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKolicina.Name = "btnKolicina"
        Me.btnKolicina.UseVisualStyleBackColor = False
        '
        'btnArtikl
        '
        Me.btnArtikl.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnArtikl, "btnArtikl")
        Me.btnArtikl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnArtikl.Name = "btnArtikl"
        Me.btnArtikl.UseVisualStyleBackColor = False
        '
        'btnDobavljac
        '
        Me.btnDobavljac.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDobavljac, "btnDobavljac")
        Me.btnDobavljac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDobavljac.Name = "btnDobavljac"
        Me.btnDobavljac.UseVisualStyleBackColor = False
        '
        'btnDokument
        '
        Me.btnDokument.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDokument, "btnDokument")
        Me.btnDokument.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDokument.Name = "btnDokument"
        Me.btnDokument.UseVisualStyleBackColor = False
        '
        'btnBroj
        '
        Me.btnBroj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBroj, "btnBroj")
        Me.btnBroj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBroj.Name = "btnBroj"
        Me.btnBroj.UseVisualStyleBackColor = False
        '
        'DataGridViewImageColumn1
        '
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.delete1
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'btnDatum
        '
        Me.btnDatum.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDatum, "btnDatum")
        Me.btnDatum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDatum.Image = My.Resources.Resources.yellow_button_16x161
        Me.btnDatum.Name = "btnDatum"
        Me.btnDatum.UseVisualStyleBackColor = False
        '
        'btnGodina
        '
        Me.btnGodina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnGodina, "btnGodina")
        Me.btnGodina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGodina.Image = My.Resources.Resources.yellow_button_16x161
        Me.btnGodina.Name = "btnGodina"
        Me.btnGodina.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabStop = False
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Image = My.Resources.Resources.up_32x32
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabStop = False
        Me.btnUp.UseVisualStyleBackColor = False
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
        'btnNovaPrimka
        '
        Me.btnNovaPrimka.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNovaPrimka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaPrimka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNovaPrimka.Image = My.Resources.Resources.add_32_32
        resources.ApplyResources(Me.btnNovaPrimka, "btnNovaPrimka")
        Me.btnNovaPrimka.Name = "btnNovaPrimka"
        Me.btnNovaPrimka.UseVisualStyleBackColor = False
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
        'btnIspis
        '
        Me.btnIspis.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIspis.Image = My.Resources.Resources.edit_script_32x32
        resources.ApplyResources(Me.btnIspis, "btnIspis")
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.TabStop = False
        Me.btnIspis.UseVisualStyleBackColor = False
        '
        'frmPrimka
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnIspis)
        Me.Controls.Add(Me.btnDatum)
        Me.Controls.Add(Me.btnBroj)
        Me.Controls.Add(Me.btnGodina)
        Me.Controls.Add(Me.btnDokument)
        Me.Controls.Add(Me.btnDobavljac)
        Me.Controls.Add(Me.btnArtikl)
        Me.Controls.Add(Me.btnKolicina)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.nudIDPrimke)
        Me.Controls.Add(Me.nudIDArtikla)
        Me.Controls.Add(Me.txtDokument)
        Me.Controls.Add(Me.nudGodina)
        Me.Controls.Add(Me.btnSpremiStavku)
        Me.Controls.Add(Me.btnNovaPrimka)
        Me.Controls.Add(Me.nudRB)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.nudKolicina)
        Me.Controls.Add(Me.lblNaziv)
        Me.Controls.Add(Me.nudArtikl)
        Me.Controls.Add(Me.lblDobavljac)
        Me.Controls.Add(Me.nudDobavljac)
        Me.Controls.Add(Me.nudBroj)
        Me.Controls.Add(Me.lblNazivDokumenta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmPrimka"
        CType(Me.nudBroj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDobavljac, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudArtikl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKolicina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDPrimke, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNazivDokumenta As System.Windows.Forms.Label
    Friend WithEvents nudBroj As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDobavljac As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDobavljac As System.Windows.Forms.Label
    Friend WithEvents lblNaziv As System.Windows.Forms.Label
    Friend WithEvents nudArtikl As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudKolicina As System.Windows.Forms.NumericUpDown
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents nudRB As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnNovaPrimka As System.Windows.Forms.Button
    Friend WithEvents btnSpremiStavku As System.Windows.Forms.Button
    Friend WithEvents nudGodina As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDokument As System.Windows.Forms.TextBox
    Friend WithEvents nudIDArtikla As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIDPrimke As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents RB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bris As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents btnKolicina As System.Windows.Forms.Button
    Friend WithEvents btnArtikl As System.Windows.Forms.Button
    Friend WithEvents btnDobavljac As System.Windows.Forms.Button
    Friend WithEvents btnDokument As System.Windows.Forms.Button
    Friend WithEvents btnGodina As System.Windows.Forms.Button
    Friend WithEvents btnBroj As System.Windows.Forms.Button
    Friend WithEvents btnDatum As System.Windows.Forms.Button
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents btnIspis As System.Windows.Forms.Button
End Class
