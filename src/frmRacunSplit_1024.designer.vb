<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRacunSplit_1024))
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems22 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems30 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems31 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems32 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems23 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems24 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems25 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems27 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems28 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems29 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems33 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems26 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNazivStola = New System.Windows.Forms.Label()
        Me.lblLoyalityKorisnik = New System.Windows.Forms.Label()
        Me.lblBodovi = New System.Windows.Forms.Label()
        Me.lblBodoviPopust = New System.Windows.Forms.Label()
        Me.lblIznos = New CButtonLib.CButton()
        Me.btnNazad = New CButtonLib.CButton()
        Me.nudBrKase = New System.Windows.Forms.NumericUpDown()
        Me.nudMT = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudIDOperatera = New System.Windows.Forms.NumericUpDown()
        Me.lblKonobar = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStol = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btn_pice_hrana = New CButtonLib.CButton()
        Me.btnMojCaffe = New CButtonLib.CButton()
        Me.lblBezDostave = New System.Windows.Forms.Label()
        Me.lblDostava = New System.Windows.Forms.Label()
        Me.lblbtnBezR1 = New System.Windows.Forms.Label()
        Me.lblbtnR1 = New System.Windows.Forms.Label()
        Me.btnDown1 = New CButtonLib.CButton()
        Me.btnUP1 = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnLoyality = New CButtonLib.CButton()
        Me.btnDostavaDrugiPorez = New CButtonLib.CButton()
        Me.btnCentTipGosta = New CButtonLib.CButton()
        Me.btnStavkeDetaljno = New CButtonLib.CButton()
        Me.btnOslobođenoPoreza = New CButtonLib.CButton()
        Me.btnR1 = New CButtonLib.CButton()
        Me.btnPredracun = New CButtonLib.CButton()
        Me.btnPopust = New CButtonLib.CButton()
        Me.btnSveVrati = New CButtonLib.CButton()
        Me.btnKolicinaDodaj = New CButtonLib.CButton()
        Me.btnNarudzbaDodaj = New CButtonLib.CButton()
        Me.btnNarudzbaVrati = New CButtonLib.CButton()
        Me.btnArtiklDodaj = New CButtonLib.CButton()
        Me.btnSveDodaj = New CButtonLib.CButton()
        Me.dgvNaStolu = New System.Windows.Forms.DataGridView()
        Me.N = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDVeza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nGratis0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odjel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArtikliBON = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvZaNaplatu = New System.Windows.Forms.DataGridView()
        Me.N1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RB1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDVeza1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nGratis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odjel1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ArtikliBON1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnArtiklVrati = New CButtonLib.CButton()
        Me.btnSvaPlacanja = New CButtonLib.CButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPlacanje5 = New CButtonLib.CButton()
        Me.btnPlacanje9 = New CButtonLib.CButton()
        Me.btnPlacanje8 = New CButtonLib.CButton()
        Me.btnPlacanje7 = New CButtonLib.CButton()
        Me.btnPlacanje6 = New CButtonLib.CButton()
        Me.btnPlacanje4 = New CButtonLib.CButton()
        Me.btnPlacanje3 = New CButtonLib.CButton()
        Me.btnPlacanje2 = New CButtonLib.CButton()
        Me.btnPlacanje1 = New CButtonLib.CButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDOperatera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvNaStolu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvZaNaplatu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblNazivStola)
        Me.GroupBox2.Controls.Add(Me.lblLoyalityKorisnik)
        Me.GroupBox2.Controls.Add(Me.lblBodovi)
        Me.GroupBox2.Controls.Add(Me.lblBodoviPopust)
        Me.GroupBox2.Controls.Add(Me.lblIznos)
        Me.GroupBox2.Controls.Add(Me.btnNazad)
        Me.GroupBox2.Controls.Add(Me.nudBrKase)
        Me.GroupBox2.Controls.Add(Me.nudMT)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.nudIDOperatera)
        Me.GroupBox2.Controls.Add(Me.lblKonobar)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblStol)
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
        'lblLoyalityKorisnik
        '
        resources.ApplyResources(Me.lblLoyalityKorisnik, "lblLoyalityKorisnik")
        Me.lblLoyalityKorisnik.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblLoyalityKorisnik.Name = "lblLoyalityKorisnik"
        '
        'lblBodovi
        '
        resources.ApplyResources(Me.lblBodovi, "lblBodovi")
        Me.lblBodovi.BackColor = System.Drawing.Color.Transparent
        Me.lblBodovi.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblBodovi.Name = "lblBodovi"
        '
        'lblBodoviPopust
        '
        resources.ApplyResources(Me.lblBodoviPopust, "lblBodoviPopust")
        Me.lblBodoviPopust.BackColor = System.Drawing.Color.Transparent
        Me.lblBodoviPopust.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblBodoviPopust.Name = "lblBodoviPopust"
        '
        'lblIznos
        '
        Me.lblIznos.BorderColor = System.Drawing.Color.Silver
        Me.lblIznos.BorderShow = False
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0!, 1.0!}
        Me.lblIznos.ColorFillBlend = cBlendItems13
        Me.lblIznos.Corners.All = CType(38, Short)
        Me.lblIznos.Corners.LowerLeft = CType(38, Short)
        Me.lblIznos.Corners.LowerRight = CType(38, Short)
        Me.lblIznos.Corners.UpperLeft = CType(38, Short)
        Me.lblIznos.Corners.UpperRight = CType(38, Short)
        Me.lblIznos.DesignerSelected = False
        Me.lblIznos.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.lblIznos.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.lblIznos.FocalPoints.CenterPtX = 0.0!
        Me.lblIznos.FocalPoints.CenterPtY = 0.4736842!
        Me.lblIznos.FocalPoints.FocusPtY = 0.25!
        resources.ApplyResources(Me.lblIznos, "lblIznos")
        Me.lblIznos.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznos.ImageIndex = 0
        Me.lblIznos.ImageSize = New System.Drawing.Size(32, 32)
        Me.lblIznos.Name = "lblIznos"
        Me.lblIznos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNazad
        '
        Me.btnNazad.BorderColor = System.Drawing.Color.Silver
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0!, 1.0!}
        Me.btnNazad.ColorFillBlend = cBlendItems10
        Me.btnNazad.Corners.LowerLeft = CType(30, Short)
        Me.btnNazad.Corners.LowerRight = CType(10, Short)
        Me.btnNazad.Corners.UpperLeft = CType(30, Short)
        Me.btnNazad.Corners.UpperRight = CType(10, Short)
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.DesignerSelected = False
        Me.btnNazad.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnNazad.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnNazad.FocalPoints.CenterPtX = 0.0!
        Me.btnNazad.FocalPoints.CenterPtY = 0.5081967!
        resources.ApplyResources(Me.btnNazad, "btnNazad")
        Me.btnNazad.ForeColor = System.Drawing.Color.Silver
        Me.btnNazad.Image = My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnNazad.ImageIndex = 0
        Me.btnNazad.ImageSize = New System.Drawing.Size(48, 48)
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudBrKase
        '
        Me.nudBrKase.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudBrKase.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.nudBrKase, "nudBrKase")
        Me.nudBrKase.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.nudBrKase.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudBrKase.Name = "nudBrKase"
        Me.nudBrKase.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMT
        '
        Me.nudMT.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudMT.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.nudMT, "nudMT")
        Me.nudMT.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.nudMT.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudMT.Name = "nudMT"
        Me.nudMT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label3.Name = "Label3"
        '
        'nudIDOperatera
        '
        Me.nudIDOperatera.ForeColor = System.Drawing.Color.PaleGoldenrod
        resources.ApplyResources(Me.nudIDOperatera, "nudIDOperatera")
        Me.nudIDOperatera.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudIDOperatera.Name = "nudIDOperatera"
        '
        'lblKonobar
        '
        resources.ApplyResources(Me.lblKonobar, "lblKonobar")
        Me.lblKonobar.BackColor = System.Drawing.Color.Transparent
        Me.lblKonobar.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblKonobar.Name = "lblKonobar"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label4.Name = "Label4"
        '
        'lblStol
        '
        resources.ApplyResources(Me.lblStol, "lblStol")
        Me.lblStol.BackColor = System.Drawing.Color.Transparent
        Me.lblStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStol.Name = "lblStol"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.btn_pice_hrana)
        Me.GroupBox3.Controls.Add(Me.btnMojCaffe)
        Me.GroupBox3.Controls.Add(Me.lblBezDostave)
        Me.GroupBox3.Controls.Add(Me.lblDostava)
        Me.GroupBox3.Controls.Add(Me.lblbtnBezR1)
        Me.GroupBox3.Controls.Add(Me.lblbtnR1)
        Me.GroupBox3.Controls.Add(Me.btnDown1)
        Me.GroupBox3.Controls.Add(Me.btnUP1)
        Me.GroupBox3.Controls.Add(Me.btnDown)
        Me.GroupBox3.Controls.Add(Me.btnUP)
        Me.GroupBox3.Controls.Add(Me.btnLoyality)
        Me.GroupBox3.Controls.Add(Me.btnDostavaDrugiPorez)
        Me.GroupBox3.Controls.Add(Me.btnCentTipGosta)
        Me.GroupBox3.Controls.Add(Me.btnStavkeDetaljno)
        Me.GroupBox3.Controls.Add(Me.btnOslobođenoPoreza)
        Me.GroupBox3.Controls.Add(Me.btnR1)
        Me.GroupBox3.Controls.Add(Me.btnPredracun)
        Me.GroupBox3.Controls.Add(Me.btnPopust)
        Me.GroupBox3.Controls.Add(Me.btnSveVrati)
        Me.GroupBox3.Controls.Add(Me.btnKolicinaDodaj)
        Me.GroupBox3.Controls.Add(Me.btnNarudzbaDodaj)
        Me.GroupBox3.Controls.Add(Me.btnNarudzbaVrati)
        Me.GroupBox3.Controls.Add(Me.btnArtiklDodaj)
        Me.GroupBox3.Controls.Add(Me.btnSveDodaj)
        Me.GroupBox3.Controls.Add(Me.dgvNaStolu)
        Me.GroupBox3.Controls.Add(Me.dgvZaNaplatu)
        Me.GroupBox3.Controls.Add(Me.btnArtiklVrati)
        Me.GroupBox3.Controls.Add(Me.btnSvaPlacanja)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btn_pice_hrana
        '
        Me.btn_pice_hrana.BorderColor = System.Drawing.Color.Silver
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0!, 0.4565217!, 1.0!}
        Me.btn_pice_hrana.ColorFillBlend = cBlendItems11
        Me.btn_pice_hrana.Corners.LowerRight = CType(12, Short)
        Me.btn_pice_hrana.Corners.UpperRight = CType(12, Short)
        Me.btn_pice_hrana.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_pice_hrana.DesignerSelected = True
        Me.btn_pice_hrana.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btn_pice_hrana.FocalPoints.CenterPtX = 0.4637681!
        Me.btn_pice_hrana.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_pice_hrana.ImageIndex = 0
        resources.ApplyResources(Me.btn_pice_hrana, "btn_pice_hrana")
        Me.btn_pice_hrana.Name = "btn_pice_hrana"
        Me.btn_pice_hrana.Shape = CType(5, CButtonLib.CButton.eShape)
        Me.btn_pice_hrana.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_pice_hrana.TextShadowShow = False
        '
        'btnMojCaffe
        '
        Me.btnMojCaffe.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0!, 1.0!}
        Me.btnMojCaffe.ColorFillBlend = cBlendItems14
        Me.btnMojCaffe.Corners.All = CType(10, Short)
        Me.btnMojCaffe.Corners.LowerLeft = CType(10, Short)
        Me.btnMojCaffe.Corners.LowerRight = CType(10, Short)
        Me.btnMojCaffe.Corners.UpperLeft = CType(10, Short)
        Me.btnMojCaffe.Corners.UpperRight = CType(10, Short)
        Me.btnMojCaffe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMojCaffe.DesignerSelected = False
        Me.btnMojCaffe.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnMojCaffe.FocalPoints.CenterPtX = 0.4852941!
        Me.btnMojCaffe.FocalPoints.CenterPtY = 0.5192308!
        Me.btnMojCaffe.FocalPoints.FocusPtX = 0.07352941!
        Me.btnMojCaffe.FocalPoints.FocusPtY = 0.5111111!
        Me.btnMojCaffe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnMojCaffe.ImageIndex = 0
        Me.btnMojCaffe.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnMojCaffe, "btnMojCaffe")
        Me.btnMojCaffe.Name = "btnMojCaffe"
        Me.btnMojCaffe.Tag = "0"
        Me.btnMojCaffe.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'lblBezDostave
        '
        resources.ApplyResources(Me.lblBezDostave, "lblBezDostave")
        Me.lblBezDostave.BackColor = System.Drawing.Color.Transparent
        Me.lblBezDostave.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblBezDostave.Name = "lblBezDostave"
        '
        'lblDostava
        '
        resources.ApplyResources(Me.lblDostava, "lblDostava")
        Me.lblDostava.BackColor = System.Drawing.Color.Transparent
        Me.lblDostava.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblDostava.Name = "lblDostava"
        '
        'lblbtnBezR1
        '
        resources.ApplyResources(Me.lblbtnBezR1, "lblbtnBezR1")
        Me.lblbtnBezR1.BackColor = System.Drawing.Color.Transparent
        Me.lblbtnBezR1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblbtnBezR1.Name = "lblbtnBezR1"
        '
        'lblbtnR1
        '
        resources.ApplyResources(Me.lblbtnR1, "lblbtnR1")
        Me.lblbtnR1.BackColor = System.Drawing.Color.Transparent
        Me.lblbtnR1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblbtnR1.Name = "lblbtnR1"
        '
        'btnDown1
        '
        Me.btnDown1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems15.iPoint = New Single() {0!, 1.0!}
        Me.btnDown1.ColorFillBlend = cBlendItems15
        Me.btnDown1.Corners.All = CType(10, Short)
        Me.btnDown1.Corners.LowerLeft = CType(10, Short)
        Me.btnDown1.Corners.LowerRight = CType(10, Short)
        Me.btnDown1.Corners.UpperLeft = CType(10, Short)
        Me.btnDown1.Corners.UpperRight = CType(10, Short)
        Me.btnDown1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown1.DesignerSelected = False
        Me.btnDown1.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnDown1.FocalPoints.CenterPtX = 0.4705882!
        Me.btnDown1.FocalPoints.CenterPtY = 0.4927536!
        resources.ApplyResources(Me.btnDown1, "btnDown1")
        Me.btnDown1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown1.Image = My.Resources.Resources.downarrow1
        Me.btnDown1.ImageIndex = 0
        Me.btnDown1.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnDown1.Name = "btnDown1"
        Me.btnDown1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP1
        '
        Me.btnUP1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0!, 1.0!}
        Me.btnUP1.ColorFillBlend = cBlendItems16
        Me.btnUP1.Corners.All = CType(10, Short)
        Me.btnUP1.Corners.LowerLeft = CType(10, Short)
        Me.btnUP1.Corners.LowerRight = CType(10, Short)
        Me.btnUP1.Corners.UpperLeft = CType(10, Short)
        Me.btnUP1.Corners.UpperRight = CType(10, Short)
        Me.btnUP1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP1.DesignerSelected = False
        Me.btnUP1.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnUP1.FocalPoints.CenterPtX = 0.4705882!
        Me.btnUP1.FocalPoints.CenterPtY = 0.5072464!
        Me.btnUP1.FocalPoints.FocusPtX = 0.1176471!
        resources.ApplyResources(Me.btnUP1, "btnUP1")
        Me.btnUP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP1.Image = My.Resources.Resources.downarrow
        Me.btnUP1.ImageIndex = 0
        Me.btnUP1.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnUP1.Name = "btnUP1"
        Me.btnUP1.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUP1.SideImageBehindText = False
        Me.btnUP1.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems17.iPoint = New Single() {0!, 1.0!}
        Me.btnDown.ColorFillBlend = cBlendItems17
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnDown.FocalPoints.CenterPtX = 0.4705882!
        Me.btnDown.FocalPoints.CenterPtY = 0.4927536!
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = My.Resources.Resources.downarrow1
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems18.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems18.iPoint = New Single() {0!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems18
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnUP.FocalPoints.CenterPtX = 0.4705882!
        Me.btnUP.FocalPoints.CenterPtY = 0.5072464!
        Me.btnUP.FocalPoints.FocusPtX = 0.1176471!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = My.Resources.Resources.downarrow
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUP.SideImageBehindText = False
        Me.btnUP.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnLoyality
        '
        Me.btnLoyality.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems19.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems19.iPoint = New Single() {0!, 0.5061728!, 1.0!}
        Me.btnLoyality.ColorFillBlend = cBlendItems19
        Me.btnLoyality.Corners.All = CType(10, Short)
        Me.btnLoyality.Corners.LowerLeft = CType(10, Short)
        Me.btnLoyality.Corners.LowerRight = CType(10, Short)
        Me.btnLoyality.Corners.UpperLeft = CType(10, Short)
        Me.btnLoyality.Corners.UpperRight = CType(10, Short)
        Me.btnLoyality.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLoyality.DesignerSelected = False
        Me.btnLoyality.FocalPoints.CenterPtX = 0.556962!
        Me.btnLoyality.FocalPoints.CenterPtY = 0.5192308!
        resources.ApplyResources(Me.btnLoyality, "btnLoyality")
        Me.btnLoyality.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnLoyality.ImageIndex = 0
        Me.btnLoyality.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnLoyality.Name = "btnLoyality"
        Me.btnLoyality.TextShadowShow = False
        '
        'btnDostavaDrugiPorez
        '
        Me.btnDostavaDrugiPorez.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0!, 0.5061728!, 1.0!}
        Me.btnDostavaDrugiPorez.ColorFillBlend = cBlendItems1
        Me.btnDostavaDrugiPorez.Corners.All = CType(10, Short)
        Me.btnDostavaDrugiPorez.Corners.LowerLeft = CType(10, Short)
        Me.btnDostavaDrugiPorez.Corners.LowerRight = CType(10, Short)
        Me.btnDostavaDrugiPorez.Corners.UpperLeft = CType(10, Short)
        Me.btnDostavaDrugiPorez.Corners.UpperRight = CType(10, Short)
        Me.btnDostavaDrugiPorez.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDostavaDrugiPorez.DesignerSelected = False
        Me.btnDostavaDrugiPorez.FocalPoints.CenterPtX = 0.5294118!
        Me.btnDostavaDrugiPorez.FocalPoints.CenterPtY = 0.5384616!
        resources.ApplyResources(Me.btnDostavaDrugiPorez, "btnDostavaDrugiPorez")
        Me.btnDostavaDrugiPorez.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnDostavaDrugiPorez.ImageIndex = 0
        Me.btnDostavaDrugiPorez.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDostavaDrugiPorez.Name = "btnDostavaDrugiPorez"
        Me.btnDostavaDrugiPorez.TextShadowShow = False
        '
        'btnCentTipGosta
        '
        Me.btnCentTipGosta.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0!, 0.5061728!, 1.0!}
        Me.btnCentTipGosta.ColorFillBlend = cBlendItems7
        Me.btnCentTipGosta.Corners.All = CType(10, Short)
        Me.btnCentTipGosta.Corners.LowerLeft = CType(10, Short)
        Me.btnCentTipGosta.Corners.LowerRight = CType(10, Short)
        Me.btnCentTipGosta.Corners.UpperLeft = CType(10, Short)
        Me.btnCentTipGosta.Corners.UpperRight = CType(10, Short)
        Me.btnCentTipGosta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCentTipGosta.DesignerSelected = False
        Me.btnCentTipGosta.FocalPoints.CenterPtX = 0.5393258!
        Me.btnCentTipGosta.FocalPoints.CenterPtY = 0.4615385!
        resources.ApplyResources(Me.btnCentTipGosta, "btnCentTipGosta")
        Me.btnCentTipGosta.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnCentTipGosta.ImageIndex = 0
        Me.btnCentTipGosta.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnCentTipGosta.Name = "btnCentTipGosta"
        Me.btnCentTipGosta.Tag = "1"
        Me.btnCentTipGosta.TextShadowShow = False
        '
        'btnStavkeDetaljno
        '
        Me.btnStavkeDetaljno.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0!, 0.5061728!, 1.0!}
        Me.btnStavkeDetaljno.ColorFillBlend = cBlendItems8
        Me.btnStavkeDetaljno.Corners.All = CType(10, Short)
        Me.btnStavkeDetaljno.Corners.LowerLeft = CType(10, Short)
        Me.btnStavkeDetaljno.Corners.LowerRight = CType(10, Short)
        Me.btnStavkeDetaljno.Corners.UpperLeft = CType(10, Short)
        Me.btnStavkeDetaljno.Corners.UpperRight = CType(10, Short)
        Me.btnStavkeDetaljno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStavkeDetaljno.DesignerSelected = False
        Me.btnStavkeDetaljno.FocalPoints.CenterPtX = 0.5294118!
        Me.btnStavkeDetaljno.FocalPoints.CenterPtY = 0.5384616!
        resources.ApplyResources(Me.btnStavkeDetaljno, "btnStavkeDetaljno")
        Me.btnStavkeDetaljno.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnStavkeDetaljno.ImageIndex = 0
        Me.btnStavkeDetaljno.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnStavkeDetaljno.Name = "btnStavkeDetaljno"
        Me.btnStavkeDetaljno.TextShadowShow = False
        '
        'btnOslobođenoPoreza
        '
        Me.btnOslobođenoPoreza.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0!, 0.5061728!, 1.0!}
        Me.btnOslobođenoPoreza.ColorFillBlend = cBlendItems9
        Me.btnOslobođenoPoreza.Corners.All = CType(10, Short)
        Me.btnOslobođenoPoreza.Corners.LowerLeft = CType(10, Short)
        Me.btnOslobođenoPoreza.Corners.LowerRight = CType(10, Short)
        Me.btnOslobođenoPoreza.Corners.UpperLeft = CType(10, Short)
        Me.btnOslobođenoPoreza.Corners.UpperRight = CType(10, Short)
        Me.btnOslobođenoPoreza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOslobođenoPoreza.DesignerSelected = False
        Me.btnOslobođenoPoreza.FocalPoints.CenterPtX = 0.5294118!
        Me.btnOslobođenoPoreza.FocalPoints.CenterPtY = 0.5384616!
        resources.ApplyResources(Me.btnOslobođenoPoreza, "btnOslobođenoPoreza")
        Me.btnOslobođenoPoreza.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOslobođenoPoreza.ImageIndex = 0
        Me.btnOslobođenoPoreza.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOslobođenoPoreza.Name = "btnOslobođenoPoreza"
        Me.btnOslobođenoPoreza.TextShadowShow = False
        '
        'btnR1
        '
        Me.btnR1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems20.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems20.iPoint = New Single() {0!, 0.5061728!, 1.0!}
        Me.btnR1.ColorFillBlend = cBlendItems20
        Me.btnR1.Corners.All = CType(10, Short)
        Me.btnR1.Corners.LowerLeft = CType(10, Short)
        Me.btnR1.Corners.LowerRight = CType(10, Short)
        Me.btnR1.Corners.UpperLeft = CType(10, Short)
        Me.btnR1.Corners.UpperRight = CType(10, Short)
        Me.btnR1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnR1.DesignerSelected = False
        Me.btnR1.FocalPoints.CenterPtX = 0.64!
        Me.btnR1.FocalPoints.CenterPtY = 0.6538461!
        resources.ApplyResources(Me.btnR1, "btnR1")
        Me.btnR1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnR1.ImageIndex = 0
        Me.btnR1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnR1.Name = "btnR1"
        Me.btnR1.TextShadowShow = False
        '
        'btnPredracun
        '
        Me.btnPredracun.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems21.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems21.iPoint = New Single() {0!, 1.0!}
        Me.btnPredracun.ColorFillBlend = cBlendItems21
        Me.btnPredracun.Corners.All = CType(10, Short)
        Me.btnPredracun.Corners.LowerLeft = CType(10, Short)
        Me.btnPredracun.Corners.LowerRight = CType(10, Short)
        Me.btnPredracun.Corners.UpperLeft = CType(10, Short)
        Me.btnPredracun.Corners.UpperRight = CType(10, Short)
        Me.btnPredracun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPredracun.DesignerSelected = False
        Me.btnPredracun.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPredracun.FocalPoints.CenterPtX = 0.5555556!
        Me.btnPredracun.FocalPoints.FocusPtY = 0.4444444!
        resources.ApplyResources(Me.btnPredracun, "btnPredracun")
        Me.btnPredracun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPredracun.ImageIndex = 0
        Me.btnPredracun.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPredracun.Name = "btnPredracun"
        Me.btnPredracun.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnPopust
        '
        Me.btnPopust.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0!, 1.0!}
        Me.btnPopust.ColorFillBlend = cBlendItems12
        Me.btnPopust.Corners.All = CType(10, Short)
        Me.btnPopust.Corners.LowerLeft = CType(10, Short)
        Me.btnPopust.Corners.LowerRight = CType(10, Short)
        Me.btnPopust.Corners.UpperLeft = CType(10, Short)
        Me.btnPopust.Corners.UpperRight = CType(10, Short)
        Me.btnPopust.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPopust.DesignerSelected = False
        Me.btnPopust.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPopust.FocalPoints.CenterPtX = 0.4852941!
        Me.btnPopust.FocalPoints.CenterPtY = 0.5192308!
        Me.btnPopust.FocalPoints.FocusPtX = 0.07352941!
        Me.btnPopust.FocalPoints.FocusPtY = 0.5111111!
        resources.ApplyResources(Me.btnPopust, "btnPopust")
        Me.btnPopust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPopust.ImageIndex = 0
        Me.btnPopust.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPopust.Name = "btnPopust"
        Me.btnPopust.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnSveVrati
        '
        Me.btnSveVrati.BorderColor = System.Drawing.Color.Silver
        cBlendItems22.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems22.iPoint = New Single() {0!, 1.0!}
        Me.btnSveVrati.ColorFillBlend = cBlendItems22
        Me.btnSveVrati.Corners.LowerLeft = CType(20, Short)
        Me.btnSveVrati.Corners.UpperLeft = CType(20, Short)
        Me.btnSveVrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSveVrati.DesignerSelected = False
        Me.btnSveVrati.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnSveVrati.Image = My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnSveVrati.ImageIndex = 0
        Me.btnSveVrati.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.btnSveVrati, "btnSveVrati")
        Me.btnSveVrati.Name = "btnSveVrati"
        '
        'btnKolicinaDodaj
        '
        Me.btnKolicinaDodaj.BorderColor = System.Drawing.Color.Silver
        cBlendItems30.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems30.iPoint = New Single() {0!, 0.4565217!, 1.0!}
        Me.btnKolicinaDodaj.ColorFillBlend = cBlendItems30
        Me.btnKolicinaDodaj.Corners.LowerRight = CType(19, Short)
        Me.btnKolicinaDodaj.Corners.UpperRight = CType(19, Short)
        Me.btnKolicinaDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKolicinaDodaj.DesignerSelected = False
        Me.btnKolicinaDodaj.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnKolicinaDodaj.FocalPoints.CenterPtX = 0.4637681!
        resources.ApplyResources(Me.btnKolicinaDodaj, "btnKolicinaDodaj")
        Me.btnKolicinaDodaj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKolicinaDodaj.ImageIndex = 0
        Me.btnKolicinaDodaj.Name = "btnKolicinaDodaj"
        Me.btnKolicinaDodaj.Shape = CType(5, CButtonLib.CButton.eShape)
        Me.btnKolicinaDodaj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKolicinaDodaj.TextShadowShow = False
        '
        'btnNarudzbaDodaj
        '
        Me.btnNarudzbaDodaj.BorderColor = System.Drawing.Color.Silver
        cBlendItems31.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems31.iPoint = New Single() {0!, 0.484472!, 1.0!}
        Me.btnNarudzbaDodaj.ColorFillBlend = cBlendItems31
        Me.btnNarudzbaDodaj.Corners.All = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.LowerLeft = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.LowerRight = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.UpperLeft = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.UpperRight = CType(10, Short)
        Me.btnNarudzbaDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNarudzbaDodaj.DesignerSelected = False
        Me.btnNarudzbaDodaj.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnNarudzbaDodaj.FocalPoints.CenterPtX = 0.6086956!
        Me.btnNarudzbaDodaj.FocalPoints.CenterPtY = 0.4821429!
        resources.ApplyResources(Me.btnNarudzbaDodaj, "btnNarudzbaDodaj")
        Me.btnNarudzbaDodaj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNarudzbaDodaj.ImageIndex = 0
        Me.btnNarudzbaDodaj.Name = "btnNarudzbaDodaj"
        Me.btnNarudzbaDodaj.Shape = CType(5, CButtonLib.CButton.eShape)
        Me.btnNarudzbaDodaj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNarudzbaDodaj.TextShadowShow = False
        '
        'btnNarudzbaVrati
        '
        Me.btnNarudzbaVrati.BorderColor = System.Drawing.Color.Silver
        cBlendItems32.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems32.iPoint = New Single() {0!, 0.4596273!, 1.0!}
        Me.btnNarudzbaVrati.ColorFillBlend = cBlendItems32
        Me.btnNarudzbaVrati.Corners.All = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.LowerLeft = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.LowerRight = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.UpperLeft = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.UpperRight = CType(10, Short)
        Me.btnNarudzbaVrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNarudzbaVrati.DesignerSelected = False
        Me.btnNarudzbaVrati.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnNarudzbaVrati.FocalPoints.CenterPtX = 0.3478261!
        Me.btnNarudzbaVrati.FocalPoints.FocusPtY = 0.07142857!
        resources.ApplyResources(Me.btnNarudzbaVrati, "btnNarudzbaVrati")
        Me.btnNarudzbaVrati.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNarudzbaVrati.ImageIndex = 0
        Me.btnNarudzbaVrati.Name = "btnNarudzbaVrati"
        Me.btnNarudzbaVrati.Shape = CType(4, CButtonLib.CButton.eShape)
        Me.btnNarudzbaVrati.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNarudzbaVrati.TextShadowShow = False
        '
        'btnArtiklDodaj
        '
        Me.btnArtiklDodaj.BorderColor = System.Drawing.Color.Silver
        cBlendItems23.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems23.iPoint = New Single() {0!, 0.4720497!, 1.0!}
        Me.btnArtiklDodaj.ColorFillBlend = cBlendItems23
        Me.btnArtiklDodaj.Corners.All = CType(10, Short)
        Me.btnArtiklDodaj.Corners.LowerLeft = CType(10, Short)
        Me.btnArtiklDodaj.Corners.LowerRight = CType(10, Short)
        Me.btnArtiklDodaj.Corners.UpperLeft = CType(10, Short)
        Me.btnArtiklDodaj.Corners.UpperRight = CType(10, Short)
        Me.btnArtiklDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtiklDodaj.DesignerSelected = False
        Me.btnArtiklDodaj.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnArtiklDodaj.FocalPoints.CenterPtX = 0.5652174!
        Me.btnArtiklDodaj.FocalPoints.CenterPtY = 0.4642857!
        Me.btnArtiklDodaj.ImageIndex = 0
        resources.ApplyResources(Me.btnArtiklDodaj, "btnArtiklDodaj")
        Me.btnArtiklDodaj.Name = "btnArtiklDodaj"
        Me.btnArtiklDodaj.Shape = CType(5, CButtonLib.CButton.eShape)
        '
        'btnSveDodaj
        '
        Me.btnSveDodaj.BorderColor = System.Drawing.Color.Silver
        cBlendItems24.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems24.iPoint = New Single() {0!, 1.0!}
        Me.btnSveDodaj.ColorFillBlend = cBlendItems24
        Me.btnSveDodaj.Corners.LowerRight = CType(26, Short)
        Me.btnSveDodaj.Corners.UpperRight = CType(26, Short)
        Me.btnSveDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSveDodaj.DesignerSelected = False
        Me.btnSveDodaj.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnSveDodaj.Image = My.Resources.Resources.MMX_ARROW_RIGHT
        Me.btnSveDodaj.ImageIndex = 0
        Me.btnSveDodaj.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.btnSveDodaj, "btnSveDodaj")
        Me.btnSveDodaj.Name = "btnSveDodaj"
        '
        'dgvNaStolu
        '
        Me.dgvNaStolu.AllowUserToAddRows = False
        Me.dgvNaStolu.AllowUserToDeleteRows = False
        Me.dgvNaStolu.AllowUserToResizeColumns = False
        Me.dgvNaStolu.AllowUserToResizeRows = False
        Me.dgvNaStolu.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvNaStolu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvNaStolu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNaStolu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.dgvNaStolu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvNaStolu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.N, Me.RB, Me.IDArtikla, Me.Naziv, Me.Kolicina, Me.Cijena, Me.ID, Me.IDVeza, Me.nGratis0, Me.Odjel, Me.Popust, Me.ArtikliBON})
        Me.dgvNaStolu.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNaStolu.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvNaStolu.EnableHeadersVisualStyles = False
        Me.dgvNaStolu.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.dgvNaStolu, "dgvNaStolu")
        Me.dgvNaStolu.MultiSelect = False
        Me.dgvNaStolu.Name = "dgvNaStolu"
        Me.dgvNaStolu.ReadOnly = True
        Me.dgvNaStolu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNaStolu.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvNaStolu.RowHeadersVisible = False
        Me.dgvNaStolu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvNaStolu.RowTemplate.Height = 27
        Me.dgvNaStolu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'N
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.N.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.N, "N")
        Me.N.Name = "N"
        Me.N.ReadOnly = True
        '
        'RB
        '
        resources.ApplyResources(Me.RB, "RB")
        Me.RB.Name = "RB"
        Me.RB.ReadOnly = True
        '
        'IDArtikla
        '
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Naziv
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Kolicina
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        '
        'Cijena
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = "0"
        Me.Cijena.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.Cijena, "Cijena")
        Me.Cijena.Name = "Cijena"
        Me.Cijena.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'IDVeza
        '
        Me.IDVeza.DataPropertyName = "IDVeza"
        resources.ApplyResources(Me.IDVeza, "IDVeza")
        Me.IDVeza.Name = "IDVeza"
        Me.IDVeza.ReadOnly = True
        '
        'nGratis0
        '
        Me.nGratis0.DataPropertyName = "nGratis0"
        DataGridViewCellStyle17.NullValue = "0"
        Me.nGratis0.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.nGratis0, "nGratis0")
        Me.nGratis0.Name = "nGratis0"
        Me.nGratis0.ReadOnly = True
        '
        'Odjel
        '
        Me.Odjel.DataPropertyName = "Odjel"
        resources.ApplyResources(Me.Odjel, "Odjel")
        Me.Odjel.Name = "Odjel"
        Me.Odjel.ReadOnly = True
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = "0"
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ArtikliBON
        '
        Me.ArtikliBON.DataPropertyName = "ArtikliBON"
        resources.ApplyResources(Me.ArtikliBON, "ArtikliBON")
        Me.ArtikliBON.Name = "ArtikliBON"
        Me.ArtikliBON.ReadOnly = True
        '
        'dgvZaNaplatu
        '
        Me.dgvZaNaplatu.AllowUserToAddRows = False
        Me.dgvZaNaplatu.AllowUserToDeleteRows = False
        Me.dgvZaNaplatu.AllowUserToResizeColumns = False
        Me.dgvZaNaplatu.AllowUserToResizeRows = False
        Me.dgvZaNaplatu.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvZaNaplatu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvZaNaplatu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvZaNaplatu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvZaNaplatu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvZaNaplatu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.N1, Me.RB1, Me.IDArtikla1, Me.Naziv1, Me.Kolicina1, Me.Cijena1, Me.ID1, Me.IDVeza1, Me.nGratis, Me.Odjel1, Me.Popust1, Me.ArtikliBON1})
        Me.dgvZaNaplatu.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvZaNaplatu.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvZaNaplatu.EnableHeadersVisualStyles = False
        Me.dgvZaNaplatu.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.dgvZaNaplatu, "dgvZaNaplatu")
        Me.dgvZaNaplatu.MultiSelect = False
        Me.dgvZaNaplatu.Name = "dgvZaNaplatu"
        Me.dgvZaNaplatu.ReadOnly = True
        Me.dgvZaNaplatu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvZaNaplatu.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.dgvZaNaplatu.RowHeadersVisible = False
        Me.dgvZaNaplatu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvZaNaplatu.RowTemplate.Height = 27
        Me.dgvZaNaplatu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'N1
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.N1.DefaultCellStyle = DataGridViewCellStyle25
        resources.ApplyResources(Me.N1, "N1")
        Me.N1.Name = "N1"
        Me.N1.ReadOnly = True
        '
        'RB1
        '
        resources.ApplyResources(Me.RB1, "RB1")
        Me.RB1.Name = "RB1"
        Me.RB1.ReadOnly = True
        '
        'IDArtikla1
        '
        resources.ApplyResources(Me.IDArtikla1, "IDArtikla1")
        Me.IDArtikla1.Name = "IDArtikla1"
        Me.IDArtikla1.ReadOnly = True
        '
        'Naziv1
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv1.DefaultCellStyle = DataGridViewCellStyle26
        resources.ApplyResources(Me.Naziv1, "Naziv1")
        Me.Naziv1.Name = "Naziv1"
        Me.Naziv1.ReadOnly = True
        '
        'Kolicina1
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Kolicina1.DefaultCellStyle = DataGridViewCellStyle27
        resources.ApplyResources(Me.Kolicina1, "Kolicina1")
        Me.Kolicina1.Name = "Kolicina1"
        Me.Kolicina1.ReadOnly = True
        '
        'Cijena1
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "N2"
        DataGridViewCellStyle28.NullValue = "0"
        Me.Cijena1.DefaultCellStyle = DataGridViewCellStyle28
        resources.ApplyResources(Me.Cijena1, "Cijena1")
        Me.Cijena1.Name = "Cijena1"
        Me.Cijena1.ReadOnly = True
        '
        'ID1
        '
        Me.ID1.DataPropertyName = "ID1"
        resources.ApplyResources(Me.ID1, "ID1")
        Me.ID1.Name = "ID1"
        Me.ID1.ReadOnly = True
        '
        'IDVeza1
        '
        Me.IDVeza1.DataPropertyName = "IDVeza1"
        resources.ApplyResources(Me.IDVeza1, "IDVeza1")
        Me.IDVeza1.Name = "IDVeza1"
        Me.IDVeza1.ReadOnly = True
        '
        'nGratis
        '
        Me.nGratis.DataPropertyName = "nGratis"
        DataGridViewCellStyle31.NullValue = "0"
        Me.nGratis.DefaultCellStyle = DataGridViewCellStyle31
        resources.ApplyResources(Me.nGratis, "nGratis")
        Me.nGratis.Name = "nGratis"
        Me.nGratis.ReadOnly = True
        '
        'Odjel1
        '
        Me.Odjel1.DataPropertyName = "Odjel1"
        resources.ApplyResources(Me.Odjel1, "Odjel1")
        Me.Odjel1.Name = "Odjel1"
        Me.Odjel1.ReadOnly = True
        '
        'Popust1
        '
        Me.Popust1.DataPropertyName = "Popust1"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = "0"
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Popust1.DefaultCellStyle = DataGridViewCellStyle7
        Me.Popust1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.Popust1, "Popust1")
        Me.Popust1.Name = "Popust1"
        Me.Popust1.ReadOnly = True
        Me.Popust1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Popust1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'ArtikliBON1
        '
        Me.ArtikliBON1.DataPropertyName = "ArtikliBON1"
        resources.ApplyResources(Me.ArtikliBON1, "ArtikliBON1")
        Me.ArtikliBON1.Name = "ArtikliBON1"
        Me.ArtikliBON1.ReadOnly = True
        '
        'btnArtiklVrati
        '
        Me.btnArtiklVrati.BorderColor = System.Drawing.Color.Silver
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0!, 0.4627329!, 1.0!}
        Me.btnArtiklVrati.ColorFillBlend = cBlendItems2
        Me.btnArtiklVrati.Corners.All = CType(10, Short)
        Me.btnArtiklVrati.Corners.LowerLeft = CType(10, Short)
        Me.btnArtiklVrati.Corners.LowerRight = CType(10, Short)
        Me.btnArtiklVrati.Corners.UpperLeft = CType(10, Short)
        Me.btnArtiklVrati.Corners.UpperRight = CType(10, Short)
        Me.btnArtiklVrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtiklVrati.DesignerSelected = False
        Me.btnArtiklVrati.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnArtiklVrati.FocalPoints.CenterPtX = 0.4637681!
        Me.btnArtiklVrati.FocalPoints.FocusPtY = 0.125!
        Me.btnArtiklVrati.ImageIndex = 0
        resources.ApplyResources(Me.btnArtiklVrati, "btnArtiklVrati")
        Me.btnArtiklVrati.Name = "btnArtiklVrati"
        Me.btnArtiklVrati.Shape = CType(4, CButtonLib.CButton.eShape)
        '
        'btnSvaPlacanja
        '
        Me.btnSvaPlacanja.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0!, 1.0!}
        Me.btnSvaPlacanja.ColorFillBlend = cBlendItems3
        Me.btnSvaPlacanja.Corners.All = CType(10, Short)
        Me.btnSvaPlacanja.Corners.LowerLeft = CType(10, Short)
        Me.btnSvaPlacanja.Corners.LowerRight = CType(10, Short)
        Me.btnSvaPlacanja.Corners.UpperLeft = CType(10, Short)
        Me.btnSvaPlacanja.Corners.UpperRight = CType(10, Short)
        Me.btnSvaPlacanja.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSvaPlacanja.DesignerSelected = False
        Me.btnSvaPlacanja.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnSvaPlacanja.FocalPoints.CenterPtY = 0.4615385!
        Me.btnSvaPlacanja.FocalPoints.FocusPtX = 0.04464286!
        Me.btnSvaPlacanja.FocalPoints.FocusPtY = 0.5111111!
        resources.ApplyResources(Me.btnSvaPlacanja, "btnSvaPlacanja")
        Me.btnSvaPlacanja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSvaPlacanja.ImageIndex = 0
        Me.btnSvaPlacanja.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnSvaPlacanja.Name = "btnSvaPlacanja"
        Me.btnSvaPlacanja.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnPlacanje5)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje9)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje8)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje7)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje6)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje4)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje3)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje2)
        Me.GroupBox1.Controls.Add(Me.btnPlacanje1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnPlacanje5
        '
        Me.btnPlacanje5.BorderShow = False
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje5.ColorFillBlend = cBlendItems4
        Me.btnPlacanje5.Corners.All = CType(6, Short)
        Me.btnPlacanje5.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje5.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje5.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje5.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje5.DesignerSelected = False
        Me.btnPlacanje5.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje5.FocalPoints.CenterPtX = 0.5045872!
        Me.btnPlacanje5.FocalPoints.CenterPtY = 0.4878049!
        Me.btnPlacanje5.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje5.ImageIndex = 0
        Me.btnPlacanje5.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje5, "btnPlacanje5")
        Me.btnPlacanje5.Name = "btnPlacanje5"
        Me.btnPlacanje5.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje9
        '
        Me.btnPlacanje9.BorderShow = False
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje9.ColorFillBlend = cBlendItems5
        Me.btnPlacanje9.Corners.All = CType(6, Short)
        Me.btnPlacanje9.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje9.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje9.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje9.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje9.DesignerSelected = False
        Me.btnPlacanje9.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje9.FocalPoints.CenterPtX = 0.4862385!
        Me.btnPlacanje9.FocalPoints.CenterPtY = 0.5243902!
        Me.btnPlacanje9.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje9.ImageIndex = 0
        Me.btnPlacanje9.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje9, "btnPlacanje9")
        Me.btnPlacanje9.Name = "btnPlacanje9"
        Me.btnPlacanje9.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje8
        '
        Me.btnPlacanje8.BorderShow = False
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje8.ColorFillBlend = cBlendItems6
        Me.btnPlacanje8.Corners.All = CType(6, Short)
        Me.btnPlacanje8.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje8.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje8.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje8.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje8.DesignerSelected = False
        Me.btnPlacanje8.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje8.FocalPoints.CenterPtX = 0.4954129!
        Me.btnPlacanje8.FocalPoints.CenterPtY = 0.4512195!
        Me.btnPlacanje8.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje8.ImageIndex = 0
        Me.btnPlacanje8.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje8, "btnPlacanje8")
        Me.btnPlacanje8.Name = "btnPlacanje8"
        Me.btnPlacanje8.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje7
        '
        Me.btnPlacanje7.BorderShow = False
        cBlendItems25.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems25.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje7.ColorFillBlend = cBlendItems25
        Me.btnPlacanje7.Corners.All = CType(6, Short)
        Me.btnPlacanje7.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje7.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje7.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje7.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje7.DesignerSelected = False
        Me.btnPlacanje7.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje7.FocalPoints.CenterPtX = 0.5045872!
        Me.btnPlacanje7.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje7.ImageIndex = 0
        Me.btnPlacanje7.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje7, "btnPlacanje7")
        Me.btnPlacanje7.Name = "btnPlacanje7"
        Me.btnPlacanje7.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje6
        '
        Me.btnPlacanje6.BorderShow = False
        cBlendItems27.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems27.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje6.ColorFillBlend = cBlendItems27
        Me.btnPlacanje6.Corners.All = CType(6, Short)
        Me.btnPlacanje6.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje6.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje6.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje6.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje6.DesignerSelected = False
        Me.btnPlacanje6.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje6.FocalPoints.CenterPtX = 0.4954129!
        Me.btnPlacanje6.FocalPoints.CenterPtY = 0.4878049!
        Me.btnPlacanje6.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje6.ImageIndex = 0
        Me.btnPlacanje6.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje6, "btnPlacanje6")
        Me.btnPlacanje6.Name = "btnPlacanje6"
        Me.btnPlacanje6.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje4
        '
        Me.btnPlacanje4.BorderShow = False
        cBlendItems28.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems28.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje4.ColorFillBlend = cBlendItems28
        Me.btnPlacanje4.Corners.All = CType(6, Short)
        Me.btnPlacanje4.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje4.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje4.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje4.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje4.DesignerSelected = False
        Me.btnPlacanje4.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje4.FocalPoints.CenterPtX = 0.4862385!
        Me.btnPlacanje4.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje4.ImageIndex = 0
        Me.btnPlacanje4.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje4, "btnPlacanje4")
        Me.btnPlacanje4.Name = "btnPlacanje4"
        Me.btnPlacanje4.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje3
        '
        Me.btnPlacanje3.BorderShow = False
        cBlendItems29.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems29.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje3.ColorFillBlend = cBlendItems29
        Me.btnPlacanje3.Corners.All = CType(6, Short)
        Me.btnPlacanje3.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje3.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje3.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje3.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje3.DesignerSelected = False
        Me.btnPlacanje3.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje3.FocalPoints.CenterPtX = 0.4954129!
        Me.btnPlacanje3.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje3.ImageIndex = 0
        Me.btnPlacanje3.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje3, "btnPlacanje3")
        Me.btnPlacanje3.Name = "btnPlacanje3"
        Me.btnPlacanje3.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje2
        '
        Me.btnPlacanje2.BorderShow = False
        cBlendItems33.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems33.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje2.ColorFillBlend = cBlendItems33
        Me.btnPlacanje2.Corners.All = CType(6, Short)
        Me.btnPlacanje2.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje2.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje2.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje2.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje2.DesignerSelected = False
        Me.btnPlacanje2.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje2.FocalPoints.CenterPtX = 0.4587156!
        Me.btnPlacanje2.FocalPoints.CenterPtY = 0.5121951!
        Me.btnPlacanje2.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje2.ImageIndex = 0
        Me.btnPlacanje2.ImageSize = New System.Drawing.Size(64, 48)
        resources.ApplyResources(Me.btnPlacanje2, "btnPlacanje2")
        Me.btnPlacanje2.Name = "btnPlacanje2"
        Me.btnPlacanje2.TextShadow = System.Drawing.Color.White
        '
        'btnPlacanje1
        '
        Me.btnPlacanje1.BorderShow = False
        cBlendItems26.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems26.iPoint = New Single() {0!, 1.0!}
        Me.btnPlacanje1.ColorFillBlend = cBlendItems26
        Me.btnPlacanje1.Corners.All = CType(6, Short)
        Me.btnPlacanje1.Corners.LowerLeft = CType(6, Short)
        Me.btnPlacanje1.Corners.LowerRight = CType(6, Short)
        Me.btnPlacanje1.Corners.UpperLeft = CType(6, Short)
        Me.btnPlacanje1.Corners.UpperRight = CType(6, Short)
        Me.btnPlacanje1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlacanje1.DesignerSelected = False
        Me.btnPlacanje1.FillType = CType(2, CButtonLib.CButton.eFillType)
        Me.btnPlacanje1.FocalPoints.CenterPtX = 0.4770642!
        Me.btnPlacanje1.FocalPoints.FocusPtY = 0.5365854!
        Me.btnPlacanje1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlacanje1.ImageIndex = 0
        Me.btnPlacanje1.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlacanje1, "btnPlacanje1")
        Me.btnPlacanje1.Name = "btnPlacanje1"
        Me.btnPlacanje1.TextShadow = System.Drawing.Color.White
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frmRacunSplit_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmRacunSplit_1024"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDOperatera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvNaStolu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvZaNaplatu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Odjel1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnArtiklDodaj As CButtonLib.CButton
    Friend WithEvents btnArtiklVrati As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnDown1 As CButtonLib.CButton
    Friend WithEvents btnKolicinaDodaj As CButtonLib.CButton
    Friend WithEvents btnNarudzbaDodaj As CButtonLib.CButton
    Friend WithEvents btnNarudzbaVrati As CButtonLib.CButton
    Friend WithEvents btnNazad As CButtonLib.CButton
    Friend WithEvents btnPredracun As CButtonLib.CButton
    Friend WithEvents btnSvaPlacanja As CButtonLib.CButton
    Friend WithEvents btnSveDodaj As CButtonLib.CButton
    Friend WithEvents btnSveVrati As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnUP1 As CButtonLib.CButton
    Friend WithEvents btn_pice_hrana As CButtonLib.CButton
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblKonobar As System.Windows.Forms.Label
    Friend WithEvents lblNazivStola As System.Windows.Forms.Label
End Class
