<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMojiRacuniZaklj_Detalji_1024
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMojiRacuniZaklj_Detalji_1024))
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvStavke = New System.Windows.Forms.DataGridView()
        Me.RB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RacuniSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenveRiaDataSet = New SmartPOS.RenveRiaDataSet()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvPlacanja = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IznosP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StariIznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Promjena = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RacuniPBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.nudIDRacuna = New System.Windows.Forms.NumericUpDown()
        Me.lblIznosS = New System.Windows.Forms.Label()
        Me.lblIznosP = New System.Windows.Forms.Label()
        Me.lblDatumObracuna = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkFunk = New System.Windows.Forms.CheckBox()
        Me.pnlKupac = New System.Windows.Forms.Panel()
        Me.lblOIB = New System.Windows.Forms.Label()
        Me.lblGrad = New System.Windows.Forms.Label()
        Me.lblAdresa = New System.Windows.Forms.Label()
        Me.lblNaziv = New System.Windows.Forms.Label()
        Me.pnlDostava = New System.Windows.Forms.Panel()
        Me.lblNapomena2 = New System.Windows.Forms.Label()
        Me.lblNapomena1 = New System.Windows.Forms.Label()
        Me.lblAdresaGradDostava = New System.Windows.Forms.Label()
        Me.lblNazivDostava = New System.Windows.Forms.Label()
        Me.lblDostavljac = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvStavke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RacuniSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvPlacanja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RacuniPBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlKupac.SuspendLayout()
        Me.pnlDostava.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Image = My.Resources.Resources.ok
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.dgvStavke)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'dgvStavke
        '
        Me.dgvStavke.AllowUserToAddRows = False
        Me.dgvStavke.AllowUserToDeleteRows = False
        Me.dgvStavke.AllowUserToResizeColumns = False
        Me.dgvStavke.AllowUserToResizeRows = False
        Me.dgvStavke.AutoGenerateColumns = False
        Me.dgvStavke.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStavke.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle50
        resources.ApplyResources(Me.dgvStavke, "dgvStavke")
        Me.dgvStavke.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvStavke.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RB, Me.Naziv, Me.Kol, Me.MPC, Me.Iznos, Me.IDArtikla})
        Me.dgvStavke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvStavke.DataSource = Me.RacuniSBindingSource
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStavke.DefaultCellStyle = DataGridViewCellStyle51
        Me.dgvStavke.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvStavke.MultiSelect = False
        Me.dgvStavke.Name = "dgvStavke"
        Me.dgvStavke.ReadOnly = True
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStavke.RowHeadersDefaultCellStyle = DataGridViewCellStyle52
        Me.dgvStavke.RowHeadersVisible = False
        Me.dgvStavke.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvStavke.RowTemplate.Height = 25
        Me.dgvStavke.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStavke.TabStop = False
        '
        'RB
        '
        Me.RB.DataPropertyName = "RB"
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle53.Format = "N0"
        DataGridViewCellStyle53.NullValue = "0"
        Me.RB.DefaultCellStyle = DataGridViewCellStyle53
        resources.ApplyResources(Me.RB, "RB")
        Me.RB.Name = "RB"
        Me.RB.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle54
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Kol
        '
        Me.Kol.DataPropertyName = "Kol"
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle55.Format = "N3"
        DataGridViewCellStyle55.NullValue = "0"
        Me.Kol.DefaultCellStyle = DataGridViewCellStyle55
        resources.ApplyResources(Me.Kol, "Kol")
        Me.Kol.Name = "Kol"
        Me.Kol.ReadOnly = True
        '
        'MPC
        '
        Me.MPC.DataPropertyName = "MPC"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = "0"
        Me.MPC.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(Me.MPC, "MPC")
        Me.MPC.Name = "MPC"
        Me.MPC.ReadOnly = True
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N2"
        DataGridViewCellStyle21.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'RacuniSBindingSource
        '
        Me.RacuniSBindingSource.DataMember = "RacuniS"
        Me.RacuniSBindingSource.DataSource = Me.RenveRiaDataSet
        '
        'RenveRiaDataSet
        '
        Me.RenveRiaDataSet.DataSetName = "RenveRiaDataSet"
        Me.RenveRiaDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvPlacanja)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvPlacanja
        '
        Me.dgvPlacanja.AllowUserToAddRows = False
        Me.dgvPlacanja.AllowUserToDeleteRows = False
        Me.dgvPlacanja.AllowUserToResizeColumns = False
        Me.dgvPlacanja.AllowUserToResizeRows = False
        Me.dgvPlacanja.AutoGenerateColumns = False
        Me.dgvPlacanja.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlacanja.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvPlacanja, "dgvPlacanja")
        Me.dgvPlacanja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPlacanja.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.NazivP, Me.IznosP, Me.StariIznos, Me.Promjena, Me.Vrsta})
        Me.dgvPlacanja.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvPlacanja.DataSource = Me.RacuniPBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlacanja.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPlacanja.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvPlacanja.MultiSelect = False
        Me.dgvPlacanja.Name = "dgvPlacanja"
        Me.dgvPlacanja.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlacanja.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPlacanja.RowHeadersVisible = False
        Me.dgvPlacanja.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvPlacanja.RowTemplate.Height = 25
        Me.dgvPlacanja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPlacanja.TabStop = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'NazivP
        '
        Me.NazivP.DataPropertyName = "Naziv"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NazivP.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.NazivP, "NazivP")
        Me.NazivP.Name = "NazivP"
        Me.NazivP.ReadOnly = True
        '
        'IznosP
        '
        Me.IznosP.DataPropertyName = "Iznos"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = "0,00"
        Me.IznosP.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.IznosP, "IznosP")
        Me.IznosP.Name = "IznosP"
        Me.IznosP.ReadOnly = True
        '
        'StariIznos
        '
        Me.StariIznos.DataPropertyName = "StariIznos"
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = "0"
        Me.StariIznos.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.StariIznos, "StariIznos")
        Me.StariIznos.Name = "StariIznos"
        Me.StariIznos.ReadOnly = True
        '
        'Promjena
        '
        resources.ApplyResources(Me.Promjena, "Promjena")
        Me.Promjena.Image = My.Resources.Resources.yellow_button_24x24
        Me.Promjena.Name = "Promjena"
        Me.Promjena.ReadOnly = True
        Me.Promjena.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Promjena.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        DataGridViewCellStyle7.Format = "0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.Vrsta.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Vrsta, "Vrsta")
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        '
        'RacuniPBindingSource
        '
        Me.RacuniPBindingSource.DataMember = "RacuniP"
        Me.RacuniPBindingSource.DataSource = Me.RenveRiaDataSet
        '
        'nudIDRacuna
        '
        resources.ApplyResources(Me.nudIDRacuna, "nudIDRacuna")
        Me.nudIDRacuna.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDRacuna.Name = "nudIDRacuna"
        '
        'lblIznosS
        '
        Me.lblIznosS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblIznosS, "lblIznosS")
        Me.lblIznosS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznosS.Name = "lblIznosS"
        '
        'lblIznosP
        '
        resources.ApplyResources(Me.lblIznosP, "lblIznosP")
        Me.lblIznosP.BackColor = System.Drawing.Color.Transparent
        Me.lblIznosP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznosP.Name = "lblIznosP"
        '
        'lblDatumObracuna
        '
        resources.ApplyResources(Me.lblDatumObracuna, "lblDatumObracuna")
        Me.lblDatumObracuna.BackColor = System.Drawing.Color.Transparent
        Me.lblDatumObracuna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDatumObracuna.Name = "lblDatumObracuna"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'lblZ
        '
        resources.ApplyResources(Me.lblZ, "lblZ")
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        Me.lblZ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblZ.Name = "lblZ"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'chkFunk
        '
        resources.ApplyResources(Me.chkFunk, "chkFunk")
        Me.chkFunk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFunk.Name = "chkFunk"
        Me.chkFunk.UseVisualStyleBackColor = True
        '
        'pnlKupac
        '
        resources.ApplyResources(Me.pnlKupac, "pnlKupac")
        Me.pnlKupac.Controls.Add(Me.lblOIB)
        Me.pnlKupac.Controls.Add(Me.lblGrad)
        Me.pnlKupac.Controls.Add(Me.lblAdresa)
        Me.pnlKupac.Controls.Add(Me.lblNaziv)
        Me.pnlKupac.Name = "pnlKupac"
        '
        'lblOIB
        '
        resources.ApplyResources(Me.lblOIB, "lblOIB")
        Me.lblOIB.BackColor = System.Drawing.Color.Transparent
        Me.lblOIB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblOIB.Name = "lblOIB"
        '
        'lblGrad
        '
        resources.ApplyResources(Me.lblGrad, "lblGrad")
        Me.lblGrad.BackColor = System.Drawing.Color.Transparent
        Me.lblGrad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGrad.Name = "lblGrad"
        '
        'lblAdresa
        '
        resources.ApplyResources(Me.lblAdresa, "lblAdresa")
        Me.lblAdresa.BackColor = System.Drawing.Color.Transparent
        Me.lblAdresa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAdresa.Name = "lblAdresa"
        '
        'lblNaziv
        '
        resources.ApplyResources(Me.lblNaziv, "lblNaziv")
        Me.lblNaziv.BackColor = System.Drawing.Color.Transparent
        Me.lblNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaziv.Name = "lblNaziv"
        '
        'pnlDostava
        '
        resources.ApplyResources(Me.pnlDostava, "pnlDostava")
        Me.pnlDostava.Controls.Add(Me.lblNapomena2)
        Me.pnlDostava.Controls.Add(Me.lblNapomena1)
        Me.pnlDostava.Controls.Add(Me.lblAdresaGradDostava)
        Me.pnlDostava.Controls.Add(Me.lblNazivDostava)
        Me.pnlDostava.Controls.Add(Me.lblDostavljac)
        Me.pnlDostava.Name = "pnlDostava"
        '
        'lblNapomena2
        '
        resources.ApplyResources(Me.lblNapomena2, "lblNapomena2")
        Me.lblNapomena2.BackColor = System.Drawing.Color.Transparent
        Me.lblNapomena2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNapomena2.Name = "lblNapomena2"
        '
        'lblNapomena1
        '
        resources.ApplyResources(Me.lblNapomena1, "lblNapomena1")
        Me.lblNapomena1.BackColor = System.Drawing.Color.Transparent
        Me.lblNapomena1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNapomena1.Name = "lblNapomena1"
        '
        'lblAdresaGradDostava
        '
        resources.ApplyResources(Me.lblAdresaGradDostava, "lblAdresaGradDostava")
        Me.lblAdresaGradDostava.BackColor = System.Drawing.Color.Transparent
        Me.lblAdresaGradDostava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAdresaGradDostava.Name = "lblAdresaGradDostava"
        '
        'lblNazivDostava
        '
        resources.ApplyResources(Me.lblNazivDostava, "lblNazivDostava")
        Me.lblNazivDostava.BackColor = System.Drawing.Color.Transparent
        Me.lblNazivDostava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNazivDostava.Name = "lblNazivDostava"
        '
        'lblDostavljac
        '
        resources.ApplyResources(Me.lblDostavljac, "lblDostavljac")
        Me.lblDostavljac.BackColor = System.Drawing.Color.Transparent
        Me.lblDostavljac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDostavljac.Name = "lblDostavljac"
        '
        'frmMojiRacuniZaklj_Detalji_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlDostava)
        Me.Controls.Add(Me.pnlKupac)
        Me.Controls.Add(Me.chkFunk)
        Me.Controls.Add(Me.lblDatumObracuna)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblZ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblIznosP)
        Me.Controls.Add(Me.lblIznosS)
        Me.Controls.Add(Me.nudIDRacuna)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmMojiRacuniZaklj_Detalji_1024"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvStavke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RacuniSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvPlacanja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RacuniPBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlKupac.ResumeLayout(False)
        Me.pnlKupac.PerformLayout()
        Me.pnlDostava.ResumeLayout(False)
        Me.pnlDostava.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvStavke As System.Windows.Forms.DataGridView
    Friend WithEvents RacuniSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RenveRiaDataSet As SmartPOS.RenveRiaDataSet
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPlacanja As System.Windows.Forms.DataGridView
    Friend WithEvents RacuniPBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents nudIDRacuna As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblIznosS As System.Windows.Forms.Label
    Friend WithEvents lblIznosP As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IznosP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StariIznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Promjena As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Vrsta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblDatumObracuna As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkFunk As System.Windows.Forms.CheckBox
    Friend WithEvents pnlKupac As System.Windows.Forms.Panel
    Friend WithEvents lblOIB As System.Windows.Forms.Label
    Friend WithEvents lblGrad As System.Windows.Forms.Label
    Friend WithEvents lblAdresa As System.Windows.Forms.Label
    Friend WithEvents lblNaziv As System.Windows.Forms.Label
    Friend WithEvents pnlDostava As System.Windows.Forms.Panel
    Friend WithEvents lblNapomena1 As System.Windows.Forms.Label
    Friend WithEvents lblAdresaGradDostava As System.Windows.Forms.Label
    Friend WithEvents lblNazivDostava As System.Windows.Forms.Label
    Friend WithEvents lblDostavljac As System.Windows.Forms.Label
    Friend WithEvents lblNapomena2 As System.Windows.Forms.Label
End Class
