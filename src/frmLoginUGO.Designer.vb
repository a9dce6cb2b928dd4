<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoginUGO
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
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems22 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoginUGO))
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblVerzija = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btn1 = New CButtonLib.CButton()
        Me.btnDalje = New CButtonLib.CButton()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btn2 = New CButtonLib.CButton()
        Me.btn3 = New CButtonLib.CButton()
        Me.btn6 = New CButtonLib.CButton()
        Me.btn5 = New CButtonLib.CButton()
        Me.btn4 = New CButtonLib.CButton()
        Me.btn9 = New CButtonLib.CButton()
        Me.btn8 = New CButtonLib.CButton()
        Me.btn7 = New CButtonLib.CButton()
        Me.btn0 = New CButtonLib.CButton()
        Me.cbtnABC = New CButtonLib.CButton()
        Me.lblIDLicence = New System.Windows.Forms.Label()
        Me.btnNeposlaniRacuni = New CButtonLib.CButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cbtnInfo = New CButtonLib.CButton()
        Me.btnPodaci1 = New CButtonLib.CButton()
        Me.btnOstalo = New CButtonLib.CButton()
        Me.btnKraj = New CButtonLib.CButton()
        Me.lblFiskalniDan = New System.Windows.Forms.Label()
        Me.btnPrijavaOdjava = New CButtonLib.CButton()
        Me.lblPostojiNovijaVerzija = New System.Windows.Forms.Label()
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.lblStol = New System.Windows.Forms.Label()
        Me.lblInternetStatus = New System.Windows.Forms.Label()
        Me.lblGat = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.timer_MOLcard = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_nefiskalizirani_napomena = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lbl_datum_verzije = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLogin
        '
        Me.txtLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtLogin, "txtLogin")
        Me.txtLogin.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.txtLogin.Name = "txtLogin"
        '
        'FontDialog1
        '
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.ForeColor = System.Drawing.Color.LightGray
        Me.lblTime.Name = "lblTime"
        '
        'lblVerzija
        '
        Me.lblVerzija.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblVerzija, "lblVerzija")
        Me.lblVerzija.ForeColor = System.Drawing.Color.LightGray
        Me.lblVerzija.Name = "lblVerzija"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btn1
        '
        Me.btn1.BorderColor = System.Drawing.Color.Gray
        Me.btn1.BorderShow = False
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btn1.ColorFillBlend = cBlendItems1
        Me.btn1.Corners.All = CType(15, Short)
        Me.btn1.Corners.LowerLeft = CType(15, Short)
        Me.btn1.Corners.LowerRight = CType(15, Short)
        Me.btn1.Corners.UpperLeft = CType(15, Short)
        Me.btn1.Corners.UpperRight = CType(15, Short)
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.DesignerSelected = False
        Me.btn1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn1.FocalPoints.CenterPtX = CType(0.4745763!, Single)
        Me.btn1.FocalPoints.CenterPtY = CType(0.52!, Single)
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn1.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn1.ImageIndex = 0
        Me.btn1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn1.Name = "btn1"
        Me.btn1.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btnDalje
        '
        Me.btnDalje.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnDalje.BorderShow = False
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0!, 0.5559006!, 1.0!}
        Me.btnDalje.ColorFillBlend = cBlendItems12
        Me.btnDalje.Corners.LowerLeft = CType(5, Short)
        Me.btnDalje.Corners.LowerRight = CType(29, Short)
        Me.btnDalje.Corners.UpperLeft = CType(5, Short)
        Me.btnDalje.Corners.UpperRight = CType(29, Short)
        Me.btnDalje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDalje.DesignerSelected = False
        Me.btnDalje.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDalje.FocalPoints.CenterPtX = CType(0.5211267!, Single)
        Me.btnDalje.FocalPoints.CenterPtY = CType(0.5015674!, Single)
        resources.ApplyResources(Me.btnDalje, "btnDalje")
        Me.btnDalje.ForeColor = System.Drawing.Color.Brown
        Me.btnDalje.ImageIndex = 0
        Me.btnDalje.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDalje.Name = "btnDalje"
        Me.btnDalje.Shape = CType(5, CButtonLib.CButton.eShape)
        Me.btnDalje.TextShadowShow = False
        '
        'btnBackspace
        '
        Me.btnBackspace.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnBackspace.BorderShow = False
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0!, 1.0!}
        Me.btnBackspace.ColorFillBlend = cBlendItems13
        Me.btnBackspace.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnBackspace.Corners.UpperLeft = CType(21, Short)
        Me.btnBackspace.Corners.UpperRight = CType(21, Short)
        Me.btnBackspace.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackspace.DesignerSelected = False
        Me.btnBackspace.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnBackspace.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnBackspace.FocalPoints.CenterPtX = CType(0.4736842!, Single)
        Me.btnBackspace.FocalPoints.CenterPtY = CType(0.5081967!, Single)
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBackspace.ImageIndex = 0
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnBackspace.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btnBackspace.TextShadowShow = False
        Me.btnBackspace.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn2
        '
        Me.btn2.BorderColor = System.Drawing.Color.Gray
        Me.btn2.BorderShow = False
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0!, 1.0!}
        Me.btn2.ColorFillBlend = cBlendItems14
        Me.btn2.Corners.All = CType(15, Short)
        Me.btn2.Corners.LowerLeft = CType(15, Short)
        Me.btn2.Corners.LowerRight = CType(15, Short)
        Me.btn2.Corners.UpperLeft = CType(15, Short)
        Me.btn2.Corners.UpperRight = CType(15, Short)
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.DesignerSelected = False
        Me.btn2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn2.FocalPoints.CenterPtX = CType(0.4745763!, Single)
        Me.btn2.FocalPoints.CenterPtY = CType(0.44!, Single)
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn2.ImageIndex = 0
        Me.btn2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn2.Name = "btn2"
        Me.btn2.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn3
        '
        Me.btn3.BorderColor = System.Drawing.Color.Gray
        Me.btn3.BorderShow = False
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems15.iPoint = New Single() {0!, 1.0!}
        Me.btn3.ColorFillBlend = cBlendItems15
        Me.btn3.Corners.All = CType(15, Short)
        Me.btn3.Corners.LowerLeft = CType(15, Short)
        Me.btn3.Corners.LowerRight = CType(15, Short)
        Me.btn3.Corners.UpperLeft = CType(15, Short)
        Me.btn3.Corners.UpperRight = CType(15, Short)
        Me.btn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3.DesignerSelected = False
        Me.btn3.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn3.FocalPoints.CenterPtX = CType(0.4915254!, Single)
        Me.btn3.FocalPoints.CenterPtY = CType(0.54!, Single)
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn3.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn3.ImageIndex = 0
        Me.btn3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn3.Name = "btn3"
        Me.btn3.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn6
        '
        Me.btn6.BorderColor = System.Drawing.Color.Gray
        Me.btn6.BorderShow = False
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0!, 1.0!}
        Me.btn6.ColorFillBlend = cBlendItems16
        Me.btn6.Corners.All = CType(15, Short)
        Me.btn6.Corners.LowerLeft = CType(15, Short)
        Me.btn6.Corners.LowerRight = CType(15, Short)
        Me.btn6.Corners.UpperLeft = CType(15, Short)
        Me.btn6.Corners.UpperRight = CType(15, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn6.FocalPoints.CenterPtX = CType(0.4915254!, Single)
        Me.btn6.FocalPoints.CenterPtY = CType(0.56!, Single)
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
        cBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems17.iPoint = New Single() {0!, 1.0!}
        Me.btn5.ColorFillBlend = cBlendItems17
        Me.btn5.Corners.All = CType(15, Short)
        Me.btn5.Corners.LowerLeft = CType(15, Short)
        Me.btn5.Corners.LowerRight = CType(15, Short)
        Me.btn5.Corners.UpperLeft = CType(15, Short)
        Me.btn5.Corners.UpperRight = CType(15, Short)
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.DesignerSelected = False
        Me.btn5.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn5.FocalPoints.CenterPtX = CType(0.5084746!, Single)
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
        cBlendItems18.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems18.iPoint = New Single() {0!, 1.0!}
        Me.btn4.ColorFillBlend = cBlendItems18
        Me.btn4.Corners.All = CType(15, Short)
        Me.btn4.Corners.LowerLeft = CType(15, Short)
        Me.btn4.Corners.LowerRight = CType(15, Short)
        Me.btn4.Corners.UpperLeft = CType(15, Short)
        Me.btn4.Corners.UpperRight = CType(15, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = False
        Me.btn4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn4.FocalPoints.CenterPtX = CType(0.5084746!, Single)
        Me.btn4.FocalPoints.CenterPtY = CType(0.54!, Single)
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn4.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn4.ImageIndex = 0
        Me.btn4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn4.Name = "btn4"
        Me.btn4.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn9
        '
        Me.btn9.BorderColor = System.Drawing.Color.Gray
        Me.btn9.BorderShow = False
        cBlendItems19.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems19.iPoint = New Single() {0!, 1.0!}
        Me.btn9.ColorFillBlend = cBlendItems19
        Me.btn9.Corners.All = CType(15, Short)
        Me.btn9.Corners.LowerLeft = CType(15, Short)
        Me.btn9.Corners.LowerRight = CType(15, Short)
        Me.btn9.Corners.UpperLeft = CType(15, Short)
        Me.btn9.Corners.UpperRight = CType(15, Short)
        Me.btn9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn9.DesignerSelected = False
        Me.btn9.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn9.FocalPoints.CenterPtX = CType(0.4745763!, Single)
        Me.btn9.FocalPoints.CenterPtY = CType(0.48!, Single)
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
        cBlendItems20.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems20.iPoint = New Single() {0!, 1.0!}
        Me.btn8.ColorFillBlend = cBlendItems20
        Me.btn8.Corners.All = CType(15, Short)
        Me.btn8.Corners.LowerLeft = CType(15, Short)
        Me.btn8.Corners.LowerRight = CType(15, Short)
        Me.btn8.Corners.UpperLeft = CType(15, Short)
        Me.btn8.Corners.UpperRight = CType(15, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn8.FocalPoints.CenterPtX = CType(0.4915254!, Single)
        Me.btn8.FocalPoints.CenterPtY = CType(0.42!, Single)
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
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0!, 1.0!}
        Me.btn7.ColorFillBlend = cBlendItems5
        Me.btn7.Corners.All = CType(15, Short)
        Me.btn7.Corners.LowerLeft = CType(15, Short)
        Me.btn7.Corners.LowerRight = CType(15, Short)
        Me.btn7.Corners.UpperLeft = CType(15, Short)
        Me.btn7.Corners.UpperRight = CType(15, Short)
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.DesignerSelected = False
        Me.btn7.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn7.FocalPoints.CenterPtX = CType(0.4901961!, Single)
        Me.btn7.FocalPoints.CenterPtY = CType(0.4634146!, Single)
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn7.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn7.ImageIndex = 0
        Me.btn7.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn7.Name = "btn7"
        Me.btn7.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn0
        '
        Me.btn0.BorderColor = System.Drawing.Color.Gray
        Me.btn0.BorderShow = False
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0!, 1.0!}
        Me.btn0.ColorFillBlend = cBlendItems6
        Me.btn0.Corners.LowerLeft = CType(15, Short)
        Me.btn0.Corners.LowerRight = CType(15, Short)
        Me.btn0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn0.DesignerSelected = False
        Me.btn0.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn0.FocalPoints.CenterPtX = CType(0.4947917!, Single)
        Me.btn0.FocalPoints.CenterPtY = CType(0.4634146!, Single)
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn0.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn0.ImageIndex = 0
        Me.btn0.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn0.Name = "btn0"
        Me.btn0.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'cbtnABC
        '
        Me.cbtnABC.BorderColor = System.Drawing.Color.Gray
        Me.cbtnABC.BorderShow = False
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0!, 1.0!}
        Me.cbtnABC.ColorFillBlend = cBlendItems7
        Me.cbtnABC.Corners.All = CType(10, Short)
        Me.cbtnABC.Corners.LowerLeft = CType(10, Short)
        Me.cbtnABC.Corners.LowerRight = CType(10, Short)
        Me.cbtnABC.Corners.UpperLeft = CType(10, Short)
        Me.cbtnABC.Corners.UpperRight = CType(10, Short)
        Me.cbtnABC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnABC.DesignerSelected = False
        Me.cbtnABC.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.cbtnABC.FocalPoints.CenterPtX = CType(0.4821429!, Single)
        Me.cbtnABC.FocalPoints.CenterPtY = CType(0.4390244!, Single)
        Me.cbtnABC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbtnABC.ImageIndex = 0
        Me.cbtnABC.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.cbtnABC, "cbtnABC")
        Me.cbtnABC.Name = "cbtnABC"
        Me.cbtnABC.TextShadow = System.Drawing.Color.Black
        '
        'lblIDLicence
        '
        resources.ApplyResources(Me.lblIDLicence, "lblIDLicence")
        Me.lblIDLicence.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDLicence.Name = "lblIDLicence"
        '
        'btnNeposlaniRacuni
        '
        Me.btnNeposlaniRacuni.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNeposlaniRacuni.BorderColor = System.Drawing.Color.Gray
        Me.btnNeposlaniRacuni.BorderShow = False
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0!, 1.0!}
        Me.btnNeposlaniRacuni.ColorFillBlend = cBlendItems8
        Me.btnNeposlaniRacuni.Corners.All = CType(10, Short)
        Me.btnNeposlaniRacuni.Corners.LowerLeft = CType(10, Short)
        Me.btnNeposlaniRacuni.Corners.LowerRight = CType(10, Short)
        Me.btnNeposlaniRacuni.Corners.UpperLeft = CType(10, Short)
        Me.btnNeposlaniRacuni.Corners.UpperRight = CType(10, Short)
        Me.btnNeposlaniRacuni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNeposlaniRacuni.DesignerSelected = False
        Me.btnNeposlaniRacuni.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNeposlaniRacuni.FocalPoints.CenterPtX = CType(0.6964286!, Single)
        Me.btnNeposlaniRacuni.FocalPoints.CenterPtY = CType(0.3902439!, Single)
        Me.btnNeposlaniRacuni.Image = My.Resources.Resources.document_exchange
        Me.btnNeposlaniRacuni.ImageIndex = 0
        Me.btnNeposlaniRacuni.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnNeposlaniRacuni, "btnNeposlaniRacuni")
        Me.btnNeposlaniRacuni.Name = "btnNeposlaniRacuni"
        Me.btnNeposlaniRacuni.Tag = "0"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.waiter_istock1
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'cbtnInfo
        '
        Me.cbtnInfo.BorderColor = System.Drawing.Color.Gray
        Me.cbtnInfo.BorderShow = False
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0!, 1.0!}
        Me.cbtnInfo.ColorFillBlend = cBlendItems9
        Me.cbtnInfo.Corners.All = CType(10, Short)
        Me.cbtnInfo.Corners.LowerLeft = CType(10, Short)
        Me.cbtnInfo.Corners.LowerRight = CType(10, Short)
        Me.cbtnInfo.Corners.UpperLeft = CType(10, Short)
        Me.cbtnInfo.Corners.UpperRight = CType(10, Short)
        Me.cbtnInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbtnInfo.DesignerSelected = False
        Me.cbtnInfo.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.cbtnInfo.FocalPoints.CenterPtX = CType(0.4107143!, Single)
        Me.cbtnInfo.FocalPoints.CenterPtY = CType(0.3414634!, Single)
        Me.cbtnInfo.Image = My.Resources.Resources.info
        Me.cbtnInfo.ImageIndex = 0
        Me.cbtnInfo.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.cbtnInfo, "cbtnInfo")
        Me.cbtnInfo.Name = "cbtnInfo"
        '
        'btnPodaci1
        '
        Me.btnPodaci1.BorderColor = System.Drawing.Color.Gray
        Me.btnPodaci1.BorderShow = False
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0!, 1.0!}
        Me.btnPodaci1.ColorFillBlend = cBlendItems10
        Me.btnPodaci1.Corners.All = CType(10, Short)
        Me.btnPodaci1.Corners.LowerLeft = CType(10, Short)
        Me.btnPodaci1.Corners.LowerRight = CType(10, Short)
        Me.btnPodaci1.Corners.UpperLeft = CType(10, Short)
        Me.btnPodaci1.Corners.UpperRight = CType(10, Short)
        Me.btnPodaci1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPodaci1.DesignerSelected = False
        Me.btnPodaci1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPodaci1.FocalPoints.CenterPtX = CType(0.5535714!, Single)
        Me.btnPodaci1.FocalPoints.CenterPtY = CType(0.4390244!, Single)
        Me.btnPodaci1.Image = My.Resources.Resources.server_client_exchange
        Me.btnPodaci1.ImageIndex = 0
        Me.btnPodaci1.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnPodaci1, "btnPodaci1")
        Me.btnPodaci1.Name = "btnPodaci1"
        Me.btnPodaci1.Tag = "0"
        '
        'btnOstalo
        '
        Me.btnOstalo.BorderColor = System.Drawing.Color.Gray
        Me.btnOstalo.BorderShow = False
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0!, 1.0!}
        Me.btnOstalo.ColorFillBlend = cBlendItems11
        Me.btnOstalo.Corners.All = CType(10, Short)
        Me.btnOstalo.Corners.LowerLeft = CType(10, Short)
        Me.btnOstalo.Corners.LowerRight = CType(10, Short)
        Me.btnOstalo.Corners.UpperLeft = CType(10, Short)
        Me.btnOstalo.Corners.UpperRight = CType(10, Short)
        Me.btnOstalo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOstalo.DesignerSelected = False
        Me.btnOstalo.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOstalo.FocalPoints.CenterPtX = CType(0.4107143!, Single)
        Me.btnOstalo.FocalPoints.CenterPtY = CType(0.4146341!, Single)
        resources.ApplyResources(Me.btnOstalo, "btnOstalo")
        Me.btnOstalo.ForeColor = System.Drawing.Color.LightGray
        Me.btnOstalo.Image = My.Resources.Resources.lockaj
        Me.btnOstalo.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnOstalo.ImageIndex = 0
        Me.btnOstalo.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOstalo.Name = "btnOstalo"
        Me.btnOstalo.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnOstalo.TextShadowShow = False
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.Gray
        Me.btnKraj.BorderShow = False
        cBlendItems22.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))}
        cBlendItems22.iPoint = New Single() {0!, 1.0!}
        Me.btnKraj.ColorFillBlend = cBlendItems22
        Me.btnKraj.Corners.All = CType(5, Short)
        Me.btnKraj.Corners.LowerLeft = CType(5, Short)
        Me.btnKraj.Corners.LowerRight = CType(5, Short)
        Me.btnKraj.Corners.UpperLeft = CType(5, Short)
        Me.btnKraj.Corners.UpperRight = CType(5, Short)
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKraj.DesignerSelected = False
        Me.btnKraj.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnKraj.FocalPoints.CenterPtX = CType(0.4313726!, Single)
        Me.btnKraj.FocalPoints.CenterPtY = CType(0.5714286!, Single)
        Me.btnKraj.FocalPoints.FocusPtX = CType(0.1355932!, Single)
        Me.btnKraj.FocalPoints.FocusPtY = CType(0.25!, Single)
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.LightGray
        Me.btnKraj.Image = My.Resources.Resources.poweroff
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.Shape = CType(0, CButtonLib.CButton.eShape)
        Me.btnKraj.TextShadowShow = False
        '
        'lblFiskalniDan
        '
        Me.lblFiskalniDan.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblFiskalniDan, "lblFiskalniDan")
        Me.lblFiskalniDan.ForeColor = System.Drawing.Color.LightGray
        Me.lblFiskalniDan.Name = "lblFiskalniDan"
        '
        'btnPrijavaOdjava
        '
        Me.btnPrijavaOdjava.BorderColor = System.Drawing.Color.Gray
        Me.btnPrijavaOdjava.BorderShow = False
        cBlendItems21.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems21.iPoint = New Single() {0!, 1.0!}
        Me.btnPrijavaOdjava.ColorFillBlend = cBlendItems21
        Me.btnPrijavaOdjava.Corners.All = CType(10, Short)
        Me.btnPrijavaOdjava.Corners.LowerLeft = CType(10, Short)
        Me.btnPrijavaOdjava.Corners.LowerRight = CType(10, Short)
        Me.btnPrijavaOdjava.Corners.UpperLeft = CType(10, Short)
        Me.btnPrijavaOdjava.Corners.UpperRight = CType(10, Short)
        Me.btnPrijavaOdjava.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrijavaOdjava.DesignerSelected = False
        Me.btnPrijavaOdjava.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPrijavaOdjava.FocalPoints.CenterPtX = CType(0.4107143!, Single)
        Me.btnPrijavaOdjava.FocalPoints.CenterPtY = CType(0.3414634!, Single)
        Me.btnPrijavaOdjava.Image = My.Resources.Resources.alarm_32x32
        Me.btnPrijavaOdjava.ImageIndex = 0
        Me.btnPrijavaOdjava.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnPrijavaOdjava, "btnPrijavaOdjava")
        Me.btnPrijavaOdjava.Name = "btnPrijavaOdjava"
        '
        'lblPostojiNovijaVerzija
        '
        resources.ApplyResources(Me.lblPostojiNovijaVerzija, "lblPostojiNovijaVerzija")
        Me.lblPostojiNovijaVerzija.ForeColor = System.Drawing.Color.Lime
        Me.lblPostojiNovijaVerzija.Name = "lblPostojiNovijaVerzija"
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 2000
        '
        'lblStol
        '
        resources.ApplyResources(Me.lblStol, "lblStol")
        Me.lblStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStol.Name = "lblStol"
        '
        'lblInternetStatus
        '
        Me.lblInternetStatus.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblInternetStatus, "lblInternetStatus")
        Me.lblInternetStatus.ForeColor = System.Drawing.Color.LightGray
        Me.lblInternetStatus.Name = "lblInternetStatus"
        '
        'lblGat
        '
        Me.lblGat.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblGat, "lblGat")
        Me.lblGat.ForeColor = System.Drawing.Color.LightGray
        Me.lblGat.Name = "lblGat"
        '
        'PrintDocument1
        '
        '
        'timer_MOLcard
        '
        Me.timer_MOLcard.Interval = 300000
        '
        'lbl_nefiskalizirani_napomena
        '
        resources.ApplyResources(Me.lbl_nefiskalizirani_napomena, "lbl_nefiskalizirani_napomena")
        Me.lbl_nefiskalizirani_napomena.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_nefiskalizirani_napomena.Name = "lbl_nefiskalizirani_napomena"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.SmartPOS1_manji
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lbl_datum_verzije
        '
        Me.lbl_datum_verzije.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lbl_datum_verzije, "lbl_datum_verzije")
        Me.lbl_datum_verzije.ForeColor = System.Drawing.Color.LightGray
        Me.lbl_datum_verzije.Name = "lbl_datum_verzije"
        '
        'frmLoginUGO
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_datum_verzije)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lbl_nefiskalizirani_napomena)
        Me.Controls.Add(Me.lblGat)
        Me.Controls.Add(Me.lblInternetStatus)
        Me.Controls.Add(Me.lblStol)
        Me.Controls.Add(Me.lblPostojiNovijaVerzija)
        Me.Controls.Add(Me.btnPrijavaOdjava)
        Me.Controls.Add(Me.lblFiskalniDan)
        Me.Controls.Add(Me.btnNeposlaniRacuni)
        Me.Controls.Add(Me.lblIDLicence)
        Me.Controls.Add(Me.cbtnABC)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cbtnInfo)
        Me.Controls.Add(Me.btnPodaci1)
        Me.Controls.Add(Me.btnOstalo)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btnBackspace)
        Me.Controls.Add(Me.lblVerzija)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.txtLogin)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.btnDalje)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmLoginUGO"
        Me.Opacity = 0R
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblVerzija As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cbtnInfo As CButtonLib.CButton
    Friend WithEvents btnOstalo As CButtonLib.CButton
    Friend WithEvents btn1 As CButtonLib.CButton
    Friend WithEvents btnDalje As CButtonLib.CButton
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnPodaci1 As CButtonLib.CButton
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents btn2 As CButtonLib.CButton
    Friend WithEvents btn3 As CButtonLib.CButton
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents btn5 As CButtonLib.CButton
    Friend WithEvents btn4 As CButtonLib.CButton
    Friend WithEvents btn9 As CButtonLib.CButton
    Friend WithEvents btn8 As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cbtnABC As CButtonLib.CButton
    Friend WithEvents lblIDLicence As System.Windows.Forms.Label
    Friend WithEvents btnNeposlaniRacuni As CButtonLib.CButton
    Friend WithEvents lblFiskalniDan As System.Windows.Forms.Label
    Friend WithEvents btnPrijavaOdjava As CButtonLib.CButton
    Friend WithEvents lblPostojiNovijaVerzija As System.Windows.Forms.Label
    Friend WithEvents Timer4 As Timer
    Friend WithEvents lblStol As Label
    Friend WithEvents lblInternetStatus As System.Windows.Forms.Label
    Friend WithEvents lblGat As System.Windows.Forms.Label
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents timer_MOLcard As System.Windows.Forms.Timer
    Friend WithEvents lbl_nefiskalizirani_napomena As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lbl_datum_verzije As System.Windows.Forms.Label

End Class
