<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpcijeArtikala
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpcijeArtikala))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudIDGrupe = New System.Windows.Forms.NumericUpDown()
        Me.txtNazivGrupe = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvGrupe = New System.Windows.Forms.DataGridView()
        Me.IDGrupe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivGrupe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvOpcije = New System.Windows.Forms.DataGridView()
        Me.IDGrupe1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDOpcije = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivOpcije = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNazivOpcije = New System.Windows.Forms.TextBox()
        Me.nudIDOpcije = New System.Windows.Forms.NumericUpDown()
        Me.btnSpremiGrupu = New System.Windows.Forms.Button()
        Me.btnSpremiOpciju = New System.Windows.Forms.Button()
        Me.btnKraj = New System.Windows.Forms.Button()
        Me.rbZaSve = New System.Windows.Forms.RadioButton()
        Me.rbZaPice = New System.Windows.Forms.RadioButton()
        Me.rbZaHranu = New System.Windows.Forms.RadioButton()
        Me.chkVrstaOpcije = New System.Windows.Forms.CheckBox()
        CType(Me.nudIDGrupe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvGrupe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDOpcije, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'nudIDGrupe
        '
        resources.ApplyResources(Me.nudIDGrupe, "nudIDGrupe")
        Me.nudIDGrupe.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudIDGrupe.Name = "nudIDGrupe"
        '
        'txtNazivGrupe
        '
        resources.ApplyResources(Me.txtNazivGrupe, "txtNazivGrupe")
        Me.txtNazivGrupe.Name = "txtNazivGrupe"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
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
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvGrupe)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'dgvGrupe
        '
        Me.dgvGrupe.AllowUserToAddRows = False
        Me.dgvGrupe.AllowUserToDeleteRows = False
        Me.dgvGrupe.AllowUserToResizeColumns = False
        Me.dgvGrupe.AllowUserToResizeRows = False
        Me.dgvGrupe.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGrupe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGrupe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGrupe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDGrupe, Me.NazivGrupe})
        Me.dgvGrupe.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGrupe.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvGrupe, "dgvGrupe")
        Me.dgvGrupe.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvGrupe.MultiSelect = False
        Me.dgvGrupe.Name = "dgvGrupe"
        Me.dgvGrupe.ReadOnly = True
        Me.dgvGrupe.RowHeadersVisible = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvGrupe.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvGrupe.RowTemplate.Height = 29
        Me.dgvGrupe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGrupe.TabStop = False
        '
        'IDGrupe
        '
        Me.IDGrupe.DataPropertyName = "IDGrupe"
        resources.ApplyResources(Me.IDGrupe, "IDGrupe")
        Me.IDGrupe.Name = "IDGrupe"
        Me.IDGrupe.ReadOnly = True
        '
        'NazivGrupe
        '
        Me.NazivGrupe.DataPropertyName = "NazivGrupe"
        resources.ApplyResources(Me.NazivGrupe, "NazivGrupe")
        Me.NazivGrupe.Name = "NazivGrupe"
        Me.NazivGrupe.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvOpcije)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvOpcije
        '
        Me.dgvOpcije.AllowUserToAddRows = False
        Me.dgvOpcije.AllowUserToDeleteRows = False
        Me.dgvOpcije.AllowUserToResizeColumns = False
        Me.dgvOpcije.AllowUserToResizeRows = False
        Me.dgvOpcije.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOpcije.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvOpcije.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOpcije.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDGrupe1, Me.IDOpcije, Me.NazivOpcije})
        Me.dgvOpcije.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOpcije.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.dgvOpcije, "dgvOpcije")
        Me.dgvOpcije.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvOpcije.MultiSelect = False
        Me.dgvOpcije.Name = "dgvOpcije"
        Me.dgvOpcije.ReadOnly = True
        Me.dgvOpcije.RowHeadersVisible = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvOpcije.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvOpcije.RowTemplate.Height = 29
        Me.dgvOpcije.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOpcije.TabStop = False
        '
        'IDGrupe1
        '
        Me.IDGrupe1.DataPropertyName = "IDGrupe1"
        resources.ApplyResources(Me.IDGrupe1, "IDGrupe1")
        Me.IDGrupe1.Name = "IDGrupe1"
        Me.IDGrupe1.ReadOnly = True
        '
        'IDOpcije
        '
        Me.IDOpcije.DataPropertyName = "IDOpcije"
        resources.ApplyResources(Me.IDOpcije, "IDOpcije")
        Me.IDOpcije.Name = "IDOpcije"
        Me.IDOpcije.ReadOnly = True
        '
        'NazivOpcije
        '
        Me.NazivOpcije.DataPropertyName = "NazivOpcije"
        resources.ApplyResources(Me.NazivOpcije, "NazivOpcije")
        Me.NazivOpcije.Name = "NazivOpcije"
        Me.NazivOpcije.ReadOnly = True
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
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = False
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
        'txtNazivOpcije
        '
        resources.ApplyResources(Me.txtNazivOpcije, "txtNazivOpcije")
        Me.txtNazivOpcije.Name = "txtNazivOpcije"
        '
        'nudIDOpcije
        '
        resources.ApplyResources(Me.nudIDOpcije, "nudIDOpcije")
        Me.nudIDOpcije.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudIDOpcije.Name = "nudIDOpcije"
        '
        'btnSpremiGrupu
        '
        Me.btnSpremiGrupu.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremiGrupu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremiGrupu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremiGrupu.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremiGrupu, "btnSpremiGrupu")
        Me.btnSpremiGrupu.Name = "btnSpremiGrupu"
        Me.btnSpremiGrupu.UseVisualStyleBackColor = False
        '
        'btnSpremiOpciju
        '
        Me.btnSpremiOpciju.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremiOpciju.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremiOpciju.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremiOpciju.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremiOpciju, "btnSpremiOpciju")
        Me.btnSpremiOpciju.Name = "btnSpremiOpciju"
        Me.btnSpremiOpciju.UseVisualStyleBackColor = False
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
        'rbZaSve
        '
        resources.ApplyResources(Me.rbZaSve, "rbZaSve")
        Me.rbZaSve.Checked = True
        Me.rbZaSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbZaSve.Name = "rbZaSve"
        Me.rbZaSve.TabStop = True
        Me.rbZaSve.UseVisualStyleBackColor = True
        '
        'rbZaPice
        '
        resources.ApplyResources(Me.rbZaPice, "rbZaPice")
        Me.rbZaPice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbZaPice.Name = "rbZaPice"
        Me.rbZaPice.UseVisualStyleBackColor = True
        '
        'rbZaHranu
        '
        resources.ApplyResources(Me.rbZaHranu, "rbZaHranu")
        Me.rbZaHranu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbZaHranu.Name = "rbZaHranu"
        Me.rbZaHranu.UseVisualStyleBackColor = True
        '
        'chkVrstaOpcije
        '
        resources.ApplyResources(Me.chkVrstaOpcije, "chkVrstaOpcije")
        Me.chkVrstaOpcije.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkVrstaOpcije.Name = "chkVrstaOpcije"
        Me.chkVrstaOpcije.UseVisualStyleBackColor = True
        '
        'frmOpcijeArtikala
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.chkVrstaOpcije)
        Me.Controls.Add(Me.rbZaSve)
        Me.Controls.Add(Me.rbZaPice)
        Me.Controls.Add(Me.rbZaHranu)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.btnSpremiOpciju)
        Me.Controls.Add(Me.btnSpremiGrupu)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNazivOpcije)
        Me.Controls.Add(Me.nudIDOpcije)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNazivGrupe)
        Me.Controls.Add(Me.nudIDGrupe)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOpcijeArtikala"
        CType(Me.nudIDGrupe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvGrupe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvOpcije, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDOpcije, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudIDGrupe As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtNazivGrupe As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNazivOpcije As System.Windows.Forms.TextBox
    Friend WithEvents nudIDOpcije As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvGrupe As System.Windows.Forms.DataGridView
    Friend WithEvents dgvOpcije As System.Windows.Forms.DataGridView
    Friend WithEvents btnSpremiGrupu As System.Windows.Forms.Button
    Friend WithEvents btnSpremiOpciju As System.Windows.Forms.Button
    Friend WithEvents IDGrupe1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDOpcije As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivOpcije As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnKraj As System.Windows.Forms.Button
    Friend WithEvents IDGrupe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivGrupe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rbZaSve As System.Windows.Forms.RadioButton
    Friend WithEvents rbZaPice As System.Windows.Forms.RadioButton
    Friend WithEvents rbZaHranu As System.Windows.Forms.RadioButton
    Friend WithEvents chkVrstaOpcije As System.Windows.Forms.CheckBox
End Class
