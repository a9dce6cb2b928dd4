<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPregledUplataIsplata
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPregledUplataIsplata))
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnKopija = New CButtonLib.CButton()
        Me.btnKraj = New CButtonLib.CButton()
        Me.btnStorno = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UplataIsplata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Broj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Opis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Napomena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IznosUplata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IznosIsplata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Storno = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnIsplata = New CButtonLib.CButton()
        Me.btnUplata = New CButtonLib.CButton()
        Me.btnSve = New CButtonLib.CButton()
        Me.lblUplata = New System.Windows.Forms.Label()
        Me.lblIsplata = New System.Windows.Forms.Label()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnKopija)
        Me.GroupBox1.Controls.Add(Me.btnKraj)
        Me.GroupBox1.Controls.Add(Me.btnStorno)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnKopija
        '
        Me.btnKopija.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnKopija.ColorFillBlend = cBlendItems1
        Me.btnKopija.Corners.All = CType(6, Short)
        Me.btnKopija.Corners.LowerLeft = CType(6, Short)
        Me.btnKopija.Corners.LowerRight = CType(6, Short)
        Me.btnKopija.Corners.UpperLeft = CType(6, Short)
        Me.btnKopija.Corners.UpperRight = CType(6, Short)
        Me.btnKopija.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKopija.DesignerSelected = False
        Me.btnKopija.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnKopija.FocalPoints.CenterPtX = 0.4932432!
        Me.btnKopija.FocalPoints.CenterPtY = 0.4558823!
        Me.btnKopija.FocalPoints.FocusPtX = 1.0!
        Me.btnKopija.FocalPoints.FocusPtY = 0.4776119!
        resources.ApplyResources(Me.btnKopija, "btnKopija")
        Me.btnKopija.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKopija.ImageIndex = 0
        Me.btnKopija.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnKopija.Name = "btnKopija"
        Me.btnKopija.TextShadow = System.Drawing.Color.White
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnKraj.ColorFillBlend = cBlendItems4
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
        Me.btnKraj.Image = My.Resources.MMX_ARROW_LEFT
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKraj.TabStop = False
        Me.btnKraj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnStorno
        '
        Me.btnStorno.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btnStorno.ColorFillBlend = cBlendItems7
        Me.btnStorno.Corners.All = CType(6, Short)
        Me.btnStorno.Corners.LowerLeft = CType(6, Short)
        Me.btnStorno.Corners.LowerRight = CType(6, Short)
        Me.btnStorno.Corners.UpperLeft = CType(6, Short)
        Me.btnStorno.Corners.UpperRight = CType(6, Short)
        Me.btnStorno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStorno.DesignerSelected = False
        Me.btnStorno.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnStorno.FocalPoints.CenterPtX = 0.4932432!
        Me.btnStorno.FocalPoints.CenterPtY = 0.4558823!
        Me.btnStorno.FocalPoints.FocusPtX = 1.0!
        Me.btnStorno.FocalPoints.FocusPtY = 0.4776119!
        resources.ApplyResources(Me.btnStorno, "btnStorno")
        Me.btnStorno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStorno.ImageIndex = 0
        Me.btnStorno.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnStorno.Name = "btnStorno"
        Me.btnStorno.TextShadow = System.Drawing.Color.White
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = cBlendItems10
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
        Me.btnDown.Image = My.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems13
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
        Me.btnUP.Image = My.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.UplataIsplata, Me.Broj, Me.Datum, Me.Opis, Me.Napomena, Me.IznosUplata, Me.IznosIsplata, Me.Storno})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.Lavender
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgv.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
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
        'UplataIsplata
        '
        Me.UplataIsplata.DataPropertyName = "UplataIsplata"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.UplataIsplata.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.UplataIsplata, "UplataIsplata")
        Me.UplataIsplata.Name = "UplataIsplata"
        Me.UplataIsplata.ReadOnly = True
        '
        'Broj
        '
        Me.Broj.DataPropertyName = "Broj"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.Broj.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Broj, "Broj")
        Me.Broj.Name = "Broj"
        Me.Broj.ReadOnly = True
        '
        'Datum
        '
        Me.Datum.DataPropertyName = "Datum"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "G"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Datum.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Datum, "Datum")
        Me.Datum.Name = "Datum"
        Me.Datum.ReadOnly = True
        '
        'Opis
        '
        Me.Opis.DataPropertyName = "Opis"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Opis.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Opis, "Opis")
        Me.Opis.Name = "Opis"
        Me.Opis.ReadOnly = True
        '
        'Napomena
        '
        Me.Napomena.DataPropertyName = "Napomena"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Napomena.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.Napomena, "Napomena")
        Me.Napomena.Name = "Napomena"
        Me.Napomena.ReadOnly = True
        '
        'IznosUplata
        '
        Me.IznosUplata.DataPropertyName = "IznosUplata"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = "0"
        Me.IznosUplata.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.IznosUplata, "IznosUplata")
        Me.IznosUplata.Name = "IznosUplata"
        Me.IznosUplata.ReadOnly = True
        '
        'IznosIsplata
        '
        Me.IznosIsplata.DataPropertyName = "IznosIsplata"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = "0"
        Me.IznosIsplata.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.IznosIsplata, "IznosIsplata")
        Me.IznosIsplata.Name = "IznosIsplata"
        Me.IznosIsplata.ReadOnly = True
        '
        'Storno
        '
        Me.Storno.DataPropertyName = "Storno"
        resources.ApplyResources(Me.Storno, "Storno")
        Me.Storno.Name = "Storno"
        Me.Storno.ReadOnly = True
        '
        'btnIsplata
        '
        Me.btnIsplata.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnIsplata.ColorFillBlend = cBlendItems2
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
        'btnUplata
        '
        Me.btnUplata.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUplata.ColorFillBlend = cBlendItems5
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
        'btnSve
        '
        Me.btnSve.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSve.ColorFillBlend = cBlendItems8
        Me.btnSve.Corners.All = CType(6, Short)
        Me.btnSve.Corners.LowerLeft = CType(6, Short)
        Me.btnSve.Corners.LowerRight = CType(6, Short)
        Me.btnSve.Corners.UpperLeft = CType(6, Short)
        Me.btnSve.Corners.UpperRight = CType(6, Short)
        Me.btnSve.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSve.DesignerSelected = False
        Me.btnSve.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnSve.FocalPoints.CenterPtX = 0.5454546!
        Me.btnSve.FocalPoints.CenterPtY = 0.4477612!
        Me.btnSve.FocalPoints.FocusPtX = 1.0!
        Me.btnSve.FocalPoints.FocusPtY = 0.4925373!
        resources.ApplyResources(Me.btnSve, "btnSve")
        Me.btnSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSve.ImageIndex = 0
        Me.btnSve.ImageSize = New System.Drawing.Size(64, 64)
        Me.btnSve.Name = "btnSve"
        Me.btnSve.TextShadow = System.Drawing.Color.White
        '
        'lblUplata
        '
        resources.ApplyResources(Me.lblUplata, "lblUplata")
        Me.lblUplata.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUplata.Name = "lblUplata"
        '
        'lblIsplata
        '
        resources.ApplyResources(Me.lblIsplata, "lblIsplata")
        Me.lblIsplata.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIsplata.Name = "lblIsplata"
        '
        'lblSaldo
        '
        resources.ApplyResources(Me.lblSaldo, "lblSaldo")
        Me.lblSaldo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaldo.Name = "lblSaldo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'frmPregledUplataIsplata
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSaldo)
        Me.Controls.Add(Me.lblIsplata)
        Me.Controls.Add(Me.lblUplata)
        Me.Controls.Add(Me.btnSve)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.btnIsplata)
        Me.Controls.Add(Me.btnUplata)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPregledUplataIsplata"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnIsplata As CButtonLib.CButton
    Friend WithEvents btnUplata As CButtonLib.CButton
    Friend WithEvents btnSve As CButtonLib.CButton
    Friend WithEvents btnStorno As CButtonLib.CButton
    Friend WithEvents btnKopija As CButtonLib.CButton
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UplataIsplata As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Broj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Opis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Napomena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IznosUplata As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IznosIsplata As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Storno As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblUplata As Label
    Friend WithEvents lblIsplata As Label
    Friend WithEvents lblSaldo As Label
    Friend WithEvents Label1 As Label
End Class
