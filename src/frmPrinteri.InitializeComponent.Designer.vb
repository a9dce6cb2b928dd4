Partial Class frmPrinteri
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrinteri))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboOrderman = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboPOSPrinter = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudPodBrKase = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudBrKase = New System.Windows.Forms.NumericUpDown()
        Me.nudMT = New System.Windows.Forms.NumericUpDown()
        Me.nudSankKase = New System.Windows.Forms.NumericUpDown()
        Me.labelSank = New System.Windows.Forms.Label()
        Me.tx_reader_timeout = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboKuhPrinter1 = New System.Windows.Forms.ComboBox()
        Me.cboKuhPrinter2 = New System.Windows.Forms.ComboBox()
        Me.cboKuhPrinter3 = New System.Windows.Forms.ComboBox()
        Me.cboKuhPrinter4 = New System.Windows.Forms.ComboBox()
        Me.cboKuhPrinter5 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkSamoPoruke1 = New System.Windows.Forms.CheckBox()
        Me.chkSamoPoruke2 = New System.Windows.Forms.CheckBox()
        Me.chkSamoPoruke3 = New System.Windows.Forms.CheckBox()
        Me.chkSamoPoruke4 = New System.Windows.Forms.CheckBox()
        Me.chkSamoPoruke5 = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtObavijestPrn1 = New System.Windows.Forms.TextBox()
        Me.txtObavijestPrn2 = New System.Windows.Forms.TextBox()
        Me.txtObavijestPrn3 = New System.Windows.Forms.TextBox()
        Me.txtObavijestPrn4 = New System.Windows.Forms.TextBox()
        Me.txtObavijestPrn5 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTipNar1 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboTipNar2 = New System.Windows.Forms.ComboBox()
        Me.cboTipNar3 = New System.Windows.Forms.ComboBox()
        Me.cboTipNar4 = New System.Windows.Forms.ComboBox()
        Me.cboTipNar5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPredracun1 = New System.Windows.Forms.TextBox()
        Me.cboTipPonude1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.nudDefStolPon = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.nudFontVel5 = New System.Windows.Forms.NumericUpDown()
        Me.nudFontVel4 = New System.Windows.Forms.NumericUpDown()
        Me.nudFontVel3 = New System.Windows.Forms.NumericUpDown()
        Me.nudFontVel2 = New System.Windows.Forms.NumericUpDown()
        Me.nudFontVel1 = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkPotvrdaPrem5 = New System.Windows.Forms.CheckBox()
        Me.chkPotvrdaPrem4 = New System.Windows.Forms.CheckBox()
        Me.chkPotvrdaPrem3 = New System.Windows.Forms.CheckBox()
        Me.chkPotvrdaPrem2 = New System.Windows.Forms.CheckBox()
        Me.chkPotvrdaPrem1 = New System.Windows.Forms.CheckBox()
        Me.chkPratiAll5 = New System.Windows.Forms.CheckBox()
        Me.chkPratiAll4 = New System.Windows.Forms.CheckBox()
        Me.chkPratiAll3 = New System.Windows.Forms.CheckBox()
        Me.chkPratiAll2 = New System.Windows.Forms.CheckBox()
        Me.chkPratiAll1 = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkKopijaPOS5 = New System.Windows.Forms.CheckBox()
        Me.chkKopijaPOS4 = New System.Windows.Forms.CheckBox()
        Me.chkKopijaPOS3 = New System.Windows.Forms.CheckBox()
        Me.chkKopijaPOS2 = New System.Windows.Forms.CheckBox()
        Me.chkKopijaPOS1 = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtPrefixStolPrinter5 = New System.Windows.Forms.TextBox()
        Me.txtPrefixStolPrinter4 = New System.Windows.Forms.TextBox()
        Me.txtPrefixStolPrinter3 = New System.Windows.Forms.TextBox()
        Me.txtPrefixStolPrinter2 = New System.Windows.Forms.TextBox()
        Me.txtPrefixStolPrinter1 = New System.Windows.Forms.TextBox()
        Me.nudBrKopija5 = New System.Windows.Forms.NumericUpDown()
        Me.nudBrKopija4 = New System.Windows.Forms.NumericUpDown()
        Me.nudBrKopija3 = New System.Windows.Forms.NumericUpDown()
        Me.nudBrKopija2 = New System.Windows.Forms.NumericUpDown()
        Me.nudBrKopija1 = New System.Windows.Forms.NumericUpDown()
        Me.chkHardInit = New System.Windows.Forms.CheckBox()
        Me.chkInit = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboPONPrinter = New System.Windows.Forms.ComboBox()
        Me.btn_template = New System.Windows.Forms.Button()
        Me.txttempl_naziv = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboTmpl = New System.Windows.Forms.ComboBox()
        Me.chkRacuniPOSRAW = New System.Windows.Forms.CheckBox()
        Me.chkNarRacun = New System.Windows.Forms.CheckBox()
        Me.chkRnPOS = New System.Windows.Forms.CheckBox()
        Me.btnKraj = New System.Windows.Forms.Button()
        Me.chk_belt_printer = New System.Windows.Forms.CheckBox()
        CType(Me.nudPodBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSankKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDefStolPon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nudFontVel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFontVel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFontVel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFontVel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFontVel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKopija5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKopija4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKopija3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKopija2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKopija1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Image = My.Resources.Resources.ok
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'cboOrderman
        '
        Me.cboOrderman.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboOrderman.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboOrderman, "cboOrderman")
        Me.cboOrderman.FormattingEnabled = True
        Me.cboOrderman.Name = "cboOrderman"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Name = "Label16"
        '
        'cboPOSPrinter
        '
        Me.cboPOSPrinter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPOSPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboPOSPrinter, "cboPOSPrinter")
        Me.cboPOSPrinter.FormattingEnabled = True
        Me.cboPOSPrinter.Name = "cboPOSPrinter"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Name = "Label15"
        '
        'nudPodBrKase
        '
        resources.ApplyResources(Me.nudPodBrKase, "nudPodBrKase")
        Me.nudPodBrKase.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudPodBrKase.Name = "nudPodBrKase"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'nudBrKase
        '
        resources.ApplyResources(Me.nudBrKase, "nudBrKase")
        Me.nudBrKase.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudBrKase.Name = "nudBrKase"
        '
        'nudMT
        '
        resources.ApplyResources(Me.nudMT, "nudMT")
        Me.nudMT.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudMT.Name = "nudMT"
        '
        'nudSankKase
        '
        resources.ApplyResources(Me.nudSankKase, "nudSankKase")
        Me.nudSankKase.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudSankKase.Name = "nudSankKase"
        '
        'labelSank
        '
        resources.ApplyResources(Me.labelSank, "labelSank")
        Me.labelSank.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labelSank.Name = "labelSank"
        '
        'tx_reader_timeout
        '
        resources.ApplyResources(Me.tx_reader_timeout, "tx_reader_timeout")
        Me.tx_reader_timeout.Name = "tx_reader_timeout"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'cboKuhPrinter1
        '
        Me.cboKuhPrinter1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboKuhPrinter1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboKuhPrinter1, "cboKuhPrinter1")
        Me.cboKuhPrinter1.FormattingEnabled = True
        Me.cboKuhPrinter1.Name = "cboKuhPrinter1"
        '
        'cboKuhPrinter2
        '
        Me.cboKuhPrinter2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboKuhPrinter2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboKuhPrinter2, "cboKuhPrinter2")
        Me.cboKuhPrinter2.FormattingEnabled = True
        Me.cboKuhPrinter2.Name = "cboKuhPrinter2"
        '
        'cboKuhPrinter3
        '
        Me.cboKuhPrinter3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboKuhPrinter3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboKuhPrinter3, "cboKuhPrinter3")
        Me.cboKuhPrinter3.FormattingEnabled = True
        Me.cboKuhPrinter3.Name = "cboKuhPrinter3"
        '
        'cboKuhPrinter4
        '
        Me.cboKuhPrinter4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboKuhPrinter4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboKuhPrinter4, "cboKuhPrinter4")
        Me.cboKuhPrinter4.FormattingEnabled = True
        Me.cboKuhPrinter4.Name = "cboKuhPrinter4"
        '
        'cboKuhPrinter5
        '
        Me.cboKuhPrinter5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboKuhPrinter5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboKuhPrinter5, "cboKuhPrinter5")
        Me.cboKuhPrinter5.FormattingEnabled = True
        Me.cboKuhPrinter5.Name = "cboKuhPrinter5"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Name = "Label12"
        '
        'chkSamoPoruke1
        '
        resources.ApplyResources(Me.chkSamoPoruke1, "chkSamoPoruke1")
        Me.chkSamoPoruke1.Name = "chkSamoPoruke1"
        Me.chkSamoPoruke1.UseVisualStyleBackColor = True
        '
        'chkSamoPoruke2
        '
        resources.ApplyResources(Me.chkSamoPoruke2, "chkSamoPoruke2")
        Me.chkSamoPoruke2.Name = "chkSamoPoruke2"
        Me.chkSamoPoruke2.UseVisualStyleBackColor = True
        '
        'chkSamoPoruke3
        '
        resources.ApplyResources(Me.chkSamoPoruke3, "chkSamoPoruke3")
        Me.chkSamoPoruke3.Name = "chkSamoPoruke3"
        Me.chkSamoPoruke3.UseVisualStyleBackColor = True
        '
        'chkSamoPoruke4
        '
        resources.ApplyResources(Me.chkSamoPoruke4, "chkSamoPoruke4")
        Me.chkSamoPoruke4.Name = "chkSamoPoruke4"
        Me.chkSamoPoruke4.UseVisualStyleBackColor = True
        '
        'chkSamoPoruke5
        '
        resources.ApplyResources(Me.chkSamoPoruke5, "chkSamoPoruke5")
        Me.chkSamoPoruke5.Name = "chkSamoPoruke5"
        Me.chkSamoPoruke5.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Name = "Label14"
        '
        'txtObavijestPrn1
        '
        resources.ApplyResources(Me.txtObavijestPrn1, "txtObavijestPrn1")
        Me.txtObavijestPrn1.Name = "txtObavijestPrn1"
        '
        'txtObavijestPrn2
        '
        resources.ApplyResources(Me.txtObavijestPrn2, "txtObavijestPrn2")
        Me.txtObavijestPrn2.Name = "txtObavijestPrn2"
        '
        'txtObavijestPrn3
        '
        resources.ApplyResources(Me.txtObavijestPrn3, "txtObavijestPrn3")
        Me.txtObavijestPrn3.Name = "txtObavijestPrn3"
        '
        'txtObavijestPrn4
        '
        resources.ApplyResources(Me.txtObavijestPrn4, "txtObavijestPrn4")
        Me.txtObavijestPrn4.Name = "txtObavijestPrn4"
        '
        'txtObavijestPrn5
        '
        resources.ApplyResources(Me.txtObavijestPrn5, "txtObavijestPrn5")
        Me.txtObavijestPrn5.Name = "txtObavijestPrn5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'cboTipNar1
        '
        Me.cboTipNar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboTipNar1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTipNar1, "cboTipNar1")
        Me.cboTipNar1.FormattingEnabled = True
        Me.cboTipNar1.Items.AddRange(New Object() {resources.GetString("cboTipNar1.Items"), resources.GetString("cboTipNar1.Items1"), resources.GetString("cboTipNar1.Items2"), resources.GetString("cboTipNar1.Items3"), resources.GetString("cboTipNar1.Items4"), resources.GetString("cboTipNar1.Items5"), resources.GetString("cboTipNar1.Items6"), resources.GetString("cboTipNar1.Items7"), resources.GetString("cboTipNar1.Items8"), resources.GetString("cboTipNar1.Items9")})
        Me.cboTipNar1.Name = "cboTipNar1"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Name = "Label20"
        '
        'cboTipNar2
        '
        Me.cboTipNar2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboTipNar2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTipNar2, "cboTipNar2")
        Me.cboTipNar2.FormattingEnabled = True
        Me.cboTipNar2.Items.AddRange(New Object() {resources.GetString("cboTipNar2.Items"), resources.GetString("cboTipNar2.Items1"), resources.GetString("cboTipNar2.Items2"), resources.GetString("cboTipNar2.Items3"), resources.GetString("cboTipNar2.Items4"), resources.GetString("cboTipNar2.Items5"), resources.GetString("cboTipNar2.Items6"), resources.GetString("cboTipNar2.Items7"), resources.GetString("cboTipNar2.Items8"), resources.GetString("cboTipNar2.Items9")})
        Me.cboTipNar2.Name = "cboTipNar2"
        '
        'cboTipNar3
        '
        Me.cboTipNar3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboTipNar3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTipNar3, "cboTipNar3")
        Me.cboTipNar3.FormattingEnabled = True
        Me.cboTipNar3.Items.AddRange(New Object() {resources.GetString("cboTipNar3.Items"), resources.GetString("cboTipNar3.Items1"), resources.GetString("cboTipNar3.Items2"), resources.GetString("cboTipNar3.Items3"), resources.GetString("cboTipNar3.Items4"), resources.GetString("cboTipNar3.Items5"), resources.GetString("cboTipNar3.Items6"), resources.GetString("cboTipNar3.Items7"), resources.GetString("cboTipNar3.Items8"), resources.GetString("cboTipNar3.Items9")})
        Me.cboTipNar3.Name = "cboTipNar3"
        '
        'cboTipNar4
        '
        Me.cboTipNar4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboTipNar4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTipNar4, "cboTipNar4")
        Me.cboTipNar4.FormattingEnabled = True
        Me.cboTipNar4.Items.AddRange(New Object() {resources.GetString("cboTipNar4.Items"), resources.GetString("cboTipNar4.Items1"), resources.GetString("cboTipNar4.Items2"), resources.GetString("cboTipNar4.Items3"), resources.GetString("cboTipNar4.Items4"), resources.GetString("cboTipNar4.Items5"), resources.GetString("cboTipNar4.Items6"), resources.GetString("cboTipNar4.Items7"), resources.GetString("cboTipNar4.Items8"), resources.GetString("cboTipNar4.Items9")})
        Me.cboTipNar4.Name = "cboTipNar4"
        '
        'cboTipNar5
        '
        Me.cboTipNar5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboTipNar5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTipNar5, "cboTipNar5")
        Me.cboTipNar5.FormattingEnabled = True
        Me.cboTipNar5.Items.AddRange(New Object() {resources.GetString("cboTipNar5.Items"), resources.GetString("cboTipNar5.Items1"), resources.GetString("cboTipNar5.Items2"), resources.GetString("cboTipNar5.Items3"), resources.GetString("cboTipNar5.Items4"), resources.GetString("cboTipNar5.Items5"), resources.GetString("cboTipNar5.Items6"), resources.GetString("cboTipNar5.Items7"), resources.GetString("cboTipNar5.Items8"), resources.GetString("cboTipNar5.Items9")})
        Me.cboTipNar5.Name = "cboTipNar5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Name = "Label17"
        '
        'txtPredracun1
        '
        resources.ApplyResources(Me.txtPredracun1, "txtPredracun1")
        Me.txtPredracun1.Name = "txtPredracun1"
        '
        'cboTipPonude1
        '
        Me.cboTipPonude1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTipPonude1, "cboTipPonude1")
        Me.cboTipPonude1.FormattingEnabled = True
        Me.cboTipPonude1.Items.AddRange(New Object() {resources.GetString("cboTipPonude1.Items"), resources.GetString("cboTipPonude1.Items1"), resources.GetString("cboTipPonude1.Items2"), resources.GetString("cboTipPonude1.Items3")})
        Me.cboTipPonude1.Name = "cboTipPonude1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Name = "Label18"
        '
        'nudDefStolPon
        '
        resources.ApplyResources(Me.nudDefStolPon, "nudDefStolPon")
        Me.nudDefStolPon.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudDefStolPon.Name = "nudDefStolPon"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.nudFontVel5)
        Me.GroupBox8.Controls.Add(Me.nudFontVel4)
        Me.GroupBox8.Controls.Add(Me.nudFontVel3)
        Me.GroupBox8.Controls.Add(Me.nudFontVel2)
        Me.GroupBox8.Controls.Add(Me.nudFontVel1)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.chkPotvrdaPrem5)
        Me.GroupBox8.Controls.Add(Me.chkPotvrdaPrem4)
        Me.GroupBox8.Controls.Add(Me.chkPotvrdaPrem3)
        Me.GroupBox8.Controls.Add(Me.chkPotvrdaPrem2)
        Me.GroupBox8.Controls.Add(Me.chkPotvrdaPrem1)
        Me.GroupBox8.Controls.Add(Me.chkPratiAll5)
        Me.GroupBox8.Controls.Add(Me.chkPratiAll4)
        Me.GroupBox8.Controls.Add(Me.chkPratiAll3)
        Me.GroupBox8.Controls.Add(Me.chkPratiAll2)
        Me.GroupBox8.Controls.Add(Me.chkPratiAll1)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.chkKopijaPOS5)
        Me.GroupBox8.Controls.Add(Me.chkKopijaPOS4)
        Me.GroupBox8.Controls.Add(Me.chkKopijaPOS3)
        Me.GroupBox8.Controls.Add(Me.chkKopijaPOS2)
        Me.GroupBox8.Controls.Add(Me.chkKopijaPOS1)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.txtPrefixStolPrinter5)
        Me.GroupBox8.Controls.Add(Me.txtPrefixStolPrinter4)
        Me.GroupBox8.Controls.Add(Me.txtPrefixStolPrinter3)
        Me.GroupBox8.Controls.Add(Me.txtPrefixStolPrinter2)
        Me.GroupBox8.Controls.Add(Me.txtPrefixStolPrinter1)
        Me.GroupBox8.Controls.Add(Me.nudBrKopija5)
        Me.GroupBox8.Controls.Add(Me.nudBrKopija4)
        Me.GroupBox8.Controls.Add(Me.nudBrKopija3)
        Me.GroupBox8.Controls.Add(Me.nudBrKopija2)
        Me.GroupBox8.Controls.Add(Me.nudBrKopija1)
        Me.GroupBox8.Controls.Add(Me.Label17)
        Me.GroupBox8.Controls.Add(Me.cboTipNar5)
        Me.GroupBox8.Controls.Add(Me.cboTipNar4)
        Me.GroupBox8.Controls.Add(Me.cboTipNar3)
        Me.GroupBox8.Controls.Add(Me.cboTipNar2)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.cboTipNar1)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.txtObavijestPrn5)
        Me.GroupBox8.Controls.Add(Me.txtObavijestPrn4)
        Me.GroupBox8.Controls.Add(Me.txtObavijestPrn3)
        Me.GroupBox8.Controls.Add(Me.txtObavijestPrn2)
        Me.GroupBox8.Controls.Add(Me.txtObavijestPrn1)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.chkSamoPoruke5)
        Me.GroupBox8.Controls.Add(Me.chkSamoPoruke4)
        Me.GroupBox8.Controls.Add(Me.chkSamoPoruke3)
        Me.GroupBox8.Controls.Add(Me.chkSamoPoruke2)
        Me.GroupBox8.Controls.Add(Me.chkSamoPoruke1)
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.cboKuhPrinter5)
        Me.GroupBox8.Controls.Add(Me.cboKuhPrinter4)
        Me.GroupBox8.Controls.Add(Me.cboKuhPrinter3)
        Me.GroupBox8.Controls.Add(Me.cboKuhPrinter2)
        Me.GroupBox8.Controls.Add(Me.cboKuhPrinter1)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'nudFontVel5
        '
        Me.nudFontVel5.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudFontVel5, "nudFontVel5")
        Me.nudFontVel5.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFontVel5.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudFontVel5.Name = "nudFontVel5"
        Me.nudFontVel5.TabStop = False
        '
        'nudFontVel4
        '
        Me.nudFontVel4.BackColor = System.Drawing.SystemColors.Window
        Me.nudFontVel4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudFontVel4, "nudFontVel4")
        Me.nudFontVel4.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFontVel4.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudFontVel4.Name = "nudFontVel4"
        Me.nudFontVel4.TabStop = False
        '
        'nudFontVel3
        '
        Me.nudFontVel3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudFontVel3, "nudFontVel3")
        Me.nudFontVel3.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFontVel3.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudFontVel3.Name = "nudFontVel3"
        Me.nudFontVel3.TabStop = False
        '
        'nudFontVel2
        '
        Me.nudFontVel2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudFontVel2, "nudFontVel2")
        Me.nudFontVel2.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFontVel2.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudFontVel2.Name = "nudFontVel2"
        Me.nudFontVel2.TabStop = False
        '
        'nudFontVel1
        '
        Me.nudFontVel1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudFontVel1, "nudFontVel1")
        Me.nudFontVel1.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFontVel1.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.nudFontVel1.Name = "nudFontVel1"
        Me.nudFontVel1.TabStop = False
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.Name = "Label28"
        '
        'chkPotvrdaPrem5
        '
        resources.ApplyResources(Me.chkPotvrdaPrem5, "chkPotvrdaPrem5")
        Me.chkPotvrdaPrem5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPotvrdaPrem5.Name = "chkPotvrdaPrem5"
        Me.chkPotvrdaPrem5.UseVisualStyleBackColor = True
        '
        'chkPotvrdaPrem4
        '
        resources.ApplyResources(Me.chkPotvrdaPrem4, "chkPotvrdaPrem4")
        Me.chkPotvrdaPrem4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPotvrdaPrem4.Name = "chkPotvrdaPrem4"
        Me.chkPotvrdaPrem4.UseVisualStyleBackColor = True
        '
        'chkPotvrdaPrem3
        '
        resources.ApplyResources(Me.chkPotvrdaPrem3, "chkPotvrdaPrem3")
        Me.chkPotvrdaPrem3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPotvrdaPrem3.Name = "chkPotvrdaPrem3"
        Me.chkPotvrdaPrem3.UseVisualStyleBackColor = True
        '
        'chkPotvrdaPrem2
        '
        resources.ApplyResources(Me.chkPotvrdaPrem2, "chkPotvrdaPrem2")
        Me.chkPotvrdaPrem2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPotvrdaPrem2.Name = "chkPotvrdaPrem2"
        Me.chkPotvrdaPrem2.UseVisualStyleBackColor = True
        '
        'chkPotvrdaPrem1
        '
        resources.ApplyResources(Me.chkPotvrdaPrem1, "chkPotvrdaPrem1")
        Me.chkPotvrdaPrem1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPotvrdaPrem1.Name = "chkPotvrdaPrem1"
        Me.chkPotvrdaPrem1.UseVisualStyleBackColor = True
        '
        'chkPratiAll5
        '
        resources.ApplyResources(Me.chkPratiAll5, "chkPratiAll5")
        Me.chkPratiAll5.Name = "chkPratiAll5"
        Me.chkPratiAll5.UseVisualStyleBackColor = True
        '
        'chkPratiAll4
        '
        resources.ApplyResources(Me.chkPratiAll4, "chkPratiAll4")
        Me.chkPratiAll4.Name = "chkPratiAll4"
        Me.chkPratiAll4.UseVisualStyleBackColor = True
        '
        'chkPratiAll3
        '
        resources.ApplyResources(Me.chkPratiAll3, "chkPratiAll3")
        Me.chkPratiAll3.Name = "chkPratiAll3"
        Me.chkPratiAll3.UseVisualStyleBackColor = True
        '
        'chkPratiAll2
        '
        resources.ApplyResources(Me.chkPratiAll2, "chkPratiAll2")
        Me.chkPratiAll2.Name = "chkPratiAll2"
        Me.chkPratiAll2.UseVisualStyleBackColor = True
        '
        'chkPratiAll1
        '
        resources.ApplyResources(Me.chkPratiAll1, "chkPratiAll1")
        Me.chkPratiAll1.Name = "chkPratiAll1"
        Me.chkPratiAll1.UseVisualStyleBackColor = True
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Name = "Label19"
        '
        'chkKopijaPOS5
        '
        resources.ApplyResources(Me.chkKopijaPOS5, "chkKopijaPOS5")
        Me.chkKopijaPOS5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKopijaPOS5.Name = "chkKopijaPOS5"
        Me.chkKopijaPOS5.UseVisualStyleBackColor = True
        '
        'chkKopijaPOS4
        '
        resources.ApplyResources(Me.chkKopijaPOS4, "chkKopijaPOS4")
        Me.chkKopijaPOS4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKopijaPOS4.Name = "chkKopijaPOS4"
        Me.chkKopijaPOS4.UseVisualStyleBackColor = True
        '
        'chkKopijaPOS3
        '
        resources.ApplyResources(Me.chkKopijaPOS3, "chkKopijaPOS3")
        Me.chkKopijaPOS3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKopijaPOS3.Name = "chkKopijaPOS3"
        Me.chkKopijaPOS3.UseVisualStyleBackColor = True
        '
        'chkKopijaPOS2
        '
        resources.ApplyResources(Me.chkKopijaPOS2, "chkKopijaPOS2")
        Me.chkKopijaPOS2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKopijaPOS2.Name = "chkKopijaPOS2"
        Me.chkKopijaPOS2.UseVisualStyleBackColor = True
        '
        'chkKopijaPOS1
        '
        resources.ApplyResources(Me.chkKopijaPOS1, "chkKopijaPOS1")
        Me.chkKopijaPOS1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKopijaPOS1.Name = "chkKopijaPOS1"
        Me.chkKopijaPOS1.UseVisualStyleBackColor = True
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Name = "Label26"
        '
        'txtPrefixStolPrinter5
        '
        resources.ApplyResources(Me.txtPrefixStolPrinter5, "txtPrefixStolPrinter5")
        Me.txtPrefixStolPrinter5.Name = "txtPrefixStolPrinter5"
        '
        'txtPrefixStolPrinter4
        '
        resources.ApplyResources(Me.txtPrefixStolPrinter4, "txtPrefixStolPrinter4")
        Me.txtPrefixStolPrinter4.Name = "txtPrefixStolPrinter4"
        '
        'txtPrefixStolPrinter3
        '
        resources.ApplyResources(Me.txtPrefixStolPrinter3, "txtPrefixStolPrinter3")
        Me.txtPrefixStolPrinter3.Name = "txtPrefixStolPrinter3"
        '
        'txtPrefixStolPrinter2
        '
        resources.ApplyResources(Me.txtPrefixStolPrinter2, "txtPrefixStolPrinter2")
        Me.txtPrefixStolPrinter2.Name = "txtPrefixStolPrinter2"
        '
        'txtPrefixStolPrinter1
        '
        resources.ApplyResources(Me.txtPrefixStolPrinter1, "txtPrefixStolPrinter1")
        Me.txtPrefixStolPrinter1.Name = "txtPrefixStolPrinter1"
        '
        'nudBrKopija5
        '
        resources.ApplyResources(Me.nudBrKopija5, "nudBrKopija5")
        Me.nudBrKopija5.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudBrKopija5.Name = "nudBrKopija5"
        '
        'nudBrKopija4
        '
        resources.ApplyResources(Me.nudBrKopija4, "nudBrKopija4")
        Me.nudBrKopija4.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudBrKopija4.Name = "nudBrKopija4"
        '
        'nudBrKopija3
        '
        resources.ApplyResources(Me.nudBrKopija3, "nudBrKopija3")
        Me.nudBrKopija3.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudBrKopija3.Name = "nudBrKopija3"
        '
        'nudBrKopija2
        '
        resources.ApplyResources(Me.nudBrKopija2, "nudBrKopija2")
        Me.nudBrKopija2.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudBrKopija2.Name = "nudBrKopija2"
        '
        'nudBrKopija1
        '
        resources.ApplyResources(Me.nudBrKopija1, "nudBrKopija1")
        Me.nudBrKopija1.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudBrKopija1.Name = "nudBrKopija1"
        '
        'chkHardInit
        '
        resources.ApplyResources(Me.chkHardInit, "chkHardInit")
        Me.chkHardInit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkHardInit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkHardInit.Name = "chkHardInit"
        Me.chkHardInit.UseVisualStyleBackColor = True
        '
        'chkInit
        '
        resources.ApplyResources(Me.chkInit, "chkInit")
        Me.chkInit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkInit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkInit.Name = "chkInit"
        Me.chkInit.UseVisualStyleBackColor = True
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Name = "Label21"
        '
        'cboPONPrinter
        '
        Me.cboPONPrinter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPONPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboPONPrinter, "cboPONPrinter")
        Me.cboPONPrinter.FormattingEnabled = True
        Me.cboPONPrinter.Name = "cboPONPrinter"
        '
        'btn_template
        '
        Me.btn_template.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btn_template, "btn_template")
        Me.btn_template.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_template.Image = My.Resources.Resources.ok
        Me.btn_template.Name = "btn_template"
        Me.btn_template.UseVisualStyleBackColor = False
        '
        'txttempl_naziv
        '
        resources.ApplyResources(Me.txttempl_naziv, "txttempl_naziv")
        Me.txttempl_naziv.Name = "txttempl_naziv"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Name = "Label23"
        '
        'cboTmpl
        '
        Me.cboTmpl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboTmpl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboTmpl, "cboTmpl")
        Me.cboTmpl.FormattingEnabled = True
        Me.cboTmpl.Name = "cboTmpl"
        '
        'chkRacuniPOSRAW
        '
        resources.ApplyResources(Me.chkRacuniPOSRAW, "chkRacuniPOSRAW")
        Me.chkRacuniPOSRAW.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRacuniPOSRAW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkRacuniPOSRAW.Name = "chkRacuniPOSRAW"
        Me.chkRacuniPOSRAW.UseVisualStyleBackColor = True
        '
        'chkNarRacun
        '
        resources.ApplyResources(Me.chkNarRacun, "chkNarRacun")
        Me.chkNarRacun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkNarRacun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkNarRacun.Name = "chkNarRacun"
        Me.chkNarRacun.UseVisualStyleBackColor = False
        '
        'chkRnPOS
        '
        resources.ApplyResources(Me.chkRnPOS, "chkRnPOS")
        Me.chkRnPOS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRnPOS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkRnPOS.Name = "chkRnPOS"
        Me.chkRnPOS.UseVisualStyleBackColor = False
        '
        'btnKraj
        '
        Me.btnKraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.Image = My.Resources.Resources.delete2
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.TabStop = False
        Me.btnKraj.UseVisualStyleBackColor = False
        '
        'chk_belt_printer
        '
        resources.ApplyResources(Me.chk_belt_printer, "chk_belt_printer")
        Me.chk_belt_printer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk_belt_printer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chk_belt_printer.Name = "chk_belt_printer"
        Me.chk_belt_printer.UseVisualStyleBackColor = False
        '
        'frmPrinteri
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_belt_printer)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.chkRacuniPOSRAW)
        Me.Controls.Add(Me.chkNarRacun)
        Me.Controls.Add(Me.chkRnPOS)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.cboTmpl)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txttempl_naziv)
        Me.Controls.Add(Me.btn_template)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.cboPONPrinter)
        Me.Controls.Add(Me.chkHardInit)
        Me.Controls.Add(Me.chkInit)
        Me.Controls.Add(Me.nudDefStolPon)
        Me.Controls.Add(Me.tx_reader_timeout)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboTipPonude1)
        Me.Controls.Add(Me.nudSankKase)
        Me.Controls.Add(Me.txtPredracun1)
        Me.Controls.Add(Me.labelSank)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudPodBrKase)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.nudBrKase)
        Me.Controls.Add(Me.nudMT)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cboPOSPrinter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboOrderman)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrinteri"
        CType(Me.nudPodBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSankKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDefStolPon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nudFontVel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFontVel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFontVel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFontVel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFontVel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKopija5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKopija4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKopija3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKopija2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKopija1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
