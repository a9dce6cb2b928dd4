Partial Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim myBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu_1024))
        Dim myBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems22 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle121 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle128 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle122 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle123 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle124 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle125 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle126 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle127 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle129 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle130 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim myBlendItems23 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems24 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems25 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems26 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems27 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems28 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems29 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems30 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems31 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems32 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems33 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems34 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems35 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems36 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems37 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems38 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems39 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems40 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim myBlendItems41 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbtnOdjel20 = New CButtonLib.CButton()
        Me.cbtnOdjel10 = New CButtonLib.CButton()
        Me.cbtnOdjel19 = New CButtonLib.CButton()
        Me.cbtnOdjel9 = New CButtonLib.CButton()
        Me.cbtnOdjel18 = New CButtonLib.CButton()
        Me.cbtnOdjel8 = New CButtonLib.CButton()
        Me.cbtnOdjel17 = New CButtonLib.CButton()
        Me.cbtnOdjel7 = New CButtonLib.CButton()
        Me.cbtnOdjel16 = New CButtonLib.CButton()
        Me.cbtnOdjel6 = New CButtonLib.CButton()
        Me.cbtnOdjel15 = New CButtonLib.CButton()
        Me.cbtnOdjel5 = New CButtonLib.CButton()
        Me.cbtnOdjel14 = New CButtonLib.CButton()
        Me.cbtnOdjel4 = New CButtonLib.CButton()
        Me.cbtnOdjel13 = New CButtonLib.CButton()
        Me.cbtnOdjel3 = New CButtonLib.CButton()
        Me.cbtnOdjel12 = New CButtonLib.CButton()
        Me.cbtnOdjel2 = New CButtonLib.CButton()
        Me.cbtnOdjel11 = New CButtonLib.CButton()
        Me.cbtnOdjelDown = New CButtonLib.CButton()
        Me.cbtnOdjelUp = New CButtonLib.CButton()
        Me.cbtnOdjel1 = New CButtonLib.CButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvNarudzba = New System.Windows.Forms.DataGridView()
        Me.BrStavke = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tanjur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stolica = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID_Veza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojNarudzbe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArtikliBON = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ArtikliPOVRAT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblUkupniIznos = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNarudzba = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblStol = New System.Windows.Forms.Label()
        Me.nudPrikazaniOdjel = New System.Windows.Forms.NumericUpDown()
        Me.lblVisakArtikala = New System.Windows.Forms.Label()
        Me.nudIDOperatera = New System.Windows.Forms.NumericUpDown()
        Me.lblStolica = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblIznosNarudzbe = New System.Windows.Forms.Label()
        Me.lblPolaPola = New System.Windows.Forms.Label()
        Me.lblZadnjaStavkaKasa = New System.Windows.Forms.Label()
        Me.btnSlijedPlus = New CButtonLib.CButton()
        Me.btnSlijedMinus = New CButtonLib.CButton()
        Me.cbtnABC = New CButtonLib.CButton()
        Me.cbtnKolicina = New CButtonLib.CButton()
        Me.cbtnOK = New CButtonLib.CButton()
        Me.numOdjelTag = New System.Windows.Forms.NumericUpDown()
        Me.btnLayer1 = New CButtonLib.CButton()
        Me.btnSlijed = New CButtonLib.CButton()
        Me.btnLayer3 = New CButtonLib.CButton()
        Me.btnLayer4 = New CButtonLib.CButton()
        Me.btnLayer2 = New CButtonLib.CButton()
        Me.cbtnPolPol = New CButtonLib.CButton()
        Me.cbtnPredefPoruke = New CButtonLib.CButton()
        Me.cbtnSveOpcije = New CButtonLib.CButton()
        Me.cbtnOpcije = New CButtonLib.CButton()
        Me.cbtnFax = New CButtonLib.CButton()
        Me.btnFavoriti = New CButtonLib.CButton()
        Me.pnlSlijed = New System.Windows.Forms.Panel()
        Me.cbtnBrisiSve = New CButtonLib.CButton()
        Me.cbtnMalaPorcija = New CButtonLib.CButton()
        Me.lblNazivStola = New System.Windows.Forms.Label()
        Me.cbtnBrisi = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvNarudzba, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrikazaniOdjel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDOperatera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOdjelTag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSlijed.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel20)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel10)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel19)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel9)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel18)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel8)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel17)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel7)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel16)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel6)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel15)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel5)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel14)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel4)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel13)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel3)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel12)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel2)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel11)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjelDown)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjelUp)
        Me.GroupBox1.Controls.Add(Me.cbtnOdjel1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cbtnOdjel20
        '
        Me.cbtnOdjel20.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel20.BorderShow = False
        myBlendItems1.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems1.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel20.ColorFillBlend = myBlendItems1
        Me.cbtnOdjel20.Corners.All = CType(15, Short)
        Me.cbtnOdjel20.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel20.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel20.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel20.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel20.DesignerSelected = False
        Me.cbtnOdjel20.FocalPoints.CenterPtX = 0.5359477!
        Me.cbtnOdjel20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel20.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel20, "cbtnOdjel20")
        Me.cbtnOdjel20.Name = "cbtnOdjel20"
        Me.cbtnOdjel20.TextShadowShow = False
        '
        'cbtnOdjel10
        '
        Me.cbtnOdjel10.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel10.BorderShow = False
        myBlendItems2.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems2.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel10.ColorFillBlend = myBlendItems2
        Me.cbtnOdjel10.Corners.All = CType(15, Short)
        Me.cbtnOdjel10.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel10.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel10.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel10.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel10.DesignerSelected = False
        Me.cbtnOdjel10.FocalPoints.CenterPtX = 0.5359477!
        Me.cbtnOdjel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel10.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel10, "cbtnOdjel10")
        Me.cbtnOdjel10.Name = "cbtnOdjel10"
        Me.cbtnOdjel10.TextShadowShow = False
        '
        'cbtnOdjel19
        '
        Me.cbtnOdjel19.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel19.BorderShow = False
        myBlendItems3.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems3.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel19.ColorFillBlend = myBlendItems3
        Me.cbtnOdjel19.Corners.All = CType(15, Short)
        Me.cbtnOdjel19.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel19.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel19.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel19.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel19.DesignerSelected = False
        Me.cbtnOdjel19.FocalPoints.CenterPtX = 0.509804!
        Me.cbtnOdjel19.FocalPoints.CenterPtY = 0.5555556!
        Me.cbtnOdjel19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel19.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel19, "cbtnOdjel19")
        Me.cbtnOdjel19.Name = "cbtnOdjel19"
        Me.cbtnOdjel19.TextShadowShow = False
        '
        'cbtnOdjel9
        '
        Me.cbtnOdjel9.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel9.BorderShow = False
        myBlendItems4.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems4.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel9.ColorFillBlend = myBlendItems4
        Me.cbtnOdjel9.Corners.All = CType(15, Short)
        Me.cbtnOdjel9.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel9.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel9.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel9.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel9.DesignerSelected = False
        Me.cbtnOdjel9.FocalPoints.CenterPtX = 0.509804!
        Me.cbtnOdjel9.FocalPoints.CenterPtY = 0.5555556!
        Me.cbtnOdjel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel9.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel9, "cbtnOdjel9")
        Me.cbtnOdjel9.Name = "cbtnOdjel9"
        Me.cbtnOdjel9.TextShadowShow = False
        '
        'cbtnOdjel18
        '
        Me.cbtnOdjel18.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel18.BorderShow = False
        myBlendItems5.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems5.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel18.ColorFillBlend = myBlendItems5
        Me.cbtnOdjel18.Corners.All = CType(15, Short)
        Me.cbtnOdjel18.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel18.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel18.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel18.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel18.DesignerSelected = False
        Me.cbtnOdjel18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel18.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel18, "cbtnOdjel18")
        Me.cbtnOdjel18.Name = "cbtnOdjel18"
        Me.cbtnOdjel18.TextShadowShow = False
        '
        'cbtnOdjel8
        '
        Me.cbtnOdjel8.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel8.BorderShow = False
        myBlendItems6.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems6.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel8.ColorFillBlend = myBlendItems6
        Me.cbtnOdjel8.Corners.All = CType(15, Short)
        Me.cbtnOdjel8.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel8.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel8.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel8.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel8.DesignerSelected = False
        Me.cbtnOdjel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel8.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel8, "cbtnOdjel8")
        Me.cbtnOdjel8.Name = "cbtnOdjel8"
        Me.cbtnOdjel8.TextShadowShow = False
        '
        'cbtnOdjel17
        '
        Me.cbtnOdjel17.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel17.BorderShow = False
        myBlendItems7.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems7.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel17.ColorFillBlend = myBlendItems7
        Me.cbtnOdjel17.Corners.All = CType(15, Short)
        Me.cbtnOdjel17.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel17.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel17.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel17.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel17.DesignerSelected = False
        Me.cbtnOdjel17.FocalPoints.CenterPtX = 0.4878049!
        Me.cbtnOdjel17.FocalPoints.CenterPtY = 0.4259259!
        Me.cbtnOdjel17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel17.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel17, "cbtnOdjel17")
        Me.cbtnOdjel17.Name = "cbtnOdjel17"
        Me.cbtnOdjel17.TextShadowShow = False
        '
        'cbtnOdjel7
        '
        Me.cbtnOdjel7.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel7.BorderShow = False
        myBlendItems8.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems8.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel7.ColorFillBlend = myBlendItems8
        Me.cbtnOdjel7.Corners.All = CType(15, Short)
        Me.cbtnOdjel7.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel7.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel7.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel7.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel7.DesignerSelected = False
        Me.cbtnOdjel7.FocalPoints.CenterPtX = 0.5333334!
        Me.cbtnOdjel7.FocalPoints.CenterPtY = 0.537037!
        Me.cbtnOdjel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel7.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel7, "cbtnOdjel7")
        Me.cbtnOdjel7.Name = "cbtnOdjel7"
        Me.cbtnOdjel7.TextShadowShow = False
        '
        'cbtnOdjel16
        '
        Me.cbtnOdjel16.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel16.BorderShow = False
        myBlendItems9.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems9.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel16.ColorFillBlend = myBlendItems9
        Me.cbtnOdjel16.Corners.All = CType(15, Short)
        Me.cbtnOdjel16.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel16.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel16.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel16.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel16.DesignerSelected = False
        Me.cbtnOdjel16.FocalPoints.CenterPtX = 0.503268!
        Me.cbtnOdjel16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel16.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel16, "cbtnOdjel16")
        Me.cbtnOdjel16.Name = "cbtnOdjel16"
        Me.cbtnOdjel16.TextShadowShow = False
        '
        'cbtnOdjel6
        '
        Me.cbtnOdjel6.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel6.BorderShow = False
        myBlendItems10.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems10.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel6.ColorFillBlend = myBlendItems10
        Me.cbtnOdjel6.Corners.All = CType(15, Short)
        Me.cbtnOdjel6.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel6.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel6.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel6.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel6.DesignerSelected = False
        Me.cbtnOdjel6.FocalPoints.CenterPtX = 0.503268!
        Me.cbtnOdjel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel6.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel6, "cbtnOdjel6")
        Me.cbtnOdjel6.Name = "cbtnOdjel6"
        Me.cbtnOdjel6.TextShadowShow = False
        '
        'cbtnOdjel15
        '
        Me.cbtnOdjel15.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel15.BorderShow = False
        myBlendItems11.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems11.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel15.ColorFillBlend = myBlendItems11
        Me.cbtnOdjel15.Corners.All = CType(15, Short)
        Me.cbtnOdjel15.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel15.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel15.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel15.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel15.DesignerSelected = False
        Me.cbtnOdjel15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel15.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel15, "cbtnOdjel15")
        Me.cbtnOdjel15.Name = "cbtnOdjel15"
        Me.cbtnOdjel15.TextShadowShow = False
        '
        'cbtnOdjel5
        '
        Me.cbtnOdjel5.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel5.BorderShow = False
        myBlendItems12.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems12.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel5.ColorFillBlend = myBlendItems12
        Me.cbtnOdjel5.Corners.All = CType(15, Short)
        Me.cbtnOdjel5.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel5.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel5.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel5.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel5.DesignerSelected = False
        Me.cbtnOdjel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel5.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel5, "cbtnOdjel5")
        Me.cbtnOdjel5.Name = "cbtnOdjel5"
        Me.cbtnOdjel5.TextShadowShow = False
        '
        'cbtnOdjel14
        '
        Me.cbtnOdjel14.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel14.BorderShow = False
        myBlendItems13.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems13.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel14.ColorFillBlend = myBlendItems13
        Me.cbtnOdjel14.Corners.All = CType(15, Short)
        Me.cbtnOdjel14.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel14.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel14.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel14.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel14.DesignerSelected = False
        Me.cbtnOdjel14.FocalPoints.CenterPtY = 0.462963!
        Me.cbtnOdjel14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel14.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel14, "cbtnOdjel14")
        Me.cbtnOdjel14.Name = "cbtnOdjel14"
        Me.cbtnOdjel14.TextShadowShow = False
        '
        'cbtnOdjel4
        '
        Me.cbtnOdjel4.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel4.BorderShow = False
        myBlendItems14.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems14.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel4.ColorFillBlend = myBlendItems14
        Me.cbtnOdjel4.Corners.All = CType(15, Short)
        Me.cbtnOdjel4.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel4.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel4.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel4.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel4.DesignerSelected = False
        Me.cbtnOdjel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel4.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel4, "cbtnOdjel4")
        Me.cbtnOdjel4.Name = "cbtnOdjel4"
        Me.cbtnOdjel4.TextShadowShow = False
        '
        'cbtnOdjel13
        '
        Me.cbtnOdjel13.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel13.BorderShow = False
        myBlendItems15.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems15.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel13.ColorFillBlend = myBlendItems15
        Me.cbtnOdjel13.Corners.All = CType(15, Short)
        Me.cbtnOdjel13.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel13.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel13.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel13.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel13.DesignerSelected = False
        Me.cbtnOdjel13.FocalPoints.CenterPtX = 0.4248366!
        Me.cbtnOdjel13.FocalPoints.CenterPtY = 0.0!
        Me.cbtnOdjel13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel13.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel13, "cbtnOdjel13")
        Me.cbtnOdjel13.Name = "cbtnOdjel13"
        Me.cbtnOdjel13.TextShadowShow = False
        '
        'cbtnOdjel3
        '
        Me.cbtnOdjel3.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel3.BorderShow = False
        myBlendItems16.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems16.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel3.ColorFillBlend = myBlendItems16
        Me.cbtnOdjel3.Corners.All = CType(15, Short)
        Me.cbtnOdjel3.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel3.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel3.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel3.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel3.DesignerSelected = False
        Me.cbtnOdjel3.FocalPoints.CenterPtX = 0.4248366!
        Me.cbtnOdjel3.FocalPoints.CenterPtY = 0.0!
        Me.cbtnOdjel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel3.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel3, "cbtnOdjel3")
        Me.cbtnOdjel3.Name = "cbtnOdjel3"
        Me.cbtnOdjel3.TextShadowShow = False
        '
        'cbtnOdjel12
        '
        resources.ApplyResources(Me.cbtnOdjel12, "cbtnOdjel12")
        Me.cbtnOdjel12.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel12.BorderShow = False
        myBlendItems17.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems17.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel12.ColorFillBlend = myBlendItems17
        Me.cbtnOdjel12.Corners.All = CType(15, Short)
        Me.cbtnOdjel12.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel12.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel12.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel12.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel12.DesignerSelected = False
        Me.cbtnOdjel12.FocalPoints.CenterPtX = 0.503268!
        Me.cbtnOdjel12.FocalPoints.CenterPtY = 0.4074074!
        Me.cbtnOdjel12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel12.ImageIndex = 0
        Me.cbtnOdjel12.Name = "cbtnOdjel12"
        Me.cbtnOdjel12.TextShadowShow = False
        '
        'cbtnOdjel2
        '
        resources.ApplyResources(Me.cbtnOdjel2, "cbtnOdjel2")
        Me.cbtnOdjel2.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel2.BorderShow = False
        myBlendItems18.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems18.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel2.ColorFillBlend = myBlendItems18
        Me.cbtnOdjel2.Corners.All = CType(15, Short)
        Me.cbtnOdjel2.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel2.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel2.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel2.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel2.DesignerSelected = False
        Me.cbtnOdjel2.FocalPoints.CenterPtX = 0.503268!
        Me.cbtnOdjel2.FocalPoints.CenterPtY = 0.4074074!
        Me.cbtnOdjel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel2.ImageIndex = 0
        Me.cbtnOdjel2.Name = "cbtnOdjel2"
        Me.cbtnOdjel2.TextShadowShow = False
        '
        'cbtnOdjel11
        '
        resources.ApplyResources(Me.cbtnOdjel11, "cbtnOdjel11")
        Me.cbtnOdjel11.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel11.BorderShow = False
        myBlendItems19.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems19.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel11.ColorFillBlend = myBlendItems19
        Me.cbtnOdjel11.Corners.All = CType(15, Short)
        Me.cbtnOdjel11.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel11.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel11.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel11.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel11.DesignerSelected = False
        Me.cbtnOdjel11.FocalPoints.CenterPtX = 0.52!
        Me.cbtnOdjel11.FocalPoints.CenterPtY = 0.5925926!
        Me.cbtnOdjel11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbtnOdjel11.ImageIndex = 0
        Me.cbtnOdjel11.Name = "cbtnOdjel11"
        Me.cbtnOdjel11.TextMargin = New System.Windows.Forms.Padding(0)
        Me.cbtnOdjel11.TextShadow = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbtnOdjel11.TextShadowShow = False
        Me.cbtnOdjel11.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.AntiAlias
        '
        'cbtnOdjelDown
        '
        Me.cbtnOdjelDown.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbtnOdjelDown.BorderShow = False
        myBlendItems20.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))}
        myBlendItems20.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnOdjelDown.ColorFillBlend = myBlendItems20
        Me.cbtnOdjelDown.Corners.All = CType(6, Short)
        Me.cbtnOdjelDown.Corners.LowerLeft = CType(6, Short)
        Me.cbtnOdjelDown.Corners.LowerRight = CType(6, Short)
        Me.cbtnOdjelDown.Corners.UpperLeft = CType(6, Short)
        Me.cbtnOdjelDown.Corners.UpperRight = CType(6, Short)
        Me.cbtnOdjelDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjelDown.DesignerSelected = False
        Me.cbtnOdjelDown.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnOdjelDown.FocalPoints.CenterPtX = 0.5135135!
        Me.cbtnOdjelDown.FocalPoints.CenterPtY = 0.4347826!
        Me.cbtnOdjelDown.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjelDown, "cbtnOdjelDown")
        Me.cbtnOdjelDown.Name = "cbtnOdjelDown"
        Me.cbtnOdjelDown.Shape = CButtonLib.CButton.eShape.Arrow_Down
        '
        'cbtnOdjelUp
        '
        Me.cbtnOdjelUp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbtnOdjelUp.BorderShow = False
        myBlendItems21.iColor = New System.Drawing.Color(2) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.Navy}
        myBlendItems21.iPoint = New Single(2) {0.0!, 1.0!, 1.0!}
        Me.cbtnOdjelUp.ColorFillBlend = myBlendItems21
        Me.cbtnOdjelUp.Corners.All = CType(6, Short)
        Me.cbtnOdjelUp.Corners.LowerLeft = CType(6, Short)
        Me.cbtnOdjelUp.Corners.LowerRight = CType(6, Short)
        Me.cbtnOdjelUp.Corners.UpperLeft = CType(6, Short)
        Me.cbtnOdjelUp.Corners.UpperRight = CType(6, Short)
        Me.cbtnOdjelUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjelUp.DesignerSelected = False
        Me.cbtnOdjelUp.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnOdjelUp.FocalPoints.CenterPtX = 0.5067568!
        Me.cbtnOdjelUp.FocalPoints.CenterPtY = 0.5652174!
        Me.cbtnOdjelUp.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjelUp, "cbtnOdjelUp")
        Me.cbtnOdjelUp.Name = "cbtnOdjelUp"
        Me.cbtnOdjelUp.Shape = CButtonLib.CButton.eShape.Arrow_Up
        '
        'cbtnOdjel1
        '
        resources.ApplyResources(Me.cbtnOdjel1, "cbtnOdjel1")
        Me.cbtnOdjel1.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel1.BorderShow = False
        myBlendItems22.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems22.iPoint = New Single(3) {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel1.ColorFillBlend = myBlendItems22
        Me.cbtnOdjel1.Corners.All = CType(15, Short)
        Me.cbtnOdjel1.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel1.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel1.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel1.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel1.DesignerSelected = False
        Me.cbtnOdjel1.FocalPoints.CenterPtX = 0.4901961!
        Me.cbtnOdjel1.FocalPoints.CenterPtY = 0.5555556!
        Me.cbtnOdjel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbtnOdjel1.ImageIndex = 0
        Me.cbtnOdjel1.Name = "cbtnOdjel1"
        Me.cbtnOdjel1.TextMargin = New System.Windows.Forms.Padding(0)
        Me.cbtnOdjel1.TextShadow = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbtnOdjel1.TextShadowShow = False
        Me.cbtnOdjel1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.AntiAlias
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.dgvNarudzba)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvNarudzba
        '
        Me.dgvNarudzba.AllowUserToAddRows = False
        Me.dgvNarudzba.AllowUserToDeleteRows = False
        Me.dgvNarudzba.AllowUserToResizeColumns = False
        Me.dgvNarudzba.AllowUserToResizeRows = False
        Me.dgvNarudzba.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvNarudzba.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvNarudzba.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvNarudzba.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle121.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle121.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle121.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle121.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle121.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle121.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle121.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNarudzba.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle121
        Me.dgvNarudzba.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNarudzba.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BrStavke, Me.Tanjur, Me.Stolica, Me.Kolicina, Me.Naziv, Me.Cijena, Me.Iznos, Me.Popust, Me.ID_Veza, Me.ID, Me.IDArtikla, Me.BrojNarudzbe, Me.ArtikliBON, Me.ArtikliPOVRAT})
        Me.dgvNarudzba.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle128.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle128.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle128.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle128.ForeColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle128.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle128.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle128.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNarudzba.DefaultCellStyle = DataGridViewCellStyle128
        resources.ApplyResources(Me.dgvNarudzba, "dgvNarudzba")
        Me.dgvNarudzba.EnableHeadersVisualStyles = False
        Me.dgvNarudzba.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvNarudzba.MultiSelect = False
        Me.dgvNarudzba.Name = "dgvNarudzba"
        Me.dgvNarudzba.ReadOnly = True
        DataGridViewCellStyle122.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle122.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle122.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle122.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle122.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle122.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNarudzba.RowHeadersDefaultCellStyle = DataGridViewCellStyle122
        Me.dgvNarudzba.RowHeadersVisible = False
        Me.dgvNarudzba.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvNarudzba.RowTemplate.Height = 24
        Me.dgvNarudzba.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'BrStavke
        '
        Me.BrStavke.DataPropertyName = "BrStavke"
        resources.ApplyResources(Me.BrStavke, "BrStavke")
        Me.BrStavke.Name = "BrStavke"
        Me.BrStavke.ReadOnly = True
        Me.BrStavke.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Tanjur
        '
        Me.Tanjur.DataPropertyName = "Tanjur"
        DataGridViewCellStyle123.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tanjur.DefaultCellStyle = DataGridViewCellStyle123
        resources.ApplyResources(Me.Tanjur, "Tanjur")
        Me.Tanjur.Name = "Tanjur"
        Me.Tanjur.ReadOnly = True
        Me.Tanjur.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Stolica
        '
        Me.Stolica.DataPropertyName = "Stolica"
        resources.ApplyResources(Me.Stolica, "Stolica")
        Me.Stolica.Name = "Stolica"
        Me.Stolica.ReadOnly = True
        Me.Stolica.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Kolicina
        '
        Me.Kolicina.DataPropertyName = "Kolicina"
        DataGridViewCellStyle124.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle124
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle125.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle125
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Cijena
        '
        Me.Cijena.DataPropertyName = "Cijena"
        DataGridViewCellStyle126.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle126.Format = "N2"
        DataGridViewCellStyle126.NullValue = "0"
        Me.Cijena.DefaultCellStyle = DataGridViewCellStyle126
        resources.ApplyResources(Me.Cijena, "Cijena")
        Me.Cijena.Name = "Cijena"
        Me.Cijena.ReadOnly = True
        Me.Cijena.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle127.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle127.Format = "N2"
        DataGridViewCellStyle127.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle127
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        DataGridViewCellStyle129.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle129.Format = "N2"
        DataGridViewCellStyle129.NullValue = "0"
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle129
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'ID_Veza
        '
        Me.ID_Veza.DataPropertyName = "IDVeza"
        resources.ApplyResources(Me.ID_Veza, "ID_Veza")
        Me.ID_Veza.Name = "ID_Veza"
        Me.ID_Veza.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'BrojNarudzbe
        '
        Me.BrojNarudzbe.DataPropertyName = "BrojNarudzbe"
        DataGridViewCellStyle130.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle130.Format = "0"
        DataGridViewCellStyle130.NullValue = "0"
        Me.BrojNarudzbe.DefaultCellStyle = DataGridViewCellStyle130
        resources.ApplyResources(Me.BrojNarudzbe, "BrojNarudzbe")
        Me.BrojNarudzbe.Name = "BrojNarudzbe"
        Me.BrojNarudzbe.ReadOnly = True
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
        'lblUkupniIznos
        '
        resources.ApplyResources(Me.lblUkupniIznos, "lblUkupniIznos")
        Me.lblUkupniIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUkupniIznos.Name = "lblUkupniIznos"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label1.Name = "Label1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label5.Name = "Label5"
        '
        'lblNarudzba
        '
        Me.lblNarudzba.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNarudzba, "lblNarudzba")
        Me.lblNarudzba.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNarudzba.Name = "lblNarudzba"
        '
        'lblUsername
        '
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblUsername, "lblUsername")
        Me.lblUsername.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblUsername.Name = "lblUsername"
        '
        'lblStol
        '
        Me.lblStol.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStol, "lblStol")
        Me.lblStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStol.Name = "lblStol"
        '
        'nudPrikazaniOdjel
        '
        resources.ApplyResources(Me.nudPrikazaniOdjel, "nudPrikazaniOdjel")
        Me.nudPrikazaniOdjel.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudPrikazaniOdjel.Name = "nudPrikazaniOdjel"
        '
        'lblVisakArtikala
        '
        Me.lblVisakArtikala.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblVisakArtikala, "lblVisakArtikala")
        Me.lblVisakArtikala.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblVisakArtikala.Name = "lblVisakArtikala"
        '
        'nudIDOperatera
        '
        resources.ApplyResources(Me.nudIDOperatera, "nudIDOperatera")
        Me.nudIDOperatera.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nudIDOperatera.Name = "nudIDOperatera"
        '
        'lblStolica
        '
        Me.lblStolica.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStolica, "lblStolica")
        Me.lblStolica.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStolica.Name = "lblStolica"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label6.Name = "Label6"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label4.Name = "Label4"
        '
        'lblIznosNarudzbe
        '
        Me.lblIznosNarudzbe.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblIznosNarudzbe, "lblIznosNarudzbe")
        Me.lblIznosNarudzbe.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznosNarudzbe.Name = "lblIznosNarudzbe"
        '
        'lblPolaPola
        '
        Me.lblPolaPola.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblPolaPola, "lblPolaPola")
        Me.lblPolaPola.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblPolaPola.Name = "lblPolaPola"
        '
        'lblZadnjaStavkaKasa
        '
        resources.ApplyResources(Me.lblZadnjaStavkaKasa, "lblZadnjaStavkaKasa")
        Me.lblZadnjaStavkaKasa.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblZadnjaStavkaKasa.Name = "lblZadnjaStavkaKasa"
        '
        'btnSlijedPlus
        '
        Me.btnSlijedPlus.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems23.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems23.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnSlijedPlus.ColorFillBlend = myBlendItems23
        Me.btnSlijedPlus.Corners.LowerRight = CType(17, Short)
        Me.btnSlijedPlus.Corners.UpperRight = CType(17, Short)
        Me.btnSlijedPlus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSlijedPlus.DesignerSelected = False
        Me.btnSlijedPlus.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnSlijedPlus.FocalPoints.CenterPtX = 0.884058!
        Me.btnSlijedPlus.FocalPoints.CenterPtY = 0.5172414!
        resources.ApplyResources(Me.btnSlijedPlus, "btnSlijedPlus")
        Me.btnSlijedPlus.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnSlijedPlus.ImageIndex = 0
        Me.btnSlijedPlus.Name = "btnSlijedPlus"
        '
        'btnSlijedMinus
        '
        Me.btnSlijedMinus.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems24.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems24.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnSlijedMinus.ColorFillBlend = myBlendItems24
        Me.btnSlijedMinus.Corners.LowerLeft = CType(17, Short)
        Me.btnSlijedMinus.Corners.UpperLeft = CType(17, Short)
        Me.btnSlijedMinus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSlijedMinus.DesignerSelected = False
        Me.btnSlijedMinus.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnSlijedMinus.FocalPoints.CenterPtX = 0.173913!
        Me.btnSlijedMinus.FocalPoints.CenterPtY = 0.5333334!
        resources.ApplyResources(Me.btnSlijedMinus, "btnSlijedMinus")
        Me.btnSlijedMinus.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnSlijedMinus.ImageIndex = 0
        Me.btnSlijedMinus.Name = "btnSlijedMinus"
        '
        'cbtnABC
        '
        Me.cbtnABC.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems25.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems25.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnABC.ColorFillBlend = myBlendItems25
        Me.cbtnABC.Corners.All = CType(10, Short)
        Me.cbtnABC.Corners.LowerLeft = CType(10, Short)
        Me.cbtnABC.Corners.LowerRight = CType(10, Short)
        Me.cbtnABC.Corners.UpperLeft = CType(10, Short)
        Me.cbtnABC.Corners.UpperRight = CType(10, Short)
        Me.cbtnABC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnABC.DesignerSelected = False
        Me.cbtnABC.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnABC.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.cbtnABC.FocalPoints.CenterPtX = 0.4375!
        Me.cbtnABC.FocalPoints.CenterPtY = 0.5471698!
        resources.ApplyResources(Me.cbtnABC, "cbtnABC")
        Me.cbtnABC.ForeColor = System.Drawing.Color.LightGray
        Me.cbtnABC.ImageIndex = 0
        Me.cbtnABC.Name = "cbtnABC"
        Me.cbtnABC.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnABC.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnKolicina
        '
        Me.cbtnKolicina.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems26.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems26.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnKolicina.ColorFillBlend = myBlendItems26
        Me.cbtnKolicina.Corners.All = CType(10, Short)
        Me.cbtnKolicina.Corners.LowerLeft = CType(10, Short)
        Me.cbtnKolicina.Corners.LowerRight = CType(10, Short)
        Me.cbtnKolicina.Corners.UpperLeft = CType(10, Short)
        Me.cbtnKolicina.Corners.UpperRight = CType(10, Short)
        Me.cbtnKolicina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnKolicina.DesignerSelected = False
        Me.cbtnKolicina.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnKolicina.FocalPoints.CenterPtX = 0.421875!
        Me.cbtnKolicina.FocalPoints.CenterPtY = 0.4716981!
        Me.cbtnKolicina.FocalPoints.FocusPtY = 0.01886792!
        resources.ApplyResources(Me.cbtnKolicina, "cbtnKolicina")
        Me.cbtnKolicina.ForeColor = System.Drawing.Color.LightGray
        Me.cbtnKolicina.ImageIndex = 0
        Me.cbtnKolicina.Name = "cbtnKolicina"
        Me.cbtnKolicina.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnKolicina.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnOK
        '
        Me.cbtnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems27.iColor = New System.Drawing.Color(2) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))}
        myBlendItems27.iPoint = New Single(2) {0.0!, 0.4814815!, 1.0!}
        Me.cbtnOK.ColorFillBlend = myBlendItems27
        Me.cbtnOK.Corners.LowerLeft = CType(6, Short)
        Me.cbtnOK.Corners.LowerRight = CType(35, Short)
        Me.cbtnOK.Corners.UpperLeft = CType(6, Short)
        Me.cbtnOK.Corners.UpperRight = CType(37, Short)
        Me.cbtnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOK.DesignerSelected = False
        Me.cbtnOK.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnOK.FocalPoints.CenterPtX = 0.9223301!
        Me.cbtnOK.FocalPoints.CenterPtY = 0.5147059!
        resources.ApplyResources(Me.cbtnOK, "cbtnOK")
        Me.cbtnOK.ForeColor = System.Drawing.Color.DarkGray
        Me.cbtnOK.ImageIndex = 0
        Me.cbtnOK.Name = "cbtnOK"
        '
        'numOdjelTag
        '
        resources.ApplyResources(Me.numOdjelTag, "numOdjelTag")
        Me.numOdjelTag.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numOdjelTag.Name = "numOdjelTag"
        '
        'btnLayer1
        '
        Me.btnLayer1.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems28.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems28.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnLayer1.ColorFillBlend = myBlendItems28
        Me.btnLayer1.Corners.All = CType(6, Short)
        Me.btnLayer1.Corners.LowerLeft = CType(6, Short)
        Me.btnLayer1.Corners.LowerRight = CType(6, Short)
        Me.btnLayer1.Corners.UpperLeft = CType(6, Short)
        Me.btnLayer1.Corners.UpperRight = CType(6, Short)
        Me.btnLayer1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLayer1.DesignerSelected = False
        Me.btnLayer1.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnLayer1.FocalPoints.CenterPtX = 0.4830509!
        Me.btnLayer1.FocalPoints.CenterPtY = 0.490566!
        Me.btnLayer1.FocalPoints.FocusPtX = 0.05932203!
        Me.btnLayer1.FocalPoints.FocusPtY = 0.4339623!
        resources.ApplyResources(Me.btnLayer1, "btnLayer1")
        Me.btnLayer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLayer1.ImageIndex = 0
        Me.btnLayer1.Name = "btnLayer1"
        Me.btnLayer1.TextShadowShow = False
        '
        'btnSlijed
        '
        Me.btnSlijed.BorderColor = System.Drawing.Color.Silver
        Me.btnSlijed.BorderShow = False
        myBlendItems29.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems29.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnSlijed.ColorFillBlend = myBlendItems29
        Me.btnSlijed.DesignerSelected = False
        Me.btnSlijed.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnSlijed.FocalPoints.CenterPtX = 0.4878049!
        Me.btnSlijed.FocalPoints.CenterPtY = 0.4857143!
        Me.btnSlijed.FocalPoints.FocusPtY = 1.0!
        resources.ApplyResources(Me.btnSlijed, "btnSlijed")
        Me.btnSlijed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSlijed.ImageIndex = 0
        Me.btnSlijed.Name = "btnSlijed"
        Me.btnSlijed.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnSlijed.TextShadow = System.Drawing.Color.White
        Me.btnSlijed.TextShadowShow = False
        '
        'btnLayer3
        '
        Me.btnLayer3.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems30.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems30.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnLayer3.ColorFillBlend = myBlendItems30
        Me.btnLayer3.Corners.All = CType(6, Short)
        Me.btnLayer3.Corners.LowerLeft = CType(6, Short)
        Me.btnLayer3.Corners.LowerRight = CType(6, Short)
        Me.btnLayer3.Corners.UpperLeft = CType(6, Short)
        Me.btnLayer3.Corners.UpperRight = CType(6, Short)
        Me.btnLayer3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLayer3.DesignerSelected = False
        Me.btnLayer3.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnLayer3.FocalPoints.CenterPtX = 0.4915254!
        Me.btnLayer3.FocalPoints.CenterPtY = 0.4716981!
        Me.btnLayer3.FocalPoints.FocusPtY = 0.3207547!
        resources.ApplyResources(Me.btnLayer3, "btnLayer3")
        Me.btnLayer3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLayer3.ImageIndex = 0
        Me.btnLayer3.Name = "btnLayer3"
        Me.btnLayer3.TextShadowShow = False
        '
        'btnLayer4
        '
        Me.btnLayer4.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems31.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems31.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnLayer4.ColorFillBlend = myBlendItems31
        Me.btnLayer4.Corners.All = CType(6, Short)
        Me.btnLayer4.Corners.LowerLeft = CType(6, Short)
        Me.btnLayer4.Corners.LowerRight = CType(6, Short)
        Me.btnLayer4.Corners.UpperLeft = CType(6, Short)
        Me.btnLayer4.Corners.UpperRight = CType(6, Short)
        Me.btnLayer4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLayer4.DesignerSelected = False
        Me.btnLayer4.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnLayer4.FocalPoints.CenterPtX = 0.4915254!
        Me.btnLayer4.FocalPoints.CenterPtY = 0.4716981!
        Me.btnLayer4.FocalPoints.FocusPtX = 0.1271186!
        Me.btnLayer4.FocalPoints.FocusPtY = 0.5471698!
        resources.ApplyResources(Me.btnLayer4, "btnLayer4")
        Me.btnLayer4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLayer4.ImageIndex = 0
        Me.btnLayer4.Name = "btnLayer4"
        Me.btnLayer4.TextShadowShow = False
        '
        'btnLayer2
        '
        Me.btnLayer2.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems32.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems32.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnLayer2.ColorFillBlend = myBlendItems32
        Me.btnLayer2.Corners.All = CType(6, Short)
        Me.btnLayer2.Corners.LowerLeft = CType(6, Short)
        Me.btnLayer2.Corners.LowerRight = CType(6, Short)
        Me.btnLayer2.Corners.UpperLeft = CType(6, Short)
        Me.btnLayer2.Corners.UpperRight = CType(6, Short)
        Me.btnLayer2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLayer2.DesignerSelected = False
        Me.btnLayer2.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnLayer2.FocalPoints.CenterPtX = 0.4915254!
        Me.btnLayer2.FocalPoints.CenterPtY = 0.4528302!
        Me.btnLayer2.FocalPoints.FocusPtX = 0.03389831!
        Me.btnLayer2.FocalPoints.FocusPtY = 0.3773585!
        resources.ApplyResources(Me.btnLayer2, "btnLayer2")
        Me.btnLayer2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLayer2.ImageIndex = 0
        Me.btnLayer2.Name = "btnLayer2"
        Me.btnLayer2.TextShadowShow = False
        '
        'cbtnPolPol
        '
        Me.cbtnPolPol.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems33.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems33.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnPolPol.ColorFillBlend = myBlendItems33
        Me.cbtnPolPol.Corners.All = CType(10, Short)
        Me.cbtnPolPol.Corners.LowerLeft = CType(10, Short)
        Me.cbtnPolPol.Corners.LowerRight = CType(10, Short)
        Me.cbtnPolPol.Corners.UpperLeft = CType(10, Short)
        Me.cbtnPolPol.Corners.UpperRight = CType(10, Short)
        Me.cbtnPolPol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnPolPol.DesignerSelected = False
        Me.cbtnPolPol.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnPolPol.Image = My.Resources.Resources.cut_32x32
        Me.cbtnPolPol.ImageIndex = 0
        Me.cbtnPolPol.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.cbtnPolPol, "cbtnPolPol")
        Me.cbtnPolPol.Name = "cbtnPolPol"
        Me.cbtnPolPol.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnPolPol.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnPredefPoruke
        '
        Me.cbtnPredefPoruke.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems34.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems34.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnPredefPoruke.ColorFillBlend = myBlendItems34
        Me.cbtnPredefPoruke.Corners.All = CType(10, Short)
        Me.cbtnPredefPoruke.Corners.LowerLeft = CType(10, Short)
        Me.cbtnPredefPoruke.Corners.LowerRight = CType(10, Short)
        Me.cbtnPredefPoruke.Corners.UpperLeft = CType(10, Short)
        Me.cbtnPredefPoruke.Corners.UpperRight = CType(10, Short)
        Me.cbtnPredefPoruke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnPredefPoruke.DesignerSelected = False
        Me.cbtnPredefPoruke.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnPredefPoruke.FocalPoints.CenterPtX = 0.484375!
        Me.cbtnPredefPoruke.FocalPoints.CenterPtY = 0.4716981!
        resources.ApplyResources(Me.cbtnPredefPoruke, "cbtnPredefPoruke")
        Me.cbtnPredefPoruke.Image = My.Resources.Resources.edit_script_32x32
        Me.cbtnPredefPoruke.ImageIndex = 0
        Me.cbtnPredefPoruke.ImageSize = New System.Drawing.Size(48, 48)
        Me.cbtnPredefPoruke.Name = "cbtnPredefPoruke"
        Me.cbtnPredefPoruke.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnPredefPoruke.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnSveOpcije
        '
        Me.cbtnSveOpcije.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems35.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems35.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnSveOpcije.ColorFillBlend = myBlendItems35
        Me.cbtnSveOpcije.Corners.All = CType(10, Short)
        Me.cbtnSveOpcije.Corners.LowerLeft = CType(10, Short)
        Me.cbtnSveOpcije.Corners.LowerRight = CType(10, Short)
        Me.cbtnSveOpcije.Corners.UpperLeft = CType(10, Short)
        Me.cbtnSveOpcije.Corners.UpperRight = CType(10, Short)
        Me.cbtnSveOpcije.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnSveOpcije.DesignerSelected = False
        Me.cbtnSveOpcije.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnSveOpcije.FocalPoints.CenterPtX = 0.421875!
        Me.cbtnSveOpcije.FocalPoints.CenterPtY = 0.3584906!
        Me.cbtnSveOpcije.Image = My.Resources.Resources.cubes
        Me.cbtnSveOpcije.ImageIndex = 0
        Me.cbtnSveOpcije.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.cbtnSveOpcije, "cbtnSveOpcije")
        Me.cbtnSveOpcije.Name = "cbtnSveOpcije"
        Me.cbtnSveOpcije.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnSveOpcije.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnOpcije
        '
        Me.cbtnOpcije.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems36.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems36.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnOpcije.ColorFillBlend = myBlendItems36
        Me.cbtnOpcije.Corners.All = CType(10, Short)
        Me.cbtnOpcije.Corners.LowerLeft = CType(10, Short)
        Me.cbtnOpcije.Corners.LowerRight = CType(10, Short)
        Me.cbtnOpcije.Corners.UpperLeft = CType(10, Short)
        Me.cbtnOpcije.Corners.UpperRight = CType(10, Short)
        Me.cbtnOpcije.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOpcije.DesignerSelected = False
        Me.cbtnOpcije.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnOpcije.FocalPoints.CenterPtX = 0.484375!
        Me.cbtnOpcije.FocalPoints.CenterPtY = 0.5283019!
        Me.cbtnOpcije.Image = My.Resources.Resources.cubes_blue
        Me.cbtnOpcije.ImageIndex = 0
        Me.cbtnOpcije.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.cbtnOpcije, "cbtnOpcije")
        Me.cbtnOpcije.Name = "cbtnOpcije"
        Me.cbtnOpcije.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnOpcije.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnFax
        '
        Me.cbtnFax.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems37.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems37.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnFax.ColorFillBlend = myBlendItems37
        Me.cbtnFax.Corners.All = CType(10, Short)
        Me.cbtnFax.Corners.LowerLeft = CType(10, Short)
        Me.cbtnFax.Corners.LowerRight = CType(10, Short)
        Me.cbtnFax.Corners.UpperLeft = CType(10, Short)
        Me.cbtnFax.Corners.UpperRight = CType(10, Short)
        Me.cbtnFax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnFax.DesignerSelected = False
        Me.cbtnFax.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnFax.FocalPoints.CenterPtY = 0.4339623!
        Me.cbtnFax.ImageIndex = 0
        resources.ApplyResources(Me.cbtnFax, "cbtnFax")
        Me.cbtnFax.Name = "cbtnFax"
        Me.cbtnFax.SideImage = My.Resources.Resources.edit_32x32
        Me.cbtnFax.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnFax.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'btnFavoriti
        '
        Me.btnFavoriti.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems38.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems38.iPoint = New Single(1) {0.0!, 1.0!}
        Me.btnFavoriti.ColorFillBlend = myBlendItems38
        Me.btnFavoriti.Corners.All = CType(20, Short)
        Me.btnFavoriti.Corners.LowerLeft = CType(20, Short)
        Me.btnFavoriti.Corners.LowerRight = CType(20, Short)
        Me.btnFavoriti.Corners.UpperLeft = CType(20, Short)
        Me.btnFavoriti.Corners.UpperRight = CType(20, Short)
        Me.btnFavoriti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFavoriti.DesignerSelected = False
        Me.btnFavoriti.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnFavoriti.FocalPoints.CenterPtX = 0.4970414!
        Me.btnFavoriti.FocalPoints.CenterPtY = 0.45!
        Me.btnFavoriti.FocalPoints.FocusPtY = 0.05!
        Me.btnFavoriti.ImageIndex = 0
        resources.ApplyResources(Me.btnFavoriti, "btnFavoriti")
        Me.btnFavoriti.Name = "btnFavoriti"
        Me.btnFavoriti.SideImage = My.Resources.Resources.srce48
        Me.btnFavoriti.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFavoriti.SideImageSize = New System.Drawing.Size(48, 45)
        '
        'pnlSlijed
        '
        Me.pnlSlijed.Controls.Add(Me.btnSlijedMinus)
        Me.pnlSlijed.Controls.Add(Me.btnSlijedPlus)
        Me.pnlSlijed.Controls.Add(Me.btnSlijed)
        resources.ApplyResources(Me.pnlSlijed, "pnlSlijed")
        Me.pnlSlijed.Name = "pnlSlijed"
        '
        'cbtnBrisiSve
        '
        Me.cbtnBrisiSve.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems39.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems39.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnBrisiSve.ColorFillBlend = myBlendItems39
        Me.cbtnBrisiSve.Corners.All = CType(10, Short)
        Me.cbtnBrisiSve.Corners.LowerLeft = CType(10, Short)
        Me.cbtnBrisiSve.Corners.LowerRight = CType(10, Short)
        Me.cbtnBrisiSve.Corners.UpperLeft = CType(10, Short)
        Me.cbtnBrisiSve.Corners.UpperRight = CType(10, Short)
        Me.cbtnBrisiSve.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnBrisiSve.DesignerSelected = False
        Me.cbtnBrisiSve.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnBrisiSve.FocalPoints.CenterPtX = 0.484375!
        Me.cbtnBrisiSve.FocalPoints.CenterPtY = 0.5283019!
        resources.ApplyResources(Me.cbtnBrisiSve, "cbtnBrisiSve")
        Me.cbtnBrisiSve.ImageIndex = 0
        Me.cbtnBrisiSve.ImageSize = New System.Drawing.Size(48, 48)
        Me.cbtnBrisiSve.Name = "cbtnBrisiSve"
        Me.cbtnBrisiSve.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnBrisiSve.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'cbtnMalaPorcija
        '
        Me.cbtnMalaPorcija.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems40.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        myBlendItems40.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnMalaPorcija.ColorFillBlend = myBlendItems40
        Me.cbtnMalaPorcija.Corners.All = CType(10, Short)
        Me.cbtnMalaPorcija.Corners.LowerLeft = CType(10, Short)
        Me.cbtnMalaPorcija.Corners.LowerRight = CType(10, Short)
        Me.cbtnMalaPorcija.Corners.UpperLeft = CType(10, Short)
        Me.cbtnMalaPorcija.Corners.UpperRight = CType(10, Short)
        Me.cbtnMalaPorcija.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnMalaPorcija.DesignerSelected = False
        Me.cbtnMalaPorcija.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnMalaPorcija.FocalPoints.CenterPtX = 0.484375!
        Me.cbtnMalaPorcija.FocalPoints.CenterPtY = 0.5283019!
        resources.ApplyResources(Me.cbtnMalaPorcija, "cbtnMalaPorcija")
        Me.cbtnMalaPorcija.ImageIndex = 0
        Me.cbtnMalaPorcija.ImageSize = New System.Drawing.Size(48, 48)
        Me.cbtnMalaPorcija.Name = "cbtnMalaPorcija"
        Me.cbtnMalaPorcija.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbtnMalaPorcija.SideImageSize = New System.Drawing.Size(32, 32)
        '
        'lblNazivStola
        '
        Me.lblNazivStola.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNazivStola, "lblNazivStola")
        Me.lblNazivStola.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNazivStola.Name = "lblNazivStola"
        '
        'cbtnBrisi
        '
        resources.ApplyResources(Me.cbtnBrisi, "cbtnBrisi")
        Me.cbtnBrisi.BorderColor = System.Drawing.Color.PaleGoldenrod
        myBlendItems41.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        myBlendItems41.iPoint = New Single(1) {0.0!, 1.0!}
        Me.cbtnBrisi.ColorFillBlend = myBlendItems41
        Me.cbtnBrisi.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.cbtnBrisi.Corners.All = CType(10, Short)
        Me.cbtnBrisi.Corners.LowerLeft = CType(10, Short)
        Me.cbtnBrisi.Corners.LowerRight = CType(10, Short)
        Me.cbtnBrisi.Corners.UpperLeft = CType(10, Short)
        Me.cbtnBrisi.Corners.UpperRight = CType(10, Short)
        Me.cbtnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnBrisi.DesignerSelected = False
        Me.cbtnBrisi.FillType = CButtonLib.CButton.eFillType.Linear
        Me.cbtnBrisi.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.cbtnBrisi.FocalPoints.CenterPtX = 0.4736842!
        Me.cbtnBrisi.FocalPoints.CenterPtY = 0.5245901!
        Me.cbtnBrisi.FocalPoints.FocusPtX = 0.3552631!
        Me.cbtnBrisi.FocalPoints.FocusPtY = 0.5245901!
        Me.cbtnBrisi.ImageIndex = 0
        Me.cbtnBrisi.Name = "cbtnBrisi"
        Me.cbtnBrisi.TabStop = False
        Me.cbtnBrisi.TextMargin = New System.Windows.Forms.Padding(0)
        Me.cbtnBrisi.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.cbtnBrisi.TextShadowShow = False
        Me.cbtnBrisi.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'frmMenu_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CausesValidation = False
        Me.ControlBox = False
        Me.Controls.Add(Me.cbtnBrisi)
        Me.Controls.Add(Me.lblNazivStola)
        Me.Controls.Add(Me.cbtnMalaPorcija)
        Me.Controls.Add(Me.cbtnBrisiSve)
        Me.Controls.Add(Me.lblUkupniIznos)
        Me.Controls.Add(Me.pnlSlijed)
        Me.Controls.Add(Me.btnLayer2)
        Me.Controls.Add(Me.btnLayer4)
        Me.Controls.Add(Me.btnLayer3)
        Me.Controls.Add(Me.btnLayer1)
        Me.Controls.Add(Me.numOdjelTag)
        Me.Controls.Add(Me.cbtnOK)
        Me.Controls.Add(Me.cbtnPolPol)
        Me.Controls.Add(Me.cbtnKolicina)
        Me.Controls.Add(Me.cbtnPredefPoruke)
        Me.Controls.Add(Me.cbtnSveOpcije)
        Me.Controls.Add(Me.cbtnOpcije)
        Me.Controls.Add(Me.cbtnABC)
        Me.Controls.Add(Me.cbtnFax)
        Me.Controls.Add(Me.btnFavoriti)
        Me.Controls.Add(Me.lblZadnjaStavkaKasa)
        Me.Controls.Add(Me.lblPolaPola)
        Me.Controls.Add(Me.lblIznosNarudzbe)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblStolica)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.nudIDOperatera)
        Me.Controls.Add(Me.lblVisakArtikala)
        Me.Controls.Add(Me.nudPrikazaniOdjel)
        Me.Controls.Add(Me.lblNarudzba)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.lblStol)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu_1024"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvNarudzba, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrikazaniOdjel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDOperatera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOdjelTag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSlijed.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
