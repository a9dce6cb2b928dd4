<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVrstePlacanja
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVrstePlacanja))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnBrisiSliku = New System.Windows.Forms.Button()
        Me.btnPostaviSliku = New System.Windows.Forms.Button()
        Me.lblSlika = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboVrsta = New System.Windows.Forms.ComboBox()
        Me.chkAktivno = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.nudIDPlacanjaVanjski = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudPopust = New System.Windows.Forms.NumericUpDown()
        Me.dgvVrstePlacanja = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aktivno = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDPlacanjaVanjski = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SlanjeUPU = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MultiPlusCard = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.naknadno_fakturiranje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mojcaffe_voucher = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkSlanjeUPU = New System.Windows.Forms.CheckBox()
        Me.chkMultiPlusCard = New System.Windows.Forms.CheckBox()
        Me.chk_naknadno_fakturiranje = New System.Windows.Forms.CheckBox()
        Me.nud_mojcaffe_voucher = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDPlacanjaVanjski, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPopust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvVrstePlacanja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_mojcaffe_voucher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrisiSliku
        '
        Me.btnBrisiSliku.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrisiSliku.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBrisiSliku, "btnBrisiSliku")
        Me.btnBrisiSliku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBrisiSliku.Name = "btnBrisiSliku"
        Me.btnBrisiSliku.TabStop = False
        Me.btnBrisiSliku.UseVisualStyleBackColor = False
        '
        'btnPostaviSliku
        '
        Me.btnPostaviSliku.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPostaviSliku.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPostaviSliku, "btnPostaviSliku")
        Me.btnPostaviSliku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPostaviSliku.Name = "btnPostaviSliku"
        Me.btnPostaviSliku.TabStop = False
        Me.btnPostaviSliku.UseVisualStyleBackColor = False
        '
        'lblSlika
        '
        resources.ApplyResources(Me.lblSlika, "lblSlika")
        Me.lblSlika.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSlika.Name = "lblSlika"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'cboVrsta
        '
        Me.cboVrsta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboVrsta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboVrsta, "cboVrsta")
        Me.cboVrsta.FormattingEnabled = True
        Me.cboVrsta.Items.AddRange(New Object() {resources.GetString("cboVrsta.Items"), resources.GetString("cboVrsta.Items1"), resources.GetString("cboVrsta.Items2"), resources.GetString("cboVrsta.Items3"), resources.GetString("cboVrsta.Items4"), resources.GetString("cboVrsta.Items5"), resources.GetString("cboVrsta.Items6")})
        Me.cboVrsta.Name = "cboVrsta"
        '
        'chkAktivno
        '
        Me.chkAktivno.Checked = True
        Me.chkAktivno.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAktivno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAktivno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.chkAktivno, "chkAktivno")
        Me.chkAktivno.Name = "chkAktivno"
        Me.chkAktivno.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'nudID
        '
        resources.ApplyResources(Me.nudID, "nudID")
        Me.nudID.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudID.Name = "nudID"
        '
        'txtNaziv
        '
        resources.ApplyResources(Me.txtNaziv, "txtNaziv")
        Me.txtNaziv.Name = "txtNaziv"
        '
        'nudIDPlacanjaVanjski
        '
        resources.ApplyResources(Me.nudIDPlacanjaVanjski, "nudIDPlacanjaVanjski")
        Me.nudIDPlacanjaVanjski.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudIDPlacanjaVanjski.Name = "nudIDPlacanjaVanjski"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'nudPopust
        '
        Me.nudPopust.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPopust, "nudPopust")
        Me.nudPopust.Name = "nudPopust"
        '
        'dgvVrstePlacanja
        '
        Me.dgvVrstePlacanja.AllowUserToAddRows = False
        Me.dgvVrstePlacanja.AllowUserToDeleteRows = False
        Me.dgvVrstePlacanja.AllowUserToResizeColumns = False
        Me.dgvVrstePlacanja.AllowUserToResizeRows = False
        Me.dgvVrstePlacanja.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvVrstePlacanja.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvVrstePlacanja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVrstePlacanja.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Naziv, Me.Popust, Me.Aktivno, Me.IDPlacanjaVanjski, Me.Vrsta, Me.SlanjeUPU, Me.MultiPlusCard, Me.naknadno_fakturiranje, Me.mojcaffe_voucher})
        Me.dgvVrstePlacanja.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvVrstePlacanja.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvVrstePlacanja, "dgvVrstePlacanja")
        Me.dgvVrstePlacanja.MultiSelect = False
        Me.dgvVrstePlacanja.Name = "dgvVrstePlacanja"
        Me.dgvVrstePlacanja.ReadOnly = True
        Me.dgvVrstePlacanja.RowHeadersVisible = False
        Me.dgvVrstePlacanja.RowTemplate.Height = 28
        Me.dgvVrstePlacanja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        '
        'Aktivno
        '
        Me.Aktivno.DataPropertyName = "Aktivno"
        resources.ApplyResources(Me.Aktivno, "Aktivno")
        Me.Aktivno.Name = "Aktivno"
        Me.Aktivno.ReadOnly = True
        '
        'IDPlacanjaVanjski
        '
        Me.IDPlacanjaVanjski.DataPropertyName = "IDPlacanjaVanjski"
        resources.ApplyResources(Me.IDPlacanjaVanjski, "IDPlacanjaVanjski")
        Me.IDPlacanjaVanjski.Name = "IDPlacanjaVanjski"
        Me.IDPlacanjaVanjski.ReadOnly = True
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        resources.ApplyResources(Me.Vrsta, "Vrsta")
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        '
        'SlanjeUPU
        '
        Me.SlanjeUPU.DataPropertyName = "SlanjeUPU"
        resources.ApplyResources(Me.SlanjeUPU, "SlanjeUPU")
        Me.SlanjeUPU.Name = "SlanjeUPU"
        Me.SlanjeUPU.ReadOnly = True
        Me.SlanjeUPU.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SlanjeUPU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'MultiPlusCard
        '
        Me.MultiPlusCard.DataPropertyName = "MultiPlusCard"
        resources.ApplyResources(Me.MultiPlusCard, "MultiPlusCard")
        Me.MultiPlusCard.Name = "MultiPlusCard"
        Me.MultiPlusCard.ReadOnly = True
        '
        'naknadno_fakturiranje
        '
        Me.naknadno_fakturiranje.DataPropertyName = "naknadno_fakturiranje"
        resources.ApplyResources(Me.naknadno_fakturiranje, "naknadno_fakturiranje")
        Me.naknadno_fakturiranje.Name = "naknadno_fakturiranje"
        Me.naknadno_fakturiranje.ReadOnly = True
        '
        'mojcaffe_voucher
        '
        Me.mojcaffe_voucher.DataPropertyName = "moj_caffe_voucher"
        resources.ApplyResources(Me.mojcaffe_voucher, "mojcaffe_voucher")
        Me.mojcaffe_voucher.Name = "mojcaffe_voucher"
        Me.mojcaffe_voucher.ReadOnly = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Name = "Button4"
        Me.Button4.TabStop = False
        Me.Button4.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Image = Global.SmartPOS.My.Resources.Resources.cancel_32
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnSpremi
        '
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.Image = Global.SmartPOS.My.Resources.Resources.ok_32
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'btnNoviUnos
        '
        resources.ApplyResources(Me.btnNoviUnos, "btnNoviUnos")
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviUnos.Image = Global.SmartPOS.My.Resources.Resources.add
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.TabStop = False
        Me.btnNoviUnos.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Name = "Label12"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'chkSlanjeUPU
        '
        Me.chkSlanjeUPU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSlanjeUPU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.chkSlanjeUPU, "chkSlanjeUPU")
        Me.chkSlanjeUPU.Name = "chkSlanjeUPU"
        Me.chkSlanjeUPU.UseVisualStyleBackColor = True
        '
        'chkMultiPlusCard
        '
        Me.chkMultiPlusCard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMultiPlusCard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.chkMultiPlusCard, "chkMultiPlusCard")
        Me.chkMultiPlusCard.Name = "chkMultiPlusCard"
        Me.chkMultiPlusCard.UseVisualStyleBackColor = True
        '
        'chk_naknadno_fakturiranje
        '
        Me.chk_naknadno_fakturiranje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk_naknadno_fakturiranje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.chk_naknadno_fakturiranje, "chk_naknadno_fakturiranje")
        Me.chk_naknadno_fakturiranje.Name = "chk_naknadno_fakturiranje"
        Me.chk_naknadno_fakturiranje.UseVisualStyleBackColor = True
        '
        'nud_mojcaffe_voucher
        '
        Me.nud_mojcaffe_voucher.DecimalPlaces = 2
        resources.ApplyResources(Me.nud_mojcaffe_voucher, "nud_mojcaffe_voucher")
        Me.nud_mojcaffe_voucher.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nud_mojcaffe_voucher.Name = "nud_mojcaffe_voucher"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'frmVrstePlacanja
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nud_mojcaffe_voucher)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chk_naknadno_fakturiranje)
        Me.Controls.Add(Me.chkMultiPlusCard)
        Me.Controls.Add(Me.chkSlanjeUPU)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.dgvVrstePlacanja)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnNoviUnos)
        Me.Controls.Add(Me.btnBrisiSliku)
        Me.Controls.Add(Me.btnPostaviSliku)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblSlika)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboVrsta)
        Me.Controls.Add(Me.chkAktivno)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudID)
        Me.Controls.Add(Me.txtNaziv)
        Me.Controls.Add(Me.nudIDPlacanjaVanjski)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudPopust)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVrstePlacanja"
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDPlacanjaVanjski, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPopust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvVrstePlacanja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_mojcaffe_voucher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBrisiSliku As System.Windows.Forms.Button
    Friend WithEvents btnPostaviSliku As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblSlika As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboVrsta As System.Windows.Forms.ComboBox
    Friend WithEvents chkAktivno As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudID As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents nudIDPlacanjaVanjski As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudPopust As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents dgvVrstePlacanja As System.Windows.Forms.DataGridView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSlanjeUPU As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultiPlusCard As System.Windows.Forms.CheckBox
    Friend WithEvents chk_naknadno_fakturiranje As System.Windows.Forms.CheckBox
    Friend WithEvents nud_mojcaffe_voucher As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Aktivno As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IDPlacanjaVanjski As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrsta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SlanjeUPU As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MultiPlusCard As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents naknadno_fakturiranje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mojcaffe_voucher As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
