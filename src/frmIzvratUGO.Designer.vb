<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIzvratUGO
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
        Dim Blend1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIzvratUGO))
        Dim Blend2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim Blend14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.lblNaziv = New System.Windows.Forms.Label()
        Me.btn1 = New CButtonLib.CButton()
        Me.btn0 = New CButtonLib.CButton()
        Me.btn9 = New CButtonLib.CButton()
        Me.btn8 = New CButtonLib.CButton()
        Me.btn7 = New CButtonLib.CButton()
        Me.btn6 = New CButtonLib.CButton()
        Me.btn5 = New CButtonLib.CButton()
        Me.btn4 = New CButtonLib.CButton()
        Me.btn3 = New CButtonLib.CButton()
        Me.btn2 = New CButtonLib.CButton()
        Me.btnZarez = New CButtonLib.CButton()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'txtNum
        '
        Me.txtNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtNum, "txtNum")
        Me.txtNum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNum.Name = "txtNum"
        '
        'lblNaziv
        '
        Me.lblNaziv.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNaziv, "lblNaziv")
        Me.lblNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaziv.Name = "lblNaziv"
        '
        'btn1
        '
        Me.btn1.BorderColor = System.Drawing.Color.Gray
        Me.btn1.BorderShow = False
        Blend1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend1.iPoint = New Single() {0.0!, 1.0!}
        Me.btn1.ColorFillBlend = Blend1
        Me.btn1.Corners.All = CType(15, Short)
        Me.btn1.Corners.LowerLeft = CType(15, Short)
        Me.btn1.Corners.LowerRight = CType(15, Short)
        Me.btn1.Corners.UpperLeft = CType(15, Short)
        Me.btn1.Corners.UpperRight = CType(15, Short)
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.DesignerSelected = True
        Me.btn1.FillType = CButtonLib.CButton.eFillType.Radial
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
        'btn0
        '
        Me.btn0.BorderColor = System.Drawing.Color.Gray
        Me.btn0.BorderShow = False
        Blend2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend2.iPoint = New Single() {0.0!, 1.0!}
        Me.btn0.ColorFillBlend = Blend2
        Me.btn0.Corners.LowerLeft = CType(15, Short)
        Me.btn0.Corners.LowerRight = CType(15, Short)
        Me.btn0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn0.DesignerSelected = False
        Me.btn0.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend3.iPoint = New Single() {0.0!, 1.0!}
        Me.btn9.ColorFillBlend = Blend3
        Me.btn9.Corners.All = CType(15, Short)
        Me.btn9.Corners.LowerLeft = CType(15, Short)
        Me.btn9.Corners.LowerRight = CType(15, Short)
        Me.btn9.Corners.UpperLeft = CType(15, Short)
        Me.btn9.Corners.UpperRight = CType(15, Short)
        Me.btn9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn9.DesignerSelected = False
        Me.btn9.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend4.iPoint = New Single() {0.0!, 1.0!}
        Me.btn8.ColorFillBlend = Blend4
        Me.btn8.Corners.All = CType(15, Short)
        Me.btn8.Corners.LowerLeft = CType(15, Short)
        Me.btn8.Corners.LowerRight = CType(15, Short)
        Me.btn8.Corners.UpperLeft = CType(15, Short)
        Me.btn8.Corners.UpperRight = CType(15, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend5.iPoint = New Single() {0.0!, 1.0!}
        Me.btn7.ColorFillBlend = Blend5
        Me.btn7.Corners.All = CType(15, Short)
        Me.btn7.Corners.LowerLeft = CType(15, Short)
        Me.btn7.Corners.LowerRight = CType(15, Short)
        Me.btn7.Corners.UpperLeft = CType(15, Short)
        Me.btn7.Corners.UpperRight = CType(15, Short)
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.DesignerSelected = False
        Me.btn7.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend6.iPoint = New Single() {0.0!, 1.0!}
        Me.btn6.ColorFillBlend = Blend6
        Me.btn6.Corners.All = CType(15, Short)
        Me.btn6.Corners.LowerLeft = CType(15, Short)
        Me.btn6.Corners.LowerRight = CType(15, Short)
        Me.btn6.Corners.UpperLeft = CType(15, Short)
        Me.btn6.Corners.UpperRight = CType(15, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend7.iPoint = New Single() {0.0!, 1.0!}
        Me.btn5.ColorFillBlend = Blend7
        Me.btn5.Corners.All = CType(15, Short)
        Me.btn5.Corners.LowerLeft = CType(15, Short)
        Me.btn5.Corners.LowerRight = CType(15, Short)
        Me.btn5.Corners.UpperLeft = CType(15, Short)
        Me.btn5.Corners.UpperRight = CType(15, Short)
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.DesignerSelected = False
        Me.btn5.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend8.iPoint = New Single() {0.0!, 1.0!}
        Me.btn4.ColorFillBlend = Blend8
        Me.btn4.Corners.All = CType(15, Short)
        Me.btn4.Corners.LowerLeft = CType(15, Short)
        Me.btn4.Corners.LowerRight = CType(15, Short)
        Me.btn4.Corners.UpperLeft = CType(15, Short)
        Me.btn4.Corners.UpperRight = CType(15, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = False
        Me.btn4.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend9.iPoint = New Single() {0.0!, 1.0!}
        Me.btn3.ColorFillBlend = Blend9
        Me.btn3.Corners.All = CType(15, Short)
        Me.btn3.Corners.LowerLeft = CType(15, Short)
        Me.btn3.Corners.LowerRight = CType(15, Short)
        Me.btn3.Corners.UpperLeft = CType(15, Short)
        Me.btn3.Corners.UpperRight = CType(15, Short)
        Me.btn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3.DesignerSelected = False
        Me.btn3.FillType = CButtonLib.CButton.eFillType.Radial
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
        Blend10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend10.iPoint = New Single() {0.0!, 1.0!}
        Me.btn2.ColorFillBlend = Blend10
        Me.btn2.Corners.All = CType(15, Short)
        Me.btn2.Corners.LowerLeft = CType(15, Short)
        Me.btn2.Corners.LowerRight = CType(15, Short)
        Me.btn2.Corners.UpperLeft = CType(15, Short)
        Me.btn2.Corners.UpperRight = CType(15, Short)
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.DesignerSelected = False
        Me.btn2.FillType = CButtonLib.CButton.eFillType.Radial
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
        'btnZarez
        '
        Me.btnZarez.BorderColor = System.Drawing.Color.Gray
        Me.btnZarez.BorderShow = False
        Blend11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend11.iPoint = New Single() {0.0!, 1.0!}
        Me.btnZarez.ColorFillBlend = Blend11
        Me.btnZarez.Corners.All = CType(15, Short)
        Me.btnZarez.Corners.LowerLeft = CType(15, Short)
        Me.btnZarez.Corners.LowerRight = CType(15, Short)
        Me.btnZarez.Corners.UpperLeft = CType(15, Short)
        Me.btnZarez.Corners.UpperRight = CType(15, Short)
        Me.btnZarez.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZarez.DesignerSelected = False
        Me.btnZarez.FillType = CButtonLib.CButton.eFillType.Radial
        Me.btnZarez.FocalPoints.CenterPtX = 0.5416667!
        Me.btnZarez.FocalPoints.CenterPtY = 0.483871!
        resources.ApplyResources(Me.btnZarez, "btnZarez")
        Me.btnZarez.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnZarez.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnZarez.ImageIndex = 0
        Me.btnZarez.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnZarez.Name = "btnZarez"
        Me.btnZarez.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnZarez.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btnBackspace
        '
        Me.btnBackspace.BorderColor = System.Drawing.Color.Gray
        Me.btnBackspace.BorderShow = False
        Blend12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend12.iPoint = New Single() {0.0!, 1.0!}
        Me.btnBackspace.ColorFillBlend = Blend12
        Me.btnBackspace.Corners.All = CType(15, Short)
        Me.btnBackspace.Corners.LowerLeft = CType(15, Short)
        Me.btnBackspace.Corners.LowerRight = CType(15, Short)
        Me.btnBackspace.Corners.UpperLeft = CType(15, Short)
        Me.btnBackspace.Corners.UpperRight = CType(15, Short)
        Me.btnBackspace.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackspace.DesignerSelected = False
        Me.btnBackspace.FillType = CButtonLib.CButton.eFillType.Radial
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
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        Blend13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend13.iPoint = New Single() {0.0!, 0.03726708!, 0.5123457!, 1.0!}
        Me.btnOK.ColorFillBlend = Blend13
        Me.btnOK.Corners.All = CType(5, Short)
        Me.btnOK.Corners.LowerLeft = CType(5, Short)
        Me.btnOK.Corners.LowerRight = CType(5, Short)
        Me.btnOK.Corners.UpperLeft = CType(5, Short)
        Me.btnOK.Corners.UpperRight = CType(5, Short)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = False
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.Radial
        Me.btnOK.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnOK.FocalPoints.CenterPtX = 0.2272727!
        Me.btnOK.FocalPoints.CenterPtY = 0.5103448!
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ForeColor = System.Drawing.Color.LightGray
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Shape = CButtonLib.CButton.eShape.Star
        Me.btnOK.TextShadowShow = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        Blend14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        Blend14.iPoint = New Single() {0.0!, 0.5!, 1.0!}
        Me.btnOdustani.ColorFillBlend = Blend14
        Me.btnOdustani.Corners.All = CType(5, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(5, Short)
        Me.btnOdustani.Corners.LowerRight = CType(5, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(5, Short)
        Me.btnOdustani.Corners.UpperRight = CType(5, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.Radial
        Me.btnOdustani.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnOdustani.FocalPoints.CenterPtX = 0.8181818!
        Me.btnOdustani.FocalPoints.CenterPtY = 0.4965517!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.1310345!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Shape = CButtonLib.CButton.eShape.Donut
        Me.btnOdustani.TextShadowShow = False
        '
        'frmIzvratUGO
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnBackspace)
        Me.Controls.Add(Me.btnZarez)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmIzvratUGO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents lblNaziv As System.Windows.Forms.Label
    Friend WithEvents btn1 As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
    Friend WithEvents btn9 As CButtonLib.CButton
    Friend WithEvents btn8 As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents btn5 As CButtonLib.CButton
    Friend WithEvents btn4 As CButtonLib.CButton
    Friend WithEvents btn3 As CButtonLib.CButton
    Friend WithEvents btn2 As CButtonLib.CButton
    Friend WithEvents btnZarez As CButtonLib.CButton
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
End Class
