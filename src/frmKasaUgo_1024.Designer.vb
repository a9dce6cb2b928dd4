Partial Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKasaUgo_1024))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems22 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems23 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems24 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems25 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems26 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems27 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems28 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems29 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems30 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems31 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems32 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems33 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems34 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems35 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems36 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems37 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems38 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems39 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems40 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems41 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems42 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems43 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems44 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.lblIznos = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblStol = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblKonobar = New System.Windows.Forms.Label()
        Me.gbFavoriti = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNazivStola = New System.Windows.Forms.Label()
        Me.btnTelefon = New CButtonLib.CButton()
        Me.lblPostojiNovijaVerzija = New System.Windows.Forms.Label()
        Me.lblOdvagaSVage = New System.Windows.Forms.Label()
        Me.lblPredracun = New System.Windows.Forms.Label()
        Me.btnPodaci1 = New CButtonLib.CButton()
        Me.btnMenu = New CButtonLib.CButton()
        Me.rbLayer4 = New System.Windows.Forms.RadioButton()
        Me.rbLayer3 = New System.Windows.Forms.RadioButton()
        Me.rbLayer2 = New System.Windows.Forms.RadioButton()
        Me.rbLayer1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStolica = New System.Windows.Forms.Label()
        Me.lblNarudzba = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picHappyHour = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.nudIDOperatera = New System.Windows.Forms.NumericUpDown()
        Me.nudMouse = New System.Windows.Forms.NumericUpDown()
        Me.dgvKasaUgo = New System.Windows.Forms.DataGridView()
        Me.Stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojNarudzbe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tanjur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrStavke = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stolica = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrijeme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Operater = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Printer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PDV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ispisano = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OmanFax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijeIDGrupe2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Detalji = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArtikliBON = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ArtikliPOVRAT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID_Veza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nudGridSelect = New System.Windows.Forms.NumericUpDown()
        Me.lblLogout = New System.Windows.Forms.Label()
        Me.gbGrid = New System.Windows.Forms.GroupBox()
        Me.btn_podstol_all = New CButtonLib.CButton()
        Me.btn_podstol7 = New CButtonLib.CButton()
        Me.btn_podstol6 = New CButtonLib.CButton()
        Me.btn_podstol5 = New CButtonLib.CButton()
        Me.btn_podstol4 = New CButtonLib.CButton()
        Me.btn_podstol3 = New CButtonLib.CButton()
        Me.btn_podstol2 = New CButtonLib.CButton()
        Me.btn_podstol1 = New CButtonLib.CButton()
        Me.btn_podstol_plus = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.lbl_cekam_medij = New System.Windows.Forms.Label()
        Me.btnBrisi = New CButtonLib.CButton()
        Me.btnSlijed = New CButtonLib.CButton()
        Me.gbRucniUnos = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNazivArtikla = New System.Windows.Forms.Label()
        Me.txtEAN = New System.Windows.Forms.TextBox()
        Me.txtKol = New System.Windows.Forms.TextBox()
        Me.pnlSlijed = New System.Windows.Forms.Panel()
        Me.btnSlijedMinus = New CButtonLib.CButton()
        Me.btnSlijedPlus = New CButtonLib.CButton()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnRacun = New CButtonLib.CButton()
        Me.btnKraj = New CButtonLib.CButton()
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.btnOdjel1 = New CButtonLib.CButton()
        Me.btnOdjel2 = New CButtonLib.CButton()
        Me.btnOdjel3 = New CButtonLib.CButton()
        Me.btnOdjel6 = New CButtonLib.CButton()
        Me.btnOdjel5 = New CButtonLib.CButton()
        Me.btnOdjel4 = New CButtonLib.CButton()
        Me.btnOdjel12 = New CButtonLib.CButton()
        Me.btnOdjel11 = New CButtonLib.CButton()
        Me.btnOdjel10 = New CButtonLib.CButton()
        Me.btnOdjel9 = New CButtonLib.CButton()
        Me.btnOdjel8 = New CButtonLib.CButton()
        Me.btnOdjel7 = New CButtonLib.CButton()
        Me.pnlOdjel1 = New System.Windows.Forms.Panel()
        Me.pnlOdjel2 = New System.Windows.Forms.Panel()
        Me.btnOdjel13 = New CButtonLib.CButton()
        Me.btnOdjel24 = New CButtonLib.CButton()
        Me.btnOdjel14 = New CButtonLib.CButton()
        Me.btnOdjel15 = New CButtonLib.CButton()
        Me.btnOdjel23 = New CButtonLib.CButton()
        Me.btnOdjel16 = New CButtonLib.CButton()
        Me.btnOdjel22 = New CButtonLib.CButton()
        Me.btnOdjel17 = New CButtonLib.CButton()
        Me.btnOdjel21 = New CButtonLib.CButton()
        Me.btnOdjel18 = New CButtonLib.CButton()
        Me.btnOdjel19 = New CButtonLib.CButton()
        Me.btnOdjel20 = New CButtonLib.CButton()
        Me.lbl_loyalty_card = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picHappyHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDOperatera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMouse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvKasaUgo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGridSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGrid.SuspendLayout()
        Me.gbRucniUnos.SuspendLayout()
        Me.pnlSlijed.SuspendLayout()
        Me.pnlOdjel1.SuspendLayout()
        Me.pnlOdjel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIznos
        '
        resources.ApplyResources(Me.lblIznos, "lblIznos")
        Me.lblIznos.BackColor = System.Drawing.Color.Transparent
        Me.lblIznos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblIznos.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznos.Name = "lblIznos"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label2.Name = "Label2"
        '
        'lblStol
        '
        resources.ApplyResources(Me.lblStol, "lblStol")
        Me.lblStol.BackColor = System.Drawing.Color.Transparent
        Me.lblStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStol.Name = "lblStol"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label4.Name = "Label4"
        '
        'lblKonobar
        '
        resources.ApplyResources(Me.lblKonobar, "lblKonobar")
        Me.lblKonobar.BackColor = System.Drawing.Color.Transparent
        Me.lblKonobar.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblKonobar.Name = "lblKonobar"
        '
        'gbFavoriti
        '
        Me.gbFavoriti.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.gbFavoriti, "gbFavoriti")
        Me.gbFavoriti.Name = "gbFavoriti"
        Me.gbFavoriti.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblNazivStola)
        Me.GroupBox2.Controls.Add(Me.btnTelefon)
        Me.GroupBox2.Controls.Add(Me.lblPostojiNovijaVerzija)
        Me.GroupBox2.Controls.Add(Me.lblOdvagaSVage)
        Me.GroupBox2.Controls.Add(Me.lblPredracun)
        Me.GroupBox2.Controls.Add(Me.btnPodaci1)
        Me.GroupBox2.Controls.Add(Me.btnMenu)
        Me.GroupBox2.Controls.Add(Me.rbLayer4)
        Me.GroupBox2.Controls.Add(Me.rbLayer3)
        Me.GroupBox2.Controls.Add(Me.rbLayer2)
        Me.GroupBox2.Controls.Add(Me.rbLayer1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblStolica)
        Me.GroupBox2.Controls.Add(Me.lblNarudzba)
        Me.GroupBox2.Controls.Add(Me.lblTime)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblKonobar)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblStol)
        Me.GroupBox2.Controls.Add(Me.picHappyHour)
        Me.GroupBox2.Controls.Add(Me.lblIznos)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblNazivStola
        '
        Me.lblNazivStola.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNazivStola, "lblNazivStola")
        Me.lblNazivStola.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNazivStola.Name = "lblNazivStola"
        '
        'btnTelefon
        '
        resources.ApplyResources(Me.btnTelefon, "btnTelefon")
        Me.btnTelefon.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnTelefon.ColorFillBlend = CBlendItems1
        Me.btnTelefon.Corners.All = CType(10, Short)
        Me.btnTelefon.Corners.LowerLeft = CType(10, Short)
        Me.btnTelefon.Corners.LowerRight = CType(10, Short)
        Me.btnTelefon.Corners.UpperLeft = CType(10, Short)
        Me.btnTelefon.Corners.UpperRight = CType(10, Short)
        Me.btnTelefon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTelefon.DesignerSelected = False
        Me.btnTelefon.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnTelefon.FocalPoints.CenterPtX = 0.5714286!
        Me.btnTelefon.FocalPoints.CenterPtY = 0.5490196!
        Me.btnTelefon.Image = Global.SmartPOS.My.Resources.Resources.phone64x64
        Me.btnTelefon.ImageIndex = 0
        Me.btnTelefon.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnTelefon.Name = "btnTelefon"
        Me.btnTelefon.Tag = "-1"
        '
        'lblPostojiNovijaVerzija
        '
        resources.ApplyResources(Me.lblPostojiNovijaVerzija, "lblPostojiNovijaVerzija")
        Me.lblPostojiNovijaVerzija.ForeColor = System.Drawing.Color.Lime
        Me.lblPostojiNovijaVerzija.Name = "lblPostojiNovijaVerzija"
        '
        'lblOdvagaSVage
        '
        resources.ApplyResources(Me.lblOdvagaSVage, "lblOdvagaSVage")
        Me.lblOdvagaSVage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblOdvagaSVage.Name = "lblOdvagaSVage"
        '
        'lblPredracun
        '
        resources.ApplyResources(Me.lblPredracun, "lblPredracun")
        Me.lblPredracun.BackColor = System.Drawing.Color.Transparent
        Me.lblPredracun.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblPredracun.Name = "lblPredracun"
        '
        'btnPodaci1
        '
        resources.ApplyResources(Me.btnPodaci1, "btnPodaci1")
        Me.btnPodaci1.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnPodaci1.ColorFillBlend = CBlendItems2
        Me.btnPodaci1.Corners.All = CType(10, Short)
        Me.btnPodaci1.Corners.LowerLeft = CType(10, Short)
        Me.btnPodaci1.Corners.LowerRight = CType(10, Short)
        Me.btnPodaci1.Corners.UpperLeft = CType(10, Short)
        Me.btnPodaci1.Corners.UpperRight = CType(10, Short)
        Me.btnPodaci1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPodaci1.DesignerSelected = False
        Me.btnPodaci1.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnPodaci1.FocalPoints.CenterPtX = 0.5178571!
        Me.btnPodaci1.FocalPoints.CenterPtY = 0.4878049!
        Me.btnPodaci1.Image = Global.SmartPOS.My.Resources.Resources.server_client_exchange
        Me.btnPodaci1.ImageIndex = 0
        Me.btnPodaci1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPodaci1.Name = "btnPodaci1"
        Me.btnPodaci1.Tag = "0"
        '
        'btnMenu
        '
        resources.ApplyResources(Me.btnMenu, "btnMenu")
        Me.btnMenu.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 0.3043478!, 0.6863354!, 1.0!}
        Me.btnMenu.ColorFillBlend = CBlendItems3
        Me.btnMenu.Corners.All = CType(26, Short)
        Me.btnMenu.Corners.LowerLeft = CType(26, Short)
        Me.btnMenu.Corners.LowerRight = CType(26, Short)
        Me.btnMenu.Corners.UpperLeft = CType(26, Short)
        Me.btnMenu.Corners.UpperRight = CType(26, Short)
        Me.btnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMenu.DesignerSelected = False
        Me.btnMenu.FocalPoints.CenterPtX = 0.4956522!
        Me.btnMenu.FocalPoints.CenterPtY = 0.4615385!
        Me.btnMenu.FocalPoints.FocusPtX = 0.5130435!
        Me.btnMenu.FocalPoints.FocusPtY = 0.4615385!
        Me.btnMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnMenu.ImageIndex = 0
        Me.btnMenu.Name = "btnMenu"
        '
        'rbLayer4
        '
        resources.ApplyResources(Me.rbLayer4, "rbLayer4")
        Me.rbLayer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer4.Name = "rbLayer4"
        Me.rbLayer4.UseVisualStyleBackColor = False
        '
        'rbLayer3
        '
        resources.ApplyResources(Me.rbLayer3, "rbLayer3")
        Me.rbLayer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer3.Name = "rbLayer3"
        Me.rbLayer3.UseVisualStyleBackColor = False
        '
        'rbLayer2
        '
        resources.ApplyResources(Me.rbLayer2, "rbLayer2")
        Me.rbLayer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer2.Name = "rbLayer2"
        Me.rbLayer2.UseVisualStyleBackColor = False
        '
        'rbLayer1
        '
        resources.ApplyResources(Me.rbLayer1, "rbLayer1")
        Me.rbLayer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbLayer1.Checked = True
        Me.rbLayer1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer1.Name = "rbLayer1"
        Me.rbLayer1.TabStop = True
        Me.rbLayer1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label1.Name = "Label1"
        '
        'lblStolica
        '
        resources.ApplyResources(Me.lblStolica, "lblStolica")
        Me.lblStolica.BackColor = System.Drawing.Color.Transparent
        Me.lblStolica.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStolica.Name = "lblStolica"
        '
        'lblNarudzba
        '
        resources.ApplyResources(Me.lblNarudzba, "lblNarudzba")
        Me.lblNarudzba.BackColor = System.Drawing.Color.Transparent
        Me.lblNarudzba.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNarudzba.Name = "lblNarudzba"
        '
        'lblTime
        '
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTime.Name = "lblTime"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label3.Name = "Label3"
        '
        'picHappyHour
        '
        resources.ApplyResources(Me.picHappyHour, "picHappyHour")
        Me.picHappyHour.Image = Global.SmartPOS.My.Resources.Resources.happy_hour
        Me.picHappyHour.Name = "picHappyHour"
        Me.picHappyHour.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 10000
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'nudIDOperatera
        '
        resources.ApplyResources(Me.nudIDOperatera, "nudIDOperatera")
        Me.nudIDOperatera.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudIDOperatera.Name = "nudIDOperatera"
        '
        'nudMouse
        '
        resources.ApplyResources(Me.nudMouse, "nudMouse")
        Me.nudMouse.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudMouse.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.nudMouse.Name = "nudMouse"
        '
        'dgvKasaUgo
        '
        Me.dgvKasaUgo.AllowUserToAddRows = False
        Me.dgvKasaUgo.AllowUserToDeleteRows = False
        Me.dgvKasaUgo.AllowUserToResizeColumns = False
        Me.dgvKasaUgo.AllowUserToResizeRows = False
        Me.dgvKasaUgo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvKasaUgo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvKasaUgo.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKasaUgo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvKasaUgo, "dgvKasaUgo")
        Me.dgvKasaUgo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvKasaUgo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Stol, Me.BrojNarudzbe, Me.Tanjur, Me.BrStavke, Me.Stolica, Me.Naziv, Me.Kolicina, Me.Cijena, Me.Iznos, Me.Vrijeme, Me.Operater, Me.IDArtikla, Me.Vrsta, Me.Printer, Me.PDV, Me.PP, Me.Ispisano, Me.OmanFax, Me.OpcijaIDGrupe1, Me.OpcijaID1, Me.OpcijeIDGrupe2, Me.OpcijaID2, Me.OpcijaIDGrupe3, Me.OpcijaID3, Me.OpcijaIDGrupe4, Me.OpcijaID4, Me.OpcijaIDGrupe5, Me.OpcijaID5, Me.Popust, Me.Detalji, Me.ID, Me.ArtikliBON, Me.ArtikliPOVRAT, Me.ID_Veza})
        Me.dgvKasaUgo.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKasaUgo.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvKasaUgo.EnableHeadersVisualStyles = False
        Me.dgvKasaUgo.GridColor = System.Drawing.Color.Lavender
        Me.dgvKasaUgo.MultiSelect = False
        Me.dgvKasaUgo.Name = "dgvKasaUgo"
        Me.dgvKasaUgo.ReadOnly = True
        Me.dgvKasaUgo.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKasaUgo.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvKasaUgo.RowHeadersVisible = False
        Me.dgvKasaUgo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvKasaUgo.RowTemplate.Height = 28
        Me.dgvKasaUgo.RowTemplate.ReadOnly = True
        Me.dgvKasaUgo.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKasaUgo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Stol
        '
        Me.Stol.DataPropertyName = "Stol"
        resources.ApplyResources(Me.Stol, "Stol")
        Me.Stol.Name = "Stol"
        Me.Stol.ReadOnly = True
        Me.Stol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BrojNarudzbe
        '
        Me.BrojNarudzbe.DataPropertyName = "BrojNarudzbe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.BrojNarudzbe.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.BrojNarudzbe, "BrojNarudzbe")
        Me.BrojNarudzbe.Name = "BrojNarudzbe"
        Me.BrojNarudzbe.ReadOnly = True
        Me.BrojNarudzbe.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BrojNarudzbe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Tanjur
        '
        Me.Tanjur.DataPropertyName = "Tanjur"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tanjur.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Tanjur, "Tanjur")
        Me.Tanjur.Name = "Tanjur"
        Me.Tanjur.ReadOnly = True
        '
        'BrStavke
        '
        Me.BrStavke.DataPropertyName = "BrStavke"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.BrStavke.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.BrStavke, "BrStavke")
        Me.BrStavke.Name = "BrStavke"
        Me.BrStavke.ReadOnly = True
        Me.BrStavke.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BrStavke.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Stolica
        '
        Me.Stolica.DataPropertyName = "Stolica"
        resources.ApplyResources(Me.Stolica, "Stolica")
        Me.Stolica.Name = "Stolica"
        Me.Stolica.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kolicina
        '
        Me.Kolicina.DataPropertyName = "Kolicina"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N3"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Kolicina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Cijena
        '
        Me.Cijena.DataPropertyName = "Cijena"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Cijena.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Cijena, "Cijena")
        Me.Cijena.Name = "Cijena"
        Me.Cijena.ReadOnly = True
        Me.Cijena.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Cijena.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Vrijeme
        '
        Me.Vrijeme.DataPropertyName = "Vrijeme"
        resources.ApplyResources(Me.Vrijeme, "Vrijeme")
        Me.Vrijeme.Name = "Vrijeme"
        Me.Vrijeme.ReadOnly = True
        '
        'Operater
        '
        Me.Operater.DataPropertyName = "Operater"
        resources.ApplyResources(Me.Operater, "Operater")
        Me.Operater.Name = "Operater"
        Me.Operater.ReadOnly = True
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        resources.ApplyResources(Me.Vrsta, "Vrsta")
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        '
        'Printer
        '
        Me.Printer.DataPropertyName = "Printer"
        resources.ApplyResources(Me.Printer, "Printer")
        Me.Printer.Name = "Printer"
        Me.Printer.ReadOnly = True
        '
        'PDV
        '
        Me.PDV.DataPropertyName = "PDV"
        resources.ApplyResources(Me.PDV, "PDV")
        Me.PDV.Name = "PDV"
        Me.PDV.ReadOnly = True
        '
        'PP
        '
        Me.PP.DataPropertyName = "PP"
        resources.ApplyResources(Me.PP, "PP")
        Me.PP.Name = "PP"
        Me.PP.ReadOnly = True
        '
        'Ispisano
        '
        Me.Ispisano.DataPropertyName = "Ispisano"
        resources.ApplyResources(Me.Ispisano, "Ispisano")
        Me.Ispisano.Name = "Ispisano"
        Me.Ispisano.ReadOnly = True
        '
        'OmanFax
        '
        Me.OmanFax.DataPropertyName = "OmanFax"
        resources.ApplyResources(Me.OmanFax, "OmanFax")
        Me.OmanFax.Name = "OmanFax"
        Me.OmanFax.ReadOnly = True
        '
        'OpcijaIDGrupe1
        '
        Me.OpcijaIDGrupe1.DataPropertyName = "OpcijaIDGrupe1"
        resources.ApplyResources(Me.OpcijaIDGrupe1, "OpcijaIDGrupe1")
        Me.OpcijaIDGrupe1.Name = "OpcijaIDGrupe1"
        Me.OpcijaIDGrupe1.ReadOnly = True
        '
        'OpcijaID1
        '
        Me.OpcijaID1.DataPropertyName = "OpcijaID1"
        resources.ApplyResources(Me.OpcijaID1, "OpcijaID1")
        Me.OpcijaID1.Name = "OpcijaID1"
        Me.OpcijaID1.ReadOnly = True
        '
        'OpcijeIDGrupe2
        '
        Me.OpcijeIDGrupe2.DataPropertyName = "OpcijaIDGrupe2"
        resources.ApplyResources(Me.OpcijeIDGrupe2, "OpcijeIDGrupe2")
        Me.OpcijeIDGrupe2.Name = "OpcijeIDGrupe2"
        Me.OpcijeIDGrupe2.ReadOnly = True
        '
        'OpcijaID2
        '
        Me.OpcijaID2.DataPropertyName = "OpcijaID2"
        resources.ApplyResources(Me.OpcijaID2, "OpcijaID2")
        Me.OpcijaID2.Name = "OpcijaID2"
        Me.OpcijaID2.ReadOnly = True
        '
        'OpcijaIDGrupe3
        '
        Me.OpcijaIDGrupe3.DataPropertyName = "OpcijaIDGrupe3"
        resources.ApplyResources(Me.OpcijaIDGrupe3, "OpcijaIDGrupe3")
        Me.OpcijaIDGrupe3.Name = "OpcijaIDGrupe3"
        Me.OpcijaIDGrupe3.ReadOnly = True
        '
        'OpcijaID3
        '
        Me.OpcijaID3.DataPropertyName = "OpcijaID3"
        resources.ApplyResources(Me.OpcijaID3, "OpcijaID3")
        Me.OpcijaID3.Name = "OpcijaID3"
        Me.OpcijaID3.ReadOnly = True
        '
        'OpcijaIDGrupe4
        '
        Me.OpcijaIDGrupe4.DataPropertyName = "OpcijaIDGrupe4"
        resources.ApplyResources(Me.OpcijaIDGrupe4, "OpcijaIDGrupe4")
        Me.OpcijaIDGrupe4.Name = "OpcijaIDGrupe4"
        Me.OpcijaIDGrupe4.ReadOnly = True
        '
        'OpcijaID4
        '
        Me.OpcijaID4.DataPropertyName = "OpcijaID4"
        resources.ApplyResources(Me.OpcijaID4, "OpcijaID4")
        Me.OpcijaID4.Name = "OpcijaID4"
        Me.OpcijaID4.ReadOnly = True
        '
        'OpcijaIDGrupe5
        '
        Me.OpcijaIDGrupe5.DataPropertyName = "OpcijaIDGrupe5"
        resources.ApplyResources(Me.OpcijaIDGrupe5, "OpcijaIDGrupe5")
        Me.OpcijaIDGrupe5.Name = "OpcijaIDGrupe5"
        Me.OpcijaIDGrupe5.ReadOnly = True
        '
        'OpcijaID5
        '
        Me.OpcijaID5.DataPropertyName = "OpcijaID5"
        resources.ApplyResources(Me.OpcijaID5, "OpcijaID5")
        Me.OpcijaID5.Name = "OpcijaID5"
        Me.OpcijaID5.ReadOnly = True
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = "0"
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Popust.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Detalji
        '
        resources.ApplyResources(Me.Detalji, "Detalji")
        Me.Detalji.Image = Global.SmartPOS.My.Resources.Resources.info
        Me.Detalji.Name = "Detalji"
        Me.Detalji.ReadOnly = True
        Me.Detalji.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'ArtikliBON
        '
        Me.ArtikliBON.DataPropertyName = "ArtikliBON"
        resources.ApplyResources(Me.ArtikliBON, "ArtikliBON")
        Me.ArtikliBON.Name = "ArtikliBON"
        Me.ArtikliBON.ReadOnly = True
        '
        'ArtikliPOVRAT
        '
        Me.ArtikliPOVRAT.DataPropertyName = "ArtikliPOVRAT"
        resources.ApplyResources(Me.ArtikliPOVRAT, "ArtikliPOVRAT")
        Me.ArtikliPOVRAT.Name = "ArtikliPOVRAT"
        Me.ArtikliPOVRAT.ReadOnly = True
        '
        'ID_Veza
        '
        Me.ID_Veza.DataPropertyName = "IDVeza"
        resources.ApplyResources(Me.ID_Veza, "ID_Veza")
        Me.ID_Veza.Name = "ID_Veza"
        Me.ID_Veza.ReadOnly = True
        '
        'nudGridSelect
        '
        resources.ApplyResources(Me.nudGridSelect, "nudGridSelect")
        Me.nudGridSelect.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudGridSelect.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.nudGridSelect.Name = "nudGridSelect"
        '
        'lblLogout
        '
        resources.ApplyResources(Me.lblLogout, "lblLogout")
        Me.lblLogout.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLogout.Name = "lblLogout"
        '
        'gbGrid
        '
        Me.gbGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbGrid.Controls.Add(Me.btn_podstol_all)
        Me.gbGrid.Controls.Add(Me.btn_podstol7)
        Me.gbGrid.Controls.Add(Me.btn_podstol6)
        Me.gbGrid.Controls.Add(Me.btn_podstol5)
        Me.gbGrid.Controls.Add(Me.btn_podstol4)
        Me.gbGrid.Controls.Add(Me.btn_podstol3)
        Me.gbGrid.Controls.Add(Me.btn_podstol2)
        Me.gbGrid.Controls.Add(Me.btn_podstol1)
        Me.gbGrid.Controls.Add(Me.btn_podstol_plus)
        Me.gbGrid.Controls.Add(Me.btnUP)
        Me.gbGrid.Controls.Add(Me.btnDown)
        Me.gbGrid.Controls.Add(Me.nudGridSelect)
        Me.gbGrid.Controls.Add(Me.nudMouse)
        Me.gbGrid.Controls.Add(Me.nudIDOperatera)
        Me.gbGrid.Controls.Add(Me.dgvKasaUgo)
        resources.ApplyResources(Me.gbGrid, "gbGrid")
        Me.gbGrid.Name = "gbGrid"
        Me.gbGrid.TabStop = False
        '
        'btn_podstol_all
        '
        Me.btn_podstol_all.BorderColor = System.Drawing.Color.Maroon
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol_all.ColorFillBlend = CBlendItems4
        Me.btn_podstol_all.Corners.All = CType(5, Short)
        Me.btn_podstol_all.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol_all.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol_all.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol_all.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol_all.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol_all.DesignerSelected = False
        Me.btn_podstol_all.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol_all.FocalPoints.CenterPtX = 0.5833333!
        Me.btn_podstol_all.FocalPoints.CenterPtY = 0.4347826!
        Me.btn_podstol_all.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol_all.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol_all, "btn_podstol_all")
        Me.btn_podstol_all.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol_all.Image = Global.SmartPOS.My.Resources.Resources.branch_delete
        Me.btn_podstol_all.ImageIndex = 0
        Me.btn_podstol_all.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol_all.Name = "btn_podstol_all"
        Me.btn_podstol_all.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol_all.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol_all.Tag = "-1"
        Me.btn_podstol_all.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol_all.TextShadowShow = False
        '
        'btn_podstol7
        '
        Me.btn_podstol7.BorderColor = System.Drawing.Color.Maroon
        CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol7.ColorFillBlend = CBlendItems5
        Me.btn_podstol7.Corners.All = CType(5, Short)
        Me.btn_podstol7.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol7.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol7.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol7.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol7.DesignerSelected = False
        Me.btn_podstol7.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol7.FocalPoints.CenterPtX = 0.5050505!
        Me.btn_podstol7.FocalPoints.CenterPtY = 0.4565217!
        Me.btn_podstol7.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol7.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol7, "btn_podstol7")
        Me.btn_podstol7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol7.ImageIndex = 0
        Me.btn_podstol7.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol7.Name = "btn_podstol7"
        Me.btn_podstol7.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol7.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol7.Tag = "7"
        Me.btn_podstol7.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol7.TextShadowShow = False
        '
        'btn_podstol6
        '
        Me.btn_podstol6.BorderColor = System.Drawing.Color.Maroon
        CBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol6.ColorFillBlend = CBlendItems6
        Me.btn_podstol6.Corners.All = CType(5, Short)
        Me.btn_podstol6.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol6.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol6.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol6.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol6.DesignerSelected = False
        Me.btn_podstol6.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol6.FocalPoints.CenterPtX = 0.5050505!
        Me.btn_podstol6.FocalPoints.CenterPtY = 0.4565217!
        Me.btn_podstol6.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol6.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol6, "btn_podstol6")
        Me.btn_podstol6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol6.ImageIndex = 0
        Me.btn_podstol6.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol6.Name = "btn_podstol6"
        Me.btn_podstol6.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol6.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol6.Tag = "6"
        Me.btn_podstol6.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol6.TextShadowShow = False
        '
        'btn_podstol5
        '
        Me.btn_podstol5.BorderColor = System.Drawing.Color.Maroon
        CBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol5.ColorFillBlend = CBlendItems7
        Me.btn_podstol5.Corners.All = CType(5, Short)
        Me.btn_podstol5.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol5.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol5.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol5.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol5.DesignerSelected = False
        Me.btn_podstol5.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol5.FocalPoints.CenterPtX = 0.5068493!
        Me.btn_podstol5.FocalPoints.CenterPtY = 0.3695652!
        Me.btn_podstol5.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol5.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol5, "btn_podstol5")
        Me.btn_podstol5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol5.ImageIndex = 0
        Me.btn_podstol5.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol5.Name = "btn_podstol5"
        Me.btn_podstol5.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol5.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol5.Tag = "5"
        Me.btn_podstol5.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol5.TextShadowShow = False
        '
        'btn_podstol4
        '
        Me.btn_podstol4.BorderColor = System.Drawing.Color.Maroon
        CBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol4.ColorFillBlend = CBlendItems8
        Me.btn_podstol4.Corners.All = CType(5, Short)
        Me.btn_podstol4.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol4.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol4.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol4.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol4.DesignerSelected = False
        Me.btn_podstol4.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol4.FocalPoints.CenterPtX = 0.5050505!
        Me.btn_podstol4.FocalPoints.CenterPtY = 0.4565217!
        Me.btn_podstol4.FocalPoints.FocusPtX = 0.875!
        Me.btn_podstol4.FocalPoints.FocusPtY = 0.8043478!
        resources.ApplyResources(Me.btn_podstol4, "btn_podstol4")
        Me.btn_podstol4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol4.ImageIndex = 0
        Me.btn_podstol4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol4.Name = "btn_podstol4"
        Me.btn_podstol4.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol4.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol4.Tag = "4"
        Me.btn_podstol4.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol4.TextShadowShow = False
        '
        'btn_podstol3
        '
        Me.btn_podstol3.BorderColor = System.Drawing.Color.Maroon
        CBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol3.ColorFillBlend = CBlendItems9
        Me.btn_podstol3.Corners.All = CType(5, Short)
        Me.btn_podstol3.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol3.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol3.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol3.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol3.DesignerSelected = False
        Me.btn_podstol3.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol3.FocalPoints.CenterPtX = 0.49!
        Me.btn_podstol3.FocalPoints.CenterPtY = 0.4565217!
        Me.btn_podstol3.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol3.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol3, "btn_podstol3")
        Me.btn_podstol3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol3.ImageIndex = 0
        Me.btn_podstol3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol3.Name = "btn_podstol3"
        Me.btn_podstol3.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol3.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol3.Tag = "3"
        Me.btn_podstol3.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol3.TextShadowShow = False
        '
        'btn_podstol2
        '
        Me.btn_podstol2.BorderColor = System.Drawing.Color.Maroon
        CBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol2.ColorFillBlend = CBlendItems10
        Me.btn_podstol2.Corners.All = CType(5, Short)
        Me.btn_podstol2.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol2.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol2.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol2.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol2.DesignerSelected = False
        Me.btn_podstol2.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol2.FocalPoints.CenterPtX = 0.5050505!
        Me.btn_podstol2.FocalPoints.CenterPtY = 0.4565217!
        Me.btn_podstol2.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol2.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol2, "btn_podstol2")
        Me.btn_podstol2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol2.ImageIndex = 0
        Me.btn_podstol2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol2.Name = "btn_podstol2"
        Me.btn_podstol2.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol2.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol2.Tag = "2"
        Me.btn_podstol2.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol2.TextShadowShow = False
        '
        'btn_podstol1
        '
        Me.btn_podstol1.BorderColor = System.Drawing.Color.Maroon
        CBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(196, Byte), Integer))}
        CBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol1.ColorFillBlend = CBlendItems11
        Me.btn_podstol1.Corners.All = CType(5, Short)
        Me.btn_podstol1.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol1.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol1.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol1.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol1.DesignerSelected = False
        Me.btn_podstol1.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol1.FocalPoints.CenterPtY = 0.5434783!
        Me.btn_podstol1.FocalPoints.FocusPtX = 0.9090909!
        Me.btn_podstol1.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btn_podstol1, "btn_podstol1")
        Me.btn_podstol1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol1.ImageIndex = 0
        Me.btn_podstol1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol1.Name = "btn_podstol1"
        Me.btn_podstol1.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol1.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol1.Tag = "1"
        Me.btn_podstol1.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol1.TextShadowShow = False
        '
        'btn_podstol_plus
        '
        Me.btn_podstol_plus.BorderColor = System.Drawing.Color.Maroon
        CBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems12.iPoint = New Single() {0.0!, 1.0!}
        Me.btn_podstol_plus.ColorFillBlend = CBlendItems12
        Me.btn_podstol_plus.Corners.All = CType(5, Short)
        Me.btn_podstol_plus.Corners.LowerLeft = CType(5, Short)
        Me.btn_podstol_plus.Corners.LowerRight = CType(5, Short)
        Me.btn_podstol_plus.Corners.UpperLeft = CType(5, Short)
        Me.btn_podstol_plus.Corners.UpperRight = CType(5, Short)
        Me.btn_podstol_plus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_podstol_plus.DesignerSelected = False
        Me.btn_podstol_plus.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btn_podstol_plus.FocalPoints.CenterPtX = 0.5050505!
        Me.btn_podstol_plus.FocalPoints.CenterPtY = 0.4565217!
        Me.btn_podstol_plus.FocalPoints.FocusPtX = 0.88!
        Me.btn_podstol_plus.FocalPoints.FocusPtY = 0.6956522!
        resources.ApplyResources(Me.btn_podstol_plus, "btn_podstol_plus")
        Me.btn_podstol_plus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_podstol_plus.Image = Global.SmartPOS.My.Resources.Resources.branch
        Me.btn_podstol_plus.ImageIndex = 0
        Me.btn_podstol_plus.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol_plus.Name = "btn_podstol_plus"
        Me.btn_podstol_plus.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_podstol_plus.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_podstol_plus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_podstol_plus.TextShadow = System.Drawing.Color.Black
        Me.btn_podstol_plus.TextShadowShow = False
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = CBlendItems13
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnUP.FocalPoints.CenterPtX = 0.4461538!
        Me.btnUP.FocalPoints.CenterPtY = 0.4878049!
        Me.btnUP.FocalPoints.FocusPtX = 0.4615385!
        Me.btnUP.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = Global.SmartPOS.My.Resources.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems14.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = CBlendItems14
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnDown.FocalPoints.CenterPtX = 0.4852941!
        Me.btnDown.FocalPoints.CenterPtY = 0.4888889!
        Me.btnDown.FocalPoints.FocusPtX = 0.4923077!
        Me.btnDown.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = Global.SmartPOS.My.Resources.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'lbl_cekam_medij
        '
        Me.lbl_cekam_medij.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.lbl_cekam_medij, "lbl_cekam_medij")
        Me.lbl_cekam_medij.ForeColor = System.Drawing.Color.Lime
        Me.lbl_cekam_medij.Name = "lbl_cekam_medij"
        '
        'btnBrisi
        '
        resources.ApplyResources(Me.btnBrisi, "btnBrisi")
        Me.btnBrisi.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems15.iPoint = New Single() {0.0!, 1.0!}
        Me.btnBrisi.ColorFillBlend = CBlendItems15
        Me.btnBrisi.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnBrisi.Corners.All = CType(10, Short)
        Me.btnBrisi.Corners.LowerLeft = CType(10, Short)
        Me.btnBrisi.Corners.LowerRight = CType(10, Short)
        Me.btnBrisi.Corners.UpperLeft = CType(10, Short)
        Me.btnBrisi.Corners.UpperRight = CType(10, Short)
        Me.btnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrisi.DesignerSelected = False
        Me.btnBrisi.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnBrisi.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnBrisi.FocalPoints.CenterPtX = 0.4736842!
        Me.btnBrisi.FocalPoints.CenterPtY = 0.5245901!
        Me.btnBrisi.FocalPoints.FocusPtX = 0.3552631!
        Me.btnBrisi.FocalPoints.FocusPtY = 0.5245901!
        Me.btnBrisi.ImageIndex = 0
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.TabStop = False
        Me.btnBrisi.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnBrisi.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btnBrisi.TextShadowShow = False
        Me.btnBrisi.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnSlijed
        '
        Me.btnSlijed.BorderColor = System.Drawing.Color.Silver
        CBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems16.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSlijed.ColorFillBlend = CBlendItems16
        Me.btnSlijed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSlijed.DesignerSelected = False
        Me.btnSlijed.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnSlijed.FocalPoints.CenterPtX = 0.462963!
        Me.btnSlijed.FocalPoints.CenterPtY = 0.4736842!
        Me.btnSlijed.FocalPoints.FocusPtY = 0.03508772!
        resources.ApplyResources(Me.btnSlijed, "btnSlijed")
        Me.btnSlijed.ImageIndex = 0
        Me.btnSlijed.Name = "btnSlijed"
        Me.btnSlijed.TabStop = False
        Me.btnSlijed.TextMargin = New System.Windows.Forms.Padding(0)
        '
        'gbRucniUnos
        '
        resources.ApplyResources(Me.gbRucniUnos, "gbRucniUnos")
        Me.gbRucniUnos.Controls.Add(Me.Label5)
        Me.gbRucniUnos.Controls.Add(Me.lblNazivArtikla)
        Me.gbRucniUnos.Controls.Add(Me.txtEAN)
        Me.gbRucniUnos.Controls.Add(Me.txtKol)
        Me.gbRucniUnos.Name = "gbRucniUnos"
        Me.gbRucniUnos.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'lblNazivArtikla
        '
        Me.lblNazivArtikla.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lblNazivArtikla, "lblNazivArtikla")
        Me.lblNazivArtikla.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNazivArtikla.Name = "lblNazivArtikla"
        '
        'txtEAN
        '
        Me.txtEAN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtEAN, "txtEAN")
        Me.txtEAN.Name = "txtEAN"
        '
        'txtKol
        '
        Me.txtKol.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtKol, "txtKol")
        Me.txtKol.Name = "txtKol"
        '
        'pnlSlijed
        '
        resources.ApplyResources(Me.pnlSlijed, "pnlSlijed")
        Me.pnlSlijed.Controls.Add(Me.btnSlijed)
        Me.pnlSlijed.Controls.Add(Me.btnSlijedMinus)
        Me.pnlSlijed.Controls.Add(Me.btnSlijedPlus)
        Me.pnlSlijed.Name = "pnlSlijed"
        '
        'btnSlijedMinus
        '
        Me.btnSlijedMinus.BorderColor = System.Drawing.Color.Silver
        CBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))}
        CBlendItems17.iPoint = New Single() {0.0!, 1.006173!, 1.0!}
        Me.btnSlijedMinus.ColorFillBlend = CBlendItems17
        Me.btnSlijedMinus.Corners.LowerLeft = CType(15, Short)
        Me.btnSlijedMinus.Corners.UpperLeft = CType(15, Short)
        Me.btnSlijedMinus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSlijedMinus.DesignerSelected = False
        Me.btnSlijedMinus.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnSlijedMinus.FocalPoints.CenterPtX = 0.4444444!
        Me.btnSlijedMinus.FocalPoints.CenterPtY = 0.5964912!
        Me.btnSlijedMinus.FocalPoints.FocusPtX = 0.05555556!
        Me.btnSlijedMinus.FocalPoints.FocusPtY = 0.01754386!
        Me.btnSlijedMinus.Image = Global.SmartPOS.My.Resources.Resources.ARW03LT
        Me.btnSlijedMinus.ImageIndex = 0
        resources.ApplyResources(Me.btnSlijedMinus, "btnSlijedMinus")
        Me.btnSlijedMinus.Name = "btnSlijedMinus"
        Me.btnSlijedMinus.TabStop = False
        '
        'btnSlijedPlus
        '
        Me.btnSlijedPlus.BorderColor = System.Drawing.Color.Silver
        CBlendItems18.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems18.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSlijedPlus.ColorFillBlend = CBlendItems18
        Me.btnSlijedPlus.Corners.LowerRight = CType(15, Short)
        Me.btnSlijedPlus.Corners.UpperRight = CType(15, Short)
        Me.btnSlijedPlus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSlijedPlus.DesignerSelected = False
        Me.btnSlijedPlus.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnSlijedPlus.FocalPoints.CenterPtX = 0.4074074!
        Me.btnSlijedPlus.FocalPoints.CenterPtY = 0.508772!
        Me.btnSlijedPlus.FocalPoints.FocusPtX = 0.2037037!
        Me.btnSlijedPlus.FocalPoints.FocusPtY = 0.03508772!
        Me.btnSlijedPlus.Image = Global.SmartPOS.My.Resources.Resources.ARW03RT
        Me.btnSlijedPlus.ImageIndex = 0
        resources.ApplyResources(Me.btnSlijedPlus, "btnSlijedPlus")
        Me.btnSlijedPlus.Name = "btnSlijedPlus"
        Me.btnSlijedPlus.TabStop = False
        '
        'DataGridViewImageColumn1
        '
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = Global.SmartPOS.My.Resources.Resources.info
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'btnRacun
        '
        resources.ApplyResources(Me.btnRacun, "btnRacun")
        Me.btnRacun.BorderColor = System.Drawing.Color.Silver
        CBlendItems19.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems19.iPoint = New Single() {0.0!, 0.5465838!, 1.0!}
        Me.btnRacun.ColorFillBlend = CBlendItems19
        Me.btnRacun.Corners.LowerLeft = CType(10, Short)
        Me.btnRacun.Corners.LowerRight = CType(20, Short)
        Me.btnRacun.Corners.UpperLeft = CType(10, Short)
        Me.btnRacun.Corners.UpperRight = CType(20, Short)
        Me.btnRacun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRacun.DesignerSelected = False
        Me.btnRacun.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnRacun.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnRacun.FocalPoints.CenterPtX = 0.5982143!
        Me.btnRacun.FocalPoints.CenterPtY = 0.4918033!
        Me.btnRacun.FocalPoints.FocusPtX = 0.05357143!
        Me.btnRacun.FocalPoints.FocusPtY = 0.04918033!
        Me.btnRacun.Image = Global.SmartPOS.My.Resources.Resources.MMX_ARROW_RIGHT
        Me.btnRacun.ImageIndex = 0
        Me.btnRacun.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnRacun.Name = "btnRacun"
        Me.btnRacun.TabStop = False
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems20.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems20.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnKraj.ColorFillBlend = CBlendItems20
        Me.btnKraj.Corners.LowerLeft = CType(20, Short)
        Me.btnKraj.Corners.LowerRight = CType(10, Short)
        Me.btnKraj.Corners.UpperLeft = CType(20, Short)
        Me.btnKraj.Corners.UpperRight = CType(10, Short)
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKraj.DesignerSelected = False
        Me.btnKraj.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnKraj.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnKraj.FocalPoints.CenterPtX = 0.3516484!
        Me.btnKraj.FocalPoints.CenterPtY = 0.5081967!
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKraj.Image = Global.SmartPOS.My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKraj.TabStop = False
        Me.btnKraj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer4
        '
        Me.Timer4.Interval = 10000
        '
        'btnOdjel1
        '
        Me.btnOdjel1.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems21.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems21.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel1.ColorFillBlend = CBlendItems21
        Me.btnOdjel1.Corners.All = CType(5, Short)
        Me.btnOdjel1.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel1.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel1.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel1.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel1.DesignerSelected = False
        Me.btnOdjel1.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel1.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel1.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel1.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel1.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel1, "btnOdjel1")
        Me.btnOdjel1.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel1.ImageIndex = 0
        Me.btnOdjel1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel1.Name = "btnOdjel1"
        Me.btnOdjel1.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOdjel1.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel1.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel2
        '
        Me.btnOdjel2.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems22.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems22.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel2.ColorFillBlend = CBlendItems22
        Me.btnOdjel2.Corners.All = CType(5, Short)
        Me.btnOdjel2.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel2.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel2.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel2.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel2.DesignerSelected = False
        Me.btnOdjel2.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel2.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel2.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel2.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel2.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel2, "btnOdjel2")
        Me.btnOdjel2.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel2.ImageIndex = 0
        Me.btnOdjel2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel2.Name = "btnOdjel2"
        Me.btnOdjel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel2.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel3
        '
        Me.btnOdjel3.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems23.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems23.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel3.ColorFillBlend = CBlendItems23
        Me.btnOdjel3.Corners.All = CType(5, Short)
        Me.btnOdjel3.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel3.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel3.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel3.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel3.DesignerSelected = False
        Me.btnOdjel3.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel3.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel3.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel3.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel3.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel3, "btnOdjel3")
        Me.btnOdjel3.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel3.ImageIndex = 0
        Me.btnOdjel3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel3.Name = "btnOdjel3"
        Me.btnOdjel3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel3.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel6
        '
        Me.btnOdjel6.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems24.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems24.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel6.ColorFillBlend = CBlendItems24
        Me.btnOdjel6.Corners.All = CType(5, Short)
        Me.btnOdjel6.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel6.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel6.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel6.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel6.DesignerSelected = False
        Me.btnOdjel6.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel6.FocalPoints.CenterPtX = 0.5357143!
        Me.btnOdjel6.FocalPoints.CenterPtY = 0.5217391!
        Me.btnOdjel6.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel6.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel6, "btnOdjel6")
        Me.btnOdjel6.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel6.ImageIndex = 0
        Me.btnOdjel6.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel6.Name = "btnOdjel6"
        Me.btnOdjel6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel6.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel5
        '
        Me.btnOdjel5.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems25.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems25.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel5.ColorFillBlend = CBlendItems25
        Me.btnOdjel5.Corners.All = CType(5, Short)
        Me.btnOdjel5.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel5.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel5.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel5.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel5.DesignerSelected = False
        Me.btnOdjel5.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel5.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel5.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel5.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel5.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel5, "btnOdjel5")
        Me.btnOdjel5.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel5.ImageIndex = 0
        Me.btnOdjel5.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel5.Name = "btnOdjel5"
        Me.btnOdjel5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel5.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel4
        '
        Me.btnOdjel4.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems26.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems26.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel4.ColorFillBlend = CBlendItems26
        Me.btnOdjel4.Corners.All = CType(5, Short)
        Me.btnOdjel4.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel4.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel4.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel4.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel4.DesignerSelected = False
        Me.btnOdjel4.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel4.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel4.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel4.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel4.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel4, "btnOdjel4")
        Me.btnOdjel4.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel4.ImageIndex = 0
        Me.btnOdjel4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel4.Name = "btnOdjel4"
        Me.btnOdjel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel4.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel12
        '
        Me.btnOdjel12.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems27.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems27.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel12.ColorFillBlend = CBlendItems27
        Me.btnOdjel12.Corners.All = CType(5, Short)
        Me.btnOdjel12.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel12.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel12.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel12.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel12.DesignerSelected = False
        Me.btnOdjel12.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel12.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel12.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel12.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel12.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel12, "btnOdjel12")
        Me.btnOdjel12.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel12.ImageIndex = 0
        Me.btnOdjel12.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel12.Name = "btnOdjel12"
        Me.btnOdjel12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel12.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel11
        '
        Me.btnOdjel11.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems28.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems28.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel11.ColorFillBlend = CBlendItems28
        Me.btnOdjel11.Corners.All = CType(5, Short)
        Me.btnOdjel11.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel11.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel11.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel11.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel11.DesignerSelected = False
        Me.btnOdjel11.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel11.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel11.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel11.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel11.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel11, "btnOdjel11")
        Me.btnOdjel11.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel11.ImageIndex = 0
        Me.btnOdjel11.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel11.Name = "btnOdjel11"
        Me.btnOdjel11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel11.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel10
        '
        Me.btnOdjel10.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems29.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems29.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel10.ColorFillBlend = CBlendItems29
        Me.btnOdjel10.Corners.All = CType(5, Short)
        Me.btnOdjel10.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel10.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel10.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel10.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel10.DesignerSelected = False
        Me.btnOdjel10.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel10.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel10.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel10.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel10.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel10, "btnOdjel10")
        Me.btnOdjel10.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel10.ImageIndex = 0
        Me.btnOdjel10.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel10.Name = "btnOdjel10"
        Me.btnOdjel10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel10.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel9
        '
        Me.btnOdjel9.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems30.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems30.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel9.ColorFillBlend = CBlendItems30
        Me.btnOdjel9.Corners.All = CType(5, Short)
        Me.btnOdjel9.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel9.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel9.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel9.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel9.DesignerSelected = False
        Me.btnOdjel9.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel9.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel9.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel9.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel9.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel9, "btnOdjel9")
        Me.btnOdjel9.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel9.ImageIndex = 0
        Me.btnOdjel9.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel9.Name = "btnOdjel9"
        Me.btnOdjel9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel9.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel8
        '
        Me.btnOdjel8.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems31.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems31.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel8.ColorFillBlend = CBlendItems31
        Me.btnOdjel8.Corners.All = CType(5, Short)
        Me.btnOdjel8.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel8.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel8.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel8.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel8.DesignerSelected = False
        Me.btnOdjel8.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel8.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel8.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel8.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel8.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel8, "btnOdjel8")
        Me.btnOdjel8.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel8.ImageIndex = 0
        Me.btnOdjel8.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel8.Name = "btnOdjel8"
        Me.btnOdjel8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel8.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel7
        '
        Me.btnOdjel7.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems32.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems32.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel7.ColorFillBlend = CBlendItems32
        Me.btnOdjel7.Corners.All = CType(5, Short)
        Me.btnOdjel7.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel7.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel7.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel7.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel7.DesignerSelected = False
        Me.btnOdjel7.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel7.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel7.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel7.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel7.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel7, "btnOdjel7")
        Me.btnOdjel7.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel7.ImageIndex = 0
        Me.btnOdjel7.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel7.Name = "btnOdjel7"
        Me.btnOdjel7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel7.TextShadow = System.Drawing.Color.Black
        '
        'pnlOdjel1
        '
        Me.pnlOdjel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlOdjel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel1)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel12)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel2)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel3)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel11)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel4)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel10)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel5)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel9)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel6)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel7)
        Me.pnlOdjel1.Controls.Add(Me.btnOdjel8)
        Me.pnlOdjel1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pnlOdjel1, "pnlOdjel1")
        Me.pnlOdjel1.Name = "pnlOdjel1"
        '
        'pnlOdjel2
        '
        Me.pnlOdjel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlOdjel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel13)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel24)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel14)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel15)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel23)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel16)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel22)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel17)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel21)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel18)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel19)
        Me.pnlOdjel2.Controls.Add(Me.btnOdjel20)
        resources.ApplyResources(Me.pnlOdjel2, "pnlOdjel2")
        Me.pnlOdjel2.Name = "pnlOdjel2"
        '
        'btnOdjel13
        '
        Me.btnOdjel13.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems33.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems33.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel13.ColorFillBlend = CBlendItems33
        Me.btnOdjel13.Corners.All = CType(5, Short)
        Me.btnOdjel13.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel13.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel13.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel13.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel13.DesignerSelected = False
        Me.btnOdjel13.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel13.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel13.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel13.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel13.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel13, "btnOdjel13")
        Me.btnOdjel13.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel13.ImageIndex = 0
        Me.btnOdjel13.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel13.Name = "btnOdjel13"
        Me.btnOdjel13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel13.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel24
        '
        Me.btnOdjel24.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems34.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems34.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel24.ColorFillBlend = CBlendItems34
        Me.btnOdjel24.Corners.All = CType(5, Short)
        Me.btnOdjel24.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel24.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel24.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel24.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel24.DesignerSelected = False
        Me.btnOdjel24.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel24.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel24.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel24.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel24.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel24, "btnOdjel24")
        Me.btnOdjel24.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel24.ImageIndex = 0
        Me.btnOdjel24.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel24.Name = "btnOdjel24"
        Me.btnOdjel24.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel24.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel14
        '
        Me.btnOdjel14.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems35.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems35.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel14.ColorFillBlend = CBlendItems35
        Me.btnOdjel14.Corners.All = CType(5, Short)
        Me.btnOdjel14.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel14.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel14.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel14.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel14.DesignerSelected = False
        Me.btnOdjel14.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel14.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel14.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel14.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel14.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel14, "btnOdjel14")
        Me.btnOdjel14.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel14.ImageIndex = 0
        Me.btnOdjel14.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel14.Name = "btnOdjel14"
        Me.btnOdjel14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel14.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel15
        '
        Me.btnOdjel15.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems36.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems36.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel15.ColorFillBlend = CBlendItems36
        Me.btnOdjel15.Corners.All = CType(5, Short)
        Me.btnOdjel15.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel15.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel15.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel15.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel15.DesignerSelected = False
        Me.btnOdjel15.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel15.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel15.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel15.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel15.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel15, "btnOdjel15")
        Me.btnOdjel15.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel15.ImageIndex = 0
        Me.btnOdjel15.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel15.Name = "btnOdjel15"
        Me.btnOdjel15.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel15.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel23
        '
        Me.btnOdjel23.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems37.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems37.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel23.ColorFillBlend = CBlendItems37
        Me.btnOdjel23.Corners.All = CType(5, Short)
        Me.btnOdjel23.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel23.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel23.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel23.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel23.DesignerSelected = False
        Me.btnOdjel23.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel23.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel23.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel23.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel23.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel23, "btnOdjel23")
        Me.btnOdjel23.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel23.ImageIndex = 0
        Me.btnOdjel23.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel23.Name = "btnOdjel23"
        Me.btnOdjel23.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel23.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel16
        '
        Me.btnOdjel16.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems38.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems38.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel16.ColorFillBlend = CBlendItems38
        Me.btnOdjel16.Corners.All = CType(5, Short)
        Me.btnOdjel16.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel16.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel16.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel16.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel16.DesignerSelected = False
        Me.btnOdjel16.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel16.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel16.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel16.FocalPoints.FocusPtX = 0.902439!
        Me.btnOdjel16.FocalPoints.FocusPtY = 0.8695652!
        resources.ApplyResources(Me.btnOdjel16, "btnOdjel16")
        Me.btnOdjel16.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel16.ImageIndex = 0
        Me.btnOdjel16.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel16.Name = "btnOdjel16"
        Me.btnOdjel16.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel16.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel22
        '
        Me.btnOdjel22.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems39.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems39.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel22.ColorFillBlend = CBlendItems39
        Me.btnOdjel22.Corners.All = CType(5, Short)
        Me.btnOdjel22.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel22.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel22.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel22.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel22.DesignerSelected = False
        Me.btnOdjel22.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel22.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel22.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel22.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel22.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel22, "btnOdjel22")
        Me.btnOdjel22.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel22.ImageIndex = 0
        Me.btnOdjel22.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel22.Name = "btnOdjel22"
        Me.btnOdjel22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel22.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel17
        '
        Me.btnOdjel17.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems40.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems40.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel17.ColorFillBlend = CBlendItems40
        Me.btnOdjel17.Corners.All = CType(5, Short)
        Me.btnOdjel17.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel17.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel17.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel17.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel17.DesignerSelected = False
        Me.btnOdjel17.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel17.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel17.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel17.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel17.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel17, "btnOdjel17")
        Me.btnOdjel17.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel17.ImageIndex = 0
        Me.btnOdjel17.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel17.Name = "btnOdjel17"
        Me.btnOdjel17.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel17.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel21
        '
        Me.btnOdjel21.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems41.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems41.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel21.ColorFillBlend = CBlendItems41
        Me.btnOdjel21.Corners.All = CType(5, Short)
        Me.btnOdjel21.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel21.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel21.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel21.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel21.DesignerSelected = False
        Me.btnOdjel21.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel21.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel21.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel21.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel21.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel21, "btnOdjel21")
        Me.btnOdjel21.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel21.ImageIndex = 0
        Me.btnOdjel21.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel21.Name = "btnOdjel21"
        Me.btnOdjel21.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel21.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel18
        '
        Me.btnOdjel18.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems42.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems42.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel18.ColorFillBlend = CBlendItems42
        Me.btnOdjel18.Corners.All = CType(5, Short)
        Me.btnOdjel18.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel18.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel18.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel18.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel18.DesignerSelected = False
        Me.btnOdjel18.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel18.FocalPoints.CenterPtX = 0.5357143!
        Me.btnOdjel18.FocalPoints.CenterPtY = 0.5217391!
        Me.btnOdjel18.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel18.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel18, "btnOdjel18")
        Me.btnOdjel18.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel18.ImageIndex = 0
        Me.btnOdjel18.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel18.Name = "btnOdjel18"
        Me.btnOdjel18.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel18.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel19
        '
        Me.btnOdjel19.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems43.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems43.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel19.ColorFillBlend = CBlendItems43
        Me.btnOdjel19.Corners.All = CType(5, Short)
        Me.btnOdjel19.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel19.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel19.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel19.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel19.DesignerSelected = False
        Me.btnOdjel19.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel19.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel19.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel19.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel19.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel19, "btnOdjel19")
        Me.btnOdjel19.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel19.ImageIndex = 0
        Me.btnOdjel19.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel19.Name = "btnOdjel19"
        Me.btnOdjel19.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel19.TextShadow = System.Drawing.Color.Black
        '
        'btnOdjel20
        '
        Me.btnOdjel20.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems44.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems44.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdjel20.ColorFillBlend = CBlendItems44
        Me.btnOdjel20.Corners.All = CType(5, Short)
        Me.btnOdjel20.Corners.LowerLeft = CType(5, Short)
        Me.btnOdjel20.Corners.LowerRight = CType(5, Short)
        Me.btnOdjel20.Corners.UpperLeft = CType(5, Short)
        Me.btnOdjel20.Corners.UpperRight = CType(5, Short)
        Me.btnOdjel20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdjel20.DesignerSelected = False
        Me.btnOdjel20.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btnOdjel20.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdjel20.FocalPoints.CenterPtY = 0.4565217!
        Me.btnOdjel20.FocalPoints.FocusPtX = 0.9090909!
        Me.btnOdjel20.FocalPoints.FocusPtY = 0.7608696!
        resources.ApplyResources(Me.btnOdjel20, "btnOdjel20")
        Me.btnOdjel20.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdjel20.ImageIndex = 0
        Me.btnOdjel20.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdjel20.Name = "btnOdjel20"
        Me.btnOdjel20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdjel20.TextShadow = System.Drawing.Color.Black
        '
        'lbl_loyalty_card
        '
        resources.ApplyResources(Me.lbl_loyalty_card, "lbl_loyalty_card")
        Me.lbl_loyalty_card.ForeColor = System.Drawing.Color.White
        Me.lbl_loyalty_card.Name = "lbl_loyalty_card"
        '
        'frmKasaUgo_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CausesValidation = False
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_loyalty_card)
        Me.Controls.Add(Me.pnlOdjel2)
        Me.Controls.Add(Me.pnlOdjel1)
        Me.Controls.Add(Me.pnlSlijed)
        Me.Controls.Add(Me.gbRucniUnos)
        Me.Controls.Add(Me.btnRacun)
        Me.Controls.Add(Me.btnBrisi)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lbl_cekam_medij)
        Me.Controls.Add(Me.gbFavoriti)
        Me.Controls.Add(Me.lblLogout)
        Me.Controls.Add(Me.gbGrid)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKasaUgo_1024"
        Me.Opacity = 0R
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.picHappyHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDOperatera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMouse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvKasaUgo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGridSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGrid.ResumeLayout(False)
        Me.gbRucniUnos.ResumeLayout(False)
        Me.gbRucniUnos.PerformLayout()
        Me.pnlSlijed.ResumeLayout(False)
        Me.pnlOdjel1.ResumeLayout(False)
        Me.pnlOdjel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
