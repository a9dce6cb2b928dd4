<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_gantner_naplata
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_gantner_naplata))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.odabir = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.prekoracenje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vrijeme_prekoracenja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.postpaid = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.odabir, Me.id, Me.naziv, Me.datum, Me.prekoracenje, Me.vrijeme_prekoracenja, Me.postpaid})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 35
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'odabir
        '
        resources.ApplyResources(Me.odabir, "odabir")
        Me.odabir.Name = "odabir"
        Me.odabir.ReadOnly = True
        '
        'id
        '
        Me.id.DataPropertyName = "id"
        resources.ApplyResources(Me.id, "id")
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        '
        'naziv
        '
        Me.naziv.DataPropertyName = "naziv"
        resources.ApplyResources(Me.naziv, "naziv")
        Me.naziv.Name = "naziv"
        Me.naziv.ReadOnly = True
        '
        'datum
        '
        Me.datum.DataPropertyName = "datum"
        resources.ApplyResources(Me.datum, "datum")
        Me.datum.Name = "datum"
        Me.datum.ReadOnly = True
        '
        'prekoracenje
        '
        Me.prekoracenje.DataPropertyName = "prekoracenje"
        resources.ApplyResources(Me.prekoracenje, "prekoracenje")
        Me.prekoracenje.Name = "prekoracenje"
        Me.prekoracenje.ReadOnly = True
        '
        'vrijeme_prekoracenja
        '
        Me.vrijeme_prekoracenja.DataPropertyName = "vrijeme_prekoracenja"
        resources.ApplyResources(Me.vrijeme_prekoracenja, "vrijeme_prekoracenja")
        Me.vrijeme_prekoracenja.Name = "vrijeme_prekoracenja"
        Me.vrijeme_prekoracenja.ReadOnly = True
        '
        'postpaid
        '
        Me.postpaid.DataPropertyName = "postpaid"
        resources.ApplyResources(Me.postpaid, "postpaid")
        Me.postpaid.Name = "postpaid"
        Me.postpaid.ReadOnly = True
        Me.postpaid.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.postpaid.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Image = My.Resources.Resources._stop
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnSpremi
        '
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'frm_gantner_naplata
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frm_gantner_naplata"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents odabir As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents prekoracenje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vrijeme_prekoracenja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents postpaid As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
