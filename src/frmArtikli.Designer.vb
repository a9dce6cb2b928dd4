Partial Class frmArtikli
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Aktivan = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PredefPoruka = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Hrana = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.JMJ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.obavezna_registracija_medija = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.vanjski_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txt_podbroj_kase = New System.Windows.Forms.TextBox()
        Me.lbl_podbroj_kase = New System.Windows.Forms.Label()
        Me.Smartnet = New System.Windows.Forms.TabPage()
        Me.nud_gantner_id = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.chk_obavezna_registracija_medija = New System.Windows.Forms.CheckBox()
        Me.btn_gantner = New System.Windows.Forms.Button()
        Me.chk_gantner_postpaid = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.nud_gantner_id_artikla_prekoracenja = New System.Windows.Forms.NumericUpDown()
        Me.gantner_max_kol = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.gantner_min_kol = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.nud_multiplikator_kolicine = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chk_dozvoljena_pansionska_prehrana = New System.Windows.Forms.CheckBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.nudIDartikla = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.txtNazivKasa = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboOdjel = New System.Windows.Forms.ComboBox()
        Me.cboPDV = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboPP = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudCijena = New System.Windows.Forms.NumericUpDown()
        Me.btnMPC1 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnMPC3 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudMPC3 = New System.Windows.Forms.NumericUpDown()
        Me.btnMPC4 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudMPC4 = New System.Windows.Forms.NumericUpDown()
        Me.btnMPC5 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.nudMPC5 = New System.Windows.Forms.NumericUpDown()
        Me.rbProdajni = New System.Windows.Forms.RadioButton()
        Me.rbSastojak = New System.Windows.Forms.RadioButton()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnOpcije = New System.Windows.Forms.Button()
        Me.chkDozvoljenPopust = New System.Windows.Forms.CheckBox()
        Me.chkPolaPola = New System.Windows.Forms.CheckBox()
        Me.rbUsluga = New System.Windows.Forms.RadioButton()
        Me.chkOtvorenaCijena = New System.Windows.Forms.CheckBox()
        Me.btnBrisanje = New System.Windows.Forms.Button()
        Me.txtEAN = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnEAN = New System.Windows.Forms.Button()
        Me.lblPPStopa = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboSortVrstaArtikla = New System.Windows.Forms.ComboBox()
        Me.lblIDArtikla = New System.Windows.Forms.Label()
        Me.chkOrderman = New System.Windows.Forms.CheckBox()
        Me.cboPDV2 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkOtvoreniOpis = New System.Windows.Forms.CheckBox()
        Me.rbTrgovacki = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.nudAmbalaza = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnAmbalaza = New System.Windows.Forms.Button()
        Me.txtStraniNaziv = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkArtiklKaoPoruka = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnBrisiSliku = New System.Windows.Forms.Button()
        Me.lblSlika = New System.Windows.Forms.Label()
        Me.btnSlike = New System.Windows.Forms.Button()
        Me.picKasa = New System.Windows.Forms.PictureBox()
        Me.chkSlike = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.picAktivan = New System.Windows.Forms.PictureBox()
        Me.picNeaktivan = New System.Windows.Forms.PictureBox()
        Me.rbAktivanNE = New System.Windows.Forms.RadioButton()
        Me.rbAktivanDA = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbPice = New System.Windows.Forms.RadioButton()
        Me.rbHrana = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnSviArtikli = New System.Windows.Forms.Button()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cboJMJ = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkMiniBar = New System.Windows.Forms.CheckBox()
        Me.nud_vanjski_id = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivKasa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odjel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Porez = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Printer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Porez2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ambalaza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StraniNaziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Slika = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDartikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_vanjski_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCijena, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMPC3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMPC4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMPC5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAmbalaza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_multiplikator_kolicine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKasa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAktivan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNeaktivan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_gantner_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_gantner_id_artikla_prekoracenja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gantner_min_kol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gantner_max_kol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Smartnet.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(12, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(70, 20)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Vrsta:"
        '
        'cboSortVrstaArtikla
        '
        Me.cboSortVrstaArtikla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortVrstaArtikla.Items.AddRange(New Object() {"Svi artikli", "Vrsta 0", "Vrsta 1", "Vrsta 2", "Vrsta 3", "Vrsta 4", "Vrsta 5", "Dnevna ponuda", "Vrsta 9"})
        Me.cboSortVrstaArtikla.Location = New System.Drawing.Point(85, 12)
        Me.cboSortVrstaArtikla.Name = "cboSortVrstaArtikla"
        Me.cboSortVrstaArtikla.Size = New System.Drawing.Size(200, 21)
        Me.cboSortVrstaArtikla.TabIndex = 1
        '
        'btnSviArtikli
        '
        Me.btnSviArtikli.Location = New System.Drawing.Point(295, 10)
        Me.btnSviArtikli.Name = "btnSviArtikli"
        Me.btnSviArtikli.Size = New System.Drawing.Size(120, 25)
        Me.btnSviArtikli.TabIndex = 2
        Me.btnSviArtikli.Text = "Svi artikli"
        '
        'txtInput
        '
        Me.txtInput.Location = New System.Drawing.Point(12, 42)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(300, 20)
        Me.txtInput.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(318, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(45, 25)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "ABC"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(368, 40)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(45, 25)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "X"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.Naziv, Me.NazivKasa, Me.Odjel, Me.Porez, Me.PP, Me.Printer, Me.Vrsta, Me.Porez2, Me.Ambalaza, Me.StraniNaziv, Me.Slika, Me.Aktivan, Me.PredefPoruka, Me.Hrana, Me.JMJ, Me.obavezna_registracija_medija, Me.vanjski_id})
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Location = New System.Drawing.Point(12, 72)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(460, 560)
        Me.DataGridView1.TabIndex = 6
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(478, 72)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(40, 40)
        Me.btnUp.TabIndex = 7
        Me.btnUp.Text = "▲"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(478, 592)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(40, 40)
        Me.btnDown.TabIndex = 8
        Me.btnDown.Text = "▼"
        '
        'lblIDArtikla
        '
        Me.lblIDArtikla.Location = New System.Drawing.Point(540, 12)
        Me.lblIDArtikla.Name = "lblIDArtikla"
        Me.lblIDArtikla.Size = New System.Drawing.Size(300, 20)
        Me.lblIDArtikla.TabIndex = 9
        Me.lblIDArtikla.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.Smartnet)
        Me.TabControl1.Location = New System.Drawing.Point(530, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(480, 592)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.nudIDartikla)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtNaziv)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtNazivKasa)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.txtStraniNaziv)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cboOdjel)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cboPDV)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.cboPDV2)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.cboPP)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cboPrinter)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.cboJMJ)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtEAN)
        Me.TabPage1.Controls.Add(Me.btnEAN)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.nud_vanjski_id)
        Me.TabPage1.Controls.Add(Me.lblPPStopa)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(472, 566)
        Me.TabPage1.TabIndex = 11
        Me.TabPage1.Text = "Osnovni podaci"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.nudCijena)
        Me.TabPage2.Controls.Add(Me.btnMPC1)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.nudMPC3)
        Me.TabPage2.Controls.Add(Me.btnMPC3)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.nudMPC4)
        Me.TabPage2.Controls.Add(Me.btnMPC4)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.nudMPC5)
        Me.TabPage2.Controls.Add(Me.btnMPC5)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.nudAmbalaza)
        Me.TabPage2.Controls.Add(Me.btnAmbalaza)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.nud_multiplikator_kolicine)
        Me.TabPage2.Controls.Add(Me.lbl_podbroj_kase)
        Me.TabPage2.Controls.Add(Me.txt_podbroj_kase)
        Me.TabPage2.Controls.Add(Me.chkDozvoljenPopust)
        Me.TabPage2.Controls.Add(Me.chkPolaPola)
        Me.TabPage2.Controls.Add(Me.chkOtvorenaCijena)
        Me.TabPage2.Controls.Add(Me.chkOrderman)
        Me.TabPage2.Controls.Add(Me.chkOtvoreniOpis)
        Me.TabPage2.Controls.Add(Me.chkArtiklKaoPoruka)
        Me.TabPage2.Controls.Add(Me.chkMiniBar)
        Me.TabPage2.Controls.Add(Me.chk_dozvoljena_pansionska_prehrana)
        Me.TabPage2.Controls.Add(Me.btnOpcije)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(472, 566)
        Me.TabPage2.TabIndex = 12
        Me.TabPage2.Text = "Cijene i opcije"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkSlike)
        Me.TabPage3.Controls.Add(Me.picKasa)
        Me.TabPage3.Controls.Add(Me.btnSlike)
        Me.TabPage3.Controls.Add(Me.btnBrisiSliku)
        Me.TabPage3.Controls.Add(Me.lblSlika)
        Me.TabPage3.Controls.Add(Me.picAktivan)
        Me.TabPage3.Controls.Add(Me.picNeaktivan)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(472, 566)
        Me.TabPage3.TabIndex = 13
        Me.TabPage3.Text = "Slika"
        '
        'Smartnet
        '
        Me.Smartnet.Controls.Add(Me.Label24)
        Me.Smartnet.Controls.Add(Me.nud_gantner_id)
        Me.Smartnet.Controls.Add(Me.btn_gantner)
        Me.Smartnet.Controls.Add(Me.Label26)
        Me.Smartnet.Controls.Add(Me.nud_gantner_id_artikla_prekoracenja)
        Me.Smartnet.Controls.Add(Me.Button6)
        Me.Smartnet.Controls.Add(Me.Label27)
        Me.Smartnet.Controls.Add(Me.gantner_min_kol)
        Me.Smartnet.Controls.Add(Me.Label28)
        Me.Smartnet.Controls.Add(Me.gantner_max_kol)
        Me.Smartnet.Controls.Add(Me.chk_obavezna_registracija_medija)
        Me.Smartnet.Controls.Add(Me.chk_gantner_postpaid)
        Me.Smartnet.Location = New System.Drawing.Point(4, 22)
        Me.Smartnet.Name = "Smartnet"
        Me.Smartnet.Size = New System.Drawing.Size(472, 566)
        Me.Smartnet.TabIndex = 14
        Me.Smartnet.Text = "Smartnet"
        '
        'Label1
        '
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(8, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "ID:"
        '
        'nudIDartikla
        '
        Me.nudIDartikla.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nudIDartikla.Location = New System.Drawing.Point(132, 10)
        Me.nudIDartikla.Name = "nudIDartikla"
        Me.nudIDartikla.Size = New System.Drawing.Size(100, 21)
        Me.nudIDartikla.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(8, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Naziv:"
        '
        'txtNaziv
        '
        Me.txtNaziv.Location = New System.Drawing.Point(132, 38)
        Me.txtNaziv.Name = "txtNaziv"
        Me.txtNaziv.Size = New System.Drawing.Size(260, 21)
        Me.txtNaziv.TabIndex = 18
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(398, 37)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 23)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "ABC"
        '
        'Label3
        '
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(8, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Naziv kasa:"
        '
        'txtNazivKasa
        '
        Me.txtNazivKasa.Location = New System.Drawing.Point(132, 66)
        Me.txtNazivKasa.Name = "txtNazivKasa"
        Me.txtNazivKasa.Size = New System.Drawing.Size(260, 21)
        Me.txtNazivKasa.TabIndex = 21
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(398, 65)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(45, 23)
        Me.Button4.TabIndex = 22
        Me.Button4.Text = "ABC"
        '
        'Label20
        '
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label20.Location = New System.Drawing.Point(8, 97)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 20)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "Strani naziv:"
        '
        'txtStraniNaziv
        '
        Me.txtStraniNaziv.Location = New System.Drawing.Point(132, 94)
        Me.txtStraniNaziv.Name = "txtStraniNaziv"
        Me.txtStraniNaziv.Size = New System.Drawing.Size(260, 21)
        Me.txtStraniNaziv.TabIndex = 24
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(398, 93)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(45, 23)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "ABC"
        '
        'Label4
        '
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(8, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Odjel:"
        '
        'cboOdjel
        '
        Me.cboOdjel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOdjel.Location = New System.Drawing.Point(132, 122)
        Me.cboOdjel.Name = "cboOdjel"
        Me.cboOdjel.Size = New System.Drawing.Size(200, 21)
        Me.cboOdjel.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(8, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "PDV:"
        '
        'cboPDV
        '
        Me.cboPDV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPDV.Location = New System.Drawing.Point(132, 150)
        Me.cboPDV.Name = "cboPDV"
        Me.cboPDV.Size = New System.Drawing.Size(200, 21)
        Me.cboPDV.TabIndex = 29
        '
        'Label18
        '
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.Location = New System.Drawing.Point(8, 181)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 20)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "PDV 2:"
        '
        'cboPDV2
        '
        Me.cboPDV2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPDV2.Location = New System.Drawing.Point(132, 178)
        Me.cboPDV2.Name = "cboPDV2"
        Me.cboPDV2.Size = New System.Drawing.Size(200, 21)
        Me.cboPDV2.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(8, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "PP:"
        '
        'cboPP
        '
        Me.cboPP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPP.Location = New System.Drawing.Point(132, 206)
        Me.cboPP.Name = "cboPP"
        Me.cboPP.Size = New System.Drawing.Size(200, 21)
        Me.cboPP.TabIndex = 33
        '
        'Label7
        '
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(8, 237)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Printer:"
        '
        'cboPrinter
        '
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.cboPrinter.Location = New System.Drawing.Point(132, 234)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(200, 21)
        Me.cboPrinter.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label22.Location = New System.Drawing.Point(8, 265)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 20)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "JMJ:"
        '
        'cboJMJ
        '
        Me.cboJMJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJMJ.Location = New System.Drawing.Point(132, 262)
        Me.cboJMJ.Name = "cboJMJ"
        Me.cboJMJ.Size = New System.Drawing.Size(200, 21)
        Me.cboJMJ.TabIndex = 37
        '
        'Label17
        '
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.Location = New System.Drawing.Point(8, 293)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 20)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "EAN:"
        '
        'txtEAN
        '
        Me.txtEAN.Location = New System.Drawing.Point(132, 290)
        Me.txtEAN.Name = "txtEAN"
        Me.txtEAN.Size = New System.Drawing.Size(200, 21)
        Me.txtEAN.TabIndex = 39
        '
        'btnEAN
        '
        Me.btnEAN.Location = New System.Drawing.Point(338, 289)
        Me.btnEAN.Name = "btnEAN"
        Me.btnEAN.Size = New System.Drawing.Size(70, 23)
        Me.btnEAN.TabIndex = 40
        Me.btnEAN.Text = "EAN"
        '
        'Label23
        '
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label23.Location = New System.Drawing.Point(8, 321)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 20)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Vanjski ID:"
        '
        'nud_vanjski_id
        '
        Me.nud_vanjski_id.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nud_vanjski_id.Location = New System.Drawing.Point(132, 318)
        Me.nud_vanjski_id.Name = "nud_vanjski_id"
        Me.nud_vanjski_id.Size = New System.Drawing.Size(100, 21)
        Me.nud_vanjski_id.TabIndex = 42
        '
        'lblPPStopa
        '
        Me.lblPPStopa.Location = New System.Drawing.Point(345, 207)
        Me.lblPPStopa.Name = "lblPPStopa"
        Me.lblPPStopa.Size = New System.Drawing.Size(100, 20)
        Me.lblPPStopa.TabIndex = 43
        Me.lblPPStopa.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbProdajni)
        Me.GroupBox3.Controls.Add(Me.rbSastojak)
        Me.GroupBox3.Controls.Add(Me.rbUsluga)
        Me.GroupBox3.Controls.Add(Me.rbTrgovacki)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 346)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(456, 76)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.Text = "Vrsta artikla"
        '
        'rbProdajni
        '
        Me.rbProdajni.Location = New System.Drawing.Point(10, 22)
        Me.rbProdajni.Name = "rbProdajni"
        Me.rbProdajni.Size = New System.Drawing.Size(105, 22)
        Me.rbProdajni.TabIndex = 45
        Me.rbProdajni.Text = "Prodajni"
        '
        'rbSastojak
        '
        Me.rbSastojak.Location = New System.Drawing.Point(120, 22)
        Me.rbSastojak.Name = "rbSastojak"
        Me.rbSastojak.Size = New System.Drawing.Size(105, 22)
        Me.rbSastojak.TabIndex = 46
        Me.rbSastojak.Text = "Sastojak"
        '
        'rbUsluga
        '
        Me.rbUsluga.Location = New System.Drawing.Point(230, 22)
        Me.rbUsluga.Name = "rbUsluga"
        Me.rbUsluga.Size = New System.Drawing.Size(105, 22)
        Me.rbUsluga.TabIndex = 47
        Me.rbUsluga.Text = "Usluga"
        '
        'rbTrgovacki
        '
        Me.rbTrgovacki.Location = New System.Drawing.Point(340, 22)
        Me.rbTrgovacki.Name = "rbTrgovacki"
        Me.rbTrgovacki.Size = New System.Drawing.Size(105, 22)
        Me.rbTrgovacki.TabIndex = 48
        Me.rbTrgovacki.Text = "Trgovacki"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbAktivanDA)
        Me.GroupBox1.Controls.Add(Me.rbAktivanNE)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 428)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 56)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.Text = "Aktivan"
        '
        'rbAktivanDA
        '
        Me.rbAktivanDA.Location = New System.Drawing.Point(10, 22)
        Me.rbAktivanDA.Name = "rbAktivanDA"
        Me.rbAktivanDA.Size = New System.Drawing.Size(90, 22)
        Me.rbAktivanDA.TabIndex = 50
        Me.rbAktivanDA.Text = "DA"
        '
        'rbAktivanNE
        '
        Me.rbAktivanNE.Location = New System.Drawing.Point(110, 22)
        Me.rbAktivanNE.Name = "rbAktivanNE"
        Me.rbAktivanNE.Size = New System.Drawing.Size(90, 22)
        Me.rbAktivanNE.TabIndex = 51
        Me.rbAktivanNE.Text = "NE"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbHrana)
        Me.GroupBox4.Controls.Add(Me.rbPice)
        Me.GroupBox4.Location = New System.Drawing.Point(244, 428)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(220, 56)
        Me.GroupBox4.TabIndex = 52
        Me.GroupBox4.Text = "Hrana / piće"
        '
        'rbHrana
        '
        Me.rbHrana.Location = New System.Drawing.Point(10, 22)
        Me.rbHrana.Name = "rbHrana"
        Me.rbHrana.Size = New System.Drawing.Size(90, 22)
        Me.rbHrana.TabIndex = 53
        Me.rbHrana.Text = "Hrana"
        '
        'rbPice
        '
        Me.rbPice.Location = New System.Drawing.Point(110, 22)
        Me.rbPice.Name = "rbPice"
        Me.rbPice.Size = New System.Drawing.Size(90, 22)
        Me.rbPice.TabIndex = 54
        Me.rbPice.Text = "Piće"
        '
        'Label8
        '
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(8, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Cijena (MPC1):"
        '
        'nudCijena
        '
        Me.nudCijena.DecimalPlaces = 2
        Me.nudCijena.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudCijena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCijena.Location = New System.Drawing.Point(132, 10)
        Me.nudCijena.Name = "nudCijena"
        Me.nudCijena.Size = New System.Drawing.Size(120, 21)
        Me.nudCijena.TabIndex = 56
        '
        'btnMPC1
        '
        Me.btnMPC1.Location = New System.Drawing.Point(258, 9)
        Me.btnMPC1.Name = "btnMPC1"
        Me.btnMPC1.Size = New System.Drawing.Size(45, 23)
        Me.btnMPC1.TabIndex = 57
        Me.btnMPC1.Text = "..."
        '
        'Label14
        '
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label14.Location = New System.Drawing.Point(8, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 20)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "MPC3:"
        '
        'nudMPC3
        '
        Me.nudMPC3.DecimalPlaces = 2
        Me.nudMPC3.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudMPC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMPC3.Location = New System.Drawing.Point(132, 38)
        Me.nudMPC3.Name = "nudMPC3"
        Me.nudMPC3.Size = New System.Drawing.Size(120, 21)
        Me.nudMPC3.TabIndex = 59
        '
        'btnMPC3
        '
        Me.btnMPC3.Location = New System.Drawing.Point(258, 37)
        Me.btnMPC3.Name = "btnMPC3"
        Me.btnMPC3.Size = New System.Drawing.Size(45, 23)
        Me.btnMPC3.TabIndex = 60
        Me.btnMPC3.Text = "..."
        '
        'Label15
        '
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.Location = New System.Drawing.Point(8, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 20)
        Me.Label15.TabIndex = 61
        Me.Label15.Text = "MPC4:"
        '
        'nudMPC4
        '
        Me.nudMPC4.DecimalPlaces = 2
        Me.nudMPC4.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudMPC4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMPC4.Location = New System.Drawing.Point(132, 66)
        Me.nudMPC4.Name = "nudMPC4"
        Me.nudMPC4.Size = New System.Drawing.Size(120, 21)
        Me.nudMPC4.TabIndex = 62
        '
        'btnMPC4
        '
        Me.btnMPC4.Location = New System.Drawing.Point(258, 65)
        Me.btnMPC4.Name = "btnMPC4"
        Me.btnMPC4.Size = New System.Drawing.Size(45, 23)
        Me.btnMPC4.TabIndex = 63
        Me.btnMPC4.Text = "..."
        '
        'Label16
        '
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.Location = New System.Drawing.Point(8, 97)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 20)
        Me.Label16.TabIndex = 64
        Me.Label16.Text = "MPC5:"
        '
        'nudMPC5
        '
        Me.nudMPC5.DecimalPlaces = 2
        Me.nudMPC5.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudMPC5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMPC5.Location = New System.Drawing.Point(132, 94)
        Me.nudMPC5.Name = "nudMPC5"
        Me.nudMPC5.Size = New System.Drawing.Size(120, 21)
        Me.nudMPC5.TabIndex = 65
        '
        'btnMPC5
        '
        Me.btnMPC5.Location = New System.Drawing.Point(258, 93)
        Me.btnMPC5.Name = "btnMPC5"
        Me.btnMPC5.Size = New System.Drawing.Size(45, 23)
        Me.btnMPC5.TabIndex = 66
        Me.btnMPC5.Text = "..."
        '
        'Label19
        '
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.Location = New System.Drawing.Point(8, 125)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 20)
        Me.Label19.TabIndex = 67
        Me.Label19.Text = "Ambalaža:"
        '
        'nudAmbalaza
        '
        Me.nudAmbalaza.DecimalPlaces = 2
        Me.nudAmbalaza.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudAmbalaza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAmbalaza.Location = New System.Drawing.Point(132, 122)
        Me.nudAmbalaza.Name = "nudAmbalaza"
        Me.nudAmbalaza.Size = New System.Drawing.Size(120, 21)
        Me.nudAmbalaza.TabIndex = 68
        '
        'btnAmbalaza
        '
        Me.btnAmbalaza.Location = New System.Drawing.Point(258, 121)
        Me.btnAmbalaza.Name = "btnAmbalaza"
        Me.btnAmbalaza.Size = New System.Drawing.Size(45, 23)
        Me.btnAmbalaza.TabIndex = 69
        Me.btnAmbalaza.Text = "..."
        '
        'Label25
        '
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label25.Location = New System.Drawing.Point(8, 153)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 20)
        Me.Label25.TabIndex = 70
        Me.Label25.Text = "Multiplikator količine:"
        '
        'nud_multiplikator_kolicine
        '
        Me.nud_multiplikator_kolicine.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nud_multiplikator_kolicine.Location = New System.Drawing.Point(132, 150)
        Me.nud_multiplikator_kolicine.Name = "nud_multiplikator_kolicine"
        Me.nud_multiplikator_kolicine.Size = New System.Drawing.Size(120, 21)
        Me.nud_multiplikator_kolicine.TabIndex = 71
        '
        'lbl_podbroj_kase
        '
        Me.lbl_podbroj_kase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_podbroj_kase.Location = New System.Drawing.Point(8, 181)
        Me.lbl_podbroj_kase.Name = "lbl_podbroj_kase"
        Me.lbl_podbroj_kase.Size = New System.Drawing.Size(120, 20)
        Me.lbl_podbroj_kase.TabIndex = 72
        Me.lbl_podbroj_kase.Text = "Podbroj kase:"
        '
        'txt_podbroj_kase
        '
        Me.txt_podbroj_kase.Location = New System.Drawing.Point(132, 178)
        Me.txt_podbroj_kase.Name = "txt_podbroj_kase"
        Me.txt_podbroj_kase.Size = New System.Drawing.Size(120, 21)
        Me.txt_podbroj_kase.TabIndex = 73
        '
        'chkDozvoljenPopust
        '
        Me.chkDozvoljenPopust.Location = New System.Drawing.Point(132, 206)
        Me.chkDozvoljenPopust.Name = "chkDozvoljenPopust"
        Me.chkDozvoljenPopust.Size = New System.Drawing.Size(300, 22)
        Me.chkDozvoljenPopust.TabIndex = 74
        Me.chkDozvoljenPopust.Text = "Dozvoljen popust"
        '
        'chkPolaPola
        '
        Me.chkPolaPola.Location = New System.Drawing.Point(132, 232)
        Me.chkPolaPola.Name = "chkPolaPola"
        Me.chkPolaPola.Size = New System.Drawing.Size(300, 22)
        Me.chkPolaPola.TabIndex = 75
        Me.chkPolaPola.Text = "Pola-pola"
        '
        'chkOtvorenaCijena
        '
        Me.chkOtvorenaCijena.Location = New System.Drawing.Point(132, 258)
        Me.chkOtvorenaCijena.Name = "chkOtvorenaCijena"
        Me.chkOtvorenaCijena.Size = New System.Drawing.Size(300, 22)
        Me.chkOtvorenaCijena.TabIndex = 76
        Me.chkOtvorenaCijena.Text = "Otvorena cijena"
        '
        'chkOrderman
        '
        Me.chkOrderman.Location = New System.Drawing.Point(132, 284)
        Me.chkOrderman.Name = "chkOrderman"
        Me.chkOrderman.Size = New System.Drawing.Size(300, 22)
        Me.chkOrderman.TabIndex = 77
        Me.chkOrderman.Text = "Orderman"
        '
        'chkOtvoreniOpis
        '
        Me.chkOtvoreniOpis.Location = New System.Drawing.Point(132, 310)
        Me.chkOtvoreniOpis.Name = "chkOtvoreniOpis"
        Me.chkOtvoreniOpis.Size = New System.Drawing.Size(300, 22)
        Me.chkOtvoreniOpis.TabIndex = 78
        Me.chkOtvoreniOpis.Text = "Otvoreni opis"
        '
        'chkArtiklKaoPoruka
        '
        Me.chkArtiklKaoPoruka.Location = New System.Drawing.Point(132, 336)
        Me.chkArtiklKaoPoruka.Name = "chkArtiklKaoPoruka"
        Me.chkArtiklKaoPoruka.Size = New System.Drawing.Size(300, 22)
        Me.chkArtiklKaoPoruka.TabIndex = 79
        Me.chkArtiklKaoPoruka.Text = "Artikl kao poruka"
        '
        'chkMiniBar
        '
        Me.chkMiniBar.Location = New System.Drawing.Point(132, 362)
        Me.chkMiniBar.Name = "chkMiniBar"
        Me.chkMiniBar.Size = New System.Drawing.Size(300, 22)
        Me.chkMiniBar.TabIndex = 80
        Me.chkMiniBar.Text = "Mini bar"
        '
        'chk_dozvoljena_pansionska_prehrana
        '
        Me.chk_dozvoljena_pansionska_prehrana.Location = New System.Drawing.Point(132, 388)
        Me.chk_dozvoljena_pansionska_prehrana.Name = "chk_dozvoljena_pansionska_prehrana"
        Me.chk_dozvoljena_pansionska_prehrana.Size = New System.Drawing.Size(300, 22)
        Me.chk_dozvoljena_pansionska_prehrana.TabIndex = 81
        Me.chk_dozvoljena_pansionska_prehrana.Text = "Dozvoljena pansionska prehrana"
        '
        'btnOpcije
        '
        Me.btnOpcije.Location = New System.Drawing.Point(132, 420)
        Me.btnOpcije.Name = "btnOpcije"
        Me.btnOpcije.Size = New System.Drawing.Size(150, 28)
        Me.btnOpcije.TabIndex = 82
        Me.btnOpcije.Text = "Opcije"
        '
        'Label9
        '
        Me.Label9.Visible = False
        Me.Label9.Location = New System.Drawing.Point(8, 458)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(4, 4)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = ""
        '
        'Label10
        '
        Me.Label10.Visible = False
        Me.Label10.Location = New System.Drawing.Point(8, 462)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(4, 4)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = ""
        '
        'Label11
        '
        Me.Label11.Visible = False
        Me.Label11.Location = New System.Drawing.Point(8, 466)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(4, 4)
        Me.Label11.TabIndex = 85
        Me.Label11.Text = ""
        '
        'Label12
        '
        Me.Label12.Visible = False
        Me.Label12.Location = New System.Drawing.Point(8, 470)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(4, 4)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = ""
        '
        'Label13
        '
        Me.Label13.Visible = False
        Me.Label13.Location = New System.Drawing.Point(8, 474)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(4, 4)
        Me.Label13.TabIndex = 87
        Me.Label13.Text = ""
        '
        'chkSlike
        '
        Me.chkSlike.Location = New System.Drawing.Point(8, 10)
        Me.chkSlike.Name = "chkSlike"
        Me.chkSlike.Size = New System.Drawing.Size(200, 22)
        Me.chkSlike.TabIndex = 88
        Me.chkSlike.Text = "Slika na kasi"
        '
        'picKasa
        '
        Me.picKasa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picKasa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picKasa.Location = New System.Drawing.Point(8, 40)
        Me.picKasa.Name = "picKasa"
        Me.picKasa.Size = New System.Drawing.Size(200, 200)
        Me.picKasa.TabIndex = 89
        '
        'btnSlike
        '
        Me.btnSlike.Location = New System.Drawing.Point(220, 40)
        Me.btnSlike.Name = "btnSlike"
        Me.btnSlike.Size = New System.Drawing.Size(120, 28)
        Me.btnSlike.TabIndex = 90
        Me.btnSlike.Text = "Odaberi sliku"
        '
        'btnBrisiSliku
        '
        Me.btnBrisiSliku.Location = New System.Drawing.Point(220, 74)
        Me.btnBrisiSliku.Name = "btnBrisiSliku"
        Me.btnBrisiSliku.Size = New System.Drawing.Size(120, 28)
        Me.btnBrisiSliku.TabIndex = 91
        Me.btnBrisiSliku.Text = "Briši sliku"
        '
        'lblSlika
        '
        Me.lblSlika.Location = New System.Drawing.Point(8, 248)
        Me.lblSlika.Name = "lblSlika"
        Me.lblSlika.Size = New System.Drawing.Size(450, 20)
        Me.lblSlika.TabIndex = 92
        Me.lblSlika.Text = ""
        '
        'picAktivan
        '
        Me.picAktivan.Location = New System.Drawing.Point(8, 276)
        Me.picAktivan.Name = "picAktivan"
        Me.picAktivan.Size = New System.Drawing.Size(32, 32)
        Me.picAktivan.TabIndex = 93
        '
        'picNeaktivan
        '
        Me.picNeaktivan.Location = New System.Drawing.Point(48, 276)
        Me.picNeaktivan.Name = "picNeaktivan"
        Me.picNeaktivan.Size = New System.Drawing.Size(32, 32)
        Me.picNeaktivan.TabIndex = 94
        '
        'Label24
        '
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label24.Location = New System.Drawing.Point(8, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(140, 20)
        Me.Label24.TabIndex = 95
        Me.Label24.Text = "Gantner ID:"
        '
        'nud_gantner_id
        '
        Me.nud_gantner_id.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nud_gantner_id.Location = New System.Drawing.Point(152, 10)
        Me.nud_gantner_id.Name = "nud_gantner_id"
        Me.nud_gantner_id.Size = New System.Drawing.Size(120, 21)
        Me.nud_gantner_id.TabIndex = 96
        '
        'btn_gantner
        '
        Me.btn_gantner.Location = New System.Drawing.Point(278, 9)
        Me.btn_gantner.Name = "btn_gantner"
        Me.btn_gantner.Size = New System.Drawing.Size(45, 23)
        Me.btn_gantner.TabIndex = 97
        Me.btn_gantner.Text = "..."
        '
        'Label26
        '
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.Location = New System.Drawing.Point(8, 41)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(140, 20)
        Me.Label26.TabIndex = 98
        Me.Label26.Text = "Artikl prekoračenja:"
        '
        'nud_gantner_id_artikla_prekoracenja
        '
        Me.nud_gantner_id_artikla_prekoracenja.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nud_gantner_id_artikla_prekoracenja.Location = New System.Drawing.Point(152, 38)
        Me.nud_gantner_id_artikla_prekoracenja.Name = "nud_gantner_id_artikla_prekoracenja"
        Me.nud_gantner_id_artikla_prekoracenja.Size = New System.Drawing.Size(120, 21)
        Me.nud_gantner_id_artikla_prekoracenja.TabIndex = 99
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(278, 37)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(45, 23)
        Me.Button6.TabIndex = 100
        Me.Button6.Text = "..."
        '
        'Label27
        '
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.Location = New System.Drawing.Point(8, 69)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(140, 20)
        Me.Label27.TabIndex = 101
        Me.Label27.Text = "Min. količina:"
        '
        'gantner_min_kol
        '
        Me.gantner_min_kol.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.gantner_min_kol.Location = New System.Drawing.Point(152, 66)
        Me.gantner_min_kol.Name = "gantner_min_kol"
        Me.gantner_min_kol.Size = New System.Drawing.Size(120, 21)
        Me.gantner_min_kol.TabIndex = 102
        '
        'Label28
        '
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label28.Location = New System.Drawing.Point(8, 97)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(140, 20)
        Me.Label28.TabIndex = 103
        Me.Label28.Text = "Max. količina:"
        '
        'gantner_max_kol
        '
        Me.gantner_max_kol.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.gantner_max_kol.Location = New System.Drawing.Point(152, 94)
        Me.gantner_max_kol.Name = "gantner_max_kol"
        Me.gantner_max_kol.Size = New System.Drawing.Size(120, 21)
        Me.gantner_max_kol.TabIndex = 104
        '
        'chk_obavezna_registracija_medija
        '
        Me.chk_obavezna_registracija_medija.Location = New System.Drawing.Point(152, 122)
        Me.chk_obavezna_registracija_medija.Name = "chk_obavezna_registracija_medija"
        Me.chk_obavezna_registracija_medija.Size = New System.Drawing.Size(300, 22)
        Me.chk_obavezna_registracija_medija.TabIndex = 105
        Me.chk_obavezna_registracija_medija.Text = "Obavezna registracija medija"
        '
        'chk_gantner_postpaid
        '
        Me.chk_gantner_postpaid.Location = New System.Drawing.Point(152, 148)
        Me.chk_gantner_postpaid.Name = "chk_gantner_postpaid"
        Me.chk_gantner_postpaid.Size = New System.Drawing.Size(300, 22)
        Me.chk_gantner_postpaid.TabIndex = 106
        Me.chk_gantner_postpaid.Text = "Postpaid"
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.Location = New System.Drawing.Point(530, 640)
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.Size = New System.Drawing.Size(110, 36)
        Me.btnNoviUnos.TabIndex = 107
        Me.btnNoviUnos.Text = "Novi unos"
        '
        'btnSpremi
        '
        Me.btnSpremi.Location = New System.Drawing.Point(652, 640)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(110, 36)
        Me.btnSpremi.TabIndex = 108
        Me.btnSpremi.Text = "Spremi"
        '
        'btnBrisanje
        '
        Me.btnBrisanje.Location = New System.Drawing.Point(774, 640)
        Me.btnBrisanje.Name = "btnBrisanje"
        Me.btnBrisanje.Size = New System.Drawing.Size(110, 36)
        Me.btnBrisanje.TabIndex = 109
        Me.btnBrisanje.Text = "Briši"
        '
        'btnOdustani
        '
        Me.btnOdustani.Location = New System.Drawing.Point(896, 640)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(110, 36)
        Me.btnOdustani.TabIndex = 110
        Me.btnOdustani.Text = "Odustani"
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        Me.IDArtikla.HeaderText = "IDArtikla"
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        Me.Naziv.HeaderText = "Naziv"
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'NazivKasa
        '
        Me.NazivKasa.DataPropertyName = "NazivKasa"
        Me.NazivKasa.HeaderText = "NazivKasa"
        Me.NazivKasa.Name = "NazivKasa"
        Me.NazivKasa.ReadOnly = True
        Me.NazivKasa.Visible = False
        '
        'Odjel
        '
        Me.Odjel.DataPropertyName = "Odjel"
        Me.Odjel.HeaderText = "Odjel"
        Me.Odjel.Name = "Odjel"
        Me.Odjel.ReadOnly = True
        Me.Odjel.Visible = False
        '
        'Porez
        '
        Me.Porez.DataPropertyName = "Porez"
        Me.Porez.HeaderText = "Porez"
        Me.Porez.Name = "Porez"
        Me.Porez.ReadOnly = True
        Me.Porez.Visible = False
        '
        'PP
        '
        Me.PP.DataPropertyName = "PP"
        Me.PP.HeaderText = "PP"
        Me.PP.Name = "PP"
        Me.PP.ReadOnly = True
        Me.PP.Visible = False
        '
        'Printer
        '
        Me.Printer.DataPropertyName = "Printer"
        Me.Printer.HeaderText = "Printer"
        Me.Printer.Name = "Printer"
        Me.Printer.ReadOnly = True
        Me.Printer.Visible = False
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        Me.Vrsta.HeaderText = "Vrsta"
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        Me.Vrsta.Visible = False
        '
        'Porez2
        '
        Me.Porez2.DataPropertyName = "Porez2"
        Me.Porez2.HeaderText = "Porez2"
        Me.Porez2.Name = "Porez2"
        Me.Porez2.ReadOnly = True
        Me.Porez2.Visible = False
        '
        'Ambalaza
        '
        Me.Ambalaza.DataPropertyName = "Ambalaza"
        Me.Ambalaza.HeaderText = "Ambalaza"
        Me.Ambalaza.Name = "Ambalaza"
        Me.Ambalaza.ReadOnly = True
        Me.Ambalaza.Visible = False
        '
        'StraniNaziv
        '
        Me.StraniNaziv.DataPropertyName = "StraniNaziv"
        Me.StraniNaziv.HeaderText = "StraniNaziv"
        Me.StraniNaziv.Name = "StraniNaziv"
        Me.StraniNaziv.ReadOnly = True
        Me.StraniNaziv.Visible = False
        '
        'Slika
        '
        Me.Slika.DataPropertyName = "Slika"
        Me.Slika.HeaderText = "Slika"
        Me.Slika.Name = "Slika"
        Me.Slika.ReadOnly = True
        Me.Slika.Visible = False
        '
        'Aktivan
        '
        Me.Aktivan.DataPropertyName = "Aktivan"
        Me.Aktivan.HeaderText = "Aktivan"
        Me.Aktivan.Name = "Aktivan"
        Me.Aktivan.ReadOnly = True
        Me.Aktivan.Visible = False
        '
        'PredefPoruka
        '
        Me.PredefPoruka.DataPropertyName = "PredefPoruka"
        Me.PredefPoruka.HeaderText = "PredefPoruka"
        Me.PredefPoruka.Name = "PredefPoruka"
        Me.PredefPoruka.ReadOnly = True
        Me.PredefPoruka.Visible = False
        '
        'Hrana
        '
        Me.Hrana.DataPropertyName = "Hrana"
        Me.Hrana.HeaderText = "Hrana"
        Me.Hrana.Name = "Hrana"
        Me.Hrana.ReadOnly = True
        Me.Hrana.Visible = False
        '
        'JMJ
        '
        Me.JMJ.DataPropertyName = "JMJ"
        Me.JMJ.HeaderText = "JMJ"
        Me.JMJ.Name = "JMJ"
        Me.JMJ.ReadOnly = True
        Me.JMJ.Visible = False
        '
        'obavezna_registracija_medija
        '
        Me.obavezna_registracija_medija.DataPropertyName = "obavezna_registracija_medija"
        Me.obavezna_registracija_medija.HeaderText = "obavezna_registracija_medija"
        Me.obavezna_registracija_medija.Name = "obavezna_registracija_medija"
        Me.obavezna_registracija_medija.ReadOnly = True
        Me.obavezna_registracija_medija.Visible = False
        '
        'vanjski_id
        '
        Me.vanjski_id.DataPropertyName = "IDArtiklaVanjski"
        Me.vanjski_id.HeaderText = "IDArtiklaVanjski"
        Me.vanjski_id.Name = "vanjski_id"
        Me.vanjski_id.ReadOnly = True
        Me.vanjski_id.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Slike|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        '
        'frmArtikli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 690)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.cboSortVrstaArtikla)
        Me.Controls.Add(Me.btnSviArtikli)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.lblIDArtikla)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnNoviUnos)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnBrisanje)
        Me.Controls.Add(Me.btnOdustani)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmArtikli"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Artikli"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Smartnet.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDartikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_vanjski_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCijena, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMPC3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMPC4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMPC5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAmbalaza, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_multiplikator_kolicine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKasa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAktivan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNeaktivan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_gantner_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_gantner_id_artikla_prekoracenja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gantner_min_kol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gantner_max_kol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents nudIDartikla As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents txtNazivKasa As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboOdjel As System.Windows.Forms.ComboBox
    Friend WithEvents cboPDV As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboPP As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudCijena As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnMPC1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnMPC3 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nudMPC3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnMPC4 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudMPC4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnMPC5 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents nudMPC5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbProdajni As System.Windows.Forms.RadioButton
    Friend WithEvents rbSastojak As System.Windows.Forms.RadioButton
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnOpcije As System.Windows.Forms.Button
    Friend WithEvents chkDozvoljenPopust As System.Windows.Forms.CheckBox
    Friend WithEvents chkPolaPola As System.Windows.Forms.CheckBox
    Friend WithEvents rbUsluga As System.Windows.Forms.RadioButton
    Friend WithEvents chkOtvorenaCijena As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrisanje As System.Windows.Forms.Button
End Class
