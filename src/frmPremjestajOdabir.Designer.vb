<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPremjestajOdabir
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPremjestajOdabir))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDostava = New System.Windows.Forms.Label()
        Me.lblStariStol = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.txtGost = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPartner = New System.Windows.Forms.Label()
        Me.txtPartner = New System.Windows.Forms.TextBox()
        Me.nudIDPartnera = New System.Windows.Forms.NumericUpDown()
        Me.nudIDGosta = New System.Windows.Forms.NumericUpDown()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.Stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDGosta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivGosta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDPartnera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivPartnera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbGosti = New System.Windows.Forms.GroupBox()
        Me.btnBrisi = New System.Windows.Forms.Button()
        Me.btnOdaberiPartnera = New System.Windows.Forms.Button()
        Me.btnOdaberiGosta = New System.Windows.Forms.Button()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.btnPotvrdaStola = New CButtonLib.CButton()
        Me.btn0 = New CButtonLib.CButton()
        Me.btnBackspace = New CButtonLib.CButton()
        Me.btn9 = New CButtonLib.CButton()
        Me.btn8 = New CButtonLib.CButton()
        Me.btn7 = New CButtonLib.CButton()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.btn6 = New CButtonLib.CButton()
        Me.btn5 = New CButtonLib.CButton()
        Me.btn4 = New CButtonLib.CButton()
        Me.btn1 = New CButtonLib.CButton()
        Me.btn2 = New CButtonLib.CButton()
        Me.btn3 = New CButtonLib.CButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDGosta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGosti.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.lblDostava)
        Me.GroupBox1.Controls.Add(Me.lblStariStol)
        Me.GroupBox1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblDostava
        '
        resources.ApplyResources(Me.lblDostava, "lblDostava")
        Me.lblDostava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDostava.Name = "lblDostava"
        '
        'lblStariStol
        '
        resources.ApplyResources(Me.lblStariStol, "lblStariStol")
        Me.lblStariStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStariStol.Name = "lblStariStol"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'txtNum
        '
        resources.ApplyResources(Me.txtNum, "txtNum")
        Me.txtNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNum.Name = "txtNum"
        '
        'txtGost
        '
        Me.txtGost.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtGost, "txtGost")
        Me.txtGost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtGost.Name = "txtGost"
        Me.txtGost.ReadOnly = True
        Me.txtGost.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'lblPartner
        '
        resources.ApplyResources(Me.lblPartner, "lblPartner")
        Me.lblPartner.BackColor = System.Drawing.Color.Transparent
        Me.lblPartner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPartner.Name = "lblPartner"
        '
        'txtPartner
        '
        Me.txtPartner.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtPartner, "txtPartner")
        Me.txtPartner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPartner.Name = "txtPartner"
        Me.txtPartner.ReadOnly = True
        Me.txtPartner.TabStop = False
        '
        'nudIDPartnera
        '
        resources.ApplyResources(Me.nudIDPartnera, "nudIDPartnera")
        Me.nudIDPartnera.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDPartnera.Name = "nudIDPartnera"
        '
        'nudIDGosta
        '
        resources.ApplyResources(Me.nudIDGosta, "nudIDGosta")
        Me.nudIDGosta.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDGosta.Name = "nudIDGosta"
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.AllowUserToResizeColumns = False
        Me.dgv1.AllowUserToResizeRows = False
        Me.dgv1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Stol, Me.IDGosta, Me.NazivGosta, Me.IDPartnera, Me.NazivPartnera, Me.Iznos})
        Me.dgv1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv1.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgv1.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgv1, "dgv1")
        Me.dgv1.MultiSelect = False
        Me.dgv1.Name = "dgv1"
        Me.dgv1.ReadOnly = True
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.RowTemplate.Height = 38
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv1.TabStop = False
        '
        'Stol
        '
        Me.Stol.DataPropertyName = "Stol"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.NullValue = "0"
        Me.Stol.DefaultCellStyle = DataGridViewCellStyle11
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
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle12.NullValue = "-"
        Me.NazivGosta.DefaultCellStyle = DataGridViewCellStyle12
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
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.NullValue = "-"
        Me.NazivPartnera.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.NazivPartnera, "NazivPartnera")
        Me.NazivPartnera.Name = "NazivPartnera"
        Me.NazivPartnera.ReadOnly = True
        Me.NazivPartnera.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gbGosti
        '
        Me.gbGosti.Controls.Add(Me.btnBrisi)
        Me.gbGosti.Controls.Add(Me.btnOdaberiPartnera)
        Me.gbGosti.Controls.Add(Me.dgv1)
        Me.gbGosti.Controls.Add(Me.txtPartner)
        Me.gbGosti.Controls.Add(Me.btnOdaberiGosta)
        Me.gbGosti.Controls.Add(Me.txtGost)
        Me.gbGosti.Controls.Add(Me.Label3)
        Me.gbGosti.Controls.Add(Me.lblPartner)
        Me.gbGosti.Controls.Add(Me.nudIDGosta)
        Me.gbGosti.Controls.Add(Me.nudIDPartnera)
        resources.ApplyResources(Me.gbGosti, "gbGosti")
        Me.gbGosti.Name = "gbGosti"
        Me.gbGosti.TabStop = False
        '
        'btnBrisi
        '
        resources.ApplyResources(Me.btnBrisi, "btnBrisi")
        Me.btnBrisi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBrisi.Image = Global.SmartPOS.My.Resources.Resources.user1_delete
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.TabStop = False
        Me.btnBrisi.UseVisualStyleBackColor = False
        '
        'btnOdaberiPartnera
        '
        resources.ApplyResources(Me.btnOdaberiPartnera, "btnOdaberiPartnera")
        Me.btnOdaberiPartnera.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdaberiPartnera.Image = Global.SmartPOS.My.Resources.Resources.id_card_view
        Me.btnOdaberiPartnera.Name = "btnOdaberiPartnera"
        Me.btnOdaberiPartnera.TabStop = False
        Me.btnOdaberiPartnera.UseVisualStyleBackColor = False
        '
        'btnOdaberiGosta
        '
        resources.ApplyResources(Me.btnOdaberiGosta, "btnOdaberiGosta")
        Me.btnOdaberiGosta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdaberiGosta.Image = Global.SmartPOS.My.Resources.Resources.user1_view
        Me.btnOdaberiGosta.Name = "btnOdaberiGosta"
        Me.btnOdaberiGosta.TabStop = False
        Me.btnOdaberiGosta.UseVisualStyleBackColor = False
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.btnPotvrdaStola)
        Me.gb1.Controls.Add(Me.btn0)
        Me.gb1.Controls.Add(Me.btnBackspace)
        Me.gb1.Controls.Add(Me.btn9)
        Me.gb1.Controls.Add(Me.btn8)
        Me.gb1.Controls.Add(Me.btn7)
        Me.gb1.Controls.Add(Me.btnIzlaz)
        Me.gb1.Controls.Add(Me.btn6)
        Me.gb1.Controls.Add(Me.btn5)
        Me.gb1.Controls.Add(Me.btn4)
        Me.gb1.Controls.Add(Me.btn1)
        Me.gb1.Controls.Add(Me.btn2)
        Me.gb1.Controls.Add(Me.btn3)
        Me.gb1.Controls.Add(Me.Label2)
        Me.gb1.Controls.Add(Me.txtNum)
        resources.ApplyResources(Me.gb1, "gb1")
        Me.gb1.Name = "gb1"
        Me.gb1.TabStop = False
        '
        'btnPotvrdaStola
        '
        resources.ApplyResources(Me.btnPotvrdaStola, "btnPotvrdaStola")
        Me.btnPotvrdaStola.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color(3) {System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single(3) {0!, 0.03726708!, 0.5123457!, 1!}
        Me.btnPotvrdaStola.ColorFillBlend = CBlendItems1
        Me.btnPotvrdaStola.Corners.All = CType(5, Short)
        Me.btnPotvrdaStola.Corners.LowerLeft = CType(5, Short)
        Me.btnPotvrdaStola.Corners.LowerRight = CType(5, Short)
        Me.btnPotvrdaStola.Corners.UpperLeft = CType(5, Short)
        Me.btnPotvrdaStola.Corners.UpperRight = CType(5, Short)
        Me.btnPotvrdaStola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPotvrdaStola.DesignerSelected = False
        Me.btnPotvrdaStola.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btnPotvrdaStola.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnPotvrdaStola.FocalPoints.CenterPtX = 0.2272727!
        Me.btnPotvrdaStola.FocalPoints.CenterPtY = 0.5103448!
        Me.btnPotvrdaStola.ForeColor = System.Drawing.Color.LightGray
        Me.btnPotvrdaStola.ImageIndex = 0
        Me.btnPotvrdaStola.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPotvrdaStola.Name = "btnPotvrdaStola"
        Me.btnPotvrdaStola.Shape = CButtonLib.CButton.eShape.Rounded
        Me.btnPotvrdaStola.TextShadowShow = False
        '
        'btn0
        '
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems2.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single(1) {0!, 1!}
        Me.btn0.ColorFillBlend = CBlendItems2
        Me.btn0.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn0.Corners.All = CType(5, Short)
        Me.btn0.Corners.LowerLeft = CType(5, Short)
        Me.btn0.Corners.LowerRight = CType(5, Short)
        Me.btn0.Corners.UpperLeft = CType(5, Short)
        Me.btn0.Corners.UpperRight = CType(5, Short)
        Me.btn0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn0.DesignerSelected = False
        Me.btn0.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn0.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn0.FocalPoints.CenterPtX = 0.4803922!
        Me.btn0.FocalPoints.CenterPtY = 0.5319149!
        Me.btn0.FocalPoints.FocusPtX = 0.7078652!
        Me.btn0.FocalPoints.FocusPtY = 0.5142857!
        Me.btn0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn0.ImageIndex = 0
        Me.btn0.Name = "btn0"
        Me.btn0.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn0.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn0.TextShadowShow = False
        Me.btn0.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnBackspace
        '
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems3.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems3.iPoint = New Single(1) {0!, 1!}
        Me.btnBackspace.ColorFillBlend = CBlendItems3
        Me.btnBackspace.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btnBackspace.Corners.All = CType(5, Short)
        Me.btnBackspace.Corners.LowerLeft = CType(5, Short)
        Me.btnBackspace.Corners.LowerRight = CType(5, Short)
        Me.btnBackspace.Corners.UpperLeft = CType(5, Short)
        Me.btnBackspace.Corners.UpperRight = CType(5, Short)
        Me.btnBackspace.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackspace.DesignerSelected = False
        Me.btnBackspace.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btnBackspace.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnBackspace.FocalPoints.CenterPtY = 0.4680851!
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
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems4.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems4.iPoint = New Single(1) {0!, 1!}
        Me.btn9.ColorFillBlend = CBlendItems4
        Me.btn9.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn9.Corners.All = CType(5, Short)
        Me.btn9.Corners.LowerLeft = CType(5, Short)
        Me.btn9.Corners.LowerRight = CType(5, Short)
        Me.btn9.Corners.UpperLeft = CType(5, Short)
        Me.btn9.Corners.UpperRight = CType(5, Short)
        Me.btn9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn9.DesignerSelected = False
        Me.btn9.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn9.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn9.FocalPoints.CenterPtX = 0.44!
        Me.btn9.FocalPoints.CenterPtY = 0.4680851!
        Me.btn9.FocalPoints.FocusPtX = 0.74!
        Me.btn9.FocalPoints.FocusPtY = 0.6170213!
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
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems5.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems5.iPoint = New Single(1) {0!, 1!}
        Me.btn8.ColorFillBlend = CBlendItems5
        Me.btn8.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn8.Corners.All = CType(5, Short)
        Me.btn8.Corners.LowerLeft = CType(5, Short)
        Me.btn8.Corners.LowerRight = CType(5, Short)
        Me.btn8.Corners.UpperLeft = CType(5, Short)
        Me.btn8.Corners.UpperRight = CType(5, Short)
        Me.btn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn8.DesignerSelected = False
        Me.btn8.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn8.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn8.FocalPoints.CenterPtX = 0.44!
        Me.btn8.FocalPoints.CenterPtY = 0.4680851!
        Me.btn8.FocalPoints.FocusPtX = 0.7!
        Me.btn8.FocalPoints.FocusPtY = 0.5957447!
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
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems6.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems6.iPoint = New Single(1) {0!, 1!}
        Me.btn7.ColorFillBlend = CBlendItems6
        Me.btn7.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn7.Corners.All = CType(5, Short)
        Me.btn7.Corners.LowerLeft = CType(5, Short)
        Me.btn7.Corners.LowerRight = CType(5, Short)
        Me.btn7.Corners.UpperLeft = CType(5, Short)
        Me.btn7.Corners.UpperRight = CType(5, Short)
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.DesignerSelected = False
        Me.btn7.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn7.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn7.FocalPoints.CenterPtX = 0.46!
        Me.btn7.FocalPoints.CenterPtY = 0.4893617!
        Me.btn7.FocalPoints.FocusPtX = 0.74!
        Me.btn7.FocalPoints.FocusPtY = 0.6170213!
        Me.btn7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn7.ImageIndex = 0
        Me.btn7.Name = "btn7"
        Me.btn7.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn7.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn7.TextShadowShow = False
        Me.btn7.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btnIzlaz
        '
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems7.iColor = New System.Drawing.Color(2) {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems7.iPoint = New Single(2) {0!, 0.5!, 1!}
        Me.btnIzlaz.ColorFillBlend = CBlendItems7
        Me.btnIzlaz.Corners.All = CType(5, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(5, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(5, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(5, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(5, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btnIzlaz.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.8181818!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.4965517!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.1310345!
        Me.btnIzlaz.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Shape = CButtonLib.CButton.eShape.Triangle
        Me.btnIzlaz.TextShadowShow = False
        '
        'btn6
        '
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems8.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems8.iPoint = New Single(1) {0!, 1!}
        Me.btn6.ColorFillBlend = CBlendItems8
        Me.btn6.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn6.Corners.All = CType(5, Short)
        Me.btn6.Corners.LowerLeft = CType(5, Short)
        Me.btn6.Corners.LowerRight = CType(5, Short)
        Me.btn6.Corners.UpperLeft = CType(5, Short)
        Me.btn6.Corners.UpperRight = CType(5, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn6.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn6.FocalPoints.CenterPtX = 0.48!
        Me.btn6.FocalPoints.CenterPtY = 0.4893617!
        Me.btn6.FocalPoints.FocusPtX = 0.64!
        Me.btn6.FocalPoints.FocusPtY = 0.5744681!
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
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems9.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems9.iPoint = New Single(1) {0!, 1!}
        Me.btn5.ColorFillBlend = CBlendItems9
        Me.btn5.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn5.Corners.All = CType(5, Short)
        Me.btn5.Corners.LowerLeft = CType(5, Short)
        Me.btn5.Corners.LowerRight = CType(5, Short)
        Me.btn5.Corners.UpperLeft = CType(5, Short)
        Me.btn5.Corners.UpperRight = CType(5, Short)
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.DesignerSelected = False
        Me.btn5.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn5.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn5.FocalPoints.CenterPtX = 0.48!
        Me.btn5.FocalPoints.CenterPtY = 0.4893617!
        Me.btn5.FocalPoints.FocusPtX = 0.66!
        Me.btn5.FocalPoints.FocusPtY = 0.6595744!
        Me.btn5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn5.ImageIndex = 0
        Me.btn5.Name = "btn5"
        Me.btn5.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn5.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn5.TextShadowShow = False
        Me.btn5.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn4
        '
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems10.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems10.iPoint = New Single(1) {0!, 1!}
        Me.btn4.ColorFillBlend = CBlendItems10
        Me.btn4.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn4.Corners.All = CType(5, Short)
        Me.btn4.Corners.LowerLeft = CType(5, Short)
        Me.btn4.Corners.LowerRight = CType(5, Short)
        Me.btn4.Corners.UpperLeft = CType(5, Short)
        Me.btn4.Corners.UpperRight = CType(5, Short)
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.DesignerSelected = False
        Me.btn4.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn4.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn4.FocalPoints.CenterPtX = 0.44!
        Me.btn4.FocalPoints.CenterPtY = 0.4255319!
        Me.btn4.FocalPoints.FocusPtX = 0.72!
        Me.btn4.FocalPoints.FocusPtY = 0.6170213!
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn4.ImageIndex = 0
        Me.btn4.Name = "btn4"
        Me.btn4.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn4.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn4.TextShadowShow = False
        Me.btn4.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn1
        '
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems11.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems11.iPoint = New Single(1) {0!, 1!}
        Me.btn1.ColorFillBlend = CBlendItems11
        Me.btn1.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn1.Corners.All = CType(5, Short)
        Me.btn1.Corners.LowerLeft = CType(5, Short)
        Me.btn1.Corners.LowerRight = CType(5, Short)
        Me.btn1.Corners.UpperLeft = CType(5, Short)
        Me.btn1.Corners.UpperRight = CType(5, Short)
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.DesignerSelected = False
        Me.btn1.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn1.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn1.FocalPoints.CenterPtX = 0.6!
        Me.btn1.FocalPoints.CenterPtY = 0.4468085!
        Me.btn1.FocalPoints.FocusPtX = 0.76!
        Me.btn1.FocalPoints.FocusPtY = 0.680851!
        Me.btn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn1.ImageIndex = 0
        Me.btn1.Name = "btn1"
        Me.btn1.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn1.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn1.TextShadowShow = False
        Me.btn1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btn2
        '
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems12.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems12.iPoint = New Single(1) {0!, 1!}
        Me.btn2.ColorFillBlend = CBlendItems12
        Me.btn2.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn2.Corners.All = CType(5, Short)
        Me.btn2.Corners.LowerLeft = CType(5, Short)
        Me.btn2.Corners.LowerRight = CType(5, Short)
        Me.btn2.Corners.UpperLeft = CType(5, Short)
        Me.btn2.Corners.UpperRight = CType(5, Short)
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.DesignerSelected = False
        Me.btn2.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn2.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn2.FocalPoints.CenterPtY = 0.4893617!
        Me.btn2.FocalPoints.FocusPtX = 0.66!
        Me.btn2.FocalPoints.FocusPtY = 0.6595744!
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
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.BorderColor = System.Drawing.Color.SaddleBrown
        CBlendItems13.iColor = New System.Drawing.Color(1) {System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems13.iPoint = New Single(1) {0!, 1!}
        Me.btn3.ColorFillBlend = CBlendItems13
        Me.btn3.ColorFillSolid = System.Drawing.Color.OrangeRed
        Me.btn3.Corners.All = CType(5, Short)
        Me.btn3.Corners.LowerLeft = CType(5, Short)
        Me.btn3.Corners.LowerRight = CType(5, Short)
        Me.btn3.Corners.UpperLeft = CType(5, Short)
        Me.btn3.Corners.UpperRight = CType(5, Short)
        Me.btn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3.DesignerSelected = False
        Me.btn3.FillType = CButtonLib.CButton.eFillType.eLinearGradientSessionFill
        Me.btn3.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btn3.FocalPoints.CenterPtX = 0.46!
        Me.btn3.FocalPoints.CenterPtY = 0.4893617!
        Me.btn3.FocalPoints.FocusPtX = 0.74!
        Me.btn3.FocalPoints.FocusPtY = 0.7!
        Me.btn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn3.ImageIndex = 0
        Me.btn3.Name = "btn3"
        Me.btn3.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn3.TextShadow = System.Drawing.Color.LightSteelBlue
        Me.btn3.TextShadowShow = False
        Me.btn3.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'frmPremjestajOdabir
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gbGosti)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmPremjestajOdabir"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDGosta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGosti.ResumeLayout(False)
        Me.gbGosti.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStariStol As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents txtGost As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPartner As System.Windows.Forms.Label
    Friend WithEvents txtPartner As System.Windows.Forms.TextBox
    Friend WithEvents nudIDPartnera As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIDGosta As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgv1 As System.Windows.Forms.DataGridView
    Friend WithEvents gbGosti As System.Windows.Forms.GroupBox
    Friend WithEvents btnOdaberiGosta As System.Windows.Forms.Button
    Friend WithEvents btnOdaberiPartnera As System.Windows.Forms.Button
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrisi As System.Windows.Forms.Button
    Friend WithEvents Stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDGosta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivGosta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDPartnera As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivPartnera As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btn1 As CButtonLib.CButton
    Friend WithEvents btn2 As CButtonLib.CButton
    Friend WithEvents btn3 As CButtonLib.CButton
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents btn5 As CButtonLib.CButton
    Friend WithEvents btn4 As CButtonLib.CButton
    Friend WithEvents btnPotvrdaStola As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents btn9 As CButtonLib.CButton
    Friend WithEvents btn8 As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents lblDostava As System.Windows.Forms.Label
End Class
