<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPregledEvidencijeRadnogVremena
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPregledEvidencijeRadnogVremena))
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPrikazi = New CButtonLib.CButton()
        Me.btnIspis = New CButtonLib.CButton()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDatumDo = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDatumOd = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.IDOper = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImeOperatera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FiskalniDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Prijava = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odjava = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UkupnoRada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dgvOper = New System.Windows.Forms.DataGridView()
        Me.IDOper1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImeOperatera1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown2 = New CButtonLib.CButton()
        Me.btnUP2 = New CButtonLib.CButton()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvOper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.btnPrikazi)
        Me.GroupBox2.Controls.Add(Me.btnIspis)
        Me.GroupBox2.Controls.Add(Me.btnOdustani)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnPrikazi
        '
        Me.btnPrikazi.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems5.iPoint = New Single() {0!, 1.0!}
        Me.btnPrikazi.ColorFillBlend = CBlendItems5
        Me.btnPrikazi.Corners.All = CType(10, Short)
        Me.btnPrikazi.Corners.LowerLeft = CType(10, Short)
        Me.btnPrikazi.Corners.LowerRight = CType(10, Short)
        Me.btnPrikazi.Corners.UpperLeft = CType(10, Short)
        Me.btnPrikazi.Corners.UpperRight = CType(10, Short)
        Me.btnPrikazi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrikazi.DesignerSelected = False
        Me.btnPrikazi.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPrikazi.FocalPoints.CenterPtX = CType(0.4747475!, Single)
        Me.btnPrikazi.FocalPoints.CenterPtY = CType(0.472973!, Single)
        Me.btnPrikazi.FocalPoints.FocusPtX = CType(0.4848485!, Single)
        Me.btnPrikazi.FocalPoints.FocusPtY = CType(0.5675676!, Single)
        resources.ApplyResources(Me.btnPrikazi, "btnPrikazi")
        Me.btnPrikazi.ForeColor = System.Drawing.Color.Khaki
        Me.btnPrikazi.Image = My.Resources.Resources.ok
        Me.btnPrikazi.ImageIndex = 0
        Me.btnPrikazi.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPrikazi.Name = "btnPrikazi"
        Me.btnPrikazi.TabStop = False
        Me.btnPrikazi.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnPrikazi.TextShadow = System.Drawing.Color.Black
        '
        'btnIspis
        '
        Me.btnIspis.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btnIspis.ColorFillBlend = CBlendItems1
        Me.btnIspis.Corners.All = CType(10, Short)
        Me.btnIspis.Corners.LowerLeft = CType(10, Short)
        Me.btnIspis.Corners.LowerRight = CType(10, Short)
        Me.btnIspis.Corners.UpperLeft = CType(10, Short)
        Me.btnIspis.Corners.UpperRight = CType(10, Short)
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.DesignerSelected = False
        Me.btnIspis.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIspis.FocalPoints.CenterPtX = CType(0.4747475!, Single)
        Me.btnIspis.FocalPoints.CenterPtY = CType(0.472973!, Single)
        Me.btnIspis.FocalPoints.FocusPtX = CType(0.4848485!, Single)
        Me.btnIspis.FocalPoints.FocusPtY = CType(0.5675676!, Single)
        resources.ApplyResources(Me.btnIspis, "btnIspis")
        Me.btnIspis.ForeColor = System.Drawing.Color.Khaki
        Me.btnIspis.Image = My.Resources.Resources.impressora_32x32
        Me.btnIspis.ImageIndex = 0
        Me.btnIspis.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.TabStop = False
        Me.btnIspis.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnIspis.TextShadow = System.Drawing.Color.Black
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = CBlendItems3
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FocalPoints.CenterPtX = CType(0.4747475!, Single)
        Me.btnOdustani.FocalPoints.CenterPtY = CType(0.472973!, Single)
        Me.btnOdustani.FocalPoints.FocusPtX = CType(0.4848485!, Single)
        Me.btnOdustani.FocalPoints.FocusPtY = CType(0.5675676!, Single)
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdustani.Image = My.Resources.Resources.close_32x321
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdustani.TextShadow = System.Drawing.Color.Black
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpDatumDo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpDatumOd)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'dtpDatumDo
        '
        Me.dtpDatumDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDatumDo, "dtpDatumDo")
        Me.dtpDatumDo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatumDo.Name = "dtpDatumDo"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'dtpDatumOd
        '
        resources.ApplyResources(Me.dtpDatumOd, "dtpDatumOd")
        Me.dtpDatumOd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpDatumOd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatumOd.Name = "dtpDatumOd"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgv)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgv.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.dgv, "dgv")
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDOper, Me.ImeOperatera, Me.FiskalniDatum, Me.Prijava, Me.Odjava, Me.UkupnoRada})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.TabStop = False
        '
        'IDOper
        '
        Me.IDOper.DataPropertyName = "IDOper"
        resources.ApplyResources(Me.IDOper, "IDOper")
        Me.IDOper.Name = "IDOper"
        Me.IDOper.ReadOnly = True
        Me.IDOper.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ImeOperatera
        '
        Me.ImeOperatera.DataPropertyName = "ImeOperatera"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ImeOperatera.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.ImeOperatera, "ImeOperatera")
        Me.ImeOperatera.Name = "ImeOperatera"
        Me.ImeOperatera.ReadOnly = True
        Me.ImeOperatera.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FiskalniDatum
        '
        Me.FiskalniDatum.DataPropertyName = "FiskalniDatum"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Format = "d"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.FiskalniDatum.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(Me.FiskalniDatum, "FiskalniDatum")
        Me.FiskalniDatum.Name = "FiskalniDatum"
        Me.FiskalniDatum.ReadOnly = True
        Me.FiskalniDatum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Prijava
        '
        Me.Prijava.DataPropertyName = "Prijava"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Format = "G"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.Prijava.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.Prijava, "Prijava")
        Me.Prijava.Name = "Prijava"
        Me.Prijava.ReadOnly = True
        Me.Prijava.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Odjava
        '
        Me.Odjava.DataPropertyName = "Odjava"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Format = "G"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.Odjava.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.Odjava, "Odjava")
        Me.Odjava.Name = "Odjava"
        Me.Odjava.ReadOnly = True
        Me.Odjava.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UkupnoRada
        '
        Me.UkupnoRada.DataPropertyName = "UkupnoRada"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle18.Format = "T"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.UkupnoRada.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.UkupnoRada, "UkupnoRada")
        Me.UkupnoRada.Name = "UkupnoRada"
        Me.UkupnoRada.ReadOnly = True
        Me.UkupnoRada.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvOper)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'dgvOper
        '
        Me.dgvOper.AllowUserToAddRows = False
        Me.dgvOper.AllowUserToDeleteRows = False
        Me.dgvOper.AllowUserToResizeColumns = False
        Me.dgvOper.AllowUserToResizeRows = False
        Me.dgvOper.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvOper.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOper.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.dgvOper, "dgvOper")
        Me.dgvOper.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDOper1, Me.ImeOperatera1})
        Me.dgvOper.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOper.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvOper.EnableHeadersVisualStyles = False
        Me.dgvOper.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvOper.MultiSelect = False
        Me.dgvOper.Name = "dgvOper"
        Me.dgvOper.ReadOnly = True
        Me.dgvOper.RowHeadersVisible = False
        Me.dgvOper.RowTemplate.Height = 30
        Me.dgvOper.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOper.TabStop = False
        '
        'IDOper1
        '
        Me.IDOper1.DataPropertyName = "IDOper1"
        resources.ApplyResources(Me.IDOper1, "IDOper1")
        Me.IDOper1.Name = "IDOper1"
        Me.IDOper1.ReadOnly = True
        Me.IDOper1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ImeOperatera1
        '
        Me.ImeOperatera1.DataPropertyName = "ImeOperatera1"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ImeOperatera1.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.ImeOperatera1, "ImeOperatera1")
        Me.ImeOperatera1.Name = "ImeOperatera1"
        Me.ImeOperatera1.ReadOnly = True
        Me.ImeOperatera1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems7.iPoint = New Single() {0!, 1.0!}
        Me.btnDown.ColorFillBlend = CBlendItems7
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown.FocalPoints.CenterPtX = CType(0.5294118!, Single)
        Me.btnDown.FocalPoints.CenterPtY = CType(0.5115207!, Single)
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = My.Resources.Resources.downarrow1
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems9.iPoint = New Single() {0!, 1.0!}
        Me.btnUP.ColorFillBlend = CBlendItems9
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP.FocalPoints.CenterPtX = CType(0.4705882!, Single)
        Me.btnUP.FocalPoints.CenterPtY = CType(0.5072464!, Single)
        Me.btnUP.FocalPoints.FocusPtX = CType(0.1176471!, Single)
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = My.Resources.Resources.downarrow
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUP.SideImageBehindText = False
        Me.btnUP.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown2
        '
        Me.btnDown2.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems11.iPoint = New Single() {0!, 1.0!}
        Me.btnDown2.ColorFillBlend = CBlendItems11
        Me.btnDown2.Corners.All = CType(10, Short)
        Me.btnDown2.Corners.LowerLeft = CType(10, Short)
        Me.btnDown2.Corners.LowerRight = CType(10, Short)
        Me.btnDown2.Corners.UpperLeft = CType(10, Short)
        Me.btnDown2.Corners.UpperRight = CType(10, Short)
        Me.btnDown2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown2.DesignerSelected = False
        Me.btnDown2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown2.FocalPoints.CenterPtX = CType(0.5294118!, Single)
        Me.btnDown2.FocalPoints.CenterPtY = CType(0.5115207!, Single)
        resources.ApplyResources(Me.btnDown2, "btnDown2")
        Me.btnDown2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown2.Image = My.Resources.Resources.downarrow1
        Me.btnDown2.ImageIndex = 0
        Me.btnDown2.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnDown2.Name = "btnDown2"
        Me.btnDown2.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP2
        '
        Me.btnUP2.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems13.iPoint = New Single() {0!, 1.0!}
        Me.btnUP2.ColorFillBlend = CBlendItems13
        Me.btnUP2.Corners.All = CType(10, Short)
        Me.btnUP2.Corners.LowerLeft = CType(10, Short)
        Me.btnUP2.Corners.LowerRight = CType(10, Short)
        Me.btnUP2.Corners.UpperLeft = CType(10, Short)
        Me.btnUP2.Corners.UpperRight = CType(10, Short)
        Me.btnUP2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP2.DesignerSelected = False
        Me.btnUP2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP2.FocalPoints.CenterPtX = CType(0.4705882!, Single)
        Me.btnUP2.FocalPoints.CenterPtY = CType(0.5072464!, Single)
        Me.btnUP2.FocalPoints.FocusPtX = CType(0.1176471!, Single)
        resources.ApplyResources(Me.btnUP2, "btnUP2")
        Me.btnUP2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP2.Image = My.Resources.Resources.downarrow
        Me.btnUP2.ImageIndex = 0
        Me.btnUP2.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnUP2.Name = "btnUP2"
        Me.btnUP2.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnUP2.SideImageBehindText = False
        Me.btnUP2.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP2.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmPregledEvidencijeRadnogVremena
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDown2)
        Me.Controls.Add(Me.btnUP2)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmPregledEvidencijeRadnogVremena"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgvOper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDatumOd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDatumDo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvOper As System.Windows.Forms.DataGridView
    Friend WithEvents IDOper1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImeOperatera1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnDown2 As CButtonLib.CButton
    Friend WithEvents btnUP2 As CButtonLib.CButton
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnPrikazi As CButtonLib.CButton
    Friend WithEvents btnIspis As CButtonLib.CButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IDOper As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImeOperatera As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FiskalniDatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Prijava As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Odjava As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UkupnoRada As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
