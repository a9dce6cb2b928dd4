<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKnjigaPopisa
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKnjigaPopisa))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnNazad = New System.Windows.Forms.Button()
		Me.dgv = New System.Windows.Forms.DataGridView()
		Me.RB = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.NazivDokumenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.BrojDokumenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Zaduzenje = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Razduzenje = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Saldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.btnDown = New System.Windows.Forms.Button()
		Me.btnUp = New System.Windows.Forms.Button()
		Me.lblNazivMT = New System.Windows.Forms.Label()
		Me.lblDonos = New System.Windows.Forms.Label()
		Me.lblSaldo = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnOK
		'
		Me.btnOK.Image = My.Resources.Resources.ok
		resources.ApplyResources(Me.btnOK, "btnOK")
		Me.btnOK.Name = "btnOK"
		Me.btnOK.UseVisualStyleBackColor = False
		'
		'btnNazad
		'
		Me.btnNazad.Image = My.Resources.Resources._stop
		resources.ApplyResources(Me.btnNazad, "btnNazad")
		Me.btnNazad.Name = "btnNazad"
		Me.btnNazad.TabStop = False
		Me.btnNazad.UseVisualStyleBackColor = False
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
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RB, Me.Datum, Me.NazivDokumenta, Me.BrojDokumenta, Me.Zaduzenje, Me.Razduzenje, Me.Saldo})
		Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
		DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		DataGridViewCellStyle17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.dgv.DefaultCellStyle = DataGridViewCellStyle17
		Me.dgv.GridColor = System.Drawing.Color.LightSteelBlue
		resources.ApplyResources(Me.dgv, "dgv")
		Me.dgv.MultiSelect = False
		Me.dgv.Name = "dgv"
		Me.dgv.ReadOnly = True
		Me.dgv.RowHeadersVisible = False
		Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dgv.TabStop = False
		'
		'RB
		'
		Me.RB.DataPropertyName = "RB"
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle2.Format = "0"
		DataGridViewCellStyle2.NullValue = "0"
		Me.RB.DefaultCellStyle = DataGridViewCellStyle2
		resources.ApplyResources(Me.RB, "RB")
		Me.RB.Name = "RB"
		Me.RB.ReadOnly = True
		Me.RB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'Datum
		'
		Me.Datum.DataPropertyName = "Datum"
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle3.Format = "d"
		DataGridViewCellStyle3.NullValue = Nothing
		Me.Datum.DefaultCellStyle = DataGridViewCellStyle3
		resources.ApplyResources(Me.Datum, "Datum")
		Me.Datum.Name = "Datum"
		Me.Datum.ReadOnly = True
		Me.Datum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'NazivDokumenta
		'
		Me.NazivDokumenta.DataPropertyName = "NazivDokumenta"
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		Me.NazivDokumenta.DefaultCellStyle = DataGridViewCellStyle4
		resources.ApplyResources(Me.NazivDokumenta, "NazivDokumenta")
		Me.NazivDokumenta.Name = "NazivDokumenta"
		Me.NazivDokumenta.ReadOnly = True
		Me.NazivDokumenta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'BrojDokumenta
		'
		Me.BrojDokumenta.DataPropertyName = "BrojDokumenta"
		DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle5.Format = "0"
		DataGridViewCellStyle5.NullValue = "0"
		Me.BrojDokumenta.DefaultCellStyle = DataGridViewCellStyle5
		resources.ApplyResources(Me.BrojDokumenta, "BrojDokumenta")
		Me.BrojDokumenta.Name = "BrojDokumenta"
		Me.BrojDokumenta.ReadOnly = True
		Me.BrojDokumenta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'Zaduzenje
		'
		Me.Zaduzenje.DataPropertyName = "Zaduzenje"
		DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle6.Format = "N2"
		DataGridViewCellStyle6.NullValue = "0"
		Me.Zaduzenje.DefaultCellStyle = DataGridViewCellStyle6
		resources.ApplyResources(Me.Zaduzenje, "Zaduzenje")
		Me.Zaduzenje.Name = "Zaduzenje"
		Me.Zaduzenje.ReadOnly = True
		Me.Zaduzenje.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'Razduzenje
		'
		Me.Razduzenje.DataPropertyName = "Razduzenje"
		DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle7.Format = "N2"
		DataGridViewCellStyle7.NullValue = "0"
		Me.Razduzenje.DefaultCellStyle = DataGridViewCellStyle7
		resources.ApplyResources(Me.Razduzenje, "Razduzenje")
		Me.Razduzenje.Name = "Razduzenje"
		Me.Razduzenje.ReadOnly = True
		Me.Razduzenje.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'Saldo
		'
		Me.Saldo.DataPropertyName = "Saldo"
		DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle8.Format = "N2"
		DataGridViewCellStyle8.NullValue = "0"
		Me.Saldo.DefaultCellStyle = DataGridViewCellStyle8
		resources.ApplyResources(Me.Saldo, "Saldo")
		Me.Saldo.Name = "Saldo"
		Me.Saldo.ReadOnly = True
		Me.Saldo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.btnDown)
		Me.GroupBox1.Controls.Add(Me.btnUp)
		Me.GroupBox1.Controls.Add(Me.dgv)
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'btnDown
		'
		Me.btnDown.Image = My.Resources.Resources.down_32x32
		resources.ApplyResources(Me.btnDown, "btnDown")
		Me.btnDown.Name = "btnDown"
		Me.btnDown.UseVisualStyleBackColor = False
		'
		'btnUp
		'
		Me.btnUp.Image = My.Resources.Resources.up_32x32
		resources.ApplyResources(Me.btnUp, "btnUp")
		Me.btnUp.Name = "btnUp"
		Me.btnUp.UseVisualStyleBackColor = False
		'
		'lblNazivMT
		'
		resources.ApplyResources(Me.lblNazivMT, "lblNazivMT")
		Me.lblNazivMT.ForeColor = System.Drawing.Color.White
		Me.lblNazivMT.Name = "lblNazivMT"
		'
		'lblDonos
		'
		resources.ApplyResources(Me.lblDonos, "lblDonos")
		Me.lblDonos.ForeColor = System.Drawing.Color.White
		Me.lblDonos.Name = "lblDonos"
		'
		'lblSaldo
		'
		resources.ApplyResources(Me.lblSaldo, "lblSaldo")
		Me.lblSaldo.ForeColor = System.Drawing.Color.White
		Me.lblSaldo.Name = "lblSaldo"
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label4.Name = "Label4"
		'
		'frmKnjigaPopisa
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.ControlBox = False
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.lblSaldo)
		Me.Controls.Add(Me.lblDonos)
		Me.Controls.Add(Me.lblNazivMT)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnNazad)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmKnjigaPopisa"
		CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnNazad As System.Windows.Forms.Button
	Friend WithEvents dgv As System.Windows.Forms.DataGridView
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents btnDown As System.Windows.Forms.Button
	Friend WithEvents btnUp As System.Windows.Forms.Button
	Friend WithEvents lblNazivMT As System.Windows.Forms.Label
	Friend WithEvents lblDonos As System.Windows.Forms.Label
	Friend WithEvents lblSaldo As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents RB As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents NazivDokumenta As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents BrojDokumenta As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Zaduzenje As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Razduzenje As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Saldo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
