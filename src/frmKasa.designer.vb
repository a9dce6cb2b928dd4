Partial Class frmKasa
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKasa))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbZaglavlje = New System.Windows.Forms.GroupBox()
        Me.lblOdvagaSVage = New System.Windows.Forms.Label()
        Me.lblKorisnik = New System.Windows.Forms.Label()
        Me.nudIDRacuna = New System.Windows.Forms.NumericUpDown()
        Me.lblOperater = New System.Windows.Forms.Label()
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker()
        Me.nudZBO = New System.Windows.Forms.NumericUpDown()
        Me.nudBrKase = New System.Windows.Forms.NumericUpDown()
        Me.nudMT = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbIznos = New System.Windows.Forms.GroupBox()
        Me.btnUzmiSVage = New System.Windows.Forms.Button()
        Me.btnOtvoreniOpis = New System.Windows.Forms.Button()
        Me.btnParagon = New System.Windows.Forms.Button()
        Me.btnBezPoreza = New System.Windows.Forms.Button()
        Me.btnZalihaUdaljeno = New System.Windows.Forms.Button()
        Me.btnNapomena = New System.Windows.Forms.Button()
        Me.btnUnosCijene = New System.Windows.Forms.Button()
        Me.btnVirman = New System.Windows.Forms.Button()
        Me.btnPodaci1 = New System.Windows.Forms.Button()
        Me.btnPopust = New System.Windows.Forms.Button()
        Me.btnPribroji = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnNaplata = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.lblIznosRacuna = New System.Windows.Forms.Label()
        Me.gbGrid = New System.Windows.Forms.GroupBox()
        Me.btnMinus = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnZarez = New System.Windows.Forms.Button()
        Me.btnBackspace = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.dgvKasa = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrStavke = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrsta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ambalaza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gratis = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.KasaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenveRiaDataSet = New SmartPOS.RenveRiaDataSet()
        Me.gbStavka = New System.Windows.Forms.GroupBox()
        Me.nudPopustCijeliRacun = New System.Windows.Forms.NumericUpDown()
        Me.nudPopust = New System.Windows.Forms.NumericUpDown()
        Me.lblOdgoda = New System.Windows.Forms.Label()
        Me.lblPopustPartnera = New System.Windows.Forms.Label()
        Me.lblNazivPartnera = New System.Windows.Forms.Label()
        Me.nudIDPartnera = New System.Windows.Forms.NumericUpDown()
        Me.lblPrPopust = New System.Windows.Forms.Label()
        Me.nudZalihaArtikla = New System.Windows.Forms.NumericUpDown()
        Me.lblZaliha = New System.Windows.Forms.Label()
        Me.lblSortArtiklaPoPocetnomSlovu = New System.Windows.Forms.Label()
        Me.nudPR_IDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.nudPR_Vrsta = New System.Windows.Forms.NumericUpDown()
        Me.nudPR_Ambalaza = New System.Windows.Forms.NumericUpDown()
        Me.nudPR_NC = New System.Windows.Forms.NumericUpDown()
        Me.nudPR_IDPDV = New System.Windows.Forms.NumericUpDown()
        Me.txtPrKolicina = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPrIznos = New System.Windows.Forms.Label()
        Me.lblPrMPC = New System.Windows.Forms.Label()
        Me.lblPR_Naziv = New System.Windows.Forms.Label()
        Me.lblPr_EAN = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudIDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.nudKolicinaZbirno = New System.Windows.Forms.NumericUpDown()
        Me.txtEAN = New System.Windows.Forms.TextBox()
        Me.txtKolicina = New System.Windows.Forms.TextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.gbZaglavlje.SuspendLayout()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZBO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbIznos.SuspendLayout()
        Me.gbGrid.SuspendLayout()
        CType(Me.dgvKasa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KasaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStavka.SuspendLayout()
        CType(Me.nudPopustCijeliRacun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPopust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZalihaArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPR_IDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPR_Vrsta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPR_Ambalaza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPR_NC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPR_IDPDV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKolicinaZbirno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbZaglavlje
        '
        Me.gbZaglavlje.BackColor = System.Drawing.Color.Transparent
        Me.gbZaglavlje.Controls.Add(Me.lblOdvagaSVage)
        Me.gbZaglavlje.Controls.Add(Me.lblKorisnik)
        Me.gbZaglavlje.Controls.Add(Me.nudIDRacuna)
        Me.gbZaglavlje.Controls.Add(Me.lblOperater)
        Me.gbZaglavlje.Controls.Add(Me.dtpDatum)
        Me.gbZaglavlje.Controls.Add(Me.nudZBO)
        Me.gbZaglavlje.Controls.Add(Me.nudBrKase)
        Me.gbZaglavlje.Controls.Add(Me.nudMT)
        Me.gbZaglavlje.Controls.Add(Me.Label7)
        Me.gbZaglavlje.Controls.Add(Me.Label6)
        Me.gbZaglavlje.Controls.Add(Me.Label5)
        Me.gbZaglavlje.Controls.Add(Me.Label4)
        Me.gbZaglavlje.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.gbZaglavlje, "gbZaglavlje")
        Me.gbZaglavlje.Name = "gbZaglavlje"
        Me.gbZaglavlje.TabStop = False
        '
        'lblOdvagaSVage
        '
        resources.ApplyResources(Me.lblOdvagaSVage, "lblOdvagaSVage")
        Me.lblOdvagaSVage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblOdvagaSVage.Name = "lblOdvagaSVage"
        '
        'lblKorisnik
        '
        Me.lblKorisnik.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblKorisnik, "lblKorisnik")
        Me.lblKorisnik.Name = "lblKorisnik"
        '
        'nudIDRacuna
        '
        resources.ApplyResources(Me.nudIDRacuna, "nudIDRacuna")
        Me.nudIDRacuna.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDRacuna.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudIDRacuna.Name = "nudIDRacuna"
        '
        'lblOperater
        '
        Me.lblOperater.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblOperater, "lblOperater")
        Me.lblOperater.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOperater.Name = "lblOperater"
        '
        'dtpDatum
        '
        Me.dtpDatum.CalendarMonthBackground = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.dtpDatum, "dtpDatum")
        Me.dtpDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatum.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dtpDatum.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Value = New Date(2008, 12, 8, 0, 0, 0, 0)
        '
        'nudZBO
        '
        Me.nudZBO.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudZBO, "nudZBO")
        Me.nudZBO.ForeColor = System.Drawing.Color.MidnightBlue
        Me.nudZBO.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudZBO.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudZBO.Name = "nudZBO"
        '
        'nudBrKase
        '
        Me.nudBrKase.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudBrKase, "nudBrKase")
        Me.nudBrKase.ForeColor = System.Drawing.Color.MidnightBlue
        Me.nudBrKase.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudBrKase.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudBrKase.Name = "nudBrKase"
        Me.nudBrKase.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMT
        '
        Me.nudMT.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudMT, "nudMT")
        Me.nudMT.ForeColor = System.Drawing.Color.MidnightBlue
        Me.nudMT.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudMT.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudMT.Name = "nudMT"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Name = "Label3"
        '
        'gbIznos
        '
        Me.gbIznos.BackColor = System.Drawing.Color.Transparent
        Me.gbIznos.Controls.Add(Me.btnUzmiSVage)
        Me.gbIznos.Controls.Add(Me.btnOtvoreniOpis)
        Me.gbIznos.Controls.Add(Me.btnParagon)
        Me.gbIznos.Controls.Add(Me.btnBezPoreza)
        Me.gbIznos.Controls.Add(Me.btnZalihaUdaljeno)
        Me.gbIznos.Controls.Add(Me.btnNapomena)
        Me.gbIznos.Controls.Add(Me.btnUnosCijene)
        Me.gbIznos.Controls.Add(Me.btnVirman)
        Me.gbIznos.Controls.Add(Me.btnPodaci1)
        Me.gbIznos.Controls.Add(Me.btnPopust)
        Me.gbIznos.Controls.Add(Me.btnPribroji)
        Me.gbIznos.Controls.Add(Me.Button9)
        Me.gbIznos.Controls.Add(Me.Button5)
        Me.gbIznos.Controls.Add(Me.btnNaplata)
        Me.gbIznos.Controls.Add(Me.Button8)
        Me.gbIznos.Controls.Add(Me.Button3)
        Me.gbIznos.Controls.Add(Me.Button7)
        resources.ApplyResources(Me.gbIznos, "gbIznos")
        Me.gbIznos.Name = "gbIznos"
        Me.gbIznos.TabStop = False
        '
        'btnUzmiSVage
        '
        resources.ApplyResources(Me.btnUzmiSVage, "btnUzmiSVage")
        Me.btnUzmiSVage.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnUzmiSVage.Name = "btnUzmiSVage"
        Me.btnUzmiSVage.TabStop = False
        Me.btnUzmiSVage.UseVisualStyleBackColor = False
        '
        'btnOtvoreniOpis
        '
        resources.ApplyResources(Me.btnOtvoreniOpis, "btnOtvoreniOpis")
        Me.btnOtvoreniOpis.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOtvoreniOpis.Name = "btnOtvoreniOpis"
        Me.btnOtvoreniOpis.TabStop = False
        Me.btnOtvoreniOpis.UseVisualStyleBackColor = False
        '
        'btnParagon
        '
        resources.ApplyResources(Me.btnParagon, "btnParagon")
        Me.btnParagon.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnParagon.Name = "btnParagon"
        Me.btnParagon.TabStop = False
        Me.btnParagon.Tag = "0"
        Me.btnParagon.UseVisualStyleBackColor = False
        '
        'btnBezPoreza
        '
        resources.ApplyResources(Me.btnBezPoreza, "btnBezPoreza")
        Me.btnBezPoreza.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnBezPoreza.Name = "btnBezPoreza"
        Me.btnBezPoreza.TabStop = False
        Me.btnBezPoreza.Tag = "0"
        Me.btnBezPoreza.UseVisualStyleBackColor = False
        '
        'btnZalihaUdaljeno
        '
        resources.ApplyResources(Me.btnZalihaUdaljeno, "btnZalihaUdaljeno")
        Me.btnZalihaUdaljeno.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnZalihaUdaljeno.Name = "btnZalihaUdaljeno"
        Me.btnZalihaUdaljeno.TabStop = False
        Me.btnZalihaUdaljeno.UseVisualStyleBackColor = False
        '
        'btnNapomena
        '
        resources.ApplyResources(Me.btnNapomena, "btnNapomena")
        Me.btnNapomena.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNapomena.Name = "btnNapomena"
        Me.btnNapomena.TabStop = False
        Me.btnNapomena.UseVisualStyleBackColor = False
        '
        'btnUnosCijene
        '
        resources.ApplyResources(Me.btnUnosCijene, "btnUnosCijene")
        Me.btnUnosCijene.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnUnosCijene.Name = "btnUnosCijene"
        Me.btnUnosCijene.TabStop = False
        Me.btnUnosCijene.UseVisualStyleBackColor = False
        '
        'btnVirman
        '
        resources.ApplyResources(Me.btnVirman, "btnVirman")
        Me.btnVirman.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnVirman.Name = "btnVirman"
        Me.btnVirman.TabStop = False
        Me.btnVirman.UseVisualStyleBackColor = False
        '
        'btnPodaci1
        '
        Me.btnPodaci1.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnPodaci1, "btnPodaci1")
        Me.btnPodaci1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPodaci1.Image = My.Resources.Resources.full_basket
        Me.btnPodaci1.Name = "btnPodaci1"
        Me.btnPodaci1.UseVisualStyleBackColor = True
        '
        'btnPopust
        '
        resources.ApplyResources(Me.btnPopust, "btnPopust")
        Me.btnPopust.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPopust.Name = "btnPopust"
        Me.btnPopust.TabStop = False
        Me.btnPopust.UseVisualStyleBackColor = False
        '
        'btnPribroji
        '
        resources.ApplyResources(Me.btnPribroji, "btnPribroji")
        Me.btnPribroji.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPribroji.Name = "btnPribroji"
        Me.btnPribroji.TabStop = False
        Me.btnPribroji.UseVisualStyleBackColor = False
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button9.Name = "Button9"
        Me.Button9.TabStop = False
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button5.Name = "Button5"
        Me.Button5.TabStop = False
        Me.Button5.UseVisualStyleBackColor = False
        '
        'btnNaplata
        '
        resources.ApplyResources(Me.btnNaplata, "btnNaplata")
        Me.btnNaplata.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNaplata.Name = "btnNaplata"
        Me.btnNaplata.TabStop = False
        Me.btnNaplata.UseVisualStyleBackColor = False
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button8.Name = "Button8"
        Me.Button8.TabStop = False
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button7.Name = "Button7"
        Me.Button7.TabStop = False
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button10.Name = "Button10"
        Me.Button10.TabStop = False
        Me.Button10.UseVisualStyleBackColor = False
        '
        'lblIznosRacuna
        '
        resources.ApplyResources(Me.lblIznosRacuna, "lblIznosRacuna")
        Me.lblIznosRacuna.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblIznosRacuna.Name = "lblIznosRacuna"
        '
        'gbGrid
        '
        Me.gbGrid.BackColor = System.Drawing.Color.Transparent
        Me.gbGrid.Controls.Add(Me.btnMinus)
        Me.gbGrid.Controls.Add(Me.Button2)
        Me.gbGrid.Controls.Add(Me.Button1)
        Me.gbGrid.Controls.Add(Me.btnZarez)
        Me.gbGrid.Controls.Add(Me.btnBackspace)
        Me.gbGrid.Controls.Add(Me.btn0)
        Me.gbGrid.Controls.Add(Me.btn9)
        Me.gbGrid.Controls.Add(Me.btn8)
        Me.gbGrid.Controls.Add(Me.btn7)
        Me.gbGrid.Controls.Add(Me.btn6)
        Me.gbGrid.Controls.Add(Me.btn5)
        Me.gbGrid.Controls.Add(Me.btn4)
        Me.gbGrid.Controls.Add(Me.btn3)
        Me.gbGrid.Controls.Add(Me.btn2)
        Me.gbGrid.Controls.Add(Me.btn1)
        Me.gbGrid.Controls.Add(Me.dgvKasa)
        resources.ApplyResources(Me.gbGrid, "gbGrid")
        Me.gbGrid.Name = "gbGrid"
        Me.gbGrid.TabStop = False
        '
        'btnMinus
        '
        resources.ApplyResources(Me.btnMinus, "btnMinus")
        Me.btnMinus.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.TabStop = False
        Me.btnMinus.UseVisualStyleBackColor = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnZarez
        '
        resources.ApplyResources(Me.btnZarez, "btnZarez")
        Me.btnZarez.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnZarez.Name = "btnZarez"
        Me.btnZarez.TabStop = False
        Me.btnZarez.UseVisualStyleBackColor = False
        '
        'btnBackspace
        '
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.Image = My.Resources.Resources.ARW09LT
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.TabStop = False
        Me.btnBackspace.UseVisualStyleBackColor = False
        '
        'btn0
        '
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn0.Name = "btn0"
        Me.btn0.TabStop = False
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn9.Name = "btn9"
        Me.btn9.TabStop = False
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn8.Name = "btn8"
        Me.btn8.TabStop = False
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn7.Name = "btn7"
        Me.btn7.TabStop = False
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn6.Name = "btn6"
        Me.btn6.TabStop = False
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn5.Name = "btn5"
        Me.btn5.TabStop = False
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn4.Name = "btn4"
        Me.btn4.TabStop = False
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn3.Name = "btn3"
        Me.btn3.TabStop = False
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn2.Name = "btn2"
        Me.btn2.TabStop = False
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn1.Name = "btn1"
        Me.btn1.TabStop = False
        Me.btn1.UseVisualStyleBackColor = False
        '
        'dgvKasa
        '
        Me.dgvKasa.AllowUserToAddRows = False
        Me.dgvKasa.AllowUserToDeleteRows = False
        Me.dgvKasa.AllowUserToResizeColumns = False
        Me.dgvKasa.AllowUserToResizeRows = False
        Me.dgvKasa.AutoGenerateColumns = False
        Me.dgvKasa.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvKasa.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKasa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvKasa, "dgvKasa")
        Me.dgvKasa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvKasa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.BrStavke, Me.NazivArtikla, Me.Kolicina, Me.Popust, Me.MPC, Me.Iznos, Me.IDArtikla, Me.Vrsta, Me.NC, Me.Ambalaza, Me.Gratis})
        Me.dgvKasa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvKasa.DataSource = Me.KasaBindingSource
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKasa.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvKasa.MultiSelect = False
        Me.dgvKasa.Name = "dgvKasa"
        Me.dgvKasa.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKasa.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvKasa.RowHeadersVisible = False
        Me.dgvKasa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BrStavke
        '
        Me.BrStavke.DataPropertyName = "BrStavke"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.BrStavke.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.BrStavke, "BrStavke")
        Me.BrStavke.Name = "BrStavke"
        Me.BrStavke.ReadOnly = True
        Me.BrStavke.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "NazivArtikla"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        Me.NazivArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kolicina
        '
        Me.Kolicina.DataPropertyName = "Kolicina"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = "0"
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MPC
        '
        Me.MPC.DataPropertyName = "MPC"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = "0"
        Me.MPC.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.MPC, "MPC")
        Me.MPC.Name = "MPC"
        Me.MPC.ReadOnly = True
        Me.MPC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Vrsta
        '
        Me.Vrsta.DataPropertyName = "Vrsta"
        resources.ApplyResources(Me.Vrsta, "Vrsta")
        Me.Vrsta.Name = "Vrsta"
        Me.Vrsta.ReadOnly = True
        Me.Vrsta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NC
        '
        Me.NC.DataPropertyName = "NC"
        resources.ApplyResources(Me.NC, "NC")
        Me.NC.Name = "NC"
        Me.NC.ReadOnly = True
        Me.NC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Ambalaza
        '
        Me.Ambalaza.DataPropertyName = "Ambalaza"
        resources.ApplyResources(Me.Ambalaza, "Ambalaza")
        Me.Ambalaza.Name = "Ambalaza"
        Me.Ambalaza.ReadOnly = True
        Me.Ambalaza.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Gratis
        '
        Me.Gratis.DataPropertyName = "Gratis"
        resources.ApplyResources(Me.Gratis, "Gratis")
        Me.Gratis.Name = "Gratis"
        Me.Gratis.ReadOnly = True
        Me.Gratis.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Gratis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'KasaBindingSource
        '
        Me.KasaBindingSource.DataMember = "Kasa"
        Me.KasaBindingSource.DataSource = Me.RenveRiaDataSet
        '
        'RenveRiaDataSet
        '
        Me.RenveRiaDataSet.DataSetName = "RenveRiaDataSet"
        Me.RenveRiaDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'gbStavka
        '
        Me.gbStavka.BackColor = System.Drawing.Color.Transparent
        Me.gbStavka.Controls.Add(Me.nudPopustCijeliRacun)
        Me.gbStavka.Controls.Add(Me.nudPopust)
        Me.gbStavka.Controls.Add(Me.lblOdgoda)
        Me.gbStavka.Controls.Add(Me.lblPopustPartnera)
        Me.gbStavka.Controls.Add(Me.lblNazivPartnera)
        Me.gbStavka.Controls.Add(Me.nudIDPartnera)
        Me.gbStavka.Controls.Add(Me.lblPrPopust)
        Me.gbStavka.Controls.Add(Me.nudZalihaArtikla)
        Me.gbStavka.Controls.Add(Me.lblZaliha)
        Me.gbStavka.Controls.Add(Me.lblSortArtiklaPoPocetnomSlovu)
        Me.gbStavka.Controls.Add(Me.Button10)
        Me.gbStavka.Controls.Add(Me.nudPR_IDArtikla)
        Me.gbStavka.Controls.Add(Me.nudPR_Vrsta)
        Me.gbStavka.Controls.Add(Me.lblIznosRacuna)
        Me.gbStavka.Controls.Add(Me.nudPR_Ambalaza)
        Me.gbStavka.Controls.Add(Me.nudPR_NC)
        Me.gbStavka.Controls.Add(Me.nudPR_IDPDV)
        Me.gbStavka.Controls.Add(Me.txtPrKolicina)
        Me.gbStavka.Controls.Add(Me.Label1)
        Me.gbStavka.Controls.Add(Me.lblPrIznos)
        Me.gbStavka.Controls.Add(Me.lblPrMPC)
        Me.gbStavka.Controls.Add(Me.lblPR_Naziv)
        Me.gbStavka.Controls.Add(Me.lblPr_EAN)
        Me.gbStavka.Controls.Add(Me.Label8)
        Me.gbStavka.Controls.Add(Me.nudIDArtikla)
        Me.gbStavka.Controls.Add(Me.nudKolicinaZbirno)
        Me.gbStavka.Controls.Add(Me.txtEAN)
        Me.gbStavka.Controls.Add(Me.txtKolicina)
        resources.ApplyResources(Me.gbStavka, "gbStavka")
        Me.gbStavka.Name = "gbStavka"
        Me.gbStavka.TabStop = False
        '
        'nudPopustCijeliRacun
        '
        Me.nudPopustCijeliRacun.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPopustCijeliRacun, "nudPopustCijeliRacun")
        Me.nudPopustCijeliRacun.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPopustCijeliRacun.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPopustCijeliRacun.Name = "nudPopustCijeliRacun"
        '
        'nudPopust
        '
        Me.nudPopust.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPopust, "nudPopust")
        Me.nudPopust.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPopust.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPopust.Name = "nudPopust"
        '
        'lblOdgoda
        '
        resources.ApplyResources(Me.lblOdgoda, "lblOdgoda")
        Me.lblOdgoda.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblOdgoda.Name = "lblOdgoda"
        '
        'lblPopustPartnera
        '
        resources.ApplyResources(Me.lblPopustPartnera, "lblPopustPartnera")
        Me.lblPopustPartnera.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPopustPartnera.Name = "lblPopustPartnera"
        '
        'lblNazivPartnera
        '
        resources.ApplyResources(Me.lblNazivPartnera, "lblNazivPartnera")
        Me.lblNazivPartnera.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNazivPartnera.Name = "lblNazivPartnera"
        '
        'nudIDPartnera
        '
        resources.ApplyResources(Me.nudIDPartnera, "nudIDPartnera")
        Me.nudIDPartnera.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDPartnera.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudIDPartnera.Name = "nudIDPartnera"
        '
        'lblPrPopust
        '
        Me.lblPrPopust.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPrPopust, "lblPrPopust")
        Me.lblPrPopust.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPrPopust.Name = "lblPrPopust"
        '
        'nudZalihaArtikla
        '
        Me.nudZalihaArtikla.DecimalPlaces = 3
        resources.ApplyResources(Me.nudZalihaArtikla, "nudZalihaArtikla")
        Me.nudZalihaArtikla.ForeColor = System.Drawing.Color.MidnightBlue
        Me.nudZalihaArtikla.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudZalihaArtikla.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudZalihaArtikla.Name = "nudZalihaArtikla"
        Me.nudZalihaArtikla.ReadOnly = True
        Me.nudZalihaArtikla.TabStop = False
        '
        'lblZaliha
        '
        resources.ApplyResources(Me.lblZaliha, "lblZaliha")
        Me.lblZaliha.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblZaliha.Name = "lblZaliha"
        '
        'lblSortArtiklaPoPocetnomSlovu
        '
        resources.ApplyResources(Me.lblSortArtiklaPoPocetnomSlovu, "lblSortArtiklaPoPocetnomSlovu")
        Me.lblSortArtiklaPoPocetnomSlovu.Name = "lblSortArtiklaPoPocetnomSlovu"
        '
        'nudPR_IDArtikla
        '
        resources.ApplyResources(Me.nudPR_IDArtikla, "nudPR_IDArtikla")
        Me.nudPR_IDArtikla.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPR_IDArtikla.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPR_IDArtikla.Name = "nudPR_IDArtikla"
        '
        'nudPR_Vrsta
        '
        resources.ApplyResources(Me.nudPR_Vrsta, "nudPR_Vrsta")
        Me.nudPR_Vrsta.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPR_Vrsta.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPR_Vrsta.Name = "nudPR_Vrsta"
        '
        'nudPR_Ambalaza
        '
        Me.nudPR_Ambalaza.DecimalPlaces = 2
        resources.ApplyResources(Me.nudPR_Ambalaza, "nudPR_Ambalaza")
        Me.nudPR_Ambalaza.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPR_Ambalaza.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPR_Ambalaza.Name = "nudPR_Ambalaza"
        '
        'nudPR_NC
        '
        Me.nudPR_NC.DecimalPlaces = 5
        resources.ApplyResources(Me.nudPR_NC, "nudPR_NC")
        Me.nudPR_NC.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPR_NC.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPR_NC.Name = "nudPR_NC"
        '
        'nudPR_IDPDV
        '
        resources.ApplyResources(Me.nudPR_IDPDV, "nudPR_IDPDV")
        Me.nudPR_IDPDV.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudPR_IDPDV.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudPR_IDPDV.Name = "nudPR_IDPDV"
        '
        'txtPrKolicina
        '
        resources.ApplyResources(Me.txtPrKolicina, "txtPrKolicina")
        Me.txtPrKolicina.ForeColor = System.Drawing.Color.MidnightBlue
        Me.txtPrKolicina.Name = "txtPrKolicina"
        Me.txtPrKolicina.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Name = "Label1"
        '
        'lblPrIznos
        '
        Me.lblPrIznos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPrIznos, "lblPrIznos")
        Me.lblPrIznos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPrIznos.Name = "lblPrIznos"
        '
        'lblPrMPC
        '
        Me.lblPrMPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPrMPC, "lblPrMPC")
        Me.lblPrMPC.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPrMPC.Name = "lblPrMPC"
        '
        'lblPR_Naziv
        '
        Me.lblPR_Naziv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPR_Naziv, "lblPR_Naziv")
        Me.lblPR_Naziv.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPR_Naziv.Name = "lblPR_Naziv"
        '
        'lblPr_EAN
        '
        Me.lblPr_EAN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPr_EAN, "lblPr_EAN")
        Me.lblPr_EAN.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPr_EAN.Name = "lblPr_EAN"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label8.Name = "Label8"
        '
        'nudIDArtikla
        '
        resources.ApplyResources(Me.nudIDArtikla, "nudIDArtikla")
        Me.nudIDArtikla.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDArtikla.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudIDArtikla.Name = "nudIDArtikla"
        '
        'nudKolicinaZbirno
        '
        resources.ApplyResources(Me.nudKolicinaZbirno, "nudKolicinaZbirno")
        Me.nudKolicinaZbirno.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudKolicinaZbirno.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudKolicinaZbirno.Name = "nudKolicinaZbirno"
        '
        'txtEAN
        '
        resources.ApplyResources(Me.txtEAN, "txtEAN")
        Me.txtEAN.ForeColor = System.Drawing.Color.MidnightBlue
        Me.txtEAN.Name = "txtEAN"
        '
        'txtKolicina
        '
        resources.ApplyResources(Me.txtKolicina, "txtKolicina")
        Me.txtKolicina.ForeColor = System.Drawing.Color.MidnightBlue
        Me.txtKolicina.Name = "txtKolicina"
        Me.txtKolicina.TabStop = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 10000
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1000
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 1000
        '
        'frmKasa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.gbStavka)
        Me.Controls.Add(Me.gbGrid)
        Me.Controls.Add(Me.gbIznos)
        Me.Controls.Add(Me.gbZaglavlje)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmKasa"
        Me.gbZaglavlje.ResumeLayout(False)
        Me.gbZaglavlje.PerformLayout()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZBO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbIznos.ResumeLayout(False)
        Me.gbGrid.ResumeLayout(False)
        CType(Me.dgvKasa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KasaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenveRiaDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStavka.ResumeLayout(False)
        Me.gbStavka.PerformLayout()
        CType(Me.nudPopustCijeliRacun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPopust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZalihaArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPR_IDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPR_Vrsta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPR_Ambalaza, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPR_NC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPR_IDPDV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKolicinaZbirno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
