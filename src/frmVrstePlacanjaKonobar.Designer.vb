<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVrstePlacanjaKonobar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVrstePlacanjaKonobar))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.btnKraj = New System.Windows.Forms.Button()
        Me.dgvPlacanja = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VrstaPlacanja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblKonobar = New System.Windows.Forms.Label()
        CType(Me.dgvPlacanja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'btnKraj
        '
        Me.btnKraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKraj.Image = Global.SmartPOS.My.Resources.Resources.cancel_32
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.TabStop = False
        Me.btnKraj.UseVisualStyleBackColor = False
        '
        'dgvPlacanja
        '
        Me.dgvPlacanja.AllowUserToAddRows = False
        Me.dgvPlacanja.AllowUserToDeleteRows = False
        Me.dgvPlacanja.AllowUserToResizeColumns = False
        Me.dgvPlacanja.AllowUserToResizeRows = False
        Me.dgvPlacanja.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlacanja.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPlacanja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlacanja.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.VrstaPlacanja, Me.Iznos})
        Me.dgvPlacanja.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlacanja.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPlacanja.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgvPlacanja, "dgvPlacanja")
        Me.dgvPlacanja.MultiSelect = False
        Me.dgvPlacanja.Name = "dgvPlacanja"
        Me.dgvPlacanja.ReadOnly = True
        Me.dgvPlacanja.RowHeadersVisible = False
        Me.dgvPlacanja.RowTemplate.Height = 32
        Me.dgvPlacanja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPlacanja.TabStop = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VrstaPlacanja
        '
        Me.VrstaPlacanja.DataPropertyName = "VrstaPlacanja"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.VrstaPlacanja.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.VrstaPlacanja, "VrstaPlacanja")
        Me.VrstaPlacanja.Name = "VrstaPlacanja"
        Me.VrstaPlacanja.ReadOnly = True
        Me.VrstaPlacanja.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblKonobar
        '
        resources.ApplyResources(Me.lblKonobar, "lblKonobar")
        Me.lblKonobar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblKonobar.Name = "lblKonobar"
        '
        'frmVrstePlacanjaKonobar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblKonobar)
        Me.Controls.Add(Me.dgvPlacanja)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.btnKraj)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVrstePlacanjaKonobar"
        CType(Me.dgvPlacanja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents btnKraj As System.Windows.Forms.Button
    Friend WithEvents dgvPlacanja As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VrstaPlacanja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblKonobar As System.Windows.Forms.Label
End Class
