Partial Class frmMT
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMT))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOpcina = New System.Windows.Forms.TextBox()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtGrad = New System.Windows.Forms.TextBox()
        Me.cboVrsta = New System.Windows.Forms.ComboBox()
        Me.nudPTT = New System.Windows.Forms.NumericUpDown()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAdresa = New System.Windows.Forms.TextBox()
        Me.lblAdresa = New System.Windows.Forms.Label()
        Me.txtDodatakKucnomBroju = New System.Windows.Forms.TextBox()
        Me.txtTel2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudIDMTVanjski = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTel1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDrzava = New System.Windows.Forms.TextBox()
        Me.txtKucniBroj = New System.Windows.Forms.TextBox()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.dtpNedDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpNedOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpSubDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpSubOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpPetDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpPetOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpCetDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpCetOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpSriDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpSriOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpUtoDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpUtoOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpPonDo = New System.Windows.Forms.DateTimePicker()
        Me.dtpPonOd = New System.Windows.Forms.DateTimePicker()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOpisRadnoVrijeme = New System.Windows.Forms.TextBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.gbOsnPodaci = New System.Windows.Forms.GroupBox()
        Me.pnlSLO = New System.Windows.Forms.Panel()
        Me.txtkatOpcina = New System.Windows.Forms.TextBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.lblKatOpcina = New System.Windows.Forms.Label()
        Me.lblCestica = New System.Windows.Forms.Label()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.txtCestica = New System.Windows.Forms.TextBox()
        Me.lblPodCestica = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.txtPodCestica = New System.Windows.Forms.TextBox()
        Me.lblPokretna = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.txtPokretna = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.txtFiskalnaOznaka = New System.Windows.Forms.TextBox()
        Me.chkOstaliTipovi = New System.Windows.Forms.CheckBox()
        Me.lblNacinRada = New System.Windows.Forms.Label()
        Me.cboNacinRada = New System.Windows.Forms.ComboBox()
        Me.btnSaljiRadnoVrijeme = New System.Windows.Forms.Button()
        Me.dtpDatumPrimjene = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkZatvoriPP = New System.Windows.Forms.CheckBox()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPTT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDMTVanjski, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbOsnPodaci.SuspendLayout()
        Me.pnlSLO.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'txtOpcina
        '
        resources.ApplyResources(Me.txtOpcina, "txtOpcina")
        Me.txtOpcina.Name = "txtOpcina"
        '
        'nudID
        '
        resources.ApplyResources(Me.nudID, "nudID")
        Me.nudID.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudID.Name = "nudID"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Name = "Label25"
        '
        'txtGrad
        '
        resources.ApplyResources(Me.txtGrad, "txtGrad")
        Me.txtGrad.Name = "txtGrad"
        '
        'cboVrsta
        '
        Me.cboVrsta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboVrsta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboVrsta, "cboVrsta")
        Me.cboVrsta.FormattingEnabled = True
        Me.cboVrsta.Items.AddRange(New Object() {resources.GetString("cboVrsta.Items"), resources.GetString("cboVrsta.Items1"), resources.GetString("cboVrsta.Items2"), resources.GetString("cboVrsta.Items3"), resources.GetString("cboVrsta.Items4"), resources.GetString("cboVrsta.Items5"), resources.GetString("cboVrsta.Items6")})
        Me.cboVrsta.Name = "cboVrsta"
        '
        'nudPTT
        '
        resources.ApplyResources(Me.nudPTT, "nudPTT")
        Me.nudPTT.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudPTT.Name = "nudPTT"
        '
        'txtFax
        '
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Name = "txtFax"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Name = "Label11"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'txtAdresa
        '
        resources.ApplyResources(Me.txtAdresa, "txtAdresa")
        Me.txtAdresa.Name = "txtAdresa"
        '
        'lblAdresa
        '
        resources.ApplyResources(Me.lblAdresa, "lblAdresa")
        Me.lblAdresa.BackColor = System.Drawing.Color.Transparent
        Me.lblAdresa.ForeColor = System.Drawing.Color.White
        Me.lblAdresa.Name = "lblAdresa"
        '
        'txtDodatakKucnomBroju
        '
        resources.ApplyResources(Me.txtDodatakKucnomBroju, "txtDodatakKucnomBroju")
        Me.txtDodatakKucnomBroju.Name = "txtDodatakKucnomBroju"
        '
        'txtTel2
        '
        resources.ApplyResources(Me.txtTel2, "txtTel2")
        Me.txtTel2.Name = "txtTel2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'nudIDMTVanjski
        '
        resources.ApplyResources(Me.nudIDMTVanjski, "nudIDMTVanjski")
        Me.nudIDMTVanjski.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudIDMTVanjski.Name = "nudIDMTVanjski"
        Me.nudIDMTVanjski.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Name = "Label10"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Name = "Label21"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'txtTel1
        '
        resources.ApplyResources(Me.txtTel1, "txtTel1")
        Me.txtTel1.Name = "txtTel1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'txtDrzava
        '
        resources.ApplyResources(Me.txtDrzava, "txtDrzava")
        Me.txtDrzava.Name = "txtDrzava"
        '
        'txtKucniBroj
        '
        resources.ApplyResources(Me.txtKucniBroj, "txtKucniBroj")
        Me.txtKucniBroj.Name = "txtKucniBroj"
        '
        'txtNaziv
        '
        resources.ApplyResources(Me.txtNaziv, "txtNaziv")
        Me.txtNaziv.Name = "txtNaziv"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Name = "Label23"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Name = "Label12"
        '
        'Cancel
        '
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cancel.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.Cancel, "Cancel")
        Me.Cancel.Name = "Cancel"
        '
        'OK
        '
        Me.OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OK.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.Name = "OK"
        '
        'Button5
        '
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button5.Name = "Button5"
        Me.Button5.TabStop = False
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Name = "Button4"
        Me.Button4.TabStop = False
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button6.Name = "Button6"
        Me.Button6.TabStop = False
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button7.Name = "Button7"
        Me.Button7.TabStop = False
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Name = "Button8"
        Me.Button8.TabStop = False
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button9.Name = "Button9"
        Me.Button9.TabStop = False
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button10.Name = "Button10"
        Me.Button10.TabStop = False
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button11.Name = "Button11"
        Me.Button11.TabStop = False
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button12.Name = "Button12"
        Me.Button12.TabStop = False
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Name = "Label34"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Name = "Label33"
        '
        'dtpNedDo
        '
        Me.dtpNedDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpNedDo, "dtpNedDo")
        Me.dtpNedDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpNedDo.Name = "dtpNedDo"
        Me.dtpNedDo.ShowUpDown = True
        Me.dtpNedDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpNedOd
        '
        Me.dtpNedOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpNedOd, "dtpNedOd")
        Me.dtpNedOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpNedOd.Name = "dtpNedOd"
        Me.dtpNedOd.ShowUpDown = True
        Me.dtpNedOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'dtpSubDo
        '
        Me.dtpSubDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpSubDo, "dtpSubDo")
        Me.dtpSubDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSubDo.Name = "dtpSubDo"
        Me.dtpSubDo.ShowUpDown = True
        Me.dtpSubDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpSubOd
        '
        Me.dtpSubOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpSubOd, "dtpSubOd")
        Me.dtpSubOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSubOd.Name = "dtpSubOd"
        Me.dtpSubOd.ShowUpDown = True
        Me.dtpSubOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'dtpPetDo
        '
        Me.dtpPetDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpPetDo, "dtpPetDo")
        Me.dtpPetDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPetDo.Name = "dtpPetDo"
        Me.dtpPetDo.ShowUpDown = True
        Me.dtpPetDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpPetOd
        '
        Me.dtpPetOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpPetOd, "dtpPetOd")
        Me.dtpPetOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPetOd.Name = "dtpPetOd"
        Me.dtpPetOd.ShowUpDown = True
        Me.dtpPetOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'dtpCetDo
        '
        Me.dtpCetDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpCetDo, "dtpCetDo")
        Me.dtpCetDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCetDo.Name = "dtpCetDo"
        Me.dtpCetDo.ShowUpDown = True
        Me.dtpCetDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpCetOd
        '
        Me.dtpCetOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpCetOd, "dtpCetOd")
        Me.dtpCetOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCetOd.Name = "dtpCetOd"
        Me.dtpCetOd.ShowUpDown = True
        Me.dtpCetOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'dtpSriDo
        '
        Me.dtpSriDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpSriDo, "dtpSriDo")
        Me.dtpSriDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSriDo.Name = "dtpSriDo"
        Me.dtpSriDo.ShowUpDown = True
        Me.dtpSriDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpSriOd
        '
        Me.dtpSriOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpSriOd, "dtpSriOd")
        Me.dtpSriOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSriOd.Name = "dtpSriOd"
        Me.dtpSriOd.ShowUpDown = True
        Me.dtpSriOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'dtpUtoDo
        '
        Me.dtpUtoDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpUtoDo, "dtpUtoDo")
        Me.dtpUtoDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUtoDo.Name = "dtpUtoDo"
        Me.dtpUtoDo.ShowUpDown = True
        Me.dtpUtoDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpUtoOd
        '
        Me.dtpUtoOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpUtoOd, "dtpUtoOd")
        Me.dtpUtoOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUtoOd.Name = "dtpUtoOd"
        Me.dtpUtoOd.ShowUpDown = True
        Me.dtpUtoOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'dtpPonDo
        '
        Me.dtpPonDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpPonDo, "dtpPonDo")
        Me.dtpPonDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPonDo.Name = "dtpPonDo"
        Me.dtpPonDo.ShowUpDown = True
        Me.dtpPonDo.Value = New Date(2012, 10, 16, 23, 0, 0, 0)
        '
        'dtpPonOd
        '
        Me.dtpPonOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpPonOd, "dtpPonOd")
        Me.dtpPonOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPonOd.Name = "dtpPonOd"
        Me.dtpPonOd.ShowUpDown = True
        Me.dtpPonOd.Value = New Date(2012, 10, 16, 6, 0, 0, 0)
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Name = "Label32"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Name = "Label31"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Name = "Label30"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Name = "Label27"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Name = "Label26"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button28)
        Me.GroupBox1.Controls.Add(Me.Button27)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtOpisRadnoVrijeme)
        Me.GroupBox1.Controls.Add(Me.Button26)
        Me.GroupBox1.Controls.Add(Me.Button25)
        Me.GroupBox1.Controls.Add(Me.Button24)
        Me.GroupBox1.Controls.Add(Me.Button23)
        Me.GroupBox1.Controls.Add(Me.Button22)
        Me.GroupBox1.Controls.Add(Me.Button21)
        Me.GroupBox1.Controls.Add(Me.Button20)
        Me.GroupBox1.Controls.Add(Me.Button19)
        Me.GroupBox1.Controls.Add(Me.Button18)
        Me.GroupBox1.Controls.Add(Me.Button17)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.dtpPonOd)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.dtpNedDo)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.dtpNedOd)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.dtpSubDo)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.dtpSubOd)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.dtpPetDo)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.dtpPetOd)
        Me.GroupBox1.Controls.Add(Me.dtpPonDo)
        Me.GroupBox1.Controls.Add(Me.dtpCetDo)
        Me.GroupBox1.Controls.Add(Me.dtpUtoOd)
        Me.GroupBox1.Controls.Add(Me.dtpCetOd)
        Me.GroupBox1.Controls.Add(Me.dtpUtoDo)
        Me.GroupBox1.Controls.Add(Me.dtpSriDo)
        Me.GroupBox1.Controls.Add(Me.dtpSriOd)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button28
        '
        Me.Button28.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button28, "Button28")
        Me.Button28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button28.Name = "Button28"
        Me.Button28.TabStop = False
        Me.Button28.UseVisualStyleBackColor = False
        '
        'Button27
        '
        Me.Button27.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button27, "Button27")
        Me.Button27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button27.Name = "Button27"
        Me.Button27.TabStop = False
        Me.Button27.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'txtOpisRadnoVrijeme
        '
        Me.txtOpisRadnoVrijeme.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.txtOpisRadnoVrijeme, "txtOpisRadnoVrijeme")
        Me.txtOpisRadnoVrijeme.Name = "txtOpisRadnoVrijeme"
        '
        'Button26
        '
        Me.Button26.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button26, "Button26")
        Me.Button26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button26.Name = "Button26"
        Me.Button26.TabStop = False
        Me.Button26.UseVisualStyleBackColor = False
        '
        'Button25
        '
        Me.Button25.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button25, "Button25")
        Me.Button25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button25.Name = "Button25"
        Me.Button25.TabStop = False
        Me.Button25.UseVisualStyleBackColor = False
        '
        'Button24
        '
        Me.Button24.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button24, "Button24")
        Me.Button24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button24.Name = "Button24"
        Me.Button24.TabStop = False
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button23, "Button23")
        Me.Button23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button23.Name = "Button23"
        Me.Button23.TabStop = False
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button22, "Button22")
        Me.Button22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button22.Name = "Button22"
        Me.Button22.TabStop = False
        Me.Button22.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button21, "Button21")
        Me.Button21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button21.Name = "Button21"
        Me.Button21.TabStop = False
        Me.Button21.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button20, "Button20")
        Me.Button20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button20.Name = "Button20"
        Me.Button20.TabStop = False
        Me.Button20.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button19, "Button19")
        Me.Button19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button19.Name = "Button19"
        Me.Button19.TabStop = False
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button18, "Button18")
        Me.Button18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button18.Name = "Button18"
        Me.Button18.TabStop = False
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button17, "Button17")
        Me.Button17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button17.Name = "Button17"
        Me.Button17.TabStop = False
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button16, "Button16")
        Me.Button16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button16.Name = "Button16"
        Me.Button16.TabStop = False
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button15.Name = "Button15"
        Me.Button15.TabStop = False
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button14, "Button14")
        Me.Button14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button14.Name = "Button14"
        Me.Button14.TabStop = False
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button13.Name = "Button13"
        Me.Button13.TabStop = False
        Me.Button13.UseVisualStyleBackColor = False
        '
        'gbOsnPodaci
        '
        Me.gbOsnPodaci.Controls.Add(Me.pnlSLO)
        Me.gbOsnPodaci.Controls.Add(Me.Label14)
        Me.gbOsnPodaci.Controls.Add(Me.Button29)
        Me.gbOsnPodaci.Controls.Add(Me.txtFiskalnaOznaka)
        Me.gbOsnPodaci.Controls.Add(Me.chkOstaliTipovi)
        Me.gbOsnPodaci.Controls.Add(Me.txtNaziv)
        Me.gbOsnPodaci.Controls.Add(Me.Label23)
        Me.gbOsnPodaci.Controls.Add(Me.Button12)
        Me.gbOsnPodaci.Controls.Add(Me.txtKucniBroj)
        Me.gbOsnPodaci.Controls.Add(Me.Button11)
        Me.gbOsnPodaci.Controls.Add(Me.txtDrzava)
        Me.gbOsnPodaci.Controls.Add(Me.txtAdresa)
        Me.gbOsnPodaci.Controls.Add(Me.Button10)
        Me.gbOsnPodaci.Controls.Add(Me.Label9)
        Me.gbOsnPodaci.Controls.Add(Me.Button9)
        Me.gbOsnPodaci.Controls.Add(Me.txtTel1)
        Me.gbOsnPodaci.Controls.Add(Me.Button8)
        Me.gbOsnPodaci.Controls.Add(Me.Label2)
        Me.gbOsnPodaci.Controls.Add(Me.Button7)
        Me.gbOsnPodaci.Controls.Add(Me.Label3)
        Me.gbOsnPodaci.Controls.Add(Me.Button6)
        Me.gbOsnPodaci.Controls.Add(Me.Label8)
        Me.gbOsnPodaci.Controls.Add(Me.Button4)
        Me.gbOsnPodaci.Controls.Add(Me.Label21)
        Me.gbOsnPodaci.Controls.Add(Me.Button3)
        Me.gbOsnPodaci.Controls.Add(Me.Label10)
        Me.gbOsnPodaci.Controls.Add(Me.Button2)
        Me.gbOsnPodaci.Controls.Add(Me.nudIDMTVanjski)
        Me.gbOsnPodaci.Controls.Add(Me.Button1)
        Me.gbOsnPodaci.Controls.Add(Me.Label5)
        Me.gbOsnPodaci.Controls.Add(Me.Button5)
        Me.gbOsnPodaci.Controls.Add(Me.txtTel2)
        Me.gbOsnPodaci.Controls.Add(Me.txtDodatakKucnomBroju)
        Me.gbOsnPodaci.Controls.Add(Me.lblAdresa)
        Me.gbOsnPodaci.Controls.Add(Me.Label6)
        Me.gbOsnPodaci.Controls.Add(Me.Label11)
        Me.gbOsnPodaci.Controls.Add(Me.Label1)
        Me.gbOsnPodaci.Controls.Add(Me.Label7)
        Me.gbOsnPodaci.Controls.Add(Me.txtOpcina)
        Me.gbOsnPodaci.Controls.Add(Me.txtFax)
        Me.gbOsnPodaci.Controls.Add(Me.nudID)
        Me.gbOsnPodaci.Controls.Add(Me.nudPTT)
        Me.gbOsnPodaci.Controls.Add(Me.Label25)
        Me.gbOsnPodaci.Controls.Add(Me.cboVrsta)
        Me.gbOsnPodaci.Controls.Add(Me.txtGrad)
        Me.gbOsnPodaci.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.gbOsnPodaci, "gbOsnPodaci")
        Me.gbOsnPodaci.Name = "gbOsnPodaci"
        Me.gbOsnPodaci.TabStop = False
        '
        'pnlSLO
        '
        Me.pnlSLO.Controls.Add(Me.txtkatOpcina)
        Me.pnlSLO.Controls.Add(Me.Button34)
        Me.pnlSLO.Controls.Add(Me.lblKatOpcina)
        Me.pnlSLO.Controls.Add(Me.lblCestica)
        Me.pnlSLO.Controls.Add(Me.Button33)
        Me.pnlSLO.Controls.Add(Me.txtCestica)
        Me.pnlSLO.Controls.Add(Me.lblPodCestica)
        Me.pnlSLO.Controls.Add(Me.Button32)
        Me.pnlSLO.Controls.Add(Me.txtPodCestica)
        Me.pnlSLO.Controls.Add(Me.lblPokretna)
        Me.pnlSLO.Controls.Add(Me.Button31)
        Me.pnlSLO.Controls.Add(Me.txtPokretna)
        resources.ApplyResources(Me.pnlSLO, "pnlSLO")
        Me.pnlSLO.Name = "pnlSLO"
        '
        'txtkatOpcina
        '
        resources.ApplyResources(Me.txtkatOpcina, "txtkatOpcina")
        Me.txtkatOpcina.Name = "txtkatOpcina"
        '
        'Button34
        '
        Me.Button34.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button34, "Button34")
        Me.Button34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button34.Name = "Button34"
        Me.Button34.TabStop = False
        Me.Button34.UseVisualStyleBackColor = False
        '
        'lblKatOpcina
        '
        resources.ApplyResources(Me.lblKatOpcina, "lblKatOpcina")
        Me.lblKatOpcina.BackColor = System.Drawing.Color.Transparent
        Me.lblKatOpcina.ForeColor = System.Drawing.Color.White
        Me.lblKatOpcina.Name = "lblKatOpcina"
        '
        'lblCestica
        '
        resources.ApplyResources(Me.lblCestica, "lblCestica")
        Me.lblCestica.BackColor = System.Drawing.Color.Transparent
        Me.lblCestica.ForeColor = System.Drawing.Color.White
        Me.lblCestica.Name = "lblCestica"
        '
        'Button33
        '
        Me.Button33.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button33, "Button33")
        Me.Button33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button33.Name = "Button33"
        Me.Button33.TabStop = False
        Me.Button33.UseVisualStyleBackColor = False
        '
        'txtCestica
        '
        resources.ApplyResources(Me.txtCestica, "txtCestica")
        Me.txtCestica.Name = "txtCestica"
        '
        'lblPodCestica
        '
        resources.ApplyResources(Me.lblPodCestica, "lblPodCestica")
        Me.lblPodCestica.BackColor = System.Drawing.Color.Transparent
        Me.lblPodCestica.ForeColor = System.Drawing.Color.White
        Me.lblPodCestica.Name = "lblPodCestica"
        '
        'Button32
        '
        Me.Button32.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button32, "Button32")
        Me.Button32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button32.Name = "Button32"
        Me.Button32.TabStop = False
        Me.Button32.UseVisualStyleBackColor = False
        '
        'txtPodCestica
        '
        resources.ApplyResources(Me.txtPodCestica, "txtPodCestica")
        Me.txtPodCestica.Name = "txtPodCestica"
        '
        'lblPokretna
        '
        resources.ApplyResources(Me.lblPokretna, "lblPokretna")
        Me.lblPokretna.BackColor = System.Drawing.Color.Transparent
        Me.lblPokretna.ForeColor = System.Drawing.Color.White
        Me.lblPokretna.Name = "lblPokretna"
        '
        'Button31
        '
        Me.Button31.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button31, "Button31")
        Me.Button31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button31.Name = "Button31"
        Me.Button31.TabStop = False
        Me.Button31.UseVisualStyleBackColor = False
        '
        'txtPokretna
        '
        resources.ApplyResources(Me.txtPokretna, "txtPokretna")
        Me.txtPokretna.Name = "txtPokretna"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Name = "Label14"
        '
        'Button29
        '
        Me.Button29.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button29, "Button29")
        Me.Button29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button29.Name = "Button29"
        Me.Button29.TabStop = False
        Me.Button29.UseVisualStyleBackColor = False
        '
        'txtFiskalnaOznaka
        '
        resources.ApplyResources(Me.txtFiskalnaOznaka, "txtFiskalnaOznaka")
        Me.txtFiskalnaOznaka.Name = "txtFiskalnaOznaka"
        '
        'chkOstaliTipovi
        '
        resources.ApplyResources(Me.chkOstaliTipovi, "chkOstaliTipovi")
        Me.chkOstaliTipovi.Name = "chkOstaliTipovi"
        Me.chkOstaliTipovi.UseVisualStyleBackColor = True
        '
        'lblNacinRada
        '
        resources.ApplyResources(Me.lblNacinRada, "lblNacinRada")
        Me.lblNacinRada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNacinRada.Name = "lblNacinRada"
        '
        'cboNacinRada
        '
        Me.cboNacinRada.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboNacinRada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNacinRada.FormattingEnabled = True
        Me.cboNacinRada.Items.AddRange(New Object() {resources.GetString("cboNacinRada.Items"), resources.GetString("cboNacinRada.Items1"), resources.GetString("cboNacinRada.Items2")})
        resources.ApplyResources(Me.cboNacinRada, "cboNacinRada")
        Me.cboNacinRada.Name = "cboNacinRada"
        '
        'btnSaljiRadnoVrijeme
        '
        Me.btnSaljiRadnoVrijeme.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaljiRadnoVrijeme.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaljiRadnoVrijeme.Image = My.Resources.Resources.ftp_32x32
        resources.ApplyResources(Me.btnSaljiRadnoVrijeme, "btnSaljiRadnoVrijeme")
        Me.btnSaljiRadnoVrijeme.Name = "btnSaljiRadnoVrijeme"
        '
        'dtpDatumPrimjene
        '
        Me.dtpDatumPrimjene.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDatumPrimjene, "dtpDatumPrimjene")
        Me.dtpDatumPrimjene.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDatumPrimjene.Name = "dtpDatumPrimjene"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'chkZatvoriPP
        '
        resources.ApplyResources(Me.chkZatvoriPP, "chkZatvoriPP")
        Me.chkZatvoriPP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkZatvoriPP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkZatvoriPP.Name = "chkZatvoriPP"
        Me.chkZatvoriPP.UseVisualStyleBackColor = True
        '
        'frmMT
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.chkZatvoriPP)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.dtpDatumPrimjene)
        Me.Controls.Add(Me.btnSaljiRadnoVrijeme)
        Me.Controls.Add(Me.lblNacinRada)
        Me.Controls.Add(Me.cboNacinRada)
        Me.Controls.Add(Me.gbOsnPodaci)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Label12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmMT"
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPTT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDMTVanjski, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbOsnPodaci.ResumeLayout(False)
        Me.gbOsnPodaci.PerformLayout()
        Me.pnlSLO.ResumeLayout(False)
        Me.pnlSLO.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
