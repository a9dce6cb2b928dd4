Partial Class frmArtikliTrg
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArtikliTrg))
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgArtikli = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPretragaPoSifri = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboOdjeliSort = New System.Windows.Forms.ComboBox()
        Me.btnSviArtikli = New System.Windows.Forms.Button()
        Me.txtTraziSifraBarcode = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPretraga = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudIDOdjelaVanjski = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudIDArtiklaVanjski = New System.Windows.Forms.NumericUpDown()
        Me.lblIDArtikla = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkOtvoreniOpis = New System.Windows.Forms.CheckBox()
        Me.chkDozvoljenUnosCijeneUsluga = New System.Windows.Forms.CheckBox()
        Me.txtSifra = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtStraniNaziv = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudDirTipka = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.nudSifraNaVagi = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rbNaVaguNE = New System.Windows.Forms.RadioButton()
        Me.rbNaVaguDA = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtSifraBarcode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboJMJ = New System.Windows.Forms.ComboBox()
        Me.nudIDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNazivKasa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNazivArtikla = New System.Windows.Forms.TextBox()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.picAktivan = New System.Windows.Forms.PictureBox()
        Me.picNeaktivan = New System.Windows.Forms.PictureBox()
        Me.rbAktivanNE = New System.Windows.Forms.RadioButton()
        Me.rbAktivanDA = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbKonsignacija = New System.Windows.Forms.RadioButton()
        Me.rbAmbALFE = New System.Windows.Forms.RadioButton()
        Me.rbAmbSTAKLO = New System.Windows.Forms.RadioButton()
        Me.rbAmbPET = New System.Windows.Forms.RadioButton()
        Me.rbUsluga = New System.Windows.Forms.RadioButton()
        Me.rbRoba = New System.Windows.Forms.RadioButton()
        Me.btnBrisi = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.nudMPC = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgEAN = New System.Windows.Forms.DataGridView()
        Me.GlavniEAN = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EAN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtEAN = New System.Windows.Forms.TextBox()
        Me.btnDodajEAN = New System.Windows.Forms.Button()
        Me.btnBrisiEAN = New System.Windows.Forms.Button()
        Me.cboPorez = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudAmbalaza = New System.Windows.Forms.NumericUpDown()
        Me.cboOdjel = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        CType(Me.dgArtikli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudIDOdjelaVanjski, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDArtiklaVanjski, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudDirTipka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSifraNaVagi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.picAktivan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNeaktivan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudMPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgEAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAmbalaza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgArtikli
        '
        Me.dgArtikli.AllowUserToAddRows = False
        Me.dgArtikli.AllowUserToDeleteRows = False
        Me.dgArtikli.AllowUserToResizeColumns = False
        Me.dgArtikli.AllowUserToResizeRows = False
        Me.dgArtikli.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgArtikli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgArtikli.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgArtikli.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgArtikli, "dgArtikli")
        Me.dgArtikli.MultiSelect = False
        Me.dgArtikli.Name = "dgArtikli"
        Me.dgArtikli.ReadOnly = True
        Me.dgArtikli.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.dgArtikli.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgArtikli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgArtikli.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtPretragaPoSifri)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.cboOdjeliSort)
        Me.GroupBox1.Controls.Add(Me.btnSviArtikli)
        Me.GroupBox1.Controls.Add(Me.txtTraziSifraBarcode)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPretraga)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dgArtikli)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtPretragaPoSifri
        '
        resources.ApplyResources(Me.txtPretragaPoSifri, "txtPretragaPoSifri")
        Me.txtPretragaPoSifri.Name = "txtPretragaPoSifri"
        Me.txtPretragaPoSifri.TabStop = False
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label28.Name = "Label28"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label23.Name = "Label23"
        '
        'cboOdjeliSort
        '
        Me.cboOdjeliSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboOdjeliSort, "cboOdjeliSort")
        Me.cboOdjeliSort.FormattingEnabled = True
        Me.cboOdjeliSort.Name = "cboOdjeliSort"
        Me.cboOdjeliSort.TabStop = False
        '
        'btnSviArtikli
        '
        Me.btnSviArtikli.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSviArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSviArtikli, "btnSviArtikli")
        Me.btnSviArtikli.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnSviArtikli.Name = "btnSviArtikli"
        Me.btnSviArtikli.TabStop = False
        Me.btnSviArtikli.UseVisualStyleBackColor = True
        '
        'txtTraziSifraBarcode
        '
        resources.ApplyResources(Me.txtTraziSifraBarcode, "txtTraziSifraBarcode")
        Me.txtTraziSifraBarcode.Name = "txtTraziSifraBarcode"
        Me.txtTraziSifraBarcode.TabStop = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label12.Name = "Label12"
        '
        'txtPretraga
        '
        resources.ApplyResources(Me.txtPretraga, "txtPretraga")
        Me.txtPretraga.Name = "txtPretraga"
        Me.txtPretraga.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Name = "Label1"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label21.Name = "Label21"
        '
        'nudIDOdjelaVanjski
        '
        resources.ApplyResources(Me.nudIDOdjelaVanjski, "nudIDOdjelaVanjski")
        Me.nudIDOdjelaVanjski.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudIDOdjelaVanjski.Name = "nudIDOdjelaVanjski"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Name = "Label5"
        '
        'nudIDArtiklaVanjski
        '
        resources.ApplyResources(Me.nudIDArtiklaVanjski, "nudIDArtiklaVanjski")
        Me.nudIDArtiklaVanjski.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDArtiklaVanjski.Name = "nudIDArtiklaVanjski"
        '
        'lblIDArtikla
        '
        resources.ApplyResources(Me.lblIDArtikla, "lblIDArtikla")
        Me.lblIDArtikla.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblIDArtikla.Name = "lblIDArtikla"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.chkOtvoreniOpis)
        Me.GroupBox2.Controls.Add(Me.chkDozvoljenUnosCijeneUsluga)
        Me.GroupBox2.Controls.Add(Me.txtSifra)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtStraniNaziv)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.nudDirTipka)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.nudSifraNaVagi)
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtSifraBarcode)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.cboJMJ)
        Me.GroupBox2.Controls.Add(Me.nudIDArtikla)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtNazivKasa)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNazivArtikla)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chkOtvoreniOpis
        '
        resources.ApplyResources(Me.chkOtvoreniOpis, "chkOtvoreniOpis")
        Me.chkOtvoreniOpis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOtvoreniOpis.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkOtvoreniOpis.Name = "chkOtvoreniOpis"
        Me.chkOtvoreniOpis.UseVisualStyleBackColor = True
        '
        'chkDozvoljenUnosCijeneUsluga
        '
        resources.ApplyResources(Me.chkDozvoljenUnosCijeneUsluga, "chkDozvoljenUnosCijeneUsluga")
        Me.chkDozvoljenUnosCijeneUsluga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDozvoljenUnosCijeneUsluga.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkDozvoljenUnosCijeneUsluga.Name = "chkDozvoljenUnosCijeneUsluga"
        Me.chkDozvoljenUnosCijeneUsluga.UseVisualStyleBackColor = True
        '
        'txtSifra
        '
        Me.txtSifra.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtSifra, "txtSifra")
        Me.txtSifra.Name = "txtSifra"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label27.Name = "Label27"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label22.Name = "Label22"
        '
        'txtStraniNaziv
        '
        resources.ApplyResources(Me.txtStraniNaziv, "txtStraniNaziv")
        Me.txtStraniNaziv.Name = "txtStraniNaziv"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label20.Name = "Label20"
        '
        'nudDirTipka
        '
        resources.ApplyResources(Me.nudDirTipka, "nudDirTipka")
        Me.nudDirTipka.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudDirTipka.Name = "nudDirTipka"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label19.Name = "Label19"
        '
        'nudSifraNaVagi
        '
        resources.ApplyResources(Me.nudSifraNaVagi, "nudSifraNaVagi")
        Me.nudSifraNaVagi.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudSifraNaVagi.Name = "nudSifraNaVagi"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbNaVaguNE)
        Me.GroupBox8.Controls.Add(Me.rbNaVaguDA)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'rbNaVaguNE
        '
        resources.ApplyResources(Me.rbNaVaguNE, "rbNaVaguNE")
        Me.rbNaVaguNE.Checked = True
        Me.rbNaVaguNE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNaVaguNE.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbNaVaguNE.Name = "rbNaVaguNE"
        Me.rbNaVaguNE.TabStop = True
        Me.rbNaVaguNE.UseVisualStyleBackColor = True
        '
        'rbNaVaguDA
        '
        resources.ApplyResources(Me.rbNaVaguDA, "rbNaVaguDA")
        Me.rbNaVaguDA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNaVaguDA.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbNaVaguDA.Name = "rbNaVaguDA"
        Me.rbNaVaguDA.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label18.Name = "Label18"
        '
        'txtSifraBarcode
        '
        Me.txtSifraBarcode.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtSifraBarcode, "txtSifraBarcode")
        Me.txtSifraBarcode.Name = "txtSifraBarcode"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label14.Name = "Label14"
        '
        'cboJMJ
        '
        Me.cboJMJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboJMJ, "cboJMJ")
        Me.cboJMJ.FormattingEnabled = True
        Me.cboJMJ.Name = "cboJMJ"
        '
        'nudIDArtikla
        '
        resources.ApplyResources(Me.nudIDArtikla, "nudIDArtikla")
        Me.nudIDArtikla.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudIDArtikla.Name = "nudIDArtikla"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Name = "Label4"
        '
        'txtNazivKasa
        '
        resources.ApplyResources(Me.txtNazivKasa, "txtNazivKasa")
        Me.txtNazivKasa.Name = "txtNazivKasa"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Name = "Label2"
        '
        'txtNazivArtikla
        '
        resources.ApplyResources(Me.txtNazivArtikla, "txtNazivArtikla")
        Me.txtNazivArtikla.Name = "txtNazivArtikla"
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOdustani.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.picAktivan)
        Me.GroupBox6.Controls.Add(Me.picNeaktivan)
        Me.GroupBox6.Controls.Add(Me.rbAktivanNE)
        Me.GroupBox6.Controls.Add(Me.rbAktivanDA)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'picAktivan
        '
        Me.picAktivan.Image = My.Resources.Resources.green_button_32x32
        resources.ApplyResources(Me.picAktivan, "picAktivan")
        Me.picAktivan.Name = "picAktivan"
        Me.picAktivan.TabStop = False
        '
        'picNeaktivan
        '
        Me.picNeaktivan.Image = My.Resources.Resources.red_button_32x32
        resources.ApplyResources(Me.picNeaktivan, "picNeaktivan")
        Me.picNeaktivan.Name = "picNeaktivan"
        Me.picNeaktivan.TabStop = False
        '
        'rbAktivanNE
        '
        resources.ApplyResources(Me.rbAktivanNE, "rbAktivanNE")
        Me.rbAktivanNE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAktivanNE.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbAktivanNE.Name = "rbAktivanNE"
        Me.rbAktivanNE.UseVisualStyleBackColor = True
        '
        'rbAktivanDA
        '
        resources.ApplyResources(Me.rbAktivanDA, "rbAktivanDA")
        Me.rbAktivanDA.Checked = True
        Me.rbAktivanDA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAktivanDA.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbAktivanDA.Name = "rbAktivanDA"
        Me.rbAktivanDA.TabStop = True
        Me.rbAktivanDA.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.rbKonsignacija)
        Me.GroupBox5.Controls.Add(Me.rbAmbALFE)
        Me.GroupBox5.Controls.Add(Me.rbAmbSTAKLO)
        Me.GroupBox5.Controls.Add(Me.rbAmbPET)
        Me.GroupBox5.Controls.Add(Me.rbUsluga)
        Me.GroupBox5.Controls.Add(Me.rbRoba)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'rbKonsignacija
        '
        resources.ApplyResources(Me.rbKonsignacija, "rbKonsignacija")
        Me.rbKonsignacija.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbKonsignacija.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbKonsignacija.Name = "rbKonsignacija"
        Me.rbKonsignacija.UseVisualStyleBackColor = True
        '
        'rbAmbALFE
        '
        resources.ApplyResources(Me.rbAmbALFE, "rbAmbALFE")
        Me.rbAmbALFE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAmbALFE.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbAmbALFE.Name = "rbAmbALFE"
        Me.rbAmbALFE.UseVisualStyleBackColor = True
        '
        'rbAmbSTAKLO
        '
        resources.ApplyResources(Me.rbAmbSTAKLO, "rbAmbSTAKLO")
        Me.rbAmbSTAKLO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAmbSTAKLO.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbAmbSTAKLO.Name = "rbAmbSTAKLO"
        Me.rbAmbSTAKLO.UseVisualStyleBackColor = True
        '
        'rbAmbPET
        '
        resources.ApplyResources(Me.rbAmbPET, "rbAmbPET")
        Me.rbAmbPET.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAmbPET.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbAmbPET.Name = "rbAmbPET"
        Me.rbAmbPET.UseVisualStyleBackColor = True
        '
        'rbUsluga
        '
        resources.ApplyResources(Me.rbUsluga, "rbUsluga")
        Me.rbUsluga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbUsluga.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbUsluga.Name = "rbUsluga"
        Me.rbUsluga.UseVisualStyleBackColor = True
        '
        'rbRoba
        '
        resources.ApplyResources(Me.rbRoba, "rbRoba")
        Me.rbRoba.Checked = True
        Me.rbRoba.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbRoba.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbRoba.Name = "rbRoba"
        Me.rbRoba.TabStop = True
        Me.rbRoba.UseVisualStyleBackColor = True
        '
        'btnBrisi
        '
        Me.btnBrisi.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrisi.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.btnBrisi, "btnBrisi")
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.TabStop = False
        Me.btnBrisi.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.nudMPC)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.dgEAN)
        Me.GroupBox4.Controls.Add(Me.txtEAN)
        Me.GroupBox4.Controls.Add(Me.btnDodajEAN)
        Me.GroupBox4.Controls.Add(Me.btnBrisiEAN)
        Me.GroupBox4.Controls.Add(Me.cboPorez)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.nudAmbalaza)
        Me.GroupBox4.Controls.Add(Me.cboOdjel)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.White
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'nudMPC
        '
        Me.nudMPC.DecimalPlaces = 2
        resources.ApplyResources(Me.nudMPC, "nudMPC")
        Me.nudMPC.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudMPC.Name = "nudMPC"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Name = "Label6"
        '
        'dgEAN
        '
        Me.dgEAN.AllowUserToAddRows = False
        Me.dgEAN.AllowUserToDeleteRows = False
        Me.dgEAN.AllowUserToResizeColumns = False
        Me.dgEAN.AllowUserToResizeRows = False
        Me.dgEAN.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgEAN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgEAN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GlavniEAN, Me.EAN})
        Me.dgEAN.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEAN.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgEAN.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgEAN, "dgEAN")
        Me.dgEAN.MultiSelect = False
        Me.dgEAN.Name = "dgEAN"
        Me.dgEAN.ReadOnly = True
        Me.dgEAN.RowHeadersVisible = False
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.dgEAN.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgEAN.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgEAN.TabStop = False
        '
        'GlavniEAN
        '
        Me.GlavniEAN.DataPropertyName = "GlavniEAN"
        resources.ApplyResources(Me.GlavniEAN, "GlavniEAN")
        Me.GlavniEAN.Name = "GlavniEAN"
        Me.GlavniEAN.ReadOnly = True
        Me.GlavniEAN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GlavniEAN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'EAN
        '
        Me.EAN.DataPropertyName = "EAN"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.EAN.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.EAN, "EAN")
        Me.EAN.Name = "EAN"
        Me.EAN.ReadOnly = True
        '
        'txtEAN
        '
        resources.ApplyResources(Me.txtEAN, "txtEAN")
        Me.txtEAN.Name = "txtEAN"
        Me.txtEAN.TabStop = False
        '
        'btnDodajEAN
        '
        Me.btnDodajEAN.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnDodajEAN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDodajEAN.Image = My.Resources.Resources.add
        resources.ApplyResources(Me.btnDodajEAN, "btnDodajEAN")
        Me.btnDodajEAN.Name = "btnDodajEAN"
        Me.btnDodajEAN.TabStop = False
        Me.btnDodajEAN.UseVisualStyleBackColor = True
        '
        'btnBrisiEAN
        '
        Me.btnBrisiEAN.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnBrisiEAN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrisiEAN.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.btnBrisiEAN, "btnBrisiEAN")
        Me.btnBrisiEAN.Name = "btnBrisiEAN"
        Me.btnBrisiEAN.TabStop = False
        Me.btnBrisiEAN.UseVisualStyleBackColor = True
        '
        'cboPorez
        '
        Me.cboPorez.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPorez.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboPorez, "cboPorez")
        Me.cboPorez.FormattingEnabled = True
        Me.cboPorez.Name = "cboPorez"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label13.Name = "Label13"
        '
        'nudAmbalaza
        '
        Me.nudAmbalaza.DecimalPlaces = 2
        resources.ApplyResources(Me.nudAmbalaza, "nudAmbalaza")
        Me.nudAmbalaza.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudAmbalaza.Name = "nudAmbalaza"
        '
        'cboOdjel
        '
        Me.cboOdjel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboOdjel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboOdjel, "cboOdjel")
        Me.cboOdjel.FormattingEnabled = True
        Me.cboOdjel.Name = "cboOdjel"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label10.Name = "Label10"
        '
        'btnSpremi
        '
        Me.btnSpremi.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnSpremi.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = True
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNoviUnos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNoviUnos.Image = My.Resources.Resources.add_database_32_32
        resources.ApplyResources(Me.btnNoviUnos, "btnNoviUnos")
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.UseVisualStyleBackColor = True
        '
        'frmArtikliTrg
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.nudIDOdjelaVanjski)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudIDArtiklaVanjski)
        Me.Controls.Add(Me.lblIDArtikla)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.btnBrisi)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnNoviUnos)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmArtikliTrg"
        CType(Me.dgArtikli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudIDOdjelaVanjski, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDArtiklaVanjski, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudDirTipka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSifraNaVagi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.picAktivan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNeaktivan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudMPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgEAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAmbalaza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
