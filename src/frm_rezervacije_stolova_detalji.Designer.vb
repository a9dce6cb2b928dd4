<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_rezervacije_stolova_detalji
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_rezervacije_stolova_detalji))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.lbl_stol = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dt_od = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dt_do = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.napomena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnIzlaz = New CButtonLib.CButton()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_stol
        '
        resources.ApplyResources(Me.lbl_stol, "lbl_stol")
        Me.lbl_stol.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_stol.Name = "lbl_stol"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Name = "Label1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stol, Me.dt_od, Me.dt_do, Me.naziv, Me.napomena})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1.GridColor = System.Drawing.Color.Maroon
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        '
        'stol
        '
        resources.ApplyResources(Me.stol, "stol")
        Me.stol.Name = "stol"
        Me.stol.ReadOnly = True
        '
        'dt_od
        '
        resources.ApplyResources(Me.dt_od, "dt_od")
        Me.dt_od.Name = "dt_od"
        Me.dt_od.ReadOnly = True
        '
        'dt_do
        '
        resources.ApplyResources(Me.dt_do, "dt_do")
        Me.dt_do.Name = "dt_do"
        Me.dt_do.ReadOnly = True
        '
        'naziv
        '
        resources.ApplyResources(Me.naziv, "naziv")
        Me.naziv.Name = "naziv"
        Me.naziv.ReadOnly = True
        '
        'napomena
        '
        resources.ApplyResources(Me.napomena, "napomena")
        Me.napomena.Name = "napomena"
        Me.napomena.ReadOnly = True
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.5!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = cBlendItems1
        Me.btnIzlaz.Corners.All = CType(5, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(5, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(5, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(5, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(5, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIzlaz.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.85!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.522388!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.1310345!
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Shape = CButtonLib.CButton.eShape.Ellipse
        Me.btnIzlaz.TextShadowShow = False
        '
        'frm_rezervacije_stolova_detalji
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_stol)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_rezervacije_stolova_detalji"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_stol As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dt_od As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dt_do As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents napomena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnIzlaz As CButtonLib.CButton
End Class
