<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrepaidUplata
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
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems22 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrepaidUplata))
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.txtBroj = New System.Windows.Forms.TextBox()
        Me.lblNatpis = New System.Windows.Forms.Label()
        Me.nudIDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.txtNazivArtikla = New System.Windows.Forms.TextBox()
        Me.btnStorno = New CButtonLib.CButton()
        Me.gb_num = New System.Windows.Forms.GroupBox()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btnZarez = New CButtonLib.CButton()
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
        Me.CButton1 = New CButtonLib.CButton()
        Me.CButton2 = New CButtonLib.CButton()
        Me.CButton3 = New CButtonLib.CButton()
        Me.CButton4 = New CButtonLib.CButton()
        Me.CButton5 = New CButtonLib.CButton()
        Me.CButton6 = New CButtonLib.CButton()
        Me.CButton7 = New CButtonLib.CButton()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_num.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = cBlendItems1
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FocalPoints.CenterPtX = 0.4931507!
        Me.btnOdustani.FocalPoints.CenterPtY = 0.5714286!
        Me.btnOdustani.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdustani.Image = My.Resources.close_32x321
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdustani.TextShadow = System.Drawing.Color.Black
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOK.ColorFillBlend = cBlendItems2
        Me.btnOK.Corners.All = CType(10, Short)
        Me.btnOK.Corners.LowerLeft = CType(10, Short)
        Me.btnOK.Corners.LowerRight = CType(10, Short)
        Me.btnOK.Corners.UpperLeft = CType(10, Short)
        Me.btnOK.Corners.UpperRight = CType(10, Short)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = False
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOK.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOK.FocalPoints.CenterPtY = 0.4459459!
        Me.btnOK.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOK.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ForeColor = System.Drawing.Color.Green
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'txtBroj
        '
        Me.txtBroj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtBroj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtBroj, "txtBroj")
        Me.txtBroj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.txtBroj.Name = "txtBroj"
        Me.txtBroj.ReadOnly = True
        '
        'lblNatpis
        '
        Me.lblNatpis.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblNatpis, "lblNatpis")
        Me.lblNatpis.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNatpis.Name = "lblNatpis"
        '
        'nudIDArtikla
        '
        resources.ApplyResources(Me.nudIDArtikla, "nudIDArtikla")
        Me.nudIDArtikla.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDArtikla.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudIDArtikla.Name = "nudIDArtikla"
        '
        'txtNazivArtikla
        '
        Me.txtNazivArtikla.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNazivArtikla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtNazivArtikla, "txtNazivArtikla")
        Me.txtNazivArtikla.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.txtNazivArtikla.Name = "txtNazivArtikla"
        Me.txtNazivArtikla.ReadOnly = True
        '
        'btnStorno
        '
        Me.btnStorno.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnStorno.ColorFillBlend = cBlendItems3
        Me.btnStorno.Corners.All = CType(10, Short)
        Me.btnStorno.Corners.LowerLeft = CType(10, Short)
        Me.btnStorno.Corners.LowerRight = CType(10, Short)
        Me.btnStorno.Corners.UpperLeft = CType(10, Short)
        Me.btnStorno.Corners.UpperRight = CType(10, Short)
        Me.btnStorno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStorno.DesignerSelected = False
        Me.btnStorno.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnStorno.FocalPoints.CenterPtX = 0.5050505!
        Me.btnStorno.FocalPoints.CenterPtY = 0.4459459!
        Me.btnStorno.FocalPoints.FocusPtX = 0.4923077!
        Me.btnStorno.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnStorno, "btnStorno")
        Me.btnStorno.ForeColor = System.Drawing.Color.Red
        Me.btnStorno.ImageIndex = 0
        Me.btnStorno.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnStorno.Name = "btnStorno"
        Me.btnStorno.TabStop = False
        Me.btnStorno.TextShadow = System.Drawing.Color.Black
        '
        'gb_num
        '
        Me.gb_num.Controls.Add(Me.CButton7)
        Me.gb_num.Controls.Add(Me.CButton6)
        Me.gb_num.Controls.Add(Me.CButton5)
        Me.gb_num.Controls.Add(Me.CButton4)
        Me.gb_num.Controls.Add(Me.CButton3)
        Me.gb_num.Controls.Add(Me.CButton2)
        Me.gb_num.Controls.Add(Me.CButton1)
        Me.gb_num.Controls.Add(Me.btnBackspace)
        Me.gb_num.Controls.Add(Me.btnZarez)
        Me.gb_num.Controls.Add(Me.btn0)
        Me.gb_num.Controls.Add(Me.btn9)
        Me.gb_num.Controls.Add(Me.btn8)
        Me.gb_num.Controls.Add(Me.btn7)
        Me.gb_num.Controls.Add(Me.btn6)
        Me.gb_num.Controls.Add(Me.btn5)
        Me.gb_num.Controls.Add(Me.btn4)
        Me.gb_num.Controls.Add(Me.btn3)
        Me.gb_num.Controls.Add(Me.btn2)
        Me.gb_num.Controls.Add(Me.btn1)
        resources.ApplyResources(Me.gb_num, "gb_num")
        Me.gb_num.Name = "gb_num"
        Me.gb_num.TabStop = False
        '
        'btnBackspace
        '
        Me.btnBackspace.BorderColor = System.Drawing.Color.Gray
        Me.btnBackspace.BorderShow = False
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.01234568!, 1.0!}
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
        Me.btnBackspace.TabStop = False
        Me.btnBackspace.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btnZarez
        '
        Me.btnZarez.BorderColor = System.Drawing.Color.Gray
        Me.btnZarez.BorderShow = False
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btnZarez.ColorFillBlend = cBlendItems5
        Me.btnZarez.Corners.All = CType(15, Short)
        Me.btnZarez.Corners.LowerLeft = CType(15, Short)
        Me.btnZarez.Corners.LowerRight = CType(15, Short)
        Me.btnZarez.Corners.UpperLeft = CType(15, Short)
        Me.btnZarez.Corners.UpperRight = CType(15, Short)
        Me.btnZarez.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZarez.DesignerSelected = False
        Me.btnZarez.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnZarez.FocalPoints.CenterPtX = 0.5416667!
        Me.btnZarez.FocalPoints.CenterPtY = 0.483871!
        resources.ApplyResources(Me.btnZarez, "btnZarez")
        Me.btnZarez.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnZarez.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnZarez.ImageIndex = 0
        Me.btnZarez.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnZarez.Name = "btnZarez"
        Me.btnZarez.TabStop = False
        Me.btnZarez.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnZarez.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn0
        '
        Me.btn0.BorderColor = System.Drawing.Color.Gray
        Me.btn0.BorderShow = False
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btn0.ColorFillBlend = cBlendItems6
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
        Me.btn0.TabStop = False
        Me.btn0.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn9
        '
        Me.btn9.BorderColor = System.Drawing.Color.Gray
        Me.btn9.BorderShow = False
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btn9.ColorFillBlend = cBlendItems7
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
        Me.btn9.TabStop = False
        Me.btn9.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn8
        '
        Me.btn8.BorderColor = System.Drawing.Color.Gray
        Me.btn8.BorderShow = False
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btn8.ColorFillBlend = cBlendItems8
        Me.btn8.Corners.All = CType(15, Short)
        Me.btn8.Corners.LowerLeft = CType(15, Short)
        Me.btn8.Corners.LowerRight = CType(15, Short)
        Me.btn8.Corners.UpperLeft = CType(15, Short)
        Me.btn8.Corners.UpperRight = CType(15, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn8.FocalPoints.CenterPtY = 0.483871!
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn8.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn8.ImageIndex = 0
        Me.btn8.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn8.Name = "btn8"
        Me.btn8.TabStop = False
        Me.btn8.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn7
        '
        Me.btn7.BorderColor = System.Drawing.Color.Gray
        Me.btn7.BorderShow = False
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btn7.ColorFillBlend = cBlendItems9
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
        Me.btn7.TabStop = False
        Me.btn7.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn6
        '
        Me.btn6.BorderColor = System.Drawing.Color.Gray
        Me.btn6.BorderShow = False
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.btn6.ColorFillBlend = cBlendItems10
        Me.btn6.Corners.All = CType(15, Short)
        Me.btn6.Corners.LowerLeft = CType(15, Short)
        Me.btn6.Corners.LowerRight = CType(15, Short)
        Me.btn6.Corners.UpperLeft = CType(15, Short)
        Me.btn6.Corners.UpperRight = CType(15, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn6.FocalPoints.CenterPtX = 0.4583333!
        Me.btn6.FocalPoints.CenterPtY = 0.6129032!
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn6.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn6.ImageIndex = 0
        Me.btn6.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn6.Name = "btn6"
        Me.btn6.TabStop = False
        Me.btn6.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn5
        '
        Me.btn5.BorderColor = System.Drawing.Color.Gray
        Me.btn5.BorderShow = False
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btn5.ColorFillBlend = cBlendItems11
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
        Me.btn5.TabStop = False
        Me.btn5.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn4
        '
        Me.btn4.BorderColor = System.Drawing.Color.Gray
        Me.btn4.BorderShow = False
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0.0!, 1.0!}
        Me.btn4.ColorFillBlend = cBlendItems12
        Me.btn4.Corners.All = CType(15, Short)
        Me.btn4.Corners.LowerLeft = CType(15, Short)
        Me.btn4.Corners.LowerRight = CType(15, Short)
        Me.btn4.Corners.UpperLeft = CType(15, Short)
        Me.btn4.Corners.UpperRight = CType(15, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = False
        Me.btn4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn4.FocalPoints.CenterPtX = 0.5416667!
        Me.btn4.FocalPoints.CenterPtY = 0.5645161!
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn4.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn4.ImageIndex = 0
        Me.btn4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn4.Name = "btn4"
        Me.btn4.TabStop = False
        Me.btn4.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn3
        '
        Me.btn3.BorderColor = System.Drawing.Color.Gray
        Me.btn3.BorderShow = False
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btn3.ColorFillBlend = cBlendItems13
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
        Me.btn3.TabStop = False
        Me.btn3.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn2
        '
        Me.btn2.BorderColor = System.Drawing.Color.Gray
        Me.btn2.BorderShow = False
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0.0!, 1.0!}
        Me.btn2.ColorFillBlend = cBlendItems14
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
        Me.btn2.TabStop = False
        Me.btn2.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'btn1
        '
        Me.btn1.BorderColor = System.Drawing.Color.Gray
        Me.btn1.BorderShow = False
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems15.iPoint = New Single() {0.0!, 1.0!}
        Me.btn1.ColorFillBlend = cBlendItems15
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
        Me.btn1.TabStop = False
        Me.btn1.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'CButton1
        '
        Me.CButton1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton1.ColorFillBlend = cBlendItems16
        Me.CButton1.Corners.All = CType(10, Short)
        Me.CButton1.Corners.LowerLeft = CType(10, Short)
        Me.CButton1.Corners.LowerRight = CType(10, Short)
        Me.CButton1.Corners.UpperLeft = CType(10, Short)
        Me.CButton1.Corners.UpperRight = CType(10, Short)
        Me.CButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton1.DesignerSelected = False
        Me.CButton1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton1.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton1.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton1.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton1.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton1, "CButton1")
        Me.CButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton1.ImageIndex = 0
        Me.CButton1.ImageSize = New System.Drawing.Size(32, 32)
        Me.CButton1.Name = "CButton1"
        Me.CButton1.TabStop = False
        Me.CButton1.TextShadow = System.Drawing.Color.Black
        '
        'CButton2
        '
        Me.CButton2.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems17.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton2.ColorFillBlend = cBlendItems17
        Me.CButton2.Corners.All = CType(10, Short)
        Me.CButton2.Corners.LowerLeft = CType(10, Short)
        Me.CButton2.Corners.LowerRight = CType(10, Short)
        Me.CButton2.Corners.UpperLeft = CType(10, Short)
        Me.CButton2.Corners.UpperRight = CType(10, Short)
        Me.CButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton2.DesignerSelected = False
        Me.CButton2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton2.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton2.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton2.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton2.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton2, "CButton2")
        Me.CButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton2.Image = My.Resources.diners
        Me.CButton2.ImageIndex = 0
        Me.CButton2.ImageSize = New System.Drawing.Size(50, 50)
        Me.CButton2.Name = "CButton2"
        Me.CButton2.TabStop = False
        Me.CButton2.TextShadow = System.Drawing.Color.Black
        '
        'CButton3
        '
        Me.CButton3.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems18.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems18.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton3.ColorFillBlend = cBlendItems18
        Me.CButton3.Corners.All = CType(10, Short)
        Me.CButton3.Corners.LowerLeft = CType(10, Short)
        Me.CButton3.Corners.LowerRight = CType(10, Short)
        Me.CButton3.Corners.UpperLeft = CType(10, Short)
        Me.CButton3.Corners.UpperRight = CType(10, Short)
        Me.CButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton3.DesignerSelected = False
        Me.CButton3.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton3.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton3.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton3.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton3.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton3, "CButton3")
        Me.CButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton3.Image = My.Resources.amex
        Me.CButton3.ImageIndex = 0
        Me.CButton3.ImageSize = New System.Drawing.Size(50, 50)
        Me.CButton3.Name = "CButton3"
        Me.CButton3.TabStop = False
        Me.CButton3.TextShadow = System.Drawing.Color.Black
        '
        'CButton4
        '
        Me.CButton4.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems19.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems19.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton4.ColorFillBlend = cBlendItems19
        Me.CButton4.Corners.All = CType(10, Short)
        Me.CButton4.Corners.LowerLeft = CType(10, Short)
        Me.CButton4.Corners.LowerRight = CType(10, Short)
        Me.CButton4.Corners.UpperLeft = CType(10, Short)
        Me.CButton4.Corners.UpperRight = CType(10, Short)
        Me.CButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton4.DesignerSelected = False
        Me.CButton4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton4.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton4.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton4.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton4.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton4, "CButton4")
        Me.CButton4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton4.Image = My.Resources.maestroMali
        Me.CButton4.ImageIndex = 0
        Me.CButton4.ImageSize = New System.Drawing.Size(50, 50)
        Me.CButton4.Name = "CButton4"
        Me.CButton4.TabStop = False
        Me.CButton4.TextShadow = System.Drawing.Color.Black
        '
        'CButton5
        '
        Me.CButton5.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems20.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems20.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton5.ColorFillBlend = cBlendItems20
        Me.CButton5.Corners.All = CType(10, Short)
        Me.CButton5.Corners.LowerLeft = CType(10, Short)
        Me.CButton5.Corners.LowerRight = CType(10, Short)
        Me.CButton5.Corners.UpperLeft = CType(10, Short)
        Me.CButton5.Corners.UpperRight = CType(10, Short)
        Me.CButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton5.DesignerSelected = False
        Me.CButton5.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton5.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton5.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton5.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton5.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton5, "CButton5")
        Me.CButton5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton5.Image = My.Resources.master
        Me.CButton5.ImageIndex = 0
        Me.CButton5.ImageSize = New System.Drawing.Size(50, 50)
        Me.CButton5.Name = "CButton5"
        Me.CButton5.TabStop = False
        Me.CButton5.TextShadow = System.Drawing.Color.Black
        '
        'CButton6
        '
        Me.CButton6.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems21.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems21.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton6.ColorFillBlend = cBlendItems21
        Me.CButton6.Corners.All = CType(10, Short)
        Me.CButton6.Corners.LowerLeft = CType(10, Short)
        Me.CButton6.Corners.LowerRight = CType(10, Short)
        Me.CButton6.Corners.UpperLeft = CType(10, Short)
        Me.CButton6.Corners.UpperRight = CType(10, Short)
        Me.CButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton6.DesignerSelected = False
        Me.CButton6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton6.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton6.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton6.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton6.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton6, "CButton6")
        Me.CButton6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton6.Image = My.Resources.visa
        Me.CButton6.ImageIndex = 0
        Me.CButton6.ImageSize = New System.Drawing.Size(50, 50)
        Me.CButton6.Name = "CButton6"
        Me.CButton6.TabStop = False
        Me.CButton6.TextShadow = System.Drawing.Color.Black
        '
        'CButton7
        '
        Me.CButton7.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems22.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems22.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton7.ColorFillBlend = cBlendItems22
        Me.CButton7.Corners.All = CType(10, Short)
        Me.CButton7.Corners.LowerLeft = CType(10, Short)
        Me.CButton7.Corners.LowerRight = CType(10, Short)
        Me.CButton7.Corners.UpperLeft = CType(10, Short)
        Me.CButton7.Corners.UpperRight = CType(10, Short)
        Me.CButton7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton7.DesignerSelected = True
        Me.CButton7.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton7.FocalPoints.CenterPtX = 0.4931507!
        Me.CButton7.FocalPoints.CenterPtY = 0.5714286!
        Me.CButton7.FocalPoints.FocusPtX = 0.4923077!
        Me.CButton7.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.CButton7, "CButton7")
        Me.CButton7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton7.Image = My.Resources.cash
        Me.CButton7.ImageIndex = 0
        Me.CButton7.ImageSize = New System.Drawing.Size(50, 50)
        Me.CButton7.Name = "CButton7"
        Me.CButton7.TabStop = False
        Me.CButton7.TextShadow = System.Drawing.Color.Black
        '
        'frmPrepaidUplata
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.gb_num)
        Me.Controls.Add(Me.btnStorno)
        Me.Controls.Add(Me.txtNazivArtikla)
        Me.Controls.Add(Me.nudIDArtikla)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtBroj)
        Me.Controls.Add(Me.lblNatpis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrepaidUplata"
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_num.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents txtBroj As System.Windows.Forms.TextBox
    Friend WithEvents lblNatpis As System.Windows.Forms.Label
    Friend WithEvents nudIDArtikla As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtNazivArtikla As System.Windows.Forms.TextBox
    Friend WithEvents btnStorno As CButtonLib.CButton
    Friend WithEvents gb_num As System.Windows.Forms.GroupBox
    Friend WithEvents btnZarez As CButtonLib.CButton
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
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents CButton1 As CButtonLib.CButton
    Friend WithEvents CButton6 As CButtonLib.CButton
    Friend WithEvents CButton5 As CButtonLib.CButton
    Friend WithEvents CButton4 As CButtonLib.CButton
    Friend WithEvents CButton3 As CButtonLib.CButton
    Friend WithEvents CButton2 As CButtonLib.CButton
    Friend WithEvents CButton7 As CButtonLib.CButton
End Class
