<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUplateIsplate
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
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim dataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUplateIsplate))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPlac9 = New CButtonLib.CButton()
        Me.btnPlac8 = New CButtonLib.CButton()
        Me.btnPlac7 = New CButtonLib.CButton()
        Me.btnPlac6 = New CButtonLib.CButton()
        Me.btnPlac5 = New CButtonLib.CButton()
        Me.btnPlac4 = New CButtonLib.CButton()
        Me.btnPlac3 = New CButtonLib.CButton()
        Me.btnPlac2 = New CButtonLib.CButton()
        Me.btnPlac1 = New CButtonLib.CButton()
        Me.btnNext = New CButtonLib.CButton()
        Me.btnPrev = New CButtonLib.CButton()
        Me.btnUplata = New CButtonLib.CButton()
        Me.btnIsplata = New CButtonLib.CButton()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Opis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObaveznaIdentifikacija = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Loyality = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDLoyalityConn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnKraj = New CButtonLib.CButton()
        Me.lblIznos = New System.Windows.Forms.Label()
        Me.btnNovaUplataIsplata = New CButtonLib.CButton()
        Me.btnPregled = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPlac9)
        Me.GroupBox1.Controls.Add(Me.btnPlac8)
        Me.GroupBox1.Controls.Add(Me.btnPlac7)
        Me.GroupBox1.Controls.Add(Me.btnPlac6)
        Me.GroupBox1.Controls.Add(Me.btnPlac5)
        Me.GroupBox1.Controls.Add(Me.btnPlac4)
        Me.GroupBox1.Controls.Add(Me.btnPlac3)
        Me.GroupBox1.Controls.Add(Me.btnPlac2)
        Me.GroupBox1.Controls.Add(Me.btnPlac1)
        Me.GroupBox1.Controls.Add(Me.btnNext)
        Me.GroupBox1.Controls.Add(Me.btnPrev)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnPlac9
        '
        Me.btnPlac9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac9.BorderShow = False
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac9.ColorFillBlend = cBlendItems1
        Me.btnPlac9.Corners.All = CType(6, Short)
        Me.btnPlac9.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac9.Corners.LowerRight = CType(6, Short)
        Me.btnPlac9.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac9.Corners.UpperRight = CType(6, Short)
        Me.btnPlac9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac9.DesignerSelected = False
        Me.btnPlac9.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac9.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac9.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac9.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac9.ImageIndex = 0
        Me.btnPlac9.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac9, "btnPlac9")
        Me.btnPlac9.Name = "btnPlac9"
        Me.btnPlac9.TextShadow = System.Drawing.Color.White
        '
        'btnPlac8
        '
        Me.btnPlac8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac8.BorderShow = False
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac8.ColorFillBlend = cBlendItems8
        Me.btnPlac8.Corners.All = CType(6, Short)
        Me.btnPlac8.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac8.Corners.LowerRight = CType(6, Short)
        Me.btnPlac8.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac8.Corners.UpperRight = CType(6, Short)
        Me.btnPlac8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac8.DesignerSelected = False
        Me.btnPlac8.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac8.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac8.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac8.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac8.ImageIndex = 0
        Me.btnPlac8.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac8, "btnPlac8")
        Me.btnPlac8.Name = "btnPlac8"
        Me.btnPlac8.TextShadow = System.Drawing.Color.White
        '
        'btnPlac7
        '
        Me.btnPlac7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac7.BorderShow = False
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac7.ColorFillBlend = cBlendItems9
        Me.btnPlac7.Corners.All = CType(6, Short)
        Me.btnPlac7.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac7.Corners.LowerRight = CType(6, Short)
        Me.btnPlac7.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac7.Corners.UpperRight = CType(6, Short)
        Me.btnPlac7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac7.DesignerSelected = False
        Me.btnPlac7.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac7.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac7.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac7.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac7.ImageIndex = 0
        Me.btnPlac7.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac7, "btnPlac7")
        Me.btnPlac7.Name = "btnPlac7"
        Me.btnPlac7.TextShadow = System.Drawing.Color.White
        '
        'btnPlac6
        '
        Me.btnPlac6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac6.BorderShow = False
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac6.ColorFillBlend = cBlendItems10
        Me.btnPlac6.Corners.All = CType(6, Short)
        Me.btnPlac6.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac6.Corners.LowerRight = CType(6, Short)
        Me.btnPlac6.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac6.Corners.UpperRight = CType(6, Short)
        Me.btnPlac6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac6.DesignerSelected = False
        Me.btnPlac6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac6.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac6.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac6.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac6.ImageIndex = 0
        Me.btnPlac6.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac6, "btnPlac6")
        Me.btnPlac6.Name = "btnPlac6"
        Me.btnPlac6.TextShadow = System.Drawing.Color.White
        '
        'btnPlac5
        '
        Me.btnPlac5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac5.BorderShow = False
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac5.ColorFillBlend = cBlendItems11
        Me.btnPlac5.Corners.All = CType(6, Short)
        Me.btnPlac5.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac5.Corners.LowerRight = CType(6, Short)
        Me.btnPlac5.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac5.Corners.UpperRight = CType(6, Short)
        Me.btnPlac5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac5.DesignerSelected = False
        Me.btnPlac5.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac5.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac5.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac5.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac5.ImageIndex = 0
        Me.btnPlac5.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac5, "btnPlac5")
        Me.btnPlac5.Name = "btnPlac5"
        Me.btnPlac5.TextShadow = System.Drawing.Color.White
        '
        'btnPlac4
        '
        Me.btnPlac4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac4.BorderShow = False
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac4.ColorFillBlend = cBlendItems12
        Me.btnPlac4.Corners.All = CType(6, Short)
        Me.btnPlac4.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac4.Corners.LowerRight = CType(6, Short)
        Me.btnPlac4.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac4.Corners.UpperRight = CType(6, Short)
        Me.btnPlac4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac4.DesignerSelected = False
        Me.btnPlac4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac4.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac4.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac4.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac4.ImageIndex = 0
        Me.btnPlac4.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac4, "btnPlac4")
        Me.btnPlac4.Name = "btnPlac4"
        Me.btnPlac4.TextShadow = System.Drawing.Color.White
        '
        'btnPlac3
        '
        Me.btnPlac3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac3.BorderShow = False
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac3.ColorFillBlend = cBlendItems13
        Me.btnPlac3.Corners.All = CType(6, Short)
        Me.btnPlac3.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac3.Corners.LowerRight = CType(6, Short)
        Me.btnPlac3.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac3.Corners.UpperRight = CType(6, Short)
        Me.btnPlac3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac3.DesignerSelected = False
        Me.btnPlac3.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac3.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac3.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac3.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac3.ImageIndex = 0
        Me.btnPlac3.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac3, "btnPlac3")
        Me.btnPlac3.Name = "btnPlac3"
        Me.btnPlac3.TextShadow = System.Drawing.Color.White
        '
        'btnPlac2
        '
        Me.btnPlac2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac2.BorderShow = False
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac2.ColorFillBlend = cBlendItems14
        Me.btnPlac2.Corners.All = CType(6, Short)
        Me.btnPlac2.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac2.Corners.LowerRight = CType(6, Short)
        Me.btnPlac2.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac2.Corners.UpperRight = CType(6, Short)
        Me.btnPlac2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac2.DesignerSelected = False
        Me.btnPlac2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac2.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac2.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac2.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac2.ImageIndex = 0
        Me.btnPlac2.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac2, "btnPlac2")
        Me.btnPlac2.Name = "btnPlac2"
        Me.btnPlac2.TextShadow = System.Drawing.Color.White
        '
        'btnPlac1
        '
        Me.btnPlac1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPlac1.BorderShow = False
        cBlendItems21.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems21.iPoint = New Single() {0!, 1.0!}
        Me.btnPlac1.ColorFillBlend = cBlendItems21
        Me.btnPlac1.Corners.All = CType(6, Short)
        Me.btnPlac1.Corners.LowerLeft = CType(6, Short)
        Me.btnPlac1.Corners.LowerRight = CType(6, Short)
        Me.btnPlac1.Corners.UpperLeft = CType(6, Short)
        Me.btnPlac1.Corners.UpperRight = CType(6, Short)
        Me.btnPlac1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlac1.DesignerSelected = False
        Me.btnPlac1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPlac1.FocalPoints.CenterPtY = 0.4777778!
        Me.btnPlac1.FocalPoints.FocusPtX = 0.95!
        Me.btnPlac1.FocalPoints.FocusPtY = 0.4666667!
        Me.btnPlac1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPlac1.ImageIndex = 0
        Me.btnPlac1.ImageSize = New System.Drawing.Size(64, 64)
        resources.ApplyResources(Me.btnPlac1, "btnPlac1")
        Me.btnPlac1.Name = "btnPlac1"
        Me.btnPlac1.TextShadow = System.Drawing.Color.White
        '
        'btnNext
        '
        Me.btnNext.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnNext.BorderShow = False
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.Navy}
        cBlendItems2.iPoint = New Single() {0!, 1.0!, 1.0!}
        Me.btnNext.ColorFillBlend = cBlendItems2
        Me.btnNext.Corners.All = CType(6, Short)
        Me.btnNext.Corners.LowerLeft = CType(6, Short)
        Me.btnNext.Corners.LowerRight = CType(6, Short)
        Me.btnNext.Corners.UpperLeft = CType(6, Short)
        Me.btnNext.Corners.UpperRight = CType(6, Short)
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNext.DesignerSelected = False
        Me.btnNext.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNext.FocalPoints.CenterPtX = 0.1272727!
        Me.btnNext.FocalPoints.CenterPtY = 0.5102041!
        Me.btnNext.ImageIndex = 0
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Shape = CButtonLib.CButton.eShape.TriangleRight
        '
        'btnPrev
        '
        Me.btnPrev.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrev.BorderShow = False
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.Navy}
        cBlendItems3.iPoint = New Single() {0!, 1.0!, 1.0!}
        Me.btnPrev.ColorFillBlend = cBlendItems3
        Me.btnPrev.Corners.All = CType(6, Short)
        Me.btnPrev.Corners.LowerLeft = CType(6, Short)
        Me.btnPrev.Corners.LowerRight = CType(6, Short)
        Me.btnPrev.Corners.UpperLeft = CType(6, Short)
        Me.btnPrev.Corners.UpperRight = CType(6, Short)
        Me.btnPrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrev.DesignerSelected = False
        Me.btnPrev.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPrev.FocalPoints.CenterPtX = 0.8909091!
        Me.btnPrev.ImageIndex = 0
        resources.ApplyResources(Me.btnPrev, "btnPrev")
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Shape = CButtonLib.CButton.eShape.TriangleLeft
        '
        'btnUplata
        '
        Me.btnUplata.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0!, 1.0!}
        Me.btnUplata.ColorFillBlend = cBlendItems4
        Me.btnUplata.Corners.All = CType(6, Short)
        Me.btnUplata.Corners.LowerLeft = CType(6, Short)
        Me.btnUplata.Corners.LowerRight = CType(6, Short)
        Me.btnUplata.Corners.UpperLeft = CType(6, Short)
        Me.btnUplata.Corners.UpperRight = CType(6, Short)
        Me.btnUplata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUplata.DesignerSelected = False
        Me.btnUplata.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUplata.FocalPoints.CenterPtX = 0.5227273!
        Me.btnUplata.FocalPoints.CenterPtY = 0.4925373!
        Me.btnUplata.FocalPoints.FocusPtX = 1.0!
        Me.btnUplata.FocalPoints.FocusPtY = 0.4776119!
        resources.ApplyResources(Me.btnUplata, "btnUplata")
        Me.btnUplata.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUplata.ImageIndex = 0
        Me.btnUplata.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnUplata.Name = "btnUplata"
        Me.btnUplata.TextShadow = System.Drawing.Color.White
        '
        'btnIsplata
        '
        Me.btnIsplata.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0!, 1.0!}
        Me.btnIsplata.ColorFillBlend = cBlendItems5
        Me.btnIsplata.Corners.All = CType(6, Short)
        Me.btnIsplata.Corners.LowerLeft = CType(6, Short)
        Me.btnIsplata.Corners.LowerRight = CType(6, Short)
        Me.btnIsplata.Corners.UpperLeft = CType(6, Short)
        Me.btnIsplata.Corners.UpperRight = CType(6, Short)
        Me.btnIsplata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIsplata.DesignerSelected = False
        Me.btnIsplata.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIsplata.FocalPoints.CenterPtX = 0.5454546!
        Me.btnIsplata.FocalPoints.CenterPtY = 0.4477612!
        Me.btnIsplata.FocalPoints.FocusPtX = 1.0!
        Me.btnIsplata.FocalPoints.FocusPtY = 0.4925373!
        resources.ApplyResources(Me.btnIsplata, "btnIsplata")
        Me.btnIsplata.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIsplata.ImageIndex = 0
        Me.btnIsplata.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnIsplata.Name = "btnIsplata"
        Me.btnIsplata.TextShadow = System.Drawing.Color.White
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        resources.ApplyResources(Me.dgv, "dgv")
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dataGridViewCellStyle6.BackColor = System.Drawing.Color.Maroon
        dataGridViewCellStyle6.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        dataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        dataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        dataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle6
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.MT, Me.Opis, Me.ObaveznaIdentifikacija, Me.Loyality, Me.IDLoyalityConn})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        dataGridViewCellStyle7.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        dataGridViewCellStyle7.ForeColor = System.Drawing.Color.PaleGoldenrod
        dataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        dataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = dataGridViewCellStyle7
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.Lavender
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        dataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle8.BackColor = System.Drawing.Color.Maroon
        dataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        dataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        dataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        dataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Maroon
        dataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.RowHeadersDefaultCellStyle = dataGridViewCellStyle8
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgv.RowsDefaultCellStyle = dataGridViewCellStyle9
        Me.dgv.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgv.RowTemplate.Height = 54
        Me.dgv.RowTemplate.ReadOnly = True
        Me.dgv.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'MT
        '
        Me.MT.DataPropertyName = "MT"
        resources.ApplyResources(Me.MT, "MT")
        Me.MT.Name = "MT"
        Me.MT.ReadOnly = True
        '
        'Opis
        '
        Me.Opis.DataPropertyName = "Opis"
        dataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Opis.DefaultCellStyle = dataGridViewCellStyle10
        resources.ApplyResources(Me.Opis, "Opis")
        Me.Opis.Name = "Opis"
        Me.Opis.ReadOnly = True
        '
        'ObaveznaIdentifikacija
        '
        Me.ObaveznaIdentifikacija.DataPropertyName = "ObaveznaIdentifikacija"
        resources.ApplyResources(Me.ObaveznaIdentifikacija, "ObaveznaIdentifikacija")
        Me.ObaveznaIdentifikacija.Name = "ObaveznaIdentifikacija"
        Me.ObaveznaIdentifikacija.ReadOnly = True
        '
        'Loyality
        '
        Me.Loyality.DataPropertyName = "Loyality"
        resources.ApplyResources(Me.Loyality, "Loyality")
        Me.Loyality.Name = "Loyality"
        Me.Loyality.ReadOnly = True
        '
        'IDLoyalityConn
        '
        Me.IDLoyalityConn.DataPropertyName = "IDLoyalityConn"
        resources.ApplyResources(Me.IDLoyalityConn, "IDLoyalityConn")
        Me.IDLoyalityConn.Name = "IDLoyalityConn"
        Me.IDLoyalityConn.ReadOnly = True
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0!, 1.0!}
        Me.btnDown.ColorFillBlend = cBlendItems6
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown.FocalPoints.CenterPtY = 0.4845361!
        Me.btnDown.FocalPoints.FocusPtX = 0.765625!
        Me.btnDown.FocalPoints.FocusPtY = 0.3814433!
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems7
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP.FocalPoints.CenterPtX = 0.46875!
        Me.btnUP.FocalPoints.CenterPtY = 0.4639175!
        Me.btnUP.FocalPoints.FocusPtX = 0.578125!
        Me.btnUP.FocalPoints.FocusPtY = 0.4123711!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = My.Resources.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems15.iPoint = New Single() {0!, 0.4876543!, 1.0!}
        Me.btnKraj.ColorFillBlend = cBlendItems15
        Me.btnKraj.Corners.All = CType(10, Short)
        Me.btnKraj.Corners.LowerLeft = CType(10, Short)
        Me.btnKraj.Corners.LowerRight = CType(10, Short)
        Me.btnKraj.Corners.UpperLeft = CType(10, Short)
        Me.btnKraj.Corners.UpperRight = CType(10, Short)
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKraj.DesignerSelected = False
        Me.btnKraj.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnKraj.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnKraj.FocalPoints.CenterPtX = 0.5075758!
        Me.btnKraj.FocalPoints.CenterPtY = 0.4918033!
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKraj.Image = My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKraj.TabStop = False
        Me.btnKraj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIznos
        '
        resources.ApplyResources(Me.lblIznos, "lblIznos")
        Me.lblIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznos.Name = "lblIznos"
        '
        'btnNovaUplataIsplata
        '
        Me.btnNovaUplataIsplata.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0!, 1.0!}
        Me.btnNovaUplataIsplata.ColorFillBlend = cBlendItems16
        Me.btnNovaUplataIsplata.Corners.All = CType(6, Short)
        Me.btnNovaUplataIsplata.Corners.LowerLeft = CType(6, Short)
        Me.btnNovaUplataIsplata.Corners.LowerRight = CType(6, Short)
        Me.btnNovaUplataIsplata.Corners.UpperLeft = CType(6, Short)
        Me.btnNovaUplataIsplata.Corners.UpperRight = CType(6, Short)
        Me.btnNovaUplataIsplata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNovaUplataIsplata.DesignerSelected = False
        Me.btnNovaUplataIsplata.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNovaUplataIsplata.FocalPoints.CenterPtX = 0.4923858!
        Me.btnNovaUplataIsplata.FocalPoints.CenterPtY = 0.4626866!
        Me.btnNovaUplataIsplata.FocalPoints.FocusPtX = 1.0!
        Me.btnNovaUplataIsplata.FocalPoints.FocusPtY = 0.4925373!
        resources.ApplyResources(Me.btnNovaUplataIsplata, "btnNovaUplataIsplata")
        Me.btnNovaUplataIsplata.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNovaUplataIsplata.ImageIndex = 0
        Me.btnNovaUplataIsplata.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnNovaUplataIsplata.Name = "btnNovaUplataIsplata"
        Me.btnNovaUplataIsplata.TextShadow = System.Drawing.Color.White
        '
        'btnPregled
        '
        Me.btnPregled.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems17.iPoint = New Single() {0!, 1.0!}
        Me.btnPregled.ColorFillBlend = cBlendItems17
        Me.btnPregled.Corners.All = CType(6, Short)
        Me.btnPregled.Corners.LowerLeft = CType(6, Short)
        Me.btnPregled.Corners.LowerRight = CType(6, Short)
        Me.btnPregled.Corners.UpperLeft = CType(6, Short)
        Me.btnPregled.Corners.UpperRight = CType(6, Short)
        Me.btnPregled.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPregled.DesignerSelected = False
        Me.btnPregled.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPregled.FocalPoints.CenterPtX = 0.5454546!
        Me.btnPregled.FocalPoints.CenterPtY = 0.4477612!
        Me.btnPregled.FocalPoints.FocusPtX = 1.0!
        Me.btnPregled.FocalPoints.FocusPtY = 0.4925373!
        resources.ApplyResources(Me.btnPregled, "btnPregled")
        Me.btnPregled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPregled.ImageIndex = 0
        Me.btnPregled.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnPregled.Name = "btnPregled"
        Me.btnPregled.TextShadow = System.Drawing.Color.White
        '
        'frmUplateIsplate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPregled)
        Me.Controls.Add(Me.btnNovaUplataIsplata)
        Me.Controls.Add(Me.lblIznos)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.btnIsplata)
        Me.Controls.Add(Me.btnUplata)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUplateIsplate"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As CButtonLib.CButton
    Friend WithEvents btnPrev As CButtonLib.CButton
    Friend WithEvents btnPlac1 As CButtonLib.CButton
    Friend WithEvents btnUplata As CButtonLib.CButton
    Friend WithEvents btnIsplata As CButtonLib.CButton
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnPlac9 As CButtonLib.CButton
    Friend WithEvents btnPlac8 As CButtonLib.CButton
    Friend WithEvents btnPlac7 As CButtonLib.CButton
    Friend WithEvents btnPlac6 As CButtonLib.CButton
    Friend WithEvents btnPlac5 As CButtonLib.CButton
    Friend WithEvents btnPlac4 As CButtonLib.CButton
    Friend WithEvents btnPlac3 As CButtonLib.CButton
    Friend WithEvents btnPlac2 As CButtonLib.CButton
    Friend WithEvents lblIznos As System.Windows.Forms.Label
    Friend WithEvents btnNovaUplataIsplata As CButtonLib.CButton
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Opis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ObaveznaIdentifikacija As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Loyality As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IDLoyalityConn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPregled As CButtonLib.CButton
End Class
