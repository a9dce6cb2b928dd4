<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArtikliCent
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
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArtikliCent))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvArtikli = New System.Windows.Forms.DataGridView()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btnOpcijeRemove5 = New CButtonLib.CButton()
        Me.btnOpcijeRemove4 = New CButtonLib.CButton()
        Me.btnOpcijeRemove3 = New CButtonLib.CButton()
        Me.btnOpcijeRemove2 = New CButtonLib.CButton()
        Me.btnOpcijeRemove1 = New CButtonLib.CButton()
        Me.chkObvezneOpcije = New System.Windows.Forms.CheckBox()
        Me.btnOpcije5 = New CButtonLib.CButton()
        Me.btnOpcije4 = New CButtonLib.CButton()
        Me.btnOpcije3 = New CButtonLib.CButton()
        Me.btnOpcije2 = New CButtonLib.CButton()
        Me.btnOpcije1 = New CButtonLib.CButton()
        Me.txtOpcija5 = New System.Windows.Forms.TextBox()
        Me.nudOpcija5 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija4 = New System.Windows.Forms.TextBox()
        Me.nudOpcija4 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija3 = New System.Windows.Forms.TextBox()
        Me.nudOpcija3 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija2 = New System.Windows.Forms.TextBox()
        Me.nudOpcija2 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija1 = New System.Windows.Forms.TextBox()
        Me.nudOpcija1 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNoviArtikli = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudPrinter = New System.Windows.Forms.NumericUpDown()
        Me.btnSpremi = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nudOpcija5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudPrinter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = cBlendItems2
        Me.btnIzlaz.Corners.All = CType(10, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(10, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(10, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(10, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(10, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.4461538!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.4878049!
        Me.btnIzlaz.FocalPoints.FocusPtX = 0.4615385!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvArtikli)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'dgvArtikli
        '
        Me.dgvArtikli.AllowUserToAddRows = False
        Me.dgvArtikli.AllowUserToDeleteRows = False
        Me.dgvArtikli.AllowUserToResizeColumns = False
        Me.dgvArtikli.AllowUserToResizeRows = False
        Me.dgvArtikli.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvArtikli.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvArtikli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvArtikli.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.NazivArtikla})
        Me.dgvArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvArtikli.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.dgvArtikli, "dgvArtikli")
        Me.dgvArtikli.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvArtikli.MultiSelect = False
        Me.dgvArtikli.Name = "dgvArtikli"
        Me.dgvArtikli.ReadOnly = True
        Me.dgvArtikli.RowHeadersVisible = False
        Me.dgvArtikli.RowTemplate.Height = 30
        Me.dgvArtikli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvArtikli.TabStop = False
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "NazivArtikla"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        Me.NazivArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox8.Controls.Add(Me.btnOpcijeRemove5)
        Me.GroupBox8.Controls.Add(Me.btnOpcijeRemove4)
        Me.GroupBox8.Controls.Add(Me.btnOpcijeRemove3)
        Me.GroupBox8.Controls.Add(Me.btnOpcijeRemove2)
        Me.GroupBox8.Controls.Add(Me.btnOpcijeRemove1)
        Me.GroupBox8.Controls.Add(Me.chkObvezneOpcije)
        Me.GroupBox8.Controls.Add(Me.btnOpcije5)
        Me.GroupBox8.Controls.Add(Me.btnOpcije4)
        Me.GroupBox8.Controls.Add(Me.btnOpcije3)
        Me.GroupBox8.Controls.Add(Me.btnOpcije2)
        Me.GroupBox8.Controls.Add(Me.btnOpcije1)
        Me.GroupBox8.Controls.Add(Me.txtOpcija5)
        Me.GroupBox8.Controls.Add(Me.nudOpcija5)
        Me.GroupBox8.Controls.Add(Me.txtOpcija4)
        Me.GroupBox8.Controls.Add(Me.nudOpcija4)
        Me.GroupBox8.Controls.Add(Me.txtOpcija3)
        Me.GroupBox8.Controls.Add(Me.nudOpcija3)
        Me.GroupBox8.Controls.Add(Me.txtOpcija2)
        Me.GroupBox8.Controls.Add(Me.nudOpcija2)
        Me.GroupBox8.Controls.Add(Me.txtOpcija1)
        Me.GroupBox8.Controls.Add(Me.nudOpcija1)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.Label23)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'btnOpcijeRemove5
        '
        Me.btnOpcijeRemove5.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcijeRemove5.ColorFillBlend = cBlendItems3
        Me.btnOpcijeRemove5.Corners.All = CType(10, Short)
        Me.btnOpcijeRemove5.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcijeRemove5.Corners.LowerRight = CType(10, Short)
        Me.btnOpcijeRemove5.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcijeRemove5.Corners.UpperRight = CType(10, Short)
        Me.btnOpcijeRemove5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcijeRemove5.DesignerSelected = False
        Me.btnOpcijeRemove5.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcijeRemove5.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcijeRemove5.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcijeRemove5.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcijeRemove5.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcijeRemove5, "btnOpcijeRemove5")
        Me.btnOpcijeRemove5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcijeRemove5.ImageIndex = 0
        Me.btnOpcijeRemove5.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove5.Name = "btnOpcijeRemove5"
        Me.btnOpcijeRemove5.SideImage = My.Resources.Resources.delete_database_32x32
        Me.btnOpcijeRemove5.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcijeRemove5.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove5.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcijeRemove4
        '
        Me.btnOpcijeRemove4.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcijeRemove4.ColorFillBlend = cBlendItems4
        Me.btnOpcijeRemove4.Corners.All = CType(10, Short)
        Me.btnOpcijeRemove4.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcijeRemove4.Corners.LowerRight = CType(10, Short)
        Me.btnOpcijeRemove4.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcijeRemove4.Corners.UpperRight = CType(10, Short)
        Me.btnOpcijeRemove4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcijeRemove4.DesignerSelected = False
        Me.btnOpcijeRemove4.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcijeRemove4.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcijeRemove4.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcijeRemove4.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcijeRemove4.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcijeRemove4, "btnOpcijeRemove4")
        Me.btnOpcijeRemove4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcijeRemove4.ImageIndex = 0
        Me.btnOpcijeRemove4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove4.Name = "btnOpcijeRemove4"
        Me.btnOpcijeRemove4.SideImage = My.Resources.Resources.delete_database_32x32
        Me.btnOpcijeRemove4.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcijeRemove4.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove4.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcijeRemove3
        '
        Me.btnOpcijeRemove3.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcijeRemove3.ColorFillBlend = cBlendItems5
        Me.btnOpcijeRemove3.Corners.All = CType(10, Short)
        Me.btnOpcijeRemove3.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcijeRemove3.Corners.LowerRight = CType(10, Short)
        Me.btnOpcijeRemove3.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcijeRemove3.Corners.UpperRight = CType(10, Short)
        Me.btnOpcijeRemove3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcijeRemove3.DesignerSelected = False
        Me.btnOpcijeRemove3.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcijeRemove3.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcijeRemove3.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcijeRemove3.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcijeRemove3.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcijeRemove3, "btnOpcijeRemove3")
        Me.btnOpcijeRemove3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcijeRemove3.ImageIndex = 0
        Me.btnOpcijeRemove3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove3.Name = "btnOpcijeRemove3"
        Me.btnOpcijeRemove3.SideImage = My.Resources.Resources.delete_database_32x32
        Me.btnOpcijeRemove3.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcijeRemove3.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove3.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcijeRemove2
        '
        Me.btnOpcijeRemove2.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcijeRemove2.ColorFillBlend = cBlendItems6
        Me.btnOpcijeRemove2.Corners.All = CType(10, Short)
        Me.btnOpcijeRemove2.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcijeRemove2.Corners.LowerRight = CType(10, Short)
        Me.btnOpcijeRemove2.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcijeRemove2.Corners.UpperRight = CType(10, Short)
        Me.btnOpcijeRemove2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcijeRemove2.DesignerSelected = False
        Me.btnOpcijeRemove2.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcijeRemove2.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcijeRemove2.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcijeRemove2.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcijeRemove2.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcijeRemove2, "btnOpcijeRemove2")
        Me.btnOpcijeRemove2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcijeRemove2.ImageIndex = 0
        Me.btnOpcijeRemove2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove2.Name = "btnOpcijeRemove2"
        Me.btnOpcijeRemove2.SideImage = My.Resources.Resources.delete_database_32x32
        Me.btnOpcijeRemove2.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcijeRemove2.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove2.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcijeRemove1
        '
        Me.btnOpcijeRemove1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcijeRemove1.ColorFillBlend = cBlendItems7
        Me.btnOpcijeRemove1.Corners.All = CType(10, Short)
        Me.btnOpcijeRemove1.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcijeRemove1.Corners.LowerRight = CType(10, Short)
        Me.btnOpcijeRemove1.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcijeRemove1.Corners.UpperRight = CType(10, Short)
        Me.btnOpcijeRemove1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcijeRemove1.DesignerSelected = False
        Me.btnOpcijeRemove1.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcijeRemove1.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcijeRemove1.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcijeRemove1.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcijeRemove1.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcijeRemove1, "btnOpcijeRemove1")
        Me.btnOpcijeRemove1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcijeRemove1.ImageIndex = 0
        Me.btnOpcijeRemove1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove1.Name = "btnOpcijeRemove1"
        Me.btnOpcijeRemove1.SideImage = My.Resources.Resources.delete_database_32x32
        Me.btnOpcijeRemove1.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcijeRemove1.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcijeRemove1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'chkObvezneOpcije
        '
        resources.ApplyResources(Me.chkObvezneOpcije, "chkObvezneOpcije")
        Me.chkObvezneOpcije.Checked = True
        Me.chkObvezneOpcije.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkObvezneOpcije.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkObvezneOpcije.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkObvezneOpcije.Name = "chkObvezneOpcije"
        Me.chkObvezneOpcije.UseVisualStyleBackColor = True
        '
        'btnOpcije5
        '
        Me.btnOpcije5.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcije5.ColorFillBlend = cBlendItems8
        Me.btnOpcije5.Corners.All = CType(10, Short)
        Me.btnOpcije5.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcije5.Corners.LowerRight = CType(10, Short)
        Me.btnOpcije5.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcije5.Corners.UpperRight = CType(10, Short)
        Me.btnOpcije5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije5.DesignerSelected = False
        Me.btnOpcije5.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcije5.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcije5.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcije5.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcije5.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcije5, "btnOpcije5")
        Me.btnOpcije5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcije5.ImageIndex = 0
        Me.btnOpcije5.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije5.Name = "btnOpcije5"
        Me.btnOpcije5.SideImage = My.Resources.Resources.zoomplus
        Me.btnOpcije5.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcije5.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije5.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcije4
        '
        Me.btnOpcije4.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcije4.ColorFillBlend = cBlendItems9
        Me.btnOpcije4.Corners.All = CType(10, Short)
        Me.btnOpcije4.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcije4.Corners.LowerRight = CType(10, Short)
        Me.btnOpcije4.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcije4.Corners.UpperRight = CType(10, Short)
        Me.btnOpcije4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije4.DesignerSelected = False
        Me.btnOpcije4.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcije4.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcije4.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcije4.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcije4.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcije4, "btnOpcije4")
        Me.btnOpcije4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcije4.ImageIndex = 0
        Me.btnOpcije4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije4.Name = "btnOpcije4"
        Me.btnOpcije4.SideImage = My.Resources.Resources.zoomplus
        Me.btnOpcije4.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcije4.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije4.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcije3
        '
        Me.btnOpcije3.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcije3.ColorFillBlend = cBlendItems10
        Me.btnOpcije3.Corners.All = CType(10, Short)
        Me.btnOpcije3.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcije3.Corners.LowerRight = CType(10, Short)
        Me.btnOpcije3.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcije3.Corners.UpperRight = CType(10, Short)
        Me.btnOpcije3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije3.DesignerSelected = False
        Me.btnOpcije3.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcije3.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcije3.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcije3.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcije3.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcije3, "btnOpcije3")
        Me.btnOpcije3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcije3.ImageIndex = 0
        Me.btnOpcije3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije3.Name = "btnOpcije3"
        Me.btnOpcije3.SideImage = My.Resources.Resources.zoomplus
        Me.btnOpcije3.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcije3.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije3.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcije2
        '
        Me.btnOpcije2.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcije2.ColorFillBlend = cBlendItems11
        Me.btnOpcije2.Corners.All = CType(10, Short)
        Me.btnOpcije2.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcije2.Corners.LowerRight = CType(10, Short)
        Me.btnOpcije2.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcije2.Corners.UpperRight = CType(10, Short)
        Me.btnOpcije2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije2.DesignerSelected = False
        Me.btnOpcije2.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcije2.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcije2.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcije2.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcije2.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcije2, "btnOpcije2")
        Me.btnOpcije2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcije2.ImageIndex = 0
        Me.btnOpcije2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije2.Name = "btnOpcije2"
        Me.btnOpcije2.SideImage = My.Resources.Resources.zoomplus
        Me.btnOpcije2.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcije2.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije2.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOpcije1
        '
        Me.btnOpcije1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOpcije1.ColorFillBlend = cBlendItems12
        Me.btnOpcije1.Corners.All = CType(10, Short)
        Me.btnOpcije1.Corners.LowerLeft = CType(10, Short)
        Me.btnOpcije1.Corners.LowerRight = CType(10, Short)
        Me.btnOpcije1.Corners.UpperLeft = CType(10, Short)
        Me.btnOpcije1.Corners.UpperRight = CType(10, Short)
        Me.btnOpcije1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije1.DesignerSelected = False
        Me.btnOpcije1.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOpcije1.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOpcije1.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOpcije1.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOpcije1.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOpcije1, "btnOpcije1")
        Me.btnOpcije1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcije1.ImageIndex = 0
        Me.btnOpcije1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije1.Name = "btnOpcije1"
        Me.btnOpcije1.SideImage = My.Resources.Resources.zoomplus
        Me.btnOpcije1.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpcije1.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnOpcije1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'txtOpcija5
        '
        Me.txtOpcija5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpcija5.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.txtOpcija5, "txtOpcija5")
        Me.txtOpcija5.Name = "txtOpcija5"
        Me.txtOpcija5.ReadOnly = True
        Me.txtOpcija5.TabStop = False
        '
        'nudOpcija5
        '
        resources.ApplyResources(Me.nudOpcija5, "nudOpcija5")
        Me.nudOpcija5.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija5.Name = "nudOpcija5"
        '
        'txtOpcija4
        '
        Me.txtOpcija4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpcija4.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.txtOpcija4, "txtOpcija4")
        Me.txtOpcija4.Name = "txtOpcija4"
        Me.txtOpcija4.ReadOnly = True
        Me.txtOpcija4.TabStop = False
        '
        'nudOpcija4
        '
        resources.ApplyResources(Me.nudOpcija4, "nudOpcija4")
        Me.nudOpcija4.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija4.Name = "nudOpcija4"
        '
        'txtOpcija3
        '
        Me.txtOpcija3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpcija3.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.txtOpcija3, "txtOpcija3")
        Me.txtOpcija3.Name = "txtOpcija3"
        Me.txtOpcija3.ReadOnly = True
        Me.txtOpcija3.TabStop = False
        '
        'nudOpcija3
        '
        resources.ApplyResources(Me.nudOpcija3, "nudOpcija3")
        Me.nudOpcija3.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija3.Name = "nudOpcija3"
        '
        'txtOpcija2
        '
        Me.txtOpcija2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpcija2.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.txtOpcija2, "txtOpcija2")
        Me.txtOpcija2.Name = "txtOpcija2"
        Me.txtOpcija2.ReadOnly = True
        Me.txtOpcija2.TabStop = False
        '
        'nudOpcija2
        '
        resources.ApplyResources(Me.nudOpcija2, "nudOpcija2")
        Me.nudOpcija2.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija2.Name = "nudOpcija2"
        '
        'txtOpcija1
        '
        Me.txtOpcija1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpcija1.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.txtOpcija1, "txtOpcija1")
        Me.txtOpcija1.Name = "txtOpcija1"
        Me.txtOpcija1.ReadOnly = True
        Me.txtOpcija1.TabStop = False
        '
        'nudOpcija1
        '
        resources.ApplyResources(Me.nudOpcija1, "nudOpcija1")
        Me.nudOpcija1.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija1.Name = "nudOpcija1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Name = "Label23"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNoviArtikli)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.nudPrinter)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblNoviArtikli
        '
        resources.ApplyResources(Me.lblNoviArtikli, "lblNoviArtikli")
        Me.lblNoviArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNoviArtikli.Name = "lblNoviArtikli"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'nudPrinter
        '
        Me.nudPrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.nudPrinter, "nudPrinter")
        Me.nudPrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudPrinter.Name = "nudPrinter"
        Me.nudPrinter.TabStop = False
        '
        'btnSpremi
        '
        Me.btnSpremi.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSpremi.ColorFillBlend = cBlendItems1
        Me.btnSpremi.Corners.All = CType(10, Short)
        Me.btnSpremi.Corners.LowerLeft = CType(10, Short)
        Me.btnSpremi.Corners.LowerRight = CType(10, Short)
        Me.btnSpremi.Corners.UpperLeft = CType(10, Short)
        Me.btnSpremi.Corners.UpperRight = CType(10, Short)
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.DesignerSelected = False
        Me.btnSpremi.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnSpremi.FocalPoints.CenterPtX = 0.4461538!
        Me.btnSpremi.FocalPoints.CenterPtY = 0.4878049!
        Me.btnSpremi.FocalPoints.FocusPtX = 0.4615385!
        Me.btnSpremi.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.ImageIndex = 0
        Me.btnSpremi.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = cBlendItems13
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnDown.FocalPoints.CenterPtX = 0.4852941!
        Me.btnDown.FocalPoints.CenterPtY = 0.4888889!
        Me.btnDown.FocalPoints.FocusPtX = 0.4923077!
        Me.btnDown.FocalPoints.FocusPtY = 0.5121951!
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
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems14
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnUP.FocalPoints.CenterPtX = 0.4461538!
        Me.btnUP.FocalPoints.CenterPtY = 0.4878049!
        Me.btnUP.FocalPoints.FocusPtX = 0.4615385!
        Me.btnUP.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = My.Resources.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmArtikliCent
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnIzlaz)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmArtikliCent"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nudOpcija5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudPrinter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvArtikli As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOpcija5 As System.Windows.Forms.TextBox
    Friend WithEvents nudOpcija5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija4 As System.Windows.Forms.TextBox
    Friend WithEvents nudOpcija4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija3 As System.Windows.Forms.TextBox
    Friend WithEvents nudOpcija3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija2 As System.Windows.Forms.TextBox
    Friend WithEvents nudOpcija2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija1 As System.Windows.Forms.TextBox
    Friend WithEvents nudOpcija1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnOpcije1 As CButtonLib.CButton
    Friend WithEvents btnOpcije5 As CButtonLib.CButton
    Friend WithEvents btnOpcije4 As CButtonLib.CButton
    Friend WithEvents btnOpcije3 As CButtonLib.CButton
    Friend WithEvents btnOpcije2 As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSpremi As CButtonLib.CButton
    Friend WithEvents chkObvezneOpcije As System.Windows.Forms.CheckBox
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudPrinter As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOpcijeRemove5 As CButtonLib.CButton
    Friend WithEvents btnOpcijeRemove4 As CButtonLib.CButton
    Friend WithEvents btnOpcijeRemove3 As CButtonLib.CButton
    Friend WithEvents btnOpcijeRemove2 As CButtonLib.CButton
    Friend WithEvents btnOpcijeRemove1 As CButtonLib.CButton
    Friend WithEvents lblNoviArtikli As System.Windows.Forms.Label
End Class
