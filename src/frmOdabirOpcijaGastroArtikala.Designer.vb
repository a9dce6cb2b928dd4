<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOdabirOpcijaGastroArtikala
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
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOdabirOpcijaGastroArtikala))
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.btnOdaberi = New CButtonLib.CButton()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvGrupe = New System.Windows.Forms.DataGridView()
        Me.IDGrupe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivGrupe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvOpcije = New System.Windows.Forms.DataGridView()
        Me.IDGrupe1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDOpcije1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivOpcije1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown1 = New CButtonLib.CButton()
        Me.btnUP1 = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvGrupe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOdaberi
        '
        Me.btnOdaberi.BorderColor = System.Drawing.Color.PaleGoldenrod
    CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
    CBlendItems1.iPoint = New Single() {0!, 1!}
    Me.btnOdaberi.ColorFillBlend = CBlendItems1
    Me.btnOdaberi.Corners.All = CType(10,Short)
    Me.btnOdaberi.Corners.LowerLeft = CType(10,Short)
    Me.btnOdaberi.Corners.LowerRight = CType(10,Short)
    Me.btnOdaberi.Corners.UpperLeft = CType(10,Short)
    Me.btnOdaberi.Corners.UpperRight = CType(10,Short)
    Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnOdaberi.DesignerSelected = false
    Me.btnOdaberi.FillType = CButtonLib.CButton.eFillType.Gradient
    Me.btnOdaberi.FocalPoints.CenterPtX = 0.4461538!
    Me.btnOdaberi.FocalPoints.CenterPtY = 0.4878049!
    Me.btnOdaberi.FocalPoints.FocusPtX = 0.4615385!
    Me.btnOdaberi.FocalPoints.FocusPtY = 0.4796748!
    resources.ApplyResources(Me.btnOdaberi, "btnOdaberi")
    Me.btnOdaberi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnOdaberi.ImageIndex = 0
    Me.btnOdaberi.ImageSize = New System.Drawing.Size(32, 32)
    Me.btnOdaberi.Name = "btnOdaberi"
    Me.btnOdaberi.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
    CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
    CBlendItems2.iPoint = New Single() {0!, 1!}
    Me.btnIzlaz.ColorFillBlend = CBlendItems2
    Me.btnIzlaz.Corners.All = CType(10,Short)
    Me.btnIzlaz.Corners.LowerLeft = CType(10,Short)
    Me.btnIzlaz.Corners.LowerRight = CType(10,Short)
    Me.btnIzlaz.Corners.UpperLeft = CType(10,Short)
    Me.btnIzlaz.Corners.UpperRight = CType(10,Short)
    Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnIzlaz.DesignerSelected = false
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
        Me.GroupBox1.Controls.Add(Me.dgvGrupe)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'dgvGrupe
        '
        Me.dgvGrupe.AllowUserToAddRows = False
        Me.dgvGrupe.AllowUserToDeleteRows = False
        Me.dgvGrupe.AllowUserToResizeColumns = False
        Me.dgvGrupe.AllowUserToResizeRows = False
        Me.dgvGrupe.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGrupe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGrupe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGrupe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDGrupe, Me.NazivGrupe})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGrupe.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvGrupe, "dgvGrupe")
        Me.dgvGrupe.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvGrupe.MultiSelect = False
        Me.dgvGrupe.Name = "dgvGrupe"
        Me.dgvGrupe.ReadOnly = True
        Me.dgvGrupe.RowHeadersVisible = False
        Me.dgvGrupe.RowTemplate.Height = 31
        Me.dgvGrupe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGrupe.TabStop = False
        '
        'IDGrupe
        '
        Me.IDGrupe.DataPropertyName = "IDGrupe"
        resources.ApplyResources(Me.IDGrupe, "IDGrupe")
        Me.IDGrupe.Name = "IDGrupe"
        Me.IDGrupe.ReadOnly = True
        '
        'NazivGrupe
        '
        Me.NazivGrupe.DataPropertyName = "NazivGrupe"
        resources.ApplyResources(Me.NazivGrupe, "NazivGrupe")
        Me.NazivGrupe.Name = "NazivGrupe"
        Me.NazivGrupe.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvOpcije)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvOpcije
        '
        Me.dgvOpcije.AllowUserToAddRows = False
        Me.dgvOpcije.AllowUserToDeleteRows = False
        Me.dgvOpcije.AllowUserToResizeColumns = False
        Me.dgvOpcije.AllowUserToResizeRows = False
        Me.dgvOpcije.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOpcije.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvOpcije.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOpcije.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDGrupe1, Me.IDOpcije1, Me.NazivOpcije1})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOpcije.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.dgvOpcije, "dgvOpcije")
        Me.dgvOpcije.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvOpcije.MultiSelect = False
        Me.dgvOpcije.Name = "dgvOpcije"
        Me.dgvOpcije.ReadOnly = True
        Me.dgvOpcije.RowHeadersVisible = False
        Me.dgvOpcije.RowTemplate.Height = 31
        Me.dgvOpcije.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOpcije.TabStop = False
        '
        'IDGrupe1
        '
        Me.IDGrupe1.DataPropertyName = "IDGrupe1"
        resources.ApplyResources(Me.IDGrupe1, "IDGrupe1")
        Me.IDGrupe1.Name = "IDGrupe1"
        Me.IDGrupe1.ReadOnly = True
        '
        'IDOpcije1
        '
        Me.IDOpcije1.DataPropertyName = "IDOpcije1"
        resources.ApplyResources(Me.IDOpcije1, "IDOpcije1")
        Me.IDOpcije1.Name = "IDOpcije1"
        Me.IDOpcije1.ReadOnly = True
        '
        'NazivOpcije1
        '
        Me.NazivOpcije1.DataPropertyName = "NazivOpcije1"
        resources.ApplyResources(Me.NazivOpcije1, "NazivOpcije1")
        Me.NazivOpcije1.Name = "NazivOpcije1"
        Me.NazivOpcije1.ReadOnly = True
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
    CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
    CBlendItems3.iPoint = New Single() {0!, 1!}
    Me.btnDown.ColorFillBlend = CBlendItems3
    Me.btnDown.Corners.All = CType(10,Short)
    Me.btnDown.Corners.LowerLeft = CType(10,Short)
    Me.btnDown.Corners.LowerRight = CType(10,Short)
    Me.btnDown.Corners.UpperLeft = CType(10,Short)
    Me.btnDown.Corners.UpperRight = CType(10,Short)
    Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnDown.DesignerSelected = false
    Me.btnDown.FillType = CButtonLib.CButton.eFillType.Gradient
    Me.btnDown.FocalPoints.CenterPtX = 0.4852941!
    Me.btnDown.FocalPoints.CenterPtY = 0.4888889!
    Me.btnDown.FocalPoints.FocusPtX = 0.4923077!
    Me.btnDown.FocalPoints.FocusPtY = 0.5121951!
    resources.ApplyResources(Me.btnDown, "btnDown")
    Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnDown.Image = Global.SmartPOS.My.Resources.Resources.down_32x32
    Me.btnDown.ImageIndex = 0
    Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
    Me.btnDown.Name = "btnDown"
    Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
    CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
    CBlendItems4.iPoint = New Single() {0!, 1!}
    Me.btnUP.ColorFillBlend = CBlendItems4
    Me.btnUP.Corners.All = CType(10,Short)
    Me.btnUP.Corners.LowerLeft = CType(10,Short)
    Me.btnUP.Corners.LowerRight = CType(10,Short)
    Me.btnUP.Corners.UpperLeft = CType(10,Short)
    Me.btnUP.Corners.UpperRight = CType(10,Short)
    Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnUP.DesignerSelected = false
    Me.btnUP.FillType = CButtonLib.CButton.eFillType.Gradient
    Me.btnUP.FocalPoints.CenterPtX = 0.4461538!
    Me.btnUP.FocalPoints.CenterPtY = 0.4878049!
    Me.btnUP.FocalPoints.FocusPtX = 0.4615385!
    Me.btnUP.FocalPoints.FocusPtY = 0.4796748!
    resources.ApplyResources(Me.btnUP, "btnUP")
    Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnUP.Image = Global.SmartPOS.My.Resources.Resources.up_32x32
    Me.btnUP.ImageIndex = 0
    Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
    Me.btnUP.Name = "btnUP"
    Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown1
        '
        Me.btnDown1.BorderColor = System.Drawing.Color.PaleGoldenrod
    CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
    CBlendItems5.iPoint = New Single() {0!, 1!}
    Me.btnDown1.ColorFillBlend = CBlendItems5
    Me.btnDown1.Corners.All = CType(10,Short)
    Me.btnDown1.Corners.LowerLeft = CType(10,Short)
    Me.btnDown1.Corners.LowerRight = CType(10,Short)
    Me.btnDown1.Corners.UpperLeft = CType(10,Short)
    Me.btnDown1.Corners.UpperRight = CType(10,Short)
    Me.btnDown1.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnDown1.DesignerSelected = false
    Me.btnDown1.FillType = CButtonLib.CButton.eFillType.Gradient
    Me.btnDown1.FocalPoints.CenterPtX = 0.4852941!
    Me.btnDown1.FocalPoints.CenterPtY = 0.4888889!
    Me.btnDown1.FocalPoints.FocusPtX = 0.4923077!
    Me.btnDown1.FocalPoints.FocusPtY = 0.5121951!
    resources.ApplyResources(Me.btnDown1, "btnDown1")
    Me.btnDown1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnDown1.Image = Global.SmartPOS.My.Resources.Resources.down_32x32
    Me.btnDown1.ImageIndex = 0
    Me.btnDown1.ImageSize = New System.Drawing.Size(32, 32)
    Me.btnDown1.Name = "btnDown1"
    Me.btnDown1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP1
        '
        Me.btnUP1.BorderColor = System.Drawing.Color.PaleGoldenrod
    CBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
    CBlendItems6.iPoint = New Single() {0!, 1!}
    Me.btnUP1.ColorFillBlend = CBlendItems6
    Me.btnUP1.Corners.All = CType(10,Short)
    Me.btnUP1.Corners.LowerLeft = CType(10,Short)
    Me.btnUP1.Corners.LowerRight = CType(10,Short)
    Me.btnUP1.Corners.UpperLeft = CType(10,Short)
    Me.btnUP1.Corners.UpperRight = CType(10,Short)
    Me.btnUP1.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnUP1.DesignerSelected = false
    Me.btnUP1.FillType = CButtonLib.CButton.eFillType.Gradient
    Me.btnUP1.FocalPoints.CenterPtX = 0.4461538!
    Me.btnUP1.FocalPoints.CenterPtY = 0.4878049!
    Me.btnUP1.FocalPoints.FocusPtX = 0.4615385!
    Me.btnUP1.FocalPoints.FocusPtY = 0.4796748!
    resources.ApplyResources(Me.btnUP1, "btnUP1")
    Me.btnUP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnUP1.Image = Global.SmartPOS.My.Resources.Resources.up_32x32
    Me.btnUP1.ImageIndex = 0
    Me.btnUP1.ImageSize = New System.Drawing.Size(32, 32)
    Me.btnUP1.Name = "btnUP1"
    Me.btnUP1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmOdabirOpcijaGastroArtikala
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDown1)
        Me.Controls.Add(Me.btnUP1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmOdabirOpcijaGastroArtikala"
        Me.GroupBox1.ResumeLayout(false)
        CType(Me.dgvGrupe,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox2.ResumeLayout(false)
        CType(Me.dgvOpcije,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents btnOdaberi As CButtonLib.CButton
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvGrupe As System.Windows.Forms.DataGridView
    Friend WithEvents dgvOpcije As System.Windows.Forms.DataGridView
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents IDGrupe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivGrupe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDown1 As CButtonLib.CButton
    Friend WithEvents btnUP1 As CButtonLib.CButton
    Friend WithEvents IDGrupe1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDOpcije1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivOpcije1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
