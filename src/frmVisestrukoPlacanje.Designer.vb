<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CblendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVisestrukoPlacanje))
        Dim CblendItems14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CblendItems15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblbtnBezR1 = New System.Windows.Forms.Label()
        Me.lblbtnR1 = New System.Windows.Forms.Label()
        Me.lblPopustCijeliRacunIznos = New System.Windows.Forms.Label()
        Me.nudPopustRacunIznos = New System.Windows.Forms.NumericUpDown()
        Me.btnR1 = New CButtonLib.CButton()
        Me.nudPopustCijeliRacun = New System.Windows.Forms.NumericUpDown()
        Me.lblPopustCijeliRacun = New System.Windows.Forms.Label()
        Me.btnPotvrda = New CButtonLib.CButton()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.btnNUM = New CButtonLib.CButton()
        Me.lblPreostaliIznos = New System.Windows.Forms.Label()
        Me.lblPrimljeniIznos = New System.Windows.Forms.Label()
        Me.lblIznosRacuna = New System.Windows.Forms.Label()
        Me.nudPrimljeniIznos = New System.Windows.Forms.NumericUpDown()
        Me.nudIznosRacuna = New System.Windows.Forms.NumericUpDown()
        Me.nudPreostaliIznos = New System.Windows.Forms.NumericUpDown()
        Me.lblTrgovina = New System.Windows.Forms.Label()
        Me.gbEFT = New System.Windows.Forms.GroupBox()
        Me.btnNaplatiSve = New CButtonLib.CButton()
        Me.btnEFT8 = New CButtonLib.CButton()
        Me.btnEFT7 = New CButtonLib.CButton()
        Me.btnEFT6 = New CButtonLib.CButton()
        Me.btnEFT5 = New CButtonLib.CButton()
        Me.btnEFT4 = New CButtonLib.CButton()
        Me.btnEFT3 = New CButtonLib.CButton()
        Me.btnEFT2 = New CButtonLib.CButton()
        Me.btnEFT1 = New CButtonLib.CButton()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odabir1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Odabir = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.BrojKartice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojPotvrde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojOdobrenja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojRata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odgoda1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivEFT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sifra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObaveznaIdentifikacija = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlacanjaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenveRiaDataSetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenveRiaDataSet = New SmartPOS.RenveRiaDataSet()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.gb1.SuspendLayout()
        CType(Me.nudPopustRacunIznos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPopustCijeliRacun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrimljeniIznos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIznosRacuna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPreostaliIznos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbEFT.SuspendLayout()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlacanjaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenveRiaDataSetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb1
        '
        Me.gb1.BackColor = System.Drawing.Color.Transparent
        Me.gb1.Controls.Add(Me.lblbtnBezR1)
        Me.gb1.Controls.Add(Me.lblbtnR1)
        Me.gb1.Controls.Add(Me.lblPopustCijeliRacunIznos)
        Me.gb1.Controls.Add(Me.nudPopustRacunIznos)
        Me.gb1.Controls.Add(Me.btnR1)
        Me.gb1.Controls.Add(Me.nudPopustCijeliRacun)
        Me.gb1.Controls.Add(Me.lblPopustCijeliRacun)
        Me.gb1.Controls.Add(Me.btnPotvrda)
        Me.gb1.Controls.Add(Me.btnIzlaz)
        Me.gb1.Controls.Add(Me.btnNUM)
        Me.gb1.Controls.Add(Me.lblPreostaliIznos)
        Me.gb1.Controls.Add(Me.lblPrimljeniIznos)
        Me.gb1.Controls.Add(Me.lblIznosRacuna)
        Me.gb1.Controls.Add(Me.nudPrimljeniIznos)
        Me.gb1.Controls.Add(Me.nudIznosRacuna)
        Me.gb1.Controls.Add(Me.nudPreostaliIznos)
        resources.ApplyResources(Me.gb1, "gb1")
        Me.gb1.Name = "gb1"
        Me.gb1.TabStop = False
        '
        'lblbtnBezR1
        '
        resources.ApplyResources(Me.lblbtnBezR1, "lblbtnBezR1")
        Me.lblbtnBezR1.BackColor = System.Drawing.Color.Transparent
        Me.lblbtnBezR1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblbtnBezR1.Name = "lblbtnBezR1"
        '
        'lblbtnR1
        '
        resources.ApplyResources(Me.lblbtnR1, "lblbtnR1")
        Me.lblbtnR1.BackColor = System.Drawing.Color.Transparent
        Me.lblbtnR1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblbtnR1.Name = "lblbtnR1"
        '
        'lblPopustCijeliRacunIznos
        '
        resources.ApplyResources(Me.lblPopustCijeliRacunIznos, "lblPopustCijeliRacunIznos")
        Me.lblPopustCijeliRacunIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPopustCijeliRacunIznos.Name = "lblPopustCijeliRacunIznos"
        '
        'nudPopustRacunIznos
        '
        Me.nudPopustRacunIznos.BackColor = System.Drawing.SystemColors.Control
        Me.nudPopustRacunIznos.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPopustRacunIznos, "nudPopustRacunIznos")
        Me.nudPopustRacunIznos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nudPopustRacunIznos.InterceptArrowKeys = False
        Me.nudPopustRacunIznos.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPopustRacunIznos.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPopustRacunIznos.Name = "nudPopustRacunIznos"
        '
        'btnR1
        '
        Me.btnR1.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CblendItems1.iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
        Me.btnR1.ColorFillBlend = CblendItems1
        Me.btnR1.Corners.All = CType(10, Short)
        Me.btnR1.Corners.LowerLeft = CType(10, Short)
        Me.btnR1.Corners.LowerRight = CType(10, Short)
        Me.btnR1.Corners.UpperLeft = CType(10, Short)
        Me.btnR1.Corners.UpperRight = CType(10, Short)
        Me.btnR1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnR1.DesignerSelected = False
        Me.btnR1.FocalPoints.CenterPtX = 0.64!
        Me.btnR1.FocalPoints.CenterPtY = 0.6153846!
        resources.ApplyResources(Me.btnR1, "btnR1")
        Me.btnR1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnR1.ImageIndex = 0
        Me.btnR1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnR1.Name = "btnR1"
        Me.btnR1.TextShadowShow = False
        '
        'nudPopustCijeliRacun
        '
        Me.nudPopustCijeliRacun.BackColor = System.Drawing.SystemColors.Control
        Me.nudPopustCijeliRacun.DecimalPlaces = 5
        resources.ApplyResources(Me.nudPopustCijeliRacun, "nudPopustCijeliRacun")
        Me.nudPopustCijeliRacun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nudPopustCijeliRacun.InterceptArrowKeys = False
        Me.nudPopustCijeliRacun.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPopustCijeliRacun.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPopustCijeliRacun.Name = "nudPopustCijeliRacun"
        '
        'lblPopustCijeliRacun
        '
        resources.ApplyResources(Me.lblPopustCijeliRacun, "lblPopustCijeliRacun")
        Me.lblPopustCijeliRacun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPopustCijeliRacun.Name = "lblPopustCijeliRacun"
        '
        'btnPotvrda
        '
        Me.btnPotvrda.BorderColor = System.Drawing.Color.Silver
        CblendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems3.iPoint = New Single() {0.0!, 0.4720497!, 1.0!}
        Me.btnPotvrda.ColorFillBlend = CblendItems3
        Me.btnPotvrda.Corners.All = CType(10, Short)
        Me.btnPotvrda.Corners.LowerLeft = CType(10, Short)
        Me.btnPotvrda.Corners.LowerRight = CType(10, Short)
        Me.btnPotvrda.Corners.UpperLeft = CType(10, Short)
        Me.btnPotvrda.Corners.UpperRight = CType(10, Short)
        Me.btnPotvrda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPotvrda.DesignerSelected = False
        Me.btnPotvrda.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPotvrda.FocalPoints.CenterPtX = 0.5217391!
        Me.btnPotvrda.FocalPoints.CenterPtY = 0.4821429!
        Me.btnPotvrda.ImageIndex = 0
        resources.ApplyResources(Me.btnPotvrda, "btnPotvrda")
        Me.btnPotvrda.Name = "btnPotvrda"
        Me.btnPotvrda.Shape = CType(5, CButtonLib.CButton.eShape)
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.Silver
        CblendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems4.iPoint = New Single() {0.0!, 0.4627329!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = CblendItems4
        Me.btnIzlaz.Corners.All = CType(10, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(10, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(10, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(10, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(10, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.4637681!
        Me.btnIzlaz.FocalPoints.FocusPtX = 0.02!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.1456311!
        Me.btnIzlaz.ImageIndex = 0
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Shape = CType(4, CButtonLib.CButton.eShape)
        '
        'btnNUM
        '
        Me.btnNUM.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btnNUM.ColorFillBlend = CblendItems5
        Me.btnNUM.Corners.All = CType(10, Short)
        Me.btnNUM.Corners.LowerLeft = CType(10, Short)
        Me.btnNUM.Corners.LowerRight = CType(10, Short)
        Me.btnNUM.Corners.UpperLeft = CType(10, Short)
        Me.btnNUM.Corners.UpperRight = CType(10, Short)
        Me.btnNUM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNUM.DesignerSelected = False
        Me.btnNUM.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNUM.FocalPoints.CenterPtX = 0.4534884!
        Me.btnNUM.FocalPoints.CenterPtY = 0.5106383!
        Me.btnNUM.FocalPoints.FocusPtX = 0.4615385!
        Me.btnNUM.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnNUM, "btnNUM")
        Me.btnNUM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNUM.ImageIndex = 0
        Me.btnNUM.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnNUM.Name = "btnNUM"
        Me.btnNUM.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'lblPreostaliIznos
        '
        resources.ApplyResources(Me.lblPreostaliIznos, "lblPreostaliIznos")
        Me.lblPreostaliIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPreostaliIznos.Name = "lblPreostaliIznos"
        '
        'lblPrimljeniIznos
        '
        resources.ApplyResources(Me.lblPrimljeniIznos, "lblPrimljeniIznos")
        Me.lblPrimljeniIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPrimljeniIznos.Name = "lblPrimljeniIznos"
        '
        'lblIznosRacuna
        '
        resources.ApplyResources(Me.lblIznosRacuna, "lblIznosRacuna")
        Me.lblIznosRacuna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznosRacuna.Name = "lblIznosRacuna"
        '
        'nudPrimljeniIznos
        '
        Me.nudPrimljeniIznos.BackColor = System.Drawing.SystemColors.Control
        Me.nudPrimljeniIznos.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPrimljeniIznos, "nudPrimljeniIznos")
        Me.nudPrimljeniIznos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nudPrimljeniIznos.InterceptArrowKeys = False
        Me.nudPrimljeniIznos.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPrimljeniIznos.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPrimljeniIznos.Name = "nudPrimljeniIznos"
        '
        'nudIznosRacuna
        '
        Me.nudIznosRacuna.BackColor = System.Drawing.SystemColors.Control
        Me.nudIznosRacuna.DecimalPlaces = 2
        resources.ApplyResources(Me.nudIznosRacuna, "nudIznosRacuna")
        Me.nudIznosRacuna.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nudIznosRacuna.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIznosRacuna.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudIznosRacuna.Name = "nudIznosRacuna"
        '
        'nudPreostaliIznos
        '
        Me.nudPreostaliIznos.BackColor = System.Drawing.SystemColors.Window
        Me.nudPreostaliIznos.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPreostaliIznos, "nudPreostaliIznos")
        Me.nudPreostaliIznos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nudPreostaliIznos.InterceptArrowKeys = False
        Me.nudPreostaliIznos.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPreostaliIznos.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPreostaliIznos.Name = "nudPreostaliIznos"
        '
        'lblTrgovina
        '
        resources.ApplyResources(Me.lblTrgovina, "lblTrgovina")
        Me.lblTrgovina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTrgovina.Name = "lblTrgovina"
        '
        'gbEFT
        '
        Me.gbEFT.BackColor = System.Drawing.Color.Transparent
        Me.gbEFT.Controls.Add(Me.btnNaplatiSve)
        Me.gbEFT.Controls.Add(Me.btnEFT8)
        Me.gbEFT.Controls.Add(Me.btnEFT7)
        Me.gbEFT.Controls.Add(Me.btnEFT6)
        Me.gbEFT.Controls.Add(Me.btnEFT5)
        Me.gbEFT.Controls.Add(Me.btnEFT4)
        Me.gbEFT.Controls.Add(Me.btnEFT3)
        Me.gbEFT.Controls.Add(Me.btnEFT2)
        Me.gbEFT.Controls.Add(Me.btnEFT1)
        resources.ApplyResources(Me.gbEFT, "gbEFT")
        Me.gbEFT.Name = "gbEFT"
        Me.gbEFT.TabStop = False
        '
        'btnNaplatiSve
        '
        Me.btnNaplatiSve.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btnNaplatiSve.ColorFillBlend = CblendItems6
        Me.btnNaplatiSve.Corners.All = CType(10, Short)
        Me.btnNaplatiSve.Corners.LowerLeft = CType(10, Short)
        Me.btnNaplatiSve.Corners.LowerRight = CType(10, Short)
        Me.btnNaplatiSve.Corners.UpperLeft = CType(10, Short)
        Me.btnNaplatiSve.Corners.UpperRight = CType(10, Short)
        Me.btnNaplatiSve.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNaplatiSve.DesignerSelected = False
        Me.btnNaplatiSve.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnNaplatiSve.FocalPoints.CenterPtX = 0.4461538!
        Me.btnNaplatiSve.FocalPoints.CenterPtY = 0.4878049!
        Me.btnNaplatiSve.FocalPoints.FocusPtX = 0.4615385!
        Me.btnNaplatiSve.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnNaplatiSve, "btnNaplatiSve")
        Me.btnNaplatiSve.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnNaplatiSve.ImageIndex = 0
        Me.btnNaplatiSve.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnNaplatiSve.Name = "btnNaplatiSve"
        Me.btnNaplatiSve.TextShadow = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'btnEFT8
        '
        Me.btnEFT8.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems7.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT8.ColorFillBlend = CblendItems7
        Me.btnEFT8.Corners.All = CType(10, Short)
        Me.btnEFT8.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT8.Corners.LowerRight = CType(10, Short)
        Me.btnEFT8.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT8.Corners.UpperRight = CType(10, Short)
        Me.btnEFT8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT8.DesignerSelected = False
        Me.btnEFT8.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT8.FocalPoints.CenterPtX = 0.4461538!
        Me.btnEFT8.FocalPoints.CenterPtY = 0.4878049!
        Me.btnEFT8.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT8.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT8, "btnEFT8")
        Me.btnEFT8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT8.ImageIndex = 0
        Me.btnEFT8.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT8.Name = "btnEFT8"
        Me.btnEFT8.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT7
        '
        Me.btnEFT7.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems8.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT7.ColorFillBlend = CblendItems8
        Me.btnEFT7.Corners.All = CType(10, Short)
        Me.btnEFT7.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT7.Corners.LowerRight = CType(10, Short)
        Me.btnEFT7.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT7.Corners.UpperRight = CType(10, Short)
        Me.btnEFT7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT7.DesignerSelected = False
        Me.btnEFT7.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT7.FocalPoints.CenterPtX = 0.4461538!
        Me.btnEFT7.FocalPoints.CenterPtY = 0.4878049!
        Me.btnEFT7.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT7.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT7, "btnEFT7")
        Me.btnEFT7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT7.ImageIndex = 0
        Me.btnEFT7.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT7.Name = "btnEFT7"
        Me.btnEFT7.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT6
        '
        Me.btnEFT6.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems9.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT6.ColorFillBlend = CblendItems9
        Me.btnEFT6.Corners.All = CType(10, Short)
        Me.btnEFT6.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT6.Corners.LowerRight = CType(10, Short)
        Me.btnEFT6.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT6.Corners.UpperRight = CType(10, Short)
        Me.btnEFT6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT6.DesignerSelected = False
        Me.btnEFT6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT6.FocalPoints.CenterPtX = 0.4461538!
        Me.btnEFT6.FocalPoints.CenterPtY = 0.4878049!
        Me.btnEFT6.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT6.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT6, "btnEFT6")
        Me.btnEFT6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT6.ImageIndex = 0
        Me.btnEFT6.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT6.Name = "btnEFT6"
        Me.btnEFT6.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT5
        '
        Me.btnEFT5.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems10.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT5.ColorFillBlend = CblendItems10
        Me.btnEFT5.Corners.All = CType(10, Short)
        Me.btnEFT5.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT5.Corners.LowerRight = CType(10, Short)
        Me.btnEFT5.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT5.Corners.UpperRight = CType(10, Short)
        Me.btnEFT5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT5.DesignerSelected = False
        Me.btnEFT5.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT5.FocalPoints.CenterPtX = 0.44!
        Me.btnEFT5.FocalPoints.CenterPtY = 0.4237288!
        Me.btnEFT5.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT5.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT5, "btnEFT5")
        Me.btnEFT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT5.ImageIndex = 0
        Me.btnEFT5.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT5.Name = "btnEFT5"
        Me.btnEFT5.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT4
        '
        Me.btnEFT4.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT4.ColorFillBlend = CblendItems2
        Me.btnEFT4.Corners.All = CType(10, Short)
        Me.btnEFT4.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT4.Corners.LowerRight = CType(10, Short)
        Me.btnEFT4.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT4.Corners.UpperRight = CType(10, Short)
        Me.btnEFT4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT4.DesignerSelected = False
        Me.btnEFT4.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT4.FocalPoints.CenterPtX = 0.42!
        Me.btnEFT4.FocalPoints.CenterPtY = 0.4237288!
        Me.btnEFT4.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT4.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT4, "btnEFT4")
        Me.btnEFT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT4.ImageIndex = 0
        Me.btnEFT4.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT4.Name = "btnEFT4"
        Me.btnEFT4.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT3
        '
        Me.btnEFT3.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems11.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT3.ColorFillBlend = CblendItems11
        Me.btnEFT3.Corners.All = CType(10, Short)
        Me.btnEFT3.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT3.Corners.LowerRight = CType(10, Short)
        Me.btnEFT3.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT3.Corners.UpperRight = CType(10, Short)
        Me.btnEFT3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT3.DesignerSelected = False
        Me.btnEFT3.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT3.FocalPoints.CenterPtX = 0.4461538!
        Me.btnEFT3.FocalPoints.CenterPtY = 0.4878049!
        Me.btnEFT3.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT3.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT3, "btnEFT3")
        Me.btnEFT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT3.ImageIndex = 0
        Me.btnEFT3.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT3.Name = "btnEFT3"
        Me.btnEFT3.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT2
        '
        Me.btnEFT2.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems12.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT2.ColorFillBlend = CblendItems12
        Me.btnEFT2.Corners.All = CType(10, Short)
        Me.btnEFT2.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT2.Corners.LowerRight = CType(10, Short)
        Me.btnEFT2.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT2.Corners.UpperRight = CType(10, Short)
        Me.btnEFT2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT2.DesignerSelected = False
        Me.btnEFT2.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT2.FocalPoints.CenterPtX = 0.4461538!
        Me.btnEFT2.FocalPoints.CenterPtY = 0.4878049!
        Me.btnEFT2.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT2.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT2, "btnEFT2")
        Me.btnEFT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT2.ImageIndex = 0
        Me.btnEFT2.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT2.Name = "btnEFT2"
        Me.btnEFT2.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnEFT1
        '
        Me.btnEFT1.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems13.iPoint = New Single() {0.0!, 1.0!}
        Me.btnEFT1.ColorFillBlend = CblendItems13
        Me.btnEFT1.Corners.All = CType(10, Short)
        Me.btnEFT1.Corners.LowerLeft = CType(10, Short)
        Me.btnEFT1.Corners.LowerRight = CType(10, Short)
        Me.btnEFT1.Corners.UpperLeft = CType(10, Short)
        Me.btnEFT1.Corners.UpperRight = CType(10, Short)
        Me.btnEFT1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEFT1.DesignerSelected = False
        Me.btnEFT1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnEFT1.FocalPoints.CenterPtX = 0.4461538!
        Me.btnEFT1.FocalPoints.CenterPtY = 0.4878049!
        Me.btnEFT1.FocalPoints.FocusPtX = 0.4615385!
        Me.btnEFT1.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnEFT1, "btnEFT1")
        Me.btnEFT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEFT1.ImageIndex = 0
        Me.btnEFT1.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEFT1.Name = "btnEFT1"
        Me.btnEFT1.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.AllowUserToResizeColumns = False
        Me.dgv1.AllowUserToResizeRows = False
        Me.dgv1.AutoGenerateColumns = False
        Me.dgv1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.ColumnHeadersVisible = False
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Naziv, Me.Popust, Me.Iznos, Me.Vrsta, Me.Odabir1, Me.Odabir, Me.BrojKartice, Me.BrojPotvrde, Me.BrojOdobrenja, Me.BrojRata, Me.Odgoda1, Me.NazivEFT, Me.Sifra, Me.ObaveznaIdentifikacija})
        Me.dgv1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgv1.DataSource = Me.PlacanjaBindingSource
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv1.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgv1.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgv1, "dgv1")
        Me.dgv1.MultiSelect = False
        Me.dgv1.Name = "dgv1"
        Me.dgv1.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.RowTemplate.Height = 44
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = "0,00"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        resources.ApplyResources(Me.Vrsta, "Vrsta")
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        Me.Vrsta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Odabir1
        '
        Me.Odabir1.DataPropertyName = "Odabir1"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.NullValue = "..."
        Me.Odabir1.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Odabir1, "Odabir1")
        Me.Odabir1.Name = "Odabir1"
        Me.Odabir1.ReadOnly = True
        '
        'Odabir
        '
        Me.Odabir.DataPropertyName = "Odabir"
        resources.ApplyResources(Me.Odabir, "Odabir")
        Me.Odabir.Name = "Odabir"
        Me.Odabir.ReadOnly = True
        '
        'BrojKartice
        '
        Me.BrojKartice.DataPropertyName = "BrojKartice"
        DataGridViewCellStyle8.NullValue = "0"
        Me.BrojKartice.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.BrojKartice, "BrojKartice")
        Me.BrojKartice.Name = "BrojKartice"
        Me.BrojKartice.ReadOnly = True
        '
        'BrojPotvrde
        '
        Me.BrojPotvrde.DataPropertyName = "BrojPotvrde"
        DataGridViewCellStyle9.NullValue = "0"
        Me.BrojPotvrde.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.BrojPotvrde, "BrojPotvrde")
        Me.BrojPotvrde.Name = "BrojPotvrde"
        Me.BrojPotvrde.ReadOnly = True
        '
        'BrojOdobrenja
        '
        Me.BrojOdobrenja.DataPropertyName = "BrojOdobrenja"
        DataGridViewCellStyle10.NullValue = "0"
        Me.BrojOdobrenja.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.BrojOdobrenja, "BrojOdobrenja")
        Me.BrojOdobrenja.Name = "BrojOdobrenja"
        Me.BrojOdobrenja.ReadOnly = True
        '
        'BrojRata
        '
        Me.BrojRata.DataPropertyName = "BrojRata"
        DataGridViewCellStyle11.NullValue = "0"
        Me.BrojRata.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.BrojRata, "BrojRata")
        Me.BrojRata.Name = "BrojRata"
        Me.BrojRata.ReadOnly = True
        '
        'Odgoda1
        '
        Me.Odgoda1.DataPropertyName = "Odgoda1"
        DataGridViewCellStyle2.NullValue = "0"
        Me.Odgoda1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Odgoda1, "Odgoda1")
        Me.Odgoda1.Name = "Odgoda1"
        Me.Odgoda1.ReadOnly = True
        '
        'NazivEFT
        '
        Me.NazivEFT.DataPropertyName = "NazivEFT"
        resources.ApplyResources(Me.NazivEFT, "NazivEFT")
        Me.NazivEFT.Name = "NazivEFT"
        Me.NazivEFT.ReadOnly = True
        Me.NazivEFT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Sifra
        '
        Me.Sifra.DataPropertyName = "Sifra"
        resources.ApplyResources(Me.Sifra, "Sifra")
        Me.Sifra.Name = "Sifra"
        Me.Sifra.ReadOnly = True
        Me.Sifra.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ObaveznaIdentifikacija
        '
        Me.ObaveznaIdentifikacija.DataPropertyName = "ObaveznaIdentifikacija"
        DataGridViewCellStyle12.NullValue = "0"
        Me.ObaveznaIdentifikacija.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.ObaveznaIdentifikacija, "ObaveznaIdentifikacija")
        Me.ObaveznaIdentifikacija.Name = "ObaveznaIdentifikacija"
        Me.ObaveznaIdentifikacija.ReadOnly = True
        Me.ObaveznaIdentifikacija.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PlacanjaBindingSource
        '
        Me.PlacanjaBindingSource.DataMember = "Placanja"
        Me.PlacanjaBindingSource.DataSource = Me.RenveRiaDataSetBindingSource
        '
        'RenveRiaDataSetBindingSource
        '
        Me.RenveRiaDataSetBindingSource.DataSource = Me.RenveRiaDataSet
        Me.RenveRiaDataSetBindingSource.Position = 0
        '
        'RenveRiaDataSet
        '
        Me.RenveRiaDataSet.DataSetName = "RenveRiaDataSet"
        Me.RenveRiaDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems14.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = CblendItems14
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.GradientPath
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
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        CblendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CblendItems15.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = CblendItems15
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.GradientPath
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
        'frmVisestrukoPlacanje
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.dgv1)
        Me.Controls.Add(Me.gbEFT)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.lblTrgovina)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVisestrukoPlacanje"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        CType(Me.nudPopustRacunIznos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPopustCijeliRacun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrimljeniIznos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIznosRacuna, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPreostaliIznos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbEFT.ResumeLayout(False)
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlacanjaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenveRiaDataSetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
End Class
