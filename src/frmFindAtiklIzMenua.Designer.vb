<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFindAtiklIzMenua
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindAtiklIzMenua))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvMenu = New System.Windows.Forms.DataGridView()
        Me.lblNazivMenua = New System.Windows.Forms.Label()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOdaberi = New CButtonLib.CButton()
        Me.IDMenu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Grupa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odabir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Odabir_Num = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PDVID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Min = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Max = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMenu
        '
        Me.dgvMenu.AllowUserToAddRows = False
        Me.dgvMenu.AllowUserToDeleteRows = False
        Me.dgvMenu.AllowUserToResizeColumns = False
        Me.dgvMenu.AllowUserToResizeRows = False
        Me.dgvMenu.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMenu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMenu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMenu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDMenu, Me.Grupa, Me.IDArtikla, Me.Odabir, Me.Odabir_Num, Me.NazivArtikla, Me.Kolicina, Me.PDVID, Me.PPID, Me.Min, Me.Max})
        Me.dgvMenu.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMenu.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.dgvMenu, "dgvMenu")
        Me.dgvMenu.MultiSelect = False
        Me.dgvMenu.Name = "dgvMenu"
        Me.dgvMenu.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMenu.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMenu.RowHeadersVisible = False
        Me.dgvMenu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMenu.RowTemplate.Height = 32
        Me.dgvMenu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'lblNazivMenua
        '
        Me.lblNazivMenua.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.lblNazivMenua, "lblNazivMenua")
        Me.lblNazivMenua.ForeColor = System.Drawing.Color.Maroon
        Me.lblNazivMenua.Name = "lblNazivMenua"
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = CBlendItems1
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
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = CBlendItems2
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
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = CBlendItems3
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FocalPoints.CenterPtX = 0.4242424!
        Me.btnOdustani.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdustani.Image = My.Resources.Resources.close_32x321
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdustani.TextShadow = System.Drawing.Color.Black
        '
        'btnOdaberi
        '
        Me.btnOdaberi.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdaberi.ColorFillBlend = CBlendItems4
        Me.btnOdaberi.Corners.All = CType(10, Short)
        Me.btnOdaberi.Corners.LowerLeft = CType(10, Short)
        Me.btnOdaberi.Corners.LowerRight = CType(10, Short)
        Me.btnOdaberi.Corners.UpperLeft = CType(10, Short)
        Me.btnOdaberi.Corners.UpperRight = CType(10, Short)
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdaberi.DesignerSelected = False
        Me.btnOdaberi.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdaberi.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOdaberi.FocalPoints.CenterPtY = 0.4459459!
        Me.btnOdaberi.FocalPoints.FocusPtX = 0.488!
        Me.btnOdaberi.FocalPoints.FocusPtY = 0.5675676!
        resources.ApplyResources(Me.btnOdaberi, "btnOdaberi")
        Me.btnOdaberi.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdaberi.Image = My.Resources.Resources.ok
        Me.btnOdaberi.ImageIndex = 0
        Me.btnOdaberi.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdaberi.TextShadow = System.Drawing.Color.Black
        '
        'IDMenu
        '
        Me.IDMenu.DataPropertyName = "IDMenu"
        resources.ApplyResources(Me.IDMenu, "IDMenu")
        Me.IDMenu.Name = "IDMenu"
        Me.IDMenu.ReadOnly = True
        '
        'Grupa
        '
        Me.Grupa.DataPropertyName = "Grupa"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Grupa.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Grupa, "Grupa")
        Me.Grupa.Name = "Grupa"
        Me.Grupa.ReadOnly = True
        Me.Grupa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Odabir
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle5.NullValue = CType(resources.GetObject("DataGridViewCellStyle3.NullValue"), Object)
        Me.Odabir.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Odabir, "Odabir")
        Me.Odabir.Image = My.Resources.Resources._stop
        Me.Odabir.Name = "Odabir"
        Me.Odabir.ReadOnly = True
        Me.Odabir.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Odabir_Num
        '
        resources.ApplyResources(Me.Odabir_Num, "Odabir_Num")
        Me.Odabir_Num.Name = "Odabir_Num"
        Me.Odabir_Num.ReadOnly = True
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "Naziv"
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        Me.NazivArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kolicina
        '
        Me.Kolicina.DataPropertyName = "Kolicina"
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        '
        'PDVID
        '
        Me.PDVID.DataPropertyName = "Porez"
        resources.ApplyResources(Me.PDVID, "PDVID")
        Me.PDVID.Name = "PDVID"
        Me.PDVID.ReadOnly = True
        '
        'PPID
        '
        Me.PPID.DataPropertyName = "PP"
        resources.ApplyResources(Me.PPID, "PPID")
        Me.PPID.Name = "PPID"
        Me.PPID.ReadOnly = True
        '
        'Min
        '
        Me.Min.DataPropertyName = "Min"
        resources.ApplyResources(Me.Min, "Min")
        Me.Min.Name = "Min"
        Me.Min.ReadOnly = True
        '
        'Max
        '
        Me.Max.DataPropertyName = "Max"
        resources.ApplyResources(Me.Max, "Max")
        Me.Max.Name = "Max"
        Me.Max.ReadOnly = True
        '
        'frmFindAtiklIzMenua
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.lblNazivMenua)
        Me.Controls.Add(Me.dgvMenu)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFindAtiklIzMenua"
        CType(Me.dgvMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMenu As DataGridView
    Friend WithEvents lblNazivMenua As Label
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOdaberi As CButtonLib.CButton
    Friend WithEvents IDMenu As DataGridViewTextBoxColumn
    Friend WithEvents Grupa As DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As DataGridViewTextBoxColumn
    Friend WithEvents Odabir As DataGridViewImageColumn
    Friend WithEvents Odabir_Num As DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As DataGridViewTextBoxColumn
    Friend WithEvents PDVID As DataGridViewTextBoxColumn
    Friend WithEvents PPID As DataGridViewTextBoxColumn
    Friend WithEvents Min As DataGridViewTextBoxColumn
    Friend WithEvents Max As DataGridViewTextBoxColumn
End Class
