<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJMJ
    Inherits System.Windows.Forms.Form

    'Overrides sub Dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJMJ))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnNaziv = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.btnBrisi = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvJMJ = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvJMJ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnNaziv)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.nudID)
        Me.GroupBox1.Controls.Add(Me.btnOdustani)
        Me.GroupBox1.Controls.Add(Me.btnNoviUnos)
        Me.GroupBox1.Controls.Add(Me.btnBrisi)
        Me.GroupBox1.Controls.Add(Me.btnSpremi)
        Me.GroupBox1.Controls.Add(Me.txtNaziv)
        Me.GroupBox1.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnNaziv
        '
        Me.btnNaziv.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNaziv, "btnNaziv")
        Me.btnNaziv.ForeColor = System.Drawing.Color.Navy
        Me.btnNaziv.Name = "btnNaziv"
        Me.btnNaziv.TabStop = False
        Me.btnNaziv.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Name = "Label5"
        '
        'nudID
        '
        resources.ApplyResources(Me.nudID, "nudID")
        Me.nudID.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudID.Name = "nudID"
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOdustani.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = True
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNoviUnos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNoviUnos.Image = My.Resources.Resources.add_database_32_32
        resources.ApplyResources(Me.btnNoviUnos, "btnNoviUnos")
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.UseVisualStyleBackColor = True
        '
        'btnBrisi
        '
        Me.btnBrisi.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrisi.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.btnBrisi, "btnBrisi")
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.TabStop = False
        Me.btnBrisi.UseVisualStyleBackColor = True
        '
        'btnSpremi
        '
        Me.btnSpremi.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnSpremi.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = True
        '
        'txtNaziv
        '
        resources.ApplyResources(Me.txtNaziv, "txtNaziv")
        Me.txtNaziv.Name = "txtNaziv"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Name = "Label3"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvJMJ)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgvJMJ
        '
        Me.dgvJMJ.AllowUserToAddRows = False
        Me.dgvJMJ.AllowUserToDeleteRows = False
        Me.dgvJMJ.AllowUserToResizeColumns = False
        Me.dgvJMJ.AllowUserToResizeRows = False
        Me.dgvJMJ.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJMJ.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvJMJ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvJMJ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Naziv})
        Me.dgvJMJ.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJMJ.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvJMJ, "dgvJMJ")
        Me.dgvJMJ.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvJMJ.MultiSelect = False
        Me.dgvJMJ.Name = "dgvJMJ"
        Me.dgvJMJ.ReadOnly = True
        Me.dgvJMJ.RowHeadersVisible = False
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.dgvJMJ.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvJMJ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvJMJ.TabStop = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.ID.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'frmJMJ
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmJMJ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvJMJ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudID As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents btnBrisi As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvJMJ As System.Windows.Forms.DataGridView
    Friend WithEvents IDJMJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivJMJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnNaziv As System.Windows.Forms.Button
End Class
