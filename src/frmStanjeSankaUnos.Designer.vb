<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStanjeSankaUnos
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
        Me.components = New System.ComponentModel.Container()
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStanjeSankaUnos))
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.btnKraj = New CButtonLib.CButton()
        Me.btnZakljuci = New CButtonLib.CButton()
        Me.btnIspis = New CButtonLib.CButton()
        Me.lblOperater = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSank = New System.Windows.Forms.Label()
        Me.lblBrKase = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMT = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudOdjel = New System.Windows.Forms.NumericUpDown()
        Me.cbtnOdjel10 = New CButtonLib.CButton()
        Me.cbtnOdjel9 = New CButtonLib.CButton()
        Me.cbtnOdjel8 = New CButtonLib.CButton()
        Me.cbtnOdjel7 = New CButtonLib.CButton()
        Me.cbtnOdjel6 = New CButtonLib.CButton()
        Me.cbtnOdjel5 = New CButtonLib.CButton()
        Me.cbtnOdjel4 = New CButtonLib.CButton()
        Me.cbtnOdjel3 = New CButtonLib.CButton()
        Me.cbtnOdjel2 = New CButtonLib.CButton()
        Me.cbtnOdjelDown = New CButtonLib.CButton()
        Me.cbtnOdjelUp = New CButtonLib.CButton()
        Me.cbtnOdjel1 = New CButtonLib.CButton()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivJMJ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnDatum = New CButtonLib.CButton()
        Me.nudIDDok = New System.Windows.Forms.NumericUpDown()
        Me.lblNapomena = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnNapomena = New CButtonLib.CButton()
        Me.lblBroj = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnUcitajExcel = New CButtonLib.CButton()
        CType(Me.nudOdjel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDDok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnKraj.ColorFillBlend = cBlendItems1
        Me.btnKraj.Corners.LowerLeft = CType(30, Short)
        Me.btnKraj.Corners.LowerRight = CType(10, Short)
        Me.btnKraj.Corners.UpperLeft = CType(30, Short)
        Me.btnKraj.Corners.UpperRight = CType(10, Short)
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKraj.DesignerSelected = False
        Me.btnKraj.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnKraj.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnKraj.FocalPoints.CenterPtX = 0.3406594!
        Me.btnKraj.FocalPoints.CenterPtY = 0.4590164!
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKraj.Image = My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKraj.SideImageBehindText = False
        Me.btnKraj.TabStop = False
        Me.btnKraj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnKraj.TextShadowShow = False
        '
        'btnZakljuci
        '
        Me.btnZakljuci.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnZakljuci.ColorFillBlend = cBlendItems3
        Me.btnZakljuci.Corners.LowerLeft = CType(10, Short)
        Me.btnZakljuci.Corners.LowerRight = CType(30, Short)
        Me.btnZakljuci.Corners.UpperLeft = CType(10, Short)
        Me.btnZakljuci.Corners.UpperRight = CType(30, Short)
        Me.btnZakljuci.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZakljuci.DesignerSelected = False
        Me.btnZakljuci.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnZakljuci.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnZakljuci.FocalPoints.CenterPtX = 0.3076923!
        Me.btnZakljuci.FocalPoints.CenterPtY = 0.5081967!
        Me.btnZakljuci.FocalPoints.FocusPtX = 0.04395605!
        Me.btnZakljuci.FocalPoints.FocusPtY = 0.1147541!
        resources.ApplyResources(Me.btnZakljuci, "btnZakljuci")
        Me.btnZakljuci.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnZakljuci.Image = My.Resources.Resources.ok
        Me.btnZakljuci.ImageIndex = 0
        Me.btnZakljuci.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnZakljuci.Name = "btnZakljuci"
        Me.btnZakljuci.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnZakljuci.SideImageBehindText = False
        Me.btnZakljuci.TabStop = False
        Me.btnZakljuci.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnZakljuci.TextShadowShow = False
        '
        'btnIspis
        '
        Me.btnIspis.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnIspis.ColorFillBlend = cBlendItems4
        Me.btnIspis.Corners.All = CType(10, Short)
        Me.btnIspis.Corners.LowerLeft = CType(10, Short)
        Me.btnIspis.Corners.LowerRight = CType(10, Short)
        Me.btnIspis.Corners.UpperLeft = CType(10, Short)
        Me.btnIspis.Corners.UpperRight = CType(10, Short)
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.DesignerSelected = False
        Me.btnIspis.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnIspis.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnIspis.FocalPoints.CenterPtX = 0.5054945!
        Me.btnIspis.FocalPoints.CenterPtY = 0.5588235!
        Me.btnIspis.FocalPoints.FocusPtX = 0.04395605!
        Me.btnIspis.FocalPoints.FocusPtY = 0.1147541!
        resources.ApplyResources(Me.btnIspis, "btnIspis")
        Me.btnIspis.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnIspis.Image = My.Resources.Resources.impressora_32x32
        Me.btnIspis.ImageIndex = 0
        Me.btnIspis.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIspis.SideImageBehindText = False
        Me.btnIspis.TabStop = False
        Me.btnIspis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnIspis.TextShadowShow = False
        '
        'lblOperater
        '
        resources.ApplyResources(Me.lblOperater, "lblOperater")
        Me.lblOperater.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblOperater.Name = "lblOperater"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label6.Name = "Label6"
        '
        'lblSank
        '
        resources.ApplyResources(Me.lblSank, "lblSank")
        Me.lblSank.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblSank.Name = "lblSank"
        '
        'lblBrKase
        '
        resources.ApplyResources(Me.lblBrKase, "lblBrKase")
        Me.lblBrKase.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblBrKase.Name = "lblBrKase"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label1.Name = "Label1"
        '
        'lblMT
        '
        resources.ApplyResources(Me.lblMT, "lblMT")
        Me.lblMT.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblMT.Name = "lblMT"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label3.Name = "Label3"
        '
        'nudOdjel
        '
        resources.ApplyResources(Me.nudOdjel, "nudOdjel")
        Me.nudOdjel.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nudOdjel.Name = "nudOdjel"
        '
        'cbtnOdjel10
        '
        Me.cbtnOdjel10.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel10.BorderShow = False
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel10.ColorFillBlend = cBlendItems5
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
        'cbtnOdjel9
        '
        Me.cbtnOdjel9.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel9.BorderShow = False
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel9.ColorFillBlend = cBlendItems6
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
        'cbtnOdjel8
        '
        Me.cbtnOdjel8.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel8.BorderShow = False
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel8.ColorFillBlend = cBlendItems7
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
        'cbtnOdjel7
        '
        Me.cbtnOdjel7.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel7.BorderShow = False
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel7.ColorFillBlend = cBlendItems8
        Me.cbtnOdjel7.Corners.All = CType(15, Short)
        Me.cbtnOdjel7.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel7.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel7.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel7.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel7.DesignerSelected = False
        Me.cbtnOdjel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel7.ImageIndex = 0
        resources.ApplyResources(Me.cbtnOdjel7, "cbtnOdjel7")
        Me.cbtnOdjel7.Name = "cbtnOdjel7"
        Me.cbtnOdjel7.TextShadowShow = False
        '
        'cbtnOdjel6
        '
        Me.cbtnOdjel6.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel6.BorderShow = False
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel6.ColorFillBlend = cBlendItems9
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
        'cbtnOdjel5
        '
        Me.cbtnOdjel5.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel5.BorderShow = False
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel5.ColorFillBlend = cBlendItems2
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
        'cbtnOdjel4
        '
        Me.cbtnOdjel4.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel4.BorderShow = False
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel4.ColorFillBlend = cBlendItems10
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
        'cbtnOdjel3
        '
        Me.cbtnOdjel3.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel3.BorderShow = False
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel3.ColorFillBlend = cBlendItems11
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
        'cbtnOdjel2
        '
        resources.ApplyResources(Me.cbtnOdjel2, "cbtnOdjel2")
        Me.cbtnOdjel2.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel2.BorderShow = False
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel2.ColorFillBlend = cBlendItems12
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
        'cbtnOdjelDown
        '
        Me.cbtnOdjelDown.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbtnOdjelDown.BorderShow = False
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.cbtnOdjelDown.ColorFillBlend = cBlendItems13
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
        Me.cbtnOdjelDown.Shape = CButtonLib.CButton.eShape.Triangle
        '
        'cbtnOdjelUp
        '
        Me.cbtnOdjelUp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbtnOdjelUp.BorderShow = False
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.Navy}
        cBlendItems15.iPoint = New Single() {0.0!, 1.0!, 1.0!}
        Me.cbtnOdjelUp.ColorFillBlend = cBlendItems15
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
        Me.cbtnOdjelUp.Shape = CButtonLib.CButton.eShape.Round
        '
        'cbtnOdjel1
        '
        resources.ApplyResources(Me.cbtnOdjel1, "cbtnOdjel1")
        Me.cbtnOdjel1.BorderColor = System.Drawing.Color.Silver
        Me.cbtnOdjel1.BorderShow = False
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0.0!, 0.25!, 0.7901235!, 1.0!}
        Me.cbtnOdjel1.ColorFillBlend = cBlendItems14
        Me.cbtnOdjel1.Corners.All = CType(15, Short)
        Me.cbtnOdjel1.Corners.LowerLeft = CType(15, Short)
        Me.cbtnOdjel1.Corners.LowerRight = CType(15, Short)
        Me.cbtnOdjel1.Corners.UpperLeft = CType(15, Short)
        Me.cbtnOdjel1.Corners.UpperRight = CType(15, Short)
        Me.cbtnOdjel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnOdjel1.DesignerSelected = False
        Me.cbtnOdjel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbtnOdjel1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbtnOdjel1.ImageIndex = 0
        Me.cbtnOdjel1.Name = "cbtnOdjel1"
        Me.cbtnOdjel1.TextMargin = New System.Windows.Forms.Padding(0)
        Me.cbtnOdjel1.TextShadow = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbtnOdjel1.TextShadowShow = False
        Me.cbtnOdjel1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.AntiAlias
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgv, "dgv")
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.Naziv, Me.NazivJMJ, Me.Popis})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowTemplate.Height = 32
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.TabStop = False
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivJMJ
        '
        Me.NazivJMJ.DataPropertyName = "NazivJMJ"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NazivJMJ.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.NazivJMJ, "NazivJMJ")
        Me.NazivJMJ.Name = "NazivJMJ"
        Me.NazivJMJ.ReadOnly = True
        Me.NazivJMJ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Popis
        '
        Me.Popis.DataPropertyName = "Popis"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.Format = "N3"
        DataGridViewCellStyle5.NullValue = "-"
        Me.Popis.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Popis, "Popis")
        Me.Popis.Name = "Popis"
        Me.Popis.ReadOnly = True
        Me.Popis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems16
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnUP.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnUP.FocalPoints.CenterPtX = 0.4637681!
        Me.btnUP.FocalPoints.CenterPtY = 0.4814815!
        Me.btnUP.FocalPoints.FocusPtX = 0.04395605!
        Me.btnUP.FocalPoints.FocusPtY = 0.1147541!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnUP.Image = My.Resources.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUP.SideImageBehindText = False
        Me.btnUP.TabStop = False
        Me.btnUP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUP.TextShadowShow = False
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems17.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnDown.ColorFillBlend = cBlendItems17
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnDown.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnDown.FocalPoints.CenterPtX = 0.4637681!
        Me.btnDown.FocalPoints.CenterPtY = 0.4814815!
        Me.btnDown.FocalPoints.FocusPtX = 0.04395605!
        Me.btnDown.FocalPoints.FocusPtY = 0.1147541!
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDown.SideImageBehindText = False
        Me.btnDown.TabStop = False
        Me.btnDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDown.TextShadowShow = False
        '
        'btnDatum
        '
        Me.btnDatum.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems18.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems18.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnDatum.ColorFillBlend = cBlendItems18
        Me.btnDatum.Corners.All = CType(10, Short)
        Me.btnDatum.Corners.LowerLeft = CType(10, Short)
        Me.btnDatum.Corners.LowerRight = CType(10, Short)
        Me.btnDatum.Corners.UpperLeft = CType(10, Short)
        Me.btnDatum.Corners.UpperRight = CType(10, Short)
        Me.btnDatum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDatum.DesignerSelected = False
        Me.btnDatum.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnDatum.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnDatum.FocalPoints.CenterPtX = 0.03246753!
        Me.btnDatum.FocalPoints.CenterPtY = 0.4754098!
        Me.btnDatum.FocalPoints.FocusPtX = 0.09740259!
        Me.btnDatum.FocalPoints.FocusPtY = 0.1311475!
        resources.ApplyResources(Me.btnDatum, "btnDatum")
        Me.btnDatum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDatum.Image = My.Resources.Resources.Wincal
        Me.btnDatum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDatum.ImageIndex = 0
        Me.btnDatum.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDatum.Name = "btnDatum"
        Me.btnDatum.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDatum.TabStop = False
        Me.btnDatum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDatum.TextShadow = System.Drawing.Color.Maroon
        '
        'nudIDDok
        '
        resources.ApplyResources(Me.nudIDDok, "nudIDDok")
        Me.nudIDDok.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDDok.Name = "nudIDDok"
        '
        'lblNapomena
        '
        resources.ApplyResources(Me.lblNapomena, "lblNapomena")
        Me.lblNapomena.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNapomena.Name = "lblNapomena"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label5.Name = "Label5"
        '
        'btnNapomena
        '
        Me.btnNapomena.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems19.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems19.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnNapomena.ColorFillBlend = cBlendItems19
        Me.btnNapomena.Corners.All = CType(10, Short)
        Me.btnNapomena.Corners.LowerLeft = CType(10, Short)
        Me.btnNapomena.Corners.LowerRight = CType(10, Short)
        Me.btnNapomena.Corners.UpperLeft = CType(10, Short)
        Me.btnNapomena.Corners.UpperRight = CType(10, Short)
        Me.btnNapomena.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNapomena.DesignerSelected = False
        Me.btnNapomena.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnNapomena.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnNapomena.FocalPoints.CenterPtX = 0.0!
        Me.btnNapomena.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnNapomena, "btnNapomena")
        Me.btnNapomena.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNapomena.ImageIndex = 0
        Me.btnNapomena.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnNapomena.Name = "btnNapomena"
        Me.btnNapomena.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNapomena.SideImageBehindText = False
        Me.btnNapomena.TabStop = False
        Me.btnNapomena.TextShadowShow = False
        '
        'lblBroj
        '
        resources.ApplyResources(Me.lblBroj, "lblBroj")
        Me.lblBroj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblBroj.Name = "lblBroj"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label7.Name = "Label7"
        '
        'btnUcitajExcel
        '
        Me.btnUcitajExcel.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems20.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems20.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnUcitajExcel.ColorFillBlend = cBlendItems20
        Me.btnUcitajExcel.Corners.All = CType(10, Short)
        Me.btnUcitajExcel.Corners.LowerLeft = CType(10, Short)
        Me.btnUcitajExcel.Corners.LowerRight = CType(10, Short)
        Me.btnUcitajExcel.Corners.UpperLeft = CType(10, Short)
        Me.btnUcitajExcel.Corners.UpperRight = CType(10, Short)
        Me.btnUcitajExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUcitajExcel.DesignerSelected = False
        Me.btnUcitajExcel.FillType = CButtonLib.CButton.eFillType.Linear
        Me.btnUcitajExcel.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnUcitajExcel.FocalPoints.CenterPtX = 0.0!
        Me.btnUcitajExcel.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnUcitajExcel, "btnUcitajExcel")
        Me.btnUcitajExcel.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnUcitajExcel.Image = My.Resources.Resources.excel_xls_icon
        Me.btnUcitajExcel.ImageIndex = 0
        Me.btnUcitajExcel.ImageSize = New System.Drawing.Size(60, 60)
        Me.btnUcitajExcel.Name = "btnUcitajExcel"
        Me.btnUcitajExcel.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUcitajExcel.SideImageBehindText = False
        Me.btnUcitajExcel.TabStop = False
        Me.btnUcitajExcel.TextShadowShow = False
        '
        'frmStanjeSankaUnos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnUcitajExcel)
        Me.Controls.Add(Me.lblBroj)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnNapomena)
        Me.Controls.Add(Me.lblNapomena)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudIDDok)
        Me.Controls.Add(Me.btnDatum)
        Me.Controls.Add(Me.lblOperater)
        Me.Controls.Add(Me.nudOdjel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.lblSank)
        Me.Controls.Add(Me.cbtnOdjel10)
        Me.Controls.Add(Me.btnIspis)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.lblBrKase)
        Me.Controls.Add(Me.cbtnOdjel9)
        Me.Controls.Add(Me.btnZakljuci)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbtnOdjel8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbtnOdjel7)
        Me.Controls.Add(Me.lblMT)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbtnOdjel6)
        Me.Controls.Add(Me.cbtnOdjelUp)
        Me.Controls.Add(Me.cbtnOdjel5)
        Me.Controls.Add(Me.cbtnOdjel1)
        Me.Controls.Add(Me.cbtnOdjel4)
        Me.Controls.Add(Me.cbtnOdjelDown)
        Me.Controls.Add(Me.cbtnOdjel3)
        Me.Controls.Add(Me.cbtnOdjel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStanjeSankaUnos"
        CType(Me.nudOdjel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDDok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnZakljuci As CButtonLib.CButton
    Friend WithEvents btnIspis As CButtonLib.CButton
    Friend WithEvents lblSank As System.Windows.Forms.Label
    Friend WithEvents lblBrKase As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMT As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbtnOdjel10 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel9 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel8 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel7 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel6 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel5 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel4 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel3 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel2 As CButtonLib.CButton
    Friend WithEvents cbtnOdjelDown As CButtonLib.CButton
    Friend WithEvents cbtnOdjelUp As CButtonLib.CButton
    Friend WithEvents cbtnOdjel1 As CButtonLib.CButton
    Friend WithEvents lblOperater As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents nudOdjel As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDatum As CButtonLib.CButton
    Friend WithEvents nudIDDok As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNapomena As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnNapomena As CButtonLib.CButton
    Friend WithEvents lblBroj As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivJMJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnUcitajExcel As CButtonLib.CButton

End Class
