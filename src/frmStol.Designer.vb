Partial Class frmStol
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStol))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.txtStol = New System.Windows.Forms.TextBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.lblDjelatnik = New System.Windows.Forms.Label()
        Me.dgvDostava = New System.Windows.Forms.DataGridView()
        Me.Dostava1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDPozivaDostava = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlayDostava = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNazivStola = New CButtonLib.CButton()
        Me.btnPodaci1 = New CButtonLib.CButton()
        Me.btnPoruka = New CButtonLib.CButton()
        Me.btnPotvrdaStola = New CButtonLib.CButton()
        Me.btn0 = New CButtonLib.CButton()
        Me.lblStol = New System.Windows.Forms.Label()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btn9 = New CButtonLib.CButton()
        Me.btn8 = New CButtonLib.CButton()
        Me.btn7 = New CButtonLib.CButton()
        Me.btn6 = New CButtonLib.CButton()
        Me.btn5 = New CButtonLib.CButton()
        Me.btn1 = New CButtonLib.CButton()
        Me.btn4 = New CButtonLib.CButton()
        Me.btn2 = New CButtonLib.CButton()
        Me.btn3 = New CButtonLib.CButton()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.btnDostava = New CButtonLib.CButton()
        Me.lblStariStol = New System.Windows.Forms.Label()
        Me.dg1 = New System.Windows.Forms.DataGridView()
        Me.Stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDGosta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivGosta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDPartnera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivPartnera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Predracun = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mIDPoziva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Play = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnDown = New CButtonLib.CButton()
        Me.btnUP = New CButtonLib.CButton()
        Me.WMP = New AxWMPLib.AxWindowsMediaPlayer()
        Me.btnDown1 = New CButtonLib.CButton()
        Me.btnUp1 = New CButtonLib.CButton()
        CType(Me.dgvDostava, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtStol
        '
        Me.txtStol.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtStol, "txtStol")
        Me.txtStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.txtStol.Name = "txtStol"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblTime.Name = "lblTime"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 10000
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'lblDjelatnik
        '
        Me.lblDjelatnik.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDjelatnik, "lblDjelatnik")
        Me.lblDjelatnik.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblDjelatnik.Name = "lblDjelatnik"
        '
        'dgvDostava
        '
        Me.dgvDostava.AllowUserToAddRows = False
        Me.dgvDostava.AllowUserToDeleteRows = False
        Me.dgvDostava.AllowUserToResizeColumns = False
        Me.dgvDostava.AllowUserToResizeRows = False
        Me.dgvDostava.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvDostava.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDostava.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvDostava.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDostava.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Dostava1, Me.Naziv1, Me.Iznos1, Me.Stol1, Me.IDPozivaDostava, Me.PlayDostava})
        Me.dgvDostava.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDostava.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvDostava.EnableHeadersVisualStyles = False
        Me.dgvDostava.GridColor = System.Drawing.Color.PaleGoldenrod
        resources.ApplyResources(Me.dgvDostava, "dgvDostava")
        Me.dgvDostava.MultiSelect = False
        Me.dgvDostava.Name = "dgvDostava"
        Me.dgvDostava.ReadOnly = True
        Me.dgvDostava.RowHeadersVisible = False
        Me.dgvDostava.RowTemplate.Height = 36
        Me.dgvDostava.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDostava.TabStop = False
        '
        'Dostava1
        '
        Me.Dostava1.DataPropertyName = "Dostava1"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.NullValue = "0"
        Me.Dostava1.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Dostava1, "Dostava1")
        Me.Dostava1.Name = "Dostava1"
        Me.Dostava1.ReadOnly = True
        Me.Dostava1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Naziv1
        '
        Me.Naziv1.DataPropertyName = "Naziv1"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv1.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.Naziv1, "Naziv1")
        Me.Naziv1.Name = "Naziv1"
        Me.Naziv1.ReadOnly = True
        Me.Naziv1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos1
        '
        Me.Iznos1.DataPropertyName = "Iznos1"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = "0"
        Me.Iznos1.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.Iznos1, "Iznos1")
        Me.Iznos1.Name = "Iznos1"
        Me.Iznos1.ReadOnly = True
        Me.Iznos1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Stol1
        '
        Me.Stol1.DataPropertyName = "Stol1"
        resources.ApplyResources(Me.Stol1, "Stol1")
        Me.Stol1.Name = "Stol1"
        Me.Stol1.ReadOnly = True
        Me.Stol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDPozivaDostava
        '
        Me.IDPozivaDostava.DataPropertyName = "IDPozivaDostava"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.IDPozivaDostava.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.IDPozivaDostava, "IDPozivaDostava")
        Me.IDPozivaDostava.Name = "IDPozivaDostava"
        Me.IDPozivaDostava.ReadOnly = True
        '
        'PlayDostava
        '
        resources.ApplyResources(Me.PlayDostava, "PlayDostava")
        Me.PlayDostava.Image = My.Resources.Resources.button_play_64x64
        Me.PlayDostava.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.PlayDostava.Name = "PlayDostava"
        Me.PlayDostava.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnNazivStola)
        Me.Panel1.Controls.Add(Me.txtStol)
        Me.Panel1.Controls.Add(Me.btnPodaci1)
        Me.Panel1.Controls.Add(Me.btnPoruka)
        Me.Panel1.Controls.Add(Me.btnPotvrdaStola)
        Me.Panel1.Controls.Add(Me.btn0)
        Me.Panel1.Controls.Add(Me.lblStol)
        Me.Panel1.Controls.Add(Me.lblDjelatnik)
        Me.Panel1.Controls.Add(Me.btnBackspace)
        Me.Panel1.Controls.Add(Me.btn9)
        Me.Panel1.Controls.Add(Me.btn8)
        Me.Panel1.Controls.Add(Me.lblTime)
        Me.Panel1.Controls.Add(Me.btn7)
        Me.Panel1.Controls.Add(Me.btn6)
        Me.Panel1.Controls.Add(Me.btn5)
        Me.Panel1.Controls.Add(Me.btn1)
        Me.Panel1.Controls.Add(Me.btn4)
        Me.Panel1.Controls.Add(Me.btn2)
        Me.Panel1.Controls.Add(Me.btn3)
        Me.Panel1.Controls.Add(Me.btnIzlaz)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnNazivStola
        '
        Me.btnNazivStola.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnNazivStola.ColorFillBlend = cBlendItems1
        Me.btnNazivStola.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnNazivStola.Corners.All = CType(5, Short)
        Me.btnNazivStola.Corners.LowerLeft = CType(5, Short)
        Me.btnNazivStola.Corners.LowerRight = CType(5, Short)
        Me.btnNazivStola.Corners.UpperLeft = CType(5, Short)
        Me.btnNazivStola.Corners.UpperRight = CType(5, Short)
        Me.btnNazivStola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazivStola.DesignerSelected = False
        Me.btnNazivStola.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNazivStola.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnNazivStola.FocalPoints.CenterPtX = 0.56!
        Me.btnNazivStola.FocalPoints.CenterPtY = 0.4680851!
        Me.btnNazivStola.FocalPoints.FocusPtX = 0.04761905!
        Me.btnNazivStola.FocalPoints.FocusPtY = 0.2826087!
        resources.ApplyResources(Me.btnNazivStola, "btnNazivStola")
        Me.btnNazivStola.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNazivStola.Image = My.Resources.Resources.edit_script_32x32
        Me.btnNazivStola.ImageIndex = 0
        Me.btnNazivStola.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnNazivStola.Name = "btnNazivStola"
        Me.btnNazivStola.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnNazivStola.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btnNazivStola.TextShadowShow = False
        Me.btnNazivStola.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnPodaci1
        '
        Me.btnPodaci1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btnPodaci1.ColorFillBlend = cBlendItems9
        Me.btnPodaci1.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnPodaci1.Corners.All = CType(5, Short)
        Me.btnPodaci1.Corners.LowerLeft = CType(5, Short)
        Me.btnPodaci1.Corners.LowerRight = CType(5, Short)
        Me.btnPodaci1.Corners.UpperLeft = CType(5, Short)
        Me.btnPodaci1.Corners.UpperRight = CType(5, Short)
        Me.btnPodaci1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPodaci1.DesignerSelected = False
        Me.btnPodaci1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPodaci1.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnPodaci1.FocalPoints.CenterPtX = 0.56!
        Me.btnPodaci1.FocalPoints.CenterPtY = 0.4680851!
        Me.btnPodaci1.FocalPoints.FocusPtX = 0.04761905!
        Me.btnPodaci1.FocalPoints.FocusPtY = 0.2826087!
        resources.ApplyResources(Me.btnPodaci1, "btnPodaci1")
        Me.btnPodaci1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPodaci1.Image = My.Resources.Resources.server_client_exchange
        Me.btnPodaci1.ImageIndex = 0
        Me.btnPodaci1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPodaci1.Name = "btnPodaci1"
        Me.btnPodaci1.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnPodaci1.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btnPodaci1.TextShadowShow = False
        Me.btnPodaci1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnPoruka
        '
        Me.btnPoruka.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0.0!, 0.1708075!, 0.8167702!, 1.0!}
        Me.btnPoruka.ColorFillBlend = cBlendItems12
        Me.btnPoruka.Corners.All = CType(5, Short)
        Me.btnPoruka.Corners.LowerLeft = CType(5, Short)
        Me.btnPoruka.Corners.LowerRight = CType(5, Short)
        Me.btnPoruka.Corners.UpperLeft = CType(5, Short)
        Me.btnPoruka.Corners.UpperRight = CType(5, Short)
        Me.btnPoruka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPoruka.DesignerSelected = False
        Me.btnPoruka.FocalPoints.CenterPtX = 1.0!
        Me.btnPoruka.FocalPoints.CenterPtY = 1.0!
        Me.btnPoruka.FocalPoints.FocusPtX = 0.2671233!
        Me.btnPoruka.FocalPoints.FocusPtY = 0.6341463!
        resources.ApplyResources(Me.btnPoruka, "btnPoruka")
        Me.btnPoruka.ForeColor = System.Drawing.Color.LightGray
        Me.btnPoruka.Image = My.Resources.Resources.edit_32x32
        Me.btnPoruka.ImageIndex = 0
        Me.btnPoruka.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPoruka.Name = "btnPoruka"
        Me.btnPoruka.TextShadowShow = False
        '
        'btnPotvrdaStola
        '
        Me.btnPotvrdaStola.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 0.03726708!, 0.5123457!, 1.0!}
        Me.btnPotvrdaStola.ColorFillBlend = cBlendItems13
        Me.btnPotvrdaStola.Corners.All = CType(5, Short)
        Me.btnPotvrdaStola.Corners.LowerLeft = CType(5, Short)
        Me.btnPotvrdaStola.Corners.LowerRight = CType(5, Short)
        Me.btnPotvrdaStola.Corners.UpperLeft = CType(5, Short)
        Me.btnPotvrdaStola.Corners.UpperRight = CType(5, Short)
        Me.btnPotvrdaStola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPotvrdaStola.DesignerSelected = False
        Me.btnPotvrdaStola.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPotvrdaStola.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnPotvrdaStola.FocalPoints.CenterPtX = 0.2272727!
        Me.btnPotvrdaStola.FocalPoints.FocusPtY = 0.005154639!
        resources.ApplyResources(Me.btnPotvrdaStola, "btnPotvrdaStola")
        Me.btnPotvrdaStola.ForeColor = System.Drawing.Color.LightGray
        Me.btnPotvrdaStola.ImageIndex = 0
        Me.btnPotvrdaStola.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPotvrdaStola.Name = "btnPotvrdaStola"
        Me.btnPotvrdaStola.Shape = CButtonLib.CButton.eShape.Ellipse
        Me.btnPotvrdaStola.TabStop = False
        Me.btnPotvrdaStola.Tag = ""
        Me.btnPotvrdaStola.TextShadowShow = False
        '
        'btn0
        '
        Me.btn0.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0.0!, 1.0!}
        Me.btn0.ColorFillBlend = cBlendItems14
        Me.btn0.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn0.Corners.All = CType(5, Short)
        Me.btn0.Corners.LowerLeft = CType(5, Short)
        Me.btn0.Corners.LowerRight = CType(5, Short)
        Me.btn0.Corners.UpperLeft = CType(5, Short)
        Me.btn0.Corners.UpperRight = CType(5, Short)
        Me.btn0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn0.DesignerSelected = False
        Me.btn0.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn0.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn0.FocalPoints.CenterPtX = 0.4803922!
        Me.btn0.FocalPoints.CenterPtY = 0.5319149!
        Me.btn0.FocalPoints.FocusPtX = 0.7078652!
        Me.btn0.FocalPoints.FocusPtY = 0.5142857!
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn0.ImageIndex = 0
        Me.btn0.Name = "btn0"
        Me.btn0.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn0.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn0.TextShadowShow = False
        Me.btn0.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'lblStol
        '
        Me.lblStol.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStol, "lblStol")
        Me.lblStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStol.Name = "lblStol"
        '
        'btnBackspace
        '
        Me.btnBackspace.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems15.iPoint = New Single() {0.0!, 1.0!}
        Me.btnBackspace.ColorFillBlend = cBlendItems15
        Me.btnBackspace.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnBackspace.Corners.All = CType(5, Short)
        Me.btnBackspace.Corners.LowerLeft = CType(5, Short)
        Me.btnBackspace.Corners.LowerRight = CType(5, Short)
        Me.btnBackspace.Corners.UpperLeft = CType(5, Short)
        Me.btnBackspace.Corners.UpperRight = CType(5, Short)
        Me.btnBackspace.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackspace.DesignerSelected = False
        Me.btnBackspace.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnBackspace.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnBackspace.FocalPoints.CenterPtY = 0.4680851!
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnBackspace.ImageIndex = 0
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnBackspace.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btnBackspace.TextShadowShow = False
        Me.btnBackspace.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn9
        '
        Me.btn9.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0.0!, 1.0!}
        Me.btn9.ColorFillBlend = cBlendItems16
        Me.btn9.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn9.Corners.All = CType(5, Short)
        Me.btn9.Corners.LowerLeft = CType(5, Short)
        Me.btn9.Corners.LowerRight = CType(5, Short)
        Me.btn9.Corners.UpperLeft = CType(5, Short)
        Me.btn9.Corners.UpperRight = CType(5, Short)
        Me.btn9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn9.DesignerSelected = False
        Me.btn9.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn9.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn9.FocalPoints.CenterPtX = 0.44!
        Me.btn9.FocalPoints.CenterPtY = 0.4680851!
        Me.btn9.FocalPoints.FocusPtX = 0.74!
        Me.btn9.FocalPoints.FocusPtY = 0.6170213!
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn9.ImageIndex = 0
        Me.btn9.Name = "btn9"
        Me.btn9.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn9.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn9.TextShadowShow = False
        Me.btn9.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn8
        '
        Me.btn8.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems17.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems17.iPoint = New Single() {0.0!, 1.0!}
        Me.btn8.ColorFillBlend = cBlendItems17
        Me.btn8.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn8.Corners.All = CType(5, Short)
        Me.btn8.Corners.LowerLeft = CType(5, Short)
        Me.btn8.Corners.LowerRight = CType(5, Short)
        Me.btn8.Corners.UpperLeft = CType(5, Short)
        Me.btn8.Corners.UpperRight = CType(5, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn8.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn8.FocalPoints.CenterPtX = 0.44!
        Me.btn8.FocalPoints.CenterPtY = 0.4680851!
        Me.btn8.FocalPoints.FocusPtX = 0.7!
        Me.btn8.FocalPoints.FocusPtY = 0.5957447!
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn8.ImageIndex = 0
        Me.btn8.Name = "btn8"
        Me.btn8.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn8.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn8.TextShadowShow = False
        Me.btn8.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn7
        '
        Me.btn7.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems18.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems18.iPoint = New Single() {0.0!, 1.0!}
        Me.btn7.ColorFillBlend = cBlendItems18
        Me.btn7.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn7.Corners.All = CType(5, Short)
        Me.btn7.Corners.LowerLeft = CType(5, Short)
        Me.btn7.Corners.LowerRight = CType(5, Short)
        Me.btn7.Corners.UpperLeft = CType(5, Short)
        Me.btn7.Corners.UpperRight = CType(5, Short)
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.DesignerSelected = False
        Me.btn7.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn7.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn7.FocalPoints.CenterPtX = 0.46!
        Me.btn7.FocalPoints.CenterPtY = 0.4893617!
        Me.btn7.FocalPoints.FocusPtX = 0.74!
        Me.btn7.FocalPoints.FocusPtY = 0.6170213!
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn7.ImageIndex = 0
        Me.btn7.Name = "btn7"
        Me.btn7.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn7.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn7.TextShadowShow = False
        Me.btn7.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn6
        '
        Me.btn6.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btn6.ColorFillBlend = cBlendItems2
        Me.btn6.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn6.Corners.All = CType(5, Short)
        Me.btn6.Corners.LowerLeft = CType(5, Short)
        Me.btn6.Corners.LowerRight = CType(5, Short)
        Me.btn6.Corners.UpperLeft = CType(5, Short)
        Me.btn6.Corners.UpperRight = CType(5, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn6.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn6.FocalPoints.CenterPtX = 0.48!
        Me.btn6.FocalPoints.CenterPtY = 0.4893617!
        Me.btn6.FocalPoints.FocusPtX = 0.64!
        Me.btn6.FocalPoints.FocusPtY = 0.5744681!
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn6.ImageIndex = 0
        Me.btn6.Name = "btn6"
        Me.btn6.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn6.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn6.TextShadowShow = False
        Me.btn6.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn5
        '
        Me.btn5.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btn5.ColorFillBlend = cBlendItems3
        Me.btn5.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn5.Corners.All = CType(5, Short)
        Me.btn5.Corners.LowerLeft = CType(5, Short)
        Me.btn5.Corners.LowerRight = CType(5, Short)
        Me.btn5.Corners.UpperLeft = CType(5, Short)
        Me.btn5.Corners.UpperRight = CType(5, Short)
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.DesignerSelected = False
        Me.btn5.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn5.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn5.FocalPoints.CenterPtX = 0.48!
        Me.btn5.FocalPoints.CenterPtY = 0.4893617!
        Me.btn5.FocalPoints.FocusPtX = 0.66!
        Me.btn5.FocalPoints.FocusPtY = 0.6595744!
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn5.ImageIndex = 0
        Me.btn5.Name = "btn5"
        Me.btn5.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn5.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn5.TextShadowShow = False
        Me.btn5.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn1
        '
        Me.btn1.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btn1.ColorFillBlend = cBlendItems4
        Me.btn1.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn1.Corners.All = CType(5, Short)
        Me.btn1.Corners.LowerLeft = CType(5, Short)
        Me.btn1.Corners.LowerRight = CType(5, Short)
        Me.btn1.Corners.UpperLeft = CType(5, Short)
        Me.btn1.Corners.UpperRight = CType(5, Short)
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.DesignerSelected = False
        Me.btn1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn1.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn1.FocalPoints.CenterPtX = 0.6!
        Me.btn1.FocalPoints.CenterPtY = 0.4468085!
        Me.btn1.FocalPoints.FocusPtX = 0.76!
        Me.btn1.FocalPoints.FocusPtY = 0.680851!
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn1.ImageIndex = 0
        Me.btn1.Name = "btn1"
        Me.btn1.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn1.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn1.TextShadowShow = False
        Me.btn1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn4
        '
        Me.btn4.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btn4.ColorFillBlend = cBlendItems5
        Me.btn4.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn4.Corners.All = CType(5, Short)
        Me.btn4.Corners.LowerLeft = CType(5, Short)
        Me.btn4.Corners.LowerRight = CType(5, Short)
        Me.btn4.Corners.UpperLeft = CType(5, Short)
        Me.btn4.Corners.UpperRight = CType(5, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = False
        Me.btn4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn4.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn4.FocalPoints.CenterPtX = 0.44!
        Me.btn4.FocalPoints.CenterPtY = 0.4255319!
        Me.btn4.FocalPoints.FocusPtX = 0.7!
        Me.btn4.FocalPoints.FocusPtY = 0.680851!
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn4.ImageIndex = 0
        Me.btn4.Name = "btn4"
        Me.btn4.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn4.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn4.TextShadowShow = False
        Me.btn4.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn2
        '
        Me.btn2.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btn2.ColorFillBlend = cBlendItems6
        Me.btn2.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn2.Corners.All = CType(5, Short)
        Me.btn2.Corners.LowerLeft = CType(5, Short)
        Me.btn2.Corners.LowerRight = CType(5, Short)
        Me.btn2.Corners.UpperLeft = CType(5, Short)
        Me.btn2.Corners.UpperRight = CType(5, Short)
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.DesignerSelected = False
        Me.btn2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn2.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn2.FocalPoints.CenterPtY = 0.4893617!
        Me.btn2.FocalPoints.FocusPtX = 0.66!
        Me.btn2.FocalPoints.FocusPtY = 0.6595744!
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn2.ImageIndex = 0
        Me.btn2.Name = "btn2"
        Me.btn2.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn2.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn2.TextShadowShow = False
        Me.btn2.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn3
        '
        Me.btn3.BorderColor = System.Drawing.Color.SaddleBrown
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btn3.ColorFillBlend = cBlendItems7
        Me.btn3.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn3.Corners.All = CType(5, Short)
        Me.btn3.Corners.LowerLeft = CType(5, Short)
        Me.btn3.Corners.LowerRight = CType(5, Short)
        Me.btn3.Corners.UpperLeft = CType(5, Short)
        Me.btn3.Corners.UpperRight = CType(5, Short)
        Me.btn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3.DesignerSelected = False
        Me.btn3.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn3.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn3.FocalPoints.CenterPtX = 0.52!
        Me.btn3.FocalPoints.CenterPtY = 0.5106383!
        Me.btn3.FocalPoints.FocusPtX = 0.7!
        Me.btn3.FocalPoints.FocusPtY = 0.6382979!
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn3.ImageIndex = 0
        Me.btn3.Name = "btn3"
        Me.btn3.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn3.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn3.TextShadowShow = False
        Me.btn3.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 0.5!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = cBlendItems8
        Me.btnIzlaz.Corners.All = CType(5, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(5, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(5, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(5, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(5, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIzlaz.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.8181818!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.4965517!
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Shape = CButtonLib.CButton.eShape.Rectangle
        Me.btnIzlaz.TextShadowShow = False
        '
        'btnDostava
        '
        Me.btnDostava.BackColor = System.Drawing.Color.Transparent
        Me.btnDostava.BorderColor = System.Drawing.Color.DarkGreen
        Me.btnDostava.BorderShow = False
        cBlendItems21.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems21.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDostava.ColorFillBlend = cBlendItems21
        Me.btnDostava.Corners.All = CType(6, Short)
        Me.btnDostava.Corners.LowerLeft = CType(6, Short)
        Me.btnDostava.Corners.LowerRight = CType(6, Short)
        Me.btnDostava.Corners.UpperLeft = CType(6, Short)
        Me.btnDostava.Corners.UpperRight = CType(6, Short)
        Me.btnDostava.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDostava.DesignerSelected = False
        Me.btnDostava.FocalPoints.CenterPtX = 0.4861878!
        Me.btnDostava.FocalPoints.CenterPtY = 0.4891304!
        resources.ApplyResources(Me.btnDostava, "btnDostava")
        Me.btnDostava.ForeColor = System.Drawing.Color.LightGray
        Me.btnDostava.ImageIndex = 0
        Me.btnDostava.Name = "btnDostava"
        Me.btnDostava.Shape = CButtonLib.CButton.eShape.RoundRectangle
        Me.btnDostava.SideImage = My.Resources.Resources.car_sedan_blue
        Me.btnDostava.SideImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDostava.SideImageIsClickable = True
        Me.btnDostava.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btnDostava.TextMargin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnDostava.TextShadow = System.Drawing.Color.LightGray
        Me.btnDostava.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.AntiAlias
        '
        'lblStariStol
        '
        resources.ApplyResources(Me.lblStariStol, "lblStariStol")
        Me.lblStariStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStariStol.Name = "lblStariStol"
        '
        'dg1
        '
        Me.dg1.AllowUserToAddRows = False
        Me.dg1.AllowUserToDeleteRows = False
        Me.dg1.AllowUserToResizeColumns = False
        Me.dg1.AllowUserToResizeRows = False
        Me.dg1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dg1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dg1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Stol, Me.IDGosta, Me.NazivGosta, Me.IDPartnera, Me.NazivPartnera, Me.Naziv, Me.Iznos, Me.Predracun, Me.mIDPoziva, Me.Play})
        Me.dg1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg1.DefaultCellStyle = DataGridViewCellStyle3
        Me.dg1.EnableHeadersVisualStyles = False
        Me.dg1.GridColor = System.Drawing.Color.PaleGoldenrod
        resources.ApplyResources(Me.dg1, "dg1")
        Me.dg1.MultiSelect = False
        Me.dg1.Name = "dg1"
        Me.dg1.ReadOnly = True
        Me.dg1.RowHeadersVisible = False
        Me.dg1.RowTemplate.Height = 36
        Me.dg1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg1.TabStop = False
        '
        'Stol
        '
        Me.Stol.DataPropertyName = "Stol"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.NullValue = "0"
        Me.Stol.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.Stol, "Stol")
        Me.Stol.Name = "Stol"
        Me.Stol.ReadOnly = True
        Me.Stol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDGosta
        '
        Me.IDGosta.DataPropertyName = "IDGosta"
        resources.ApplyResources(Me.IDGosta, "IDGosta")
        Me.IDGosta.Name = "IDGosta"
        Me.IDGosta.ReadOnly = True
        Me.IDGosta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivGosta
        '
        Me.NazivGosta.DataPropertyName = "NazivGosta"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle17.NullValue = "-"
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NazivGosta.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.NazivGosta, "NazivGosta")
        Me.NazivGosta.Name = "NazivGosta"
        Me.NazivGosta.ReadOnly = True
        Me.NazivGosta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDPartnera
        '
        Me.IDPartnera.DataPropertyName = "IDPartnera"
        resources.ApplyResources(Me.IDPartnera, "IDPartnera")
        Me.IDPartnera.Name = "IDPartnera"
        Me.IDPartnera.ReadOnly = True
        Me.IDPartnera.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivPartnera
        '
        Me.NazivPartnera.DataPropertyName = "NazivPartnera"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle18.NullValue = "-"
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NazivPartnera.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.NazivPartnera, "NazivPartnera")
        Me.NazivPartnera.Name = "NazivPartnera"
        Me.NazivPartnera.ReadOnly = True
        Me.NazivPartnera.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Predracun
        '
        Me.Predracun.DataPropertyName = "Predracun"
        resources.ApplyResources(Me.Predracun, "Predracun")
        Me.Predracun.Name = "Predracun"
        Me.Predracun.ReadOnly = True
        '
        'mIDPoziva
        '
        Me.mIDPoziva.DataPropertyName = "mIDPoziva"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.mIDPoziva.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(Me.mIDPoziva, "mIDPoziva")
        Me.mIDPoziva.Name = "mIDPoziva"
        Me.mIDPoziva.ReadOnly = True
        '
        'Play
        '
        resources.ApplyResources(Me.Play, "Play")
        Me.Play.Image = My.Resources.Resources.button_play_64x64
        Me.Play.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Play.Name = "Play"
        Me.Play.ReadOnly = True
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
        Me.btnDown.FocalPoints.CenterPtX = 0.4897959!
        Me.btnDown.FocalPoints.CenterPtY = 0.4583333!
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
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = cBlendItems11
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUP.FocalPoints.CenterPtX = 0.4897959!
        Me.btnUP.FocalPoints.CenterPtY = 0.5416667!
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
        'WMP
        '
        resources.ApplyResources(Me.WMP, "WMP")
        Me.WMP.Name = "WMP"
        Me.WMP.OcxState = CType(resources.GetObject("WMP.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WMP.TabStop = False
        '
        'btnDown1
        '
        Me.btnDown1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems19.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems19.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown1.ColorFillBlend = cBlendItems19
        Me.btnDown1.Corners.All = CType(10, Short)
        Me.btnDown1.Corners.LowerLeft = CType(10, Short)
        Me.btnDown1.Corners.LowerRight = CType(10, Short)
        Me.btnDown1.Corners.UpperLeft = CType(10, Short)
        Me.btnDown1.Corners.UpperRight = CType(10, Short)
        Me.btnDown1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown1.DesignerSelected = False
        Me.btnDown1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDown1.FocalPoints.CenterPtX = 0.4852941!
        Me.btnDown1.FocalPoints.CenterPtY = 0.4888889!
        Me.btnDown1.FocalPoints.FocusPtX = 0.4923077!
        Me.btnDown1.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnDown1, "btnDown1")
        Me.btnDown1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown1.Image = My.Resources.Resources.down_32x32
        Me.btnDown1.ImageIndex = 0
        Me.btnDown1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown1.Name = "btnDown1"
        Me.btnDown1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnUp1
        '
        Me.btnUp1.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems20.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems20.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUp1.ColorFillBlend = cBlendItems20
        Me.btnUp1.Corners.All = CType(10, Short)
        Me.btnUp1.Corners.LowerLeft = CType(10, Short)
        Me.btnUp1.Corners.LowerRight = CType(10, Short)
        Me.btnUp1.Corners.UpperLeft = CType(10, Short)
        Me.btnUp1.Corners.UpperRight = CType(10, Short)
        Me.btnUp1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp1.DesignerSelected = False
        Me.btnUp1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnUp1.FocalPoints.CenterPtX = 0.5102041!
        Me.btnUp1.FocalPoints.FocusPtX = 0.4615385!
        Me.btnUp1.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnUp1, "btnUp1")
        Me.btnUp1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp1.Image = My.Resources.Resources.up_32x32
        Me.btnUp1.ImageIndex = 0
        Me.btnUp1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUp1.Name = "btnUp1"
        Me.btnUp1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmStol
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDown1)
        Me.Controls.Add(Me.btnUp1)
        Me.Controls.Add(Me.WMP)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.lblStariStol)
        Me.Controls.Add(Me.btnDostava)
        Me.Controls.Add(Me.dgvDostava)
        Me.Controls.Add(Me.dg1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStol"
        Me.Opacity = 0R
        CType(Me.dgvDostava, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private components As System.ComponentModel.IContainer
End Class
