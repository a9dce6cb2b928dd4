<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMojiRacuniZaklj_1024
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMojiRacuniZaklj_1024))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvGlave = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojHEX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Broj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Operater = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Info = New System.Windows.Forms.DataGridViewImageColumn()
        Me.IDPoziva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Play = New System.Windows.Forms.DataGridViewImageColumn()
        Me.RacuniGBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenveRiaDataSet = New SmartPOS.RenveRiaDataSet()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUkPromet = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnVirman = New System.Windows.Forms.Button()
        Me.btnR1 = New System.Windows.Forms.Button()
        Me.btnKopija = New System.Windows.Forms.Button()
        Me.chkKonobar_Placanje = New System.Windows.Forms.CheckBox()
        Me.btnStorno = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblGotovina = New System.Windows.Forms.Label()
        Me.cboKonobar = New System.Windows.Forms.ComboBox()
        Me.cboVrsta = New System.Windows.Forms.ComboBox()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.PanelIznos = New System.Windows.Forms.Panel()
        Me.chkFunk = New System.Windows.Forms.CheckBox()
        Me.lblDatumObracuna = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.WMP = New AxWMPLib.AxWindowsMediaPlayer()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvGlave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RacuniGBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.PanelIznos.SuspendLayout()
        CType(Me.WMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOK.Image = Global.SmartPOS.My.Resources.Resources.ok
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvGlave)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvGlave
        '
        Me.dgvGlave.AllowUserToAddRows = False
        Me.dgvGlave.AllowUserToDeleteRows = False
        Me.dgvGlave.AllowUserToResizeColumns = False
        Me.dgvGlave.AllowUserToResizeRows = False
        Me.dgvGlave.AutoGenerateColumns = False
        Me.dgvGlave.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGlave.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvGlave.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGlave.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.BrojHEX, Me.Broj, Me.Sat, Me.Stol, Me.Iznos, Me.Operater, Me.Info, Me.IDPoziva, Me.Play})
        Me.dgvGlave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvGlave.DataSource = Me.RacuniGBindingSource
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGlave.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.dgvGlave, "dgvGlave")
        Me.dgvGlave.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvGlave.MultiSelect = False
        Me.dgvGlave.Name = "dgvGlave"
        Me.dgvGlave.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGlave.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvGlave.RowHeadersVisible = False
        Me.dgvGlave.RowTemplate.Height = 25
        Me.dgvGlave.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGlave.TabStop = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'BrojHEX
        '
        Me.BrojHEX.DataPropertyName = "BrojHEX"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "0"
        DataGridViewCellStyle1.NullValue = "0"
        Me.BrojHEX.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.BrojHEX, "BrojHEX")
        Me.BrojHEX.Name = "BrojHEX"
        Me.BrojHEX.ReadOnly = True
        '
        'Broj
        '
        Me.Broj.DataPropertyName = "Broj"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "0"
        DataGridViewCellStyle2.NullValue = "0"
        Me.Broj.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Broj, "Broj")
        Me.Broj.Name = "Broj"
        Me.Broj.ReadOnly = True
        '
        'Sat
        '
        Me.Sat.DataPropertyName = "Sat"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Format = "t"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.Sat.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(Me.Sat, "Sat")
        Me.Sat.Name = "Sat"
        Me.Sat.ReadOnly = True
        '
        'Stol
        '
        Me.Stol.DataPropertyName = "Stol"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Stol.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.Stol, "Stol")
        Me.Stol.Name = "Stol"
        Me.Stol.ReadOnly = True
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        '
        'Operater
        '
        Me.Operater.DataPropertyName = "Operater"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Operater.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Operater, "Operater")
        Me.Operater.Name = "Operater"
        Me.Operater.ReadOnly = True
        '
        'Info
        '
        resources.ApplyResources(Me.Info, "Info")
        Me.Info.Image = Global.SmartPOS.My.Resources.Resources.yellow_button_24x24
        Me.Info.Name = "Info"
        Me.Info.ReadOnly = True
        Me.Info.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'IDPoziva
        '
        Me.IDPoziva.DataPropertyName = "IDPoziva"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.NullValue = "-"
        Me.IDPoziva.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.IDPoziva, "IDPoziva")
        Me.IDPoziva.Name = "IDPoziva"
        Me.IDPoziva.ReadOnly = True
        '
        'Play
        '
        resources.ApplyResources(Me.Play, "Play")
        Me.Play.Image = Global.SmartPOS.My.Resources.Resources.button_play_24x24
        Me.Play.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Play.Name = "Play"
        Me.Play.ReadOnly = True
        '
        'RacuniGBindingSource
        '
        Me.RacuniGBindingSource.DataMember = "RacuniG"
        Me.RacuniGBindingSource.DataSource = Me.RenveRiaDataSet
        '
        'RenveRiaDataSet
        '
        Me.RenveRiaDataSet.DataSetName = "RenveRiaDataSet"
        Me.RenveRiaDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'lblUkPromet
        '
        Me.lblUkPromet.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblUkPromet, "lblUkPromet")
        Me.lblUkPromet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUkPromet.Name = "lblUkPromet"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.btnVirman)
        Me.GroupBox3.Controls.Add(Me.btnR1)
        Me.GroupBox3.Controls.Add(Me.btnKopija)
        Me.GroupBox3.Controls.Add(Me.chkKonobar_Placanje)
        Me.GroupBox3.Controls.Add(Me.btnStorno)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btnVirman
        '
        Me.btnVirman.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVirman.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnVirman, "btnVirman")
        Me.btnVirman.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnVirman.Name = "btnVirman"
        Me.btnVirman.TabStop = False
        Me.btnVirman.UseVisualStyleBackColor = False
        '
        'btnR1
        '
        Me.btnR1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnR1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnR1, "btnR1")
        Me.btnR1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnR1.Name = "btnR1"
        Me.btnR1.TabStop = False
        Me.btnR1.UseVisualStyleBackColor = False
        '
        'btnKopija
        '
        Me.btnKopija.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKopija.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKopija, "btnKopija")
        Me.btnKopija.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKopija.Name = "btnKopija"
        Me.btnKopija.TabStop = False
        Me.btnKopija.UseVisualStyleBackColor = False
        '
        'chkKonobar_Placanje
        '
        resources.ApplyResources(Me.chkKonobar_Placanje, "chkKonobar_Placanje")
        Me.chkKonobar_Placanje.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkKonobar_Placanje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKonobar_Placanje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkKonobar_Placanje.Name = "chkKonobar_Placanje"
        Me.chkKonobar_Placanje.TabStop = False
        Me.chkKonobar_Placanje.UseVisualStyleBackColor = False
        '
        'btnStorno
        '
        Me.btnStorno.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStorno.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnStorno, "btnStorno")
        Me.btnStorno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnStorno.Name = "btnStorno"
        Me.btnStorno.TabStop = False
        Me.btnStorno.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'lblGotovina
        '
        Me.lblGotovina.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblGotovina, "lblGotovina")
        Me.lblGotovina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGotovina.Name = "lblGotovina"
        '
        'cboKonobar
        '
        resources.ApplyResources(Me.cboKonobar, "cboKonobar")
        Me.cboKonobar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboKonobar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKonobar.FormattingEnabled = True
        Me.cboKonobar.Name = "cboKonobar"
        Me.cboKonobar.TabStop = False
        '
        'cboVrsta
        '
        resources.ApplyResources(Me.cboVrsta, "cboVrsta")
        Me.cboVrsta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboVrsta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVrsta.FormattingEnabled = True
        Me.cboVrsta.Items.AddRange(New Object() {resources.GetString("cboVrsta.Items"), resources.GetString("cboVrsta.Items1"), resources.GetString("cboVrsta.Items2"), resources.GetString("cboVrsta.Items3"), resources.GetString("cboVrsta.Items4"), resources.GetString("cboVrsta.Items5")})
        Me.cboVrsta.Name = "cboVrsta"
        Me.cboVrsta.TabStop = False
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'PanelIznos
        '
        resources.ApplyResources(Me.PanelIznos, "PanelIznos")
        Me.PanelIznos.Controls.Add(Me.chkFunk)
        Me.PanelIznos.Controls.Add(Me.lblDatumObracuna)
        Me.PanelIznos.Controls.Add(Me.Label4)
        Me.PanelIznos.Controls.Add(Me.lblZ)
        Me.PanelIznos.Controls.Add(Me.lblUkPromet)
        Me.PanelIznos.Controls.Add(Me.Label3)
        Me.PanelIznos.Controls.Add(Me.Label1)
        Me.PanelIznos.Controls.Add(Me.lblGotovina)
        Me.PanelIznos.Controls.Add(Me.Label2)
        Me.PanelIznos.Name = "PanelIznos"
        '
        'chkFunk
        '
        resources.ApplyResources(Me.chkFunk, "chkFunk")
        Me.chkFunk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFunk.Name = "chkFunk"
        Me.chkFunk.UseVisualStyleBackColor = True
        '
        'lblDatumObracuna
        '
        Me.lblDatumObracuna.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDatumObracuna, "lblDatumObracuna")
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
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblZ, "lblZ")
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
        'WMP
        '
        resources.ApplyResources(Me.WMP, "WMP")
        Me.WMP.Name = "WMP"
        Me.WMP.OcxState = CType(resources.GetObject("WMP.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WMP.TabStop = False
        '
        'frmMojiRacuniZaklj_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.WMP)
        Me.Controls.Add(Me.PanelIznos)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.cboVrsta)
        Me.Controls.Add(Me.cboKonobar)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmMojiRacuniZaklj_1024"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvGlave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RacuniGBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelIznos.ResumeLayout(False)
        Me.PanelIznos.PerformLayout()
        CType(Me.WMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvGlave As System.Windows.Forms.DataGridView
    Friend WithEvents RacuniGBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RenveRiaDataSet As SmartPOS.RenveRiaDataSet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUkPromet As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStorno As System.Windows.Forms.Button
    Friend WithEvents chkKonobar_Placanje As System.Windows.Forms.CheckBox
    Friend WithEvents btnR1 As System.Windows.Forms.Button
    Friend WithEvents btnKopija As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblGotovina As System.Windows.Forms.Label
    Friend WithEvents cboKonobar As System.Windows.Forms.ComboBox
    Friend WithEvents cboVrsta As System.Windows.Forms.ComboBox
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents PanelIznos As System.Windows.Forms.Panel
    Friend WithEvents btnVirman As System.Windows.Forms.Button
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDatumObracuna As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents WMP As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents chkFunk As System.Windows.Forms.CheckBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojHEX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Broj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Operater As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Info As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents IDPoziva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Play As System.Windows.Forms.DataGridViewImageColumn
End Class
