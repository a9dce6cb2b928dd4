<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_rezervacije_stolova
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_rezervacije_stolova))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.dgvRajoni = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.time_picker = New System.Windows.Forms.DateTimePicker()
        Me.mCal = New System.Windows.Forms.MonthCalendar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.dgvRajoni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btnIzlaz.Shape = CButtonLib.CButton.eShape.Rounded
        Me.btnIzlaz.TextShadowShow = False
        '
        'dgvRajoni
        '
        Me.dgvRajoni.AllowUserToAddRows = False
        Me.dgvRajoni.AllowUserToDeleteRows = False
        Me.dgvRajoni.AllowUserToResizeColumns = False
        Me.dgvRajoni.AllowUserToResizeRows = False
        Me.dgvRajoni.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvRajoni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRajoni.ColumnHeadersVisible = False
        Me.dgvRajoni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Naziv})
        Me.dgvRajoni.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRajoni.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRajoni.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.dgvRajoni, "dgvRajoni")
        Me.dgvRajoni.MultiSelect = False
        Me.dgvRajoni.Name = "dgvRajoni"
        Me.dgvRajoni.ReadOnly = True
        Me.dgvRajoni.RowHeadersVisible = False
        Me.dgvRajoni.RowTemplate.Height = 40
        Me.dgvRajoni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRajoni.ShowCellErrors = False
        Me.dgvRajoni.ShowCellToolTips = False
        Me.dgvRajoni.ShowEditingIcon = False
        Me.dgvRajoni.ShowRowErrors = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Name = "Label1"
        '
        'time_picker
        '
        resources.ApplyResources(Me.time_picker, "time_picker")
        Me.time_picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.time_picker.Name = "time_picker"
        Me.time_picker.ShowUpDown = True
        Me.time_picker.Value = New Date(2016, 2, 26, 0, 0, 0, 0)
        '
        'mCal
        '
        Me.mCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.mCal, "mCal")
        Me.mCal.MaxSelectionCount = 1
        Me.mCal.Name = "mCal"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frm_rezervacije_stolova
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.mCal)
        Me.Controls.Add(Me.time_picker)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvRajoni)
        Me.Controls.Add(Me.btnIzlaz)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_rezervacije_stolova"
        CType(Me.dgvRajoni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents dgvRajoni As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents time_picker As System.Windows.Forms.DateTimePicker
    Friend WithEvents mCal As System.Windows.Forms.MonthCalendar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
