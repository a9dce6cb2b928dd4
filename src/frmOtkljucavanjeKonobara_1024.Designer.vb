<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtkljucavanjeKonobara_1024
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOtkljucavanjeKonobara_1024))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvKonobari = New System.Windows.Forms.DataGridView()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDKonobara = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivKonobara = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnOtkljucaj = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvKonobari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.dgvKonobari)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'dgvKonobari
        '
        Me.dgvKonobari.AllowUserToAddRows = False
        Me.dgvKonobari.AllowUserToDeleteRows = False
        Me.dgvKonobari.AllowUserToResizeColumns = False
        Me.dgvKonobari.AllowUserToResizeRows = False
        Me.dgvKonobari.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKonobari.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvKonobari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKonobari.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.IDKonobara, Me.NazivKonobara})
        Me.dgvKonobari.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKonobari.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvKonobari, "dgvKonobari")
        Me.dgvKonobari.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvKonobari.Name = "dgvKonobari"
        Me.dgvKonobari.ReadOnly = True
        Me.dgvKonobari.RowHeadersVisible = False
        Me.dgvKonobari.RowTemplate.Height = 30
        Me.dgvKonobari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'chk
        '
        resources.ApplyResources(Me.chk, "chk")
        Me.chk.Name = "chk"
        Me.chk.ReadOnly = True
        '
        'IDKonobara
        '
        Me.IDKonobara.DataPropertyName = "IDKonobara"
        resources.ApplyResources(Me.IDKonobara, "IDKonobara")
        Me.IDKonobara.Name = "IDKonobara"
        Me.IDKonobara.ReadOnly = True
        '
        'NazivKonobara
        '
        Me.NazivKonobara.DataPropertyName = "NazivKonobara"
        resources.ApplyResources(Me.NazivKonobara, "NazivKonobara")
        Me.NazivKonobara.Name = "NazivKonobara"
        Me.NazivKonobara.ReadOnly = True
        '
        'btnOtkljucaj
        '
        Me.btnOtkljucaj.Image = My.Resources.Resources.unlockaj
        resources.ApplyResources(Me.btnOtkljucaj, "btnOtkljucaj")
        Me.btnOtkljucaj.Name = "btnOtkljucaj"
        Me.btnOtkljucaj.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'frmOtkljucavanjeKonobara_1024
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnOtkljucaj)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmOtkljucavanjeKonobara_1024"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvKonobari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvKonobari As System.Windows.Forms.DataGridView
    Friend WithEvents btnOtkljucaj As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IDKonobara As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivKonobara As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
