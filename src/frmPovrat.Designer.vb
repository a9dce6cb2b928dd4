<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPovrat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPovrat))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnIspis = New System.Windows.Forms.Button()
        Me.btnPotvrdi = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbUGOArtikli = New System.Windows.Forms.RadioButton()
        Me.rbTRGArtikli = New System.Windows.Forms.RadioButton()
        Me.btnKreiraj = New System.Windows.Forms.Button()
        Me.nudBrojDok = New System.Windows.Forms.NumericUpDown()
        Me.btnBrisi = New System.Windows.Forms.Button()
        Me.nudIDTrg = New System.Windows.Forms.NumericUpDown()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.dgvPovrat = New System.Windows.Forms.DataGridView()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KolicinaUK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nesukladno = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.KolicinaNesukladno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nudIDUgo = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudBrojDok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDTrg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPovrat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDUgo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnIspis)
        Me.GroupBox1.Controls.Add(Me.btnPotvrdi)
        Me.GroupBox1.Controls.Add(Me.btnOdustani)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnIspis
        '
        Me.btnIspis.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIspis, "btnIspis")
        Me.btnIspis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.UseVisualStyleBackColor = False
        '
        'btnPotvrdi
        '
        Me.btnPotvrdi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPotvrdi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPotvrdi, "btnPotvrdi")
        Me.btnPotvrdi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPotvrdi.Name = "btnPotvrdi"
        Me.btnPotvrdi.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.rbUGOArtikli)
        Me.GroupBox2.Controls.Add(Me.rbTRGArtikli)
        Me.GroupBox2.Controls.Add(Me.btnKreiraj)
        Me.GroupBox2.Controls.Add(Me.nudBrojDok)
        Me.GroupBox2.Controls.Add(Me.btnBrisi)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'rbUGOArtikli
        '
        resources.ApplyResources(Me.rbUGOArtikli, "rbUGOArtikli")
        Me.rbUGOArtikli.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbUGOArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbUGOArtikli.Name = "rbUGOArtikli"
        Me.rbUGOArtikli.TabStop = True
        Me.rbUGOArtikli.UseVisualStyleBackColor = False
        '
        'rbTRGArtikli
        '
        resources.ApplyResources(Me.rbTRGArtikli, "rbTRGArtikli")
        Me.rbTRGArtikli.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbTRGArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbTRGArtikli.Name = "rbTRGArtikli"
        Me.rbTRGArtikli.TabStop = True
        Me.rbTRGArtikli.UseVisualStyleBackColor = False
        '
        'btnKreiraj
        '
        Me.btnKreiraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKreiraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKreiraj, "btnKreiraj")
        Me.btnKreiraj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKreiraj.Name = "btnKreiraj"
        Me.btnKreiraj.UseVisualStyleBackColor = False
        '
        'nudBrojDok
        '
        Me.nudBrojDok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nudBrojDok.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudBrojDok, "nudBrojDok")
        Me.nudBrojDok.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudBrojDok.InterceptArrowKeys = False
        Me.nudBrojDok.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudBrojDok.Name = "nudBrojDok"
        Me.nudBrojDok.TabStop = False
        '
        'btnBrisi
        '
        Me.btnBrisi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBrisi, "btnBrisi")
        Me.btnBrisi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.UseVisualStyleBackColor = False
        '
        'nudIDTrg
        '
        resources.ApplyResources(Me.nudIDTrg, "nudIDTrg")
        Me.nudIDTrg.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDTrg.Name = "nudIDTrg"
        '
        'btnDown
        '
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Image = My.Resources.Resources.dolje48x48
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Image = My.Resources.Resources.gore48x48
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'dgvPovrat
        '
        Me.dgvPovrat.AllowUserToAddRows = False
        Me.dgvPovrat.AllowUserToDeleteRows = False
        Me.dgvPovrat.AllowUserToResizeColumns = False
        Me.dgvPovrat.AllowUserToResizeRows = False
        Me.dgvPovrat.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPovrat.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPovrat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPovrat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.NazivArtikla, Me.KolicinaUK, Me.Nesukladno, Me.KolicinaNesukladno})
        Me.dgvPovrat.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPovrat.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPovrat.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.dgvPovrat, "dgvPovrat")
        Me.dgvPovrat.MultiSelect = False
        Me.dgvPovrat.Name = "dgvPovrat"
        Me.dgvPovrat.ReadOnly = True
        Me.dgvPovrat.RowHeadersVisible = False
        Me.dgvPovrat.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvPovrat.RowTemplate.Height = 30
        Me.dgvPovrat.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPovrat.TabStop = False
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "NazivArtikla"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        Me.NazivArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'KolicinaUK
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N3"
        DataGridViewCellStyle5.NullValue = "0,000"
        Me.KolicinaUK.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.KolicinaUK, "KolicinaUK")
        Me.KolicinaUK.Name = "KolicinaUK"
        Me.KolicinaUK.ReadOnly = True
        Me.KolicinaUK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Nesukladno
        '
        resources.ApplyResources(Me.Nesukladno, "Nesukladno")
        Me.Nesukladno.Name = "Nesukladno"
        Me.Nesukladno.ReadOnly = True
        '
        'KolicinaNesukladno
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Format = "N3"
        DataGridViewCellStyle2.NullValue = "0,000"
        Me.KolicinaNesukladno.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.KolicinaNesukladno, "KolicinaNesukladno")
        Me.KolicinaNesukladno.Name = "KolicinaNesukladno"
        Me.KolicinaNesukladno.ReadOnly = True
        Me.KolicinaNesukladno.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'nudIDUgo
        '
        resources.ApplyResources(Me.nudIDUgo, "nudIDUgo")
        Me.nudIDUgo.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDUgo.Name = "nudIDUgo"
        '
        'frmPovrat
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nudIDUgo)
        Me.Controls.Add(Me.dgvPovrat)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.nudIDTrg)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPovrat"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudBrojDok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDTrg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPovrat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDUgo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPotvrdi As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKreiraj As System.Windows.Forms.Button
    Friend WithEvents nudIDTrg As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBrojDok As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnBrisi As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents dgvPovrat As System.Windows.Forms.DataGridView
    Friend WithEvents rbTRGArtikli As System.Windows.Forms.RadioButton
    Friend WithEvents rbUGOArtikli As System.Windows.Forms.RadioButton
    Friend WithEvents nudIDUgo As System.Windows.Forms.NumericUpDown
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KolicinaUK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nesukladno As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents KolicinaNesukladno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnIspis As System.Windows.Forms.Button
End Class
