<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tcPostavke = New System.Windows.Forms.TabControl()
        Me.tpOsnovno = New System.Windows.Forms.TabPage()
        Me.tpParametri = New System.Windows.Forms.TabPage()
        Me.tpOpcije = New System.Windows.Forms.TabPage()
        Me.lblMT = New System.Windows.Forms.Label()
        Me.nudMT = New System.Windows.Forms.NumericUpDown()
        Me.lblBrKase = New System.Windows.Forms.Label()
        Me.nudBrKase = New System.Windows.Forms.NumericUpDown()
        Me.lblPodBrKase = New System.Windows.Forms.Label()
        Me.nudPodBrKase = New System.Windows.Forms.NumericUpDown()
        Me.lblNacinRada = New System.Windows.Forms.Label()
        Me.cboNacinRada = New System.Windows.Forms.ComboBox()
        Me.lblDrzava = New System.Windows.Forms.Label()
        Me.cboDrzava = New System.Windows.Forms.ComboBox()
        Me.lblFiskalniPrinter = New System.Windows.Forms.Label()
        Me.cboFiskalniPrinter = New System.Windows.Forms.ComboBox()
        Me.lblPathFiskalniPrinter = New System.Windows.Forms.Label()
        Me.txtPathFiskalniPrinter = New System.Windows.Forms.TextBox()
        Me.lblPOSPrinter = New System.Windows.Forms.Label()
        Me.cboPOSPrinter = New System.Windows.Forms.ComboBox()
        Me.lblDefStol = New System.Windows.Forms.Label()
        Me.nudDefStol = New System.Windows.Forms.NumericUpDown()
        Me.chkFiskalnaBlagajna = New System.Windows.Forms.CheckBox()
        Me.chkRacuniRAWIspis = New System.Windows.Forms.CheckBox()
        Me.chkOtvaranjeLadiceNakonIspisa = New System.Windows.Forms.CheckBox()
        Me.chkBezStolova = New System.Windows.Forms.CheckBox()
        Me.chkDostava = New System.Windows.Forms.CheckBox()
        Me.chkGrafickiPrikazStolova = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvParametri = New System.Windows.Forms.DataGridView()
        Me.Kljuc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrijednost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvOpcije = New System.Windows.Forms.DataGridView()
        Me.Aplikacija = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrOpcije = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Opcija = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPodBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDefStol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPostavke.SuspendLayout()
        Me.tpOsnovno.SuspendLayout()
        Me.tpParametri.SuspendLayout()
        Me.tpOpcije.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcPostavke
        '
        Me.tcPostavke.Controls.Add(Me.tpOsnovno)
        Me.tcPostavke.Controls.Add(Me.tpParametri)
        Me.tcPostavke.Controls.Add(Me.tpOpcije)
        Me.tcPostavke.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tcPostavke.Location = New System.Drawing.Point(12, 12)
        Me.tcPostavke.Name = "tcPostavke"
        Me.tcPostavke.Size = New System.Drawing.Size(776, 500)
        Me.tcPostavke.TabIndex = 0
        '
        'tpOsnovno
        '
        Me.tpOsnovno.Controls.Add(Me.chkGrafickiPrikazStolova)
        Me.tpOsnovno.Controls.Add(Me.chkDostava)
        Me.tpOsnovno.Controls.Add(Me.chkBezStolova)
        Me.tpOsnovno.Controls.Add(Me.chkOtvaranjeLadiceNakonIspisa)
        Me.tpOsnovno.Controls.Add(Me.chkRacuniRAWIspis)
        Me.tpOsnovno.Controls.Add(Me.chkFiskalnaBlagajna)
        Me.tpOsnovno.Controls.Add(Me.nudDefStol)
        Me.tpOsnovno.Controls.Add(Me.lblDefStol)
        Me.tpOsnovno.Controls.Add(Me.cboPOSPrinter)
        Me.tpOsnovno.Controls.Add(Me.lblPOSPrinter)
        Me.tpOsnovno.Controls.Add(Me.txtPathFiskalniPrinter)
        Me.tpOsnovno.Controls.Add(Me.lblPathFiskalniPrinter)
        Me.tpOsnovno.Controls.Add(Me.cboFiskalniPrinter)
        Me.tpOsnovno.Controls.Add(Me.lblFiskalniPrinter)
        Me.tpOsnovno.Controls.Add(Me.cboDrzava)
        Me.tpOsnovno.Controls.Add(Me.lblDrzava)
        Me.tpOsnovno.Controls.Add(Me.cboNacinRada)
        Me.tpOsnovno.Controls.Add(Me.lblNacinRada)
        Me.tpOsnovno.Controls.Add(Me.nudPodBrKase)
        Me.tpOsnovno.Controls.Add(Me.lblPodBrKase)
        Me.tpOsnovno.Controls.Add(Me.nudBrKase)
        Me.tpOsnovno.Controls.Add(Me.lblBrKase)
        Me.tpOsnovno.Controls.Add(Me.nudMT)
        Me.tpOsnovno.Controls.Add(Me.lblMT)
        Me.tpOsnovno.Location = New System.Drawing.Point(4, 25)
        Me.tpOsnovno.Name = "tpOsnovno"
        Me.tpOsnovno.Size = New System.Drawing.Size(768, 471)
        Me.tpOsnovno.Text = "Osnovne postavke"
        Me.tpOsnovno.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOsnovno.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'tpParametri
        '
        Me.tpParametri.Controls.Add(Me.dgvParametri)
        Me.tpParametri.Controls.Add(Me.Label1)
        Me.tpParametri.Location = New System.Drawing.Point(4, 25)
        Me.tpParametri.Name = "tpParametri"
        Me.tpParametri.Size = New System.Drawing.Size(768, 471)
        Me.tpParametri.Text = "Parametri"
        Me.tpParametri.Padding = New System.Windows.Forms.Padding(3)
        Me.tpParametri.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'tpOpcije
        '
        Me.tpOpcije.Controls.Add(Me.dgvOpcije)
        Me.tpOpcije.Controls.Add(Me.Label2)
        Me.tpOpcije.Location = New System.Drawing.Point(4, 25)
        Me.tpOpcije.Name = "tpOpcije"
        Me.tpOpcije.Size = New System.Drawing.Size(768, 471)
        Me.tpOpcije.Text = "Opcije programa"
        Me.tpOpcije.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOpcije.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'lblMT
        '
        Me.lblMT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT.Location = New System.Drawing.Point(12, 15)
        Me.lblMT.Name = "lblMT"
        Me.lblMT.Size = New System.Drawing.Size(200, 22)
        Me.lblMT.Text = "Mjesto troška (MT):"
        '
        'nudMT
        '
        Me.nudMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudMT.Location = New System.Drawing.Point(215, 12)
        Me.nudMT.Name = "nudMT"
        Me.nudMT.Size = New System.Drawing.Size(100, 22)
        Me.nudMT.TabIndex = 5
        Me.nudMT.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        '
        'lblBrKase
        '
        Me.lblBrKase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBrKase.Location = New System.Drawing.Point(12, 47)
        Me.lblBrKase.Name = "lblBrKase"
        Me.lblBrKase.Size = New System.Drawing.Size(200, 22)
        Me.lblBrKase.Text = "Broj kase:"
        '
        'nudBrKase
        '
        Me.nudBrKase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudBrKase.Location = New System.Drawing.Point(215, 44)
        Me.nudBrKase.Name = "nudBrKase"
        Me.nudBrKase.Size = New System.Drawing.Size(100, 22)
        Me.nudBrKase.TabIndex = 7
        Me.nudBrKase.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        '
        'lblPodBrKase
        '
        Me.lblPodBrKase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPodBrKase.Location = New System.Drawing.Point(12, 79)
        Me.lblPodBrKase.Name = "lblPodBrKase"
        Me.lblPodBrKase.Size = New System.Drawing.Size(200, 22)
        Me.lblPodBrKase.Text = "Podbroj kase:"
        '
        'nudPodBrKase
        '
        Me.nudPodBrKase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudPodBrKase.Location = New System.Drawing.Point(215, 76)
        Me.nudPodBrKase.Name = "nudPodBrKase"
        Me.nudPodBrKase.Size = New System.Drawing.Size(100, 22)
        Me.nudPodBrKase.TabIndex = 9
        Me.nudPodBrKase.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        '
        'lblNacinRada
        '
        Me.lblNacinRada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNacinRada.Location = New System.Drawing.Point(12, 111)
        Me.lblNacinRada.Name = "lblNacinRada"
        Me.lblNacinRada.Size = New System.Drawing.Size(200, 22)
        Me.lblNacinRada.Text = "Način rada:"
        '
        'cboNacinRada
        '
        Me.cboNacinRada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cboNacinRada.Location = New System.Drawing.Point(215, 108)
        Me.cboNacinRada.Name = "cboNacinRada"
        Me.cboNacinRada.Size = New System.Drawing.Size(300, 24)
        Me.cboNacinRada.TabIndex = 11
        Me.cboNacinRada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNacinRada.FormattingEnabled = True
        '
        'lblDrzava
        '
        Me.lblDrzava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDrzava.Location = New System.Drawing.Point(12, 143)
        Me.lblDrzava.Name = "lblDrzava"
        Me.lblDrzava.Size = New System.Drawing.Size(200, 22)
        Me.lblDrzava.Text = "Država:"
        '
        'cboDrzava
        '
        Me.cboDrzava.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cboDrzava.Location = New System.Drawing.Point(215, 140)
        Me.cboDrzava.Name = "cboDrzava"
        Me.cboDrzava.Size = New System.Drawing.Size(300, 24)
        Me.cboDrzava.TabIndex = 13
        Me.cboDrzava.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDrzava.FormattingEnabled = True
        '
        'lblFiskalniPrinter
        '
        Me.lblFiskalniPrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFiskalniPrinter.Location = New System.Drawing.Point(12, 175)
        Me.lblFiskalniPrinter.Name = "lblFiskalniPrinter"
        Me.lblFiskalniPrinter.Size = New System.Drawing.Size(200, 22)
        Me.lblFiskalniPrinter.Text = "Fiskalni printer:"
        '
        'cboFiskalniPrinter
        '
        Me.cboFiskalniPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cboFiskalniPrinter.Location = New System.Drawing.Point(215, 172)
        Me.cboFiskalniPrinter.Name = "cboFiskalniPrinter"
        Me.cboFiskalniPrinter.Size = New System.Drawing.Size(300, 24)
        Me.cboFiskalniPrinter.TabIndex = 15
        Me.cboFiskalniPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFiskalniPrinter.FormattingEnabled = True
        '
        'lblPathFiskalniPrinter
        '
        Me.lblPathFiskalniPrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPathFiskalniPrinter.Location = New System.Drawing.Point(12, 207)
        Me.lblPathFiskalniPrinter.Name = "lblPathFiskalniPrinter"
        Me.lblPathFiskalniPrinter.Size = New System.Drawing.Size(200, 22)
        Me.lblPathFiskalniPrinter.Text = "Putanja fiskalnog printera:"
        '
        'txtPathFiskalniPrinter
        '
        Me.txtPathFiskalniPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPathFiskalniPrinter.Location = New System.Drawing.Point(215, 204)
        Me.txtPathFiskalniPrinter.Name = "txtPathFiskalniPrinter"
        Me.txtPathFiskalniPrinter.Size = New System.Drawing.Size(300, 22)
        Me.txtPathFiskalniPrinter.TabIndex = 17
        '
        'lblPOSPrinter
        '
        Me.lblPOSPrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPOSPrinter.Location = New System.Drawing.Point(12, 239)
        Me.lblPOSPrinter.Name = "lblPOSPrinter"
        Me.lblPOSPrinter.Size = New System.Drawing.Size(200, 22)
        Me.lblPOSPrinter.Text = "POS printer:"
        '
        'cboPOSPrinter
        '
        Me.cboPOSPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cboPOSPrinter.Location = New System.Drawing.Point(215, 236)
        Me.cboPOSPrinter.Name = "cboPOSPrinter"
        Me.cboPOSPrinter.Size = New System.Drawing.Size(300, 24)
        Me.cboPOSPrinter.TabIndex = 19
        Me.cboPOSPrinter.FormattingEnabled = True
        '
        'lblDefStol
        '
        Me.lblDefStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDefStol.Location = New System.Drawing.Point(12, 271)
        Me.lblDefStol.Name = "lblDefStol"
        Me.lblDefStol.Size = New System.Drawing.Size(200, 22)
        Me.lblDefStol.Text = "Zadnji regularni stol:"
        '
        'nudDefStol
        '
        Me.nudDefStol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudDefStol.Location = New System.Drawing.Point(215, 268)
        Me.nudDefStol.Name = "nudDefStol"
        Me.nudDefStol.Size = New System.Drawing.Size(100, 22)
        Me.nudDefStol.TabIndex = 21
        Me.nudDefStol.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        '
        'chkFiskalnaBlagajna
        '
        Me.chkFiskalnaBlagajna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFiskalnaBlagajna.Location = New System.Drawing.Point(530, 12)
        Me.chkFiskalnaBlagajna.Name = "chkFiskalnaBlagajna"
        Me.chkFiskalnaBlagajna.Size = New System.Drawing.Size(230, 24)
        Me.chkFiskalnaBlagajna.TabIndex = 22
        Me.chkFiskalnaBlagajna.Text = "Fiskalna blagajna"
        Me.chkFiskalnaBlagajna.UseVisualStyleBackColor = True
        '
        'chkRacuniRAWIspis
        '
        Me.chkRacuniRAWIspis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkRacuniRAWIspis.Location = New System.Drawing.Point(530, 42)
        Me.chkRacuniRAWIspis.Name = "chkRacuniRAWIspis"
        Me.chkRacuniRAWIspis.Size = New System.Drawing.Size(230, 24)
        Me.chkRacuniRAWIspis.TabIndex = 23
        Me.chkRacuniRAWIspis.Text = "Izravni (RAW) ispis računa"
        Me.chkRacuniRAWIspis.UseVisualStyleBackColor = True
        '
        'chkOtvaranjeLadiceNakonIspisa
        '
        Me.chkOtvaranjeLadiceNakonIspisa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkOtvaranjeLadiceNakonIspisa.Location = New System.Drawing.Point(530, 72)
        Me.chkOtvaranjeLadiceNakonIspisa.Name = "chkOtvaranjeLadiceNakonIspisa"
        Me.chkOtvaranjeLadiceNakonIspisa.Size = New System.Drawing.Size(230, 24)
        Me.chkOtvaranjeLadiceNakonIspisa.TabIndex = 24
        Me.chkOtvaranjeLadiceNakonIspisa.Text = "Otvaranje ladice nakon ispisa"
        Me.chkOtvaranjeLadiceNakonIspisa.UseVisualStyleBackColor = True
        '
        'chkBezStolova
        '
        Me.chkBezStolova.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBezStolova.Location = New System.Drawing.Point(530, 102)
        Me.chkBezStolova.Name = "chkBezStolova"
        Me.chkBezStolova.Size = New System.Drawing.Size(230, 24)
        Me.chkBezStolova.TabIndex = 25
        Me.chkBezStolova.Text = "Rad bez stolova"
        Me.chkBezStolova.UseVisualStyleBackColor = True
        '
        'chkDostava
        '
        Me.chkDostava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkDostava.Location = New System.Drawing.Point(530, 132)
        Me.chkDostava.Name = "chkDostava"
        Me.chkDostava.Size = New System.Drawing.Size(230, 24)
        Me.chkDostava.TabIndex = 26
        Me.chkDostava.Text = "Dostava"
        Me.chkDostava.UseVisualStyleBackColor = True
        '
        'chkGrafickiPrikazStolova
        '
        Me.chkGrafickiPrikazStolova.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkGrafickiPrikazStolova.Location = New System.Drawing.Point(530, 162)
        Me.chkGrafickiPrikazStolova.Name = "chkGrafickiPrikazStolova"
        Me.chkGrafickiPrikazStolova.Size = New System.Drawing.Size(230, 24)
        Me.chkGrafickiPrikazStolova.TabIndex = 27
        Me.chkGrafickiPrikazStolova.Text = "Grafički prikaz stolova"
        Me.chkGrafickiPrikazStolova.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(750, 22)
        Me.Label1.Text = "Svi parametri programa spremljeni na ovom računalu (novi redak dodaje parametar):"
        '
        'dgvParametri
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvParametri.AllowUserToDeleteRows = False
        Me.dgvParametri.AllowUserToResizeRows = False
        Me.dgvParametri.AutoGenerateColumns = False
        Me.dgvParametri.BackgroundColor = System.Drawing.Color.White
        Me.dgvParametri.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvParametri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvParametri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Kljuc, Me.Vrijednost})
        Me.dgvParametri.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvParametri.MultiSelect = False
        Me.dgvParametri.RowHeadersVisible = False
        Me.dgvParametri.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvParametri.Location = New System.Drawing.Point(6, 32)
        Me.dgvParametri.Name = "dgvParametri"
        Me.dgvParametri.Size = New System.Drawing.Size(756, 433)
        Me.dgvParametri.TabIndex = 29
        Me.dgvParametri.AllowUserToAddRows = True
        Me.dgvParametri.ReadOnly = False
        '
        'Kljuc
        '
        Me.Kljuc.DataPropertyName = "Kljuc"
        Me.Kljuc.HeaderText = "Parametar"
        Me.Kljuc.Name = "Kljuc"
        Me.Kljuc.Width = 250
        '
        'Vrijednost
        '
        Me.Vrijednost.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Vrijednost.DataPropertyName = "Vrijednost"
        Me.Vrijednost.HeaderText = "Vrijednost"
        Me.Vrijednost.Name = "Vrijednost"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(750, 22)
        Me.Label2.Text = "Opcije programa ove kase (app_opcije; novi redak dodaje opciju):"
        '
        'dgvOpcije
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvOpcije.AllowUserToDeleteRows = False
        Me.dgvOpcije.AllowUserToResizeRows = False
        Me.dgvOpcije.AutoGenerateColumns = False
        Me.dgvOpcije.BackgroundColor = System.Drawing.Color.White
        Me.dgvOpcije.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvOpcije.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOpcije.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Aplikacija, Me.BrOpcije, Me.Naziv, Me.Opcija})
        Me.dgvOpcije.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvOpcije.MultiSelect = False
        Me.dgvOpcije.RowHeadersVisible = False
        Me.dgvOpcije.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOpcije.Location = New System.Drawing.Point(6, 32)
        Me.dgvOpcije.Name = "dgvOpcije"
        Me.dgvOpcije.Size = New System.Drawing.Size(756, 433)
        Me.dgvOpcije.TabIndex = 31
        Me.dgvOpcije.AllowUserToAddRows = True
        Me.dgvOpcije.ReadOnly = False
        '
        'Aplikacija
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Aplikacija.DataPropertyName = "Aplikacija"
        Me.Aplikacija.DefaultCellStyle = DataGridViewCellStyle5
        Me.Aplikacija.HeaderText = "Aplikacija"
        Me.Aplikacija.Name = "Aplikacija"
        Me.Aplikacija.Width = 80
        '
        'BrOpcije
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BrOpcije.DataPropertyName = "BrOpcije"
        Me.BrOpcije.DefaultCellStyle = DataGridViewCellStyle6
        Me.BrOpcije.HeaderText = "Br. opcije"
        Me.BrOpcije.Name = "BrOpcije"
        Me.BrOpcije.Width = 90
        '
        'Naziv
        '
        Me.Naziv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Naziv.DataPropertyName = "Naziv"
        Me.Naziv.HeaderText = "Naziv"
        Me.Naziv.Name = "Naziv"
        '
        'Opcija
        '
        Me.Opcija.DataPropertyName = "Opcija"
        Me.Opcija.HeaderText = "Vrijednost"
        Me.Opcija.Name = "Opcija"
        Me.Opcija.Width = 150
        '
        'btnSpremi
        '
        Me.btnSpremi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSpremi.Location = New System.Drawing.Point(420, 525)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(180, 60)
        Me.btnSpremi.TabIndex = 32
        Me.btnSpremi.Text = "SPREMI"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOdustani.Location = New System.Drawing.Point(608, 525)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(180, 60)
        Me.btnOdustani.TabIndex = 33
        Me.btnOdustani.Text = "ODUSTANI"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.tcPostavke)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Postavke programa"
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPodBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDefStol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvParametri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOpcije.ResumeLayout(False)
        Me.tpOpcije.PerformLayout()
        Me.tpParametri.ResumeLayout(False)
        Me.tpParametri.PerformLayout()
        Me.tpOsnovno.ResumeLayout(False)
        Me.tpOsnovno.PerformLayout()
        Me.tcPostavke.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcPostavke As System.Windows.Forms.TabControl
    Friend WithEvents tpOsnovno As System.Windows.Forms.TabPage
    Friend WithEvents tpParametri As System.Windows.Forms.TabPage
    Friend WithEvents tpOpcije As System.Windows.Forms.TabPage
    Friend WithEvents lblMT As System.Windows.Forms.Label
    Friend WithEvents nudMT As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBrKase As System.Windows.Forms.Label
    Friend WithEvents nudBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPodBrKase As System.Windows.Forms.Label
    Friend WithEvents nudPodBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNacinRada As System.Windows.Forms.Label
    Friend WithEvents cboNacinRada As System.Windows.Forms.ComboBox
    Friend WithEvents lblDrzava As System.Windows.Forms.Label
    Friend WithEvents cboDrzava As System.Windows.Forms.ComboBox
    Friend WithEvents lblFiskalniPrinter As System.Windows.Forms.Label
    Friend WithEvents cboFiskalniPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPathFiskalniPrinter As System.Windows.Forms.Label
    Friend WithEvents txtPathFiskalniPrinter As System.Windows.Forms.TextBox
    Friend WithEvents lblPOSPrinter As System.Windows.Forms.Label
    Friend WithEvents cboPOSPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefStol As System.Windows.Forms.Label
    Friend WithEvents nudDefStol As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFiskalnaBlagajna As System.Windows.Forms.CheckBox
    Friend WithEvents chkRacuniRAWIspis As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtvaranjeLadiceNakonIspisa As System.Windows.Forms.CheckBox
    Friend WithEvents chkBezStolova As System.Windows.Forms.CheckBox
    Friend WithEvents chkDostava As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrafickiPrikazStolova As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvParametri As System.Windows.Forms.DataGridView
    Friend WithEvents Kljuc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrijednost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvOpcije As System.Windows.Forms.DataGridView
    Friend WithEvents Aplikacija As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrOpcije As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Opcija As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
End Class
