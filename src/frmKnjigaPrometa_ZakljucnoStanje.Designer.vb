<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKnjigaPrometa_ZakljucnoStanje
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
		Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
		Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
		Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKnjigaPrometa_ZakljucnoStanje))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
		Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.btnDo = New System.Windows.Forms.Button()
		Me.txtDo = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.btnOd = New System.Windows.Forms.Button()
		Me.chkSviOdjeli = New System.Windows.Forms.CheckBox()
		Me.chkHrana = New System.Windows.Forms.CheckBox()
		Me.chkPice = New System.Windows.Forms.CheckBox()
		Me.txtOd = New System.Windows.Forms.TextBox()
		Me.chkMSVpc = New System.Windows.Forms.CheckBox()
		Me.GroupBox8 = New System.Windows.Forms.GroupBox()
		Me.rbSortHrana = New System.Windows.Forms.RadioButton()
		Me.rbSordOdjeli = New System.Windows.Forms.RadioButton()
		Me.rbSortAbeceda = New System.Windows.Forms.RadioButton()
		Me.cboMT = New System.Windows.Forms.ComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.btnPrikazi = New CButtonLib.CButton()
		Me.btnIspis = New CButtonLib.CButton()
		Me.btnOK = New CButtonLib.CButton()
		Me.lblOdjelNaziv = New System.Windows.Forms.Label()
		Me.lblOdjel = New System.Windows.Forms.Label()
		Me.pbKP = New System.Windows.Forms.ProgressBar()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.dgvKnjigaPrometa = New System.Windows.Forms.DataGridView()
		Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Jucer = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Primljeno = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Ukupno = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Prodano = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Ostatak = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.btnDown = New CButtonLib.CButton()
		Me.btnUP = New CButtonLib.CButton()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox8.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		CType(Me.dgvKnjigaPrometa, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.btnDo)
		Me.GroupBox1.Controls.Add(Me.txtDo)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.btnOd)
		Me.GroupBox1.Controls.Add(Me.chkSviOdjeli)
		Me.GroupBox1.Controls.Add(Me.chkHrana)
		Me.GroupBox1.Controls.Add(Me.chkPice)
		Me.GroupBox1.Controls.Add(Me.txtOd)
		Me.GroupBox1.Controls.Add(Me.chkMSVpc)
		Me.GroupBox1.Controls.Add(Me.GroupBox8)
		Me.GroupBox1.Controls.Add(Me.cboMT)
		Me.GroupBox1.Controls.Add(Me.Label1)
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Name = "Label2"
		'
		'btnDo
		'
		Me.btnDo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnDo.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.btnDo, "btnDo")
		Me.btnDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.btnDo.Name = "btnDo"
		Me.btnDo.TabStop = False
		Me.btnDo.UseVisualStyleBackColor = False
		'
		'txtDo
		'
		resources.ApplyResources(Me.txtDo, "txtDo")
		Me.txtDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtDo.Name = "txtDo"
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Name = "Label3"
		'
		'btnOd
		'
		Me.btnOd.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.btnOd.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.btnOd, "btnOd")
		Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.btnOd.Name = "btnOd"
		Me.btnOd.TabStop = False
		Me.btnOd.UseVisualStyleBackColor = False
		'
		'chkSviOdjeli
		'
		resources.ApplyResources(Me.chkSviOdjeli, "chkSviOdjeli")
		Me.chkSviOdjeli.Checked = True
		Me.chkSviOdjeli.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSviOdjeli.Cursor = System.Windows.Forms.Cursors.Hand
		Me.chkSviOdjeli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkSviOdjeli.Name = "chkSviOdjeli"
		Me.chkSviOdjeli.UseVisualStyleBackColor = True
		'
		'chkHrana
		'
		resources.ApplyResources(Me.chkHrana, "chkHrana")
		Me.chkHrana.Checked = True
		Me.chkHrana.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkHrana.Cursor = System.Windows.Forms.Cursors.Hand
		Me.chkHrana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkHrana.Name = "chkHrana"
		Me.chkHrana.UseVisualStyleBackColor = True
		'
		'chkPice
		'
		resources.ApplyResources(Me.chkPice, "chkPice")
		Me.chkPice.Checked = True
		Me.chkPice.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPice.Cursor = System.Windows.Forms.Cursors.Hand
		Me.chkPice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkPice.Name = "chkPice"
		Me.chkPice.UseVisualStyleBackColor = True
		'
		'txtOd
		'
		resources.ApplyResources(Me.txtOd, "txtOd")
		Me.txtOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtOd.Name = "txtOd"
		'
		'chkMSVpc
		'
		resources.ApplyResources(Me.chkMSVpc, "chkMSVpc")
		Me.chkMSVpc.Checked = True
		Me.chkMSVpc.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkMSVpc.Cursor = System.Windows.Forms.Cursors.Hand
		Me.chkMSVpc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkMSVpc.Name = "chkMSVpc"
		Me.chkMSVpc.UseVisualStyleBackColor = True
		'
		'GroupBox8
		'
		Me.GroupBox8.Controls.Add(Me.rbSortHrana)
		Me.GroupBox8.Controls.Add(Me.rbSordOdjeli)
		Me.GroupBox8.Controls.Add(Me.rbSortAbeceda)
		resources.ApplyResources(Me.GroupBox8, "GroupBox8")
		Me.GroupBox8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GroupBox8.Name = "GroupBox8"
		Me.GroupBox8.TabStop = False
		'
		'rbSortHrana
		'
		resources.ApplyResources(Me.rbSortHrana, "rbSortHrana")
		Me.rbSortHrana.Cursor = System.Windows.Forms.Cursors.Hand
		Me.rbSortHrana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.rbSortHrana.Name = "rbSortHrana"
		Me.rbSortHrana.UseVisualStyleBackColor = True
		'
		'rbSordOdjeli
		'
		resources.ApplyResources(Me.rbSordOdjeli, "rbSordOdjeli")
		Me.rbSordOdjeli.Checked = True
		Me.rbSordOdjeli.Cursor = System.Windows.Forms.Cursors.Hand
		Me.rbSordOdjeli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.rbSordOdjeli.Name = "rbSordOdjeli"
		Me.rbSordOdjeli.TabStop = True
		Me.rbSordOdjeli.UseVisualStyleBackColor = True
		'
		'rbSortAbeceda
		'
		resources.ApplyResources(Me.rbSortAbeceda, "rbSortAbeceda")
		Me.rbSortAbeceda.Cursor = System.Windows.Forms.Cursors.Hand
		Me.rbSortAbeceda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.rbSortAbeceda.Name = "rbSortAbeceda"
		Me.rbSortAbeceda.UseVisualStyleBackColor = True
		'
		'cboMT
		'
		Me.cboMT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
		Me.cboMT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cboMT.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cboMT.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cboMT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboMT, "cboMT")
		Me.cboMT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.cboMT.FormattingEnabled = True
		Me.cboMT.Name = "cboMT"
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Name = "Label1"
		'
		'GroupBox2
		'
		Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox2.Controls.Add(Me.btnPrikazi)
		Me.GroupBox2.Controls.Add(Me.btnIspis)
		Me.GroupBox2.Controls.Add(Me.btnOK)
		Me.GroupBox2.Controls.Add(Me.lblOdjelNaziv)
		Me.GroupBox2.Controls.Add(Me.lblOdjel)
		Me.GroupBox2.Controls.Add(Me.pbKP)
		resources.ApplyResources(Me.GroupBox2, "GroupBox2")
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.TabStop = False
		'
		'btnPrikazi
		'
		Me.btnPrikazi.BorderColor = System.Drawing.Color.PaleGoldenrod
		cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
		cBlendItems7.iPoint = New Single() {0.0!, 1.0!}
		Me.btnPrikazi.ColorFillBlend = cBlendItems7
		Me.btnPrikazi.Corners.All = CType(10, Short)
		Me.btnPrikazi.Corners.LowerLeft = CType(10, Short)
		Me.btnPrikazi.Corners.LowerRight = CType(10, Short)
		Me.btnPrikazi.Corners.UpperLeft = CType(10, Short)
		Me.btnPrikazi.Corners.UpperRight = CType(10, Short)
		Me.btnPrikazi.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnPrikazi.DesignerSelected = False
		Me.btnPrikazi.FillType = CButtonLib.CButton.eFillType.RadialCenter
		Me.btnPrikazi.FocalPoints.CenterPtX = 0.5151515!
		Me.btnPrikazi.FocalPoints.FocusPtX = 0.4923077!
		Me.btnPrikazi.FocalPoints.FocusPtY = 0.5121951!
		resources.ApplyResources(Me.btnPrikazi, "btnPrikazi")
		Me.btnPrikazi.ForeColor = System.Drawing.Color.Khaki
		Me.btnPrikazi.Image = My.Resources.Resources.view_save
		Me.btnPrikazi.ImageIndex = 0
		Me.btnPrikazi.ImageSize = New System.Drawing.Size(32, 32)
		Me.btnPrikazi.Name = "btnPrikazi"
		Me.btnPrikazi.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.btnPrikazi.TextShadow = System.Drawing.Color.Black
		'
		'btnIspis
		'
		Me.btnIspis.BorderColor = System.Drawing.Color.PaleGoldenrod
		cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
		cBlendItems8.iPoint = New Single() {0.0!, 1.0!}
		Me.btnIspis.ColorFillBlend = cBlendItems8
		Me.btnIspis.Corners.All = CType(10, Short)
		Me.btnIspis.Corners.LowerLeft = CType(10, Short)
		Me.btnIspis.Corners.LowerRight = CType(10, Short)
		Me.btnIspis.Corners.UpperLeft = CType(10, Short)
		Me.btnIspis.Corners.UpperRight = CType(10, Short)
		Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnIspis.DesignerSelected = False
		Me.btnIspis.FillType = CButtonLib.CButton.eFillType.RadialCenter
		Me.btnIspis.FocalPoints.CenterPtX = 0.5151515!
		Me.btnIspis.FocalPoints.FocusPtX = 0.4923077!
		Me.btnIspis.FocalPoints.FocusPtY = 0.5121951!
		resources.ApplyResources(Me.btnIspis, "btnIspis")
		Me.btnIspis.ForeColor = System.Drawing.Color.Khaki
		Me.btnIspis.Image = My.Resources.Resources.impressora_32x32
		Me.btnIspis.ImageIndex = 0
		Me.btnIspis.ImageSize = New System.Drawing.Size(32, 32)
		Me.btnIspis.Name = "btnIspis"
		Me.btnIspis.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.btnIspis.TextShadow = System.Drawing.Color.Black
		'
		'btnOK
		'
		Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
		cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
		cBlendItems9.iPoint = New Single() {0.0!, 1.0!}
		Me.btnOK.ColorFillBlend = cBlendItems9
		Me.btnOK.Corners.All = CType(10, Short)
		Me.btnOK.Corners.LowerLeft = CType(10, Short)
		Me.btnOK.Corners.LowerRight = CType(10, Short)
		Me.btnOK.Corners.UpperLeft = CType(10, Short)
		Me.btnOK.Corners.UpperRight = CType(10, Short)
		Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnOK.DesignerSelected = False
		Me.btnOK.FillType = CButtonLib.CButton.eFillType.RadialCenter
		Me.btnOK.FocalPoints.CenterPtX = 0.5050505!
		Me.btnOK.FocalPoints.CenterPtY = 0.4459459!
		Me.btnOK.FocalPoints.FocusPtX = 0.4923077!
		Me.btnOK.FocalPoints.FocusPtY = 0.5121951!
		resources.ApplyResources(Me.btnOK, "btnOK")
		Me.btnOK.ForeColor = System.Drawing.Color.Khaki
		Me.btnOK.Image = My.Resources.Resources.ok
		Me.btnOK.ImageIndex = 0
		Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.btnOK.TextShadow = System.Drawing.Color.Black
		'
		'lblOdjelNaziv
		'
		resources.ApplyResources(Me.lblOdjelNaziv, "lblOdjelNaziv")
		Me.lblOdjelNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblOdjelNaziv.Name = "lblOdjelNaziv"
		'
		'lblOdjel
		'
		resources.ApplyResources(Me.lblOdjel, "lblOdjel")
		Me.lblOdjel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblOdjel.Name = "lblOdjel"
		'
		'pbKP
		'
		resources.ApplyResources(Me.pbKP, "pbKP")
		Me.pbKP.Name = "pbKP"
		'
		'GroupBox3
		'
		Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox3.Controls.Add(Me.dgvKnjigaPrometa)
		resources.ApplyResources(Me.GroupBox3, "GroupBox3")
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.TabStop = False
		'
		'dgvKnjigaPrometa
		'
		Me.dgvKnjigaPrometa.AllowUserToAddRows = False
		Me.dgvKnjigaPrometa.AllowUserToDeleteRows = False
		Me.dgvKnjigaPrometa.AllowUserToResizeColumns = False
		Me.dgvKnjigaPrometa.AllowUserToResizeRows = False
		Me.dgvKnjigaPrometa.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dgvKnjigaPrometa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.dgvKnjigaPrometa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvKnjigaPrometa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.NazivArtikla, Me.Jucer, Me.Primljeno, Me.Ukupno, Me.Prodano, Me.Ostatak, Me.Cijena, Me.Iznos})
		Me.dgvKnjigaPrometa.Cursor = System.Windows.Forms.Cursors.Hand
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.dgvKnjigaPrometa.DefaultCellStyle = DataGridViewCellStyle2
		resources.ApplyResources(Me.dgvKnjigaPrometa, "dgvKnjigaPrometa")
		Me.dgvKnjigaPrometa.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.dgvKnjigaPrometa.Name = "dgvKnjigaPrometa"
		Me.dgvKnjigaPrometa.ReadOnly = True
		Me.dgvKnjigaPrometa.RowHeadersVisible = False
		DataGridViewCellStyle3.ForeColor = System.Drawing.Color.MidnightBlue
		Me.dgvKnjigaPrometa.RowsDefaultCellStyle = DataGridViewCellStyle3
		Me.dgvKnjigaPrometa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		'
		'IDArtikla
		'
		Me.IDArtikla.DataPropertyName = "IDArtikla"
		resources.ApplyResources(Me.IDArtikla, "IDArtikla")
		Me.IDArtikla.Name = "IDArtikla"
		Me.IDArtikla.ReadOnly = True
		'
		'NazivArtikla
		'
		Me.NazivArtikla.DataPropertyName = "NazivArtikla"
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle4
		resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
		Me.NazivArtikla.Name = "NazivArtikla"
		Me.NazivArtikla.ReadOnly = True
		'
		'Jucer
		'
		Me.Jucer.DataPropertyName = "Jucer"
		DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle5.Format = "N3"
		DataGridViewCellStyle5.NullValue = "0"
		Me.Jucer.DefaultCellStyle = DataGridViewCellStyle5
		resources.ApplyResources(Me.Jucer, "Jucer")
		Me.Jucer.Name = "Jucer"
		Me.Jucer.ReadOnly = True
		'
		'Primljeno
		'
		Me.Primljeno.DataPropertyName = "Primljeno"
		DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle6.Format = "N3"
		DataGridViewCellStyle6.NullValue = "0"
		Me.Primljeno.DefaultCellStyle = DataGridViewCellStyle6
		resources.ApplyResources(Me.Primljeno, "Primljeno")
		Me.Primljeno.Name = "Primljeno"
		Me.Primljeno.ReadOnly = True
		'
		'Ukupno
		'
		Me.Ukupno.DataPropertyName = "Ukupno"
		DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle7.Format = "N3"
		DataGridViewCellStyle7.NullValue = "0"
		Me.Ukupno.DefaultCellStyle = DataGridViewCellStyle7
		resources.ApplyResources(Me.Ukupno, "Ukupno")
		Me.Ukupno.Name = "Ukupno"
		Me.Ukupno.ReadOnly = True
		'
		'Prodano
		'
		Me.Prodano.DataPropertyName = "Prodano"
		DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle8.Format = "N3"
		DataGridViewCellStyle8.NullValue = "0"
		Me.Prodano.DefaultCellStyle = DataGridViewCellStyle8
		resources.ApplyResources(Me.Prodano, "Prodano")
		Me.Prodano.Name = "Prodano"
		Me.Prodano.ReadOnly = True
		'
		'Ostatak
		'
		Me.Ostatak.DataPropertyName = "Ostatak"
		DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle9.Format = "N3"
		DataGridViewCellStyle9.NullValue = "0"
		Me.Ostatak.DefaultCellStyle = DataGridViewCellStyle9
		resources.ApplyResources(Me.Ostatak, "Ostatak")
		Me.Ostatak.Name = "Ostatak"
		Me.Ostatak.ReadOnly = True
		'
		'Cijena
		'
		Me.Cijena.DataPropertyName = "Cijena"
		DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle10.Format = "N2"
		DataGridViewCellStyle10.NullValue = "0"
		Me.Cijena.DefaultCellStyle = DataGridViewCellStyle10
		resources.ApplyResources(Me.Cijena, "Cijena")
		Me.Cijena.Name = "Cijena"
		Me.Cijena.ReadOnly = True
		'
		'Iznos
		'
		Me.Iznos.DataPropertyName = "Iznos"
		DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle11.Format = "N2"
		DataGridViewCellStyle11.NullValue = "0"
		Me.Iznos.DefaultCellStyle = DataGridViewCellStyle11
		resources.ApplyResources(Me.Iznos, "Iznos")
		Me.Iznos.Name = "Iznos"
		Me.Iznos.ReadOnly = True
		'
		'btnDown
		'
		Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
		cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
		cBlendItems11.iPoint = New Single() {0.0!, 1.0!}
		Me.btnDown.ColorFillBlend = cBlendItems11
		Me.btnDown.Corners.All = CType(10, Short)
		Me.btnDown.Corners.LowerLeft = CType(10, Short)
		Me.btnDown.Corners.LowerRight = CType(10, Short)
		Me.btnDown.Corners.UpperLeft = CType(10, Short)
		Me.btnDown.Corners.UpperRight = CType(10, Short)
		Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnDown.DesignerSelected = False
		Me.btnDown.FillType = CButtonLib.CButton.eFillType.RadialCenter
		Me.btnDown.FocalPoints.CenterPtX = 0.4852941!
		Me.btnDown.FocalPoints.CenterPtY = 0.4888889!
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
		cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
		cBlendItems10.iPoint = New Single() {0.0!, 1.0!}
		Me.btnUP.ColorFillBlend = cBlendItems10
		Me.btnUP.Corners.All = CType(10, Short)
		Me.btnUP.Corners.LowerLeft = CType(10, Short)
		Me.btnUP.Corners.LowerRight = CType(10, Short)
		Me.btnUP.Corners.UpperLeft = CType(10, Short)
		Me.btnUP.Corners.UpperRight = CType(10, Short)
		Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnUP.DesignerSelected = False
		Me.btnUP.FillType = CButtonLib.CButton.eFillType.RadialCenter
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
		'frmKnjigaPrometa_ZakljucnoStanje
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.ControlBox = False
		Me.Controls.Add(Me.btnDown)
		Me.Controls.Add(Me.btnUP)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmKnjigaPrometa_ZakljucnoStanje"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox8.ResumeLayout(False)
		Me.GroupBox8.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		CType(Me.dgvKnjigaPrometa, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboMT As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvKnjigaPrometa As System.Windows.Forms.DataGridView
    Friend WithEvents pbKP As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSortHrana As System.Windows.Forms.RadioButton
    Friend WithEvents rbSordOdjeli As System.Windows.Forms.RadioButton
    Friend WithEvents rbSortAbeceda As System.Windows.Forms.RadioButton
    Friend WithEvents chkPice As System.Windows.Forms.CheckBox
    Friend WithEvents chkHrana As System.Windows.Forms.CheckBox
    Friend WithEvents chkMSVpc As System.Windows.Forms.CheckBox
    Friend WithEvents chkSviOdjeli As System.Windows.Forms.CheckBox
    Friend WithEvents lblOdjelNaziv As System.Windows.Forms.Label
    Friend WithEvents lblOdjel As System.Windows.Forms.Label
    Friend WithEvents btnIspis As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents btnPrikazi As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDo As System.Windows.Forms.Button
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOd As System.Windows.Forms.Button
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Jucer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Primljeno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ukupno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Prodano As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ostatak As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
