<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindOtvaranjeStola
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
        Dim ColorFillBlend1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindOtvaranjeStola))
        Dim ColorFillBlend2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim ColorFillBlend3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim ColorFillBlend4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.lblNatpis = New System.Windows.Forms.Label()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.plus = New System.Windows.Forms.DataGridViewImageColumn()
        Me.kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.minus = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Opis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        ColorFillBlend1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        ColorFillBlend1.iPoint = New Single() {0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = ColorFillBlend1
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FocalPoints.CenterPtX = 0.5050505!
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
        ColorFillBlend2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        ColorFillBlend2.iPoint = New Single() {0!, 1.0!}
        Me.btnOK.ColorFillBlend = ColorFillBlend2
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
        Me.btnOK.Image = My.Resources.ok
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'lblNatpis
        '
        resources.ApplyResources(Me.lblNatpis, "lblNatpis")
        Me.lblNatpis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNatpis.Name = "lblNatpis"
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        ColorFillBlend3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        ColorFillBlend3.iPoint = New Single() {0!, 1.0!}
        Me.btnUP.ColorFillBlend = ColorFillBlend3
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP.FocalPoints.CenterPtX = 0.453125!
        Me.btnUP.FocalPoints.CenterPtY = 0.4897959!
        Me.btnUP.FocalPoints.FocusPtX = 0.4615385!
        Me.btnUP.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = My.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TabStop = False
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        ColorFillBlend4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        ColorFillBlend4.iPoint = New Single() {0!, 1.0!}
        Me.btnDown.ColorFillBlend = ColorFillBlend4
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
        Me.btnDown.Image = My.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabStop = False
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.ColumnHeadersVisible = False
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.plus, Me.kolicina, Me.minus, Me.Opis})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.dgv, "dgv")
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv.RowTemplate.Height = 34
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.TabStop = False
        '
        'plus
        '
        Me.plus.DataPropertyName = "plus"
        resources.ApplyResources(Me.plus, "plus")
        Me.plus.Image = My.Resources.add
        Me.plus.Name = "plus"
        Me.plus.ReadOnly = True
        Me.plus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'kolicina
        '
        Me.kolicina.DataPropertyName = "kolicina"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.kolicina.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.kolicina, "kolicina")
        Me.kolicina.Name = "kolicina"
        Me.kolicina.ReadOnly = True
        Me.kolicina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'minus
        '
        Me.minus.DataPropertyName = "minus"
        resources.ApplyResources(Me.minus, "minus")
        Me.minus.Image = My.Resources.delete
        Me.minus.Name = "minus"
        Me.minus.ReadOnly = True
        Me.minus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Opis
        '
        Me.Opis.DataPropertyName = "Opis"
        resources.ApplyResources(Me.Opis, "Opis")
        Me.Opis.Name = "Opis"
        Me.Opis.ReadOnly = True
        Me.Opis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'frmFindOtvaranjeStola
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNatpis)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmFindOtvaranjeStola"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents lblNatpis As System.Windows.Forms.Label
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents plus As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents minus As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Opis As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
