<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoPoruke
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfoPoruke))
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblPricekajte = New System.Windows.Forms.Label()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbStatus = New System.Windows.Forms.GroupBox()
        Me.rbSve = New System.Windows.Forms.RadioButton()
        Me.rbProcitane = New System.Windows.Forms.RadioButton()
        Me.rbNeProcitane = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbNeposlanePoruke = New System.Windows.Forms.RadioButton()
        Me.rbPoslanePoruke = New System.Windows.Forms.RadioButton()
        Me.rbPrimljenePoruke = New System.Windows.Forms.RadioButton()
        Me.nudGodina = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrikazi = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.Status = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MTSaljeNaziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MTPrimaNaziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PredmetPoruke = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumKreiranja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumSlanja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumCitanja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kreirao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Procitao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MTSalje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MTPrima = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbStatus.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPricekajte)
        Me.GroupBox2.Controls.Add(Me.btnSend)
        Me.GroupBox2.Controls.Add(Me.btnOdustani)
        Me.GroupBox2.Controls.Add(Me.btnNoviUnos)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblPricekajte
        '
        resources.ApplyResources(Me.lblPricekajte, "lblPricekajte")
        Me.lblPricekajte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPricekajte.Name = "lblPricekajte"
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources.cancel_32
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNoviUnos.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNoviUnos, "btnNoviUnos")
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbStatus)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.nudGodina)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnPrikazi)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'gbStatus
        '
        Me.gbStatus.Controls.Add(Me.rbSve)
        Me.gbStatus.Controls.Add(Me.rbProcitane)
        Me.gbStatus.Controls.Add(Me.rbNeProcitane)
        resources.ApplyResources(Me.gbStatus, "gbStatus")
        Me.gbStatus.Name = "gbStatus"
        Me.gbStatus.TabStop = False
        '
        'rbSve
        '
        resources.ApplyResources(Me.rbSve, "rbSve")
        Me.rbSve.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbSve.Name = "rbSve"
        Me.rbSve.UseVisualStyleBackColor = True
        '
        'rbProcitane
        '
        resources.ApplyResources(Me.rbProcitane, "rbProcitane")
        Me.rbProcitane.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbProcitane.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbProcitane.Name = "rbProcitane"
        Me.rbProcitane.UseVisualStyleBackColor = True
        '
        'rbNeProcitane
        '
        resources.ApplyResources(Me.rbNeProcitane, "rbNeProcitane")
        Me.rbNeProcitane.Checked = True
        Me.rbNeProcitane.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNeProcitane.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbNeProcitane.Name = "rbNeProcitane"
        Me.rbNeProcitane.TabStop = True
        Me.rbNeProcitane.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbNeposlanePoruke)
        Me.GroupBox4.Controls.Add(Me.rbPoslanePoruke)
        Me.GroupBox4.Controls.Add(Me.rbPrimljenePoruke)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'rbNeposlanePoruke
        '
        resources.ApplyResources(Me.rbNeposlanePoruke, "rbNeposlanePoruke")
        Me.rbNeposlanePoruke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNeposlanePoruke.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbNeposlanePoruke.Name = "rbNeposlanePoruke"
        Me.rbNeposlanePoruke.UseVisualStyleBackColor = True
        '
        'rbPoslanePoruke
        '
        resources.ApplyResources(Me.rbPoslanePoruke, "rbPoslanePoruke")
        Me.rbPoslanePoruke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbPoslanePoruke.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbPoslanePoruke.Name = "rbPoslanePoruke"
        Me.rbPoslanePoruke.UseVisualStyleBackColor = True
        '
        'rbPrimljenePoruke
        '
        resources.ApplyResources(Me.rbPrimljenePoruke, "rbPrimljenePoruke")
        Me.rbPrimljenePoruke.Checked = True
        Me.rbPrimljenePoruke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbPrimljenePoruke.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbPrimljenePoruke.Name = "rbPrimljenePoruke"
        Me.rbPrimljenePoruke.TabStop = True
        Me.rbPrimljenePoruke.UseVisualStyleBackColor = True
        '
        'nudGodina
        '
        Me.nudGodina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudGodina, "nudGodina")
        Me.nudGodina.Maximum = New Decimal(New Integer() {2200, 0, 0, 0})
        Me.nudGodina.Minimum = New Decimal(New Integer() {2011, 0, 0, 0})
        Me.nudGodina.Name = "nudGodina"
        Me.nudGodina.Value = New Decimal(New Integer() {2011, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'btnPrikazi
        '
        Me.btnPrikazi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrikazi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPrikazi, "btnPrikazi")
        Me.btnPrikazi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrikazi.Name = "btnPrikazi"
        Me.btnPrikazi.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnDown)
        Me.GroupBox3.Controls.Add(Me.btnUp)
        Me.GroupBox3.Controls.Add(Me.dgv)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btnDown
        '
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Image = My.Resources.Resources.up_32x32
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Status, Me.ID, Me.MTSaljeNaziv, Me.MTPrimaNaziv, Me.PredmetPoruke, Me.DatumKreiranja, Me.DatumSlanja, Me.DatumCitanja, Me.Kreirao, Me.Procitao, Me.MTSalje, Me.MTPrima})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgv, "dgv")
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowTemplate.Height = 32
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.TabStop = False
        '
        'Status
        '
        resources.ApplyResources(Me.Status, "Status")
        Me.Status.Image = My.Resources.Resources.logic_not
        Me.Status.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "0"
        DataGridViewCellStyle3.NullValue = "0"
        Me.ID.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'MTSaljeNaziv
        '
        Me.MTSaljeNaziv.DataPropertyName = "MTSaljeNaziv"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.MTSaljeNaziv.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.MTSaljeNaziv, "MTSaljeNaziv")
        Me.MTSaljeNaziv.Name = "MTSaljeNaziv"
        Me.MTSaljeNaziv.ReadOnly = True
        '
        'MTPrimaNaziv
        '
        Me.MTPrimaNaziv.DataPropertyName = "MTPrimaNaziv"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.MTPrimaNaziv.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.MTPrimaNaziv, "MTPrimaNaziv")
        Me.MTPrimaNaziv.Name = "MTPrimaNaziv"
        Me.MTPrimaNaziv.ReadOnly = True
        '
        'PredmetPoruke
        '
        Me.PredmetPoruke.DataPropertyName = "PredmetPoruke"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.PredmetPoruke.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.PredmetPoruke, "PredmetPoruke")
        Me.PredmetPoruke.Name = "PredmetPoruke"
        Me.PredmetPoruke.ReadOnly = True
        '
        'DatumKreiranja
        '
        Me.DatumKreiranja.DataPropertyName = "DatumKreiranja"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "G"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DatumKreiranja.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.DatumKreiranja, "DatumKreiranja")
        Me.DatumKreiranja.Name = "DatumKreiranja"
        Me.DatumKreiranja.ReadOnly = True
        '
        'DatumSlanja
        '
        Me.DatumSlanja.DataPropertyName = "DatumSlanja"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "G"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.DatumSlanja.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.DatumSlanja, "DatumSlanja")
        Me.DatumSlanja.Name = "DatumSlanja"
        Me.DatumSlanja.ReadOnly = True
        '
        'DatumCitanja
        '
        Me.DatumCitanja.DataPropertyName = "DatumCitanja"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "G"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.DatumCitanja.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.DatumCitanja, "DatumCitanja")
        Me.DatumCitanja.Name = "DatumCitanja"
        Me.DatumCitanja.ReadOnly = True
        '
        'Kreirao
        '
        Me.Kreirao.DataPropertyName = "Kreirao"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Kreirao.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.Kreirao, "Kreirao")
        Me.Kreirao.Name = "Kreirao"
        Me.Kreirao.ReadOnly = True
        '
        'Procitao
        '
        Me.Procitao.DataPropertyName = "Procitao"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Procitao.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Procitao, "Procitao")
        Me.Procitao.Name = "Procitao"
        Me.Procitao.ReadOnly = True
        '
        'MTSalje
        '
        Me.MTSalje.DataPropertyName = "MTSalje"
        resources.ApplyResources(Me.MTSalje, "MTSalje")
        Me.MTSalje.Name = "MTSalje"
        Me.MTSalje.ReadOnly = True
        '
        'MTPrima
        '
        Me.MTPrima.DataPropertyName = "MTPrima"
        resources.ApplyResources(Me.MTPrima, "MTPrima")
        Me.MTPrima.Name = "MTPrima"
        Me.MTPrima.ReadOnly = True
        '
        'frmInfoPoruke
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfoPoruke"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbStatus.ResumeLayout(False)
        Me.gbStatus.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPricekajte As System.Windows.Forms.Label
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudGodina As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbNeposlanePoruke As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrikazi As System.Windows.Forms.Button
    Friend WithEvents rbPoslanePoruke As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrimljenePoruke As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents Status As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MTSaljeNaziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MTPrimaNaziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PredmetPoruke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumKreiranja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumSlanja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumCitanja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kreirao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Procitao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MTSalje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MTPrima As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSve As System.Windows.Forms.RadioButton
    Friend WithEvents rbNeProcitane As System.Windows.Forms.RadioButton
    Friend WithEvents rbProcitane As System.Windows.Forms.RadioButton
    Friend WithEvents gbStatus As System.Windows.Forms.GroupBox
End Class
