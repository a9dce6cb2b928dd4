<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrijavaOdjavaDjelatnika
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrijavaOdjavaDjelatnika))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPrijava = New System.Windows.Forms.TextBox()
        Me.btnOk = New CButtonLib.CButton()
        Me.btn0 = New CButtonLib.CButton()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btn9 = New CButtonLib.CButton()
        Me.btn8 = New CButtonLib.CButton()
        Me.btn7 = New CButtonLib.CButton()
        Me.btn6 = New CButtonLib.CButton()
        Me.btn5 = New CButtonLib.CButton()
        Me.btn1 = New CButtonLib.CButton()
        Me.btn4 = New CButtonLib.CButton()
        Me.btn2 = New CButtonLib.CButton()
        Me.brn3 = New CButtonLib.CButton()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'txtPrijava
        '
        Me.txtPrijava.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPrijava.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtPrijava, "txtPrijava")
        Me.txtPrijava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPrijava.Name = "txtPrijava"
        Me.txtPrijava.UseSystemPasswordChar = True
        '
        'btnOk
        '
        Me.btnOk.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 0.03726708!, 0.5123457!, 1.0!}
        Me.btnOk.ColorFillBlend = CBlendItems1
        Me.btnOk.Corners.All = CType(5, Short)
        Me.btnOk.Corners.LowerLeft = CType(5, Short)
        Me.btnOk.Corners.LowerRight = CType(5, Short)
        Me.btnOk.Corners.UpperLeft = CType(5, Short)
        Me.btnOk.Corners.UpperRight = CType(5, Short)
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOk.DesignerSelected = False
        Me.btnOk.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOk.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnOk.FocalPoints.CenterPtX = 0.2272727!
        Me.btnOk.FocalPoints.CenterPtY = 0.5103448!
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.ForeColor = System.Drawing.Color.LightGray
        Me.btnOk.ImageIndex = 0
        Me.btnOk.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Shape = CButtonLib.CButton.eShape.Ellipse
        Me.btnOk.TabStop = False
        Me.btnOk.TextShadowShow = False
        '
        'btn0
        '
        Me.btn0.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btn0.ColorFillBlend = CBlendItems11
        Me.btn0.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn0.Corners.All = CType(5, Short)
        Me.btn0.Corners.LowerLeft = CType(5, Short)
        Me.btn0.Corners.LowerRight = CType(5, Short)
        Me.btn0.Corners.UpperLeft = CType(5, Short)
        Me.btn0.Corners.UpperRight = CType(5, Short)
        Me.btn0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn0.DesignerSelected = False
        Me.btn0.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn0.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn0.FocalPoints.CenterPtX = 0.4803922!
        Me.btn0.FocalPoints.CenterPtY = 0.5319149!
        Me.btn0.FocalPoints.FocusPtX = 0.7078652!
        Me.btn0.FocalPoints.FocusPtY = 0.5142857!
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn0.ImageIndex = 0
        Me.btn0.Name = "btn0"
        Me.btn0.TabStop = False
        Me.btn0.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn0.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn0.TextShadowShow = False
        Me.btn0.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnBackspace
        '
        Me.btnBackspace.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btnBackspace.ColorFillBlend = CBlendItems13
        Me.btnBackspace.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnBackspace.Corners.All = CType(5, Short)
        Me.btnBackspace.Corners.LowerLeft = CType(5, Short)
        Me.btnBackspace.Corners.LowerRight = CType(5, Short)
        Me.btnBackspace.Corners.UpperLeft = CType(5, Short)
        Me.btnBackspace.Corners.UpperRight = CType(5, Short)
        Me.btnBackspace.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackspace.DesignerSelected = False
        Me.btnBackspace.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnBackspace.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnBackspace.FocalPoints.CenterPtY = 0.4680851!
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnBackspace.ImageIndex = 0
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.TabStop = False
        Me.btnBackspace.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnBackspace.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btnBackspace.TextShadowShow = False
        Me.btnBackspace.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn9
        '
        Me.btn9.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btn9.ColorFillBlend = CBlendItems7
        Me.btn9.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn9.Corners.All = CType(5, Short)
        Me.btn9.Corners.LowerLeft = CType(5, Short)
        Me.btn9.Corners.LowerRight = CType(5, Short)
        Me.btn9.Corners.UpperLeft = CType(5, Short)
        Me.btn9.Corners.UpperRight = CType(5, Short)
        Me.btn9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn9.DesignerSelected = False
        Me.btn9.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn9.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn9.FocalPoints.CenterPtX = 0.44!
        Me.btn9.FocalPoints.CenterPtY = 0.4680851!
        Me.btn9.FocalPoints.FocusPtX = 0.74!
        Me.btn9.FocalPoints.FocusPtY = 0.6170213!
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn9.ImageIndex = 0
        Me.btn9.Name = "btn9"
        Me.btn9.TabStop = False
        Me.btn9.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn9.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn9.TextShadowShow = False
        Me.btn9.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn8
        '
        Me.btn8.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btn8.ColorFillBlend = CBlendItems6
        Me.btn8.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn8.Corners.All = CType(5, Short)
        Me.btn8.Corners.LowerLeft = CType(5, Short)
        Me.btn8.Corners.LowerRight = CType(5, Short)
        Me.btn8.Corners.UpperLeft = CType(5, Short)
        Me.btn8.Corners.UpperRight = CType(5, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn8.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn8.FocalPoints.CenterPtX = 0.44!
        Me.btn8.FocalPoints.CenterPtY = 0.4680851!
        Me.btn8.FocalPoints.FocusPtX = 0.7!
        Me.btn8.FocalPoints.FocusPtY = 0.5957447!
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn8.ImageIndex = 0
        Me.btn8.Name = "btn8"
        Me.btn8.TabStop = False
        Me.btn8.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn8.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn8.TextShadowShow = False
        Me.btn8.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn7
        '
        Me.btn7.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btn7.ColorFillBlend = CBlendItems2
        Me.btn7.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn7.Corners.All = CType(5, Short)
        Me.btn7.Corners.LowerLeft = CType(5, Short)
        Me.btn7.Corners.LowerRight = CType(5, Short)
        Me.btn7.Corners.UpperLeft = CType(5, Short)
        Me.btn7.Corners.UpperRight = CType(5, Short)
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.DesignerSelected = False
        Me.btn7.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn7.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn7.FocalPoints.CenterPtX = 0.46!
        Me.btn7.FocalPoints.CenterPtY = 0.4893617!
        Me.btn7.FocalPoints.FocusPtX = 0.74!
        Me.btn7.FocalPoints.FocusPtY = 0.6170213!
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn7.ImageIndex = 0
        Me.btn7.Name = "btn7"
        Me.btn7.TabStop = False
        Me.btn7.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn7.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn7.TextShadowShow = False
        Me.btn7.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn6
        '
        Me.btn6.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btn6.ColorFillBlend = CBlendItems3
        Me.btn6.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn6.Corners.All = CType(5, Short)
        Me.btn6.Corners.LowerLeft = CType(5, Short)
        Me.btn6.Corners.LowerRight = CType(5, Short)
        Me.btn6.Corners.UpperLeft = CType(5, Short)
        Me.btn6.Corners.UpperRight = CType(5, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn6.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn6.FocalPoints.CenterPtX = 0.48!
        Me.btn6.FocalPoints.CenterPtY = 0.4893617!
        Me.btn6.FocalPoints.FocusPtX = 0.64!
        Me.btn6.FocalPoints.FocusPtY = 0.5744681!
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn6.ImageIndex = 0
        Me.btn6.Name = "btn6"
        Me.btn6.TabStop = False
        Me.btn6.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn6.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn6.TextShadowShow = False
        Me.btn6.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn5
        '
        Me.btn5.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btn5.ColorFillBlend = CBlendItems4
        Me.btn5.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn5.Corners.All = CType(5, Short)
        Me.btn5.Corners.LowerLeft = CType(5, Short)
        Me.btn5.Corners.LowerRight = CType(5, Short)
        Me.btn5.Corners.UpperLeft = CType(5, Short)
        Me.btn5.Corners.UpperRight = CType(5, Short)
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.DesignerSelected = False
        Me.btn5.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn5.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn5.FocalPoints.CenterPtX = 0.48!
        Me.btn5.FocalPoints.CenterPtY = 0.4893617!
        Me.btn5.FocalPoints.FocusPtX = 0.66!
        Me.btn5.FocalPoints.FocusPtY = 0.6595744!
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn5.ImageIndex = 0
        Me.btn5.Name = "btn5"
        Me.btn5.TabStop = False
        Me.btn5.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn5.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn5.TextShadowShow = False
        Me.btn5.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn1
        '
        Me.btn1.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btn1.ColorFillBlend = CBlendItems5
        Me.btn1.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn1.Corners.All = CType(5, Short)
        Me.btn1.Corners.LowerLeft = CType(5, Short)
        Me.btn1.Corners.LowerRight = CType(5, Short)
        Me.btn1.Corners.UpperLeft = CType(5, Short)
        Me.btn1.Corners.UpperRight = CType(5, Short)
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.DesignerSelected = False
        Me.btn1.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn1.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn1.FocalPoints.CenterPtX = 0.6!
        Me.btn1.FocalPoints.CenterPtY = 0.4468085!
        Me.btn1.FocalPoints.FocusPtX = 0.76!
        Me.btn1.FocalPoints.FocusPtY = 0.680851!
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn1.ImageIndex = 0
        Me.btn1.Name = "btn1"
        Me.btn1.TabStop = False
        Me.btn1.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn1.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn1.TextShadowShow = False
        Me.btn1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn4
        '
        Me.btn4.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btn4.ColorFillBlend = CBlendItems8
        Me.btn4.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn4.Corners.All = CType(5, Short)
        Me.btn4.Corners.LowerLeft = CType(5, Short)
        Me.btn4.Corners.LowerRight = CType(5, Short)
        Me.btn4.Corners.UpperLeft = CType(5, Short)
        Me.btn4.Corners.UpperRight = CType(5, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = True
        Me.btn4.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn4.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn4.FocalPoints.CenterPtX = 0.44!
        Me.btn4.FocalPoints.CenterPtY = 0.4255319!
        Me.btn4.FocalPoints.FocusPtX = 0.72!
        Me.btn4.FocalPoints.FocusPtY = 0.6170213!
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn4.ImageIndex = 0
        Me.btn4.Name = "btn4"
        Me.btn4.TabStop = False
        Me.btn4.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn4.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn4.TextShadowShow = False
        Me.btn4.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn2
        '
        Me.btn2.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btn2.ColorFillBlend = CBlendItems9
        Me.btn2.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn2.Corners.All = CType(5, Short)
        Me.btn2.Corners.LowerLeft = CType(5, Short)
        Me.btn2.Corners.LowerRight = CType(5, Short)
        Me.btn2.Corners.UpperLeft = CType(5, Short)
        Me.btn2.Corners.UpperRight = CType(5, Short)
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.DesignerSelected = False
        Me.btn2.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btn2.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn2.FocalPoints.CenterPtY = 0.4893617!
        Me.btn2.FocalPoints.FocusPtX = 0.66!
        Me.btn2.FocalPoints.FocusPtY = 0.6595744!
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn2.ImageIndex = 0
        Me.btn2.Name = "btn2"
        Me.btn2.TabStop = False
        Me.btn2.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn2.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn2.TextShadowShow = False
        Me.btn2.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'brn3
        '
        Me.brn3.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.brn3.ColorFillBlend = CBlendItems10
        Me.brn3.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.brn3.Corners.All = CType(5, Short)
        Me.brn3.Corners.LowerLeft = CType(5, Short)
        Me.brn3.Corners.LowerRight = CType(5, Short)
        Me.brn3.Corners.UpperLeft = CType(5, Short)
        Me.brn3.Corners.UpperRight = CType(5, Short)
        Me.brn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.brn3.DesignerSelected = False
        Me.brn3.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.brn3.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.brn3.FocalPoints.CenterPtX = 0.52!
        Me.brn3.FocalPoints.CenterPtY = 0.5106383!
        Me.brn3.FocalPoints.FocusPtX = 0.7!
        Me.brn3.FocalPoints.FocusPtY = 0.6382979!
        resources.ApplyResources(Me.brn3, "brn3")
        Me.brn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.brn3.ImageIndex = 0
        Me.brn3.Name = "brn3"
        Me.brn3.TabStop = False
        Me.brn3.TextMargin = New System.Windows.Forms.Padding(0)
        Me.brn3.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.brn3.TextShadowShow = False
        Me.brn3.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems12.iPoint = New Single() {0.0!, 0.5!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = CBlendItems12
        Me.btnIzlaz.Corners.All = CType(5, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(5, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(5, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(5, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(5, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnIzlaz.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.8181818!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.4965517!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.1310345!
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Shape = CButtonLib.CButton.eShape.Pentagon
        Me.btnIzlaz.TabStop = False
        Me.btnIzlaz.TextShadowShow = False
        '
        'frmPrijavaOdjavaDjelatnika
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPrijava)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btnBackspace)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.brn3)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrijavaOdjavaDjelatnika"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPrijava As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents btn9 As CButtonLib.CButton
    Friend WithEvents btn8 As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents btn5 As CButtonLib.CButton
    Friend WithEvents btn1 As CButtonLib.CButton
    Friend WithEvents btn4 As CButtonLib.CButton
    Friend WithEvents btn2 As CButtonLib.CButton
    Friend WithEvents brn3 As CButtonLib.CButton
    Friend WithEvents btnIzlaz As CButtonLib.CButton
End Class
