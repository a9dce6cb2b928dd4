<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoyalityBodovi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoyalityBodovi))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblLoyalityKartica = New System.Windows.Forms.Label()
        Me.btnOK = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btn0 = New CButtonLib.CButton()
        Me.btn9 = New CButtonLib.CButton()
        Me.btn8 = New CButtonLib.CButton()
        Me.btn7 = New CButtonLib.CButton()
        Me.btn6 = New CButtonLib.CButton()
        Me.btn5 = New CButtonLib.CButton()
        Me.btn4 = New CButtonLib.CButton()
        Me.btn3 = New CButtonLib.CButton()
        Me.btn2 = New CButtonLib.CButton()
        Me.btn1 = New CButtonLib.CButton()
        Me.lblNaziv = New System.Windows.Forms.Label()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.lblLoyalityNapomena = New System.Windows.Forms.Label()
        Me.nudMaksZaIskoristiti = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudMaksZaIskoristiti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblLoyalityKartica)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblLoyalityKartica
        '
        resources.ApplyResources(Me.lblLoyalityKartica, "lblLoyalityKartica")
        Me.lblLoyalityKartica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLoyalityKartica.Name = "lblLoyalityKartica"
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.Silver
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.5465838!, 1.0!}
        Me.btnOK.ColorFillBlend = cBlendItems1
        Me.btnOK.Corners.LowerLeft = 10
        Me.btnOK.Corners.LowerRight = 30
        Me.btnOK.Corners.UpperLeft = 10
        Me.btnOK.Corners.UpperRight = 30
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = False
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOK.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnOK.FocalPoints.CenterPtX = 0.5982143!
        Me.btnOK.FocalPoints.CenterPtY = 0.4918033!
        Me.btnOK.FocalPoints.FocusPtX = 5.357143E-02!
        Me.btnOK.FocalPoints.FocusPtY = 4.918033E-02!
        Me.btnOK.Image = Global.SmartPOS.My.Resources.Resources.MMX_ARROW_RIGHT
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnOdustani.ColorFillBlend = cBlendItems3
        Me.btnOdustani.Corners.LowerLeft = 30
        Me.btnOdustani.Corners.LowerRight = 10
        Me.btnOdustani.Corners.UpperLeft = 30
        Me.btnOdustani.Corners.UpperRight = 10
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnOdustani.FocalPoints.CenterPtX = 0.3516484!
        Me.btnOdustani.FocalPoints.CenterPtY = 0.5081967!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOdustani.Image = Global.SmartPOS.My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOdustani.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBackspace
        '
        Me.btnBackspace.BorderColor = System.Drawing.Color.Gray
        Me.btnBackspace.BorderShow = False
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnBackspace.ColorFillBlend = cBlendItems4
        Me.btnBackspace.Corners.All = CType(15, Short)
        Me.btnBackspace.Corners.LowerLeft = CType(15, Short)
        Me.btnBackspace.Corners.LowerRight = CType(15, Short)
        Me.btnBackspace.Corners.UpperLeft = CType(15, Short)
        Me.btnBackspace.Corners.UpperRight = CType(15, Short)
        Me.btnBackspace.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackspace.DesignerSelected = False
        Me.btnBackspace.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnBackspace.FocalPoints.CenterPtX = 0.4745763!
        Me.btnBackspace.FocalPoints.CenterPtY = 0.52!
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBackspace.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBackspace.ImageIndex = 0
        Me.btnBackspace.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn0
        '
        Me.btn0.BorderColor = System.Drawing.Color.Gray
        Me.btn0.BorderShow = False
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btn0.ColorFillBlend = cBlendItems7
        Me.btn0.Corners.LowerLeft = CType(15, Short)
        Me.btn0.Corners.LowerRight = CType(15, Short)
        Me.btn0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn0.DesignerSelected = False
        Me.btn0.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn0.FocalPoints.CenterPtX = 0.4947917!
        Me.btn0.FocalPoints.CenterPtY = 0.4634146!
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn0.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn0.ImageIndex = 0
        Me.btn0.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn0.Name = "btn0"
        Me.btn0.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn9
        '
        Me.btn9.BorderColor = System.Drawing.Color.Gray
        Me.btn9.BorderShow = False
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btn9.ColorFillBlend = cBlendItems8
        Me.btn9.Corners.All = CType(15, Short)
        Me.btn9.Corners.LowerLeft = CType(15, Short)
        Me.btn9.Corners.LowerRight = CType(15, Short)
        Me.btn9.Corners.UpperLeft = CType(15, Short)
        Me.btn9.Corners.UpperRight = CType(15, Short)
        Me.btn9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn9.DesignerSelected = False
        Me.btn9.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn9.FocalPoints.CenterPtX = 0.4745763!
        Me.btn9.FocalPoints.CenterPtY = 0.48!
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn9.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn9.ImageIndex = 0
        Me.btn9.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn9.Name = "btn9"
        Me.btn9.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn8
        '
        Me.btn8.BorderColor = System.Drawing.Color.Gray
        Me.btn8.BorderShow = False
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btn8.ColorFillBlend = cBlendItems9
        Me.btn8.Corners.All = CType(15, Short)
        Me.btn8.Corners.LowerLeft = CType(15, Short)
        Me.btn8.Corners.LowerRight = CType(15, Short)
        Me.btn8.Corners.UpperLeft = CType(15, Short)
        Me.btn8.Corners.UpperRight = CType(15, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn8.FocalPoints.CenterPtX = 0.4915254!
        Me.btn8.FocalPoints.CenterPtY = 0.42!
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn8.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn8.ImageIndex = 0
        Me.btn8.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn8.Name = "btn8"
        Me.btn8.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn7
        '
        Me.btn7.BorderColor = System.Drawing.Color.Gray
        Me.btn7.BorderShow = False
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.btn7.ColorFillBlend = cBlendItems10
        Me.btn7.Corners.All = CType(15, Short)
        Me.btn7.Corners.LowerLeft = CType(15, Short)
        Me.btn7.Corners.LowerRight = CType(15, Short)
        Me.btn7.Corners.UpperLeft = CType(15, Short)
        Me.btn7.Corners.UpperRight = CType(15, Short)
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.DesignerSelected = False
        Me.btn7.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn7.FocalPoints.CenterPtX = 0.4576271!
        Me.btn7.FocalPoints.CenterPtY = 0.48!
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn7.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn7.ImageIndex = 0
        Me.btn7.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn7.Name = "btn7"
        Me.btn7.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn6
        '
        Me.btn6.BorderColor = System.Drawing.Color.Gray
        Me.btn6.BorderShow = False
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btn6.ColorFillBlend = cBlendItems11
        Me.btn6.Corners.All = CType(15, Short)
        Me.btn6.Corners.LowerLeft = CType(15, Short)
        Me.btn6.Corners.LowerRight = CType(15, Short)
        Me.btn6.Corners.UpperLeft = CType(15, Short)
        Me.btn6.Corners.UpperRight = CType(15, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn6.FocalPoints.CenterPtX = 0.4915254!
        Me.btn6.FocalPoints.CenterPtY = 0.56!
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn6.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn6.ImageIndex = 0
        Me.btn6.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn6.Name = "btn6"
        Me.btn6.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn5
        '
        Me.btn5.BorderColor = System.Drawing.Color.Gray
        Me.btn5.BorderShow = False
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0.0!, 1.0!}
        Me.btn5.ColorFillBlend = cBlendItems12
        Me.btn5.Corners.All = CType(15, Short)
        Me.btn5.Corners.LowerLeft = CType(15, Short)
        Me.btn5.Corners.LowerRight = CType(15, Short)
        Me.btn5.Corners.UpperLeft = CType(15, Short)
        Me.btn5.Corners.UpperRight = CType(15, Short)
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.DesignerSelected = False
        Me.btn5.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn5.FocalPoints.CenterPtX = 0.5084746!
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn5.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn5.ImageIndex = 0
        Me.btn5.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn5.Name = "btn5"
        Me.btn5.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn4
        '
        Me.btn4.BorderColor = System.Drawing.Color.Gray
        Me.btn4.BorderShow = False
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btn4.ColorFillBlend = cBlendItems5
        Me.btn4.Corners.All = CType(15, Short)
        Me.btn4.Corners.LowerLeft = CType(15, Short)
        Me.btn4.Corners.LowerRight = CType(15, Short)
        Me.btn4.Corners.UpperLeft = CType(15, Short)
        Me.btn4.Corners.UpperRight = CType(15, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = False
        Me.btn4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn4.FocalPoints.CenterPtX = 0.5555556!
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn4.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn4.ImageIndex = 0
        Me.btn4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn4.Name = "btn4"
        Me.btn4.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn3
        '
        Me.btn3.BorderColor = System.Drawing.Color.Gray
        Me.btn3.BorderShow = False
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btn3.ColorFillBlend = cBlendItems6
        Me.btn3.Corners.All = CType(15, Short)
        Me.btn3.Corners.LowerLeft = CType(15, Short)
        Me.btn3.Corners.LowerRight = CType(15, Short)
        Me.btn3.Corners.UpperLeft = CType(15, Short)
        Me.btn3.Corners.UpperRight = CType(15, Short)
        Me.btn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3.DesignerSelected = False
        Me.btn3.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn3.FocalPoints.CenterPtX = 0.4915254!
        Me.btn3.FocalPoints.CenterPtY = 0.54!
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn3.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn3.ImageIndex = 0
        Me.btn3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn3.Name = "btn3"
        Me.btn3.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn2
        '
        Me.btn2.BorderColor = System.Drawing.Color.Gray
        Me.btn2.BorderShow = False
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btn2.ColorFillBlend = cBlendItems2
        Me.btn2.Corners.All = CType(15, Short)
        Me.btn2.Corners.LowerLeft = CType(15, Short)
        Me.btn2.Corners.LowerRight = CType(15, Short)
        Me.btn2.Corners.UpperLeft = CType(15, Short)
        Me.btn2.Corners.UpperRight = CType(15, Short)
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.DesignerSelected = False
        Me.btn2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn2.FocalPoints.CenterPtX = 0.4745763!
        Me.btn2.FocalPoints.CenterPtY = 0.44!
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn2.ImageIndex = 0
        Me.btn2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn2.Name = "btn2"
        Me.btn2.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn1
        '
        Me.btn1.BorderColor = System.Drawing.Color.Gray
        Me.btn1.BorderShow = False
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btn1.ColorFillBlend = cBlendItems13
        Me.btn1.Corners.All = CType(15, Short)
        Me.btn1.Corners.LowerLeft = CType(15, Short)
        Me.btn1.Corners.LowerRight = CType(15, Short)
        Me.btn1.Corners.UpperLeft = CType(15, Short)
        Me.btn1.Corners.UpperRight = CType(15, Short)
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.DesignerSelected = False
        Me.btn1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn1.FocalPoints.CenterPtX = 0.4745763!
        Me.btn1.FocalPoints.CenterPtY = 0.52!
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn1.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn1.ImageIndex = 0
        Me.btn1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn1.Name = "btn1"
        Me.btn1.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'lblNaziv
        '
        Me.lblNaziv.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNaziv, "lblNaziv")
        Me.lblNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaziv.Name = "lblNaziv"
        '
        'txtNum
        '
        Me.txtNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtNum, "txtNum")
        Me.txtNum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNum.Name = "txtNum"
        '
        'lblLoyalityNapomena
        '
        resources.ApplyResources(Me.lblLoyalityNapomena, "lblLoyalityNapomena")
        Me.lblLoyalityNapomena.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLoyalityNapomena.Name = "lblLoyalityNapomena"
        '
        'nudMaksZaIskoristiti
        '
        resources.ApplyResources(Me.nudMaksZaIskoristiti, "nudMaksZaIskoristiti")
        Me.nudMaksZaIskoristiti.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudMaksZaIskoristiti.Name = "nudMaksZaIskoristiti"
        '
        'frmLoyalityBodovi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nudMaksZaIskoristiti)
        Me.Controls.Add(Me.lblLoyalityNapomena)
        Me.Controls.Add(Me.btnBackspace)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.lblNaziv)
        Me.Controls.Add(Me.txtNum)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmLoyalityBodovi"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.nudMaksZaIskoristiti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLoyalityKartica As System.Windows.Forms.Label
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
    Friend WithEvents btn9 As CButtonLib.CButton
    Friend WithEvents btn8 As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents btn5 As CButtonLib.CButton
    Friend WithEvents btn4 As CButtonLib.CButton
    Friend WithEvents btn3 As CButtonLib.CButton
    Friend WithEvents btn2 As CButtonLib.CButton
    Friend WithEvents btn1 As CButtonLib.CButton
    Friend WithEvents lblNaziv As System.Windows.Forms.Label
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents lblLoyalityNapomena As System.Windows.Forms.Label
    Friend WithEvents nudMaksZaIskoristiti As System.Windows.Forms.NumericUpDown
End Class
