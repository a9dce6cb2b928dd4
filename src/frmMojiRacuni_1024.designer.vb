Partial Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMojiRacuni_1024))
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle14 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle10 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle11 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gb_glave = New System.Windows.Forms.GroupBox()
        Me.dgvGlave = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.broj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.naziv_stola = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.operater = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idpoziva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.odabir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.play = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUkPromet = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnVratiNaStol = New System.Windows.Forms.Button()
        Me.btnVirman = New System.Windows.Forms.Button()
        Me.btnR1 = New System.Windows.Forms.Button()
        Me.btnKopija = New System.Windows.Forms.Button()
        Me.chkKonobar_Placanje = New System.Windows.Forms.CheckBox()
        Me.btnStorno = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblGotovina = New System.Windows.Forms.Label()
        Me.cboKonobar = New System.Windows.Forms.ComboBox()
        Me.cboVrsta = New System.Windows.Forms.ComboBox()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.PanelIznos = New System.Windows.Forms.Panel()
        Me.chkFunk = New System.Windows.Forms.CheckBox()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblStavkeRacuna = New System.Windows.Forms.Label()
        Me.gb_stavke = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.nazivartikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.kol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mpc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.izn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WMP = New AxWMPLib.AxWindowsMediaPlayer()
        Me.gb_glave.SuspendLayout()
        CType(Me.dgvGlave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.PanelIznos.SuspendLayout()
        Me.gb_stavke.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_glave
        '
        Me.gb_glave.BackColor = System.Drawing.Color.Transparent
        Me.gb_glave.Controls.Add(Me.dgvGlave)
        resources.ApplyResources(Me.gb_glave, "gb_glave")
        Me.gb_glave.Name = "gb_glave"
        Me.gb_glave.TabStop = False
        '
        'dgvGlave
        '
        Me.dgvGlave.AllowUserToAddRows = False
        Me.dgvGlave.AllowUserToDeleteRows = False
        Me.dgvGlave.AllowUserToResizeColumns = False
        Me.dgvGlave.AllowUserToResizeRows = False
        Me.dgvGlave.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGlave.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGlave.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGlave.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.broj, Me.sat, Me.stol, Me.naziv_stola, Me.iznos, Me.operater, Me.idpoziva, Me.odabir, Me.play})
        Me.dgvGlave.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGlave.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.dgvGlave, "dgvGlave")
        Me.dgvGlave.MultiSelect = False
        Me.dgvGlave.Name = "dgvGlave"
        Me.dgvGlave.ReadOnly = True
        Me.dgvGlave.RowHeadersVisible = False
        Me.dgvGlave.RowTemplate.Height = 30
        Me.dgvGlave.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'id
        '
        Me.id.DataPropertyName = "id"
        resources.ApplyResources(Me.id, "id")
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        '
        'broj
        '
        Me.broj.DataPropertyName = "broj"
        resources.ApplyResources(Me.broj, "broj")
        Me.broj.Name = "Broj"
        Me.broj.ReadOnly = True
        '
        'sat
        '
        Me.sat.DataPropertyName = "sat"
        resources.ApplyResources(Me.sat, "sat")
        Me.sat.Name = "Sat"
        Me.sat.ReadOnly = True
        '
        'stol
        '
        Me.stol.DataPropertyName = "stol"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.stol.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.stol, "stol")
        Me.stol.Name = "Stol"
        Me.stol.ReadOnly = True
        '
        'naziv_stola
        '
        Me.naziv_stola.DataPropertyName = "nazivstola"
        resources.ApplyResources(Me.naziv_stola, "naziv_stola")
        Me.naziv_stola.Name = "naziv_stola"
        Me.naziv_stola.ReadOnly = True
        '
        'iznos
        '
        Me.iznos.DataPropertyName = "iznos"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.iznos.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.iznos, "iznos")
        Me.iznos.Name = "Iznos"
        Me.iznos.ReadOnly = True
        '
        'operater
        '
        Me.operater.DataPropertyName = "operater"
        resources.ApplyResources(Me.operater, "operater")
        Me.operater.Name = "Operater"
        Me.operater.ReadOnly = True
        '
        'idpoziva
        '
        Me.idpoziva.DataPropertyName = "idpoziva"
        resources.ApplyResources(Me.idpoziva, "idpoziva")
        Me.idpoziva.Name = "idpoziva"
        Me.idpoziva.ReadOnly = True
        '
        'odabir
        '
        resources.ApplyResources(Me.odabir, "odabir")
        Me.odabir.Image = My.Resources.Resources.yellow_button_24x24
        Me.odabir.Name = "odabir"
        Me.odabir.ReadOnly = True
        Me.odabir.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.odabir.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'play
        '
        resources.ApplyResources(Me.play, "play")
        Me.play.Image = My.Resources.Resources.play_24x24
        Me.play.Name = "Play"
        Me.play.ReadOnly = True
        Me.play.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.play.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'lblUkPromet
        '
        Me.lblUkPromet.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblUkPromet, "lblUkPromet")
        Me.lblUkPromet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUkPromet.Name = "lblUkPromet"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.btnVratiNaStol)
        Me.GroupBox3.Controls.Add(Me.btnVirman)
        Me.GroupBox3.Controls.Add(Me.btnR1)
        Me.GroupBox3.Controls.Add(Me.btnKopija)
        Me.GroupBox3.Controls.Add(Me.chkKonobar_Placanje)
        Me.GroupBox3.Controls.Add(Me.btnStorno)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btnVratiNaStol
        '
        Me.btnVratiNaStol.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVratiNaStol.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnVratiNaStol, "btnVratiNaStol")
        Me.btnVratiNaStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnVratiNaStol.Name = "btnVratiNaStol"
        Me.btnVratiNaStol.TabStop = False
        Me.btnVratiNaStol.UseVisualStyleBackColor = False
        '
        'btnVirman
        '
        Me.btnVirman.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVirman.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnVirman, "btnVirman")
        Me.btnVirman.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnVirman.Name = "btnVirman"
        Me.btnVirman.TabStop = False
        Me.btnVirman.UseVisualStyleBackColor = False
        '
        'btnR1
        '
        Me.btnR1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnR1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnR1, "btnR1")
        Me.btnR1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnR1.Name = "btnR1"
        Me.btnR1.TabStop = False
        Me.btnR1.UseVisualStyleBackColor = False
        '
        'btnKopija
        '
        Me.btnKopija.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKopija.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKopija, "btnKopija")
        Me.btnKopija.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKopija.Name = "btnKopija"
        Me.btnKopija.TabStop = False
        Me.btnKopija.UseVisualStyleBackColor = False
        '
        'chkKonobar_Placanje
        '
        resources.ApplyResources(Me.chkKonobar_Placanje, "chkKonobar_Placanje")
        Me.chkKonobar_Placanje.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkKonobar_Placanje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKonobar_Placanje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkKonobar_Placanje.Name = "chkKonobar_Placanje"
        Me.chkKonobar_Placanje.TabStop = False
        Me.chkKonobar_Placanje.UseVisualStyleBackColor = False
        '
        'btnStorno
        '
        Me.btnStorno.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStorno.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnStorno, "btnStorno")
        Me.btnStorno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnStorno.Name = "btnStorno"
        Me.btnStorno.TabStop = False
        Me.btnStorno.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'lblGotovina
        '
        Me.lblGotovina.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblGotovina, "lblGotovina")
        Me.lblGotovina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGotovina.Name = "lblGotovina"
        '
        'cboKonobar
        '
        resources.ApplyResources(Me.cboKonobar, "cboKonobar")
        Me.cboKonobar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboKonobar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKonobar.FormattingEnabled = True
        Me.cboKonobar.Name = "cboKonobar"
        Me.cboKonobar.TabStop = False
        '
        'cboVrsta
        '
        resources.ApplyResources(Me.cboVrsta, "cboVrsta")
        Me.cboVrsta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboVrsta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVrsta.FormattingEnabled = True
        Me.cboVrsta.Items.AddRange(New Object() {resources.GetString("cboVrsta.Items"), resources.GetString("cboVrsta.Items1"), resources.GetString("cboVrsta.Items2"), resources.GetString("cboVrsta.Items3"), resources.GetString("cboVrsta.Items4"), resources.GetString("cboVrsta.Items5")})
        Me.cboVrsta.Name = "cboVrsta"
        Me.cboVrsta.TabStop = False
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'PanelIznos
        '
        resources.ApplyResources(Me.PanelIznos, "PanelIznos")
        Me.PanelIznos.Controls.Add(Me.chkFunk)
        Me.PanelIznos.Controls.Add(Me.lblUkPromet)
        Me.PanelIznos.Controls.Add(Me.Label1)
        Me.PanelIznos.Controls.Add(Me.lblGotovina)
        Me.PanelIznos.Controls.Add(Me.Label2)
        Me.PanelIznos.Name = "PanelIznos"
        '
        'chkFunk
        '
        resources.ApplyResources(Me.chkFunk, "chkFunk")
        Me.chkFunk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFunk.Name = "chkFunk"
        Me.chkFunk.UseVisualStyleBackColor = True
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.DataPropertyName = "IDPoziva"
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.button_play_64x64
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        '
        'DataGridViewImageColumn2
        '
        resources.ApplyResources(Me.DataGridViewImageColumn2, "DataGridViewImageColumn2")
        Me.DataGridViewImageColumn2.Image = My.Resources.Resources.yellow_button_24x24
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOK.Image = My.Resources.Resources.ok
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblStavkeRacuna
        '
        resources.ApplyResources(Me.lblStavkeRacuna, "lblStavkeRacuna")
        Me.lblStavkeRacuna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStavkeRacuna.Name = "lblStavkeRacuna"
        '
        'gb_stavke
        '
        Me.gb_stavke.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me.gb_stavke, "gb_stavke")
        Me.gb_stavke.Name = "gb_stavke"
        Me.gb_stavke.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nazivartikla, Me.kol, Me.mpc, Me.popust, Me.izn})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'nazivartikla
        '
        Me.nazivartikla.DataPropertyName = "nazivartikla"
        resources.ApplyResources(Me.nazivartikla, "nazivartikla")
        Me.nazivartikla.Name = "nazivartikla"
        Me.nazivartikla.ReadOnly = True
        '
        'kol
        '
        Me.kol.DataPropertyName = "kol"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N3"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.kol.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.kol, "kol")
        Me.kol.Name = "kol"
        Me.kol.ReadOnly = True
        '
        'mpc
        '
        Me.mpc.DataPropertyName = "mpc"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.mpc.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.mpc, "mpc")
        Me.mpc.Name = "mpc"
        Me.mpc.ReadOnly = True
        '
        'popust
        '
        Me.popust.DataPropertyName = "popust"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.popust.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.popust, "popust")
        Me.popust.Name = "popust"
        Me.popust.ReadOnly = True
        '
        'izn
        '
        Me.izn.DataPropertyName = "iznos"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.izn.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.izn, "izn")
        Me.izn.Name = "izn"
        Me.izn.ReadOnly = True
        '
        'WMP
        '
        resources.ApplyResources(Me.WMP, "WMP")
        Me.WMP.Name = "WMP"
        Me.WMP.OcxState = CType(resources.GetObject("WMP.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WMP.TabStop = False
        '
        'frmMojiRacuni_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.WMP)
        Me.Controls.Add(Me.gb_stavke)
        Me.Controls.Add(Me.lblStavkeRacuna)
        Me.Controls.Add(Me.PanelIznos)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.cboVrsta)
        Me.Controls.Add(Me.cboKonobar)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.gb_glave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmMojiRacuni_1024"
        Me.gb_glave.ResumeLayout(False)
        CType(Me.dgvGlave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelIznos.ResumeLayout(False)
        Me.PanelIznos.PerformLayout()
        Me.gb_stavke.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents gb_glave As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUkPromet As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStorno As System.Windows.Forms.Button
    Friend WithEvents chkKonobar_Placanje As System.Windows.Forms.CheckBox
    Friend WithEvents btnR1 As System.Windows.Forms.Button
    Friend WithEvents btnKopija As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblGotovina As System.Windows.Forms.Label
End Class
