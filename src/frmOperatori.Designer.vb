<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOperatori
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
        Me.dgvOperateri = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImeOperatera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aktivno = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIme = New System.Windows.Forms.TextBox()
        Me.btnIme = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtImeOper = New System.Windows.Forms.TextBox()
        Me.btnImeOper = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPrezimeOper = New System.Windows.Forms.TextBox()
        Me.btnPrezimeOper = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOIB = New System.Windows.Forms.TextBox()
        Me.btnOIB = New System.Windows.Forms.Button()
        Me.lblKratkaSifra = New System.Windows.Forms.Label()
        Me.txtKratkaSifra = New System.Windows.Forms.TextBox()
        Me.btnKratkaSifra = New System.Windows.Forms.Button()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.btnUserName = New System.Windows.Forms.Button()
        Me.lblPwd = New System.Windows.Forms.Label()
        Me.txtZaporka = New System.Windows.Forms.TextBox()
        Me.btnPwd = New System.Windows.Forms.Button()
        Me.chkAktivno = New System.Windows.Forms.CheckBox()
        Me.btnOpcije = New System.Windows.Forms.Button()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.btnDalje = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        CType(Me.dgvOperateri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvOperateri
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvOperateri.AllowUserToAddRows = False
        Me.dgvOperateri.AllowUserToDeleteRows = False
        Me.dgvOperateri.AllowUserToResizeRows = False
        Me.dgvOperateri.AutoGenerateColumns = False
        Me.dgvOperateri.BackgroundColor = System.Drawing.Color.White
        Me.dgvOperateri.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvOperateri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOperateri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.ImeOperatera, Me.Aktivno})
        Me.dgvOperateri.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvOperateri.MultiSelect = False
        Me.dgvOperateri.ReadOnly = True
        Me.dgvOperateri.RowHeadersVisible = False
        Me.dgvOperateri.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOperateri.Location = New System.Drawing.Point(12, 12)
        Me.dgvOperateri.Name = "dgvOperateri"
        Me.dgvOperateri.Size = New System.Drawing.Size(400, 430)
        Me.dgvOperateri.TabIndex = 0
        '
        'ID
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ID.DataPropertyName = "ID"
        Me.ID.DefaultCellStyle = DataGridViewCellStyle3
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Width = 50
        '
        'ImeOperatera
        '
        Me.ImeOperatera.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ImeOperatera.DataPropertyName = "ImeOperatera"
        Me.ImeOperatera.HeaderText = "Ime"
        Me.ImeOperatera.Name = "ImeOperatera"
        Me.ImeOperatera.ReadOnly = True
        '
        'Aktivno
        '
        Me.Aktivno.DataPropertyName = "Aktivno"
        Me.Aktivno.HeaderText = "Aktivno"
        Me.Aktivno.Name = "Aktivno"
        Me.Aktivno.ReadOnly = True
        Me.Aktivno.Width = 60
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(425, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 22)
        Me.Label1.Text = "ID:"
        '
        'nudID
        '
        Me.nudID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudID.Location = New System.Drawing.Point(570, 12)
        Me.nudID.Name = "nudID"
        Me.nudID.Size = New System.Drawing.Size(90, 22)
        Me.nudID.TabIndex = 2
        Me.nudID.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(425, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 22)
        Me.Label2.Text = "Ime (na računu):"
        '
        'txtIme
        '
        Me.txtIme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtIme.Location = New System.Drawing.Point(570, 42)
        Me.txtIme.Name = "txtIme"
        Me.txtIme.Size = New System.Drawing.Size(165, 22)
        Me.txtIme.TabIndex = 4
        Me.txtIme.MaxLength = 50
        '
        'btnIme
        '
        Me.btnIme.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIme.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIme.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnIme.Location = New System.Drawing.Point(740, 40)
        Me.btnIme.Name = "btnIme"
        Me.btnIme.Size = New System.Drawing.Size(45, 26)
        Me.btnIme.TabIndex = 5
        Me.btnIme.Text = "..."
        Me.btnIme.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(425, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 22)
        Me.Label3.Text = "Ime:"
        '
        'txtImeOper
        '
        Me.txtImeOper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtImeOper.Location = New System.Drawing.Point(570, 72)
        Me.txtImeOper.Name = "txtImeOper"
        Me.txtImeOper.Size = New System.Drawing.Size(165, 22)
        Me.txtImeOper.TabIndex = 7
        Me.txtImeOper.MaxLength = 50
        '
        'btnImeOper
        '
        Me.btnImeOper.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImeOper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImeOper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnImeOper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnImeOper.Location = New System.Drawing.Point(740, 70)
        Me.btnImeOper.Name = "btnImeOper"
        Me.btnImeOper.Size = New System.Drawing.Size(45, 26)
        Me.btnImeOper.TabIndex = 8
        Me.btnImeOper.Text = "..."
        Me.btnImeOper.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(425, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 22)
        Me.Label4.Text = "Prezime:"
        '
        'txtPrezimeOper
        '
        Me.txtPrezimeOper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPrezimeOper.Location = New System.Drawing.Point(570, 102)
        Me.txtPrezimeOper.Name = "txtPrezimeOper"
        Me.txtPrezimeOper.Size = New System.Drawing.Size(165, 22)
        Me.txtPrezimeOper.TabIndex = 10
        Me.txtPrezimeOper.MaxLength = 50
        '
        'btnPrezimeOper
        '
        Me.btnPrezimeOper.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrezimeOper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrezimeOper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrezimeOper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnPrezimeOper.Location = New System.Drawing.Point(740, 100)
        Me.btnPrezimeOper.Name = "btnPrezimeOper"
        Me.btnPrezimeOper.Size = New System.Drawing.Size(45, 26)
        Me.btnPrezimeOper.TabIndex = 11
        Me.btnPrezimeOper.Text = "..."
        Me.btnPrezimeOper.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(425, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 22)
        Me.Label5.Text = "OIB:"
        '
        'txtOIB
        '
        Me.txtOIB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtOIB.Location = New System.Drawing.Point(570, 132)
        Me.txtOIB.Name = "txtOIB"
        Me.txtOIB.Size = New System.Drawing.Size(165, 22)
        Me.txtOIB.TabIndex = 13
        Me.txtOIB.MaxLength = 11
        '
        'btnOIB
        '
        Me.btnOIB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOIB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOIB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOIB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOIB.Location = New System.Drawing.Point(740, 130)
        Me.btnOIB.Name = "btnOIB"
        Me.btnOIB.Size = New System.Drawing.Size(45, 26)
        Me.btnOIB.TabIndex = 14
        Me.btnOIB.Text = "..."
        Me.btnOIB.UseVisualStyleBackColor = False
        '
        'lblKratkaSifra
        '
        Me.lblKratkaSifra.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblKratkaSifra.Location = New System.Drawing.Point(425, 165)
        Me.lblKratkaSifra.Name = "lblKratkaSifra"
        Me.lblKratkaSifra.Size = New System.Drawing.Size(140, 22)
        Me.lblKratkaSifra.Text = "Lozinka za kasu:"
        '
        'txtKratkaSifra
        '
        Me.txtKratkaSifra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtKratkaSifra.Location = New System.Drawing.Point(570, 162)
        Me.txtKratkaSifra.Name = "txtKratkaSifra"
        Me.txtKratkaSifra.Size = New System.Drawing.Size(165, 22)
        Me.txtKratkaSifra.TabIndex = 16
        Me.txtKratkaSifra.MaxLength = 10
        Me.txtKratkaSifra.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'btnKratkaSifra
        '
        Me.btnKratkaSifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKratkaSifra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKratkaSifra.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKratkaSifra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnKratkaSifra.Location = New System.Drawing.Point(740, 160)
        Me.btnKratkaSifra.Name = "btnKratkaSifra"
        Me.btnKratkaSifra.Size = New System.Drawing.Size(45, 26)
        Me.btnKratkaSifra.TabIndex = 17
        Me.btnKratkaSifra.Text = "..."
        Me.btnKratkaSifra.UseVisualStyleBackColor = False
        '
        'lblUserName
        '
        Me.lblUserName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUserName.Location = New System.Drawing.Point(425, 195)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(140, 22)
        Me.lblUserName.Text = "Korisničko ime:"
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(570, 192)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(165, 22)
        Me.txtUserName.TabIndex = 19
        Me.txtUserName.MaxLength = 50
        '
        'btnUserName
        '
        Me.btnUserName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUserName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUserName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnUserName.Location = New System.Drawing.Point(740, 190)
        Me.btnUserName.Name = "btnUserName"
        Me.btnUserName.Size = New System.Drawing.Size(45, 26)
        Me.btnUserName.TabIndex = 20
        Me.btnUserName.Text = "..."
        Me.btnUserName.UseVisualStyleBackColor = False
        '
        'lblPwd
        '
        Me.lblPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPwd.Location = New System.Drawing.Point(425, 225)
        Me.lblPwd.Name = "lblPwd"
        Me.lblPwd.Size = New System.Drawing.Size(140, 22)
        Me.lblPwd.Text = "Zaporka:"
        '
        'txtZaporka
        '
        Me.txtZaporka.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtZaporka.Location = New System.Drawing.Point(570, 222)
        Me.txtZaporka.Name = "txtZaporka"
        Me.txtZaporka.Size = New System.Drawing.Size(165, 22)
        Me.txtZaporka.TabIndex = 22
        Me.txtZaporka.MaxLength = 50
        Me.txtZaporka.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'btnPwd
        '
        Me.btnPwd.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPwd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnPwd.Location = New System.Drawing.Point(740, 220)
        Me.btnPwd.Name = "btnPwd"
        Me.btnPwd.Size = New System.Drawing.Size(45, 26)
        Me.btnPwd.TabIndex = 23
        Me.btnPwd.Text = "..."
        Me.btnPwd.UseVisualStyleBackColor = False
        '
        'chkAktivno
        '
        Me.chkAktivno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkAktivno.Location = New System.Drawing.Point(570, 252)
        Me.chkAktivno.Name = "chkAktivno"
        Me.chkAktivno.Size = New System.Drawing.Size(165, 24)
        Me.chkAktivno.TabIndex = 24
        Me.chkAktivno.Text = "Aktivno"
        Me.chkAktivno.UseVisualStyleBackColor = True
        '
        'btnOpcije
        '
        Me.btnOpcije.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpcije.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOpcije.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOpcije.Location = New System.Drawing.Point(570, 285)
        Me.btnOpcije.Name = "btnOpcije"
        Me.btnOpcije.Size = New System.Drawing.Size(215, 50)
        Me.btnOpcije.TabIndex = 25
        Me.btnOpcije.Text = "OPCIJE DJELATNIKA"
        Me.btnOpcije.UseVisualStyleBackColor = False
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNoviUnos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviUnos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnNoviUnos.Location = New System.Drawing.Point(12, 455)
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.Size = New System.Drawing.Size(180, 55)
        Me.btnNoviUnos.TabIndex = 26
        Me.btnNoviUnos.Text = "NOVI UNOS"
        Me.btnNoviUnos.UseVisualStyleBackColor = False
        '
        'btnSpremi
        '
        Me.btnSpremi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSpremi.Location = New System.Drawing.Point(200, 455)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(180, 55)
        Me.btnSpremi.TabIndex = 27
        Me.btnSpremi.Text = "SPREMI"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'btnDalje
        '
        Me.btnDalje.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDalje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDalje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDalje.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDalje.Location = New System.Drawing.Point(420, 455)
        Me.btnDalje.Name = "btnDalje"
        Me.btnDalje.Size = New System.Drawing.Size(180, 55)
        Me.btnDalje.TabIndex = 28
        Me.btnDalje.Text = "DALJE"
        Me.btnDalje.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOdustani.Location = New System.Drawing.Point(608, 455)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(180, 55)
        Me.btnOdustani.TabIndex = 29
        Me.btnOdustani.Text = "ODUSTANI"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'frmOperatori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 520)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnDalje)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnNoviUnos)
        Me.Controls.Add(Me.btnOpcije)
        Me.Controls.Add(Me.chkAktivno)
        Me.Controls.Add(Me.btnPwd)
        Me.Controls.Add(Me.txtZaporka)
        Me.Controls.Add(Me.lblPwd)
        Me.Controls.Add(Me.btnUserName)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.btnKratkaSifra)
        Me.Controls.Add(Me.txtKratkaSifra)
        Me.Controls.Add(Me.lblKratkaSifra)
        Me.Controls.Add(Me.btnOIB)
        Me.Controls.Add(Me.txtOIB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnPrezimeOper)
        Me.Controls.Add(Me.txtPrezimeOper)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnImeOper)
        Me.Controls.Add(Me.txtImeOper)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnIme)
        Me.Controls.Add(Me.txtIme)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvOperateri)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOperatori"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Djelatnici"
        CType(Me.dgvOperateri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvOperateri As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImeOperatera As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Aktivno As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIme As System.Windows.Forms.TextBox
    Friend WithEvents btnIme As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtImeOper As System.Windows.Forms.TextBox
    Friend WithEvents btnImeOper As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPrezimeOper As System.Windows.Forms.TextBox
    Friend WithEvents btnPrezimeOper As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOIB As System.Windows.Forms.TextBox
    Friend WithEvents btnOIB As System.Windows.Forms.Button
    Friend WithEvents lblKratkaSifra As System.Windows.Forms.Label
    Friend WithEvents txtKratkaSifra As System.Windows.Forms.TextBox
    Friend WithEvents btnKratkaSifra As System.Windows.Forms.Button
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents btnUserName As System.Windows.Forms.Button
    Friend WithEvents lblPwd As System.Windows.Forms.Label
    Friend WithEvents txtZaporka As System.Windows.Forms.TextBox
    Friend WithEvents btnPwd As System.Windows.Forms.Button
    Friend WithEvents chkAktivno As System.Windows.Forms.CheckBox
    Friend WithEvents btnOpcije As System.Windows.Forms.Button
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents btnDalje As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
End Class
