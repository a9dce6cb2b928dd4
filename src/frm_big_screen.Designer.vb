<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_big_screen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_big_screen))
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
        Me.pb_logo = New System.Windows.Forms.PictureBox()
        Me.pb_1 = New System.Windows.Forms.PictureBox()
        Me.pb_2 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_ukupno = New System.Windows.Forms.Label()
        Me.pb_4 = New System.Windows.Forms.PictureBox()
        Me.pb_3 = New System.Windows.Forms.PictureBox()
        Me.pb_6 = New System.Windows.Forms.PictureBox()
        Me.pb_5 = New System.Windows.Forms.PictureBox()
        Me.ArtikliPOVRAT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ArtikliBON = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Detalji = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijeIDGrupe2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaID1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpcijaIDGrupe1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OmanFax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ispisano = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PDV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Printer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Operater = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrijeme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stolica = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrStavke = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tanjur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojNarudzbe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dg_big_screen = New System.Windows.Forms.DataGridView()
        Me.pb_7 = New System.Windows.Forms.PictureBox()
        Me.pb_8 = New System.Windows.Forms.PictureBox()
        Me.pb_10 = New System.Windows.Forms.PictureBox()
        Me.pb_9 = New System.Windows.Forms.PictureBox()
        CType(Me.pb_logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_big_screen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_logo
        '
        Me.pb_logo.BackColor = System.Drawing.Color.Black
        Me.pb_logo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_logo.Image = My.Resources.Resources.logo_mali
        resources.ApplyResources(Me.pb_logo, "pb_logo")
        Me.pb_logo.Name = "pb_logo"
        Me.pb_logo.TabStop = False
        '
        'pb_1
        '
        Me.pb_1.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_1, "pb_1")
        Me.pb_1.Name = "pb_1"
        Me.pb_1.TabStop = False
        '
        'pb_2
        '
        Me.pb_2.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_2, "pb_2")
        Me.pb_2.Name = "pb_2"
        Me.pb_2.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Name = "Label1"
        '
        'lbl_ukupno
        '
        Me.lbl_ukupno.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lbl_ukupno, "lbl_ukupno")
        Me.lbl_ukupno.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_ukupno.Name = "lbl_ukupno"
        '
        'pb_4
        '
        Me.pb_4.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_4, "pb_4")
        Me.pb_4.Name = "pb_4"
        Me.pb_4.TabStop = False
        '
        'pb_3
        '
        Me.pb_3.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_3, "pb_3")
        Me.pb_3.Name = "pb_3"
        Me.pb_3.TabStop = False
        '
        'pb_6
        '
        Me.pb_6.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_6, "pb_6")
        Me.pb_6.Name = "pb_6"
        Me.pb_6.TabStop = False
        '
        'pb_5
        '
        Me.pb_5.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_5, "pb_5")
        Me.pb_5.Name = "pb_5"
        Me.pb_5.TabStop = False
        '
        'ArtikliPOVRAT
        '
        Me.ArtikliPOVRAT.DataPropertyName = "ArtikliPOVRAT"
        resources.ApplyResources(Me.ArtikliPOVRAT, "ArtikliPOVRAT")
        Me.ArtikliPOVRAT.Name = "ArtikliPOVRAT"
        Me.ArtikliPOVRAT.ReadOnly = True
        '
        'ArtikliBON
        '
        Me.ArtikliBON.DataPropertyName = "ArtikliBON"
        resources.ApplyResources(Me.ArtikliBON, "ArtikliBON")
        Me.ArtikliBON.Name = "ArtikliBON"
        Me.ArtikliBON.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'Detalji
        '
        resources.ApplyResources(Me.Detalji, "Detalji")
        Me.Detalji.Image = My.Resources.Resources.info
        Me.Detalji.Name = "Detalji"
        Me.Detalji.ReadOnly = True
        Me.Detalji.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = "0"
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Popust.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'OpcijaID5
        '
        Me.OpcijaID5.DataPropertyName = "OpcijaID5"
        resources.ApplyResources(Me.OpcijaID5, "OpcijaID5")
        Me.OpcijaID5.Name = "OpcijaID5"
        Me.OpcijaID5.ReadOnly = True
        '
        'OpcijaIDGrupe5
        '
        Me.OpcijaIDGrupe5.DataPropertyName = "OpcijaIDGrupe5"
        resources.ApplyResources(Me.OpcijaIDGrupe5, "OpcijaIDGrupe5")
        Me.OpcijaIDGrupe5.Name = "OpcijaIDGrupe5"
        Me.OpcijaIDGrupe5.ReadOnly = True
        '
        'OpcijaID4
        '
        Me.OpcijaID4.DataPropertyName = "OpcijaID4"
        resources.ApplyResources(Me.OpcijaID4, "OpcijaID4")
        Me.OpcijaID4.Name = "OpcijaID4"
        Me.OpcijaID4.ReadOnly = True
        '
        'OpcijaIDGrupe4
        '
        Me.OpcijaIDGrupe4.DataPropertyName = "OpcijaIDGrupe4"
        resources.ApplyResources(Me.OpcijaIDGrupe4, "OpcijaIDGrupe4")
        Me.OpcijaIDGrupe4.Name = "OpcijaIDGrupe4"
        Me.OpcijaIDGrupe4.ReadOnly = True
        '
        'OpcijaID3
        '
        Me.OpcijaID3.DataPropertyName = "OpcijaID3"
        resources.ApplyResources(Me.OpcijaID3, "OpcijaID3")
        Me.OpcijaID3.Name = "OpcijaID3"
        Me.OpcijaID3.ReadOnly = True
        '
        'OpcijaIDGrupe3
        '
        Me.OpcijaIDGrupe3.DataPropertyName = "OpcijaIDGrupe3"
        resources.ApplyResources(Me.OpcijaIDGrupe3, "OpcijaIDGrupe3")
        Me.OpcijaIDGrupe3.Name = "OpcijaIDGrupe3"
        Me.OpcijaIDGrupe3.ReadOnly = True
        '
        'OpcijaID2
        '
        Me.OpcijaID2.DataPropertyName = "OpcijaID2"
        resources.ApplyResources(Me.OpcijaID2, "OpcijaID2")
        Me.OpcijaID2.Name = "OpcijaID2"
        Me.OpcijaID2.ReadOnly = True
        '
        'OpcijeIDGrupe2
        '
        Me.OpcijeIDGrupe2.DataPropertyName = "OpcijaIDGrupe2"
        resources.ApplyResources(Me.OpcijeIDGrupe2, "OpcijeIDGrupe2")
        Me.OpcijeIDGrupe2.Name = "OpcijeIDGrupe2"
        Me.OpcijeIDGrupe2.ReadOnly = True
        '
        'OpcijaID1
        '
        Me.OpcijaID1.DataPropertyName = "OpcijaID1"
        resources.ApplyResources(Me.OpcijaID1, "OpcijaID1")
        Me.OpcijaID1.Name = "OpcijaID1"
        Me.OpcijaID1.ReadOnly = True
        '
        'OpcijaIDGrupe1
        '
        Me.OpcijaIDGrupe1.DataPropertyName = "OpcijaIDGrupe1"
        resources.ApplyResources(Me.OpcijaIDGrupe1, "OpcijaIDGrupe1")
        Me.OpcijaIDGrupe1.Name = "OpcijaIDGrupe1"
        Me.OpcijaIDGrupe1.ReadOnly = True
        '
        'OmanFax
        '
        Me.OmanFax.DataPropertyName = "OmanFax"
        resources.ApplyResources(Me.OmanFax, "OmanFax")
        Me.OmanFax.Name = "OmanFax"
        Me.OmanFax.ReadOnly = True
        '
        'Ispisano
        '
        Me.Ispisano.DataPropertyName = "Ispisano"
        resources.ApplyResources(Me.Ispisano, "Ispisano")
        Me.Ispisano.Name = "Ispisano"
        Me.Ispisano.ReadOnly = True
        '
        'PP
        '
        Me.PP.DataPropertyName = "PP"
        resources.ApplyResources(Me.PP, "PP")
        Me.PP.Name = "PP"
        Me.PP.ReadOnly = True
        '
        'PDV
        '
        Me.PDV.DataPropertyName = "PDV"
        resources.ApplyResources(Me.PDV, "PDV")
        Me.PDV.Name = "PDV"
        Me.PDV.ReadOnly = True
        '
        'Printer
        '
        Me.Printer.DataPropertyName = "Printer"
        resources.ApplyResources(Me.Printer, "Printer")
        Me.Printer.Name = "Printer"
        Me.Printer.ReadOnly = True
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        resources.ApplyResources(Me.Vrsta, "Vrsta")
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Operater
        '
        Me.Operater.DataPropertyName = "Operater"
        resources.ApplyResources(Me.Operater, "Operater")
        Me.Operater.Name = "Operater"
        Me.Operater.ReadOnly = True
        '
        'Vrijeme
        '
        Me.Vrijeme.DataPropertyName = "Vrijeme"
        resources.ApplyResources(Me.Vrijeme, "Vrijeme")
        Me.Vrijeme.Name = "Vrijeme"
        Me.Vrijeme.ReadOnly = True
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Cijena
        '
        Me.Cijena.DataPropertyName = "Cijena"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Cijena.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Cijena, "Cijena")
        Me.Cijena.Name = "Cijena"
        Me.Cijena.ReadOnly = True
        Me.Cijena.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Cijena.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kolicina
        '
        Me.Kolicina.DataPropertyName = "Kolicina"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N3"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Kolicina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Stolica
        '
        Me.Stolica.DataPropertyName = "Stolica"
        resources.ApplyResources(Me.Stolica, "Stolica")
        Me.Stolica.Name = "Stolica"
        Me.Stolica.ReadOnly = True
        '
        'BrStavke
        '
        Me.BrStavke.DataPropertyName = "BrStavke"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.BrStavke.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.BrStavke, "BrStavke")
        Me.BrStavke.Name = "BrStavke"
        Me.BrStavke.ReadOnly = True
        Me.BrStavke.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BrStavke.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Tanjur
        '
        Me.Tanjur.DataPropertyName = "Tanjur"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tanjur.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Tanjur, "Tanjur")
        Me.Tanjur.Name = "Tanjur"
        Me.Tanjur.ReadOnly = True
        '
        'BrojNarudzbe
        '
        Me.BrojNarudzbe.DataPropertyName = "BrojNarudzbe"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "N0"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.BrojNarudzbe.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.BrojNarudzbe, "BrojNarudzbe")
        Me.BrojNarudzbe.Name = "BrojNarudzbe"
        Me.BrojNarudzbe.ReadOnly = True
        Me.BrojNarudzbe.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BrojNarudzbe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Stol
        '
        Me.Stol.DataPropertyName = "Stol"
        resources.ApplyResources(Me.Stol, "Stol")
        Me.Stol.Name = "Stol"
        Me.Stol.ReadOnly = True
        Me.Stol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dg_big_screen
        '
        Me.dg_big_screen.AllowUserToAddRows = False
        Me.dg_big_screen.AllowUserToDeleteRows = False
        Me.dg_big_screen.AllowUserToResizeColumns = False
        Me.dg_big_screen.AllowUserToResizeRows = False
        Me.dg_big_screen.BackgroundColor = System.Drawing.Color.Black
        Me.dg_big_screen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dg_big_screen.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dg_big_screen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.dg_big_screen, "dg_big_screen")
        Me.dg_big_screen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dg_big_screen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Stol, Me.BrojNarudzbe, Me.Tanjur, Me.BrStavke, Me.Stolica, Me.Naziv, Me.Kolicina, Me.Cijena, Me.Iznos, Me.Vrijeme, Me.Operater, Me.IDArtikla, Me.Vrsta, Me.Printer, Me.PDV, Me.PP, Me.Ispisano, Me.OmanFax, Me.OpcijaIDGrupe1, Me.OpcijaID1, Me.OpcijeIDGrupe2, Me.OpcijaID2, Me.OpcijaIDGrupe3, Me.OpcijaID3, Me.OpcijaIDGrupe4, Me.OpcijaID4, Me.OpcijaIDGrupe5, Me.OpcijaID5, Me.Popust, Me.Detalji, Me.ID, Me.ArtikliBON, Me.ArtikliPOVRAT})
        Me.dg_big_screen.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial Narrow", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg_big_screen.DefaultCellStyle = DataGridViewCellStyle10
        Me.dg_big_screen.EnableHeadersVisualStyles = False
        Me.dg_big_screen.GridColor = System.Drawing.Color.Lavender
        Me.dg_big_screen.MultiSelect = False
        Me.dg_big_screen.Name = "dg_big_screen"
        Me.dg_big_screen.ReadOnly = True
        Me.dg_big_screen.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dg_big_screen.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dg_big_screen.RowHeadersVisible = False
        Me.dg_big_screen.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dg_big_screen.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dg_big_screen.RowTemplate.Height = 35
        Me.dg_big_screen.RowTemplate.ReadOnly = True
        Me.dg_big_screen.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg_big_screen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'pb_7
        '
        Me.pb_7.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_7, "pb_7")
        Me.pb_7.Name = "pb_7"
        Me.pb_7.TabStop = False
        '
        'pb_8
        '
        Me.pb_8.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_8, "pb_8")
        Me.pb_8.Name = "pb_8"
        Me.pb_8.TabStop = False
        '
        'pb_10
        '
        Me.pb_10.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_10, "pb_10")
        Me.pb_10.Name = "pb_10"
        Me.pb_10.TabStop = False
        '
        'pb_9
        '
        Me.pb_9.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pb_9, "pb_9")
        Me.pb_9.Name = "pb_9"
        Me.pb_9.TabStop = False
        '
        'frm_big_screen
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ControlBox = False
        Me.Controls.Add(Me.pb_3)
        Me.Controls.Add(Me.pb_10)
        Me.Controls.Add(Me.pb_9)
        Me.Controls.Add(Me.pb_8)
        Me.Controls.Add(Me.pb_7)
        Me.Controls.Add(Me.pb_6)
        Me.Controls.Add(Me.pb_5)
        Me.Controls.Add(Me.pb_4)
        Me.Controls.Add(Me.pb_2)
        Me.Controls.Add(Me.pb_1)
        Me.Controls.Add(Me.pb_logo)
        Me.Controls.Add(Me.lbl_ukupno)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dg_big_screen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_big_screen"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pb_logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_big_screen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pb_logo As System.Windows.Forms.PictureBox
    Friend WithEvents pb_1 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_ukupno As System.Windows.Forms.Label
    Friend WithEvents pb_4 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_3 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_6 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_5 As System.Windows.Forms.PictureBox
    Friend WithEvents ArtikliPOVRAT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ArtikliBON As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Detalji As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijeIDGrupe2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OmanFax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ispisano As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PDV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Printer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrsta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Operater As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrijeme As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stolica As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrStavke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tanjur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojNarudzbe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dg_big_screen As System.Windows.Forms.DataGridView
    Friend WithEvents pb_7 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_8 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_10 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_9 As System.Windows.Forms.PictureBox
End Class
