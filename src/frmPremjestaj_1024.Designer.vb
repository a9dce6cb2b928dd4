<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPremjestaj_1024
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPremjestaj_1024))
        Dim BlendColors1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim BlendColors12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim BlendColors13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblDostava = New System.Windows.Forms.Label()
        Me.btnDown1 = New CButtonLib.CButton()
        Me.btnUP1 = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.lblIznosStariStol = New System.Windows.Forms.Label()
        Me.lblIznosNoviStol = New System.Windows.Forms.Label()
        Me.lblNazivNoviStol = New System.Windows.Forms.Label()
        Me.lblNazivStariStol = New System.Windows.Forms.Label()
        Me.btnKolicinaDodaj = New CButtonLib.CButton()
        Me.btnNarudzbaDodaj = New CButtonLib.CButton()
        Me.btnNarudzbaVrati = New CButtonLib.CButton()
        Me.btnSveVrati = New CButtonLib.CButton()
        Me.btnArtiklDodaj = New CButtonLib.CButton()
        Me.btnSveDodaj = New CButtonLib.CButton()
        Me.btnArtiklVrati = New CButtonLib.CButton()
        Me.lblNoviStol = New System.Windows.Forms.Label()
        Me.lblStariStol = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvNaNovomStolu = New System.Windows.Forms.DataGridView()
        Me.N1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RB1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BioNaStolu1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvNaStolu = New System.Windows.Forms.DataGridView()
        Me.N = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BioNaStolu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnOK = New CButtonLib.CButton()
        Me.btnNazad = New CButtonLib.CButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlGostSpavaKodDrugoga = New System.Windows.Forms.Panel()
        Me.txtPartner = New System.Windows.Forms.TextBox()
        Me.lblPartner = New System.Windows.Forms.Label()
        Me.nudIDPartnera = New System.Windows.Forms.NumericUpDown()
        Me.txtGost = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudIDGosta = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvNaNovomStolu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvNaStolu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlGostSpavaKodDrugoga.SuspendLayout()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDGosta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.lblDostava)
        Me.GroupBox3.Controls.Add(Me.btnDown1)
        Me.GroupBox3.Controls.Add(Me.btnUP1)
        Me.GroupBox3.Controls.Add(Me.btnDown)
        Me.GroupBox3.Controls.Add(Me.btnUP)
        Me.GroupBox3.Controls.Add(Me.lblIznosStariStol)
        Me.GroupBox3.Controls.Add(Me.lblIznosNoviStol)
        Me.GroupBox3.Controls.Add(Me.lblNazivNoviStol)
        Me.GroupBox3.Controls.Add(Me.lblNazivStariStol)
        Me.GroupBox3.Controls.Add(Me.btnKolicinaDodaj)
        Me.GroupBox3.Controls.Add(Me.btnNarudzbaDodaj)
        Me.GroupBox3.Controls.Add(Me.btnNarudzbaVrati)
        Me.GroupBox3.Controls.Add(Me.btnSveVrati)
        Me.GroupBox3.Controls.Add(Me.btnArtiklDodaj)
        Me.GroupBox3.Controls.Add(Me.btnSveDodaj)
        Me.GroupBox3.Controls.Add(Me.btnArtiklVrati)
        Me.GroupBox3.Controls.Add(Me.lblNoviStol)
        Me.GroupBox3.Controls.Add(Me.lblStariStol)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.dgvNaNovomStolu)
        Me.GroupBox3.Controls.Add(Me.dgvNaStolu)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lblDostava
        '
        resources.ApplyResources(Me.lblDostava, "lblDostava")
        Me.lblDostava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDostava.Name = "lblDostava"
        '
        'btnDown1
        '
        Me.btnDown1.BorderColor = System.Drawing.Color.PaleGoldenrod
        BlendColors1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown1.ColorFillBlend = BlendColors1
        Me.btnDown1.Corners.All = CType(10, Short)
        Me.btnDown1.Corners.LowerLeft = CType(10, Short)
        Me.btnDown1.Corners.LowerRight = CType(10, Short)
        Me.btnDown1.Corners.UpperLeft = CType(10, Short)
        Me.btnDown1.Corners.UpperRight = CType(10, Short)
        Me.btnDown1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown1.DesignerSelected = False
        Me.btnDown1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown1.FocalPoints.CenterPtX = 0.4705882!
        Me.btnDown1.FocalPoints.CenterPtY = 0.4927536!
        resources.ApplyResources(Me.btnDown1, "btnDown1")
        Me.btnDown1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown1.Image = My.Resources.downarrow1
        Me.btnDown1.ImageIndex = 0
        Me.btnDown1.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnDown1.Name = "btnDown1"
        Me.btnDown1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP1
        '
        Me.btnUP1.BorderColor = System.Drawing.Color.PaleGoldenrod
        BlendColors2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP1.ColorFillBlend = BlendColors2
        Me.btnUP1.Corners.All = CType(10, Short)
        Me.btnUP1.Corners.LowerLeft = CType(10, Short)
        Me.btnUP1.Corners.LowerRight = CType(10, Short)
        Me.btnUP1.Corners.UpperLeft = CType(10, Short)
        Me.btnUP1.Corners.UpperRight = CType(10, Short)
        Me.btnUP1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP1.DesignerSelected = False
        Me.btnUP1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP1.FocalPoints.CenterPtX = 0.4705882!
        Me.btnUP1.FocalPoints.CenterPtY = 0.5072464!
        Me.btnUP1.FocalPoints.FocusPtX = 0.1176471!
        resources.ApplyResources(Me.btnUP1, "btnUP1")
        Me.btnUP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP1.Image = My.Resources.downarrow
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
        BlendColors3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = BlendColors3
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown.FocalPoints.CenterPtX = 0.4705882!
        Me.btnDown.FocalPoints.CenterPtY = 0.4927536!
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = My.Resources.downarrow1
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        BlendColors4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = BlendColors4
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP.FocalPoints.CenterPtX = 0.4705882!
        Me.btnUP.FocalPoints.CenterPtY = 0.5072464!
        Me.btnUP.FocalPoints.FocusPtX = 0.1176471!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = My.Resources.downarrow
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUP.SideImageBehindText = False
        Me.btnUP.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'lblIznosStariStol
        '
        resources.ApplyResources(Me.lblIznosStariStol, "lblIznosStariStol")
        Me.lblIznosStariStol.BackColor = System.Drawing.Color.Transparent
        Me.lblIznosStariStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznosStariStol.Name = "lblIznosStariStol"
        '
        'lblIznosNoviStol
        '
        resources.ApplyResources(Me.lblIznosNoviStol, "lblIznosNoviStol")
        Me.lblIznosNoviStol.BackColor = System.Drawing.Color.Transparent
        Me.lblIznosNoviStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznosNoviStol.Name = "lblIznosNoviStol"
        '
        'lblNazivNoviStol
        '
        resources.ApplyResources(Me.lblNazivNoviStol, "lblNazivNoviStol")
        Me.lblNazivNoviStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNazivNoviStol.Name = "lblNazivNoviStol"
        '
        'lblNazivStariStol
        '
        resources.ApplyResources(Me.lblNazivStariStol, "lblNazivStariStol")
        Me.lblNazivStariStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNazivStariStol.Name = "lblNazivStariStol"
        '
        'btnKolicinaDodaj
        '
        Me.btnKolicinaDodaj.BorderColor = System.Drawing.Color.Silver
        BlendColors5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors5.iPoint = New Single() {0.0!, 0.4565217!, 1.0!}
        Me.btnKolicinaDodaj.ColorFillBlend = BlendColors5
        Me.btnKolicinaDodaj.Corners.LowerRight = CType(28, Short)
        Me.btnKolicinaDodaj.Corners.UpperRight = CType(28, Short)
        Me.btnKolicinaDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKolicinaDodaj.DesignerSelected = False
        Me.btnKolicinaDodaj.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnKolicinaDodaj.FocalPoints.CenterPtX = 0.4057971!
        resources.ApplyResources(Me.btnKolicinaDodaj, "btnKolicinaDodaj")
        Me.btnKolicinaDodaj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKolicinaDodaj.ImageIndex = 0
        Me.btnKolicinaDodaj.Name = "btnKolicinaDodaj"
        Me.btnKolicinaDodaj.Shape = CButtonLib.CButton.eShape.Parallelogram
        Me.btnKolicinaDodaj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKolicinaDodaj.TextShadowShow = False
        '
        'btnNarudzbaDodaj
        '
        Me.btnNarudzbaDodaj.BorderColor = System.Drawing.Color.Silver
        BlendColors6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors6.iPoint = New Single() {0.0!, 0.484472!, 1.0!}
        Me.btnNarudzbaDodaj.ColorFillBlend = BlendColors6
        Me.btnNarudzbaDodaj.Corners.All = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.LowerLeft = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.LowerRight = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.UpperLeft = CType(10, Short)
        Me.btnNarudzbaDodaj.Corners.UpperRight = CType(10, Short)
        Me.btnNarudzbaDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNarudzbaDodaj.DesignerSelected = False
        Me.btnNarudzbaDodaj.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNarudzbaDodaj.FocalPoints.CenterPtX = 0.6231884!
        Me.btnNarudzbaDodaj.FocalPoints.CenterPtY = 0.4303797!
        resources.ApplyResources(Me.btnNarudzbaDodaj, "btnNarudzbaDodaj")
        Me.btnNarudzbaDodaj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNarudzbaDodaj.ImageIndex = 0
        Me.btnNarudzbaDodaj.Name = "btnNarudzbaDodaj"
        Me.btnNarudzbaDodaj.Shape = CButtonLib.CButton.eShape.Parallelogram
        Me.btnNarudzbaDodaj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNarudzbaDodaj.TextShadowShow = False
        '
        'btnNarudzbaVrati
        '
        Me.btnNarudzbaVrati.BorderColor = System.Drawing.Color.Silver
        BlendColors7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors7.iPoint = New Single() {0.0!, 0.4596273!, 1.0!}
        Me.btnNarudzbaVrati.ColorFillBlend = BlendColors7
        Me.btnNarudzbaVrati.Corners.All = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.LowerLeft = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.LowerRight = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.UpperLeft = CType(10, Short)
        Me.btnNarudzbaVrati.Corners.UpperRight = CType(10, Short)
        Me.btnNarudzbaVrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNarudzbaVrati.DesignerSelected = False
        Me.btnNarudzbaVrati.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNarudzbaVrati.FocalPoints.CenterPtX = 0.3768116!
        Me.btnNarudzbaVrati.FocalPoints.CenterPtY = 0.4936709!
        Me.btnNarudzbaVrati.FocalPoints.FocusPtY = 0.07142857!
        resources.ApplyResources(Me.btnNarudzbaVrati, "btnNarudzbaVrati")
        Me.btnNarudzbaVrati.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNarudzbaVrati.ImageIndex = 0
        Me.btnNarudzbaVrati.Name = "btnNarudzbaVrati"
        Me.btnNarudzbaVrati.Shape = CButtonLib.CButton.eShape.Trapezoid
        Me.btnNarudzbaVrati.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNarudzbaVrati.TextShadowShow = False
        '
        'btnSveVrati
        '
        Me.btnSveVrati.BorderColor = System.Drawing.Color.Silver
        BlendColors8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors8.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSveVrati.ColorFillBlend = BlendColors8
        Me.btnSveVrati.Corners.LowerLeft = CType(32, Short)
        Me.btnSveVrati.Corners.UpperLeft = CType(32, Short)
        Me.btnSveVrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSveVrati.DesignerSelected = False
        Me.btnSveVrati.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnSveVrati.Image = My.Resources.MMX_ARROW_LEFT
        Me.btnSveVrati.ImageIndex = 0
        Me.btnSveVrati.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.btnSveVrati, "btnSveVrati")
        Me.btnSveVrati.Name = "btnSveVrati"
        '
        'btnArtiklDodaj
        '
        Me.btnArtiklDodaj.BorderColor = System.Drawing.Color.Silver
        BlendColors9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors9.iPoint = New Single() {0.0!, 0.4720497!, 1.0!}
        Me.btnArtiklDodaj.ColorFillBlend = BlendColors9
        Me.btnArtiklDodaj.Corners.All = CType(10, Short)
        Me.btnArtiklDodaj.Corners.LowerLeft = CType(10, Short)
        Me.btnArtiklDodaj.Corners.LowerRight = CType(10, Short)
        Me.btnArtiklDodaj.Corners.UpperLeft = CType(10, Short)
        Me.btnArtiklDodaj.Corners.UpperRight = CType(10, Short)
        Me.btnArtiklDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtiklDodaj.DesignerSelected = False
        Me.btnArtiklDodaj.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnArtiklDodaj.FocalPoints.CenterPtX = 0.5072464!
        Me.btnArtiklDodaj.FocalPoints.CenterPtY = 0.5357143!
        Me.btnArtiklDodaj.ImageIndex = 0
        resources.ApplyResources(Me.btnArtiklDodaj, "btnArtiklDodaj")
        Me.btnArtiklDodaj.Name = "btnArtiklDodaj"
        Me.btnArtiklDodaj.Shape = CButtonLib.CButton.eShape.Parallelogram
        '
        'btnSveDodaj
        '
        Me.btnSveDodaj.BorderColor = System.Drawing.Color.Silver
        BlendColors10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors10.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSveDodaj.ColorFillBlend = BlendColors10
        Me.btnSveDodaj.Corners.LowerRight = CType(32, Short)
        Me.btnSveDodaj.Corners.UpperRight = CType(32, Short)
        Me.btnSveDodaj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSveDodaj.DesignerSelected = False
        Me.btnSveDodaj.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnSveDodaj.Image = My.Resources.MMX_ARROW_RIGHT
        Me.btnSveDodaj.ImageIndex = 0
        Me.btnSveDodaj.ImageSize = New System.Drawing.Size(48, 48)
        resources.ApplyResources(Me.btnSveDodaj, "btnSveDodaj")
        Me.btnSveDodaj.Name = "btnSveDodaj"
        '
        'btnArtiklVrati
        '
        Me.btnArtiklVrati.BorderColor = System.Drawing.Color.Silver
        BlendColors11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors11.iPoint = New Single() {0.0!, 0.4627329!, 1.0!}
        Me.btnArtiklVrati.ColorFillBlend = BlendColors11
        Me.btnArtiklVrati.Corners.All = CType(10, Short)
        Me.btnArtiklVrati.Corners.LowerLeft = CType(10, Short)
        Me.btnArtiklVrati.Corners.LowerRight = CType(10, Short)
        Me.btnArtiklVrati.Corners.UpperLeft = CType(10, Short)
        Me.btnArtiklVrati.Corners.UpperRight = CType(10, Short)
        Me.btnArtiklVrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtiklVrati.DesignerSelected = False
        Me.btnArtiklVrati.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnArtiklVrati.FocalPoints.CenterPtX = 0.5652174!
        Me.btnArtiklVrati.FocalPoints.CenterPtY = 0.5316456!
        Me.btnArtiklVrati.FocalPoints.FocusPtX = 0.08695652!
        Me.btnArtiklVrati.FocalPoints.FocusPtY = 0.2531646!
        Me.btnArtiklVrati.ImageIndex = 0
        resources.ApplyResources(Me.btnArtiklVrati, "btnArtiklVrati")
        Me.btnArtiklVrati.Name = "btnArtiklVrati"
        Me.btnArtiklVrati.Shape = CButtonLib.CButton.eShape.Trapezoid
        '
        'lblNoviStol
        '
        resources.ApplyResources(Me.lblNoviStol, "lblNoviStol")
        Me.lblNoviStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNoviStol.Name = "lblNoviStol"
        '
        'lblStariStol
        '
        resources.ApplyResources(Me.lblStariStol, "lblStariStol")
        Me.lblStariStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblStariStol.Name = "lblStariStol"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'dgvNaNovomStolu
        '
        Me.dgvNaNovomStolu.AllowUserToAddRows = False
        Me.dgvNaNovomStolu.AllowUserToDeleteRows = False
        Me.dgvNaNovomStolu.AllowUserToResizeColumns = False
        Me.dgvNaNovomStolu.AllowUserToResizeRows = False
        Me.dgvNaNovomStolu.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvNaNovomStolu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvNaNovomStolu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNaNovomStolu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvNaNovomStolu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvNaNovomStolu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.N1, Me.RB1, Me.IDArtikla1, Me.Naziv1, Me.Kolicina1, Me.Cijena1, Me.BioNaStolu1, Me.ID1})
        Me.dgvNaNovomStolu.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNaNovomStolu.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvNaNovomStolu.EnableHeadersVisualStyles = False
        Me.dgvNaNovomStolu.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.dgvNaNovomStolu, "dgvNaNovomStolu")
        Me.dgvNaNovomStolu.MultiSelect = False
        Me.dgvNaNovomStolu.Name = "dgvNaNovomStolu"
        Me.dgvNaNovomStolu.ReadOnly = True
        Me.dgvNaNovomStolu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNaNovomStolu.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvNaNovomStolu.RowHeadersVisible = False
        Me.dgvNaNovomStolu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvNaNovomStolu.RowTemplate.Height = 25
        Me.dgvNaNovomStolu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'N1
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.N1.DefaultCellStyle = DataGridViewCellStyle11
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
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Naziv1.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.Naziv1, "Naziv1")
        Me.Naziv1.Name = "Naziv1"
        Me.Naziv1.ReadOnly = True
        '
        'Kolicina1
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Kolicina1.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.Kolicina1, "Kolicina1")
        Me.Kolicina1.Name = "Kolicina1"
        Me.Kolicina1.ReadOnly = True
        '
        'Cijena1
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Cijena1.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.Cijena1, "Cijena1")
        Me.Cijena1.Name = "Cijena1"
        Me.Cijena1.ReadOnly = True
        '
        'BioNaStolu1
        '
        resources.ApplyResources(Me.BioNaStolu1, "BioNaStolu1")
        Me.BioNaStolu1.Name = "BioNaStolu1"
        Me.BioNaStolu1.ReadOnly = True
        '
        'ID1
        '
        resources.ApplyResources(Me.ID1, "ID1")
        Me.ID1.Name = "ID1"
        Me.ID1.ReadOnly = True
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNaStolu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvNaStolu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvNaStolu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.N, Me.RB, Me.IDArtikla, Me.Naziv, Me.Kolicina, Me.Cijena, Me.BioNaStolu, Me.ID})
        Me.dgvNaStolu.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNaStolu.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvNaStolu.EnableHeadersVisualStyles = False
        Me.dgvNaStolu.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.dgvNaStolu, "dgvNaStolu")
        Me.dgvNaStolu.MultiSelect = False
        Me.dgvNaStolu.Name = "dgvNaStolu"
        Me.dgvNaStolu.ReadOnly = True
        Me.dgvNaStolu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNaStolu.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvNaStolu.RowHeadersVisible = False
        Me.dgvNaStolu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvNaStolu.RowTemplate.Height = 25
        Me.dgvNaStolu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'N
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.N.DefaultCellStyle = DataGridViewCellStyle17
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
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Kolicina
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        '
        'Cijena
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Cijena.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Cijena, "Cijena")
        Me.Cijena.Name = "Cijena"
        Me.Cijena.ReadOnly = True
        '
        'BioNaStolu
        '
        resources.ApplyResources(Me.BioNaStolu, "BioNaStolu")
        Me.BioNaStolu.Name = "BioNaStolu"
        Me.BioNaStolu.ReadOnly = True
        '
        'ID
        '
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.Silver
        BlendColors12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors12.iPoint = New Single() {0.0!, 0.5465838!, 1.0!}
        Me.btnOK.ColorFillBlend = BlendColors12
        Me.btnOK.Corners.LowerLeft = CType(10, Short)
        Me.btnOK.Corners.LowerRight = CType(30, Short)
        Me.btnOK.Corners.UpperLeft = CType(10, Short)
        Me.btnOK.Corners.UpperRight = CType(30, Short)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = False
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOK.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnOK.FocalPoints.CenterPtX = 0.8571429!
        Me.btnOK.FocalPoints.CenterPtY = 0.4918033!
        Me.btnOK.Image = My.Resources.ARW03RT
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        '
        'btnNazad
        '
        Me.btnNazad.BorderColor = System.Drawing.Color.PaleGoldenrod
        BlendColors13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        BlendColors13.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnNazad.ColorFillBlend = BlendColors13
        Me.btnNazad.Corners.LowerLeft = CType(30, Short)
        Me.btnNazad.Corners.LowerRight = CType(10, Short)
        Me.btnNazad.Corners.UpperLeft = CType(30, Short)
        Me.btnNazad.Corners.UpperRight = CType(10, Short)
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.DesignerSelected = False
        Me.btnNazad.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNazad.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnNazad.FocalPoints.CenterPtX = 0.1160714!
        Me.btnNazad.FocalPoints.CenterPtY = 0.4754098!
        resources.ApplyResources(Me.btnNazad, "btnNazad")
        Me.btnNazad.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNazad.Image = My.Resources.ARW03LT
        Me.btnNazad.ImageIndex = 0
        Me.btnNazad.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Controls.Add(Me.pnlGostSpavaKodDrugoga)
        Me.GroupBox1.Controls.Add(Me.btnNazad)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'pnlGostSpavaKodDrugoga
        '
        Me.pnlGostSpavaKodDrugoga.Controls.Add(Me.txtPartner)
        Me.pnlGostSpavaKodDrugoga.Controls.Add(Me.lblPartner)
        Me.pnlGostSpavaKodDrugoga.Controls.Add(Me.nudIDPartnera)
        Me.pnlGostSpavaKodDrugoga.Controls.Add(Me.txtGost)
        Me.pnlGostSpavaKodDrugoga.Controls.Add(Me.Label3)
        Me.pnlGostSpavaKodDrugoga.Controls.Add(Me.nudIDGosta)
        resources.ApplyResources(Me.pnlGostSpavaKodDrugoga, "pnlGostSpavaKodDrugoga")
        Me.pnlGostSpavaKodDrugoga.Name = "pnlGostSpavaKodDrugoga"
        '
        'txtPartner
        '
        Me.txtPartner.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtPartner, "txtPartner")
        Me.txtPartner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPartner.Name = "txtPartner"
        Me.txtPartner.ReadOnly = True
        '
        'lblPartner
        '
        resources.ApplyResources(Me.lblPartner, "lblPartner")
        Me.lblPartner.BackColor = System.Drawing.Color.Transparent
        Me.lblPartner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPartner.Name = "lblPartner"
        '
        'nudIDPartnera
        '
        resources.ApplyResources(Me.nudIDPartnera, "nudIDPartnera")
        Me.nudIDPartnera.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDPartnera.Name = "nudIDPartnera"
        '
        'txtGost
        '
        Me.txtGost.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtGost, "txtGost")
        Me.txtGost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtGost.Name = "txtGost"
        Me.txtGost.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'nudIDGosta
        '
        resources.ApplyResources(Me.nudIDGosta, "nudIDGosta")
        Me.nudIDGosta.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDGosta.Name = "nudIDGosta"
        '
        'frmPremjestaj_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmPremjestaj_1024"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvNaNovomStolu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvNaStolu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlGostSpavaKodDrugoga.ResumeLayout(False)
        Me.pnlGostSpavaKodDrugoga.PerformLayout()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDGosta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvNaNovomStolu As System.Windows.Forms.DataGridView
    Friend WithEvents dgvNaStolu As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNoviStol As System.Windows.Forms.Label
    Friend WithEvents lblStariStol As System.Windows.Forms.Label
    Friend WithEvents pnlGostSpavaKodDrugoga As System.Windows.Forms.Panel
    Friend WithEvents txtGost As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudIDGosta As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPartner As System.Windows.Forms.TextBox
    Friend WithEvents lblPartner As System.Windows.Forms.Label
    Friend WithEvents nudIDPartnera As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSveVrati As CButtonLib.CButton
    Friend WithEvents btnArtiklDodaj As CButtonLib.CButton
    Friend WithEvents btnSveDodaj As CButtonLib.CButton
    Friend WithEvents btnArtiklVrati As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents btnNazad As CButtonLib.CButton
    Friend WithEvents btnKolicinaDodaj As CButtonLib.CButton
    Friend WithEvents btnNarudzbaDodaj As CButtonLib.CButton
    Friend WithEvents btnNarudzbaVrati As CButtonLib.CButton
    Friend WithEvents lblNazivNoviStol As System.Windows.Forms.Label
    Friend WithEvents lblNazivStariStol As System.Windows.Forms.Label
    Friend WithEvents lblIznosStariStol As System.Windows.Forms.Label
    Friend WithEvents lblIznosNoviStol As System.Windows.Forms.Label
    Friend WithEvents btnDown1 As CButtonLib.CButton
    Friend WithEvents btnUP1 As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents N1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RB1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BioNaStolu1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ID1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents N As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BioNaStolu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblDostava As System.Windows.Forms.Label
End Class
