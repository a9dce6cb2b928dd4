<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdresar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdresar))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtPB = New System.Windows.Forms.TextBox()
        Me.txtMB = New System.Windows.Forms.TextBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtVanjskiID2 = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRazlogNeaktivnosti = New System.Windows.Forms.TextBox()
        Me.picAktivan = New System.Windows.Forms.PictureBox()
        Me.picNeaktivan = New System.Windows.Forms.PictureBox()
        Me.rbAktivanNE = New System.Windows.Forms.RadioButton()
        Me.rbAktivanDA = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.nudVanjskiID = New System.Windows.Forms.NumericUpDown()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkKupac = New System.Windows.Forms.CheckBox()
        Me.chkDobavljac = New System.Windows.Forms.CheckBox()
        Me.nudOdgoda = New System.Windows.Forms.NumericUpDown()
        Me.nudRabat = New System.Windows.Forms.NumericUpDown()
        Me.txtZiro2 = New System.Windows.Forms.TextBox()
        Me.txtZiro1 = New System.Windows.Forms.TextBox()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtTel3 = New System.Windows.Forms.TextBox()
        Me.txtTel2 = New System.Windows.Forms.TextBox()
        Me.txtTel1 = New System.Windows.Forms.TextBox()
        Me.txtKontakt = New System.Windows.Forms.TextBox()
        Me.txtDržava = New System.Windows.Forms.TextBox()
        Me.txtGrad = New System.Windows.Forms.TextBox()
        Me.txtAdresa = New System.Windows.Forms.TextBox()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbInozemniPartner = New System.Windows.Forms.RadioButton()
        Me.rbNijePDV = New System.Windows.Forms.RadioButton()
        Me.rbR2 = New System.Windows.Forms.RadioButton()
        Me.rbR1 = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSviArtikli = New System.Windows.Forms.Button()
        Me.txtPretraga = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgAdresar = New System.Windows.Forms.DataGridView()
        Me.txtPTT = New System.Windows.Forms.TextBox()
        Me.nudIDDrzave = New System.Windows.Forms.NumericUpDown()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnBriši = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.GroupBox6.SuspendLayout()
        CType(Me.picAktivan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNeaktivan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVanjskiID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudOdgoda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRabat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgAdresar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDDrzave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPB
        '
        resources.ApplyResources(Me.txtPB, "txtPB")
        Me.txtPB.Name = "txtPB"
        '
        'txtMB
        '
        resources.ApplyResources(Me.txtMB, "txtMB")
        Me.txtMB.Name = "txtMB"
        '
        'lblID
        '
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.BackColor = System.Drawing.Color.Transparent
        Me.lblID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblID.Name = "lblID"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Name = "Label20"
        '
        'txtVanjskiID2
        '
        resources.ApplyResources(Me.txtVanjskiID2, "txtVanjskiID2")
        Me.txtVanjskiID2.Name = "txtVanjskiID2"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.txtRazlogNeaktivnosti)
        Me.GroupBox6.Controls.Add(Me.picAktivan)
        Me.GroupBox6.Controls.Add(Me.picNeaktivan)
        Me.GroupBox6.Controls.Add(Me.rbAktivanNE)
        Me.GroupBox6.Controls.Add(Me.rbAktivanDA)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Name = "Label19"
        '
        'txtRazlogNeaktivnosti
        '
        resources.ApplyResources(Me.txtRazlogNeaktivnosti, "txtRazlogNeaktivnosti")
        Me.txtRazlogNeaktivnosti.Name = "txtRazlogNeaktivnosti"
        '
        'picAktivan
        '
        Me.picAktivan.Image = My.Resources.Resources.green_button_32x32
        resources.ApplyResources(Me.picAktivan, "picAktivan")
        Me.picAktivan.Name = "picAktivan"
        Me.picAktivan.TabStop = False
        '
        'picNeaktivan
        '
        Me.picNeaktivan.Image = My.Resources.Resources.red_button_32x32
        resources.ApplyResources(Me.picNeaktivan, "picNeaktivan")
        Me.picNeaktivan.Name = "picNeaktivan"
        Me.picNeaktivan.TabStop = False
        '
        'rbAktivanNE
        '
        resources.ApplyResources(Me.rbAktivanNE, "rbAktivanNE")
        Me.rbAktivanNE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAktivanNE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbAktivanNE.Name = "rbAktivanNE"
        Me.rbAktivanNE.UseVisualStyleBackColor = True
        '
        'rbAktivanDA
        '
        resources.ApplyResources(Me.rbAktivanDA, "rbAktivanDA")
        Me.rbAktivanDA.Checked = True
        Me.rbAktivanDA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAktivanDA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbAktivanDA.Name = "rbAktivanDA"
        Me.rbAktivanDA.TabStop = True
        Me.rbAktivanDA.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Name = "Label18"
        '
        'nudVanjskiID
        '
        resources.ApplyResources(Me.nudVanjskiID, "nudVanjskiID")
        Me.nudVanjskiID.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudVanjskiID.Name = "nudVanjskiID"
        '
        'nudID
        '
        resources.ApplyResources(Me.nudID, "nudID")
        Me.nudID.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudID.Name = "nudID"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.chkKupac)
        Me.GroupBox3.Controls.Add(Me.chkDobavljac)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'chkKupac
        '
        resources.ApplyResources(Me.chkKupac, "chkKupac")
        Me.chkKupac.Checked = True
        Me.chkKupac.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKupac.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKupac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkKupac.Name = "chkKupac"
        Me.chkKupac.UseVisualStyleBackColor = True
        '
        'chkDobavljac
        '
        resources.ApplyResources(Me.chkDobavljac, "chkDobavljac")
        Me.chkDobavljac.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDobavljac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkDobavljac.Name = "chkDobavljac"
        Me.chkDobavljac.UseVisualStyleBackColor = True
        '
        'nudOdgoda
        '
        resources.ApplyResources(Me.nudOdgoda, "nudOdgoda")
        Me.nudOdgoda.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudOdgoda.Name = "nudOdgoda"
        '
        'nudRabat
        '
        Me.nudRabat.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRabat, "nudRabat")
        Me.nudRabat.Name = "nudRabat"
        '
        'txtZiro2
        '
        resources.ApplyResources(Me.txtZiro2, "txtZiro2")
        Me.txtZiro2.Name = "txtZiro2"
        '
        'txtZiro1
        '
        resources.ApplyResources(Me.txtZiro1, "txtZiro1")
        Me.txtZiro1.Name = "txtZiro1"
        '
        'txtURL
        '
        resources.ApplyResources(Me.txtURL, "txtURL")
        Me.txtURL.Name = "txtURL"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'txtFax
        '
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Name = "txtFax"
        '
        'txtTel3
        '
        resources.ApplyResources(Me.txtTel3, "txtTel3")
        Me.txtTel3.Name = "txtTel3"
        '
        'txtTel2
        '
        resources.ApplyResources(Me.txtTel2, "txtTel2")
        Me.txtTel2.Name = "txtTel2"
        '
        'txtTel1
        '
        resources.ApplyResources(Me.txtTel1, "txtTel1")
        Me.txtTel1.Name = "txtTel1"
        '
        'txtKontakt
        '
        resources.ApplyResources(Me.txtKontakt, "txtKontakt")
        Me.txtKontakt.Name = "txtKontakt"
        '
        'txtDržava
        '
        resources.ApplyResources(Me.txtDržava, "txtDržava")
        Me.txtDržava.Name = "txtDržava"
        Me.txtDržava.TabStop = False
        '
        'txtGrad
        '
        resources.ApplyResources(Me.txtGrad, "txtGrad")
        Me.txtGrad.Name = "txtGrad"
        '
        'txtAdresa
        '
        resources.ApplyResources(Me.txtAdresa, "txtAdresa")
        Me.txtAdresa.Name = "txtAdresa"
        '
        'txtNaziv
        '
        resources.ApplyResources(Me.txtNaziv, "txtNaziv")
        Me.txtNaziv.Name = "txtNaziv"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.rbInozemniPartner)
        Me.GroupBox2.Controls.Add(Me.rbNijePDV)
        Me.GroupBox2.Controls.Add(Me.rbR2)
        Me.GroupBox2.Controls.Add(Me.rbR1)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rbInozemniPartner
        '
        resources.ApplyResources(Me.rbInozemniPartner, "rbInozemniPartner")
        Me.rbInozemniPartner.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbInozemniPartner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbInozemniPartner.Name = "rbInozemniPartner"
        Me.rbInozemniPartner.UseVisualStyleBackColor = True
        '
        'rbNijePDV
        '
        resources.ApplyResources(Me.rbNijePDV, "rbNijePDV")
        Me.rbNijePDV.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNijePDV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbNijePDV.Name = "rbNijePDV"
        Me.rbNijePDV.UseVisualStyleBackColor = True
        '
        'rbR2
        '
        resources.ApplyResources(Me.rbR2, "rbR2")
        Me.rbR2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbR2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbR2.Name = "rbR2"
        Me.rbR2.UseVisualStyleBackColor = True
        '
        'rbR1
        '
        resources.ApplyResources(Me.rbR1, "rbR1")
        Me.rbR1.Checked = True
        Me.rbR1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbR1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbR1.Name = "rbR1"
        Me.rbR1.TabStop = True
        Me.rbR1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.btnSviArtikli)
        Me.GroupBox1.Controls.Add(Me.txtPretraga)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dgAdresar)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnSviArtikli
        '
        Me.btnSviArtikli.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSviArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSviArtikli, "btnSviArtikli")
        Me.btnSviArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSviArtikli.Name = "btnSviArtikli"
        Me.btnSviArtikli.TabStop = False
        Me.btnSviArtikli.UseVisualStyleBackColor = False
        '
        'txtPretraga
        '
        resources.ApplyResources(Me.txtPretraga, "txtPretraga")
        Me.txtPretraga.Name = "txtPretraga"
        Me.txtPretraga.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'dgAdresar
        '
        Me.dgAdresar.AllowUserToAddRows = False
        Me.dgAdresar.AllowUserToDeleteRows = False
        Me.dgAdresar.AllowUserToResizeColumns = False
        Me.dgAdresar.AllowUserToResizeRows = False
        Me.dgAdresar.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAdresar.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgAdresar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAdresar.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAdresar.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgAdresar.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgAdresar, "dgAdresar")
        Me.dgAdresar.MultiSelect = False
        Me.dgAdresar.Name = "dgAdresar"
        Me.dgAdresar.ReadOnly = True
        Me.dgAdresar.RowHeadersVisible = False
        Me.dgAdresar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAdresar.TabStop = False
        '
        'txtPTT
        '
        resources.ApplyResources(Me.txtPTT, "txtPTT")
        Me.txtPTT.Name = "txtPTT"
        '
        'nudIDDrzave
        '
        resources.ApplyResources(Me.nudIDDrzave, "nudIDDrzave")
        Me.nudIDDrzave.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudIDDrzave.Name = "nudIDDrzave"
        Me.nudIDDrzave.TabStop = False
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNoviUnos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviUnos.Image = My.Resources.Resources.add_database_32_32
        resources.ApplyResources(Me.btnNoviUnos, "btnNoviUnos")
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnBriši
        '
        Me.btnBriši.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBriši.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBriši.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBriši.Image = My.Resources.Resources.delete_database_32x32
        resources.ApplyResources(Me.btnBriši, "btnBriši")
        Me.btnBriši.Name = "btnBriši"
        Me.btnBriši.TabStop = False
        Me.btnBriši.UseVisualStyleBackColor = False
        '
        'btnSpremi
        '
        Me.btnSpremi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'frmAdresar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nudIDDrzave)
        Me.Controls.Add(Me.txtPTT)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtPB)
        Me.Controls.Add(Me.txtMB)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtVanjskiID2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.btnNoviUnos)
        Me.Controls.Add(Me.nudVanjskiID)
        Me.Controls.Add(Me.nudID)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnBriši)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.nudOdgoda)
        Me.Controls.Add(Me.nudRabat)
        Me.Controls.Add(Me.txtZiro2)
        Me.Controls.Add(Me.txtZiro1)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtTel3)
        Me.Controls.Add(Me.txtTel2)
        Me.Controls.Add(Me.txtTel1)
        Me.Controls.Add(Me.txtKontakt)
        Me.Controls.Add(Me.txtDržava)
        Me.Controls.Add(Me.txtGrad)
        Me.Controls.Add(Me.txtAdresa)
        Me.Controls.Add(Me.txtNaziv)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdresar"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.picAktivan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNeaktivan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVanjskiID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudOdgoda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRabat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgAdresar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDDrzave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPB As System.Windows.Forms.TextBox
    Friend WithEvents txtMB As System.Windows.Forms.TextBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtVanjskiID2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRazlogNeaktivnosti As System.Windows.Forms.TextBox
    Friend WithEvents picAktivan As System.Windows.Forms.PictureBox
    Friend WithEvents picNeaktivan As System.Windows.Forms.PictureBox
    Friend WithEvents rbAktivanNE As System.Windows.Forms.RadioButton
    Friend WithEvents rbAktivanDA As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents nudVanjskiID As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudID As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnBriši As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKupac As System.Windows.Forms.CheckBox
    Friend WithEvents chkDobavljac As System.Windows.Forms.CheckBox
    Friend WithEvents nudOdgoda As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudRabat As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtZiro2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZiro1 As System.Windows.Forms.TextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtTel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtKontakt As System.Windows.Forms.TextBox
    Friend WithEvents txtDržava As System.Windows.Forms.TextBox
    Friend WithEvents txtGrad As System.Windows.Forms.TextBox
    Friend WithEvents txtAdresa As System.Windows.Forms.TextBox
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbInozemniPartner As System.Windows.Forms.RadioButton
    Friend WithEvents rbNijePDV As System.Windows.Forms.RadioButton
    Friend WithEvents rbR2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbR1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSviArtikli As System.Windows.Forms.Button
    Friend WithEvents txtPretraga As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgAdresar As System.Windows.Forms.DataGridView
    Friend WithEvents txtPTT As System.Windows.Forms.TextBox
    Friend WithEvents nudIDDrzave As System.Windows.Forms.NumericUpDown
End Class
