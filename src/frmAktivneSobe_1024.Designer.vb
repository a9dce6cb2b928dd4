<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAktivneSobe_1024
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAktivneSobe_1024))
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnIdentifikacija = New CButtonLib.CButton()
        Me.btnOdaberi = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvAktivneSobe = New System.Windows.Forms.DataGridView()
        Me.IDSobe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDRezervacije = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivSobe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImeGosta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDTag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojGosta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumDolaska = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumOdlaska = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AktivneSobeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenveRiaDataSet = New SmartPOS.RenveRiaDataSet()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvAktivneSobe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AktivneSobeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnIdentifikacija)
        Me.GroupBox1.Controls.Add(Me.btnOdaberi)
        Me.GroupBox1.Controls.Add(Me.btnOdustani)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnIdentifikacija
        '
        Me.btnIdentifikacija.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnIdentifikacija.ColorFillBlend = cBlendItems1
        Me.btnIdentifikacija.Corners.All = CType(10, Short)
        Me.btnIdentifikacija.Corners.LowerLeft = CType(10, Short)
        Me.btnIdentifikacija.Corners.LowerRight = CType(10, Short)
        Me.btnIdentifikacija.Corners.UpperLeft = CType(10, Short)
        Me.btnIdentifikacija.Corners.UpperRight = CType(10, Short)
        Me.btnIdentifikacija.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIdentifikacija.DesignerSelected = False
        Me.btnIdentifikacija.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnIdentifikacija.FocalPoints.CenterPtX = 0.4461538!
        Me.btnIdentifikacija.FocalPoints.CenterPtY = 0.4878049!
        Me.btnIdentifikacija.FocalPoints.FocusPtX = 0.4615385!
        Me.btnIdentifikacija.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnIdentifikacija, "btnIdentifikacija")
        Me.btnIdentifikacija.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIdentifikacija.ImageIndex = 0
        Me.btnIdentifikacija.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIdentifikacija.Name = "btnIdentifikacija"
        Me.btnIdentifikacija.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOdaberi
        '
        Me.btnOdaberi.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdaberi.ColorFillBlend = cBlendItems2
        Me.btnOdaberi.Corners.All = CType(10, Short)
        Me.btnOdaberi.Corners.LowerLeft = CType(10, Short)
        Me.btnOdaberi.Corners.LowerRight = CType(10, Short)
        Me.btnOdaberi.Corners.UpperLeft = CType(10, Short)
        Me.btnOdaberi.Corners.UpperRight = CType(10, Short)
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdaberi.DesignerSelected = False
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
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = cBlendItems3
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOdustani.FocalPoints.CenterPtX = 0.4461538!
        Me.btnOdustani.FocalPoints.CenterPtY = 0.4878049!
        Me.btnOdustani.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvAktivneSobe)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvAktivneSobe
        '
        Me.dgvAktivneSobe.AllowUserToAddRows = False
        Me.dgvAktivneSobe.AllowUserToDeleteRows = False
        Me.dgvAktivneSobe.AllowUserToResizeColumns = False
        Me.dgvAktivneSobe.AllowUserToResizeRows = False
        Me.dgvAktivneSobe.AutoGenerateColumns = False
        Me.dgvAktivneSobe.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAktivneSobe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvAktivneSobe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAktivneSobe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDSobe, Me.IDRezervacije, Me.NazivSobe, Me.ImeGosta, Me.IDTag, Me.BrojGosta, Me.DatumDolaska, Me.DatumOdlaska})
        Me.dgvAktivneSobe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvAktivneSobe.DataSource = Me.AktivneSobeBindingSource
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAktivneSobe.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.dgvAktivneSobe, "dgvAktivneSobe")
        Me.dgvAktivneSobe.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvAktivneSobe.MultiSelect = False
        Me.dgvAktivneSobe.Name = "dgvAktivneSobe"
        Me.dgvAktivneSobe.ReadOnly = True
        Me.dgvAktivneSobe.RowHeadersVisible = False
        Me.dgvAktivneSobe.RowTemplate.DividerHeight = 2
        Me.dgvAktivneSobe.RowTemplate.Height = 44
        Me.dgvAktivneSobe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAktivneSobe.TabStop = False
        '
        'IDSobe
        '
        Me.IDSobe.DataPropertyName = "IDSobe"
        resources.ApplyResources(Me.IDSobe, "IDSobe")
        Me.IDSobe.Name = "IDSobe"
        Me.IDSobe.ReadOnly = True
        '
        'IDRezervacije
        '
        Me.IDRezervacije.DataPropertyName = "IDRezervacije"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IDRezervacije.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.IDRezervacije, "IDRezervacije")
        Me.IDRezervacije.Name = "IDRezervacije"
        Me.IDRezervacije.ReadOnly = True
        '
        'NazivSobe
        '
        Me.NazivSobe.DataPropertyName = "NazivSobe"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NazivSobe.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.NazivSobe, "NazivSobe")
        Me.NazivSobe.Name = "NazivSobe"
        Me.NazivSobe.ReadOnly = True
        '
        'ImeGosta
        '
        Me.ImeGosta.DataPropertyName = "ImeGosta"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ImeGosta.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.ImeGosta, "ImeGosta")
        Me.ImeGosta.Name = "ImeGosta"
        Me.ImeGosta.ReadOnly = True
        '
        'IDTag
        '
        Me.IDTag.DataPropertyName = "IDTag"
        resources.ApplyResources(Me.IDTag, "IDTag")
        Me.IDTag.Name = "IDTag"
        Me.IDTag.ReadOnly = True
        '
        'BrojGosta
        '
        Me.BrojGosta.DataPropertyName = "BrojGosta"
        resources.ApplyResources(Me.BrojGosta, "BrojGosta")
        Me.BrojGosta.Name = "BrojGosta"
        Me.BrojGosta.ReadOnly = True
        '
        'DatumDolaska
        '
        Me.DatumDolaska.DataPropertyName = "DatumDolaska"
        resources.ApplyResources(Me.DatumDolaska, "DatumDolaska")
        Me.DatumDolaska.Name = "DatumDolaska"
        Me.DatumDolaska.ReadOnly = True
        '
        'DatumOdlaska
        '
        Me.DatumOdlaska.DataPropertyName = "DatumOdlaska"
        resources.ApplyResources(Me.DatumOdlaska, "DatumOdlaska")
        Me.DatumOdlaska.Name = "DatumOdlaska"
        Me.DatumOdlaska.ReadOnly = True
        '
        'AktivneSobeBindingSource
        '
        Me.AktivneSobeBindingSource.DataMember = "AktivneSobe"
        Me.AktivneSobeBindingSource.DataSource = Me.RenveRiaDataSet
        '
        'RenveRiaDataSet
        '
        Me.RenveRiaDataSet.DataSetName = "RenveRiaDataSet"
        Me.RenveRiaDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = cBlendItems4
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
        Me.btnDown.Image = Global.SmartPOS.My.Resources.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems5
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
        Me.btnUP.Image = Global.SmartPOS.My.Resources.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmAktivneSobe_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAktivneSobe_1024"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvAktivneSobe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AktivneSobeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvAktivneSobe As System.Windows.Forms.DataGridView
    Friend WithEvents AktivneSobeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RenveRiaDataSet As SmartPOS.RenveRiaDataSet
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents IDSobe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDRezervacije As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivSobe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImeGosta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDTag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojGosta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumDolaska As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumOdlaska As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOdaberi As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnIdentifikacija As CButtonLib.CButton
End Class
