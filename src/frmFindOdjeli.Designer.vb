<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindOdjeli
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
        Dim CBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindOdjeli))
        Dim CBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.chkOznaciSve = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvOdjeli = New System.Windows.Forms.DataGridView()
        Me.OdabirOdjeli = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvOdjeli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnOdustani)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Controls.Add(Me.chkOznaciSve)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = CBlendItems11
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FocalPoints.CenterPtX = 0.4949495!
        Me.btnOdustani.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdustani.Image = My.Resources.Resources.cancel_32
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdustani.TextShadow = System.Drawing.Color.Black
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems12.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOK.ColorFillBlend = CBlendItems12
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
        Me.btnOK.ForeColor = System.Drawing.Color.Khaki
        Me.btnOK.Image = My.Resources.Resources.ok_32
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'chkOznaciSve
        '
        resources.ApplyResources(Me.chkOznaciSve, "chkOznaciSve")
        Me.chkOznaciSve.BackColor = System.Drawing.Color.Transparent
        Me.chkOznaciSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkOznaciSve.Name = "chkOznaciSve"
        Me.chkOznaciSve.TabStop = False
        Me.chkOznaciSve.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvOdjeli)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvOdjeli
        '
        Me.dgvOdjeli.AllowUserToAddRows = False
        Me.dgvOdjeli.AllowUserToDeleteRows = False
        Me.dgvOdjeli.AllowUserToResizeColumns = False
        Me.dgvOdjeli.AllowUserToResizeRows = False
        Me.dgvOdjeli.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOdjeli.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvOdjeli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOdjeli.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OdabirOdjeli, Me.ID1, Me.Naziv1})
        Me.dgvOdjeli.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOdjeli.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.dgvOdjeli, "dgvOdjeli")
        Me.dgvOdjeli.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvOdjeli.Name = "dgvOdjeli"
        Me.dgvOdjeli.ReadOnly = True
        Me.dgvOdjeli.RowHeadersVisible = False
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvOdjeli.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvOdjeli.RowTemplate.Height = 25
        Me.dgvOdjeli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOdjeli.TabStop = False
        '
        'OdabirOdjeli
        '
        resources.ApplyResources(Me.OdabirOdjeli, "OdabirOdjeli")
        Me.OdabirOdjeli.Name = "OdabirOdjeli"
        Me.OdabirOdjeli.ReadOnly = True
        '
        'ID1
        '
        Me.ID1.DataPropertyName = "ID1"
        resources.ApplyResources(Me.ID1, "ID1")
        Me.ID1.Name = "ID1"
        Me.ID1.ReadOnly = True
        '
        'Naziv1
        '
        Me.Naziv1.DataPropertyName = "Naziv1"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Naziv1, "Naziv1")
        Me.Naziv1.Name = "Naziv1"
        Me.Naziv1.ReadOnly = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = CBlendItems4
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown.FocalPoints.CenterPtY = 0.5102041!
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
        CBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = CBlendItems6
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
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
        'frmFindOdjeli
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindOdjeli"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvOdjeli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOznaciSve As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvOdjeli As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OdabirOdjeli As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ID1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
